''' <summary>
''' 問題11のシート。その問題セットはまだないため、Form114 のタイルが呼ぶ mon1 … mon7 は中身を持たない。
''' </summary>
Public Class Form111

    Public Sub mon1()
    End Sub

    Public Sub mon2()
    End Sub

    Public Sub mon3()
    End Sub

    Public Sub mon4()
    End Sub

    Public Sub mon5()
    End Sub

    Public Sub mon6()
    End Sub

    Public Sub mon7()
    End Sub
End Class
