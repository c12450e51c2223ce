' Stand-in for Microsoft Word, which the program drives through Microsoft.Office.Interop.Word.
' Word does not run on this machine, so this class library carries that assembly's name and
' namespace with only the members the program calls, and does the work itself: a document lives
' in memory, SaveAs writes it to its file and Documents.Open reads it back.
' File format: the stand-in's own plain XML, <document> holding in order <p> (a text paragraph:
' text, size, bold, colour, alignment), <picture> (a PNG in base64), <table> (<row>s of <cell>s with
' text, font colour, size, bold, shading and a <border> for each side) and <break/> (a section
' break, which starts a new page). SaveAs with wdFormatPDF writes a PDF instead (Pdf.vb).
' Colours are Word's numbers: red + green * 256 + blue * 65536, as RGB() gives them.
Namespace Microsoft.Office.Interop.Word

    Public Enum WdColor
        wdColorAutomatic = -16777216
        wdColorBlack = 0
        wdColorWhite = 16777215
        wdColorRed = 255
        wdColorDarkRed = 128
        wdColorGreen = 32768
        wdColorDarkGreen = 13056
        wdColorBrightGreen = 65280
        wdColorBlue = 16711680
        wdColorDarkBlue = 8388608
        wdColorTurquoise = 16776960
        wdColorYellow = 65535
        wdColorLightYellow = 10092543
        wdColorOrange = 26367
        wdColorViolet = 8388736
        wdColorGray50 = 8421504
        wdColorGray70 = 5000268
    End Enum

    Public Enum WdBorderType
        wdBorderTop = -1
        wdBorderLeft = -2
        wdBorderBottom = -3
        wdBorderRight = -4
    End Enum

    Public Enum WdSaveFormat
        wdFormatDocument = 0
        wdFormatPDF = 17
    End Enum

    Public Enum WdUnits
        wdStory = 6
    End Enum

    Public Enum WdBreakType
        wdSectionBreakNextPage = 2
    End Enum

    Public Enum WdParagraphAlignment
        wdAlignParagraphLeft = 0
        wdAlignParagraphCenter = 1
    End Enum

    Public Class Application
        Public Property Visible As Boolean
        Public ReadOnly Property Documents As Documents
        Public ReadOnly Property Selection As Selection
        Friend ActiveDocument As Document

        Public Sub New()
            Documents = New Documents(Me)
            Selection = New Selection(Me)
        End Sub

        Public Sub Quit(Optional SaveChanges As Object = Nothing)
            For Each doc In Documents.Opened.ToList()
                doc.Close(SaveChanges)
            Next
        End Sub
    End Class

    Public Class Documents
        Private ReadOnly App As Application
        Friend ReadOnly Opened As New List(Of Document)

        Friend Sub New(app As Application)
            Me.App = app
        End Sub

        Public Function Add() As Document
            Return Track(New Document(App))
        End Function

        Public Function Open(FileName As Object) As Document
            Dim doc As New Document(App)
            doc.Load(CStr(FileName))
            Return Track(doc)
        End Function

        Private Function Track(doc As Document) As Document
            Opened.Add(doc)
            doc.Activate()
            Return doc
        End Function
    End Class

    Public Class Document
        Public ReadOnly Property Application As Application
        Public ReadOnly Property Tables As Tables
        Friend FullName As String
        Friend ReadOnly Blocks As New List(Of Object)

        Friend Sub New(app As Application)
            Application = app
            Tables = New Tables(Me)
        End Sub

        Public Sub Activate()
            Application.ActiveDocument = Me
            Application.Selection.Position = 0
        End Sub

        ''' <summary>Section n runs up to and with its closing break; the last one to the end.</summary>
        Public ReadOnly Property Sections(Index As Integer) As Section
            Get
                Dim start = 0
                For i = 0 To Blocks.Count - 1
                    If TypeOf Blocks(i) Is SectionBreak Then
                        Index -= 1
                        If Index = 0 Then Return New Section(New Range(Me, start, i + 1))
                        start = i + 1
                    End If
                Next
                Return New Section(New Range(Me, start, Blocks.Count))
            End Get
        End Property

        Public Sub SaveAs(FileName As Object, Optional FileFormat As Object = Nothing)
            If FileFormat IsNot Nothing AndAlso CInt(FileFormat) = WdSaveFormat.wdFormatPDF Then
                Pdf.Write(Me, CStr(FileName))
            Else
                FullName = CStr(FileName)
                Save()
            End If
        End Sub

        Public Sub Close(Optional SaveChanges As Object = Nothing)
            If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) AndAlso FullName IsNot Nothing Then Save()
            Application.Documents.Opened.Remove(Me)
        End Sub

        Private Sub Save()
            Dim root As New XElement("document")
            For Each block In Blocks
                If TypeOf block Is Paragraph Then
                    Dim p As Paragraph = block
                    root.Add(p.Font.ToXml(New XElement("p", New XAttribute("text", p.Text), New XAttribute("align", p.Align))))
                ElseIf TypeOf block Is Picture Then
                    root.Add(New XElement("picture", Convert.ToBase64String(DirectCast(block, Picture).Png)))
                ElseIf TypeOf block Is Table Then
                    Dim t As Table = block
                    root.Add(New XElement("table", From r In t.RowList Select New XElement("row", From c In r Select c.ToXml())))
                Else
                    root.Add(New XElement("break"))
                End If
            Next
            root.Save(FullName)
        End Sub

        Friend Sub Load(fileName As String)
            For Each e In XElement.Load(fileName).Elements()
                Select Case e.Name.LocalName
                    Case "p"
                        Dim p As New Paragraph With {.Text = e.@text, .Align = CInt(e.@align), .Closed = True}
                        p.Font.FromXml(e)
                        Blocks.Add(p)
                    Case "picture"
                        Blocks.Add(New Picture With {.Png = Convert.FromBase64String(e.Value)})
                    Case "table"
                        Dim t As New Table
                        For Each r In e.Elements("row")
                            t.RowList.Add(r.Elements("cell").Select(AddressOf Cell.FromXml).ToArray())
                        Next
                        Blocks.Add(t)
                    Case Else
                        Blocks.Add(New SectionBreak)
                End Select
            Next
            FullName = fileName
        End Sub
    End Class

    Public Class Section
        Public ReadOnly Property Range As Range

        Friend Sub New(range As Range)
            Me.Range = range
        End Sub
    End Class

    ''' <summary>
    ''' The typing point of the active document. EndOf moves it behind the last block of the
    ''' document, HomeKey before the first; text, paragraphs, pictures and breaks go in there.
    ''' </summary>
    Public Class Selection
        Private ReadOnly App As Application
        Friend Position As Integer
        Public ReadOnly Property Font As New Font
        Public ReadOnly Property ParagraphFormat As New ParagraphFormat
        Public ReadOnly Property InlineShapes As InlineShapes

        Friend Sub New(app As Application)
            Me.App = app
            InlineShapes = New InlineShapes(Me)
        End Sub

        Public ReadOnly Property Range As Range
            Get
                Return New Range(App.ActiveDocument, Position, Position)
            End Get
        End Property

        Public Sub EndOf(Optional Unit As Object = Nothing, Optional Extend As Object = Nothing)
            Position = App.ActiveDocument.Blocks.Count
        End Sub

        Public Sub HomeKey(Optional Unit As Object = Nothing)
            Position = 0
        End Sub

        Public Sub TypeText(Text As String)
            Dim p = OpenParagraph()
            If p Is Nothing Then
                p = New Paragraph With {.Text = "", .Align = ParagraphFormat.Alignment}
                p.Font.CopyFrom(Font)
                Insert(p)
            End If
            p.Text &= Text
        End Sub

        Public Sub TypeParagraph()
            If OpenParagraph() Is Nothing Then TypeText("")
            OpenParagraph().Closed = True
        End Sub

        Public Sub InsertBreak(Optional Type As Object = Nothing)
            Insert(New SectionBreak)
        End Sub

        Private Function OpenParagraph() As Paragraph
            Dim p = If(Position > 0, TryCast(App.ActiveDocument.Blocks(Position - 1), Paragraph), Nothing)
            Return If(p IsNot Nothing AndAlso Not p.Closed, p, Nothing)
        End Function

        Friend Sub Insert(block As Object)
            App.ActiveDocument.Blocks.Insert(Position, block)
            Position += 1
        End Sub
    End Class

    Public Class ParagraphFormat
        Public Property Alignment As WdParagraphAlignment
    End Class

    Public Class InlineShapes
        Private ReadOnly Owner As Selection

        Friend Sub New(owner As Selection)
            Me.Owner = owner
        End Sub

        Public Sub AddPicture(FileName As String)
            Using img = System.Drawing.Image.FromFile(FileName), ms As New MemoryStream
                img.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                Owner.Insert(New Picture With {.Png = ms.ToArray()})
            End Using
        End Sub
    End Class

    ''' <summary>
    ''' A cell's range (Text, Font), a table's range (Cells), or a stretch of blocks (Delete).
    ''' </summary>
    Public Class Range
        Private ReadOnly Doc As Document
        Friend ReadOnly Start, Finish As Integer
        Private ReadOnly OfCell As Cell
        Private ReadOnly OfTable As Table

        Friend Sub New(doc As Document, start As Integer, finish As Integer)
            Me.Doc = doc
            Me.Start = start
            Me.Finish = finish
        End Sub

        Friend Sub New(cell As Cell)
            OfCell = cell
        End Sub

        Friend Sub New(table As Table)
            OfTable = table
        End Sub

        ''' <summary>A cell's text reads back with Word's end-of-cell mark, Chr(13) and Chr(7).</summary>
        Public Property Text As String
            Get
                Return OfCell.Text & Chr(13) & Chr(7)
            End Get
            Set(value As String)
                OfCell.Text = value
            End Set
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return OfCell.Font
            End Get
        End Property

        Public ReadOnly Property Cells As Cells
            Get
                Return New Cells(OfTable.RowList.Sum(Function(r) r.Length))
            End Get
        End Property

        Public Sub Delete()
            Doc.Blocks.RemoveRange(Start, Finish - Start)
        End Sub
    End Class

    Public Class Cells
        Public ReadOnly Property Count As Integer

        Friend Sub New(count As Integer)
            Me.Count = count
        End Sub
    End Class

    Public Class Font
        Public Property Color As WdColor = WdColor.wdColorAutomatic
        Public Property Size As Single = 11
        ''' <summary>Word's way: -1 is True, 0 is False.</summary>
        Public Property Bold As Integer

        Friend Sub CopyFrom(other As Font)
            Color = other.Color
            Size = other.Size
            Bold = other.Bold
        End Sub

        Friend Function ToXml(e As XElement) As XElement
            e.Add(New XAttribute("color", CInt(Color)), New XAttribute("size", Size), New XAttribute("bold", Bold))
            Return e
        End Function

        Friend Sub FromXml(e As XElement)
            Color = CInt(e.@color)
            Size = Single.Parse(e.@size, Globalization.CultureInfo.InvariantCulture)
            Bold = CInt(e.@bold)
        End Sub
    End Class

    Public Class Tables
        Private ReadOnly Doc As Document

        Friend Sub New(doc As Document)
            Me.Doc = doc
        End Sub

        Public Function Add(Range As Range, NumRows As Integer, NumColumns As Integer) As Table
            Dim t As New Table
            For r = 1 To NumRows
                t.RowList.Add(Enumerable.Range(0, NumColumns).Select(Function(c) New Cell).ToArray())
            Next
            Doc.Blocks.Insert(Range.Start, t)
            If Doc.Application.ActiveDocument Is Doc AndAlso Doc.Application.Selection.Position >= Range.Start Then Doc.Application.Selection.Position += 1
            Return t
        End Function
    End Class

    Public Class Table
        Friend ReadOnly RowList As New List(Of Cell())
        Public ReadOnly Property Rows As Rows
        Public ReadOnly Property Range As Range

        Friend Sub New()
            Rows = New Rows(Me)
            Range = New Range(Me)
        End Sub

        ''' <summary>A row number past the last row addresses the last row.</summary>
        Public Function Cell(Row As Integer, Column As Integer) As Cell
            Return RowList(Math.Min(Row, RowList.Count) - 1)(Column - 1)
        End Function
    End Class

    Public Class Rows
        Private ReadOnly Owner As Table

        Friend Sub New(owner As Table)
            Me.Owner = owner
        End Sub

        ''' <summary>As in Word, the new last row takes the last row's formatting, not its text.</summary>
        Public Sub Add()
            Owner.RowList.Add(Owner.RowList.Last().Select(Function(c) c.CopyFormat()).ToArray())
        End Sub
    End Class

    Public Class Cell
        Friend Text As String = ""
        Public ReadOnly Property Font As New Font
        Public ReadOnly Property Shading As New Shading
        Friend ReadOnly Sides As New Dictionary(Of WdBorderType, Border)
        Public ReadOnly Property Range As Range

        Public Sub New()
            Range = New Range(Me)
            For Each side As WdBorderType In [Enum].GetValues(GetType(WdBorderType))
                Sides(side) = New Border
            Next
        End Sub

        Public ReadOnly Property Borders(Index As WdBorderType) As Border
            Get
                Return Sides(Index)
            End Get
        End Property

        Friend Function CopyFormat() As Cell
            Dim c As New Cell
            c.Font.CopyFrom(Font)
            c.Shading.BackgroundPatternColor = Shading.BackgroundPatternColor
            For Each side In Sides
                c.Sides(side.Key).Visible = side.Value.Visible
                c.Sides(side.Key).Color = side.Value.Color
            Next
            Return c
        End Function

        Friend Function ToXml() As XElement
            Return Font.ToXml(New XElement("cell", New XAttribute("text", Text), New XAttribute("shading", CInt(Shading.BackgroundPatternColor)),
                From s In Sides Select New XElement("border", New XAttribute("side", CInt(s.Key)), New XAttribute("visible", s.Value.Visible), New XAttribute("color", CInt(s.Value.Color)))))
        End Function

        Friend Shared Function FromXml(e As XElement) As Cell
            Dim c As New Cell With {.Text = e.@text}
            c.Font.FromXml(e)
            c.Shading.BackgroundPatternColor = CInt(e.@shading)
            For Each b In e.Elements("border")
                c.Sides(CInt(b.@side)).Visible = CBool(b.@visible)
                c.Sides(CInt(b.@side)).Color = CInt(b.@color)
            Next
            Return c
        End Function
    End Class

    Public Class Border
        Public Property Visible As Boolean
        Public Property Color As WdColor = WdColor.wdColorAutomatic
    End Class

    Public Class Shading
        Public Property BackgroundPatternColor As WdColor = WdColor.wdColorAutomatic
    End Class

    Friend Class Paragraph
        Public Text As String
        Public ReadOnly Font As New Font
        Public Align As Integer
        Public Closed As Boolean
    End Class

    Friend Class Picture
        Public Png As Byte()
    End Class

    Friend Class SectionBreak
    End Class

End Namespace
