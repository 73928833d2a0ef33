' Builds signed-number arithmetic worksheets. Each Siki4x routine draws random operands and leaves
' one problem in dai and its reduced answer in kota, written in a text markup where #a/b# is a
' fraction and Í…Ì are tall parentheses. Each mon routine calls one generator thirty times,
' rejects repeated problem strings, keeps problems in mondai and answers in monkotas under the
' same index, and records the set in monnum. gyou2 parses the markup and draws the first five
' problems on img for PictureBox1. Button7 later draws the matching answers on img3 with gyou23,
' so answers appear only after a mon routine has filled monkotas.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Text
Public Class Form41

    ''' <summary>
    ''' Each bitmap is paired with a Graphics from Graphics.FromImage that lives as long as the
    ''' form, so anything drawn through that Graphics lands in the bitmap. canvas, kotacan1 and
    ''' g4can1 are public, and so are canvas's Graphics and the ones tied to img and img3, so other
    ''' code can draw into them.
    ''' </summary>
    Public canvas As New Bitmap(1300, 1935)
    Public gc As Graphics = Graphics.FromImage(canvas)
    Public kotacan1 As New Bitmap(600, 600)
    Private gc1 As Graphics = Graphics.FromImage(kotacan1)
    Public g4can1 As New Bitmap(600, 50)
    Private g4c1 As Graphics = Graphics.FromImage(g4can1)
    '*********************
    Private img As New Bitmap(1300, 600)
    Public g As Graphics = Graphics.FromImage(img)
    Private img2 As New Bitmap(600, 600)
    Private g2 As Graphics = Graphics.FromImage(img2)
    ''' <summary>
    ''' img3 is the answer panel. gyou23 and kakko draw into it through g3. The mon routines blank
    ''' the whole 300x600 bitmap, Button7 blanks only its left 230 px before drawing answers, and
    ''' PictureBox3 shows it.
    ''' </summary>
    Private img3 As New Bitmap(300, 600)
    Public g3 As Graphics = Graphics.FromImage(img3)
    Private img4 As New Bitmap(600, 600)
    Private g4 As Graphics = Graphics.FromImage(img4)
    Private pic As New Bitmap(600, 600)
    Private pg As Graphics = Graphics.FromImage(pic)

    ''' <summary>
    ''' Fonts are created once and reused by every draw call. fnt is the main glyph font, fntcc
    ''' (italic Times) draws letter variables, fntt (12-point Gothic) draws the small exponent
    ''' digits, and fntc draws the brace glyph that kakko and gkakko stretch.
    ''' </summary>
    Private fntcm As Font = New Font("Times New Roman", 23)
    Private fnts As Font = New Font("ＭＳ Ｐ明朝", 16)
    Public fnt As Font = New Font("ＭＳ 明朝", 20)
    Public fntn As Font = New Font("ＭＳ 明朝", 20, FontStyle.Bold)
    Private fnti As Font = New Font("ＭＳ 明朝", 20, FontStyle.Italic)
    Private fntc As Font = New Font("Times New Roman", 26)
    Private fntcc As Font = New Font("Times New Roman", 22, FontStyle.Italic)
    Private fntg As Font = New Font("ＭＳ 明朝", 16)
    Private fntgi As Font = New Font("ＭＳ 明朝", 16, FontStyle.Italic)
    Private fntge As Font = New Font("Times New Roman", 16, FontStyle.Italic)
    Private fnt1 As Font = New Font("ＭＳ Ｐゴシック", 20)
    Private fntt As Font = New Font("ＭＳ Ｐゴシック", 12)
    Private fnte As Font = New Font("Times New Roman", 32, FontStyle.Italic)

    ''' <summary>
    ''' pen1b is the pen for fraction bars, root overbars and the arc of the ¢ token.
    ''' </summary>
    Private pen1b As Pen = New Pen(Color.Black, 1.0F)
    Private pen2b As Pen = New Pen(Color.Black, 2.0F)
    Private pen3b As Pen = New Pen(Color.Black, 3.0F)
    Private pen4b As Pen = New Pen(Color.Black, 4.0F)
    Private hpen As Pen = New Pen(Color.Black, 1.0F)
    Private npen As Pen = New Pen(Color.Black, 1.0F)
    Private pen1r As Pen = New Pen(Color.Red, 1.0F)

    ''' <summary>
    ''' One Random instance serves every Siki generator, so successive calls continue a single
    ''' sequence instead of each starting a new one.
    ''' </summary>
    Private rnd As Random = New Random()

    ''' <summary>
    ''' The mon routines fill mondai and monkotas at indexes 1 to 30, with a problem and its answer
    ''' sharing an index. monnum is 0 until a mon routine runs and then names the set; Button7 and
    ''' Button8 branch on it. dai and kota are the outputs every Siki routine writes, and the mon
    ''' routines read them right after each call.
    ''' </summary>
    Public monkota(100) As String
    Public monkotas(100) As String
    Public mondai(120) As String
    Public monnum As Integer
    Public dai As String
    Public kota As String
    Public dai1 As String
    Public dai2 As String
    Public zan1 As String
    Public zan2 As String
    Public za(100) As String
    Public kota1, kota2 As String
    Public kota11, kota22 As String

    ''' <summary>
    ''' gyou2 and gyou23 compare this byte count with the character count to tell a one-byte
    ''' character (14 px, one column) from a two-byte one (28 px, two columns). For example, "5"
    ''' gives 1 and "×" gives 2.
    ''' </summary>
    Public Shared Function LenB(ByVal stTarget As String) As Integer
        'Shift-JISコードに変換したとき、指定された文字列のバイト数を返す
        Return System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(stTarget)
    End Function
    ''' <summary>
    ''' Counts characters, not Shift_JIS bytes. An iLength of 0 returns an empty string. A negative
    ''' iLength makes the start index pass the string's end, so Substring throws
    ''' ArgumentOutOfRangeException. Example: sRight("abcde", 2) is "de" and sRight("ab", 5) is
    ''' "ab".
    ''' </summary>
    Public Shared Function sRight(ByVal stTarget As String, ByVal iLength As Integer) As String
        '文字列の右側から指定した長さの部分を返す、バイト数ではない
        If iLength <= stTarget.Length Then
            'Rightは、文字列の長さを超えない場合
            Return stTarget.Substring(stTarget.Length - iLength)
        Else
            '文字列の長さを超える場合、すべてを返す
            Return stTarget
        End If
    End Function
    ''' <summary>
    ''' Same rules as sRight, taken from the other end: sLeft("abcde", 2) is "ab", sLeft("ab", 5) is
    ''' "ab", and a negative length makes Substring throw.
    ''' </summary>
    Public Shared Function sLeft(ByVal stTarget As String, ByVal iLength As Integer) As String
        '文字列の左側から指定した長さの部分を返す、バイト数ではない
        If iLength <= stTarget.Length Then
            'Leftは、文字列の長さを超えない場合
            Return stTarget.Substring(0, iLength)
        Else
            '文字列の長さを超える場合、すべてを返す
            Return stTarget
        End If
    End Function

    ''' <summary>
    ''' The brace is first drawn at its natural size into a 30x60 white bitmap. It is then stretched
    ''' onto g3 into a box 30 px wide and bai px high, whose top-left is 10 px left of and 13 px
    ''' above (xx, yy). bai is therefore a height in pixels, not a factor: 120 doubles the 60 px
    ''' source. The white fill is opaque, so the box blanks whatever g3 held beneath it.
    ''' </summary>
    Public Sub kakko(xx As Integer, yy As Integer, bai As Integer)
        '括孤の描画
        '****kakkoを呼ぶとき縦倍率の指定必要*******************
        Dim ka As New Bitmap(30, 60)
        Dim kag As Graphics = Graphics.FromImage(ka)
        kag.FillRectangle(Brushes.White, 0, 0, 30, 60)
        kag.DrawString("{", fntc, Brushes.Black, 0, 0)
        g3.DrawImage(ka, xx - 10, yy - 13, 30, bai)
    End Sub
    ''' <summary>
    ''' Same drawing as kakko, but onto g, the problem sheet, instead of g3.
    ''' </summary>
    Public Sub gkakko(xx As Integer, yy As Integer, bai As Integer)
        '括孤の描画
        '****kakkoを呼ぶとき縦倍率の指定必要*******************
        Dim ka As New Bitmap(30, 60)
        Dim kag As Graphics = Graphics.FromImage(ka)
        kag.FillRectangle(Brushes.White, 0, 0, 30, 60)
        kag.DrawString("{", fntc, Brushes.Black, 0, 0)
        g.DrawImage(ka, xx - 10, yy - 13, 30, bai)
    End Sub
    ''' <summary>
    ''' Draws a markup string onto g starting at (xx, yy) and wraps it; su is the line width in
    ''' full-width characters. The For bound is read once, so the loop runs as many times as st was
    ''' long on entry. Each pass inspects only the first character, draws it, advances jx1 (pixels)
    ''' and jx2 (half-width columns), and the Remove at the bottom drops it. Tokens that take more
    ''' text cut it out of st and append spaces, which later passes draw as blank 14 px steps.
    ''' </summary>
    Public Sub gyou2(xx As Integer, yy As Integer, st As String, su As Integer)
        Dim jx As Integer
        Dim hh As Integer
        Dim zan As String
        Dim z As Integer
        Dim i, ka, j, m As Integer
        Dim ff, asx1, bh, asx2, ma1 As Integer
        Dim jx1, jx2, sita2 As Integer
        Dim ka1 As Integer
        Dim kaz As Integer

        Dim zans As String
        Dim sss, zs As String
        ' ka4 is a scratch bitmap for the tall bracket tokens. It is cleared to white before each
        ' use and disposed when the method ends.
        Dim ka4 As New Bitmap(50, 100)
        Dim kag4 As Graphics = Graphics.FromImage(ka4)
        ' Once Þ, ß or á sets flg, it stays set for the rest of the string until a Ý arrives. It
        ' only changes where fraction denominators are drawn.
        Dim flg As Boolean = False

        ' hh is the line pitch used at each wrap. Adding 12 to yy moves the first line down 12 px;
        ' fraction numerators are drawn at yy-12, which brings them back to the caller's yy.
        hh = 40
        yy = 12 + yy
        jx1 = 0
        jx2 = 0
        For i = 1 To st.Length

            ' Þ and Ý are switches. They draw nothing and advance neither jx1 nor jx2, but each
            ' still uses up one pass of the loop.
            If Strings.Left(st, 1) = "Þ" Then
                flg = True
            ElseIf Strings.Left(st, 1) = "Ý" Then
                flg = False
            ElseIf Strings.Left(st, 1) >= "a" And Strings.Left(st, i) < "{" Then
                g.DrawString(Strings.Left(st, 1), fntcc, Brushes.Black, xx + jx1, yy - 6 + 2)
                If Strings.Left(st, 1) = "m" Or Strings.Left(st, 1) = "w" Then
                    jx1 += 22
                Else
                    jx1 += 15
                End If
                jx2 += 1
            ElseIf Strings.Left(st, 1) = "~" Then
                g.DrawString("3", fntt, Brushes.Black, xx + jx1 + 3, yy)
                jx1 += 12
                jx2 += 1
            ElseIf Strings.Left(st, 1) = "¡" Then
                g.DrawString("4", fntt, Brushes.Black, xx + jx1 + 3, yy)
                jx1 += 12
                jx2 += 1
            ElseIf Strings.Left(st, 1) = "Í" Then
                kag4.FillRectangle(Brushes.White, 0, 0, 50, 100)
                kag4.DrawString("(", fnt, Brushes.Black, -7, 0)
                g.DrawImage(ka4, xx + jx1 + 5, yy - 12, 50, 200)
                jx1 += 11
                jx2 += 1
            ElseIf Strings.Left(st, 1) = "Ì" Then
                kag4.FillRectangle(Brushes.White, 0, 0, 50, 100)
                kag4.DrawString(")", fnt, Brushes.Black, -4, 0)
                g.DrawImage(ka4, xx + jx1 + 3, yy - 12, 50, 200)
                jx1 += 14 - 5 + 3
                jx2 += 1
            ElseIf Strings.Left(st, 1) = "Ú" Then
                kag4.FillRectangle(Brushes.White, 0, 0, 50, 100)
                kag4.DrawString("{", fnt, Brushes.Black, -7, 0)
                g.DrawImage(ka4, xx + jx1 + 5, yy - 12, 50, 200)
                jx1 += 11
                jx2 += 1
            ElseIf Strings.Left(st, 1) = "Ù" Then
                kag4.FillRectangle(Brushes.White, 0, 0, 50, 100)
                kag4.DrawString("}", fnt, Brushes.Black, -4, 0)
                g.DrawImage(ka4, xx + jx1 + 3, yy - 12, 50, 200)
                jx1 += 14 - 5 + 3
                jx2 += 1
            ElseIf Strings.Left(st, 1) = "&" Then
                ' Token form &text& draws a root sign, then text with a bar over it. The three
                ' spaces keep IndexOf and Left valid when the closing & is the last character.
                ' After the cut, st restarts at the closing &, which the removal at the bottom of
                ' the loop eats, and zs.Length+2 spaces replace the characters taken. Example:
                ' &2& draws √2 and advances 16+24 = 40 px.
                st = (st.Remove(0, 1) & "   ")
                z = st.IndexOf("&")
                zs = Strings.Left(st, z)
                sss = ""
                For j = 1 To zs.Length + 2
                    sss = (sss & " ")
                Next j
                st = st.Remove(0, z) & sss
                ' √ sits 3 px in and the text 19 px further on. The overbar is drawn after jx1 has
                ' advanced, so it runs from jx1 minus 16 px per text character up to the new jx1,
                ' one pixel below yy.
                g.DrawString("√", fnt, Brushes.Black, xx + jx1 + 3, yy)
                g.DrawString(zs, fnt, Brushes.Black, xx + jx1 + 3 + 19, yy)
                jx1 += (zs.Length * 16 + 24)
                jx2 += (zs.Length + 1)
                g.DrawLine(pen1b, xx + jx1 - zs.Length * 16, yy + 1, xx + jx1, yy + 1)
            ElseIf Strings.Left(st, 1) = "@" Then
                st = (st.Remove(0, 1) & "   ")
                z = st.IndexOf("@")
                zs = Strings.Left(st, z)
                sss = ""
                For j = 1 To zs.Length + 2
                    sss = (sss & " ")
                Next j
                st = st.Remove(0, z) & sss
                g.DrawString(zs, fnt, Brushes.Black, xx + jx1 + 3, yy)
                jx1 += (zs.Length * 16)
                jx2 += (zs.Length)
            ElseIf Strings.Left(st, 1) = "¢" Then
                st = (st.Remove(0, 1) & "   ")
                z = st.IndexOf("¢")
                zs = Strings.Left(st, z)
                sss = ""
                For j = 1 To zs.Length + 2
                    sss = (sss & " ")
                Next j
                st = st.Remove(0, z) & sss
                g.DrawString(zs, fnt, Brushes.Black, xx + jx1 + 3, yy)
                jx1 += (zs.Length * 16)
                jx2 += (zs.Length)
                g.DrawArc(pen1b, xx + jx1 - zs.Length * 8 - 8, yy - 2, 24, 10, 185, 170)
            ElseIf Strings.Left(st, 1) = "Æ" Then
                g.DrawString("+", fnt, Brushes.Black, xx + jx1 + 3, yy - 2)
                g.DrawString("-", fnt, Brushes.Black, xx + jx1 + 3, yy + 8)
                jx1 += 17
                jx2 += 1
            ElseIf Strings.Left(st, 1) = "^" Then
                g.DrawString("2", fntt, Brushes.Black, xx + jx1 + 3, yy)
                jx1 += 12
                jx2 += 1
            ElseIf Strings.Left(st, 1) = "Ò" Then
                g.DrawString("2", fntt, Brushes.Black, xx + jx1 + 3, yy - 12)
                jx1 += 12
                jx2 += 1
            ElseIf Strings.Left(st, 1) = "Ó" Then
                g.DrawString("3", fntt, Brushes.Black, xx + jx1 + 3, yy - 12)
                jx1 += 12
                jx2 += 1
            ElseIf Strings.Left(st, 1) = "#" Then
                ' Fraction token #numerator/denominator#, e.g. #3/4#. zan takes the text before /
                ' and zans the text up to the closing #. Both / and # are required: a missing one
                ' makes IndexOf return -1 and Strings.Left throw. The appended spaces replace what
                ' was cut, so the per-pass removal never runs out.
                st = st.Remove(0, 1) & "  "
                z = st.IndexOf("/")
                zan = Strings.Left(st, z)
                st = st.Remove(0, z + 1) & "                   　  "
                z = st.IndexOf("#")
                zans = Strings.Left(st, z)
                st = st.Remove(0, z) & "                    　 "
                ' A 2 px gap opens before every fraction. Numerator glyphs are drawn at yy-12,
                ' denominator glyphs at yy+11, and the bar at yy+13.
                jx1 += 2
                ' A zero numerator prints just 0 whatever the denominator: #0/5# shows 0 and
                ' advances 15 px and one column.
                If zan = "0" Then
                    g.DrawString("0", fnt, Brushes.Black, xx + jx1, yy)
                    jx1 += 15
                    jx2 += 1
                Else
                    ' A denominator of 1 prints only the numerator, inline at 15 px per character,
                    ' so #7/1# shows 7.
                    If zans = "1" Then
                        g.DrawString(zan, fnt, Brushes.Black, xx + jx1, yy)
                        jx1 += (zan.Length * 15)
                        jx2 += zan.Length
                    ElseIf zan.Length < zans.Length Then
                        ff = (zans.Length - zan.Length) * 7
                        bh = xx + jx1 + 5
                        ka = 0
                        asx2 = 0
                        ma1 = 0
                        sita2 = 0
                        asx1 = 0
                        ' Each numerator glyph advances bh by 14 px, except ^ (10 px) and √ (17
                        ' px). A √ also sets ka to 6 and records two values: jx, the x just after
                        ' the root, and kaz, the count of characters from the root to the
                        ' numerator's end.
                        For m = 0 To zan.Length - 1
                            If zan.Substring(m, 1) = "√" Then
                                g.DrawString("√", fnt, Brushes.Black, bh + ff, yy - 12)
                                asx2 = bh + 15 + 5
                                bh = bh + 15 + 2
                                ka = 6
                                sita2 = 2
                                jx = bh
                                kaz = zan.Length - zan.IndexOf("√")
                            ElseIf zan.Substring(m, 1) = "Æ" Then
                                g.DrawString("+", fnt, Brushes.Black, bh + ff, yy - 14)
                                g.DrawString("-", fnt, Brushes.Black, bh + ff, yy - 4)
                                bh = bh + 14
                            ElseIf zan.Substring(m, 1) = "^" Then
                                g.DrawString("2", fntt, Brushes.Black, bh + ff + 4, yy - 12)
                                bh = bh + 10
                            ElseIf zan.Substring(m, 1) >= "a" And zan.Substring(m, 1) <= "z" Then
                                g.DrawString(zan.Substring(m, 1), fntcc, Brushes.Black, bh + ff, yy - 12 - 5 + 2)
                                bh = bh + 14
                            Else
                                g.DrawString(zan.Substring(m, 1), fnt, Brushes.Black, bh + ff, yy - 12)
                                bh = bh + 14
                            End If
                            If ka = 6 Then
                                If zan.Substring(m, 1) = "+" Or zan.Substring(m, 1) = "-" Then
                                    asx1 = bh + 5 - 14
                                End If
                            End If
                        Next m
                        ' The overbar starts at jx shifted by ff and runs 15 px per character
                        ' counted in kaz, less 7. IndexOf must be above 0, so the bar is drawn
                        ' only when √ is not the numerator's first character. For 2√3, kaz = 2 and
                        ' the bar is 23 px.
                        If zan.IndexOf("√") > 0 Then
                            g.DrawLine(pen1b, jx + ff, yy - 11, jx + ff + 15 * kaz - 7, yy - 11)
                        End If
                        ' Denominator glyphs sit 15 px apart, starting at xx+jx1+5. ß and á draw a
                        ' root with a 10 or 25 px overbar and set flg. While flg is set, plain
                        ' characters drop 4 px to yy+15, the root's own line.
                        For m = 0 To zans.Length - 1
                            If zans.Substring(m, 1) >= "a" And zans.Substring(m, 1) <= "z" Then
                                g.DrawString(zans.Substring(m, 1), fntcc, Brushes.Black, xx + jx1 + 5 + 15 * m, 23 + yy - 12 - 5 + 2)
                            ElseIf zans.Substring(m, 1) = "^" Then
                                g.DrawString("2", fntt, Brushes.Black, xx + jx1 + 5 + 15 * m, 23 + yy - 12 + 2)
                            ElseIf zans.Substring(m, 1) = "ß" Then
                                g.DrawString("√", fnt, Brushes.Black, xx + jx1 + 5 + 15 * m, 23 + yy - 8)
                                flg = True
                                g.DrawLine(pen1b, xx + jx1 + 15 + 15 * (m + 1), 25 + yy - 9, xx + jx1 + 15 + 15 * (m + 1) + 10, 25 + yy - 9)
                            ElseIf zans.Substring(m, 1) = "á" Then
                                g.DrawString("√", fnt, Brushes.Black, xx + jx1 + 5 + 15 * m, 23 + yy - 8)
                                flg = True
                                g.DrawLine(pen1b, xx + jx1 + 15 + 15 * (m + 1), 25 + yy - 9, xx + jx1 + 15 + 15 * (m + 1) + 25, 25 + yy - 9)
                            ElseIf flg = False Then
                                g.DrawString(zans.Substring(m, 1), fnt, Brushes.Black, xx + jx1 + 5 + 15 * m, 23 + yy - 12)
                                g.DrawString(zans.Substring(m, 1), fnt, Brushes.Black, xx + jx1 + 5 + 15 * m, 23 + yy - 12)
                            Else
                                g.DrawString(zans.Substring(m, 1), fnt, Brushes.Black, xx + jx1 + 5 + 15 * m, 23 + yy - 8)
                            End If
                        Next m
                        ka1 = zans.Length * 13 + 5
                        g.DrawLine(pen1b, xx + jx1 + 5, 25 + yy - 12, xx + jx1 + ka1 + 13, 25 + yy - 12)
                        jx1 += (ka1 + 7 + 5)
                        jx2 += (zans.Length + 1)
                    Else
                        ff = (zan.Length - zans.Length) * 7
                        bh = xx + jx1 + 5
                        ka = 0
                        asx2 = 0
                        ma1 = 0
                        sita2 = 0
                        asx1 = 0
                        For m = 0 To zan.Length - 1
                            If zan.Substring(m, 1) = "√" Then
                                g.DrawString("√", fnt, Brushes.Black, bh, yy - 12)
                                asx2 = bh + 15 + 5
                                bh = bh + 15 + 2
                                ka = 6
                                sita2 = 2
                            ElseIf zan.Substring(m, 1) = "Æ" Then
                                g.DrawString("+", fnt, Brushes.Black, bh, yy - 14)
                                g.DrawString("-", fnt, Brushes.Black, bh, yy - 4)
                                bh = bh + 14
                            ElseIf zan.Substring(m, 1) = "^" Then
                                g.DrawString("2", fntt, Brushes.Black, bh + 4, yy - 12)
                                bh = bh + 10
                            ElseIf zan.Substring(m, 1) >= "a" And zan.Substring(m, 1) <= "z" Then
                                g.DrawString(zan.Substring(m, 1), fntcc, Brushes.Black, bh, yy - 12 - 5)
                                bh = bh + 14
                            Else
                                g.DrawString(zan.Substring(m, 1), fnt, Brushes.Black, bh, yy - 12)
                                bh = bh + 14
                            End If
                            ' asx1 keeps the x just before the last + or - that follows a root.
                            ' This lets the root's overbar stop there instead of covering the
                            ' whole numerator.
                            If ka = 6 Then
                                If zan.Substring(m, 1) = "+" Or zan.Substring(m, 1) = "-" Then
                                    asx1 = bh + 5 - 14
                                End If
                            End If
                        Next m
                        ' The overbar starts at asx2, 3 px past the root glyph's advance. It ends
                        ' at asx1 when a sign was found, otherwise at ma1, 5 px past the
                        ' numerator's end. For √3+1 starting at B: asx2 = B+20, asx1 = B+36 and
                        ' ma1 = B+64, so the bar covers only the 3.
                        If ka = 6 Then
                            ma1 = bh + 5
                            If ma1 > asx1 And asx1 > 0 Then
                                g.DrawLine(pen1b, asx2, yy - 11, asx1, yy - 11)
                            Else
                                g.DrawLine(pen1b, asx2, yy - 11, ma1, yy - 11)
                            End If
                        End If

                        For m = 0 To zans.Length - 1
                            If zans.Substring(m, 1) >= "a" And zans.Substring(m, 1) <= "z" Then
                                g.DrawString(zans.Substring(m, 1), fntcc, Brushes.Black, xx + jx1 + 5 + ff + sita2 + 15 * m, 23 + yy - 12 - 5 + 2)
                            ElseIf zans.Substring(m, 1) = "^" Then
                                g.DrawString("2", fntt, Brushes.Black, xx + jx1 + 5 + ff + sita2 + 15 * m, 23 + yy - 12 + 2)
                            ElseIf zans.Substring(m, 1) = "ß" Then
                                g.DrawString("√", fnt, Brushes.Black, xx + jx1 + 5 + ff + sita2 + 15 * m, 23 + yy - 8)
                                flg = True
                                g.DrawLine(pen1b, xx + jx1 + 15 + ff + sita2 + 15 * (m + 1), 25 + yy - 9, xx + jx1 + 15 + ff + sita2 + 15 * (m + 1) + 10, 25 + yy - 9)
                            ElseIf zans.Substring(m, 1) = "á" Then
                                g.DrawString("√", fnt, Brushes.Black, xx + jx1 + 5 + ff + sita2 + 15 * m, 23 + yy - 8)
                                flg = True
                                g.DrawLine(pen1b, xx + jx1 + 15 + ff + sita2 + 15 * (m + 1), 25 + yy - 9, xx + jx1 + 15 + ff + sita2 + 15 * (m + 1) + 25, 25 + yy - 9)
                            ElseIf flg = False Then
                                g.DrawString(zans.Substring(m, 1), fnt, Brushes.Black, xx + jx1 + 5 + ff + sita2 + 15 * m, 23 + yy - 12)
                            Else
                                g.DrawString(zans.Substring(m, 1), fnt, Brushes.Black, xx + jx1 + 5 + ff + sita2 + 15 * m, 23 + yy - 8)
                            End If
                        Next m
                        ka1 = zan.Length * 14 + 5
                        g.DrawLine(pen1b, xx + jx1 + 5, 25 + yy - 12, xx + jx1 + ka1 + 7 + ka, 25 + yy - 12)
                        jx1 += (ka1 + 7 + 5 + ka - 5)
                        jx2 += (zan.Length + 1)
                    End If
                End If
            Else
                g.DrawString(Strings.Left(st, 1), fnt, Brushes.Black, xx + jx1, yy)
                If Strings.Left(st, 1).Length = LenB(Strings.Left(st, 1)) Then
                    jx1 += 14
                    jx2 += 1
                Else
                    If Strings.Left(st, 1) = "°" Then
                        jx1 += 12
                    Else
                        jx1 += 28
                    End If
                    jx2 += 2
                End If
            End If
            ' Wrap test: su full-width characters make su*2 columns, with a further cap of 27*su
            ' pixels. With su = 20, a line ends after 40 columns or once jx1 passes 540 px.
            ' Mid(st, 2, 1) is the next character, because the current one has not yet been
            ' removed. A following 。，, or ｡ is drawn at the end of this line instead of starting
            ' the next. It is then skipped by an extra Remove, and a space is appended to keep the
            ' length.
            If jx2 >= (su * 2) Or jx1 > 27 * su Then
                If Mid(st, 2, 1) = "。" Or Mid(st, 2, 1) = "，" Or Mid(st, 2, 1) = "," Or Mid(st, 2, 1) = "｡" Then
                    g.DrawString(Mid(st, 2, 1), fnt, Brushes.Black, xx + jx1, yy)
                    st = st & " "
                    st = st.Remove(0, 1)
                End If
                jx2 = 0
                yy = yy + hh
                jx1 = 0
            End If

            st = st.Remove(0, 1)
        Next i
        ' The scratch bitmap and its Graphics belong to this call only, so both are released here.
        kag4.Dispose()
        ka4.Dispose()

    End Sub
    ''' <summary>
    ''' Lays out markup onto g3, the answer panel, with gyou2's widths, offsets and wrapping rule.
    ''' It has no Þ/Ý switches and no flg. Its denominators handle only letters, ^ and plain
    ''' characters. In the shorter-numerator case it draws no root overbar and places a √ without
    ''' the ff shift. Button7 calls it with su = 15, so lines wrap after 30 columns or past 405 px.
    ''' </summary>
    Public Sub gyou23(xx As Integer, yy As Integer, st As String, su As Integer)
        Dim hh As Integer
        Dim zan As String
        Dim z As Integer
        Dim i, ka, j, m As Integer
        Dim ff, asx1, bh, asx2, ma1 As Integer
        Dim jx1, jx2, sita2 As Integer
        Dim ka1 As Integer

        Dim zans As String
        Dim sss, zs As String
        Dim ka4 As New Bitmap(50, 100)
        Dim kag4 As Graphics = Graphics.FromImage(ka4)

        hh = 40
        yy = 12 + yy
        jx1 = 0
        jx2 = 0
        For i = 1 To st.Length
            If Strings.Left(st, 1) >= "a" And Strings.Left(st, i) < "{" Then
                g3.DrawString(Strings.Left(st, 1), fntcc, Brushes.Black, xx + jx1, yy - 6 + 2)
                If Strings.Left(st, 1) = "m" Or Strings.Left(st, 1) = "w" Then
                    jx1 += 22
                Else
                    jx1 += 15
                End If
                jx2 += 1
            ElseIf Strings.Left(st, 1) = "~" Then
                g3.DrawString("3", fntt, Brushes.Black, xx + jx1 + 3, yy)
                jx1 += 12
                jx2 += 1
            ElseIf Strings.Left(st, 1) = "¡" Then
                g3.DrawString("4", fntt, Brushes.Black, xx + jx1 + 3, yy)
                jx1 += 12
                jx2 += 1
            ElseIf Strings.Left(st, 1) = "Í" Then
                kag4.FillRectangle(Brushes.White, 0, 0, 50, 100)
                kag4.DrawString("(", fnt, Brushes.Black, -7, 0)
                g3.DrawImage(ka4, xx + jx1 + 5, yy - 12, 50, 200)
                jx1 += 11
                jx2 += 1
            ElseIf Strings.Left(st, 1) = "Ì" Then
                kag4.FillRectangle(Brushes.White, 0, 0, 50, 100)
                kag4.DrawString(")", fnt, Brushes.Black, -4, 0)
                g3.DrawImage(ka4, xx + jx1 + 3, yy - 12, 50, 200)
                jx1 += 14 - 5 + 3
                jx2 += 1
            ElseIf Strings.Left(st, 1) = "Ú" Then
                kag4.FillRectangle(Brushes.White, 0, 0, 50, 100)
                kag4.DrawString("{", fnt, Brushes.Black, -7, 0)
                g3.DrawImage(ka4, xx + jx1 + 5, yy - 12, 50, 200)
                jx1 += 11
                jx2 += 1
            ElseIf Strings.Left(st, 1) = "Ù" Then
                kag4.FillRectangle(Brushes.White, 0, 0, 50, 100)
                kag4.DrawString("}", fnt, Brushes.Black, -4, 0)
                g3.DrawImage(ka4, xx + jx1 + 3, yy - 12, 50, 200)
                jx1 += 14 - 5 + 3
                jx2 += 1
            ElseIf Strings.Left(st, 1) = "&" Then
                st = (st.Remove(0, 1) & "   ")
                z = st.IndexOf("&")
                zs = Strings.Left(st, z)
                sss = ""
                For j = 1 To zs.Length + 2
                    sss = (sss & " ")
                Next j
                st = st.Remove(0, z) & sss
                g3.DrawString("√", fnt, Brushes.Black, xx + jx1 + 3, yy)
                g3.DrawString(zs, fnt, Brushes.Black, xx + jx1 + 3 + 19, yy)
                jx1 += (zs.Length * 16 + 24)
                jx2 += (zs.Length + 1)
                g3.DrawLine(pen1b, xx + jx1 - zs.Length * 16, yy + 1, xx + jx1, yy + 1)
            ElseIf Strings.Left(st, 1) = "@" Then
                st = (st.Remove(0, 1) & "   ")
                z = st.IndexOf("@")
                zs = Strings.Left(st, z)
                sss = ""
                For j = 1 To zs.Length + 2
                    sss = (sss & " ")
                Next j
                st = st.Remove(0, z) & sss
                g3.DrawString(zs, fnt, Brushes.Black, xx + jx1 + 3, yy)
                jx1 += (zs.Length * 16)
                jx2 += (zs.Length)
            ElseIf Strings.Left(st, 1) = "¢" Then
                st = (st.Remove(0, 1) & "   ")
                z = st.IndexOf("¢")
                zs = Strings.Left(st, z)
                sss = ""
                For j = 1 To zs.Length + 2
                    sss = (sss & " ")
                Next j
                st = st.Remove(0, z) & sss
                g3.DrawString(zs, fnt, Brushes.Black, xx + jx1 + 3, yy)
                jx1 += (zs.Length * 16)
                jx2 += (zs.Length)
                g3.DrawArc(pen1b, xx + jx1 - zs.Length * 8 - 8, yy - 2, 24, 10, 185, 170)
            ElseIf Strings.Left(st, 1) = "Æ" Then
                g3.DrawString("+", fnt, Brushes.Black, xx + jx1 + 3, yy - 2)
                g3.DrawString("-", fnt, Brushes.Black, xx + jx1 + 3, yy + 8)
                jx1 += 17
                jx2 += 1
            ElseIf Strings.Left(st, 1) = "^" Then
                g3.DrawString("2", fntt, Brushes.Black, xx + jx1 + 3, yy)
                jx1 += 12
                jx2 += 1
            ElseIf Strings.Left(st, 1) = "Ò" Then
                g3.DrawString("2", fntt, Brushes.Black, xx + jx1 + 3, yy - 12)
                jx1 += 12
                jx2 += 1
            ElseIf Strings.Left(st, 1) = "Ó" Then
                g3.DrawString("3", fntt, Brushes.Black, xx + jx1 + 3, yy - 12)
                jx1 += 12
                jx2 += 1
            ElseIf Strings.Left(st, 1) = "#" Then
                ' The fraction token appends more spaces than gyou2 does. The loop count is fixed
                ' at entry, so any padding left over when the loop ends is never drawn.
                st = st.Remove(0, 1) & "  "
                z = st.IndexOf("/")
                zan = Strings.Left(st, z)
                st = st.Remove(0, z + 1) & "                                       　  "
                z = st.IndexOf("#")
                zans = Strings.Left(st, z)
                st = st.Remove(0, z) & "                                    　 "
                jx1 += 2
                If zan = "0" Then
                    g3.DrawString("0", fnt, Brushes.Black, xx + jx1, yy)
                    jx1 += 15
                    jx2 += 1
                Else
                    If zans = "1" Then
                        g3.DrawString(zan, fnt, Brushes.Black, xx + jx1, yy)
                        jx1 += (zan.Length * 15)
                        jx2 += zan.Length
                    ElseIf zan.Length < zans.Length Then
                        ff = (zans.Length - zan.Length) * 7
                        bh = xx + jx1 + 5
                        ka = 0
                        asx2 = 0
                        ma1 = 0
                        sita2 = 0
                        asx1 = 0
                        For m = 0 To zan.Length - 1
                            If zan.Substring(m, 1) = "√" Then
                                g3.DrawString("√", fnt, Brushes.Black, bh, yy - 12)
                                asx2 = bh + 15 + 5
                                bh = bh + 15 + 2
                                ka = 6
                                sita2 = 2
                            ElseIf zan.Substring(m, 1) = "Æ" Then
                                g3.DrawString("+", fnt, Brushes.Black, bh + ff, yy - 14)
                                g3.DrawString("-", fnt, Brushes.Black, bh + ff, yy - 4)
                                bh = bh + 14
                            ElseIf zan.Substring(m, 1) = "^" Then
                                g3.DrawString("2", fntt, Brushes.Black, bh + ff + 4, yy - 12 + 2)
                                bh = bh + 10
                            ElseIf zan.Substring(m, 1) >= "a" And zan.Substring(m, 1) <= "z" Then
                                g3.DrawString(zan.Substring(m, 1), fntcc, Brushes.Black, bh + ff, yy - 12 - 5 + 2)
                                bh = bh + 14
                            Else
                                g3.DrawString(zan.Substring(m, 1), fnt, Brushes.Black, bh + ff, yy - 12)
                                bh = bh + 14
                            End If
                            If ka = 6 Then
                                If zan.Substring(m, 1) = "+" Or zan.Substring(m, 1) = "-" Then
                                    asx1 = bh + 5 - 14
                                End If
                            End If
                        Next m
                        For m = 0 To zans.Length - 1
                            If zans.Substring(m, 1) >= "a" And zans.Substring(m, 1) <= "z" Then
                                g3.DrawString(zans.Substring(m, 1), fntcc, Brushes.Black, xx + jx1 + 5 + 15 * m, 23 + yy - 12 - 5 + 2)
                            ElseIf zans.Substring(m, 1) = "^" Then
                                g3.DrawString("2", fntt, Brushes.Black, xx + jx1 + 5 + 15 * m, 23 + yy - 12 + 2)
                            Else
                                g3.DrawString(zans.Substring(m, 1), fnt, Brushes.Black, xx + jx1 + 5 + 15 * m, 23 + yy - 12)
                            End If
                        Next m
                        ka1 = zans.Length * 13 + 5
                        g3.DrawLine(pen1b, xx + jx1 + 5, 25 + yy - 12, xx + jx1 + ka1 + 13, 25 + yy - 12)
                        jx1 += (ka1 + 7 + 5)
                        jx2 += (zans.Length + 1)
                    Else
                        ff = (zan.Length - zans.Length) * 7
                        bh = xx + jx1 + 5
                        ka = 0
                        asx2 = 0
                        ma1 = 0
                        sita2 = 0
                        asx1 = 0
                        For m = 0 To zan.Length - 1
                            If zan.Substring(m, 1) = "√" Then
                                g3.DrawString("√", fnt, Brushes.Black, bh, yy - 12)
                                asx2 = bh + 15 + 5
                                bh = bh + 15 + 2
                                ka = 6
                                sita2 = 2
                            ElseIf zan.Substring(m, 1) = "Æ" Then
                                g3.DrawString("+", fnt, Brushes.Black, bh, yy - 14)
                                g3.DrawString("-", fnt, Brushes.Black, bh, yy - 4)
                                bh = bh + 14
                            ElseIf zan.Substring(m, 1) = "^" Then
                                g3.DrawString("2", fntt, Brushes.Black, bh + 4, yy - 12)
                                bh = bh + 10
                            ElseIf zan.Substring(m, 1) >= "a" And zan.Substring(m, 1) <= "z" Then
                                g3.DrawString(zan.Substring(m, 1), fntcc, Brushes.Black, bh, yy - 12 - 5 + 2)
                                bh = bh + 14
                            Else
                                g3.DrawString(zan.Substring(m, 1), fnt, Brushes.Black, bh, yy - 12)
                                bh = bh + 14
                            End If
                            If ka = 6 Then
                                If zan.Substring(m, 1) = "+" Or zan.Substring(m, 1) = "-" Then
                                    asx1 = bh + 5 - 14
                                End If
                            End If
                        Next m
                        If ka = 6 Then
                            ma1 = bh + 5
                            If ma1 > asx1 And asx1 > 0 Then
                                g3.DrawLine(pen1b, asx2, yy - 11, asx1, yy - 11)
                            Else
                                g3.DrawLine(pen1b, asx2, yy - 11, ma1, yy - 11)
                            End If
                        End If
                        For m = 0 To zans.Length - 1
                            If zans.Substring(m, 1) >= "a" And zans.Substring(m, 1) <= "z" Then
                                g3.DrawString(zans.Substring(m, 1), fntcc, Brushes.Black, xx + jx1 + 5 + ff + sita2 + 15 * m, 23 + yy - 12 - 5 + 2)
                            ElseIf zans.Substring(m, 1) = "^" Then
                                g3.DrawString("2", fntt, Brushes.Black, xx + jx1 + 5 + ff + sita2 + 15 * m, 23 + yy - 12 + 2)
                            Else
                                g3.DrawString(zans.Substring(m, 1), fnt, Brushes.Black, xx + jx1 + 5 + ff + sita2 + 15 * m, 23 + yy - 12)
                            End If
                        Next m
                        ka1 = zan.Length * 14 + 5
                        g3.DrawLine(pen1b, xx + jx1 + 5, 25 + yy - 12, xx + jx1 + ka1 + 7 + ka, 25 + yy - 12)
                        jx1 += (ka1 + 7 + 5 + ka - 5)
                        jx2 += (zan.Length + 1)
                    End If
                End If
            Else
                g3.DrawString(Strings.Left(st, 1), fnt, Brushes.Black, xx + jx1, yy)
                If Strings.Left(st, 1).Length = LenB(Strings.Left(st, 1)) Then
                    jx1 += 14
                    jx2 += 1
                Else
                    If Strings.Left(st, 1) = "°" Then
                        jx1 += 12
                    Else
                        jx1 += 28
                    End If
                    jx2 += 2
                End If
            End If
            ' Same wrap and trailing-punctuation rule as gyou2, applied to g3.
            If jx2 >= (su * 2) Or jx1 > 27 * su Then
                If Mid(st, 2, 1) = "。" Or Mid(st, 2, 1) = "，" Or Mid(st, 2, 1) = "," Or Mid(st, 2, 1) = "｡" Then
                    g3.DrawString(Mid(st, 2, 1), fnt, Brushes.Black, xx + jx1, yy)
                    st = st & " "
                    st = st.Remove(0, 1)
                End If
                jx2 = 0
                yy = yy + hh
                jx1 = 0
            End If

            st = st.Remove(0, 1)
        Next i
        kag4.Dispose()
        ka4.Dispose()

    End Sub


    ''' <summary>
    ''' Makes a sum of three signed fractions, none of them an integer, together with its answer.
    ''' Each term's numerator and denominator are drawn from 1 to 99. The whole set is redrawn until
    ''' the reduced answer has numerator and denominator magnitudes below 50. dai becomes, for
    ''' example, #1/2#-#1/3#+#1/6# and kota #1/3#; a negative result is written -#a/b#, and a zero
    ''' result 0.
    ''' </summary>
    Public Sub Siki41() '加減乗除
        Dim bunsi(3) As Integer
        Dim bunmo(3) As Integer
        Dim h(3) As Integer
        Dim som2 As Integer
        Dim ans1(3) As String
        Dim ans2(3) As String


        Dim i As Integer
        Dim y, t1 As Integer
        Dim k As Integer
        Dim t2 As Integer
        Dim r As Integer
        Dim k1 As Integer

        For k1 = 0 To 3
            ans1(k1) = ""
            ans2(k1) = ""
        Next k1
        kota = ""
        dai = ""

        Do
            For i = 1 To 3
' GoTo dave1 comes back here to redraw only term i when it has reduced to an integer.
dave1:
                bunsi(i) = (rnd.Next(1, 100))
                bunmo(i) = (rnd.Next(1, 100))
                t1 = 1
                ' Brute-force GCD: t1 ends as the largest y from 1 to 100 that divides both
                ' values, which covers every pair below 100. For 12/18 it finds 6, and the term
                ' becomes 2/3. Dividing with / gives a Double, which is exact here and converts
                ' back to Integer.
                For y = 1 To 100
                    If (bunsi(i) Mod y = 0) And (bunmo(i) Mod y = 0) Then
                        t1 = y
                    End If
                Next
                bunsi(i) = bunsi(i) / t1
                bunmo(i) = bunmo(i) / t1
                If bunmo(i) = 1 Then
                    GoTo dave1
                End If
                ' rnd.Next(0, 2) returns 0 or 1, a coin flip. The sign string is - for any
                ' negative term, + for a positive term after the first, and empty for a positive
                ' first term, so dai reads like written arithmetic.
                r = (rnd.Next(0, 2))
                If r < 1 Then
                    h(i) = -1
                    ans2(i) = "-"
                Else
                    h(i) = 1
                    If i = 1 Then
                        ans2(i) = ""
                    Else
                        ans2(i) = "+"
                    End If
                End If
            Next i
            ' t2/som2 is the exact sum over the product of the three denominators. Each triple
            ' product is below 99^3, so the sum of three fits in an Integer. Example 1/2 - 1/3 +
            ' 1/6: t2 = 18 - 12 + 6 = 12 and som2 = 36; the GCD of 12 gives 1/3.
            t2 = h(1) * bunsi(1) * bunmo(2) * bunmo(3) + h(2) * bunsi(2) * bunmo(1) * bunmo(3) + h(3) * bunsi(3) * bunmo(1) * bunmo(2)
            som2 = bunmo(1) * bunmo(2) * bunmo(3)
            ' BigInteger.GreatestCommonDivisor returns a non-negative BigInteger, narrowed to
            ' Integer here, so the sign stays on t2. For a zero sum the GCD equals som2, which
            ' leaves 0/1; the t2 = 0 test below turns that into the answer 0.
            t1 = System.Numerics.BigInteger.GreatestCommonDivisor(t2, som2)
            t2 = t2 / t1
            som2 = som2 / t1

        Loop While 50 <= Math.Abs(t2) Or 50 <= Math.Abs(som2)
        For k = 1 To 3
            ans1(k) = (ans2(k) & "#" & Math.Abs(bunsi(k)).ToString & "/" & bunmo(k).ToString & "#")
        Next k
        dai = (ans1(1) & ans1(2) & ans1(3))
        ' The answer's sign is kept outside the fraction markup, e.g. -#5/6#.
        If t2 < 0 Then
            kota = "-#" & Math.Abs(t2).ToString & "/" & som2.ToString & "#"
        Else
            kota = "#" & Math.Abs(t2).ToString & "/" & som2.ToString & "#"
        End If
        If t2 = 0 Then
            kota = "0"
        End If

    End Sub
    ''' <summary>
    ''' Builds the same three-term sum and answer as Siki41, but writes some terms as decimals
    ''' instead of fractions. The answer is still a reduced fraction below 50 in both parts.
    ''' </summary>
    Public Sub Siki42() '加減乗除
        '通分なし
        Dim bunsi(3) As Integer
        Dim bunmo(3) As Integer
        Dim h(3) As Integer
        Dim som2 As Integer
        Dim ans1(3) As String
        Dim ans2(3) As String

        Dim tba(3) As Boolean
        Dim lba As Boolean = False
        Dim iba, ss As Integer
        Dim i, y, t1, t2, r As Integer
        For ss = 0 To 3
            ans1(ss) = ""
            ans2(ss) = ""
            tba(ss) = False
        Next ss
        kota = ""
        dai = ""

        Do
            lba = False
            For iba = 0 To 3
                tba(iba) = False
            Next iba
            For i = 1 To 3
dave1:
                bunsi(i) = (rnd.Next(1, 100))
                bunmo(i) = (rnd.Next(1, 100))
                t1 = 1
                For y = 1 To 100
                    If (bunsi(i) Mod y = 0) And (bunmo(i) Mod y = 0) Then t1 = y
                Next
                bunsi(i) = bunsi(i) / t1
                bunmo(i) = bunmo(i) / t1
                If bunmo(i) = 1 Then
                    GoTo dave1
                End If
                r = (rnd.Next(0, 2))
                If r < 1 Then
                    h(i) = -1
                    ans2(i) = "-"
                Else
                    h(i) = 1
                    If i = 1 Then
                        ans2(i) = ""
                    Else
                        ans2(i) = "+"
                    End If
                End If
            Next i
            ' tba marks terms that end within three decimal places: 3/8 qualifies because 3000
            ' divides by 8 (0.375), while 7/16 does not. lba is set by each such term and cleared
            ' again if that term's Double string is longer than five characters. It therefore ends
            ' True only when the last qualifying term prints in five characters or fewer, and the
            ' draw repeats until it does.
            For a = 1 To 3
                If (bunsi(a) * 1000) Mod bunmo(a) = 0 Then
                    tba(a) = True
                    lba = True
                End If
                If tba(a) Then
                    If (bunsi(a) / bunmo(a)).ToString.Length > 5 Then
                        lba = False
                    End If
                End If
            Next
            t2 = h(1) * bunsi(1) * bunmo(2) * bunmo(3) + h(2) * bunsi(2) * bunmo(1) * bunmo(3) + h(3) * bunsi(3) * bunmo(1) * bunmo(2)
            som2 = bunmo(1) * bunmo(2) * bunmo(3)
            t1 = System.Numerics.BigInteger.GreatestCommonDivisor(t2, som2)
            t2 = t2 / t1
            som2 = som2 / t1
        Loop While 50 <= Math.Abs(t2) Or 50 <= Math.Abs(som2) Or Not lba
        '通分なしの場合のみ
        If tba(1) And tba(2) And tba(3) Then
            ' With all three terms qualifying, only the middle term is written as a decimal and
            ' the outer two stay fractions.
            ans1(1) = (ans2(1) & "#" & Math.Abs(bunsi(1)).ToString & "/" & bunmo(1).ToString & "#")
            ans1(2) = (ans2(2) & ((bunsi(2) / bunmo(2)).ToString))
            ans1(3) = (ans2(3) & "#" & Math.Abs(bunsi(3)).ToString & "/" & bunmo(3).ToString & "#")
        End If
        ' In the mixed cases, each qualifying term is written as its sign followed by the Double's
        ' ToString, which uses the current culture's decimal separator, e.g. +0.75. The other
        ' terms stay fractions. Together the seven cases cover every mix with at least one
        ' qualifying term, which lba guarantees.
        If tba(1) And tba(2) And Not tba(3) Then
            ans1(3) = (ans2(3) & "#" & Math.Abs(bunsi(3)).ToString & "/" & bunmo(3).ToString & "#")
            ans1(1) = (ans2(1) & ((bunsi(1) / bunmo(1))).ToString)
            ans1(2) = (ans2(2) & ((bunsi(2) / bunmo(2))).ToString)
        End If
        If tba(1) And Not tba(2) And Not tba(3) Then
            ans1(3) = (ans2(3) & "#" & Math.Abs(bunsi(3)).ToString & "/" & bunmo(3).ToString & "#")
            ans1(2) = (ans2(2) & "#" & Math.Abs(bunsi(2)).ToString & "/" & bunmo(2).ToString & "#")
            ans1(1) = (ans2(1) & ((bunsi(1) / bunmo(1))).ToString)
        End If
        If tba(1) And Not tba(2) And tba(3) Then
            ans1(2) = (ans2(2) & "#" & Math.Abs(bunsi(2)).ToString & "/" & bunmo(2).ToString & "#")
            ans1(1) = (ans2(1) & ((bunsi(1) / bunmo(1))).ToString)
            ans1(3) = (ans2(3) & ((bunsi(3) / bunmo(3))).ToString)
        End If
        If Not tba(1) And tba(2) And tba(3) Then
            ans1(1) = (ans2(1) & "#" & Math.Abs(bunsi(1)).ToString & "/" & bunmo(1).ToString & "#")
            ans1(2) = (ans2(2) & ((bunsi(2) / bunmo(2))).ToString)
            ans1(3) = (ans2(3) & ((bunsi(3) / bunmo(3))).ToString)
        End If
        If Not tba(1) And tba(2) And Not tba(3) Then
            ans1(1) = (ans2(1) & "#" & Math.Abs(bunsi(1)).ToString & "/" & bunmo(1).ToString & "#")
            ans1(3) = (ans2(3) & "#" & Math.Abs(bunsi(3)).ToString & "/" & bunmo(3).ToString & "#")
            ans1(2) = (ans2(2) & ((bunsi(2) / bunmo(2))).ToString)
        End If
        If Not tba(1) And Not tba(2) And tba(3) Then
            ans1(1) = (ans2(1) & "#" & Math.Abs(bunsi(1)).ToString & "/" & bunmo(1).ToString & "#")
            ans1(2) = (ans2(2) & "#" & Math.Abs(bunsi(2)).ToString & "/" & bunmo(2).ToString & "#")
            ans1(3) = (ans2(3) & ((bunsi(3) / bunmo(3))).ToString)
        End If
        dai = (ans1(1) & ans1(2) & ans1(3))
        If t2 < 0 Then
            kota = "-#" & Math.Abs(t2).ToString & "/" & som2.ToString & "#"
        Else
            kota = "#" & Math.Abs(t2).ToString & "/" & som2.ToString & "#"
        End If
        If t2 = 0 Then
            kota = "0"
        End If

    End Sub
    ''' <summary>
    ''' Makes a product of two signed integers from 1 to 15, each in parentheses with an explicit
    ''' sign, e.g. (+3)×(-5) with kota -15. The parentheses are ASCII, so gyou2 draws them as
    ''' ordinary 14 px characters.
    ''' </summary>
    Public Sub Siki43() '加減乗除
        Dim bunsi, bunmo, k As Integer
        Dim ans1 As String = ""
        Dim ans2 As String = ""
        bunsi = (rnd.Next(1, 16))
        k = (rnd.Next(0, 2))
        If k < 1 Then
            bunsi = -1 * bunsi
        Else
            bunsi = +1 * bunsi
        End If
        If bunsi < 0 Then
            ans1 = "(" & bunsi.ToString & ")"
        Else
            ans1 = "(+" & bunsi.ToString & ")"
        End If
        bunmo = (rnd.Next(1, 16))
        k = (rnd.Next(0, 2))
        If k < 1 Then
            bunmo = -1 * bunmo
        Else
            bunmo = +1 * bunmo
        End If
        If bunmo < 0 Then
            ans2 = "(" & bunmo.ToString & ")"
        Else
            ans2 = "(+" & bunmo.ToString & ")"
        End If

        dai = (ans1 & "×" & ans2)
        kota = (bunsi * bunmo).ToString

    End Sub
    ''' <summary>
    ''' Prepares ten signed one-digit factors, then multiplies the first three to six of them. Only
    ''' the chain length is redrawn until the product's magnitude is under 1000. Three factors give
    ''' at most 9^3 = 729, so a length of 3 always passes and the loop ends. Example: (+2)×(-3)×(+4)
    ''' gives -24.
    ''' </summary>
    Public Sub Siki44() '加減乗除
        Dim bunsi(10), som As Integer
        Dim ans1(10) As String
        Dim i, k1 As Integer
        Dim k2 As Integer
        kota = ""
        dai = ""

        For i = 1 To 10
            ans1(i) = ""
            bunsi(i) = (rnd.Next(1, 10))
            k1 = (rnd.Next(0, 2))
            If k1 < 1 Then
                bunsi(i) = -1 * bunsi(i)
            Else
                bunsi(i) = +1 * bunsi(i)
            End If
            If bunsi(i) < 0 Then
                ans1(i) = "(" & bunsi(i).ToString & ")"
            Else
                ans1(i) = "(+" & bunsi(i).ToString & ")"

            End If
        Next i
        Do
            k2 = (rnd.Next(3, 7))
            dai = ""
            kota = ""

            dai = (ans1(1))
            som = bunsi(1)
            For k3 = 2 To k2
                dai = (dai & "×" & ans1(k3))
                som = som * bunsi(k3)
            Next
            kota = som.ToString
        Loop While Math.Abs(som) >= 1000
    End Sub
    ''' <summary>
    ''' Makes a product or quotient of two signed rationals whose parts run from 1 to 10. Each is
    ''' reduced; an integer is shown as (+n) or (-n), otherwise as Í±#a/b#Ì so that gyou2 draws tall
    ''' parentheses around the fraction. When the first factor is an integer, the second is redrawn
    ''' until it is not, so the two are never both integers.
    ''' </summary>
    Public Sub Siki45() '加減乗除
        Dim bunsi, bunsi1, bunmo, t1, k, j1, som1 As Integer
        Dim ans1, ans2, kak As String
        Dim som2, som3 As Integer
        ans1 = ""
        ans2 = ""
        bunsi = (rnd.Next(1, 11))
        k = (rnd.Next(0, 2))
        If k < 1 Then
            bunsi = -1 * bunsi
        Else
            bunsi = +1 * bunsi
        End If
        bunmo = (rnd.Next(1, 11))
        t1 = 1
        ' The GCD test also works with a negative numerator. VB Mod keeps the dividend's sign but
        ' returns 0 exactly when the divisor goes in evenly, and dividing by the positive t1
        ' leaves the sign on the numerator.
        For j1 = 1 To 20
            If bunsi Mod j1 = 0 And bunmo Mod j1 = 0 Then
                t1 = j1
            End If
        Next j1
        bunsi = bunsi / t1
        bunmo = bunmo / t1
        If bunmo = 1 Then
            If bunsi < 0 Then
                ans1 = ("(" & bunsi.ToString & ")")
            Else
                ans1 = ("(+" & bunsi.ToString & ")")
            End If
        Else
            If bunsi < 0 Then
                kak = "-"
            Else
                kak = "+"
            End If
            ans1 = ("Í" & kak & "#" & Math.Abs(bunsi).ToString & "/" & bunmo.ToString & "#" & "Ì")
        End If


        bunsi1 = (rnd.Next(1, 11))
        k = (rnd.Next(0, 2))
        If k < 1 Then
            bunsi1 = -1 * bunsi1
        Else
            bunsi1 = +1 * bunsi1
        End If
        If bunmo = 1 Then
            Do
                som1 = (rnd.Next(1, 11))
                t1 = 1
                For j1 = 1 To 20
                    If bunsi1 Mod j1 = 0 And som1 Mod j1 = 0 Then t1 = j1
                Next j1
                bunsi1 = bunsi1 / t1
                som1 = som1 / t1
            Loop While som1 = 1
        Else
            som1 = (rnd.Next(1, 11))
            t1 = 1
            For j1 = 1 To 20
                If bunsi1 Mod j1 = 0 And som1 Mod j1 = 0 Then t1 = j1
            Next j1
            bunsi1 = bunsi1 / t1
            som1 = som1 / t1
        End If
        ' The second factor follows the same display rule: a whole number goes in plain
        ' parentheses, and anything else is wrapped in the tall-bracket tokens with its sign
        ' inside.
        If som1 = 1 Then
            If bunsi1 < 0 Then
                ans2 = ("(" & bunsi1.ToString & ")")
            Else
                ans2 = ("(+" & bunsi1.ToString & ")")
            End If
        Else
            If bunsi1 < 0 Then
                kak = "-"
            Else
                kak = "+"
            End If
            ans2 = ("Í" & kak & "#" & Math.Abs(bunsi1).ToString & "/" & som1.ToString & "#" & "Ì")
        End If
        ' A coin flip picks × or ÷. Division multiplies by the second factor's reciprocal, so the
        ' numerator is bunsi*som1 and the denominator bunmo*bunsi1.
        k = (rnd.Next(0, 2))
        If k < 1 Then
            dai = (ans1 & "×" & ans2)
            som2 = (bunsi * bunsi1)
            som3 = (bunmo * som1)
            ' Each product has two parts no larger than 10, so its magnitude is at most 100 and
            ' the 1-to-100 GCD search covers it.
            If som3 < 0 Then
                som3 = (-1 * som3)
                som2 = (-1 * som2)
            End If
            t1 = 1
            For j1 = 1 To 100
                If (som2 Mod j1 = 0 And som3 Mod j1 = 0) Then
                    t1 = j1
                End If
            Next j1
            som2 = som2 / t1
            som3 = som3 / t1
            ' A reduced denominator of 1 makes the answer a plain integer; anything else becomes
            ' fraction markup with the sign in front.
            If som3 = 1 Then
                kota = som2.ToString
            Else
                If som2 < 0 Then
                    kak = "-"
                Else
                    kak = ""
                End If
                kota = kak & "#" & Math.Abs(som2).ToString & "/" & som3.ToString & "#"

            End If
        Else
            dai = ans1 & "÷" & ans2
            som2 = bunsi * som1
            som3 = bunmo * bunsi1
            ' A negative denominator is flipped together with the numerator so the sign ends up in
            ' front. Example: (+2/3)÷(-4/5) gives 10/-12, then -10/12, which reduces by 2 to -5/6,
            ' written -#5/6#.
            If som3 < 0 Then
                som3 = (-1 * som3)
                som2 = (-1 * som2)
            End If
            t1 = 1
            For j1 = 1 To 100
                If (som2 Mod j1 = 0 And som3 Mod j1 = 0) Then
                    t1 = j1
                End If
            Next j1
            som2 = som2 / t1
            som3 = som3 / t1
            If som3 = 1 Then
                kota = som2.ToString
            Else
                If som2 < 0 Then
                    kak = "-"
                Else
                    kak = ""
                End If
                kota = kak & "#" & Math.Abs(som2).ToString & "/" & som3.ToString & "#"

            End If

        End If


    End Sub
    ''' <summary>
    ''' Makes a product of a signed non-integer fraction and a signed terminating decimal, in random
    ''' order. Example: Í-#2/5#Ì×(+0.25) with kota -#1/10#. The decimal is displayed from its
    ''' Double, but the answer is computed from its exact fraction. Everything is redrawn until the
    ''' reduced answer is below 50 in both parts.
    ''' </summary>
    Public Sub Siki46() '加減乗除
        '小数×分数
        Dim bunsi1, bunmo, bunmo1, som3 As Integer
        Dim som1, som2 As Integer
        Dim ans1, ans2, kak As String
        Dim k As Integer
        Dim t1, j1, t As Integer
        ans1 = ""
        ans2 = ""
        Do

            ' Redraws until the first fraction does not reduce to an integer; the GCD search here
            ' goes up to 1000.
            Do
                bunsi1 = (rnd.Next(1, 100))
                k = (rnd.Next(0, 2))
                If k < 1 Then
                    bunsi1 = -1 * bunsi1
                Else
                    bunsi1 = +1 * bunsi1
                End If
                bunmo = (rnd.Next(1, 100))

                t1 = 1
                For j1 = 1 To 1000
                    If bunsi1 Mod j1 = 0 And bunmo Mod j1 = 0 Then
                        t1 = j1
                    End If
                Next j1
                bunsi1 = bunsi1 / t1
                bunmo = bunmo / t1
            Loop While bunmo = 1
            If bunmo = 1 Then
                If bunsi1 < 0 Then
                    ans1 = ("(" & bunsi1.ToString & ")")
                Else
                    ans1 = ("(+" & bunsi1.ToString & ")")
                End If
            Else
                If bunsi1 < 0 Then
                    kak = "-"
                Else
                    kak = "+"
                End If
                ans1 = ("Í" & kak & "#" & Math.Abs(bunsi1).ToString & "/" & bunmo.ToString & "#" & "Ì")
            End If
            Do

                bunmo1 = (rnd.Next(1, 100))
                k = (rnd.Next(0, 2))
                If k < 1 Then
                    bunmo1 = -1 * bunmo1
                Else
                    bunmo1 = +1 * bunmo1
                End If
                If bunmo = 1 Then
                    Do
                        som3 = (rnd.Next(1, 100))
                        t1 = 1
                        For j1 = 1 To 100
                            If bunmo1 Mod j1 = 0 And som3 Mod j1 = 0 Then t1 = j1
                        Next j1
                        bunmo1 = bunmo1 / t1
                        som3 = som3 / t1
                    Loop While som3 = 1
                Else
                    som3 = (rnd.Next(1, 100))
                    t1 = 1
                    For j1 = 1 To 100
                        If bunmo1 Mod j1 = 0 And som3 Mod j1 = 0 Then t1 = j1
                    Next j1
                    bunmo1 = bunmo1 / t1
                    som3 = som3 / t1
                End If
                ' t first takes |value| rounded to an Integer (ties to even), then becomes
                ' 1000*|value| minus 1000 times that rounded number. The decimal must end within
                ' three places and t must be positive. So 0.25 gives 250 and passes, 3 gives 0 and
                ' is redrawn, and 0.75 rounds to 1, gives -250 and is redrawn.
                t = System.Math.Abs(bunmo1 / som3)
                t = System.Math.Abs((1000 * bunmo1) / som3) - (t * 1000)
            Loop While (bunmo1 * 1000) Mod som3 <> 0 Or t <= 0
            ' The decimal's own sign comes from the Double string, e.g. (-0.5); a positive value
            ' gets an explicit + instead.
            If bunmo1 < 0 Then
                ans2 = ("(" & (bunmo1 / som3).ToString & ")")
            Else
                ans2 = ("(+" & (bunmo1 / som3).ToString & ")")
            End If

            ' A coin flip decides whether the decimal comes first or second in dai; the answer is
            ' the same either way.
            k = (rnd.Next(0, 2))
            If k < 1 Then
                dai = (ans1 & "×" & ans2)
            Else
                dai = (ans2 & "×" & ans1)
            End If

            ' Numerator bunsi1*bunmo1 and denominator bunmo*som3 are each at most 99*99 in
            ' magnitude, so Integer holds them before BigInteger's GCD reduces them.
            som1 = (bunsi1 * bunmo1)
            som2 = (bunmo * som3)
            If som2 < 0 Then
                som2 = (-1 * som2)
                som1 = (-1 * som1)
            End If
            t1 = System.Numerics.BigInteger.GreatestCommonDivisor(som1, som2)
            som1 = som1 / t1
            som2 = som2 / t1
            If som2 = 1 Then
                kota = som1.ToString
            Else
                If som1 < 0 Then
                    kak = "-"
                Else
                    kak = ""
                End If
                kota = kak & "#" & Math.Abs(som1).ToString & "/" & som2.ToString & "#"

            End If

        Loop While Math.Abs(som1) >= 50 Or Math.Abs(som2) >= 50

    End Sub
    ''' <summary>
    ''' Makes a product of three signed factors: a non-integer fraction, a non-integer decimal with
    ''' one or two places, and a third rational that may be an integer. All parts run from 1 to 10.
    ''' The decimal test is Siki46's, applied at 100 per unit instead of 1000. The whole draw
    ''' repeats until the reduced answer is below 50 in both parts.
    ''' </summary>
    Public Sub Siki47() '加減乗除
        '分数３こかけざん。
        Dim bunsi1, bunmo, bunmo1, bunsi2, bunmo2, som3 As Integer
        Dim som1, som2, j1 As Integer
        Dim ans1, ans2, ans3, kak As String
        Dim t1, t As Integer
        Dim k As Integer
        ans1 = ""
        ans2 = ""
        ans3 = ""
        Do

            Do
                bunsi1 = (rnd.Next(1, 11))
                k = (rnd.Next(0, 2))
                If k < 1 Then
                    bunsi1 = -1 * bunsi1
                Else
                    bunsi1 = +1 * bunsi1
                End If
                bunmo = (rnd.Next(1, 11))
                t1 = 1
                For j1 = 1 To 20
                    If bunsi1 Mod j1 = 0 And bunmo Mod j1 = 0 Then
                        t1 = j1
                    End If
                Next j1
                bunsi1 = bunsi1 / t1
                bunmo = bunmo / t1
            Loop While bunmo = 1
            If bunmo = 1 Then
                If bunsi1 < 0 Then
                    ans1 = ("(" & bunsi1.ToString & ")")
                Else
                    ans1 = ("(+" & bunsi1.ToString & ")")
                End If
            Else
                If bunsi1 < 0 Then
                    kak = "-"
                Else
                    kak = "+"
                End If
                ans1 = ("Í" & kak & "#" & Math.Abs(bunsi1).ToString & "/" & bunmo.ToString & "#" & "Ì")
            End If
            Do
                bunmo1 = (rnd.Next(1, 11))
                k = (rnd.Next(0, 2))
                If k < 1 Then
                    bunmo1 = -1 * bunmo1
                Else
                    bunmo1 = +1 * bunmo1
                End If
                If bunmo = 1 Then
                    Do
                        som3 = (rnd.Next(1, 11))
                        t1 = 1
                        For j1 = 1 To 20
                            If bunmo1 Mod j1 = 0 And som3 Mod j1 = 0 Then t1 = j1
                        Next j1
                        bunmo1 = bunmo1 / t1
                        som3 = som3 / t1
                    Loop While som3 = 1
                Else
                    som3 = (rnd.Next(1, 11))
                    t1 = 1
                    For j1 = 1 To 20
                        If bunmo1 Mod j1 = 0 And som3 Mod j1 = 0 Then t1 = j1
                    Next j1
                    bunmo1 = bunmo1 / t1
                    som3 = som3 / t1
                End If
                t = System.Math.Abs(bunmo1 / som3)
                t = System.Math.Abs((100 * bunmo1) / som3) - (t * 100)
            Loop While (bunmo1 * 100) Mod som3 <> 0 Or t <= 0
            If bunmo1 < 0 Then
                ans2 = ("(" & (bunmo1 / som3).ToString & ")")
            Else
                ans2 = ("(+" & (bunmo1 / som3).ToString & ")")
            End If
            bunsi2 = (rnd.Next(1, 11))
            k = (rnd.Next(0, 2))
            If k < 1 Then
                bunsi2 = -1 * bunsi2
            Else
                bunsi2 = +1 * bunsi2
            End If
            bunmo2 = (rnd.Next(1, 11))
            t1 = 1
            For j1 = 1 To 20
                If bunsi2 Mod j1 = 0 And bunmo2 Mod j1 = 0 Then t1 = j1
            Next j1
            bunsi2 = bunsi2 / t1
            bunmo2 = bunmo2 / t1
            If bunmo2 = 1 Then
                If bunsi2 < 0 Then
                    ans3 = ("(" & bunsi2.ToString & ")")
                Else
                    ans3 = ("(+" & bunsi2.ToString & ")")
                End If
            Else
                If bunsi2 < 0 Then
                    kak = "-"
                Else
                    kak = "+"
                End If
                ans3 = ("Í" & kak & "#" & Math.Abs(bunsi2).ToString & "/" & bunmo2.ToString & "#" & "Ì")
            End If
            ' rnd.Next(0, 6) returns 0 to 5, one case per ordering of the three factor strings.
            Select Case rnd.Next(0, 6)
                Case 0
                    dai = (ans1 & "×" & ans2 & "×" & ans3)
                Case 1
                    dai = (ans1 & "×" & ans3 & "×" & ans2)
                Case 2
                    dai = (ans2 & "×" & ans1 & "×" & ans3)
                Case 3
                    dai = (ans2 & "×" & ans3 & "×" & ans1)
                Case 4
                    dai = (ans3 & "×" & ans1 & "×" & ans2)
                Case 5
                    dai = (ans3 & "×" & ans2 & "×" & ans1)
            End Select
            ' With every part at most 10, the numerator and denominator are each at most 1000 in
            ' magnitude before reduction.
            som1 = (bunsi1 * bunmo1 * bunsi2)
            som2 = (bunmo * som3 * bunmo2)
            If som2 < 0 Then
                som2 = (-1 * som2)
                som1 = (-1 * som1)
            End If
            t1 = System.Numerics.BigInteger.GreatestCommonDivisor(som1, som2)
            som1 = som1 / t1
            som2 = som2 / t1
            If som2 = 1 Then
                kota = som1.ToString
            Else
                If som1 < 0 Then
                    kak = "-"
                Else
                    kak = ""
                End If
                kota = kak & "#" & Math.Abs(som1).ToString & "/" & som2.ToString & "#"

            End If

        Loop While Math.Abs(som1) >= 50 Or Math.Abs(som2) >= 50
    End Sub

    ''' <summary>
    ''' Generates set 1 from Siki41. Thirty problems are made, and any whose text is already in
    ''' mondai is regenerated. Only the first five are drawn, at x = 50 and y = 60, 160, …, 460,
    ''' below the header at the top-left. Assigning img to PictureBox1.Image after drawing makes the
    ''' box show the new content.
    ''' </summary>
    Public Sub mon1() '
        Dim ha, i, m, s As Integer, z, kot, kots As String, sa As Boolean
        monnum = 1
        g.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g3.FillRectangle(Brushes.White, 0, 0, 300, 600)
        ' Showing the blanked img3 clears the previous set's answers from PictureBox3.
        PictureBox3.Image = img3
        Dim lg As Integer = 30
        For m = 1 To lg
            mondai(m) = ""
        Next
        ha = 0
        For i = 1 To lg
            ' ha is advanced before the dave label, so a GoTo retry writes the same slot again
            ' instead of skipping one.
            ha += 1
dave:
            kots = ""
            kot = ""
            sa = False
            Siki41()
            kot = dai
            kots = kota
            ' The duplicate scan compares against slots 1 to 29. Unfilled slots hold the empty
            ' string, which a generated problem does not match.
            For s = 1 To lg - 1
                If kot = mondai(s) Then
                    sa = True
                End If
            Next
            If sa = True Then
                GoTo dave
            End If
            mondai(ha) = kot
            monkotas(ha) = kots
        Next

        For i = 1 To 5
            If i > 9 Then
                gyou2(36, 100 * i - 40, "(" & i.ToString & ") " & mondai(i), 20)
            Else
                gyou2(50, 100 * i - 40, "(" & i.ToString & ") " & mondai(i), 20)

            End If
        Next i
        ' The header is drawn last, at (0, 0) with su = 20, so gyou2 places it at y = 12, above
        ' the first problem line.
        z = "　次の式を計算しなさい。"
        gyou2(0, 0, "１." & z, 20)
        PictureBox1.Image = img

    End Sub
    ''' <summary>
    ''' Set 2 follows mon1's steps with Siki42 problems, whose decimal terms come out as plain text.
    ''' Its header is laid out with su = 25.
    ''' </summary>
    Public Sub mon2() '
        Dim ha, i, m, s As Integer, z, kot, kots As String, sa As Boolean
        monnum = 2
        g.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g3.FillRectangle(Brushes.White, 0, 0, 300, 600)
        PictureBox3.Image = img3
        Dim lg As Integer = 30
        For m = 1 To lg
            mondai(m) = ""
        Next
        ha = 0
        For i = 1 To lg
            ha += 1
dave:
            kot = ""
            kots = ""
            sa = False
            Siki42()
            kot = dai
            kots = kota
            For s = 1 To lg - 1
                If kot = mondai(s) Then
                    sa = True
                End If
            Next
            If sa = True Then
                GoTo dave
            End If
            mondai(ha) = kot
            monkotas(ha) = kots
        Next

        For i = 1 To 5
            If i > 9 Then
                gyou2(36, 100 * i - 40, "(" & i.ToString & ") " & mondai(i), 20)
            Else
                gyou2(50, 100 * i - 40, "(" & i.ToString & ") " & mondai(i), 20)
            End If
        Next i
        z = "　次の式を計算しなさい。"
        gyou2(0, 0, "２." & z, 25)
        PictureBox1.Image = img

    End Sub
    ''' <summary>
    ''' Set 3 uses Siki43's two-integer products, with problem lines laid out at su = 25 (wrapping
    ''' after 50 columns or 675 px).
    ''' </summary>
    Public Sub mon3()
        Dim ha, i, m, s As Integer, z, kot, kots As String, sa As Boolean
        monnum = 3
        g.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g3.FillRectangle(Brushes.White, 0, 0, 300, 600)
        PictureBox3.Image = img3
        Dim lg As Integer = 30
        For m = 1 To lg
            mondai(m) = ""
        Next
        ha = 0
        For i = 1 To lg
            ha += 1
dave:
            kot = ""
            kots = ""
            sa = False
            Siki43()
            kot = dai
            kots = kota
            For s = 1 To lg - 1
                If kot = mondai(s) Then
                    sa = True
                End If
            Next
            If sa = True Then
                GoTo dave
            End If
            mondai(ha) = kot
            monkotas(ha) = kots
        Next

        For i = 1 To 5
            If i > 9 Then
                gyou2(36, 100 * i - 40, "(" & i.ToString & ") " & mondai(i), 25)
            Else
                gyou2(50, 100 * i - 40, "(" & i.ToString & ") " & mondai(i), 25)
            End If
        Next i
        z = "　次の式を計算しなさい。"
        gyou2(0, 0, "３." & z, 20)
        PictureBox1.Image = img

    End Sub
    ''' <summary>
    ''' Set 4 uses Siki44's chains of three to six integer factors, laid out at su = 25.
    ''' </summary>
    Public Sub mon4()
        Dim ha, i, m, s As Integer, z, kot, kots As String, sa As Boolean
        monnum = 4
        g.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g3.FillRectangle(Brushes.White, 0, 0, 300, 600)
        PictureBox3.Image = img3
        Dim lg As Integer = 30
        For m = 1 To lg
            mondai(m) = ""
        Next
        ha = 0

        For i = 1 To lg
            ha += 1
dave:
            kot = ""
            kots = ""
            sa = False
            Siki44()
            kot = dai
            kots = kota
            For s = 1 To lg - 1
                If kot = mondai(s) Then
                    sa = True
                End If
            Next
            If sa = True Then
                GoTo dave
            End If
            mondai(ha) = kot
            monkotas(ha) = kots
        Next

        For i = 1 To 5
            If i > 9 Then
                gyou2(36, 100 * i - 40, "(" & i.ToString & ") " & mondai(i), 25)
            Else
                gyou2(50, 100 * i - 40, "(" & i.ToString & ") " & mondai(i), 25)
            End If
        Next i
        z = "　次の式を計算しなさい。"
        gyou2(0, 0, "４." & z, 20)
        PictureBox1.Image = img

    End Sub
    ''' <summary>
    ''' Set 5 uses Siki45's products and quotients of two rationals, laid out at su = 25.
    ''' </summary>
    Public Sub mon5() '正の数と負の数の乗法及び除法(整数×分数)
        Dim ha, i, m, s As Integer, z, kot, kots As String, sa As Boolean
        monnum = 5
        g.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g3.FillRectangle(Brushes.White, 0, 0, 300, 600)
        PictureBox3.Image = img3
        Dim lg As Integer = 30
        For m = 1 To lg
            mondai(m) = ""
        Next
        ha = 0
        For i = 1 To lg
            ha += 1
dave:
            kot = ""
            kots = ""
            sa = False
            Siki45()
            kot = dai
            kots = kota
            For s = 1 To lg - 1
                If kot = mondai(s) Then
                    sa = True
                End If
            Next
            If sa = True Then
                GoTo dave
            End If
            mondai(ha) = kot
            monkotas(ha) = kots
        Next

        For i = 1 To 5
            If i > 9 Then
                gyou2(36, 100 * i - 40, "(" & i.ToString & ") " & mondai(i), 25)
            Else
                gyou2(50, 100 * i - 40, "(" & i.ToString & ") " & mondai(i), 25)
            End If
        Next i
        z = "　次の式を計算しなさい。"
        gyou2(0, 0, "５." & z, 20)
        PictureBox1.Image = img

    End Sub
    ''' <summary>
    ''' Set 6 uses Siki46's decimal-by-fraction products, laid out at su = 25.
    ''' </summary>
    Public Sub mon6() '正の数と負の数の乗法(小数×分数)
        Dim ha, i, m, s As Integer, z, kot, kots As String, sa As Boolean
        monnum = 6
        g.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g3.FillRectangle(Brushes.White, 0, 0, 300, 600)
        PictureBox3.Image = img3
        Dim lg As Integer = 30
        For m = 1 To lg
            mondai(m) = ""
        Next
        ha = 0
        For i = 1 To lg
            ha += 1
dave:
            kot = ""
            kots = ""
            sa = False
            Siki46()
            kot = dai
            kots = kota
            For s = 1 To lg - 1
                If kot = mondai(s) Then
                    sa = True
                End If
            Next
            If sa = True Then
                GoTo dave
            End If
            mondai(ha) = kot
            monkotas(ha) = kots
        Next

        For i = 1 To 5
            If i > 9 Then
                gyou2(36, 100 * i - 40, "(" & i.ToString & ") " & mondai(i), 25)
            Else
                gyou2(50, 100 * i - 40, "(" & i.ToString & ") " & mondai(i), 25)
            End If
        Next i
        z = "　次の式を計算しなさい。"
        gyou2(0, 0, "６." & z, 20)
        PictureBox1.Image = img

    End Sub
    ''' <summary>
    ''' Set 7 uses Siki47's three-factor products, laid out at su = 25.
    ''' </summary>
    Public Sub mon7() '正の数と負の数の乗法←３こかけ算
        Dim ha, i, m, s As Integer, z, kot, kots As String, sa As Boolean
        monnum = 7
        g.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g3.FillRectangle(Brushes.White, 0, 0, 300, 600)
        PictureBox3.Image = img3
        Dim lg As Integer = 30
        For m = 1 To lg
            mondai(m) = ""
        Next
        ha = 0
        For i = 1 To lg
            ha += 1
dave:
            kot = ""
            kots = ""
            sa = False
            Siki47()
            kot = dai
            kots = kota
            For s = 1 To lg - 1
                If kot = mondai(s) Then
                    sa = True
                End If
            Next
            If sa = True Then
                GoTo dave
            End If
            mondai(ha) = kot
            monkotas(ha) = kots
        Next

        For i = 1 To 5
            If i > 9 Then
                gyou2(36, 100 * i - 40, "(" & i.ToString & ") " & mondai(i), 25)
            Else
                gyou2(50, 100 * i - 40, "(" & i.ToString & ") " & mondai(i), 25)
            End If
        Next i
        z = "　次の式を計算しなさい。"
        gyou2(0, 0, "７." & z, 20)
        PictureBox1.Image = img

    End Sub
    ''' <summary>
    ''' Buttons 1 to 6 generate sets 1 to 6, and Button11 generates set 7. Each press replaces all
    ''' thirty problems and answers.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        mon1()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        mon2()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        mon3()

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        mon4()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        mon5()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        mon6()
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        mon7()
    End Sub

    ''' <summary>
    ''' Regenerates the set named by monnum with fresh random problems, or reports that no set has
    ''' been chosen while monnum is still 0. Close followed by Show on each default form instance
    ''' then reopens Form42 and Form43 after the regeneration.
    ''' </summary>
    Friend Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        If monnum = 0 Then
            MessageBox.Show("問題が選ばれていません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            Select Case monnum
                Case 1
                    mon1()
                Case 2
                    mon2()
                Case 3
                    mon3()
                Case 4
                    mon4()
                Case 5
                    mon5()
                Case 6
                    mon6()
                Case 7
                    mon7()
            End Select

            Form42.Close()
            Form42.Show()
            Form43.Close()
            Form43.Show()
        End If
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        g3.FillRectangle(Brushes.White, 0, 0, 230, 600)
        Select Case monnum
            Case 0
                gyou23(5, 60, "(1) " & monkotas(1), 15)
                gyou23(5, 160, "(6) " & monkotas(6), 15)
                gyou23(-9, 260, "(11) " & monkotas(11), 15)
                gyou23(-9, 360, "(16) " & monkotas(16), 15)
                gyou23(-9, 460, "(21) " & monkotas(21), 15)
            Case 1 To 8
                For i = 1 To 5
                    If i > 9 Then
                        gyou23(-14, 100 * i - 80, "(" & i.ToString & ") ", 15)
                        gyou23(0, 100 * i - 40, monkotas(i), 15)
                    Else
                        gyou23(0, 100 * i - 80, "(" & i.ToString & ") ", 15)
                        gyou23(0, 100 * i - 40, monkotas(i), 15)
                    End If
                Next
            Case 9
                For i = 1 To 5
                    If i > 9 Then

                        gyou23(-14, 100 * i - 80, "(" & i.ToString & ")" & monkotas(i), 15)
                        gyou23(-14, 100 * i - 40, "(" & (i + 5).ToString & ")" & monkotas(i + 30), 15)
                    Else
                        gyou23(0, 100 * i - 80, "(" & i.ToString & ")" & monkotas(i), 15)
                        gyou23(0, 100 * i - 40, "(" & (i + 5).ToString & ")" & monkotas(i + 30), 15)
                    End If
                Next
        End Select
        PictureBox3.Image = img3
    End Sub

    ''' <summary>
    ''' Asks before copying, then puts PictureBox1's image on the clipboard. Passing True to
    ''' SetDataObject keeps the data there after the application exits.
    ''' </summary>
    Private Sub PictureBox1_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox1.MouseClick
        Dim ret As DialogResult
        ret = MessageBox.Show("クリックボードにコピーしますか？", "", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        If ret = DialogResult.Yes Then
            With PictureBox1
                If .Image IsNot Nothing Then
                    Clipboard.SetDataObject(.Image, True)
                End If
            End With
            MessageBox.Show("クリックボードにコピーしました。")
        End If
    End Sub

    ''' <summary>
    ''' Same confirm-and-copy step, for the answer panel.
    ''' </summary>
    Private Sub PictureBox3_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox3.MouseClick
        Dim ret As DialogResult
        ret = MessageBox.Show("クリックボードにコピーしますか？", "", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        If ret = DialogResult.Yes Then
            With PictureBox3
                If .Image IsNot Nothing Then
                    Clipboard.SetDataObject(.Image, True)
                End If
            End With
            MessageBox.Show("クリックボードにコピーしました。")
        End If
    End Sub

    ''' <summary>
    ''' Closing this form also closes Form42 and Form43.
    ''' </summary>
    Private Sub Form41_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        Form42.Close()
        Form43.Close()
    End Sub

    ''' <summary>
    ''' Close then Show reopens Form44 each time; Button10 does the same for Form45.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Form44.Close()
        Form44.Show()
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Form45.Close()
        Form45.Show()
    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged

    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged

    End Sub

    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click

    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click

    End Sub
End Class
