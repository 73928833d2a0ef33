''' <summary>
''' Acts as a tile menu: PictureBox1 to PictureBox6 and PictureBox8 each replace the Form31 default
''' instance with a new one, show it and call one of mon1 to mon7 on it. PictureBox7 reopens Form35
''' instead.
''' </summary>
Public Class Form34

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' Closing the Form31 default instance disposes it, so the next Form31 reference builds a
        ' fresh form for Show.
        Form31.Close()
        Form31.Show()
        ' The set method is called after Show, so it acts on the same new instance that is now on
        ' screen.
        Form31.mon1()
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        Form31.Close()
        Form31.Show()
        Form31.mon2()
    End Sub

    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        Form31.Close()
        Form31.Show()
        Form31.mon3()
    End Sub

    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        Form31.Close()
        Form31.Show()
        Form31.mon4()
    End Sub

    Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox5.Click
        Form31.Close()
        Form31.Show()
        Form31.mon5()
    End Sub

    Private Sub PictureBox6_Click(sender As Object, e As EventArgs) Handles PictureBox6.Click
        Form31.Close()
        Form31.Show()
        Form31.mon6()
    End Sub

    Private Sub PictureBox7_Click(sender As Object, e As EventArgs) Handles PictureBox7.Click
        ' This tile opens Form35 and selects no set.
        Form35.Close()
        ' Closing first means this Show also gets a fresh Form35 default instance, as with Form31.
        Form35.Show()

    End Sub

    Private Sub PictureBox8_Click(sender As Object, e As EventArgs) Handles PictureBox8.Click
        Form31.Close()
        Form31.Show()
        ' Tile 8 calls mon7 because tile 7 goes to Form35, so tile and set numbers differ here.
        Form31.mon7()
    End Sub
End Class
