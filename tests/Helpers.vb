Imports System.Numerics
Imports System.Reflection
Imports System.Text.RegularExpressions

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' テストの道具: プログラムの既定のフォーム、クリック、描かれた画素、問題の式の正確な値。
''' </summary>
Friend Module Helpers

    ''' <summary>
    ''' My.Forms of the program under test; each property returns that form's default instance and
    ''' builds a new one once the old one is disposed.
    ''' </summary>
    Friend ReadOnly Property Forms As _1年計算2.My.MyProject.MyForms
        Get
            Return _1年計算2.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>メニューのボタン3または4で開いたシート。</summary>
    Friend Function Sheet(n As Integer) As Form
        Forms.Form1.Show()
        CType(Forms.Form1.Controls("Button" & n), Button).PerformClick()
        ' The form is read after the click, so it is the instance that the click opened, not an
        ' earlier one.
        Return If(n = 3, CType(Forms.Form31, Form), Forms.Form41)
    End Function

    Friend Function Btn(f As Form, name As String) As Button
        Return CType(f.Controls(name), Button)
    End Function

    ''' <summary>PictureBox のように PerformClick のないコントロールをクリックする。</summary>
    Friend Sub Click(c As Control)
        ' OnClick is protected, so reflection invokes it to raise Click the way a user click
        ' would.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>画像の長方形の中の白でない画素の数。</summary>
    Friend Function Ink(img As Image, x As Integer, y As Integer, w As Integer, h As Integer) As Integer
        ' Scans columns x to x+w−1 and rows y to y+h−1; any grey antialiased pixel counts as ink,
        ' and a rectangle outside the image makes GetPixel throw.
        Dim b As New Bitmap(img), n As Integer
        For i = x To x + w - 1
            For j = y To y + h - 1
                If b.GetPixel(i, j).ToArgb() <> Color.White.ToArgb() Then n += 1
            Next
        Next
        Return n
    End Function

    ''' <summary>
    ''' 問題の式の値を分子と分母で返す。符号付きの整数と小数、+ - × ÷、( ) と Í…Ì の括弧、#n/d# の分数を読む。
    ''' </summary>
    Friend Function Value(st As String) As BigInteger()
        Dim p As Integer = 0
        Dim v = Expr(st, p)
        ' Expr handles + and −, Term handles × and ÷ so they bind tighter, and Factor handles
        ' signs, brackets and numbers; leftover text means the parse stopped early.
        Assert.True(p = st.Length, "読めない式: " & st)
        Return v
    End Function

    ''' <summary>答えの #n/d# がどれも既約であること。</summary>
    Friend Function Reduced(kota As String) As Boolean
        For Each m As Match In Regex.Matches(kota, "#(\d+)/(\d+)#")
            ' A fraction such as #2/4# has gcd 2 and fails; text outside the # marks is not
            ' checked.
            If BigInteger.GreatestCommonDivisor(BigInteger.Parse(m.Groups(1).Value), BigInteger.Parse(m.Groups(2).Value)) <> 1 Then Return False
        Next
        Return True
    End Function

    Private Function Q(n As BigInteger, d As BigInteger) As BigInteger()
        ' Multiplying by the sign of d keeps the denominator positive: Q(6, −4) takes g = −2 and
        ' returns {−3, 2}.
        Dim g = BigInteger.GreatestCommonDivisor(n, d) * d.Sign
        Return {n / g, d / g}
    End Function

    Private Function Expr(st As String, ByRef p As Integer) As BigInteger()
        Dim v = Term(st, p)
        While p < st.Length AndAlso "+-".Contains(st(p))
            Dim op = st(p)
            p += 1
            Dim w = Term(st, p)
            ' a/b ± c/d becomes (a·d ± c·b)/(b·d), then Q reduces it; equal-rank operators fold
            ' left, so 1−2+3 is (1−2)+3 = 2.
            v = Q(v(0) * w(1) + If(op = "+"c, 1, -1) * w(0) * v(1), v(1) * w(1))
        End While
        Return v
    End Function

    Private Function Term(st As String, ByRef p As Integer) As BigInteger()
        Dim v = Factor(st, p)
        While p < st.Length AndAlso "×÷".Contains(st(p))
            Dim op = st(p)
            p += 1
            Dim w = Factor(st, p)
            ' ÷ multiplies by the inverse: 1/2 ÷ 3/4 gives Q(4, 6), which is 2/3.
            v = If(op = "×"c, Q(v(0) * w(0), v(1) * w(1)), Q(v(0) * w(1), v(1) * w(0)))
        End While
        Return v
    End Function

    Private Function Factor(st As String, ByRef p As Integer) As BigInteger()
        Dim c = st(p)
        If c = "+"c OrElse c = "-"c Then
            p += 1
            Dim v = Factor(st, p)
            Return {If(c = "-"c, -v(0), v(0)), v(1)}
        ElseIf c = "("c OrElse c = "Í"c Then
            p += 1
            Dim v = Expr(st, p)
            ' The closing mark must match the opener, ')' for '(' and 'Ì' for 'Í'.
            Assert.Equal(If(c = "("c, ")"c, "Ì"c), st(p))
            p += 1
            Return v
        End If
        Dim m = Regex.Match(st.Substring(p), "^(?:#(\d+)/(\d+)#|(\d+)(?:\.(\d+))?)")
        Assert.True(m.Success, "読めない式: " & st)
        p += m.Length
        If m.Groups(1).Success Then Return Q(BigInteger.Parse(m.Groups(1).Value), BigInteger.Parse(m.Groups(2).Value))
        ' A decimal drops its point and divides by 10 to the power of its fraction digits: 2.25
        ' reads as 225/100 and reduces to 9/4.
        Return Q(BigInteger.Parse(m.Groups(3).Value & m.Groups(4).Value), BigInteger.Pow(10, m.Groups(4).Length))
    End Function
End Module
