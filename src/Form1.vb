''' <summary>
''' Acts as a launcher: twelve buttons each reopen one matching form, a thirteenth reopens twelve
''' other forms at once, and loading pins this window to the screen's top-left corner. Every open
''' uses the same close-then-show pair, so clicking for a form that is already open gives a fresh
''' copy rather than just bringing the old one forward.
''' </summary>
Public Class Form1

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Close comes first because, for a VB default form instance, Close disposes the open form
        ' and the next Show builds a new one, so its fields and controls start over. On a form not
        ' yet shown, Close has no visible effect.
        Form11.Close()
        Form11.Show()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Form21.Close()
        Form21.Show()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Form31.Close()
        Form31.Show()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Form41.Close()
        Form41.Show()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Form51.Close()
        Form51.Show()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Form61.Close()
        Form61.Show()
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Form71.Close()
        Form71.Show()
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Form81.Close()
        Form81.Show()
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Form91.Close()
        Form91.Show()
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Form101.Close()
        Form101.Show()
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Form111.Close()
        Form111.Show()
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        Form121.Close()
        Form121.Show()
    End Sub

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        ' Forms reopen from Form124 down to Form14, and each Show activates its form, so Form14,
        ' shown last, normally ends up in front.
        Form124.Close()
        Form124.Show()
        Form114.Close()
        Form114.Show()
        Form104.Close()
        Form104.Show()
        Form94.Close()
        Form94.Show()
        Form84.Close()
        Form84.Show()
        Form74.Close()
        Form74.Show()
        Form64.Close()
        Form64.Show()
        Form54.Close()
        Form54.Show()
        Form44.Close()
        Form44.Show()
        Form34.Close()
        Form34.Show()
        Form24.Close()
        Form24.Show()
        Form14.Close()
        Form14.Show()
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Left and Top are screen coordinates for this top-level form, so 0,0 puts it in the
        ' screen's upper-left corner.
        Me.Left = 0
        Me.Top = 0
    End Sub
End Class
