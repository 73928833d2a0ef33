''' <summary>
''' 起動、メニュー、シート3と4の問題セット、答え、シートを閉じたときの印刷フォーム、Form114 のタイル。
''' </summary>
Public Class SheetTests

    ''' <summary>テストから起動の部分を呼ぶ: MyApplication の作るメインフォーム。</summary>
    Private Class Start
        Inherits _1年計算2.My.MyApplication

        ''' <summary>
        ''' OnCreateMainForm is protected, so this subclass calls it and then returns the MainForm
        ''' it set.
        ''' </summary>
        Function MainFormMade() As Form
            OnCreateMainForm()
            Return MainForm
        End Function
    End Class

    <Fact>
    Sub StartShowsForm1AtTopLeft()
        Dim f = New Start().MainFormMade()
        Assert.IsType(Of _1年計算2.Form1)(f)
        f.Show()
        ' The position is read after Show, so it reflects where the form was actually placed.
        Assert.Equal(New Point(0, 0), f.Location)
    End Sub

    <Theory>
    <InlineData(3)>
    <InlineData(4)>
    Sub MenuButtonOpensAFreshSheet(n As Integer)
        Dim first = Sheet(n)
        Assert.True(first.Visible)
        Dim second = Sheet(n)
        ' The second menu click disposed the first sheet and opened a new default instance, so the
        ' two references differ.
        Assert.NotSame(first, second)
        Assert.True(first.IsDisposed)
        Assert.True(second.Visible)
    End Sub

    ''' <summary>
    ''' 各セットのボタン (C1–C6 は Button1–6、C7 は Button11; D も同じ) を何度も押す: 30の異なる空でない問題、
    ''' monnum、そしてどの答えも問題の正確な値に等しく既約であること。
    ''' </summary>
    <Theory>
    <InlineData(3)>
    <InlineData(4)>
    Sub EverySetGives30ProblemsWithExactReducedAnswers(n As Integer)
        Dim f As Object = Sheet(n)
        Dim names = {"Button1", "Button2", "Button3", "Button4", "Button5", "Button6", "Button11"}
        ' Every set is rebuilt twenty times, so the checks run over many generated problems rather
        ' than one draw.
        For round = 1 To 20
            For m = 1 To 7
                Btn(f, names(m - 1)).PerformClick()
                Assert.Equal(m, CInt(f.monnum))
                ' mondai is indexed from 1, so Skip(1).Take(30) takes entries 1–30, and Distinct
                ' then requires all 30 to differ.
                Dim mondai = CType(f.mondai, String()).Skip(1).Take(30).ToArray()
                Assert.Equal(30, mondai.Distinct().Count())
                For i = 1 To 30
                    Dim dai As String = f.mondai(i), kota As String = f.monkotas(i)
                    Assert.False(String.IsNullOrEmpty(dai), $"set {m}, ({i}) has no problem")
                    ' Both sides become reduced fractions with positive denominators, so equal
                    ' values compare element by element: 2.5 and #5/2# both give {5, 2}.
                    Assert.Equal(Value(dai), Value(kota))
                    Assert.True(Reduced(kota), $"set {m}: {dai} = {kota} is not in lowest terms")
                Next
            Next
        Next
        ' Siki38 は今どのセットからも呼ばれないが、同じ規則で答えを作る。
        If n = 3 Then
            ' Each call fills dai and kota anew, and 500 calls cover many of its outcomes.
            For i = 1 To 500
                f.Siki38()
                Assert.Equal(Value(f.dai), Value(f.kota))
                Assert.True(Reduced(f.kota), $"Siki38: {f.dai} = {f.kota} is not in lowest terms")
            Next
        End If
    End Sub

    ''' <summary>答えの欄: 問題 i のラベルは y = 100i-80、答えは y = 100i-40。セットの前はラベルだけが答えの高さに描かれる。</summary>
    <Theory>
    <InlineData(3)>
    <InlineData(4)>
    Sub AnswerButtonDrawsTheFiveAnswers(n As Integer)
        Dim f = Sheet(n)
        Dim panel = CType(f.Controls("PictureBox3"), PictureBox)
        Btn(f, "Button7").PerformClick()
        ' For i = 1 the windows are rows 25–49, just below the label start at 20, and rows 70–89,
        ' just below the answer start at 60; before a set the label sits at answer height, so only
        ' the second has ink.
        Assert.Equal(0, Ink(panel.Image, 0, 25, 195, 25))
        Assert.NotEqual(0, Ink(panel.Image, 0, 70, 195, 20))
        Btn(f, "Button3").PerformClick()
        Btn(f, "Button7").PerformClick()
        For i = 1 To 5
            Assert.NotEqual(0, Ink(panel.Image, 0, 100 * i - 75, 195, 25))
            Assert.NotEqual(0, Ink(panel.Image, 0, 100 * i - 30, 195, 20))
        Next
    End Sub

    <Theory>
    <InlineData(3)>
    <InlineData(4)>
    Sub ClosingASheetClosesItsPrintForms(n As Integer)
        Dim f = Sheet(n)
        Btn(f, "Button1").PerformClick()
        Btn(f, "Button8").PerformClick()
        Dim printForms = If(n = 3, New Form() {Forms.Form32, Forms.Form33}, New Form() {Forms.Form42, Forms.Form43})
        ' Visibility is checked first, so the dispose check shows that closing the sheet took down
        ' forms that were actually open.
        Assert.All(printForms, Sub(p) Assert.True(p.Visible))
        f.Close()
        Assert.All(printForms, Sub(p) Assert.True(p.IsDisposed))
    End Sub

    ''' <summary>例問表示 (Button9) の例のシートのタイルが、そのセットを描いた新しいシートを開く。</summary>
    <Theory>
    <InlineData(3)>
    <InlineData(4)>
    Sub ExampleTileOpensAFreshSheetWithThatSet(n As Integer)
        Dim f = Sheet(n)
        Btn(f, "Button9").PerformClick()
        Dim example As Form = If(n = 3, CType(Forms.Form34, Form), Forms.Form44)
        Assert.True(example.Visible)
        ' The third tile selects set 3, so the new sheet's monnum must be 3.
        Click(example.Controls("PictureBox3"))
        Dim opened As Object = If(n = 3, CType(Forms.Form31, Form), Forms.Form41)
        ' The tile closed the sheet's default instance and showed a new one, so the reference read
        ' now differs from f.
        Assert.NotSame(f, opened)
        Assert.True(opened.Visible)
        Assert.Equal(3, CInt(opened.monnum))
        Assert.All(CType(opened.mondai, String()).Skip(1).Take(30), Sub(dai) Assert.False(String.IsNullOrEmpty(dai)))
    End Sub

    <Fact>
    Sub Form114TilesOpenForm111AndTheLastOpensForm115()
        Forms.Form114.Show()
        Dim before = Forms.Form111
        before.Show()
        Click(Forms.Form114.PictureBox1)
        ' before was already shown, so a different Form111 here means the tile replaced a live
        ' instance instead of reshowing it.
        Assert.NotSame(before, Forms.Form111)
        Assert.True(Forms.Form111.Visible)
        Click(Forms.Form114.PictureBox7)
        Assert.True(Forms.Form115.Visible)
    End Sub
End Class
