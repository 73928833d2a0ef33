' Generates random arithmetic problems on signed decimals and fractions, draws them as images, and
' keeps the answers so they can be shown later. Each Siki generator writes one problem into the
' shared field dai and its answer into kota. A mon routine calls one generator thirty times,
' regenerates any problem string it has already stored, and saves the results in mondai and
' monkotas. It then draws the first five problems and a heading onto img through gyou2. Button7
' draws the stored answers onto img3 through gyou23, and Button8 rebuilds the set chosen by monnum
' before reopening Form32 and Form33. Both renderers read an inline markup in which #a/b# is a
' stacked fraction and single marker characters select radicals, small digits, tall brackets and
' similar glyphs.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Public Class Form31
    ''' <summary>
    ''' Each Bitmap below is paired with a Graphics created from it when the field is initialised,
    ''' so anything drawn through that Graphics lands directly in the bitmap. Swapping in a new
    ''' bitmap would leave the old Graphics drawing into the old one.
    ''' </summary>
    Public canvas As New Bitmap(1300, 1935)
    Public gc As Graphics = Graphics.FromImage(canvas)
    Public kotacan1 As New Bitmap(600, 600)
    Dim gc1 As Graphics = Graphics.FromImage(kotacan1)
    Public g4can1 As New Bitmap(600, 50)
    Dim g4c1 As Graphics = Graphics.FromImage(g4can1)

    ''' <summary>
    ''' Problem sheet: the mon routines clear it, gyou2 draws into it through g, and it is then
    ''' assigned to PictureBox1.
    ''' </summary>
    Dim img As New Bitmap(1300, 600)
    Public g As Graphics = Graphics.FromImage(img)
    Dim img2 As New Bitmap(600, 600)
    Dim g2 As Graphics = Graphics.FromImage(img2)
    ''' <summary>
    ''' Answer column: the mon routines blank it, Button7 fills it through g3 using gyou23, and
    ''' PictureBox3 displays it.
    ''' </summary>
    Dim img3 As New Bitmap(300, 600)
    Public g3 As Graphics = Graphics.FromImage(img3)
    Dim img4 As New Bitmap(600, 600)
    Dim g4 As Graphics = Graphics.FromImage(img4)
    Dim pic As New Bitmap(600, 600)
    Dim pg As Graphics = Graphics.FromImage(pic)


    ''' <summary>
    ''' The renderers draw ordinary characters with fnt, lowercase letters with the italic fntcc,
    ''' and small digits with fntt. Their advance widths (12, 14, 15, 16, 22 and 28 pixels and so
    ''' on) are fixed numbers, not measurements of the text, so changing a font here does not change
    ''' the spacing.
    ''' </summary>
    Dim fntcm As New Font("Times New Roman", 23)
    Dim fnts As New Font("ＭＳ Ｐ明朝", 16)
    Public fnt As New Font("ＭＳ 明朝", 20)
    Public fntn As New Font("ＭＳ 明朝", 20, FontStyle.Bold)
    Dim fnti As New Font("ＭＳ 明朝", 20, FontStyle.Italic)
    Dim fntc As New Font("Times New Roman", 26)
    Dim fntcc As New Font("Times New Roman", 22, FontStyle.Italic)
    Dim fntg As New Font("ＭＳ 明朝", 16)
    Dim fntgi As New Font("ＭＳ 明朝", 16, FontStyle.Italic)
    Dim fntge As New Font("Times New Roman", 16, FontStyle.Italic)
    Dim fnt1 As New Font("ＭＳ Ｐゴシック", 20)
    Dim fntt As New Font("ＭＳ Ｐゴシック", 12)
    Dim fnte As New Font("Times New Roman", 32, FontStyle.Italic)

    ''' <summary>
    ''' pen1b is the only pen the drawing code uses; it draws fraction bars, radical overlines and
    ''' the arc over ¢ runs.
    ''' </summary>
    Dim pen1b As New Pen(Color.Black, 1)
    Dim pen2b As New Pen(Color.Black, 2)
    Dim pen3b As New Pen(Color.Black, 3)
    Dim pen4b As New Pen(Color.Black, 4)

    Dim hpen As New Pen(Color.Black, 1)
    Dim npen As New Pen(Color.Black, 1)
    Dim pen1r As New Pen(Color.Red, 1)

    ''' <summary>
    ''' One Random instance is shared by every generator, so successive calls continue a single
    ''' sequence instead of depending on a fresh seed each time.
    ''' </summary>
    Dim rnd As New Random()
    Public monkota(100) As String
    ''' <summary>
    ''' Answer strings indexed by problem number; the mon routines fill indices 1 to 30 in step with
    ''' mondai.
    ''' </summary>
    Public monkotas(100) As String
    ''' <summary>
    ''' Problem strings in renderer markup, indices 1 to 30; new candidates are checked against this
    ''' array for duplicates, so the mon routines blank it before refilling it.
    ''' </summary>
    Public mondai(120) As String
    ''' <summary>
    ''' Type of the current problem set (1 to 7 from the mon routines), or 0 before any set has been
    ''' built; Button7 and Button8 branch on it.
    ''' </summary>
    Public monnum As Integer
    ''' <summary>
    ''' dai and kota are the output slots of the Siki generators: each call overwrites both, so a
    ''' caller must copy them before making the next call.
    ''' </summary>
    Public dai As String
    Public kota As String
    Public dai1 As String
    Public dai2 As String
    Public zan1 As String
    Public zan2 As String
    Public za(100) As String
    Public kota1 As String
    Public kota2 As String
    Public kota11 As String
    Public kota22 As String
    ''' <summary>
    ''' Counts the Shift_JIS bytes in a string; the renderers compare this with the character count
    ''' to tell half-width characters (one byte) from full-width ones (two bytes).
    ''' </summary>
    Public Shared Function LenB(ByVal stTarget As String) As Integer
        Return System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(stTarget)
    End Function
    ''' <summary>
    ''' Returns the last iLength characters, or the whole string when it is shorter than iLength.
    ''' </summary>
    Public Shared Function sRight(ByVal stTarget As String, ByVal iLength As Integer) As String
        If iLength <= stTarget.Length Then
            Return stTarget.Substring(stTarget.Length - iLength)
        End If
        Return stTarget
    End Function

    Public Shared Function sLeft(ByVal stTarget As String, ByVal iLength As Integer) As String
        '文字数が足りない場合は、文字列全体を返します。
        If iLength <= stTarget.Length Then
            Return stTarget.Substring(0, iLength)
        End If
        Return stTarget
    End Function
    ''' <summary>
    ''' Draws an enlarged opening brace onto the answer column. The glyph is rendered into a white
    ''' 30x60 tile, and the tile is stretched to 30 pixels wide and bai pixels tall at (xx-10,
    ''' yy-13), so bai sets how tall the brace is. Because of the white fill, the tile also paints
    ''' over whatever lies beneath it.
    ''' </summary>
    Public Sub kakko(ByVal xx As Integer, ByVal yy As Integer, ByVal bai As Integer)
        Dim img As New Bitmap(30, 60)
        Dim g As Graphics = Graphics.FromImage(img)
        g.FillRectangle(Brushes.White, 0, 0, 30, 60)
        g.DrawString("{", fntc, Brushes.Black, 0, 0)
        g3.DrawImage(img, xx - 10, yy - 13, 30, bai)
    End Sub
    ''' <summary>
    ''' Same enlarged brace as kakko, but drawn onto the problem sheet through the field g; the
    ''' local is named gg so that g still refers to the sheet.
    ''' </summary>
    Public Sub gkakko(ByVal xx As Integer, ByVal yy As Integer, ByVal bai As Integer)
        Dim img As New Bitmap(30, 60)
        Dim gg As Graphics = Graphics.FromImage(img)
        gg.FillRectangle(Brushes.White, 0, 0, 30, 60)
        gg.DrawString("{", fntc, Brushes.Black, 0, 0)
        g.DrawImage(img, xx - 10, yy - 13, 30, bai)
    End Sub
    ''' <summary>
    ''' Renders one markup string onto the problem sheet starting at (xx, yy) and wraps when the
    ''' line reaches su full-width characters. ma is the pen offset in pixels from xx, and kz counts
    ''' half-width units on the current line. Each pass looks only at the first character of st and
    ''' removes it at the end. A multi-character construct is parsed out of st inside its own
    ''' branch, leaving only its closing marker for that final removal.
    ''' </summary>
    Public Sub gyou2(ByVal xx As Integer, ByVal yy As Integer, ByVal st As String, ByVal su As Integer)
        Dim ma, kz, z, hx As Integer
        Dim zs, zan, zans, sss As String
        ' Scratch tile for tall brackets: each use fills it white, draws one bracket, and copies
        ' it stretched to twice its height.
        Dim bimg As New Bitmap(50, 100)  '新たなキャンパスに文字を描画
        Dim image As Graphics = Graphics.FromImage(bimg)
        ' Set by the Þ marker and by the radical markers ß and á in denominators, and cleared by
        ' Ý. While it is set, later denominator characters are drawn 4 pixels lower (yy-8 instead
        ' of yy-12). It stays set from one fraction to the next within a single call.
        Dim kk As Boolean = False
        ' Vertical distance in pixels between wrapped lines.
        Dim moz As Integer = 40
        Dim haba, mozi, lx As Integer
        Dim ax, ay, bh, ah As Integer
        Dim ma1 As Integer
        ' Shifts everything 12 pixels down, so a fraction numerator drawn at yy-12 still starts at
        ' the caller's y.
        yy = 12 + yy
        ma = 0
        kz = 0
        Dim asx1, asx2 As Integer
        ' The loop bound is read once from the original length, but several branches remove many
        ' characters in one pass. Those branches append blank padding so every remaining pass
        ' still has a character to remove; the surplus passes just draw blanks.
        For i = 1 To st.Length
            ' Þ and Ý only switch kk and draw nothing, but each still uses a pass and is removed
            ' at the end of it.
            If Strings.Left(st, 1) = "Þ" Then
                kk = True
            ElseIf Strings.Left(st, 1) = "Ý" Then
                kk = False
            ElseIf Strings.Left(st, 1) >= "a" And Strings.Left(st, i) < "{" Then
                g.DrawString(Strings.Left(st, 1), fntcc, Brushes.Black, xx + ma, yy - 6 + 2)
                If Strings.Left(st, 1) = "m" Or Strings.Left(st, 1) = "w" Then
                    ma = ma + 22
                Else
                    ma = ma + 15
                End If
                kz = kz + 1
            ElseIf Strings.Left(st, 1) = "~" Then
                g.DrawString("3", fntt, Brushes.Black, xx + ma + 3, yy + 0)
                ma = ma + 12
                kz = kz + 1
            ElseIf Strings.Left(st, 1) = "¡" Then
                g.DrawString("4", fntt, Brushes.Black, xx + ma + 3, yy + 0)
                ma = ma + 12
                kz = kz + 1
            ElseIf Strings.Left(st, 1) = "Í" Then
                ' Tall bracket: the glyph is drawn into the 50x100 tile and copied at 50x200,
                ' which doubles its height so it can enclose a stacked fraction. It is placed 12
                ' pixels above the line top to line up with a numerator.
                image.FillRectangle(Brushes.White, 0, 0, 50, 100)
                image.DrawString("(", fnt, Brushes.Black, -7, 0)
                g.DrawImage(bimg, xx + ma + 5, yy - 12, 50, 200)
                ma = ma + 11
                kz = kz + 1
            ElseIf Strings.Left(st, 1) = "Ì" Then
                image.FillRectangle(Brushes.White, 0, 0, 50, 100)
                image.DrawString(")", fnt, Brushes.Black, -4, 0)
                g.DrawImage(bimg, xx + ma + 3, yy - 12, 50, 200)
                ma = ma + 14 - 5 + 3
                kz = kz + 1
            ElseIf Strings.Left(st, 1) = "Ú" Then
                image.FillRectangle(Brushes.White, 0, 0, 50, 100)
                image.DrawString("{", fnt, Brushes.Black, -7, 0)
                g.DrawImage(bimg, xx + ma + 5, yy - 12, 50, 200)
                ma = ma + 11
                kz = kz + 1
            ElseIf Strings.Left(st, 1) = "Ù" Then
                image.FillRectangle(Brushes.White, 0, 0, 50, 100)
                image.DrawString("}", fnt, Brushes.Black, -4, 0)
                g.DrawImage(bimg, xx + ma + 3, yy - 12, 50, 200)
                ma = ma + 14 - 5 + 3
                kz = kz + 1
            ElseIf Strings.Left(st, 1) = "&" Then
                st = st.Remove(0, 1) + "   "
                z = st.IndexOf("&")
                zs = Strings.Left(st, z)
                sss = ""
                For ii = 1 To zs.Length + 2
                    sss = sss + " "
                Next
                ' Drops the radicand but keeps the closing &, which the removal at the end of the
                ' pass takes; the appended blanks replace the characters consumed early.
                st = st.Remove(0, z) + sss
                g.DrawString("√", fnt, Brushes.Black, xx + ma + 3, yy + 0)
                g.DrawString(zs, fnt, Brushes.Black, xx + ma + 3 + 19, yy + 0)
                ma = ma + zs.Length * 16 + 24
                kz = kz + zs.Length + 1
                g.DrawLine(pen1b, xx + ma - zs.Length * 16, yy + 1, xx + ma, yy + 1)
            ElseIf Strings.Left(st, 1) = "@" Then
                st = st.Remove(0, 1) + "   "
                z = st.IndexOf("@")
                zs = Strings.Left(st, z)
                sss = ""
                For ii = 1 To zs.Length + 2
                    sss = sss + " "
                Next
                st = st.Remove(0, z) + sss
                g.DrawString(zs, fnt, Brushes.Black, xx + ma + 3, yy + 0)
                ma = ma + zs.Length * 16
                kz = kz + zs.Length
            ElseIf Strings.Left(st, 1) = "¢" Then
                st = st.Remove(0, 1) + "   "
                z = st.IndexOf("¢")
                zs = Strings.Left(st, z)
                sss = ""
                For ii = 1 To zs.Length + 2
                    sss = sss + " "
                Next
                st = st.Remove(0, z) + sss
                g.DrawString(zs, fnt, Brushes.Black, xx + ma + 3, yy + 0)
                ma = ma + zs.Length * 16
                kz = kz + zs.Length
                g.DrawArc(pen1b, xx + ma - zs.Length * 8 - 8, yy - 2, 24, 10, 185, 170)
            ElseIf Strings.Left(st, 1) = "Æ" Then
                g.DrawString("+", fnt, Brushes.Black, xx + ma + 3, yy - 2)
                g.DrawString("-", fnt, Brushes.Black, xx + ma + 3, yy + 8)
                ma = ma + 17
                kz = kz + 1
            ElseIf Strings.Left(st, 1) = "^" Then
                g.DrawString("2", fntt, Brushes.Black, xx + ma + 3, yy + 0)
                ma = ma + 12
                kz = kz + 1
            ElseIf Strings.Left(st, 1) = "Ò" Then
                g.DrawString("2", fntt, Brushes.Black, xx + ma + 3, yy - 12)
                ma = ma + 12
                kz = kz + 1
            ElseIf Strings.Left(st, 1) = "Ó" Then
                g.DrawString("3", fntt, Brushes.Black, xx + ma + 3, yy - 12)
                ma = ma + 12
                kz = kz + 1
            ElseIf Strings.Left(st, 1) = "#" Then

                st = st.Remove(0, 1) + "  "
                z = st.IndexOf("/")
                zan = Strings.Left(st, z)

                st = st.Remove(0, z + 1) + "                   　  "
                z = st.IndexOf("#")
                zans = Strings.Left(st, z)
                st = st.Remove(0, z) + "                    　 "
                ma = ma + 2

                ' A numerator of 0 collapses to a plain 0, and a denominator of 1 to the plain
                ' numerator, so a string such as #g/1# (which Siki37 can produce) is drawn as an
                ' integer.
                If zan = "0" Then
                    g.DrawString("0", fnt, Brushes.Black, xx + ma, yy + 0)
                    ma = ma + 15
                    kz = kz + 1
                ElseIf zans = "1" Then
                    g.DrawString(zan, fnt, Brushes.Black, xx + ma, yy + 0)
                    ma = ma + zan.Length * 15
                    kz = kz + zan.Length
                ElseIf zan.Length < zans.Length Then
                    haba = zans.Length - zan.Length
                    mozi = haba * 7
                    bh = xx + ma + 5
                    ' The √ bookkeeping is reset for each fraction, so ah and hx stay 0 unless
                    ' this numerator contains a √.
                    ah = 0
                    asx2 = 0
                    asx1 = 0
                    hx = 0
                    ma1 = 0
                    For zz = 0 To zan.Length - 1
                        ' A √ stores in ax the x just past the sign, and in ay the number of
                        ' characters from the √ to the end of the numerator; the overline after
                        ' the loop is drawn from these two values.
                        If zan.Substring(zz, 1) = "√" Then
                            g.DrawString("√", fnt, Brushes.Black, bh + mozi, yy - 12)
                            asx2 = bh + 15 + 5
                            bh = bh + 15 + 2
                            ah = 6
                            hx = 2
                            ax = bh
                            ay = zan.Length - zan.IndexOf("√")
                        ElseIf zan.Substring(zz, 1) = "Æ" Then
                            g.DrawString("+", fnt, Brushes.Black, bh + mozi, yy - 14)
                            g.DrawString("-", fnt, Brushes.Black, bh + mozi, yy - 4)
                            bh = bh + 14
                        ElseIf zan.Substring(zz, 1) = "^" Then
                            g.DrawString("2", fntt, Brushes.Black, bh + mozi + 4, yy - 12)
                            bh = bh + 10
                        ElseIf zan.Substring(zz, 1) >= "a" And zan.Substring(zz, 1) <= "z" Then
                            ' Numerator letters use the italic font 3 pixels higher, and other
                            ' characters the plain font. Each character advances bh by 14, except
                            ' √ (17) and the small 2 (10).
                            g.DrawString(zan.Substring(zz, 1), fntcc, Brushes.Black, bh + mozi, yy - 12 - 5 + 2)
                            bh = bh + 14
                        Else
                            g.DrawString(zan.Substring(zz, 1), fnt, Brushes.Black, bh + mozi, yy - 12)
                            bh = bh + 14
                        End If
                        If ah = 6 Then
                            If zan.Substring(zz, 1) = "+" Or zan.Substring(zz, 1) = "-" Then
                                asx1 = bh + 5 - 14
                            End If
                        End If
                    Next
                    ' Overline for a √ that is not the first numerator character: it starts after
                    ' the sign and spans 15 pixels per character from the √ onward, minus 7.
                    If zan.IndexOf("√") > 0 Then
                        g.DrawLine(pen1b, ax + mozi, yy - 11, ax + mozi + 15 * ay - 7, yy - 11)
                    End If

                    ' Denominator row: characters are placed 15 pixels apart and 23 pixels below
                    ' the numerator, each kind with its own font and small vertical nudge.
                    For zz = 0 To zans.Length - 1
                        If zans.Substring(zz, 1) >= "a" And zans.Substring(zz, 1) <= "z" Then
                            g.DrawString(zans.Substring(zz, 1), fntcc, Brushes.Black, xx + ma + 5 + 15 * zz, 23 + yy - 12 - 5 + 2)
                        ElseIf zans.Substring(zz, 1) = "^" Then
                            g.DrawString("2", fntt, Brushes.Black, xx + ma + 5 + 15 * zz, 23 + yy - 12 + 2)
                        ElseIf zans.Substring(zz, 1) = "ß" Then
                            g.DrawString("√", fnt, Brushes.Black, xx + ma + 5 + 15 * zz, 23 + yy - 8)
                            kk = True
                            g.DrawLine(pen1b, xx + ma + 15 + 15 * (zz + 1), 25 + yy - 9, xx + ma + 15 + 15 * (zz + 1) + 10, 25 + yy - 9)
                        ElseIf zans.Substring(zz, 1) = "á" Then
                            g.DrawString("√", fnt, Brushes.Black, xx + ma + 5 + 15 * zz, 23 + yy - 8)
                            kk = True
                            g.DrawLine(pen1b, xx + ma + 15 + 15 * (zz + 1), 25 + yy - 9, xx + ma + 15 + 15 * (zz + 1) + 25, 25 + yy - 9)
                        Else
                            If kk = False Then
                                g.DrawString(zans.Substring(zz, 1), fnt, Brushes.Black, xx + ma + 5 + 15 * zz, 23 + yy - 12)
                                g.DrawString(zans.Substring(zz, 1), fnt, Brushes.Black, xx + ma + 5 + 15 * zz, 23 + yy - 12)
                            Else
                                g.DrawString(zans.Substring(zz, 1), fnt, Brushes.Black, xx + ma + 5 + 15 * zz, 23 + yy - 8)
                            End If
                        End If
                    Next
                    ' Bar and advance when the denominator is longer. Example: for #1/12#, mozi is
                    ' 7, lx is 2*13+5 = 31, the bar runs from ma+5 to ma+44, ma grows by 43 and kz
                    ' by 3.
                    lx = zans.Length * 13 + 5
                    g.DrawLine(pen1b, xx + ma + 5, 25 + yy - 12, xx + ma + lx + 13, 25 + yy - 12)
                    ma = ma + lx + 7 + 5
                    kz = kz + zans.Length + 1

                Else
                    ' Numerator at least as long as the denominator: the numerator starts at the
                    ' left edge, and the denominator is shifted right by mozi, plus hx (2 pixels)
                    ' when the numerator contains a √.
                    haba = zan.Length - zans.Length
                    mozi = haba * 7
                    bh = xx + ma + 5
                    ah = 0
                    asx2 = 0
                    asx1 = 0
                    hx = 0
                    ma1 = 0
                    For zz = 0 To zan.Length - 1
                        If zan.Substring(zz, 1) = "√" Then
                            g.DrawString("√", fnt, Brushes.Black, bh, yy - 12)
                            asx2 = bh + 15 + 5
                            bh = bh + 15 + 2
                            ah = 6
                            hx = 2
                        ElseIf zan.Substring(zz, 1) = "Æ" Then
                            g.DrawString("+", fnt, Brushes.Black, bh, yy - 14)
                            g.DrawString("-", fnt, Brushes.Black, bh, yy - 4)
                            bh = bh + 14
                        ElseIf zan.Substring(zz, 1) = "^" Then
                            g.DrawString("2", fntt, Brushes.Black, bh + 4, yy - 12)
                            bh = bh + 10
                        ElseIf zan.Substring(zz, 1) >= "a" And zan.Substring(zz, 1) <= "z" Then
                            g.DrawString(zan.Substring(zz, 1), fntcc, Brushes.Black, bh, yy - 12 - 5)
                            bh = bh + 14
                        Else
                            g.DrawString(zan.Substring(zz, 1), fnt, Brushes.Black, bh, yy - 12)
                            bh = bh + 14
                        End If
                        ' After a √, every + or - moves asx1 to just before that sign, so the
                        ' overline ends before the last term that follows the radical.
                        If ah = 6 Then
                            If zan.Substring(zz, 1) = "+" Or zan.Substring(zz, 1) = "-" Then
                                asx1 = bh + 5 - 14
                            End If
                        End If
                    Next
                    ' The radical overline starts just after the √. It ends at asx1 when a sign
                    ' was found after the √, otherwise 5 pixels past the end of the numerator
                    ' (ma1), because asx1 is still 0.
                    If ah = 6 Then
                        ma1 = bh + 5
                        If ma1 > asx1 And asx1 > 0 Then
                            g.DrawLine(pen1b, asx2, yy - 11, asx1, yy - 11)
                        Else
                            g.DrawLine(pen1b, asx2, yy - 11, ma1, yy - 11)
                        End If
                    End If


                    For zz = 0 To zans.Length - 1
                        If zans.Substring(zz, 1) >= "a" And zans.Substring(zz, 1) <= "z" Then
                            g.DrawString(zans.Substring(zz, 1), fntcc, Brushes.Black, xx + ma + 5 + hx + mozi + 15 * zz, 23 + yy - 12 - 5 + 2)
                        ElseIf zans.Substring(zz, 1) = "^" Then
                            g.DrawString("2", fntt, Brushes.Black, xx + ma + 5 + hx + mozi + 15 * zz, 23 + yy - 12 + 2)
                        ElseIf zans.Substring(zz, 1) = "ß" Then
                            g.DrawString("√", fnt, Brushes.Black, xx + ma + 5 + hx + mozi + 15 * zz, 23 + yy - 8)
                            kk = True
                            g.DrawLine(pen1b, xx + ma + 15 + hx + mozi + 15 * (zz + 1), 25 + yy - 9, xx + ma + 15 + hx + mozi + 15 * (zz + 1) + 10, 25 + yy - 9)

                        ElseIf zans.Substring(zz, 1) = "á" Then
                            g.DrawString("√", fnt, Brushes.Black, xx + ma + 5 + hx + mozi + 15 * zz, 23 + yy - 8)
                            kk = True
                            g.DrawLine(pen1b, xx + ma + 15 + hx + mozi + 15 * (zz + 1), 25 + yy - 9, xx + ma + 15 + hx + mozi + 15 * (zz + 1) + 25, 25 + yy - 9)
                        Else
                            If kk = False Then
                                g.DrawString(zans.Substring(zz, 1), fnt, Brushes.Black, xx + ma + 5 + hx + mozi + 15 * zz, 23 + yy - 12)
                            Else
                                g.DrawString(zans.Substring(zz, 1), fnt, Brushes.Black, xx + ma + 5 + hx + mozi + 15 * zz, 23 + yy - 8)
                            End If
                        End If
                    Next
                    ' The bar width follows the numerator, plus 6 pixels (ah) when the numerator
                    ' contains a √. Example: for #12/5#, haba is 1 so mozi is 7, lx is 2*14+5 =
                    ' 33, the bar runs from ma+5 to ma+40, ma grows by 40 and kz by 3.
                    lx = zan.Length * 14 + 5
                    g.DrawLine(pen1b, xx + ma + 5, 25 + yy - 12, xx + ma + lx + 7 + ah, 25 + yy - 12)
                    ma = ma + lx + 7 + 5 + ah - 5
                    kz = kz + zan.Length + 1
                End If

            Else
                ' Any other character is drawn in the plain font, and its width depends on LenB.
                ' One Shift_JIS byte means half-width: 14 pixels and one unit. Two bytes means
                ' full-width: 28 pixels and two units, except that ° advances only 12 pixels while
                ' still counting two units.
                g.DrawString(Strings.Left(st, 1), fnt, Brushes.Black, xx + ma, yy + 0)
                If Strings.Left(st, 1).Length = LenB(Strings.Left(st, 1)) Then
                    ma = ma + 14
                    kz = kz + 1
                Else
                    If Strings.Left(st, 1) = "°" Then
                        ma = ma + 12
                    Else
                        ma = ma + 28
                    End If
                    kz = kz + 2
                End If
            End If
            ' Wraps once the line holds su full-width characters' worth of units or passes 27*su
            ' pixels. With su = 20 that is kz >= 40 or ma > 540, which is reached after twenty
            ' full-width characters (kz 40, ma 560). The next line starts moz pixels lower, back
            ' at xx.
            If kz >= su * 2 Or ma > 27 * su Then
                ' If the character after the wrap point is a full stop or comma, it is drawn at
                ' the end of the current line so that no line starts with it. The current
                ' character is removed here and the punctuation at the end of the pass, so both
                ' are consumed, and the appended blank keeps the length in step with the loop
                ' count.
                If Mid(st, 2, 1) = "。" Or Mid(st, 2, 1) = "，" Or Mid(st, 2, 1) = "," Or Mid(st, 2, 1) = "｡" Then
                    g.DrawString(Mid(st, 2, 1), fnt, Brushes.Black, xx + ma, yy + 0)
                    st = st + " "
                    st = st.Remove(0, 1)
                End If
                kz = 0
                yy = yy + moz
                ma = 0
            End If
            ' Removes the character this pass handled, or the closing marker that a
            ' multi-character branch left at the front.
            st = st.Remove(0, 1)
        Next
        image.Dispose()
        bimg.Dispose()
    End Sub
    ''' <summary>
    ''' Same renderer as gyou2, drawing into the answer column through g3. It has no kk handling, so
    ''' Þ, Ý and the denominator markers ß and á fall through to the plain-character branch and are
    ''' drawn as text. In the shorter-numerator case, a numerator √ is drawn without the mozi shift
    ''' and gets no overline. Its padding runs are longer.
    ''' </summary>
    Public Sub gyou23(ByVal xx As Integer, ByVal yy As Integer, ByVal st As String, ByVal su As Integer)
        Dim ma, kz, z, hx As Integer
        Dim zs, zan, zans, sss As String
        Dim bimg As New Bitmap(50, 100)  '新たなキャンパスに文字を描画
        Dim image As Graphics = Graphics.FromImage(bimg)
        Dim moz As Integer = 40
        Dim haba, mozi, lx As Integer
        Dim bh, ah As Integer
        Dim ma1 As Integer
        yy = 12 + yy
        ma = 0
        kz = 0
        Dim asx1, asx2 As Integer
        For i = 1 To st.Length
            If Strings.Left(st, 1) >= "a" And Strings.Left(st, i) < "{" Then
                g3.DrawString(Strings.Left(st, 1), fntcc, Brushes.Black, xx + ma, yy - 6 + 2)
                If Strings.Left(st, 1) = "m" Or Strings.Left(st, 1) = "w" Then
                    ma = ma + 22
                Else
                    ma = ma + 15
                End If
                kz = kz + 1
            ElseIf Strings.Left(st, 1) = "~" Then
                g3.DrawString("3", fntt, Brushes.Black, xx + ma + 3, yy + 0)
                ma = ma + 12
                kz = kz + 1
            ElseIf Strings.Left(st, 1) = "¡" Then
                g3.DrawString("4", fntt, Brushes.Black, xx + ma + 3, yy + 0)
                ma = ma + 12
                kz = kz + 1
            ElseIf Strings.Left(st, 1) = "Í" Then
                image.FillRectangle(Brushes.White, 0, 0, 50, 100)
                image.DrawString("(", fnt, Brushes.Black, -7, 0)
                g3.DrawImage(bimg, xx + ma + 5, yy - 12, 50, 200)
                ma = ma + 11
                kz = kz + 1
            ElseIf Strings.Left(st, 1) = "Ì" Then
                image.FillRectangle(Brushes.White, 0, 0, 50, 100)
                image.DrawString(")", fnt, Brushes.Black, -4, 0)
                g3.DrawImage(bimg, xx + ma + 3, yy - 12, 50, 200)
                ma = ma + 14 - 5 + 3
                kz = kz + 1
            ElseIf Strings.Left(st, 1) = "Ú" Then
                image.FillRectangle(Brushes.White, 0, 0, 50, 100)
                image.DrawString("{", fnt, Brushes.Black, -7, 0)
                g3.DrawImage(bimg, xx + ma + 5, yy - 12, 50, 200)
                ma = ma + 11
                kz = kz + 1
            ElseIf Strings.Left(st, 1) = "Ù" Then
                image.FillRectangle(Brushes.White, 0, 0, 50, 100)
                image.DrawString("}", fnt, Brushes.Black, -4, 0)
                g3.DrawImage(bimg, xx + ma + 3, yy - 12, 50, 200)
                ma = ma + 14 - 5 + 3
                kz = kz + 1
            ElseIf Strings.Left(st, 1) = "&" Then
                st = st.Remove(0, 1) + "   "
                z = st.IndexOf("&")
                zs = Strings.Left(st, z)
                sss = ""
                For ii = 1 To zs.Length + 2
                    sss = sss + " "
                Next
                st = st.Remove(0, z) + sss
                g3.DrawString("√", fnt, Brushes.Black, xx + ma + 3, yy + 0)
                g3.DrawString(zs, fnt, Brushes.Black, xx + ma + 3 + 19, yy + 0)
                ma = ma + zs.Length * 16 + 24
                kz = kz + zs.Length + 1
                g3.DrawLine(pen1b, xx + ma - zs.Length * 16, yy + 1, xx + ma, yy + 1)
            ElseIf Strings.Left(st, 1) = "@" Then
                st = st.Remove(0, 1) + "   "
                z = st.IndexOf("@")
                zs = Strings.Left(st, z)
                sss = ""
                For ii = 1 To zs.Length + 2
                    sss = sss + " "
                Next
                st = st.Remove(0, z) + sss
                g3.DrawString(zs, fnt, Brushes.Black, xx + ma + 3, yy + 0)
                ma = ma + zs.Length * 16
                kz = kz + zs.Length
            ElseIf Strings.Left(st, 1) = "¢" Then
                st = st.Remove(0, 1) + "   "
                z = st.IndexOf("¢")
                zs = Strings.Left(st, z)
                sss = ""
                For ii = 1 To zs.Length + 2
                    sss = sss + " "
                Next
                st = st.Remove(0, z) + sss
                g3.DrawString(zs, fnt, Brushes.Black, xx + ma + 3, yy + 0)
                ma = ma + zs.Length * 16
                kz = kz + zs.Length
                g3.DrawArc(pen1b, xx + ma - zs.Length * 8 - 8, yy - 2, 24, 10, 185, 170)
            ElseIf Strings.Left(st, 1) = "Æ" Then
                g3.DrawString("+", fnt, Brushes.Black, xx + ma + 3, yy - 2)
                g3.DrawString("-", fnt, Brushes.Black, xx + ma + 3, yy + 8)
                ma = ma + 17
                kz = kz + 1
            ElseIf Strings.Left(st, 1) = "^" Then
                g3.DrawString("2", fntt, Brushes.Black, xx + ma + 3, yy + 0)
                ma = ma + 12
                kz = kz + 1
            ElseIf Strings.Left(st, 1) = "Ò" Then
                g3.DrawString("2", fntt, Brushes.Black, xx + ma + 3, yy - 12)
                ma = ma + 12
                kz = kz + 1
            ElseIf Strings.Left(st, 1) = "Ó" Then
                g3.DrawString("3", fntt, Brushes.Black, xx + ma + 3, yy - 12)
                ma = ma + 12
                kz = kz + 1
            ElseIf Strings.Left(st, 1) = "#" Then

                st = st.Remove(0, 1) + "  "
                z = st.IndexOf("/")
                zan = Strings.Left(st, z)

                st = st.Remove(0, z + 1) + "                                       　  "
                z = st.IndexOf("#")
                zans = Strings.Left(st, z)
                st = st.Remove(0, z) + "                                    　 "
                ma = ma + 2

                If zan = "0" Then
                    g3.DrawString("0", fnt, Brushes.Black, xx + ma, yy + 0)
                    ma = ma + 15
                    kz = kz + 1
                ElseIf zans = "1" Then
                    g3.DrawString(zan, fnt, Brushes.Black, xx + ma, yy + 0)
                    ma = ma + zan.Length * 15
                    kz = kz + zan.Length
                ElseIf zan.Length < zans.Length Then
                    haba = zans.Length - zan.Length
                    mozi = haba * 7
                    bh = xx + ma + 5
                    ah = 0
                    asx2 = 0
                    asx1 = 0
                    hx = 0
                    ma1 = 0
                    For zz = 0 To zan.Length - 1
                        If zan.Substring(zz, 1) = "√" Then
                            g3.DrawString("√", fnt, Brushes.Black, bh, yy - 12)
                            asx2 = bh + 15 + 5
                            bh = bh + 15 + 2
                            ah = 6
                            hx = 2
                        ElseIf zan.Substring(zz, 1) = "Æ" Then
                            g3.DrawString("+", fnt, Brushes.Black, bh + mozi, yy - 14)
                            g3.DrawString("-", fnt, Brushes.Black, bh + mozi, yy - 4)
                            bh = bh + 14
                        ElseIf zan.Substring(zz, 1) = "^" Then
                            g3.DrawString("2", fntt, Brushes.Black, bh + mozi + 4, yy - 12 + 2)
                            bh = bh + 10
                        ElseIf zan.Substring(zz, 1) >= "a" And zan.Substring(zz, 1) <= "z" Then
                            g3.DrawString(zan.Substring(zz, 1), fntcc, Brushes.Black, bh + mozi, yy - 12 - 5 + 2)
                            bh = bh + 14
                        Else
                            g3.DrawString(zan.Substring(zz, 1), fnt, Brushes.Black, bh + mozi, yy - 12)
                            bh = bh + 14
                        End If
                        If ah = 6 Then
                            If zan.Substring(zz, 1) = "+" Or zan.Substring(zz, 1) = "-" Then
                                asx1 = bh + 5 - 14
                            End If
                        End If
                    Next
                    For zz = 0 To zans.Length - 1
                        If zans.Substring(zz, 1) >= "a" And zans.Substring(zz, 1) <= "z" Then
                            g3.DrawString(zans.Substring(zz, 1), fntcc, Brushes.Black, xx + ma + 5 + 15 * zz, 23 + yy - 12 - 5 + 2)
                        ElseIf zans.Substring(zz, 1) = "^" Then
                            g3.DrawString("2", fntt, Brushes.Black, xx + ma + 5 + 15 * zz, 23 + yy - 12 + 2)
                        Else
                            g3.DrawString(zans.Substring(zz, 1), fnt, Brushes.Black, xx + ma + 5 + 15 * zz, 23 + yy - 12)
                        End If
                    Next
                    lx = zans.Length * 13 + 5
                    g3.DrawLine(pen1b, xx + ma + 5, 25 + yy - 12, xx + ma + lx + 13, 25 + yy - 12)
                    ma = ma + lx + 7 + 5
                    kz = kz + zans.Length + 1

                Else
                    haba = zan.Length - zans.Length
                    mozi = haba * 7
                    bh = xx + ma + 5
                    ah = 0
                    asx2 = 0
                    asx1 = 0
                    hx = 0
                    ma1 = 0
                    For zz = 0 To zan.Length - 1
                        If zan.Substring(zz, 1) = "√" Then
                            g3.DrawString("√", fnt, Brushes.Black, bh, yy - 12)
                            asx2 = bh + 15 + 5
                            bh = bh + 15 + 2
                            ah = 6
                            hx = 2
                        ElseIf zan.Substring(zz, 1) = "Æ" Then
                            g3.DrawString("+", fnt, Brushes.Black, bh, yy - 14)
                            g3.DrawString("-", fnt, Brushes.Black, bh, yy - 4)
                            bh = bh + 14
                        ElseIf zan.Substring(zz, 1) = "^" Then
                            g3.DrawString("2", fntt, Brushes.Black, bh + 4, yy - 12)
                            bh = bh + 10
                        ElseIf zan.Substring(zz, 1) >= "a" And zan.Substring(zz, 1) <= "z" Then
                            g3.DrawString(zan.Substring(zz, 1), fntcc, Brushes.Black, bh, yy - 12 - 5 + 2)
                            bh = bh + 14
                        Else
                            g3.DrawString(zan.Substring(zz, 1), fnt, Brushes.Black, bh, yy - 12)
                            bh = bh + 14
                        End If
                        If ah = 6 Then
                            If zan.Substring(zz, 1) = "+" Or zan.Substring(zz, 1) = "-" Then
                                asx1 = bh + 5 - 14
                            End If
                        End If

                    Next
                    If ah = 6 Then
                        ma1 = bh + 5
                        If ma1 > asx1 And asx1 > 0 Then
                            g3.DrawLine(pen1b, asx2, yy - 11, asx1, yy - 11)
                        Else
                            g3.DrawLine(pen1b, asx2, yy - 11, ma1, yy - 11)
                        End If
                    End If
                    For zz = 0 To zans.Length - 1
                        If zans.Substring(zz, 1) >= "a" And zans.Substring(zz, 1) <= "z" Then
                            g3.DrawString(zans.Substring(zz, 1), fntcc, Brushes.Black, xx + ma + 5 + hx + mozi + 15 * zz, 23 + yy - 12 - 5 + 2)
                        ElseIf zans.Substring(zz, 1) = "^" Then
                            g3.DrawString("2", fntt, Brushes.Black, xx + ma + 5 + hx + mozi + 15 * zz, 23 + yy - 12 + 2)
                        Else
                            g3.DrawString(zans.Substring(zz, 1), fnt, Brushes.Black, xx + ma + 5 + hx + mozi + 15 * zz, 23 + yy - 12)
                        End If
                    Next
                    lx = zan.Length * 14 + 5
                    g3.DrawLine(pen1b, xx + ma + 5, 25 + yy - 12, xx + ma + lx + 7 + ah, 25 + yy - 12)
                    ma = ma + lx + 7 + 5 + ah - 5
                    kz = kz + zan.Length + 1

                End If

            Else
                g3.DrawString(Strings.Left(st, 1), fnt, Brushes.Black, xx + ma, yy + 0)
                If Strings.Left(st, 1).Length = LenB(Strings.Left(st, 1)) Then
                    ma = ma + 14
                    kz = kz + 1
                Else
                    If Strings.Left(st, 1) = "°" Then
                        ma = ma + 12
                    Else
                        ma = ma + 28
                    End If
                    kz = kz + 2
                End If
            End If
            If kz >= su * 2 Or ma > 27 * su Then
                If Mid(st, 2, 1) = "。" Or Mid(st, 2, 1) = "，" Or Mid(st, 2, 1) = "," Or Mid(st, 2, 1) = "｡" Then
                    g3.DrawString(Mid(st, 2, 1), fnt, Brushes.Black, xx + ma, yy + 0)
                    st = st + " "
                    st = st.Remove(0, 1)
                End If
                kz = 0
                yy = yy + moz
                ma = 0
            End If
            st = st.Remove(0, 1)
        Next
        image.Dispose()
        bimg.Dispose()
    End Sub
    ''' <summary>
    ''' Builds a sum or difference of two signed one-decimal numbers. Both operands are integers
    ''' counted in tenths and are divided by 10 only for display, so the answer is computed exactly
    ''' before the same division. Example: k = -25 and z = 13 with subtraction give dai
    ''' "(-2.5)-(+1.3)" and kota "-3.8" from -38/10. The text uses the current culture's decimal
    ''' separator.
    ''' </summary>
    Public Sub Siki31()
        Dim ab1, k, z As Integer
        Dim za1, za2 As String
        za1 = ""
        za2 = ""
        dai = ""
        kota = ""
        ' Next(0, 198) yields 0 to 197, so k runs from -99 to 98 tenths.
        k = rnd.Next(0, 198) - 99
        Select Case k
            ' Negative values are bracketed as they are, positive ones get an explicit plus sign
            ' inside brackets, and zero is shown bare as 0.
            Case Is < 0
                za1 = "(" + (k / 10).ToString + ")"
            Case Is = 0
                za1 = "0"
            Case Is > 0
                za1 = "(+" + (k / 10).ToString + ")"
        End Select
        z = rnd.Next(0, 198) - 99
        Select Case z
            Case Is < 0
                za2 = "(" + (z / 10).ToString + ")"
            Case Is = 0
                za2 = "0"
            Case Is > 0
                za2 = "(+" + (z / 10).ToString + ")"
        End Select
        ' Next(0, 2) returns 0 or 1, so each operator is chosen about half the time.
        If rnd.Next(0, 2) < 1 Then
            dai = za1 + "-" + za2
            ab1 = k - z
        Else
            dai = za1 + "+" + za2
            ab1 = k + z
        End If
        kota = (ab1 / 10).ToString
    End Sub
    ''' <summary>
    ''' Builds a sum or difference of two decimals held as integers in hundredths. The first runs
    ''' from -999 to 998. The second is never negative and, half the time, is a multiple of 10, so
    ''' it shows at most one decimal place. Operands are written without brackets. Example: k = -125
    ''' and z = 340 with addition give "-1.25+3.4" and kota "2.15".
    ''' </summary>
    Public Sub Siki32()
        Dim z, k As Integer
        Dim za1, za2 As String
        dai = ""
        kota = ""
        k = rnd.Next(0, 1998) - 999
        za1 = (k / 100).ToString
        If rnd.Next(0, 2) < 1 Then
            z = rnd.Next(0, 999)
        Else
            z = rnd.Next(0, 99) * 10
        End If
        za2 = (z / 100).ToString
        If rnd.Next(0, 2) < 1 Then
            dai = za1 + "-" + za2
            k = k - z
        Else
            dai = za1 + "+" + za2
            k = k + z
        End If
        kota = (k / 100).ToString
    End Sub
    ''' <summary>
    ''' Builds a problem from two signed fractions, each with a numerator of size 1 to 10 and a
    ''' denominator of 1 to 10, both reduced. If the first term is an integer, the second is redrawn
    ''' until its reduced denominator is not 1, so at least one real fraction appears. rnd.Next(0,
    ''' 2) never returns less than -1, so this generator always takes the sum branch.
    ''' </summary>
    Public Sub Siki33()
        Dim k, z, a_, b_, k_, k_1, c_, d_ As Integer
        Dim za1, za2, s1 As String
        za1 = ""
        za2 = ""
        k = rnd.Next(1, 11)
        If rnd.Next(0, 2) < 1 Then
            k = -1 * k
        Else
            k = k
        End If
        z = rnd.Next(1, 11)
        k_1 = 1
        ' Keeps the largest k_ up to 20 that divides both values. Since both are at most 10 in
        ' size, this is their greatest common divisor, and dividing by it reduces the fraction.
        ' Example: -6 and 8 give 2, leaving -3/4. Mod keeps the sign of the dividend, which does
        ' not affect the zero test.
        For k_ = 1 To 20
            If k Mod k_ = 0 And z Mod k_ = 0 Then k_1 = k_
        Next
        ' The division result is stored back into an Integer; it is exact because k_1 divides both
        ' values.
        k = k / k_1
        z = z / k_1

        ' A reduced denominator of 1 is written as a bracketed signed integer. Otherwise the sign
        ' goes before a #num/den# fraction wrapped in the markers that gyou2 draws as
        ' double-height brackets.
        If z = 1 Then
            If k < 0 Then
                za1 = "(" + k.ToString + ")"
            Else
                za1 = "(+" + k.ToString + ")"
            End If
        Else
            If k < 0 Then
                s1 = "-"
            Else
                s1 = "+"
            End If
            za1 = "Í" + s1 + "#" + Math.Abs(k).ToString + "/" + z.ToString + "#Ì"
        End If
        '　ここから２番目
        a_ = rnd.Next(1, 11)
        If rnd.Next(0, 2) < 1 Then
            a_ = -1 * a_
        Else
            a_ = a_
        End If

        ' a_ is not redrawn inside this loop, so each retry reduces the already reduced a_ against
        ' a new b_.
        If z = 1 Then
            Do
                b_ = rnd.Next(1, 11)
                k_1 = 1
                For k_ = 1 To 20
                    If a_ Mod k_ = 0 And b_ Mod k_ = 0 Then k_1 = k_
                Next
                a_ = a_ / k_1
                b_ = b_ / k_1
            Loop Until b_ <> 1
        Else
            b_ = rnd.Next(1, 11)
            k_1 = 1
            For k_ = 1 To 20
                If a_ Mod k_ = 0 And b_ Mod k_ = 0 Then k_1 = k_
            Next
            a_ = a_ / k_1
            b_ = b_ / k_1
        End If
  
        If b_ = 1 Then
            If a_ < 0 Then
                za2 = "(" + a_.ToString + ")"
            Else
                za2 = "(+" + a_.ToString + ")"
            End If
        Else
            If a_ < 0 Then
                s1 = "-"
            Else
                s1 = "+"
            End If
            za2 = "Í" + s1 + "#" + Math.Abs(a_).ToString + "/" + b_.ToString + "#Ì"
        End If
        If rnd.Next(0, 2) < -1 Then
            dai = za1 + "-" + za2
            c_ = k * b_ - a_ * z
            d_ = z * b_
            k_1 = 1
            For k_ = 1 To 100
                If c_ Mod k_ = 0 And d_ Mod k_ = 0 Then k_1 = k_
            Next
            c_ = c_ / k_1
            d_ = d_ / k_1
            If d_ = 1 Then
                kota = c_.ToString
            Else
                If c_ < 0 Then
                    s1 = "-"
                Else
                    s1 = ""
                End If
                kota = s1 + "#" + Math.Abs(c_).ToString + "/" + d_.ToString + "#"
            End If
        Else
            dai = za1 + "+" + za2
            ' Combines the terms as (k*b_ ± a_*z)/(z*b_) and reduces by the largest common divisor
            ' up to 100, a range that covers every possible z*b_. Example: -3/4 + 5/6 gives
            ' (-18+20)/24 = 2/24, reduced by 2 to kota "#1/12#". A zero numerator is divisible by
            ' every k_, so k_1 ends equal to d_, d_ becomes 1 and kota is "0".
            c_ = k * b_ + a_ * z
            d_ = z * b_
            k_1 = 1
            For k_ = 1 To 100
                If c_ Mod k_ = 0 And d_ Mod k_ = 0 Then k_1 = k_
            Next
            c_ = c_ / k_1
            d_ = d_ / k_1
            ' A whole-number result is written as a plain integer; any other result as an optional
            ' minus sign followed by #|c|/d#, which the renderers stack.
            If d_ = 1 Then
                kota = c_.ToString
            Else
                If c_ < 0 Then
                    s1 = "-"
                Else
                    s1 = ""
                End If
                kota = s1 + "#" + Math.Abs(c_).ToString + "/" + d_.ToString + "#"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Generates its operands the same way as Siki33, but the operator test compares 0 or 1 with 5,
    ''' so every problem is a difference. Example: -3/4 and +5/6 give -18-20 = -38 over 24, reduced
    ''' by 2 to kota "-#19/12#".
    ''' </summary>
    Public Sub Siki34()
        Dim k, z, a_, b_, k_, k_1, c_, d_ As Integer
        Dim za1, za2, s1 As String
        za1 = ""
        za2 = ""
        k = rnd.Next(1, 11)
        If rnd.Next(0, 2) < 1 Then
            k = -1 * k
        Else
            k = k
        End If
        z = rnd.Next(1, 11)
        k_1 = 1
        For k_ = 1 To 20
            If k Mod k_ = 0 And z Mod k_ = 0 Then k_1 = k_
        Next
        k = k / k_1
        z = z / k_1

        If z = 1 Then
            If k < 0 Then
                za1 = "(" + k.ToString + ")"
            Else
                za1 = "(+" + k.ToString + ")"
            End If
        Else
            If k < 0 Then
                s1 = "-"
            Else
                s1 = "+"
            End If
            za1 = "Í" + s1 + "#" + Math.Abs(k).ToString + "/" + z.ToString + "#Ì"
        End If
        '　ここから２番目
        a_ = rnd.Next(1, 11)
        If rnd.Next(0, 2) < 1 Then
            a_ = -1 * a_
        Else
            a_ = a_
        End If

        If z = 1 Then
            Do
                b_ = rnd.Next(1, 11)
                k_1 = 1
                For k_ = 1 To 20
                    If a_ Mod k_ = 0 And b_ Mod k_ = 0 Then k_1 = k_
                Next
                a_ = a_ / k_1
                b_ = b_ / k_1
            Loop Until b_ <> 1
        Else
            b_ = rnd.Next(1, 11)
            k_1 = 1
            For k_ = 1 To 20
                If a_ Mod k_ = 0 And b_ Mod k_ = 0 Then k_1 = k_
            Next
            a_ = a_ / k_1
            b_ = b_ / k_1
        End If

        If b_ = 1 Then
            If a_ < 0 Then
                za2 = "(" + a_.ToString + ")"
            Else
                za2 = "(+" + a_.ToString + ")"
            End If
        Else
            If a_ < 0 Then
                s1 = "-"
            Else
                s1 = "+"
            End If
            za2 = "Í" + s1 + "#" + Math.Abs(a_).ToString + "/" + b_.ToString + "#Ì"
        End If


        If rnd.Next(0, 2) < 5 Then
            dai = za1 + "-" + za2
            c_ = k * b_ - a_ * z
            d_ = z * b_
            k_1 = 1
            For k_ = 1 To 100
                If c_ Mod k_ = 0 And d_ Mod k_ = 0 Then k_1 = k_
            Next
            c_ = c_ / k_1
            d_ = d_ / k_1
            If d_ = 1 Then
                kota = c_.ToString
            Else
                If c_ < 0 Then
                    s1 = "-"
                Else
                    s1 = ""
                End If
                kota = s1 + "#" + Math.Abs(c_).ToString + "/" + d_.ToString + "#"
            End If
        Else
            dai = za1 + "+" + za2
            c_ = k * b_ + a_ * z
            d_ = z * b_
            k_1 = 1
            For k_ = 1 To 100
                If c_ Mod k_ = 0 And d_ Mod k_ = 0 Then k_1 = k_
            Next
            c_ = c_ / k_1
            d_ = d_ / k_1
            If d_ = 1 Then
                kota = c_.ToString
            Else
                If c_ < 0 Then
                    s1 = "-"
                Else
                    s1 = ""
                End If
                kota = s1 + "#" + Math.Abs(c_).ToString + "/" + d_.ToString + "#"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Generates its operands the same way as Siki33, with the operator chosen at random, so sums
    ''' and differences occur about equally often.
    ''' </summary>
    Public Sub Siki35()
        Dim k, z, a_, b_, k_, k_1, c_, d_ As Integer
        Dim za1, za2, s1 As String
        za1 = ""
        za2 = ""
        k = rnd.Next(1, 11)
        If rnd.Next(0, 2) < 1 Then
            k = -1 * k
        Else
            k = k
        End If
        z = rnd.Next(1, 11)
        k_1 = 1
        For k_ = 1 To 20
            If k Mod k_ = 0 And z Mod k_ = 0 Then k_1 = k_
        Next
        k = k / k_1
        z = z / k_1

        If z = 1 Then
            If k < 0 Then
                za1 = "(" + k.ToString + ")"
            Else
                za1 = "(+" + k.ToString + ")"
            End If
        Else
            If k < 0 Then
                s1 = "-"
            Else
                s1 = "+"
            End If
            za1 = "Í" + s1 + "#" + Math.Abs(k).ToString + "/" + z.ToString + "#Ì"
        End If
        '　ここから２番目
        a_ = rnd.Next(1, 11)
        If rnd.Next(0, 2) < 1 Then
            a_ = -1 * a_
        Else
            a_ = a_
        End If

        If z = 1 Then
            Do
                b_ = rnd.Next(1, 11)
                k_1 = 1
                For k_ = 1 To 20
                    If a_ Mod k_ = 0 And b_ Mod k_ = 0 Then k_1 = k_
                Next
                a_ = a_ / k_1
                b_ = b_ / k_1
            Loop Until b_ <> 1
        Else
            b_ = rnd.Next(1, 11)
            k_1 = 1
            For k_ = 1 To 20
                If a_ Mod k_ = 0 And b_ Mod k_ = 0 Then k_1 = k_
            Next
            a_ = a_ / k_1
            b_ = b_ / k_1
        End If

        If b_ = 1 Then
            If a_ < 0 Then
                za2 = "(" + a_.ToString + ")"
            Else
                za2 = "(+" + a_.ToString + ")"
            End If
        Else
            If a_ < 0 Then
                s1 = "-"
            Else
                s1 = "+"
            End If
            za2 = "Í" + s1 + "#" + Math.Abs(a_).ToString + "/" + b_.ToString + "#Ì"
        End If


        If rnd.Next(0, 2) < 1 Then
            dai = za1 + "-" + za2
            c_ = k * b_ - a_ * z
            d_ = z * b_
            k_1 = 1
            For k_ = 1 To 100
                If c_ Mod k_ = 0 And d_ Mod k_ = 0 Then k_1 = k_
            Next
            c_ = c_ / k_1
            d_ = d_ / k_1
            If d_ = 1 Then
                kota = c_.ToString
            Else
                If c_ < 0 Then
                    s1 = "-"
                Else
                    s1 = ""
                End If
                kota = s1 + "#" + Math.Abs(c_).ToString + "/" + d_.ToString + "#"
            End If
        Else
            dai = za1 + "+" + za2
            c_ = k * b_ + a_ * z
            d_ = z * b_
            k_1 = 1
            For k_ = 1 To 100
                If c_ Mod k_ = 0 And d_ Mod k_ = 0 Then k_1 = k_
            Next
            c_ = c_ / k_1
            d_ = d_ / k_1
            If d_ = 1 Then
                kota = c_.ToString
            Else
                If c_ < 0 Then
                    s1 = "-"
                Else
                    s1 = ""
                End If
                kota = s1 + "#" + Math.Abs(c_).ToString + "/" + d_.ToString + "#"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Like Siki35, but both terms are written without brackets: the first as a signed integer or
    ''' fraction, the second always positive because a_ never has its sign flipped. Example: 2/3
    ''' minus 1/2 gives dai "#2/3#-#1/2#" and (4-3)/6, so kota is "#1/6#".
    ''' </summary>
    Public Sub Siki36()
        Dim k, z, a_, b_, k_, k_1, c_, d_ As Integer
        Dim za1, za2, s1 As String
        za1 = ""
        za2 = ""
        k = rnd.Next(1, 11)
        If rnd.Next(0, 2) < 1 Then
            k = -1 * k
        Else
            k = k
        End If
        z = rnd.Next(1, 11)
        k_1 = 1
        For k_ = 1 To 20
            If k Mod k_ = 0 And z Mod k_ = 0 Then k_1 = k_
        Next
        k = k / k_1
        z = z / k_1

        If z = 1 Then
            za1 = k.ToString
        Else
            If k < 0 Then
                s1 = "-"
            Else
                s1 = ""
            End If
            za1 = s1 + "#" + Math.Abs(k).ToString + "/" + z.ToString + "#"
        End If


        a_ = rnd.Next(1, 11)

        If z = 1 Then
            Do
                b_ = rnd.Next(1, 11)
                k_1 = 1
                For k_ = 1 To 20
                    If a_ Mod k_ = 0 And b_ Mod k_ = 0 Then k_1 = k_
                Next
                a_ = a_ / k_1
                b_ = b_ / k_1
            Loop Until b_ <> 1
        Else
            b_ = rnd.Next(1, 11)
            k_1 = 1
            For k_ = 1 To 20
                If a_ Mod k_ = 0 And b_ Mod k_ = 0 Then k_1 = k_
            Next
            a_ = a_ / k_1
            b_ = b_ / k_1
        End If

        If b_ = 1 Then
            za2 = a_.ToString
        Else
            za2 = "#" + Math.Abs(a_).ToString + "/" + b_.ToString + "#"
        End If


        If rnd.Next(0, 2) < 1 Then
            dai = za1 + "-" + za2
            c_ = k * b_ - a_ * z
            d_ = z * b_
            k_1 = 1
            For k_ = 1 To 100
                If c_ Mod k_ = 0 And d_ Mod k_ = 0 Then k_1 = k_
            Next
            c_ = c_ / k_1
            d_ = d_ / k_1
            If d_ = 1 Then
                kota = c_.ToString
            Else
                If c_ < 0 Then
                    s1 = "-"
                Else
                    s1 = ""
                End If
                kota = s1 + "#" + Math.Abs(c_).ToString + "/" + d_.ToString + "#"
            End If
        Else
            dai = za1 + "+" + za2
            c_ = k * b_ + a_ * z
            d_ = z * b_
            k_1 = 1
            For k_ = 1 To 100
                If c_ Mod k_ = 0 And d_ Mod k_ = 0 Then k_1 = k_
            Next
            c_ = c_ / k_1
            d_ = d_ / k_1
            If d_ = 1 Then
                kota = c_.ToString
            Else
                If c_ < 0 Then
                    s1 = "-"
                Else
                    s1 = ""
                End If
                kota = s1 + "#" + Math.Abs(c_).ToString + "/" + d_.ToString + "#"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Mixes a fraction and a decimal in one of two equally likely forms. Either a reduced fraction
    ''' comes first and a terminating decimal second, or a decimal in steps of 0.05 comes first and
    ''' a positive fraction second. In both forms the answer is computed exactly as a fraction of
    ''' integers and reduced by the largest common divisor up to 1000.
    ''' </summary>
    Public Sub Siki38()
        Dim k, z, k_, k_1, c_, d_, f_, a_, b_ As Integer
        Dim za1, za2, s1 As String
        Dim kka As Boolean = False
        za1 = ""
        za2 = ""
        dai = ""
        kota = ""
        If rnd.Next(0, 2) < 1 Then
            za1 = ""
            za2 = ""
            ' Repeats until the reduced denominator is not 1, so the first term is always a real
            ' fraction.
            Do
                k = rnd.Next(1, 11)
                If rnd.Next(0, 2) < 1 Then
                    k = -1 * k
                Else
                    k = k
                End If
                z = rnd.Next(1, 11)
                k_1 = 1
                For k_ = 1 To 20
                    If k Mod k_ = 0 And z Mod k_ = 0 Then k_1 = k_
                Next
                k = k / k_1
                z = z / k_1
            Loop Until z <> 1
            If z = 1 Then
                za1 = k.ToString
            Else
                If k < 0 Then
                    s1 = "-"
                Else
                    s1 = ""
                End If
                za1 = s1 + "#" + Math.Abs(k).ToString + "/" + z.ToString + "#"
            End If
            ' Draws a reduced a_/b_ with both values from 1 to 99 and keeps it only when b_ is not
            ' 1 and divides a_*1000, meaning the decimal value has at most three places. Example:
            ' 3/8 passes because 3000 = 8*375 and shows as 0.375, while 1/3 is rejected.
            Do
                kka = False
                a_ = rnd.Next(1, 100)
                b_ = rnd.Next(1, 100)
                k_1 = 1
                For k_ = 1 To 100
                    If a_ Mod k_ = 0 And b_ Mod k_ = 0 Then k_1 = k_
                Next
                a_ = a_ / k_1
                b_ = b_ / k_1
                f_ = a_ * 1000
                If f_ Mod b_ = 0 Then
                    kka = True
                End If
            Loop Until kka = True And b_ <> 1
            a_ = a_
            za2 = (a_ / b_).ToString
            ' Example: -2/3 minus 3/8 gives c_ = 8*(-2) - 3*3 = -25 over d_ = 24, so kota is
            ' "-#25/24#". d_ is at most 10*99 = 990, which lies inside the search range of 1000.
            If rnd.Next(0, 2) < 1 Then
                dai = za1 + "-" + za2
                c_ = b_ * k - a_ * z
                d_ = z * b_
                k_1 = 1
                For k_ = 1 To 1000
                    If c_ Mod k_ = 0 And d_ Mod k_ = 0 Then k_1 = k_
                Next
                c_ = c_ / k_1
                d_ = d_ / k_1
                If d_ = 1 Then
                    kota = c_.ToString
                Else
                    If c_ < 0 Then
                        s1 = "-"
                    Else
                        s1 = ""
                    End If
                    kota = s1 + "#" + Math.Abs(c_).ToString + "/" + d_.ToString + "#"
                End If
            Else
                dai = za1 + "+" + za2
                c_ = b_ * k + a_ * z
                d_ = z * b_
                k_1 = 1
                For k_ = 1 To 1000
                    If c_ Mod k_ = 0 And d_ Mod k_ = 0 Then k_1 = k_
                Next
                c_ = c_ / k_1
                d_ = d_ / k_1
                If d_ = 1 Then
                    kota = c_.ToString
                Else
                    If c_ < 0 Then
                        s1 = "-"
                    Else
                        s1 = ""
                    End If
                    kota = s1 + "#" + Math.Abs(c_).ToString + "/" + d_.ToString + "#"
                End If
            End If
        Else
            ' k is a multiple of 5 from 5 to 95 with a random sign, shown in hundredths, so the
            ' first operand ranges over ±0.05 to ±0.95 in steps of 0.05.
            k = rnd.Next(1, 20) * 5
            If rnd.Next(0, 2) < 1 Then
                k = -1 * k
            Else
                k = k
            End If
            za1 = (k / 100).ToString
            Do
                a_ = rnd.Next(1, 11)
                b_ = rnd.Next(1, 11)
                k_1 = 1
                For k_ = 1 To 20
                    If a_ Mod k_ = 0 And b_ Mod k_ = 0 Then k_1 = k_
                Next
                a_ = a_ / k_1
                b_ = b_ / k_1
            Loop Until b_ <> 1
            If b_ = 1 Then
                za2 = a_.ToString
            Else
                za2 = "#" + Math.Abs(a_).ToString + "/" + b_.ToString + "#"
            End If
            ' The decimal is treated as k/100, so the result is (k*b_ ± 100*a_)/(100*b_). Example:
            ' -0.25 + 2/3 gives -75 + 200 = 125 over 300, reduced by 25 to kota "#5/12#".
            If rnd.Next(0, 2) < 1 Then
                dai = za1 + "-" + za2
                c_ = k * b_ - 100 * a_
                d_ = b_ * 100
                k_1 = 1
                For k_ = 1 To 1000
                    If c_ Mod k_ = 0 And d_ Mod k_ = 0 Then k_1 = k_
                Next
                c_ = c_ / k_1
                d_ = d_ / k_1
                If d_ = 1 Then
                    kota = c_.ToString
                Else
                    If c_ < 0 Then
                        s1 = "-"
                    Else
                        s1 = ""
                    End If
                    kota = s1 + "#" + Math.Abs(c_).ToString + "/" + d_.ToString + "#"
                End If
            Else
                dai = za1 + "+" + za2
                c_ = k * b_ + 100 * a_
                d_ = b_ * 100
                k_1 = 1
                For k_ = 1 To 1000
                    If c_ Mod k_ = 0 And d_ Mod k_ = 0 Then k_1 = k_
                Next
                c_ = c_ / k_1
                d_ = d_ / k_1
                If d_ = 1 Then
                    kota = c_.ToString
                Else
                    If c_ < 0 Then
                        s1 = "-"
                    Else
                        s1 = ""
                    End If
                    kota = s1 + "#" + Math.Abs(c_).ToString + "/" + d_.ToString + "#"
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sums two signed fractions, each drawn with numerator and denominator from 1 to 99 and
    ''' reduced. At least one of them must terminate within three decimal places and is shown as a
    ''' decimal, while the answer is always a reduced fraction. The inner loop keeps only pairs
    ''' whose reduced sum has numerator and denominator below 50 in size, and the outer loop then
    ''' enforces the terminating-decimal condition.
    ''' </summary>
    Public Sub Siki37()
        Dim a_, b_, c_, d_, e_, f_, k_1, k_, g_, h_ As Integer
        Dim za1, za2, zza1sei, zza2sei As String
        Dim kka, kkc As Boolean
        kka = False
        kkc = False
        za1 = ""
        za2 = ""
        dai = ""
        kota = ""
        zza1sei = ""
        zza2sei = ""

        Do
            kkc = False
            Do
                Do
                    a_ = rnd.Next(1, 100)
                    b_ = rnd.Next(1, 100)
                    k_1 = 1
                    For k_ = 1 To 100
                        If a_ Mod k_ = 0 And b_ Mod k_ = 0 Then k_1 = k_
                    Next
                    a_ = a_ / k_1
                    b_ = b_ / k_1
                Loop Until b_ <> 1
                ' c_ and f_ hold the signs as ±1 for the arithmetic, and zza1sei and zza2sei hold
                ' the matching text. The second term always carries an explicit sign so it can
                ' follow the first directly.
                If rnd.Next(0, 2) < 1 Then
                    c_ = -1
                    zza1sei = "-"
                Else
                    c_ = 1
                    zza1sei = ""
                End If
                Do
                    d_ = rnd.Next(1, 100)
                    e_ = rnd.Next(1, 100)
                    k_1 = 1
                    For k_ = 1 To 100
                        If d_ Mod k_ = 0 And e_ Mod k_ = 0 Then k_1 = k_
                    Next
                    d_ = d_ / k_1
                    e_ = e_ / k_1
                Loop Until e_ <> 1
                If rnd.Next(0, 2) < 1 Then
                    f_ = -1
                    zza2sei = "-"
                Else
                    f_ = 1
                    zza2sei = "+"
                End If

                ' The sum is (a_*c_*e_ + d_*f_*b_)/(b_*e_), reduced with
                ' BigInteger.GreatestCommonDivisor. That divisor is never negative, so the sign
                ' stays on g_, and when g_ is 0 the divisor is h_ itself.
                g_ = a_ * c_ * e_ + d_ * f_ * b_
                h_ = b_ * e_
                k_1 = System.Numerics.BigInteger.GreatestCommonDivisor(g_, h_)
                g_ = g_ / k_1
                h_ = h_ / k_1
            Loop Until Math.Abs(g_) < 50 And Math.Abs(h_) < 50
            kka = False
            ' kka records that the first operand terminates, and kkc that at least one does. When
            ' both terminate, kka takes precedence and the first operand is the one shown as a
            ' decimal.
            If (a_ * 1000) Mod b_ = 0 Then
                kka = True
                kkc = True
            End If
            If (d_ * 1000) Mod e_ = 0 Then
                kkc = True
            End If
        Loop Until kkc = True

        ' Example: 3/4 and -1/3 give g_ = 3*3 - 1*4 = 5 and h_ = 12. Since 3000 is divisible by 4,
        ' dai is "0.75-#1/3#" and kota is "#5/12#".
        If kka = True Then
            za1 = zza1sei + ((a_ / b_).ToString)
            za2 = zza2sei + "#" + Math.Abs(d_).ToString + "/" + e_.ToString + "#"
        Else
            za1 = zza1sei + "#" + Math.Abs(a_).ToString + "/" + b_.ToString + "#"
            za2 = zza2sei + ((d_ / e_).ToString)
        End If
        dai = za1 + za2
        ' A reduced denominator of 1 still yields #g/1#, which the renderers' denominator-1 case
        ' draws as the plain numerator; a zero sum is replaced afterwards by a plain 0.
        If g_ < 0 Then
            kota = "-#" + Math.Abs(g_).ToString + "/" + h_.ToString + "#"
        Else
            kota = "#" + Math.Abs(g_).ToString + "/" + h_.ToString + "#"
        End If
        If g_ = 0 Then
            kota = "0"
        End If
    End Sub
    ''' <summary>
    ''' Builds a set of thirty one-decimal sum and difference problems with Siki31, then draws the
    ''' first five and the heading on the problem sheet. Each candidate is compared with the stored
    ''' problems and regenerated on a match, so the generator must be able to produce at least
    ''' thirty distinct strings or the Do loop never ends. The answer column is blanked and shown
    ''' first, so answers from an earlier set do not stay on screen.
    ''' </summary>
    Public Sub mon1()
        Dim q, w As Integer
        Dim z, za, zan As String
        Dim kkk As Boolean
        monnum = 1
        ' Only the left 600x600 area of the 1300-pixel-wide sheet is blanked.
        g.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g3.FillRectangle(Brushes.White, 0, 0, 300, 600)
        PictureBox3.Image = img3
        q = 30
        ' Blanking the slots first stops problems from an earlier set from triggering the
        ' duplicate check; blank slots never match, because every generated problem is non-empty.
        For i = 1 To q
            mondai(i) = ""
        Next
        w = 0
        For i = 1 To q
            w = w + 1
            Do
                zan = ""
                za = ""
                kkk = False
                Siki31()
                za = dai
                zan = kota
                ' Compares against slots 1 to 29; the slots not yet filled in this set are still
                ' blank.
                For k = 1 To q - 1
                    If za = mondai(k) Then
                        kkk = True
                    End If
                Next
            Loop Until kkk = False
            mondai(w) = za
            monkotas(w) = zan
        Next

        ' Problems 1 to 5 are drawn at x = 50 and y = 60, 160, ..., 460, wrapping at 20 full-width
        ' characters; the x = 36 case applies only to labels above 9.
        For i = 1 To 5
            If i > 9 Then
                gyou2(36, 100 * i - 40, "(" + i.ToString + ") " + mondai(i), 20)
            Else
                gyou2(50, 100 * i - 40, "(" + i.ToString + ") " + mondai(i), 20)
            End If
        Next

        z = "　次の式を計算しなさい。"
        ' The heading goes at the top-left of the same sheet and is drawn after the problems.
        gyou2(0, 0, "１." + z, 20)


        PictureBox1.Image = img

    End Sub
    ''' <summary>
    ''' Same flow as mon1 using Siki32 (two-decimal operands); here the heading wraps at 25
    ''' full-width characters instead of 20.
    ''' </summary>
    Public Sub mon2()
        Dim q, w As Integer
        Dim z, za, zan As String
        Dim kkk As Boolean
        monnum = 2
        g.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g3.FillRectangle(Brushes.White, 0, 0, 300, 600)
        PictureBox3.Image = img3
        q = 30
        For i = 1 To q
            mondai(i) = ""
        Next
        w = 0
        For i = 1 To q
            w = w + 1
            Do
                za = ""
                zan = ""
                kkk = False
                Siki32()
                za = dai
                zan = kota
                For k = 1 To q - 1
                    If za = mondai(k) Then
                        kkk = True
                    End If
                Next
            Loop Until kkk = False
            mondai(w) = za
            monkotas(w) = zan
        Next

        For i = 1 To 5
            If i > 9 Then
                gyou2(36, 100 * i - 40, "(" + i.ToString + ") " + mondai(i), 20)
            Else
                gyou2(50, 100 * i - 40, "(" + i.ToString + ") " + mondai(i), 20)
            End If
        Next

        z = "　次の式を計算しなさい。"
        gyou2(0, 0, "２." + z, 25)


        PictureBox1.Image = img

    End Sub
    ''' <summary>
    ''' Same flow as mon1 using Siki33; the problems wrap at 15 full-width characters.
    ''' </summary>
    Public Sub mon3()
        Dim q, w As Integer
        Dim z, za, zan As String
        Dim kkk As Boolean
        monnum = 3
        g.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g3.FillRectangle(Brushes.White, 0, 0, 300, 600)
        PictureBox3.Image = img3
        q = 30
        For i = 1 To q
            mondai(i) = ""
        Next
        w = 0
        For i = 1 To q
            w = w + 1
            Do
                za = ""
                zan = ""
                kkk = False
                Siki33()
                za = dai
                zan = kota
                For k = 1 To q - 1
                    If za = mondai(k) Then
                        kkk = True
                    End If
                Next
            Loop Until kkk = False
            mondai(w) = za
            monkotas(w) = zan
        Next

        For i = 1 To 5
            If i > 9 Then
                gyou2(36, 100 * i - 40, "(" + i.ToString + ") " + mondai(i), 15)
            Else
                gyou2(50, 100 * i - 40, "(" + i.ToString + ") " + mondai(i), 15)
            End If
        Next

        z = "　次の式を計算しなさい。"
        gyou2(0, 0, "３." + z, 20)


        PictureBox1.Image = img

    End Sub
    ''' <summary>
    ''' Same flow as mon1 using Siki34; the problems wrap at 15 full-width characters.
    ''' </summary>
    Public Sub mon4()
        Dim q, w As Integer
        Dim z, za, zan As String
        Dim kkk As Boolean
        monnum = 4
        g.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g3.FillRectangle(Brushes.White, 0, 0, 300, 600)
        PictureBox3.Image = img3
        q = 30
        For i = 1 To q
            mondai(i) = ""
        Next
        w = 0
        For i = 1 To q
            w = w + 1
            Do
                za = ""
                zan = ""
                kkk = False
                Siki34()
                za = dai
                zan = kota
                For k = 1 To q - 1
                    If za = mondai(k) Then
                        kkk = True
                    End If
                Next
            Loop Until kkk = False
            mondai(w) = za
            monkotas(w) = zan
        Next

        For i = 1 To 5
            If i > 9 Then
                gyou2(36, 100 * i - 40, "(" + i.ToString + ") " + mondai(i), 15)
            Else
                gyou2(50, 100 * i - 40, "(" + i.ToString + ") " + mondai(i), 15)
            End If
        Next

        z = "　次の式を計算しなさい。"
        gyou2(0, 0, "４." + z, 20)


        PictureBox1.Image = img

    End Sub
    ''' <summary>
    ''' Same flow as mon1 using Siki35; the problems wrap at 15 full-width characters.
    ''' </summary>
    Public Sub mon5()
        Dim q, w As Integer
        Dim z, za, zan As String
        Dim kkk As Boolean
        monnum = 5
        g.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g3.FillRectangle(Brushes.White, 0, 0, 300, 600)
        PictureBox3.Image = img3
        q = 30
        For i = 1 To q
            mondai(i) = ""
        Next
        w = 0
        For i = 1 To q
            w = w + 1
            Do
                za = ""
                zan = ""
                kkk = False
                Siki35()
                za = dai
                zan = kota
                For k = 1 To q - 1
                    If za = mondai(k) Then
                        kkk = True
                    End If
                Next
            Loop Until kkk = False
            mondai(w) = za
            monkotas(w) = zan
        Next

        For i = 1 To 5
            If i > 9 Then
                gyou2(36, 100 * i - 40, "(" + i.ToString + ") " + mondai(i), 15)
            Else
                gyou2(50, 100 * i - 40, "(" + i.ToString + ") " + mondai(i), 15)
            End If
        Next

        z = "　次の式を計算しなさい。"
        gyou2(0, 0, "５." + z, 20)


        PictureBox1.Image = img

    End Sub
    ''' <summary>
    ''' Same flow as mon1 using Siki36; the problems wrap at 15 full-width characters.
    ''' </summary>
    Public Sub mon6()
        Dim q, w As Integer
        Dim z, za, zan As String
        Dim kkk As Boolean
        monnum = 6
        g.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g3.FillRectangle(Brushes.White, 0, 0, 300, 600)
        PictureBox3.Image = img3
        q = 30
        For i = 1 To q
            mondai(i) = ""
        Next
        w = 0
        For i = 1 To q
            w = w + 1
            Do
                za = ""
                zan = ""
                kkk = False
                Siki36()
                za = dai
                zan = kota
                For k = 1 To q - 1
                    If za = mondai(k) Then
                        kkk = True
                    End If
                Next
            Loop Until kkk = False
            mondai(w) = za
            monkotas(w) = zan
        Next

        For i = 1 To 5
            If i > 9 Then
                gyou2(36, 100 * i - 40, "(" + i.ToString + ") " + mondai(i), 15)
            Else
                gyou2(50, 100 * i - 40, "(" + i.ToString + ") " + mondai(i), 15)
            End If
        Next

        z = "　次の式を計算しなさい。"
        gyou2(0, 0, "６." + z, 20)


        PictureBox1.Image = img

    End Sub
    ''' <summary>
    ''' Same flow as mon1 using Siki37; the problems wrap at 15 full-width characters.
    ''' </summary>
    Public Sub mon7()
        Dim q, w As Integer
        Dim z, za, zan As String
        Dim kkk As Boolean
        monnum = 7
        g.FillRectangle(Brushes.White, 0, 0, 600, 600)
        g3.FillRectangle(Brushes.White, 0, 0, 300, 600)
        PictureBox3.Image = img3
        q = 30
        For i = 1 To q
            mondai(i) = ""
        Next
        w = 0
        For i = 1 To q
            w = w + 1
            Do
                za = ""
                zan = ""
                kkk = False
                Siki37()
                za = dai
                zan = kota
                For k = 1 To q - 1
                    If za = mondai(k) Then
                        kkk = True
                    End If
                Next
            Loop Until kkk = False
            mondai(w) = za
            monkotas(w) = zan
        Next

        For i = 1 To 5
            If i > 9 Then
                gyou2(36, 100 * i - 40, "(" + i.ToString + ") " + mondai(i), 15)
            Else
                gyou2(50, 100 * i - 40, "(" + i.ToString + ") " + mondai(i), 15)
            End If
        Next

        z = "　次の式を計算しなさい。"
        gyou2(0, 0, "７." + z, 20)


        PictureBox1.Image = img

    End Sub


    ''' <summary>
    ''' Buttons 1 to 6 and Button11 each build a fresh set of one problem type, with Button11 giving
    ''' the seventh type; each build also sets monnum for Button7 and Button8.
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
    ''' Rebuilds a fresh set of the last chosen type, then closes and reopens Form32 and Form33, so
    ''' they start again only after the new set exists. With monnum 0 it shows an error and stops.
    ''' Closing a default form instance disposes it, so Show creates a new one. The handler is
    ''' declared Friend, so other code in the project can call it directly.
    ''' </summary>
    Friend Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        If monnum = 0 Then
            MessageBox.Show("問題が選ばれていません。", "エラー",
                MessageBoxButtons.OK,
                    MessageBoxIcon.Error)
            Return
        Else
            Select Case monnum
                Case 1 : mon1()
                Case 2 : mon2()
                Case 3 : mon3()
                Case 4 : mon4()
                Case 5 : mon5()
                Case 6 : mon6()
                Case 7 : mon7()
            End Select

        End If

        Form32.Close()
        Form32.Show()
        Form33.Close()
        Form33.Show()

    End Sub

    ''' <summary>
    ''' Draws the stored answers for problems 1 to 5 in the answer column. For types 1 to 8, each
    ''' label goes at y = 100n-80 and its answer 40 pixels lower; monnum 0 instead draws entries 1,
    ''' 6, 11, 16 and 21 with each label on the same line as its answer.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        ' Blanks only the left 230 of the column's 300 pixels before redrawing.
        g3.FillRectangle(Brushes.White, 0, 0, 230, 600)
        Select Case monnum
            Case 0
                gyou23(5, 60, "(1) " + monkotas(1), 15)
                gyou23(5, 160, "(6) " + monkotas(6), 15)
                gyou23(-9, 260, "(11) " + monkotas(11), 15)
                gyou23(-9, 360, "(16) " + monkotas(16), 15)
                gyou23(-9, 460, "(21) " + monkotas(21), 15)
            Case 1 To 8
                For zz = 1 To 5
                    If zz > 9 Then
                        gyou23(-14, 100 * zz - 80, "(" + zz.ToString + ") ", 15)
                        gyou23(0, 100 * zz - 40, monkotas(zz), 15)
                    Else
                        gyou23(0, 100 * zz - 80, "(" + zz.ToString + ") ", 15)
                        gyou23(0, 100 * zz - 40, monkotas(zz), 15)
                    End If
                Next
            Case 9
                For zz = 1 To 5
                    If zz > 9 Then
                        gyou23(-14, 100 * zz - 80, "(" + zz.ToString + ")" + monkotas(zz), 15)
                        gyou23(-14, 100 * zz - 40, "(" + (zz + 5).ToString + ")" + monkotas(zz + 30), 15)
                    Else
                        gyou23(0, 100 * zz - 80, "(" + zz.ToString + ")" + monkotas(zz), 15)
                        gyou23(0, 100 * zz - 40, "(" + (zz + 5).ToString + ")" + monkotas(zz + 30), 15)
                    End If
                Next

        End Select
        PictureBox3.Image = img3
    End Sub

    ''' <summary>
    ''' Asks before copying the problem sheet. Passing True to SetDataObject keeps the image on the
    ''' clipboard after the application exits.
    ''' </summary>
    Private Sub PictureBox1_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseClick
        'ダイアログボックスが閉じる前のメッセージ
        Dim res As DialogResult =
        MessageBox.Show("クリックボードにコピーしますか？", "",
                    MessageBoxButtons.YesNo,
                    MessageBoxIcon.Information)

        'ダイアログボックスが閉じる前のメッセージに対してYesをクリックしたときの処理
        If res = DialogResult.Yes Then
            'Imageプロパティがnullの場合、例外が発生するため、
            '有効なImageかどうか調べる
            Dim pb1 As PictureBox = PictureBox1
            If pb1.Image IsNot Nothing Then
                '現在表示している画像をクリップボードにコピー
                Clipboard.SetDataObject(pb1.Image, True)
            End If

            pb1 = Nothing

            MessageBox.Show("クリックボードにコピーしました。")

        End If

    End Sub

    ''' <summary>
    ''' Same copy prompt as for PictureBox1, applied to the answer column.
    ''' </summary>
    Private Sub PictureBox3_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox3.MouseClick
        'ダイアログボックスが閉じる前のメッセージ
        Dim res As DialogResult =
        MessageBox.Show("クリックボードにコピーしますか？", "",
                    MessageBoxButtons.YesNo,
                    MessageBoxIcon.Information)

        'ダイアログボックスが閉じる前のメッセージに対してYesをクリックしたときの処理
        If res = DialogResult.Yes Then
            'Imageプロパティがnullの場合、例外が発生するため、
            '有効なImageかどうか調べる
            Dim pb1 As PictureBox = PictureBox3
            If pb1.Image IsNot Nothing Then
                '現在表示している画像をクリップボードにコピー
                Clipboard.SetDataObject(pb1.Image, True)
            End If

            pb1 = Nothing

            MessageBox.Show("クリックボードにコピーしました。")

        End If

    End Sub

    ''' <summary>
    ''' Closing this form also closes Form32 and Form33, which Button8 opens.
    ''' </summary>
    Private Sub Form31_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        Form32.Close()
        Form33.Close()
    End Sub

    ''' <summary>
    ''' Closes any open Form34 first, so Show brings up a newly created default instance.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Form34.Close()
        Form34.Show()


    End Sub

    ''' <summary>
    ''' Closes any open Form35 first, so Show brings up a newly created default instance.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click

        Form35.Close()
        Form35.Show()

    End Sub

End Class
