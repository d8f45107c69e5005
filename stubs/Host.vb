' Stand-in for Word itself: it opens a text file as the document (one paragraph a line), loads the
' add-in as Word's Office runtime would, and then, argument by argument, puts the cursor at the
' start of paragraph N (a number), colours the cursor's paragraph red (red), or clicks the ribbon
' button of that label. While a click has left a form open, the arguments go to that form: Name=text
' types into the control Name, a bare Name clicks it. At the end, a form still open runs until it is
' closed, and the document is printed.
Imports Microsoft.Office.Tools.Ribbon
Imports Word = Microsoft.Office.Interop.Word

Public Module Host
    Public ReadOnly Ribbons As New List(Of RibbonBase)
    ''' <summary>This Word, which hands itself to the add-in that it loads.</summary>
    Public ReadOnly Running As New Word.Application

    ''' <summary>Word.exe ADDIN.dll DOCUMENT.txt [N | red | label | Name=text | Name] ...</summary>
    Public Sub Main(ByVal args As String())
        Open(args(1))
        LoadAddIn(args(0))
        For Each arg In args.Skip(2)
            Act(arg)
        Next
        For Each form In Application.OpenForms.Cast(Of Form).ToList()
            Application.Run(form)
        Next
        Console.Write(Describe())
    End Sub

    Public Sub Open(ByVal FileName As String)
        Running.Document = New Word.Document(IO.File.ReadAllLines(FileName))
    End Sub

    ''' <summary>Creates the add-in's entry class with the runtime's factory and this Word, takes its ribbons and raises their Load.</summary>
    Public Sub LoadAddIn(ByVal FileName As String)
        Dim entry = Assembly.LoadFrom(FileName).GetTypes().First(Function(t) t.IsSubclassOf(GetType(Microsoft.Office.Tools.AddInBase)))
        Dim addIn As Microsoft.Office.Tools.AddInBase = Activator.CreateInstance(entry, New Microsoft.Office.Tools.Word.ApplicationFactory, Running)
        Ribbons.Clear()
        Ribbons.AddRange(addIn.Ribbons())
        For Each ribbon In Ribbons
            ribbon.OnLoad()
        Next
    End Sub

    Public Sub Act(ByVal Arg As String)
        Dim doc = Running.Document
        If Application.OpenForms.Count > 0 Then
            Dim parts = Arg.Split({"="c}, 2)
            Dim control As Object = Application.OpenForms(Application.OpenForms.Count - 1).Controls.Find(parts(0), True)(0)
            If parts.Length = 2 Then control.Text = parts(1) Else control.PerformClick()
        ElseIf IsNumeric(Arg) Then
            doc.Selection.Start = doc.Paragraphs(CInt(Arg)).Start
        ElseIf Arg = "red" Then
            doc.Selection.Font.Color = Word.WdColor.wdColorRed
        Else
            Ribbons.SelectMany(Function(r) r.Tabs).SelectMany(Function(t) t.Groups).SelectMany(Function(g) g.Items).First(Function(b) b.Label = Arg).PerformClick()
        End If
    End Sub

    ''' <summary>Each section's orientation, header line and footer; each paragraph; the shapes.</summary>
    Public Function Describe() As String
        Dim text As New Text.StringBuilder
        Dim doc = Running.Document
        For Each sec In doc.SectionList
            text.AppendFormat("section {0}: {1}, header line {2}, footer {3}", sec.Index, sec.PageSetup.Orientation,
                              sec.Header.Range.ParagraphFormat.Borders(Word.WdBorderType.wdBorderBottom).LineStyle,
                              If(sec.Footer.Range.Font.Hidden = 0, "shown", "hidden")).AppendLine()
            For Each p In doc.Story.Where(Function(q) q.Section Is sec)
                text.AppendLine("  " & p.ToString())
            Next
        Next
        For Each shape In doc.Shapes
            text.AppendLine("shape " & shape.ToString())
        Next
        Return text.ToString()
    End Function
End Module
