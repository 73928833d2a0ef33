''' <summary>
''' シート3の選択印刷: チェックしたセットを C1 から C7 の順に Form31 の mon1 … mon7 で作り、そのたびに
''' シートの印刷実行と同じく問題と答えの印刷フォーム (Form32, Form33) を開いて印刷する。
''' </summary>
Public Class Form35

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim boxes() As CheckBox = {CheckBox1, CheckBox2, CheckBox3, CheckBox4, CheckBox5, CheckBox6, CheckBox7}
        If Array.TrueForAll(boxes, Function(c) Not c.Checked) Then
            MessageBox.Show("問題が選ばれていません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        For i = 1 To 7
            If boxes(i - 1).Checked Then
                Select Case i
                    Case 1 : Form31.mon1()
                    Case 2 : Form31.mon2()
                    Case 3 : Form31.mon3()
                    Case 4 : Form31.mon4()
                    Case 5 : Form31.mon5()
                    Case 6 : Form31.mon6()
                    Case 7 : Form31.mon7()
                End Select
                Form32.Close()
                Form32.Show()
                Form33.Close()
                Form33.Show()
            End If
        Next
    End Sub
End Class
