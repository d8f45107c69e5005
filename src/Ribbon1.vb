' A Word ribbon whose buttons format the active document or the current selection, launch two
' external programs and open an input form. Every handler goes through the wordApp field, which
' the Load handler fills, so the buttons depend on Load having run first. The four font buttons
' call GetINI twice over. The first call reads a value that names an INI section, and the later
' calls read font names and a line spacing from that section. Most handlers jump to an end label
' on any error, so a failure ends the click with no message. Button3 shows a message instead, and
' Buttons 13 and 14 have no error handler.
Imports Word = Microsoft.Office.Interop.Word

Partial Public Class Ribbon1

    ''' <summary>
    ''' Shared by every handler. It is Nothing until Ribbon1_Load sets it.
    ''' </summary>
    Dim wordApp As Word.Application

    'INI
    Private Declare Function GetPrivateProfileString Lib "kernel32" _
    Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, _
    ByVal lpKeyName As String, ByVal lpDefault As String, _
    ByVal lpReturnedString As String, ByVal nSize As Int32, _
    ByVal lpFileName As String) As Int32
    ''' <summary>
    ''' Both declarations use the ANSI entry points, so section names, keys and values pass through
    ''' the system code page.
    ''' </summary>
    Private Declare Function WritePrivateProfileString Lib "kernel32" _
    Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, _
    ByVal lpKeyName As String, ByVal lpString As String, _
    ByVal lpFileName As String) As Int32

    ''' <summary>
    ''' The Windows API copies the value, or lpDefault if the key is missing, into a fixed buffer
    ''' and ends it with a null character. The result is the text before the first null. For
    ''' example, with the value abc the buffer starts "abc" followed by a null, InStr returns 4, and
    ''' Left keeps 3 characters. Values longer than 255 characters come back cut short.
    ''' </summary>
    Function GetINI(ByVal Section As String, ByVal AppName As String, ByVal lpDefault As String, ByVal FileName As String) As String
        Dim lpReturnedString As String
        lpReturnedString = ""
        ' LSet pads the empty string to 256 spaces, giving the API a buffer to write into. The
        ' length of that buffer is passed as nSize.
        lpReturnedString = LSet(lpReturnedString, 256)
        GetPrivateProfileString(Section, AppName, lpDefault, lpReturnedString, Len(lpReturnedString), FileName)
        GetINI = Left(lpReturnedString, InStr(lpReturnedString, Chr(0)) - 1)
    End Function

    ''' <summary>
    ''' Stores lpDefault as the value of key AppName in Section, creating the file or section if
    ''' needed. It returns the API's result, which is nonzero on success.
    ''' </summary>
    Function WriteINI(ByVal Section As String, ByVal AppName As String, ByVal lpDefault As String, ByVal FileName As String) As Long
        WriteINI = WritePrivateProfileString(Section, AppName, lpDefault, FileName)
    End Function

    ''' <summary>
    ''' Selection.GoTo moves the cursor to the start of the given page, so calling this also moves
    ''' the user's selection. It returns the index of the section that holds that page start. For
    ''' example, if page 3 begins inside section 2, it returns 2.
    ''' </summary>
    Private Function SectionNumber(ByVal PageNumber As Long) As Long
        Dim PageRange As Word.Range
        With wordApp.ActiveWindow.Selection
            PageRange = .GoTo(What:=Word.WdGoToItem.wdGoToPage, Which:=Word.WdGoToDirection.wdGoToFirst, Count:=PageNumber)
        End With
        With PageRange
            SectionNumber = .Sections(1).Index
        End With
    End Function

    Private Sub Ribbon1_Load(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonUIEventArgs) Handles MyBase.Load
        ' This is the Word that loaded the add-in; every handler acts on its selection.
        wordApp = Globals.ThisAddIn.Application
    End Sub

    ''' <summary>
    ''' If Shell fails, for example because the program file is absent, control goes to fin and the
    ''' user sees nothing.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button1.Click
        On Error GoTo fin
        Shell("C:\Program Files\Common Files\ixmedex\ixmedex.exe", AppWinStyle.NormalFocus)
fin:
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button2.Click
        On Error GoTo fin
        ' Has the same silent failure as Button1.
        Shell("C:\Program Files\Common Files\ixmedex\GongWen_pdf417.exe", AppWinStyle.NormalFocus)
fin:
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button3.Click
        On Error GoTo fin
        Dim f2 As New Form2
        ' Show opens the form without blocking, so the ribbon stays usable while the form is open.
        f2.Show()
        Exit Sub
fin:
        MsgBox("错误：未找到输入框！", vbOKOnly, "公文助手")
    End Sub

    ' Buttons 4 to 7 and 15 are joined to their handlers with AddHandler in Sub New, so they
    ' have no Handles clause.
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        ' The letterhead is the document's red text: one click hides it, the next shows it again.
        On Error GoTo fin
        Dim para As Word.Paragraph
        For Each para In wordApp.ActiveDocument.Paragraphs
            With para.Range.Font
                ' A paragraph is matched only if all of its text is red. If its colours are mixed,
                ' Font.Color reads as undefined and does not equal red.
                If .Color = Word.WdColor.wdColorRed Then
                    .Hidden = Not .Hidden
                End If
            End With
        Next
fin:
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        ' A page's number stands in the footer of its section.
        On Error GoTo fin
        Dim sec As Long
        ' The page is the one at the active end of the selection, and its section decides which
        ' footer is toggled. Only the primary footer changes, so first-page and even-page footers
        ' stay as they are.
        sec = SectionNumber(wordApp.Selection.Information(Word.WdInformation.wdActiveEndPageNumber))
        With wordApp.ActiveDocument.Sections(sec).Footers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).Range.Font
            .Hidden = Not .Hidden
        End With
fin:
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        ' Two breaks make a section of its own between them; the cursor moves back into it, so
        ' only that page turns landscape.
        On Error GoTo fin
        With wordApp.Selection
            ' The first break ends the current section at the cursor. The second break starts
            ' another section after it.
            .InsertBreak(Word.WdBreakType.wdSectionBreakNextPage)
            .InsertBreak(Word.WdBreakType.wdSectionBreakNextPage)
            ' Moving back one character puts the cursor before the second break, inside the new
            ' section between the two breaks. PageSetup on the selection then applies only to that
            ' section.
            .MoveLeft(Word.WdUnits.wdCharacter, 1)
            .PageSetup.Orientation = Word.WdOrientation.wdOrientLandscape
        End With
fin:
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        ' The lines are known by their names, so the next click finds and deletes them.
        On Error GoTo fin
        Dim i As Integer
        Dim found As Boolean
        Dim x1, y1, x2, y2 As Single
        With wordApp.ActiveDocument
            ' The loop runs backwards because each Delete renumbers the shapes after it. A forward
            ' loop would skip the shape that follows each one deleted.
            For i = .Shapes.Count To 1 Step -1
                If .Shapes(i).Name Like "定位线*" Then
                    .Shapes(i).Delete()
                    found = True
                End If
            Next
            ' If any lines were removed, the click stops there. The button therefore toggles the
            ' lines between drawn and removed.
            If found Then Exit Sub
            ' The four edges of the text area.
            x1 = .PageSetup.LeftMargin
            ' All values are in points. For example, a page width of 600 with left and right
            ' margins of 80 and 70 gives x1 = 80 and x2 = 530.
            y1 = .PageSetup.TopMargin
            x2 = .PageSetup.PageWidth - .PageSetup.RightMargin
            y2 = .PageSetup.PageHeight - .PageSetup.BottomMargin
            ' The lines are drawn in the order top, right, bottom, left. Each one gets a name with
            ' the prefix that the loop above matches.
            .Shapes.AddLine(x1, y1, x2, y1).Name = "定位线1"
            .Shapes.AddLine(x2, y1, x2, y2).Name = "定位线2"
            .Shapes.AddLine(x1, y2, x2, y2).Name = "定位线3"
            .Shapes.AddLine(x1, y1, x1, y2).Name = "定位线4"
        End With
fin:
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button8.Click
        On Error GoTo fin
        Dim fwjg, fwztcode, stztcode As Object
        Dim btpointcode As String
        ' The value under [ixmedex] names the INI section that holds the font keys read below.
        fwjg = GetINI("ixmedex", "fwjg", "", Environ("APPDATA") & "\ixmedex\ixmedex.ini")
        ' The numeric defaults are converted to the strings "1" and "35". So a missing key gives a
        ' font name of "1", or a line spacing of 35 points.
        fwztcode = GetINI(fwjg, "xbszt", 1, Environ("APPDATA") & "\ixmedex\ixmedex.ini")
        stztcode = GetINI(fwjg, "stzt", 1, Environ("APPDATA") & "\ixmedex\ixmedex.ini")
        ' This string is converted to a number when it is assigned to LineSpacing. Text that is
        ' not a number raises an error at that point, after the font has already been applied.
        btpointcode = GetINI(fwjg, "btpoint", 35, Environ("APPDATA") & "\ixmedex\ixmedex.ini")
        With wordApp.Selection.Font
            ' Name is set first. Then NameFarEast sets the font for East Asian characters, and
            ' NameAscii and NameOther set it for Latin and other characters, which overrides part
            ' of what Name set.
            .Name = stztcode
            .NameFarEast = fwztcode
            .NameAscii = stztcode
            .NameOther = stztcode
            ' Size is 22 points for this button, while the other font buttons use 16. The zeros
            ' that follow switch off each effect.
            .Size = 22
            .Bold = 0
            .Italic = 0
            .Underline = Word.WdUnderline.wdUnderlineNone
            .UnderlineColor = Word.WdColor.wdColorAutomatic
            .StrikeThrough = 0
            .DoubleStrikeThrough = 0
            .Outline = 0
            .Emboss = 0
            .Shadow = 0
            .Hidden = 0
            .SmallCaps = 0
            .AllCaps = 0
            .Color = Word.WdColor.wdColorAutomatic
            .Engrave = 0
            .Superscript = 0
            .Subscript = 0
            .Spacing = 0
            .Scaling = 100
            .Position = 0
            ' A Kerning value of 1 turns on kerning for text of 1 point and larger.
            .Kerning = 1
            .Animation = Word.WdAnimation.wdAnimationNone
            .DisableCharacterSpaceGrid = False
            .EmphasisMark = Word.WdEmphasisMark.wdEmphasisMarkNone
        End With
        With wordApp.Selection.ParagraphFormat
            .LineSpacingRule = Word.WdLineSpacing.wdLineSpaceExactly
            ' For example, an INI value of 35 makes every line in the selection exactly 35 points
            ' high.
            .LineSpacing = btpointcode
        End With
        Exit Sub
fin:

    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button9.Click
        On Error GoTo fin
        Dim fwjg, htztcode, stztcode As Object
        fwjg = GetINI("ixmedex", "fwjg", "", Environ("APPDATA") & "\ixmedex\ixmedex.ini")
        ' This button differs from Buttons 10 and 11 only in the INI key that supplies the East
        ' Asian font.
        htztcode = GetINI(fwjg, "htzt", 1, Environ("APPDATA") & "\ixmedex\ixmedex.ini")
        stztcode = GetINI(fwjg, "stzt", 1, Environ("APPDATA") & "\ixmedex\ixmedex.ini")
        With wordApp.Selection.Font
            .Name = stztcode
            .NameFarEast = htztcode
            .NameAscii = stztcode
            .NameOther = stztcode
            .Size = 16
            .Bold = 0
            .Italic = 0
            .Underline = Word.WdUnderline.wdUnderlineNone
            .UnderlineColor = Word.WdColor.wdColorAutomatic
            .StrikeThrough = 0
            .DoubleStrikeThrough = 0
            .Outline = 0
            .Emboss = 0
            .Shadow = 0
            .Hidden = 0
            .SmallCaps = 0
            .AllCaps = 0
            .Color = Word.WdColor.wdColorAutomatic
            .Engrave = 0
            .Superscript = 0
            .Subscript = 0
            .Spacing = 0
            .Scaling = 100
            .Position = 0
            .Kerning = 1
            .Animation = Word.WdAnimation.wdAnimationNone
            .DisableCharacterSpaceGrid = False
            .EmphasisMark = Word.WdEmphasisMark.wdEmphasisMarkNone
        End With
        With wordApp.Selection.ParagraphFormat
            ' Unlike Button8, these buttons reset the line spacing to single instead of reading it
            ' from the INI file.
            .LineSpacingRule = Word.WdLineSpacing.wdLineSpaceSingle
        End With
        Exit Sub
fin:

    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button10.Click
        On Error GoTo fin
        Dim fwjg, ktztcode, stztcode As Object
        fwjg = GetINI("ixmedex", "fwjg", "", Environ("APPDATA") & "\ixmedex\ixmedex.ini")
        ' Follows the same pattern as Button9, with a different key for the East Asian font.
        ktztcode = GetINI(fwjg, "ktzt", 1, Environ("APPDATA") & "\ixmedex\ixmedex.ini")
        stztcode = GetINI(fwjg, "stzt", 1, Environ("APPDATA") & "\ixmedex\ixmedex.ini")
        With wordApp.Selection.Font
            .Name = stztcode
            .NameFarEast = ktztcode
            .NameAscii = stztcode
            .NameOther = stztcode
            .Size = 16
            .Bold = 0
            .Italic = 0
            .Underline = Word.WdUnderline.wdUnderlineNone
            .UnderlineColor = Word.WdColor.wdColorAutomatic
            .StrikeThrough = 0
            .DoubleStrikeThrough = 0
            .Outline = 0
            .Emboss = 0
            .Shadow = 0
            .Hidden = 0
            .SmallCaps = 0
            .AllCaps = 0
            .Color = Word.WdColor.wdColorAutomatic
            .Engrave = 0
            .Superscript = 0
            .Subscript = 0
            .Spacing = 0
            .Scaling = 100
            .Position = 0
            .Kerning = 1
            .Animation = Word.WdAnimation.wdAnimationNone
            .DisableCharacterSpaceGrid = False
            .EmphasisMark = Word.WdEmphasisMark.wdEmphasisMarkNone
        End With
        With wordApp.Selection.ParagraphFormat
            .LineSpacingRule = Word.WdLineSpacing.wdLineSpaceSingle
        End With
        Exit Sub
fin:

    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button11.Click
        On Error GoTo fin
        Dim fwjg, fsztcode, stztcode As Object
        fwjg = GetINI("ixmedex", "fwjg", "", Environ("APPDATA") & "\ixmedex\ixmedex.ini")
        ' Follows the same pattern as Button9, with a different key for the East Asian font.
        fsztcode = GetINI(fwjg, "fszt", 1, Environ("APPDATA") & "\ixmedex\ixmedex.ini")
        stztcode = GetINI(fwjg, "stzt", 1, Environ("APPDATA") & "\ixmedex\ixmedex.ini")
        With wordApp.Selection.Font
            .Name = stztcode
            .NameFarEast = fsztcode
            .NameAscii = stztcode
            .NameOther = stztcode
            .Size = 16
            .Bold = 0
            .Italic = 0
            .Underline = Word.WdUnderline.wdUnderlineNone
            .UnderlineColor = Word.WdColor.wdColorAutomatic
            .StrikeThrough = 0
            .DoubleStrikeThrough = 0
            .Outline = 0
            .Emboss = 0
            .Shadow = 0
            .Hidden = 0
            .SmallCaps = 0
            .AllCaps = 0
            .Color = Word.WdColor.wdColorAutomatic
            .Engrave = 0
            .Superscript = 0
            .Subscript = 0
            .Spacing = 0
            .Scaling = 100
            .Position = 0
            .Kerning = 1
            .Animation = Word.WdAnimation.wdAnimationNone
            .DisableCharacterSpaceGrid = False
            .EmphasisMark = Word.WdEmphasisMark.wdEmphasisMarkNone
        End With
        With wordApp.Selection.ParagraphFormat
            .LineSpacingRule = Word.WdLineSpacing.wdLineSpaceSingle
        End With
        Exit Sub
fin:

    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button12.Click
        On Error GoTo fin
        Dim rng As Word.Range
        Dim fsize As Integer
        rng = wordApp.Selection.Range
        ' The range start moves back to a paragraph start, so the size is read from text before
        ' the cursor as well.
        rng.MoveStart(Word.WdUnits.wdParagraph, -1)
        ' If the range mixes sizes, Font.Size reads as undefined, which is a large number. That
        ' value is greater than 16, so the 19-point branch is taken.
        fsize = rng.Font.Size
        With wordApp.Selection.ParagraphFormat
            .LineSpacingRule = Word.WdLineSpacing.wdLineSpaceExactly
            ' For example, 22-point text gets exactly 19 points. Text at exactly 16 points is not
            ' greater than 16, so it gets 15.6.
            If fsize > 16 Then
                .LineSpacing = 19
            Else
                .LineSpacing = 15.6
            End If
        End With
        Exit Sub
fin:

    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button13.Click
        ' Each paragraph of the selection is changed from its own spacing, as a selection across
        ' spacings reads as undefined.
        Dim para As Word.Paragraph
        For Each para In wordApp.Selection.Paragraphs
            With para.Format
                .LineSpacingRule = Word.WdLineSpacing.wdLineSpaceExactly
                ' For example, a paragraph set to exactly 28 points becomes 29. With no error
                ' handler, any error from Word reaches the caller.
                .LineSpacing = .LineSpacing + 1
            End With
        Next
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button14.Click
        Dim para As Word.Paragraph
        For Each para In wordApp.Selection.Paragraphs
            With para.Format
                .LineSpacingRule = Word.WdLineSpacing.wdLineSpaceExactly
                ' This is the mirror of Button13, taking one point off each selected paragraph,
                ' for example 29 down to 28.
                .LineSpacing = .LineSpacing - 1
            End With
        Next
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        ' The header line is the bottom border of the header's paragraph.
        On Error GoTo fin
        Dim sec As Word.Section
        For Each sec In wordApp.ActiveDocument.Sections
            ' Every section in the document is changed, whatever the selection covers. Only the
            ' primary header is changed, so first-page and even-page headers keep their borders.
            sec.Headers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).Range.ParagraphFormat.Borders(Word.WdBorderType.wdBorderBottom).LineStyle = Word.WdLineStyle.wdLineStyleNone
        Next
fin:
    End Sub
End Class
