''' <summary>
''' シート4の選択印刷: チェックしたセットを D1 から D7 の順に Form41 の mon1 … mon7 で作り、そのたびに
''' シートの印刷実行と同じく問題と答えの印刷フォーム (Form42, Form43) を開いて印刷する。
''' </summary>
Public Class Form45

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim boxes() As CheckBox = {CheckBox1, CheckBox2, CheckBox3, CheckBox4, CheckBox5, CheckBox6, CheckBox7}
        If Array.TrueForAll(boxes, Function(c) Not c.Checked) Then
            MessageBox.Show("問題が選ばれていません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        For i = 1 To 7
            If boxes(i - 1).Checked Then
                Select Case i
                    Case 1 : Form41.mon1()
                    Case 2 : Form41.mon2()
                    Case 3 : Form41.mon3()
                    Case 4 : Form41.mon4()
                    Case 5 : Form41.mon5()
                    Case 6 : Form41.mon6()
                    Case 7 : Form41.mon7()
                End Select
                Form42.Close()
                Form42.Show()
                Form43.Close()
                Form43.Show()
            End If
        Next
    End Sub
End Class
