''' <summary>
''' シート4の問題の印刷フォーム: 開くと Form41 の canvas (1300×1935) に見出しと30問の問題を2列 ((1)–(15) と (16)–(30)) に描き、
''' 窓に合わせて表示し、既定のプリンターで1回印刷する。
''' </summary>
Public Class Form42
    Dim page As Bitmap

    Private Sub Form42_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Form41 の gyou2 で描くため、g を gc に向け、太字なら fnt を fntn にして、描き終えたら戻す。
        Dim g As Graphics = Form41.g
        Dim fnt As Font = Form41.fnt
        Form41.g = Form41.gc
        If Form41.RadioButton1.Checked Then Form41.fnt = Form41.fntn
        Form41.gc.FillRectangle(Brushes.White, 0, 0, 1300, 1935)
        Form41.gyou2(0, 0, Mid("１２３４５６７", Form41.monnum, 1) & ".　次の式を計算しなさい。", 20)
        For i = 1 To 30
            Form41.gyou2(If(i > 9, 36, 50) + If(i > 15, 650, 0), 100 * ((i - 1) Mod 15 + 1) - 40, "(" & i.ToString & ") " & Form41.mondai(i), 20)
        Next
        Form41.g = g
        Form41.fnt = fnt
        page = New Bitmap(Form41.canvas)
        PictureBox1.Image = page
        PrintDocument1.Print()
    End Sub

    Private Sub PrintDocument1_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        e.Graphics.DrawImage(page, e.MarginBounds)
    End Sub
End Class
