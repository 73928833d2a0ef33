''' <summary>
''' シート4の選択印刷: チェックしたセットを D1 から D7 の順に、シートの印刷実行 (Form41.Button8_Click) で作って
''' 問題と答えを印刷する。
''' </summary>
Public Class Form45

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim boxes() As CheckBox = {CheckBox1, CheckBox2, CheckBox3, CheckBox4, CheckBox5, CheckBox6, CheckBox7}
        If Array.TrueForAll(boxes, Function(c) Not c.Checked) Then
            MessageBox.Show("問題が選ばれていません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        For i = 1 To 7
            ' Sets run in checkbox order, so with several boxes checked monnum ends on the highest
            ' checked set.
            If boxes(i - 1).Checked Then
                ' 印刷実行は monnum のセットを作り直し、印刷フォームを開く。
                Form41.monnum = i
                ' The handler is called directly, so one set's rebuild and printing finish before
                ' monnum moves to the next checked box.
                Form41.Button8_Click(Button1, e)
            End If
        Next
    End Sub
End Class
