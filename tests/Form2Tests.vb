Public Class Form2Tests

    ''' <summary>Opens the 编号打印 dialog on a document, acts on it and returns what was printed.</summary>
    Private Shared Function Dialog(ByVal doc As String, ParamArray args As String()) As String
        Dim printed As New StringWriter
        Dim out = Console.Out
        ' Print jobs are written to the console, so capturing it yields them; Finally restores it
        ' even if an Act throws.
        Console.SetOut(printed)
        Try
            RibbonTests.Open(doc)
            ' While this form is open, Host.Act sends every later argument to its controls instead
            ' of the document.
            Host.Act("编号打印")
            For Each arg In args
                Host.Act(arg)
            Next
        Finally
            Console.SetOut(out)
        End Try
        Return printed.ToString()
    End Function

    <Fact>
    Public Sub NumberOnlyWritesTheFirstNumberAndPrintsNothing()
        Assert.Equal("", Dialog("正文", "Combo1=No.", "Button1", "Button3"))
        Dim doc = Host.Running.ActiveDocument
        Assert.Equal("No.000001正文" & vbCr, doc.Paragraphs(1).Range.Text)
        Assert.Equal(Microsoft.Office.Interop.Word.WdColor.wdColorBlack, doc.Paragraphs(1).Range.Font.Color)
    End Sub

    <Fact>
    Public Sub PrintingGivesEachCopyTheNextNumber()
        Dim printed = Dialog("正文", "Combo1=No.", "Combo2=000009", "Text2=3", "Option5", "Option3", "Text1=1,3", "Button2", "Button3")
        ' Removing empty entries leaves one element per print job.
        Dim jobs = printed.Split({"print job: "}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(3, jobs.Length)
        For i = 0 To 2
            Assert.StartsWith("pages 1,3", jobs(i))
            ' Copy i should carry number 9+i; for i = 2 that is No.000011.
            Assert.Contains("wdColorRed hidden 0, wdLineSpaceSingle 12pt: No.0000" & (9 + i).ToString("00") & "正文", jobs(i))
        Next
    End Sub

    <Fact>
    Public Sub InputRulesAndCancel()
        Dialog("正文")
        Dim form = Application.OpenForms(0)
        Dim box = Function(name As String) form.Controls.Find(name, True)(0)
        ' Both an empty entry and 20000 should leave Text2 at its previous value, 1.
        Host.Act("Text2=")
        Assert.Equal("1", box("Text2").Text)
        Host.Act("Text2=20000")
        Assert.Equal("1", box("Text2").Text)
        Host.Act("Option3")
        Assert.True(box("Text1").Enabled)
        Host.Act("Option1")
        Assert.False(box("Text1").Enabled)
        Host.Act("Button3")
        Assert.Equal(0, Application.OpenForms.Count)
    End Sub
End Class
