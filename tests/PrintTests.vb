Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' 印刷実行: 問題と答えの印刷フォームのページ、プリンター (stubs/printer.sh の cups-pdf) に届いたページ、太字と細字。
''' </summary>
Public Class PrintTests

    ''' <summary>
    ''' Printed PDFs are looked for in the PDF folder under HOME.
    ''' </summary>
    Private Shared ReadOnly Spool As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")

    ''' <summary>CUPS の待ち行列が空になるまで待ち、~/PDF に since から後に書かれた PDF を返す。</summary>
    Private Function Printed(since As Date) As String()
        ' Polls lpstat -o up to 600 times, 100 ms apart, and stops once the queue list is empty;
        ' after the limit it reads the folder anyway.
        For i = 1 To 600
            Dim p = Process.Start(New ProcessStartInfo("lpstat", "-o") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim queue = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            If queue.Trim() = "" Then Exit For
            Threading.Thread.Sleep(100)
        Next
        If Not Directory.Exists(Spool) Then Return {}
        ' Only files written at or after since are counted, which leaves out PDFs from earlier
        ' tests.
        Return Directory.GetFiles(Spool, "*.pdf").Where(Function(pdf) File.GetLastWriteTimeUtc(pdf) >= since).ToArray()
    End Function

    Private Function Page(f As Form) As Bitmap
        Return New Bitmap(CType(f.Controls("PictureBox1"), PictureBox).Image)
    End Function

    <Theory>
    <InlineData(3)>
    <InlineData(4)>
    Sub PrintButtonPrintsAllProblemsAndAnswersBoldOrThin(n As Integer)
        ' Draining the queue first keeps earlier jobs from finishing after start and being counted
        ' here.
        Printed(Date.UtcNow)
        Dim start = Date.UtcNow
        Dim f = Sheet(n)
        ' Button3 builds set 3, so Button8 has problems and answers to print.
        Btn(f, "Button3").PerformClick()
        Btn(f, "Button8").PerformClick()
        Dim problems As Form = If(n = 3, CType(Forms.Form32, Form), Forms.Form42)
        Dim answers As Form = If(n = 3, CType(Forms.Form33, Form), Forms.Form43)
        ' (1), (15), (16) と (30) の場所に、ラベルの後の問題や答えが描かれている。
        For Each p In {Page(problems), Page(answers)}
            For Each xy In {New Point(50, 60), New Point(36, 1460), New Point(686, 60), New Point(686, 1460)}
                ' Each window starts 70 px right of the label position, past the label, so ink
                ' there means the problem or answer text itself was drawn.
                Assert.NotEqual(0, Ink(p, xy.X + 70, xy.Y, 150, 50))
            Next
        Next
        ' 画面には (1)–(5) の問題が残り、答えも描ける。
        Assert.NotEqual(0, Ink(CType(f.Controls("PictureBox1"), PictureBox).Image, 120, 460, 300, 50))
        Btn(f, "Button7").PerformClick()
        Assert.NotEqual(0, Ink(CType(f.Controls("PictureBox3"), PictureBox).Image, 0, 470, 195, 20))

        ' This page was drawn through the RadioButton1 branch; checking RadioButton2 and showing a
        ' fresh print form reruns Load without swapping in fntn.
        Dim bold = Page(problems)
        CType(f.Controls("RadioButton2"), RadioButton).Checked = True
        problems.Close()
        problems = If(n = 3, CType(Forms.Form32, Form), Forms.Form42)
        problems.Show()
        Dim thin = Page(problems)
        Assert.True(Ink(thin, 0, 0, 1300, 1935) < Ink(bold, 0, 0, 1300, 1935), "細字のページは太字より細い")

        Dim added = Printed(start)
        ' Three PDFs: problems and answers from Button8, plus the thin problem page that the
        ' reshown form's Load printed.
        Assert.Equal(3, added.Length)
        ' Each PDF holds exactly one page object; the lookahead skips /Type /Pages, the page tree.
        Assert.All(added, Sub(pdf) Assert.Single(Regex.Matches(File.ReadAllText(pdf), "/Type ?/Page(?!s)")))
    End Sub

    ''' <summary>選択印刷: 選んだ2つのセットが1つずつ問題と答えのページになってプリンターに届き、シートは最後のセットで終わる。</summary>
    <Theory>
    <InlineData(3)>
    <InlineData(4)>
    Sub SelectivePrintPrintsEachCheckedSet(n As Integer)
        Printed(Date.UtcNow)
        Dim start = Date.UtcNow
        Dim f As Object = Sheet(n)
        Btn(f, "Button10").PerformClick()
        Dim sel As Form = If(n = 3, CType(Forms.Form35, Form), Forms.Form45)
        CType(sel.Controls("CheckBox2"), CheckBox).Checked = True
        CType(sel.Controls("CheckBox5"), CheckBox).Checked = True
        Btn(sel, "Button1").PerformClick()
        ' Checked sets run in order, so the sheet ends on set 5.
        Assert.Equal(5, CInt(f.monnum))
        Dim added = Printed(start)
        ' Two sets, each with a problem page and an answer page, give 4 PDFs.
        Assert.Equal(4, added.Length)
        Assert.All(added, Sub(pdf) Assert.Single(Regex.Matches(File.ReadAllText(pdf), "/Type ?/Page(?!s)")))
    End Sub
End Class
