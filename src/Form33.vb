''' <summary>
''' シート3の答えの印刷フォーム: 開くと Form31 の canvas (1300×1935) に見出しと30問の答えを2列 ((1)–(15) と (16)–(30)) に描き、
''' 窓に合わせて表示し、既定のプリンターで1回印刷する。
''' </summary>
Public Class Form33
    ''' <summary>
    ''' Holds a copy of the finished page, because Form31's canvas is drawn over again later, and
    ''' PrintPage reads it after Load has filled it.
    ''' </summary>
    Dim page As Bitmap

    Private Sub Form33_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Form31 の gyou23 で描くため、g3 を gc に向け、太字なら fnt を fntn にして、描き終えたら戻す。
        Dim g3 As Graphics = Form31.g3
        Dim fnt As Font = Form31.fnt
        Form31.g3 = Form31.gc
        If Form31.RadioButton1.Checked Then Form31.fnt = Form31.fntn
        Form31.gc.FillRectangle(Brushes.White, 0, 0, 1300, 1935)
        Form31.gyou23(0, 0, Mid("１２３４５６７", Form31.monnum, 1) & ".　次の式を計算しなさい。", 20)
        For i = 1 To 30
            ' x is 50 for labels (1)–(9) and 36 from (10) on, where the label is one digit wider,
            ' plus 650 for the right column; y is 100 × row − 40, so (15) lands at (36, 1460) and
            ' (16) at (686, 60).
            Form31.gyou23(If(i > 9, 36, 50) + If(i > 15, 650, 0), 100 * ((i - 1) Mod 15 + 1) - 40, "(" & i.ToString & ") " & Form31.monkotas(i), 20)
        Next
        Form31.g3 = g3
        Form31.fnt = fnt
        page = New Bitmap(Form31.canvas)
        PictureBox1.Image = page
        PrintDocument1.Print()
    End Sub

    Private Sub PrintDocument1_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        e.Graphics.DrawImage(page, e.MarginBounds)
    End Sub
End Class
