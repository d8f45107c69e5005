Imports Word = Microsoft.Office.Interop.Word

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class RibbonTests

    ''' <summary>
    ''' Opens a document of these lines in the stand-in Word and loads the add-in as Word does, with
    ''' APPDATA at an INI that the maker's program could have written.
    ''' </summary>
    Friend Shared Function Open(ParamArray lines As String()) As Word.Document
        ' Each call gets its own temp folder, so one test's INI and document never reach another
        ' test. APPDATA is set for the whole process, and the assembly attribute above runs the
        ' tests one at a time.
        Dim dir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Path.Combine(dir, "ixmedex"))
        File.WriteAllLines(Path.Combine(dir, "ixmedex", "ixmedex.ini"), {"[ixmedex]", "fwjg=测试机关", "[测试机关]",
            "xbszt=方正小标宋简体", "stzt=Arial", "htzt=黑体", "ktzt=楷体_GB2312", "fszt=仿宋_GB2312", "btpoint=30"})
        ' This is set before the document is opened and the add-in loaded, so anything the add-in
        ' reads under APPDATA finds the INI written above.
        Environment.SetEnvironmentVariable("APPDATA", dir)
        File.WriteAllLines(Path.Combine(dir, "doc.txt"), lines)
        Host.Open(Path.Combine(dir, "doc.txt"))
        ' Host.LoadAddIn takes the first AddInBase subclass it finds in the assembly that holds
        ' ThisAddIn, creates it and raises its ribbons' Load.
        Host.LoadAddIn(GetType(ThisAddIn).Assembly.Location)
        Return Host.Running.ActiveDocument
    End Function

    <Fact>
    Public Sub LoadBuildsTheTabAndAttachesToTheRunningWord()
        Dim doc = Open("正文")
        Assert.Equal("公文助手", Host.Ribbons.Single().Tabs.Single().Label)
        Host.Act("增大行距")
        ' A new paragraph has 12 points of line spacing, so one click gives 13.
        Assert.Equal(13.0F, doc.Paragraphs(1).Format.LineSpacing)
    End Sub

    <Theory>
    <InlineData("公文制作")>
    <InlineData("二维条码")>
    Public Sub AMakersProgramThatCannotStartIsIgnored(label As String)
        ' The test passes as long as clicking the button throws nothing.
        Open("正文")
        Host.Act(label)
    End Sub

    <Theory>
    <InlineData("设大标题", "方正小标宋简体", 22.0F, 30.0F)>
    <InlineData("一级标题", "黑体", 16.0F, 12.0F)>
    <InlineData("二级标题", "楷体_GB2312", 16.0F, 12.0F)>
    <InlineData("正文字体", "仿宋_GB2312", 16.0F, 12.0F)>
    Public Sub FontButtonsTakeTheFontsOfTheIni(label As String, farEast As String, size As Single, spacing As Single)
        Dim doc = Open("标题")
        Host.Act("增大行距")
        Host.Act(label)
        With doc.Paragraphs(1)
            ' Arial comes from stzt in the INI for the three Latin names, and the far-east font
            ' depends on the button.
            Assert.Equal({"Arial", farEast, "Arial", "Arial"}, {.Range.Font.Name, .Range.Font.NameFarEast, .Range.Font.NameAscii, .Range.Font.NameOther})
            Assert.Equal(size, .Range.Font.Size)
            ' The 增大行距 click above first makes the spacing 13; each button then sets its own
            ' value, 30 for 设大标题 (btpoint) and 12 for the others.
            Assert.Equal(spacing, .Format.LineSpacing)
        End With
    End Sub

    <Theory>
    <InlineData("设大标题", 19.0F)>
    <InlineData("正文字体", 15.6F)>
    Public Sub OneLineSpacingFollowsTheSizeOfTheParagraphBefore(before As String, spacing As Single)
        Dim doc = Open("标题", "正文")
        Host.Act(before)
        ' The first button acted on paragraph 1, where the cursor starts at 0. This moves the
        ' cursor to paragraph 2, whose spacing is expected to follow paragraph 1's size.
        Host.Act("2")
        Host.Act("设为一行")
        Assert.Equal(Word.WdLineSpacing.wdLineSpaceExactly, doc.Paragraphs(2).Format.LineSpacingRule)
        Assert.Equal(spacing, doc.Paragraphs(2).Format.LineSpacing)
    End Sub

    <Fact>
    Public Sub LineSpacingGrowsAndShrinksByOnePoint()
        Dim doc = Open("标题")
        Host.Act("设大标题")
        Host.Act("增大行距")
        ' 设大标题 sets 30 points; one 增大行距 gives 31, and two 减小行距 then give 29.
        Assert.Equal(31.0F, doc.Paragraphs(1).Format.LineSpacing)
        Host.Act("减小行距")
        Host.Act("减小行距")
        Assert.Equal(29.0F, doc.Paragraphs(1).Format.LineSpacing)
    End Sub

    <Fact>
    Public Sub WriteIniThenGetIni()
        Open("正文")
        Dim ribbon As Ribbon1 = Host.Ribbons.Single()
        Dim file = Environ("APPDATA") & "\written.ini"
        ' A nonzero return means the write succeeded. The second write uses "key" and the read
        ' uses "KEY", so the test expects keys and section names to match whatever their case.
        Assert.NotEqual(0L, ribbon.WriteINI("机关", "Key", "一", file))
        ribbon.WriteINI("机关", "key", "二", file)
        ribbon.WriteINI("ixmedex", "fwjg", "机关", file)
        Assert.Equal("二", ribbon.GetINI("机关", "KEY", "x", file))
        Assert.Equal("机关", ribbon.GetINI("IXMEDEX", "fwjg", "x", file))
        Assert.Equal("x", ribbon.GetINI("机关", "missing", "x", file))
    End Sub

    <Fact>
    Public Sub RedLetterheadHidesAndShowsAgain()
        Dim doc = Open("红头", "正文")
        Host.Act("red")
        Host.Act("隐藏/显示红色版头")
        ' The cursor stays at 0, so only paragraph 1 turned red. Hidden reads -1, Word's True, for
        ' it, and 0 for paragraph 2.
        Assert.Equal({-1, 0}, {doc.Paragraphs(1).Range.Font.Hidden, doc.Paragraphs(2).Range.Font.Hidden})
        Host.Act("隐藏/显示红色版头")
        Assert.Equal(0, doc.Paragraphs(1).Range.Font.Hidden)
    End Sub

    <Fact>
    Public Sub LandscapePageIsASectionOfItsOwnAtTheCursor()
        Dim doc = Open("一", "二")
        Host.Act("2")
        Host.Act("插入横排页面")
        ' The cursor stood at offset 2, the start of "二". The button leaves a landscape section
        ' between two portrait ones.
        Assert.Equal({"wdOrientPortrait", "wdOrientLandscape", "wdOrientPortrait"}, doc.Sections.Select(Function(s) s.PageSetup.Orientation.ToString()))
        Assert.Equal("二" & vbCr, doc.Paragraphs(4).Range.Text)
        ' "二" has become paragraph 4, so two paragraphs now stand before it, and it sits in
        ' section 3.
        Assert.Equal(3, doc.Paragraphs(4).Range.Sections(1).Index)
    End Sub

    <Fact>
    Public Sub PageNumberOfTheCurrentPageHides()
        Dim doc = Open("一", "二")
        Host.Act("2")
        Host.Act("插入横排页面")
        Host.Act("4")
        ' Paragraph 4 is in section 3, so only the third footer is expected to turn hidden.
        Host.Act("隐藏/显示当前页码")
        Assert.Equal({0, 0, -1}, doc.Sections.Select(Function(s) s.Footers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).Range.Font.Hidden))
    End Sub

    <Fact>
    Public Sub GuideLinesAreAddedAlongTheTextAreaThenDeleted()
        Dim doc = Open("正文")
        Host.Act("添加/删除定位线")
        ' These are the stub's page defaults traced: left 90 and top 72, right 595.3 - 90 = 505.3,
        ' and bottom 841.9 - 72 = 769.9.
        Assert.Equal({"定位线1: line (90, 72) to (505.3, 72)", "定位线2: line (505.3, 72) to (505.3, 769.9)",
                      "定位线3: line (90, 769.9) to (505.3, 769.9)", "定位线4: line (90, 72) to (90, 769.9)"},
                     doc.Shapes.Select(Function(s) s.ToString()))
        Host.Act("添加/删除定位线")
        Assert.Equal(0, doc.Shapes.Count)
    End Sub

    <Fact>
    Public Sub HeaderLineIsRemovedInEverySection()
        Dim doc = Open("一", "二")
        Host.Act("2")
        Host.Act("插入横排页面")
        Host.Act("删除页眉横线")
        ' The stub gives each new section's header a single bottom border, so all three sections
        ' start with a line that the button must clear.
        Assert.All(doc.Sections, Sub(s) Assert.Equal(Word.WdLineStyle.wdLineStyleNone,
            s.Headers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).Range.ParagraphFormat.Borders(Word.WdBorderType.wdBorderBottom).LineStyle))
    End Sub
End Class
