' Stand-in for Word's object model (its interop package is not to be had here): a plain in-memory
' document with only the members that the add-in calls, and Word's own enum values. Paragraphs
' (text, font, paragraph format) stand in sections (page setup, header, footer), each section one
' page; positions count each paragraph's text and its mark, as Word's do.

Namespace Microsoft.Office.Interop.Word

    Public Enum WdColor
        wdColorAutomatic = -16777216
        wdColorBlack = 0
        wdColorRed = 255
    End Enum
    Public Enum WdLineSpacing
        wdLineSpaceSingle = 0
        wdLineSpaceExactly = 4
    End Enum
    Public Enum WdGoToItem
        wdGoToPage = 1
    End Enum
    Public Enum WdGoToDirection
        wdGoToFirst = 1
    End Enum
    Public Enum WdUnits
        wdCharacter = 1
        wdParagraph = 4
    End Enum
    Public Enum WdInformation
        wdActiveEndPageNumber = 3
    End Enum
    Public Enum WdBreakType
        wdSectionBreakNextPage = 2
    End Enum
    Public Enum WdOrientation
        wdOrientPortrait = 0
        wdOrientLandscape = 1
    End Enum
    Public Enum WdHeaderFooterIndex
        wdHeaderFooterPrimary = 1
    End Enum
    Public Enum WdBorderType
        wdBorderBottom = -3
    End Enum
    Public Enum WdLineStyle
        wdLineStyleNone = 0
        wdLineStyleSingle = 1
    End Enum
    Public Enum WdPrintOutRange
        wdPrintAllDocument = 0
        wdPrintRangeOfPages = 4
    End Enum
    Public Enum WdUnderline
        wdUnderlineNone = 0
    End Enum
    Public Enum WdAnimation
        wdAnimationNone = 0
    End Enum
    Public Enum WdEmphasisMark
        wdEmphasisMarkNone = 0
    End Enum

    ''' <summary>A running Word, with its own document.</summary>
    Public Class Application
        Friend Document As Document

        Public ReadOnly Property ActiveDocument As Document
            Get
                Return Document
            End Get
        End Property

        Public ReadOnly Property Selection As Selection
            Get
                Return Document.Selection
            End Get
        End Property

        ''' <summary>The one window: what the add-in asks of it, its Selection, is the application's.</summary>
        Public ReadOnly Property ActiveWindow As Application
            Get
                Return Me
            End Get
        End Property
    End Class

    ''' <summary>A collection counted from 1, as Word's are.</summary>
    Public Class Items(Of T)
        Implements IEnumerable(Of T)
        Friend ReadOnly List As List(Of T)

        Friend Sub New(ByVal List As List(Of T))
            Me.List = List
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Integer) As T
            Get
                Return List(Index - 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return List.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    Public Class Document
        Friend ReadOnly Story As New List(Of Paragraph)
        Friend ReadOnly SectionList As New List(Of Section)
        Friend ReadOnly Selection As New Selection(Me)
        Public ReadOnly Property Paragraphs As New Items(Of Paragraph)(Story)
        Public ReadOnly Property Sections As New Items(Of Section)(SectionList)
        Public ReadOnly Property Shapes As New Shapes

        ''' <summary>One section, one paragraph a line.</summary>
        Friend Sub New(ByVal Lines As IEnumerable(Of String))
            SectionList.Add(New Section(Me, New PageSetup))
            For Each line In Lines
                Story.Add(New Paragraph(Story, SectionList(0)) With {.Text = line})
            Next
        End Sub

        Public ReadOnly Property PageSetup As PageSetup
            Get
                Return SectionList(0).PageSetup
            End Get
        End Property

        ''' <summary>The printer: each job, its pages and the text printed, goes to standard output.</summary>
        Public Sub PrintOut(Optional ByVal Range As WdPrintOutRange = WdPrintOutRange.wdPrintAllDocument, Optional ByVal Pages As String = "")
            ' Word's PrintOut also takes Copies, Collate and many other arguments, which this stub
            ' does not. Here each section counts as one page, so "1,3" prints sections 1 and 3 and
            ' "2-4" prints sections 2 to 4. Hidden paragraphs are left out. Every job goes to
            ' standard output.
            Dim wanted As New List(Of Integer)
            If Range = WdPrintOutRange.wdPrintRangeOfPages Then
                For Each part In Pages.Split(","c)
                    Dim ends = part.Split("-"c)
                    wanted.AddRange(Enumerable.Range(CInt(ends(0)), CInt(ends(ends.Length - 1)) - CInt(ends(0)) + 1))
                Next
            Else
                Pages = "all"
                wanted.AddRange(Enumerable.Range(1, SectionList.Count))
            End If
            Console.WriteLine("print job: pages " & Pages)
            For Each p In Story
                If wanted.Contains(p.Section.Index) AndAlso p.Font.Hidden = 0 Then Console.WriteLine("  " & p.ToString())
            Next
        End Sub
    End Class

    Public Class Section
        Friend ReadOnly Document As Document
        Public ReadOnly Property PageSetup As PageSetup
        Friend ReadOnly Header As New HeaderFooter
        Friend ReadOnly Footer As New HeaderFooter

        Friend Sub New(ByVal Document As Document, ByVal PageSetup As PageSetup)
            Me.Document = Document
            Me.PageSetup = PageSetup
            Header.Range.ParagraphFormat.Borders(WdBorderType.wdBorderBottom).LineStyle = WdLineStyle.wdLineStyleSingle
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return Document.SectionList.IndexOf(Me) + 1
            End Get
        End Property

        ''' <summary>Only the primary header and footer are kept.</summary>
        Public ReadOnly Property Headers(ByVal Index As WdHeaderFooterIndex) As HeaderFooter
            Get
                Return Header
            End Get
        End Property

        Public ReadOnly Property Footers(ByVal Index As WdHeaderFooterIndex) As HeaderFooter
            Get
                Return Footer
            End Get
        End Property
    End Class

    ''' <summary>A story of its own, one paragraph.</summary>
    Public Class HeaderFooter
        Friend ReadOnly Story As New List(Of Paragraph)

        Friend Sub New()
            Story.Add(New Paragraph(Story, Nothing) With {.Text = ""})
        End Sub

        Public ReadOnly Property Range As Range
            Get
                Return Story(0).Range
            End Get
        End Property
    End Class

    Public Class PageSetup
        Public Property Orientation As WdOrientation = WdOrientation.wdOrientPortrait
        Public Property PageWidth As Single = 595.3
        Public Property PageHeight As Single = 841.9
        Public Property LeftMargin As Single = 90
        Public Property RightMargin As Single = 90
        Public Property TopMargin As Single = 72
        Public Property BottomMargin As Single = 72

        Friend Function Copy() As PageSetup
            Return MemberwiseClone()
        End Function
    End Class

    Public Class Paragraph
        Friend Text As String
        Friend Section As Section
        Friend ReadOnly Story As List(Of Paragraph)
        Friend Font As New Font
        Public Property Format As New ParagraphFormat

        Friend Sub New(ByVal Story As List(Of Paragraph), ByVal Section As Section)
            Me.Story = Story
            Me.Section = Section
        End Sub

        Friend ReadOnly Property Start As Integer
            Get
                Return Story.TakeWhile(Function(p) p IsNot Me).Sum(Function(p) p.Text.Length + 1)
            End Get
        End Property

        ''' <summary>The paragraph's text and its mark.</summary>
        Public ReadOnly Property Range As Range
            Get
                Return New Range(Story, Start, Start + Text.Length + 1)
            End Get
        End Property

        Public Overrides Function ToString() As String
            With Font
                Return String.Format("{0}/{1}/{2}/{3} {4}pt {5} hidden {6}, {7} {8}pt: {9}", .Name, .NameFarEast, .NameAscii, .NameOther,
                                     .Size, .Color, .Hidden, Format.LineSpacingRule, Format.LineSpacing, Text)
            End With
        End Function
    End Class

    Public Class Range
        Friend ReadOnly Story As List(Of Paragraph)
        Public Property Start As Integer
        Public Property [End] As Integer

        Friend Sub New(ByVal Story As List(Of Paragraph), ByVal Start As Integer, ByVal [End] As Integer)
            Me.Story = Story
            Me.Start = Start
            Me.End = [End]
        End Sub

        ''' <summary>The paragraphs that the range touches; a collapsed range, the one it stands in.</summary>
        Friend Function Paragraphs() As List(Of Paragraph)
            Return Story.Where(Function(p) p.Start < Math.Max([End], Start + 1) AndAlso p.Start + p.Text.Length + 1 > Start).ToList()
        End Function

        ''' <summary>
        ''' The font of the range's first paragraph; across paragraphs, a size that differs reads as
        ''' 9999999 (wdUndefined).
        ''' </summary>
        Public ReadOnly Property Font As Font
            Get
                ' Only Size is checked for mixed values here, while Word also reports other mixed
                ' properties as undefined. Word applies settings on Range.Font to the whole range.
                ' Here the result is the first paragraph's own Font or a detached copy, so a
                ' setting changes the first paragraph alone, or nothing.
                Dim ps = Paragraphs()
                If ps.All(Function(p) p.Font.Size = ps(0).Font.Size) Then Return ps(0).Font
                Font = ps(0).Font.Copy()
                Font.Size = 9999999
            End Get
        End Property

        Public ReadOnly Property ParagraphFormat As ParagraphFormat
            Get
                ' Settings made through this object change only the first paragraph touched by the
                ' range, unlike Word, which applies them to every paragraph of the range.
                Return Paragraphs()(0).Format
            End Get
        End Property

        Public ReadOnly Property Sections As Items(Of Section)
            Get
                Return New Items(Of Section)(Paragraphs().Select(Function(p) p.Section).Distinct().ToList())
            End Get
        End Property

        ''' <summary>Setting it replaces the range's text within its paragraph; the range then covers the new text.</summary>
        Public Property Text As String
            Get
                Return String.Concat(Story.Select(Function(p) p.Text & vbCr)).Substring(Start, [End] - Start)
            End Get
            Set(ByVal value As String)
                Dim p = Paragraphs()(0)
                Dim at = Start - p.Start
                p.Text = p.Text.Remove(at, Math.Min([End] - Start, p.Text.Length - at)).Insert(at, value)
                [End] = Start + value.Length
            End Set
        End Property

        Public Sub MoveStart(Optional ByVal Unit As WdUnits = WdUnits.wdCharacter, Optional ByVal Count As Integer = 1)
            For i = 1 To Math.Abs(Count)
                ' Only a backward move by paragraphs steps from one paragraph start to the one
                ' before. With any other unit, or with wdParagraph and a positive Count, each step
                ' moves one character, unlike Word.
                If Unit = WdUnits.wdParagraph And Count < 0 Then
                    Start = Story.Select(Function(p) p.Start).LastOrDefault(Function(s) s < Start)
                Else
                    Start = Math.Max(0, Start + Math.Sign(Count))
                End If
            Next
        End Sub
    End Class

    ''' <summary>The cursor: a collapsed range that acts on the paragraph it stands in.</summary>
    Public Class Selection
        Friend ReadOnly Document As Document
        Friend Start As Integer

        Friend Sub New(ByVal Document As Document)
            Me.Document = Document
        End Sub

        Public ReadOnly Property Range As Range
            Get
                Return New Range(Document.Story, Start, Start)
            End Get
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return Range.Font
            End Get
        End Property

        Public ReadOnly Property ParagraphFormat As ParagraphFormat
            Get
                Return Range.ParagraphFormat
            End Get
        End Property

        Public ReadOnly Property Paragraphs As Items(Of Paragraph)
            Get
                Return New Items(Of Paragraph)(Range.Paragraphs())
            End Get
        End Property

        Public ReadOnly Property PageSetup As PageSetup
            Get
                Return Range.Sections(1).PageSetup
            End Get
        End Property

        ''' <summary>Each section is one page.</summary>
        Public ReadOnly Property Information(ByVal Type As WdInformation) As Object
            Get
                ' Type is ignored. Every question returns the index of the cursor's section,
                ' unlike Word, which answers according to the WdInformation value asked.
                Return Range.Sections(1).Index
            End Get
        End Property

        ''' <summary>Moves to the start of page Count.</summary>
        Public Function [GoTo](Optional ByVal What As WdGoToItem = WdGoToItem.wdGoToPage, Optional ByVal Which As WdGoToDirection = WdGoToDirection.wdGoToFirst, Optional ByVal Count As Integer = 1) As Range
            ' What and Which are ignored, unlike Word. Count picks a section, since each section
            ' stands for one page.
            Start = Document.Story.First(Function(p) p.Section Is Document.SectionList(Count - 1)).Start
            Return Range
        End Function

        ''' <summary>The paragraph ends at the cursor with the break; what follows in its section opens a new one.</summary>
        Public Sub InsertBreak(ByVal Type As WdBreakType)
            ' Type is ignored, so every break becomes a next-page section break. In a story
            ' "一","二" with the cursor at 2, the story becomes "一", "", "二", the cursor moves to 3,
            ' and "二" now sits in the new section.
            Dim p = Range.Paragraphs()(0)
            Dim at = Start - p.Start
            Dim before As New Paragraph(Document.Story, p.Section) With {.Text = p.Text.Substring(0, at), .Font = p.Font.Copy(), .Format = p.Format.Copy()}
            Dim newSection As New Section(Document, p.Section.PageSetup.Copy())
            Document.Story.Insert(Document.Story.IndexOf(p), before)
            Document.SectionList.Insert(p.Section.Index, newSection)
            For Each q In Document.Story.Skip(Document.Story.IndexOf(p)).TakeWhile(Function(x) x.Section Is before.Section)
                q.Section = newSection
            Next
            p.Text = p.Text.Substring(at)
            Start += 1
        End Sub

        Public Sub MoveLeft(Optional ByVal Unit As WdUnits = WdUnits.wdCharacter, Optional ByVal Count As Integer = 1)
            ' Unit is ignored: the cursor always moves by characters, unlike Word.
            Start = Math.Max(0, Start - Count)
        End Sub
    End Class

    Public Class Font
        Public Property Name As String = "Times New Roman"
        Public Property NameFarEast As String = "宋体"
        Public Property NameAscii As String = "Times New Roman"
        Public Property NameOther As String = "Times New Roman"
        Public Property Size As Single = 10.5
        Public Property Bold As Integer
        Public Property Italic As Integer
        Public Property Underline As WdUnderline
        Public Property UnderlineColor As WdColor = WdColor.wdColorAutomatic
        Public Property StrikeThrough As Integer
        Public Property DoubleStrikeThrough As Integer
        Public Property Outline As Integer
        Public Property Emboss As Integer
        Public Property Shadow As Integer
        Public Property Hidden As Integer
        Public Property SmallCaps As Integer
        Public Property AllCaps As Integer
        Public Property Color As WdColor = WdColor.wdColorAutomatic
        Public Property Engrave As Integer
        Public Property Superscript As Integer
        Public Property Subscript As Integer
        Public Property Spacing As Single
        Public Property Scaling As Integer = 100
        Public Property Position As Integer
        Public Property Kerning As Single
        Public Property Animation As WdAnimation
        Public Property DisableCharacterSpaceGrid As Boolean
        Public Property EmphasisMark As WdEmphasisMark

        Friend Function Copy() As Font
            Return MemberwiseClone()
        End Function
    End Class

    Public Class ParagraphFormat
        Private rule As WdLineSpacing
        Private BorderList As New Dictionary(Of WdBorderType, Border)
        Public Property LineSpacing As Single = 12

        ''' <summary>Single spacing reads as 12 points.</summary>
        Public Property LineSpacingRule As WdLineSpacing
            Get
                Return rule
            End Get
            Set(ByVal value As WdLineSpacing)
                rule = value
                If value = WdLineSpacing.wdLineSpaceSingle Then LineSpacing = 12
            End Set
        End Property

        Public ReadOnly Property Borders(ByVal Index As WdBorderType) As Border
            Get
                If Not BorderList.ContainsKey(Index) Then BorderList(Index) = New Border
                Return BorderList(Index)
            End Get
        End Property

        Friend Function Copy() As ParagraphFormat
            Copy = MemberwiseClone()
            Copy.BorderList = BorderList.ToDictionary(Function(b) b.Key, Function(b) New Border With {.LineStyle = b.Value.LineStyle})
        End Function
    End Class

    Public Class Border
        Public Property LineStyle As WdLineStyle
    End Class

    Public Class Shapes
        Inherits Items(Of Shape)

        Friend Sub New()
            MyBase.New(New List(Of Shape))
        End Sub

        Public Function AddLine(ByVal BeginX As Single, ByVal BeginY As Single, ByVal EndX As Single, ByVal EndY As Single) As Shape
            AddLine = New Shape With {.List = List, .Line = {BeginX, BeginY, EndX, EndY}}
            List.Add(AddLine)
        End Function
    End Class

    Public Class Shape
        Friend List As List(Of Shape)
        Friend Line As Single()
        Public Property Name As String

        Public Sub Delete()
            List.Remove(Me)
        End Sub

        Public Overrides Function ToString() As String
            Return String.Format("{0}: line ({1}, {2}) to ({3}, {4})", Name, Line(0), Line(1), Line(2), Line(3))
        End Function
    End Class
End Namespace
