' Stand-in for Microsoft Excel's automation server, the COM class "Excel.Application" that
' Common.ExcelManager creates with CreateObject and that CM1/CM1_1 drive late-bound. On Mono,
' CreateObject finds this class through its ProgId attribute. It has only the members that
' ExcelManager, CM1 and CM1_1 call. Workbooks are read and written with EPPlus (.xlsx); PDF export
' saves the workbook to a temporary .xlsx and converts it with LibreOffice
' (soffice --headless --convert-to pdf), which prints each sheet within its print area.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Diagnostics
Imports System.Drawing
Imports System.IO
Imports System.Linq
Imports System.Runtime.InteropServices
Imports System.Xml
Imports OfficeOpenXml
Imports OfficeOpenXml.Drawing
Imports OfficeOpenXml.Style

Namespace Global.ExcelStandIn

    ''' <summary>Excel.Application: Workbooks, DisplayAlerts, Quit.</summary>
    <ProgId("Excel.Application")>
    <ComVisible(True)>
    Public Class Application
        ''' <summary>
        ''' One Workbooks collection per Application, so Quit can reach every book opened through
        ''' it.
        ''' </summary>
        Private ReadOnly _workbooks As New Workbooks()

        ''' <summary>Kept for callers; nothing here ever asks the user.</summary>
        Public Property DisplayAlerts As Boolean = True

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return _workbooks
            End Get
        End Property

        ''' <summary>Closes every open workbook without saving.</summary>
        Public Sub Quit()
            ' Unsaved changes are lost, because each book is closed with SaveChanges False.
            _workbooks.CloseAll()
        End Sub
    End Class

    Public Class Workbooks
        ''' <summary>
        ''' Books are added on Open and removed by Forget when they close.
        ''' </summary>
        Private ReadOnly _open As New List(Of Workbook)

        Public Function Open(ByVal Filename As String) As Workbook
            ' The constructor throws for a missing file before the book is added, so a failed Open
            ' leaves nothing tracked.
            Dim book As New Workbook(Me, Filename)
            _open.Add(book)
            Return book
        End Function

        Friend Sub Forget(ByVal book As Workbook)
            _open.Remove(book)
        End Sub

        Friend Sub CloseAll()
            ' The snapshot is needed because each Close calls Forget, which removes the book from
            ' _open. Looping over the live list would fail as it changes.
            For Each book In _open.ToArray()
                book.Close(False)
            Next
        End Sub
    End Class

    ''' <summary>An open .xlsx file.</summary>
    Public Class Workbook
        Private ReadOnly _owner As Workbooks
        Private ReadOnly _path As String
        Private _package As ExcelPackage
        Private ReadOnly _sheets As Sheets

        Friend Sub New(ByVal owner As Workbooks, ByVal path As String)
            _owner = owner
            ' The full path is resolved once. A later save writes to the same file even if the
            ' current directory changes.
            _path = IO.Path.GetFullPath(path)
            If Not File.Exists(_path) Then
                Throw New FileNotFoundException("ファイルが見つかりません", _path)
            End If
            ' Read from a copy in memory, so the file itself stays free (the caller deletes it).
            _package = New ExcelPackage(New MemoryStream(File.ReadAllBytes(_path)))
            ' Sheets holds the Workbook, not the package, so every sheet access goes through
            ' Package and fails after Close.
            _sheets = New Sheets(Me)
        End Sub

        Friend ReadOnly Property Package As ExcelPackage
            Get
                ' Close sets _package to Nothing. Any use of a book or its sheets after that
                ' throws here.
                If _package Is Nothing Then
                    Throw New InvalidOperationException("ブックは閉じられています")
                End If
                Return _package
            End Get
        End Property

        ''' <summary>Worksheets(index): by position (1-based) or by name.</summary>
        Public ReadOnly Property Worksheets As Sheets
            Get
                Return _sheets
            End Get
        End Property

        ''' <summary>Close(SaveChanges): saves to the file it was opened from only when SaveChanges is True.</summary>
        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing)
            ' A second Close does nothing.
            If _package Is Nothing Then
                Return
            End If
            Try
                ' The book is saved only when SaveChanges converts to True. Nothing, False and the
                ' default skip the write.
                If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) Then
                    File.WriteAllBytes(_path, _package.GetAsByteArray())
                End If
            Finally
                ' This runs even when the write throws, so the book is disposed and forgotten
                ' either way, and the exception still propagates.
                _package.Dispose()
                _package = Nothing
                _owner.Forget(Me)
            End Try
        End Sub

        ''' <summary>
        ''' ExportAsFixedFormat(Type, Filename): Type 0 (xlTypePDF) only. Every sheet is printed,
        ''' within its print area, by LibreOffice.
        ''' </summary>
        Public Sub ExportAsFixedFormat(ByVal Type As Object, Optional ByVal Filename As Object = Nothing)
            If CInt(Type) <> 0 Then
                Throw New NotSupportedException("PDF (xlTypePDF = 0) 以外の出力はできません")
            End If
            ' Filename must be given. CStr(Nothing) yields Nothing, which GetFullPath rejects.
            Dim target As String = IO.Path.GetFullPath(CStr(Filename))
            ' A fresh directory per call keeps concurrent exports from overwriting each other's
            ' book.xlsx and book.pdf.
            Dim workDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "OfferSystem-pdf-" & Guid.NewGuid().ToString("N"))
            Directory.CreateDirectory(workDir)
            Try
                Dim xlsx As String = IO.Path.Combine(workDir, "book.xlsx")
                ' The in-memory state is saved, including changes not yet written back. The file
                ' the book was opened from is untouched.
                _package.SaveAs(New FileInfo(xlsx))
                ' The converter names its output after the input, so this returns
                ' workDir/book.pdf.
                Dim pdf As String = LibreOffice.ConvertToPdf(xlsx, workDir)
                Dim targetDir As String = IO.Path.GetDirectoryName(target)
                If Not String.IsNullOrEmpty(targetDir) Then
                    Directory.CreateDirectory(targetDir)
                End If
                ' An existing target is deleted first because File.Move does not overwrite.
                If File.Exists(target) Then
                    File.Delete(target)
                End If
                File.Move(pdf, target)
            Finally
                Try
                    ' Only IOException is swallowed here, so a leftover temporary directory does
                    ' not hide the export's result or an earlier exception.
                    Directory.Delete(workDir, True)
                Catch ex As IOException
                End Try
            End Try
        End Sub
    End Class

    ''' <summary>The Worksheets collection.</summary>
    Public Class Sheets
        Private ReadOnly _book As Workbook

        Friend Sub New(ByVal book As Workbook)
            _book = book
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Object) As Worksheet
            Get
                ' The sheet list is read fresh on each access, so positions reflect any earlier
                ' Delete.
                Dim all = _book.Package.Workbook.Worksheets.ToList()
                If TypeOf Index Is String Then
                    For Each ws In all
                        ' A String index matches a sheet name ignoring case, and the first match
                        ' wins. A missing name throws ArgumentException.
                        If String.Equals(ws.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then
                            Return New Worksheet(_book, ws)
                        End If
                    Next
                    Throw New ArgumentException("シートがありません: " & CStr(Index))
                End If
                ' Any other index is converted with CInt and used 1-based. 0, or more than Count,
                ' throws.
                Dim pos As Integer = CInt(Index)
                If pos < 1 OrElse pos > all.Count Then
                    Throw New IndexOutOfRangeException("シート番号が範囲外です: " & pos)
                End If
                ' Each access returns a new wrapper. Wrappers keep no state beyond the workbook
                ' and the sheet.
                Return New Worksheet(_book, all(pos - 1))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _book.Package.Workbook.Worksheets.Count
            End Get
        End Property
    End Class

    Public Class Worksheet
        Private ReadOnly _book As Workbook
        Friend ReadOnly Sheet As ExcelWorksheet

        Friend Sub New(ByVal book As Workbook, ByVal sheet As ExcelWorksheet)
            _book = book
            Me.Sheet = sheet
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return Sheet.Name
            End Get
        End Property

        Public ReadOnly Property Range(ByVal Cell1 As Object) As Range
            Get
                ' Cell1 is an address string such as A1 or B2:C3, passed to the sheet's Cells.
                Return New Range(Me, Sheet.Cells(CStr(Cell1)))
            End Get
        End Property

        Public ReadOnly Property Shapes As Shapes
            Get
                Return New Shapes(Me)
            End Get
        End Property

        Public ReadOnly Property PageSetup As PageSetup
            Get
                Return New PageSetup(Sheet)
            End Get
        End Property

        ''' <summary>Removes the sheet; later sheets move up one position.</summary>
        Public Sub Delete()
            _book.Package.Workbook.Worksheets.Delete(Sheet)
        End Sub

        ' ---- geometry in points, as Excel reports it (column widths through the workbook's
        ' ---- maximum digit width, the same way EPPlus anchors pictures) ----

        Friend Function ColumnPixels(ByVal col As Integer) As Integer
            ' Width in characters becomes pixels through mdw, the workbook's maximum digit width.
            ' With mdw 7 and width 9.140625: 128/7 truncates to 18, and (2340 + 18) / 256 * 7 =
            ' 64.48, which truncates to 64 px. A hidden column counts as 0.
            Dim mdw As Decimal = Sheet.Workbook.MaxFontWidth
            Dim column = Sheet.Column(col)
            Dim width As Decimal = If(column.Hidden, 0D, CDec(column.Width))
            Return CInt(Decimal.Truncate(((256D * width + Decimal.Truncate(128D / mdw)) / 256D) * mdw))
        End Function

        Friend Function RowPixels(ByVal row As Integer) As Integer
            Dim r = Sheet.Row(row)
            If r.Hidden Then
                Return 0
            End If
            ' Row height in points becomes pixels at 0.75 pt per px, truncated. For example, 15 pt
            ' gives 20 px. A hidden row gives 0.
            Return CInt(Math.Truncate(r.Height / 0.75))
        End Function

        ''' <summary>Pixels from the sheet's left edge to the left of column col.</summary>
        Friend Function LeftPixels(ByVal col As Integer) As Integer
            ' The widths of columns 1 to col - 1 are summed on every call, so col 1 gives 0.
            Dim px As Integer = 0
            For c As Integer = 1 To col - 1
                px += ColumnPixels(c)
            Next
            Return px
        End Function

        Friend Function TopPixels(ByVal row As Integer) As Integer
            Dim px As Integer = 0
            For r As Integer = 1 To row - 1
                px += RowPixels(r)
            Next
            Return px
        End Function
    End Class

    Public Class Range
        Private ReadOnly _sheet As Worksheet
        Private ReadOnly _cells As ExcelRange

        Friend Sub New(ByVal sheet As Worksheet, ByVal cells As ExcelRange)
            _sheet = sheet
            _cells = cells
        End Sub

        Private ReadOnly Property FirstCell As ExcelRange
            Get
                ' FirstCell is the top-left cell of the range, whatever merging applies.
                Return _sheet.Sheet.Cells(_cells.Start.Row, _cells.Start.Column)
            End Get
        End Property

        ''' <summary>
        ''' The value of the first cell; setting writes every cell of the range. Nothing and
        ''' DBNull clear the cell. Text replaces any character formatting.
        ''' </summary>
        Public Property Value2 As Object
            Get
                Dim v = FirstCell.Value
                If TypeOf v Is Date Then
                    ' Dates come back as OLE Automation serial numbers, which is how Value2
                    ' reports dates.
                    Return CDate(v).ToOADate()
                End If
                Return v
            End Get
            Set(ByVal value As Object)
                ' Nothing and DBNull clear the cell. A Date is stored as its serial number, so how
                ' it displays depends on the cell's number format.
                If value Is Nothing OrElse TypeOf value Is DBNull Then
                    value = Nothing
                ElseIf TypeOf value Is Date Then
                    value = CDate(value).ToOADate()
                End If
                For r As Integer = _cells.Start.Row To _cells.End.Row
                    For c As Integer = _cells.Start.Column To _cells.End.Column
                        Dim cell = _sheet.Sheet.Cells(r, c)
                        ' Rich text is cleared first, so runs applied earlier through Characters
                        ' do not carry over to the new value.
                        If cell.IsRichText Then
                            cell.RichText.Clear()
                            cell.IsRichText = False
                        End If
                        cell.Value = value
                    Next
                Next
            End Set
        End Property

        ''' <summary>Points from the left edge of the sheet.</summary>
        Public ReadOnly Property Left As Double
            Get
                ' Pixels become points at 0.75, that is 72 pt per 96 px.
                Return _sheet.LeftPixels(_cells.Start.Column) * 0.75
            End Get
        End Property

        Public ReadOnly Property Top As Double
            Get
                Return _sheet.TopPixels(_cells.Start.Row) * 0.75
            End Get
        End Property

        ''' <summary>Width of the whole range in points (a merged area only when addressed whole).</summary>
        Public ReadOnly Property Width As Double
            Get
                ' Width runs from the left edge of the start column to the left edge of the column
                ' after the end. For B2:C2 with 64 px columns, that is (192 - 64) * 0.75 = 96 pt.
                Return (_sheet.LeftPixels(_cells.End.Column + 1) - _sheet.LeftPixels(_cells.Start.Column)) * 0.75
            End Get
        End Property

        Public ReadOnly Property Height As Double
            Get
                ' Height uses the same measure over rows: the top of the row after the end minus
                ' the top of the start row.
                Return (_sheet.TopPixels(_cells.End.Row + 1) - _sheet.TopPixels(_cells.Start.Row)) * 0.75
            End Get
        End Property

        ''' <summary>Characters(Start, Length): 1-based span of the first cell's text.</summary>
        Public ReadOnly Property Characters(Optional ByVal Start As Object = Nothing, Optional ByVal Length As Object = Nothing) As Characters
            Get
                ' Start defaults to 1. Length defaults to Integer.MaxValue, which means up to the
                ' end of the text.
                Dim s As Integer = If(Start Is Nothing, 1, CInt(Start))
                Dim l As Integer = If(Length Is Nothing, Integer.MaxValue, CInt(Length))
                Return New Characters(FirstCell, s, l)
            End Get
        End Property
    End Class

    Public Class Characters
        Private ReadOnly _font As CharactersFont

        Friend Sub New(ByVal cell As ExcelRange, ByVal start As Integer, ByVal length As Integer)
            _font = New CharactersFont(cell, start, length)
        End Sub

        Public ReadOnly Property Font As CharactersFont
            Get
                Return _font
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The font of a span of characters. Setting a property turns the cell into rich text: one
    ''' run per stretch of characters that share the same formatting, each with the cell's font.
    ''' </summary>
    Public Class CharactersFont
        Private ReadOnly _cell As ExcelRange
        Private ReadOnly _start As Integer
        Private ReadOnly _length As Integer

        ''' <summary>
        ''' One CharFormat is kept per character. SameAs decides where Apply starts a new run.
        ''' </summary>
        Private Class CharFormat
            Public Superscript As Boolean
            Public Subscript As Boolean
            Public Italic As Boolean
            Public Bold As Boolean

            Public Function SameAs(ByVal other As CharFormat) As Boolean
                Return Superscript = other.Superscript AndAlso Subscript = other.Subscript AndAlso
                       Italic = other.Italic AndAlso Bold = other.Bold
            End Function
        End Class

        Friend Sub New(ByVal cell As ExcelRange, ByVal start As Integer, ByVal length As Integer)
            _cell = cell
            _start = start
            _length = length
        End Sub

        Public Property Superscript As Boolean
            Get
                ' Reads True only if every character in the span is superscript. An empty span,
                ' such as a start beyond the text, reads True.
                Return SpanFormats().All(Function(f) f.Superscript)
            End Get
            Set(ByVal value As Boolean)
                ' Setting superscript clears subscript. Clearing superscript leaves subscript as
                ' it was.
                Apply(Sub(f)
                          f.Superscript = value
                          If value Then f.Subscript = False
                      End Sub)
            End Set
        End Property

        Public Property Subscript As Boolean
            Get
                Return SpanFormats().All(Function(f) f.Subscript)
            End Get
            Set(ByVal value As Boolean)
                Apply(Sub(f)
                          f.Subscript = value
                          If value Then f.Superscript = False
                      End Sub)
            End Set
        End Property

        ''' <summary>
        ''' "標準"/"Regular", "斜体"/"Italic", "太字"/"Bold", "太字 斜体"/"Bold Italic".
        ''' </summary>
        Public Property FontStyle As String
            Get
                ' An empty span reads as 標準, because both flags need at least one character.
                Dim span = SpanFormats().ToList()
                Dim italic = span.Count > 0 AndAlso span.All(Function(f) f.Italic)
                Dim bold = span.Count > 0 AndAlso span.All(Function(f) f.Bold)
                If bold AndAlso italic Then Return "太字 斜体"
                If bold Then Return "太字"
                If italic Then Return "斜体"
                Return "標準"
            End Get
            Set(ByVal value As String)
                Dim style As String = If(value, String.Empty)
                ' Style names match by substring, in Japanese or in English ignoring case. Bold
                ' Italic sets both flags, oblique counts as italic, and Nothing sets neither.
                Dim italic As Boolean = style.Contains("斜体") OrElse style.IndexOf("italic", StringComparison.OrdinalIgnoreCase) >= 0 OrElse style.IndexOf("oblique", StringComparison.OrdinalIgnoreCase) >= 0
                Dim bold As Boolean = style.Contains("太字") OrElse style.IndexOf("bold", StringComparison.OrdinalIgnoreCase) >= 0
                Apply(Sub(f)
                          f.Italic = italic
                          f.Bold = bold
                      End Sub)
            End Set
        End Property

        Private Function CellText() As String
            ' For rich text, CellText is the runs' text joined. Otherwise it is the value as a
            ' string, and Nothing gives an empty string.
            If _cell.IsRichText Then
                Return _cell.RichText.Text
            End If
            Return If(_cell.Value Is Nothing, String.Empty, Convert.ToString(_cell.Value))
        End Function

        ''' <summary>The formats of the characters from Start, Length of them.</summary>
        Private Function SpanFormats() As IEnumerable(Of CharFormat)
            ' Skip with a start of 0 or less skips nothing. Take stops at the end of the text.
            Return ReadFormats().Skip(_start - 1).Take(_length)
        End Function

        ''' <summary>One format per character of the cell's text, from its rich-text runs.</summary>
        Private Function ReadFormats() As List(Of CharFormat)
            Dim formats As New List(Of CharFormat)
            If _cell.IsRichText Then
                ' Each UTF-16 character of each run yields one entry. The list therefore has the
                ' same length as CellText, which Apply indexes together with it.
                For i As Integer = 0 To _cell.RichText.Count - 1
                    Dim run = _cell.RichText(i)
                    For Each ch In If(run.Text, String.Empty)
                        formats.Add(New CharFormat With {
                            .Superscript = run.VerticalAlign = ExcelVerticalAlignmentFont.Superscript,
                            .Subscript = run.VerticalAlign = ExcelVerticalAlignmentFont.Subscript,
                            .Italic = run.Italic,
                            .Bold = run.Bold})
                    Next
                Next
            Else
                ' In a plain cell, every character takes the cell font's flags.
                Dim font = _cell.Style.Font
                For Each ch In CellText()
                    formats.Add(New CharFormat With {
                        .Superscript = font.VerticalAlign = ExcelVerticalAlignmentFont.Superscript,
                        .Subscript = font.VerticalAlign = ExcelVerticalAlignmentFont.Subscript,
                        .Italic = font.Italic,
                        .Bold = font.Bold})
                Next
            End If
            Return formats
        End Function

        Private Sub Apply(ByVal change As Action(Of CharFormat))
            Dim text As String = CellText()
            ' An empty cell is left as it is and never becomes rich text. Text must be written
            ' before it is formatted.
            If text.Length = 0 Then
                Return
            End If
            Dim formats = ReadFormats()
            ' A start below 1 is treated as 1, and the end is clamped to the text length. CLng
            ' keeps first plus Integer.MaxValue from overflowing. For m2 with Characters(2,1),
            ' first and last are both 1.
            Dim first As Integer = Math.Max(_start, 1) - 1
            Dim last As Integer = CInt(Math.Min(CLng(first) + Math.Max(_length, 0), text.Length)) - 1
            For i As Integer = first To last
                change(formats(i))
            Next

            ' The cell's font name and size are read before the runs are cleared, so every rebuilt
            ' run carries them.
            Dim font = _cell.Style.Font
            Dim fontName As String = font.Name
            Dim fontSize As Single = font.Size
            _cell.RichText.Clear()
            _cell.IsRichText = True
            Dim runStart As Integer = 0
            For i As Integer = 1 To text.Length
                ' OrElse stops formats(text.Length), which is out of range, from being read at the
                ' end. For m2 with the 2 superscript: at i=1 the formats differ, so run m is
                ' written; at i=2 the end writes run 2 as superscript.
                If i = text.Length OrElse Not formats(i).SameAs(formats(runStart)) Then
                    Dim f = formats(runStart)
                    Dim run As ExcelRichText = _cell.RichText.Add(text.Substring(runStart, i - runStart))
                    If Not String.IsNullOrEmpty(fontName) Then run.FontName = fontName
                    If fontSize > 0 Then run.Size = fontSize
                    run.Bold = f.Bold
                    run.Italic = f.Italic
                    run.VerticalAlign = If(f.Superscript, ExcelVerticalAlignmentFont.Superscript,
                                         If(f.Subscript, ExcelVerticalAlignmentFont.Subscript, ExcelVerticalAlignmentFont.None))
                    runStart = i
                End If
            Next
        End Sub
    End Class

    Public Class Shapes
        Private ReadOnly _sheet As Worksheet
        ''' <summary>
        ''' The counter is Shared and incremented with Interlocked. Picture names therefore stay
        ''' unique across every sheet and thread in the process.
        ''' </summary>
        Private Shared _counter As Integer

        Friend Sub New(ByVal sheet As Worksheet)
            _sheet = sheet
        End Sub

        ''' <summary>
        ''' AddPicture(Filename, LinkToFile, SaveWithDocument, Left, Top, Width, Height): embeds the
        ''' image with its top-left corner at (Left, Top) points; Width/Height -1 keep the image's
        ''' own size. New pictures are in front of those already there.
        ''' </summary>
        Public Function AddPicture(ByVal Filename As String, ByVal LinkToFile As Object, ByVal SaveWithDocument As Object,
                                   ByVal Left As Single, ByVal Top As Single,
                                   Optional ByVal Width As Single = -1, Optional ByVal Height As Single = -1) As Shape
            Dim file As New FileInfo(Filename)
            If Not file.Exists Then
                Throw New FileNotFoundException("画像ファイルが見つかりません", Filename)
            End If
            Dim widthPx, heightPx As Integer
            ' The image is read from a byte copy, so the file is not locked. Natural size is
            ' converted to 96-dpi pixels, with 96 assumed when no resolution is reported. For
            ' example, 300 px at 150 dpi gives 192 px, and a Width of 72 pt gives 96 px.
            Using img As Image = Image.FromStream(New MemoryStream(IO.File.ReadAllBytes(file.FullName)))
                Dim dpiX As Single = If(img.HorizontalResolution > 0, img.HorizontalResolution, 96.0F)
                Dim dpiY As Single = If(img.VerticalResolution > 0, img.VerticalResolution, 96.0F)
                widthPx = If(Width < 0, CInt(Math.Round(img.Width * 96.0 / dpiX)), CInt(Math.Round(Width / 0.75)))
                heightPx = If(Height < 0, CInt(Math.Round(img.Height * 96.0 / dpiY)), CInt(Math.Round(Height / 0.75)))
            End Using

            Dim name As String = "Picture " & Threading.Interlocked.Increment(_counter)
            ' The name is how Shape.ZOrder finds this picture in the drawing XML later.
            Dim pic As ExcelPicture = _sheet.Sheet.Drawings.AddPicture(name, file)

            ' Anchor at the cell that holds (Left, Top), with the rest as offset in pixels.
            Dim leftPx As Integer = CInt(Math.Round(Left / 0.75))
            Dim topPx As Integer = CInt(Math.Round(Top / 0.75))
            Dim col As Integer = 1
            Dim acc As Integer = 0
            ' Column widths are added until the next column would pass leftPx. With 64 px columns
            ' and Left 100 pt, leftPx is 133: the walk stops at column 3, 128 px in, so the offset
            ' is 5 px.
            Do While acc + _sheet.ColumnPixels(col) <= leftPx AndAlso col < ExcelPackage.MaxColumns
                acc += _sheet.ColumnPixels(col)
                col += 1
            Loop
            Dim colOff As Integer = leftPx - acc
            Dim row As Integer = 1
            acc = 0
            Do While acc + _sheet.RowPixels(row) <= topPx AndAlso row < ExcelPackage.MaxRows
                acc += _sheet.RowPixels(row)
                row += 1
            Loop
            Dim rowOff As Integer = topPx - acc
            ' SetPosition takes zero-based row and column indexes, hence the - 1.
            pic.SetPosition(row - 1, rowOff, col - 1, colOff)
            ' The size is at least 1 px in each direction.
            pic.SetSize(Math.Max(widthPx, 1), Math.Max(heightPx, 1))
            Return New Shape(_sheet, name)
        End Function
    End Class

    Public Class Shape
        Private ReadOnly _sheet As Worksheet
        Private ReadOnly _name As String

        Friend Sub New(ByVal sheet As Worksheet, ByVal name As String)
            _sheet = sheet
            _name = name
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property

        ''' <summary>
        ''' ZOrder(msoBringToFront = 0 | msoSendToBack = 1): moves the picture to the end or the
        ''' start of the sheet's drawing list (drawn last = in front).
        ''' </summary>
        Public Sub ZOrder(ByVal ZOrderCmd As Integer)
            ' The anchor element is found by the cNvPr name in the spreadsheetDrawing namespace.
            ' Element order in this XML is the drawing order. An unknown name returns without
            ' change.
            Dim xml As XmlDocument = _sheet.Sheet.Drawings.DrawingXml
            Dim root As XmlElement = xml.DocumentElement
            Dim anchor As XmlNode = Nothing
            For Each node As XmlNode In root.ChildNodes
                If node.NodeType <> XmlNodeType.Element Then Continue For
                For Each cNvPr As XmlElement In CType(node, XmlElement).GetElementsByTagName("cNvPr", "http://schemas.openxmlformats.org/drawingml/2006/spreadsheetDrawing")
                    If cNvPr.GetAttribute("name") = _name Then
                        anchor = node
                    End If
                Next
                If anchor IsNot Nothing Then Exit For
            Next
            If anchor Is Nothing Then
                Return
            End If
            ' 0 moves the picture to the end of the list, so it is drawn in front. 1 moves it to
            ' the start, behind the others. Any other value throws.
            Select Case ZOrderCmd
                Case 0
                    root.RemoveChild(anchor)
                    root.AppendChild(anchor)
                Case 1
                    root.RemoveChild(anchor)
                    root.PrependChild(anchor)
                Case Else
                    Throw New NotSupportedException("ZOrder " & ZOrderCmd)
            End Select
        End Sub
    End Class

    ''' <summary>PrintArea, Zoom and FitToPagesTall/Wide of a sheet.</summary>
    Public Class PageSetup
        Private ReadOnly _sheet As ExcelWorksheet

        Friend Sub New(ByVal sheet As ExcelWorksheet)
            _sheet = sheet
        End Sub

        ''' <summary>"A1:L152" (or "$A$1:$L$152"); "" removes the print area.</summary>
        Public Property PrintArea As String
            Get
                Dim area = _sheet.PrinterSettings.PrintArea
                If area Is Nothing Then
                    Return String.Empty
                End If
                ' The sheet-name qualifier is removed, quoted or not. For example, 'Sheet
                ' 1'!A1:L152 becomes A1:L152.
                Return area.Address.Replace("'" & _sheet.Name & "'!", "").Replace(_sheet.Name & "!", "")
            End Get
            Set(ByVal value As String)
                If String.IsNullOrEmpty(value) Then
                    _sheet.PrinterSettings.PrintArea = Nothing
                Else
                    ' Dollar signs are removed before the address is resolved to a range on this
                    ' sheet.
                    _sheet.PrinterSettings.PrintArea = _sheet.Cells(value.Replace("$", ""))
                End If
            End Set
        End Property

        ''' <summary>False: scale by FitToPagesWide/Tall; a number: percent.</summary>
        Public Property Zoom As Object
            Get
                ' When fit-to-page is on, Zoom reads False. Otherwise it reads the scale
                ' percentage.
                If _sheet.PrinterSettings.FitToPage Then
                    Return False
                End If
                Return _sheet.PrinterSettings.Scale
            End Get
            Set(ByVal value As Object)
                If TypeOf value Is Boolean Then
                    ' Zoom = False turns fit-to-page on, and True turns it off. A number turns it
                    ' off and sets the percentage.
                    _sheet.PrinterSettings.FitToPage = Not CBool(value)
                Else
                    _sheet.PrinterSettings.FitToPage = False
                    _sheet.PrinterSettings.Scale = CInt(value)
                End If
            End Set
        End Property

        Public Property FitToPagesTall As Object
            Get
                Return _sheet.PrinterSettings.FitToHeight
            End Get
            Set(ByVal value As Object)
                ' A Boolean, as in Excel's False for automatic, is stored as 0. Anything else goes
                ' through CInt.
                _sheet.PrinterSettings.FitToHeight = If(TypeOf value Is Boolean, 0, CInt(value))
            End Set
        End Property

        Public Property FitToPagesWide As Object
            Get
                Return _sheet.PrinterSettings.FitToWidth
            End Get
            Set(ByVal value As Object)
                ' The page width follows the same rule: a Boolean becomes 0 and any other value
                ' goes through CInt.
                _sheet.PrinterSettings.FitToWidth = If(TypeOf value Is Boolean, 0, CInt(value))
            End Set
        End Property
    End Class

    ''' <summary>LibreOffice in headless mode, with a profile of its own.</summary>
    Friend NotInheritable Class LibreOffice
        Private Sub New()
        End Sub

        Private Shared Function FindSoffice() As String
            ' The fixed install locations are tried first. Otherwise soffice is left for
            ' Process.Start to find on PATH.
            For Each candidate In {"/usr/bin/soffice", "/usr/lib/libreoffice/program/soffice", "/opt/libreoffice/program/soffice"}
                If File.Exists(candidate) Then
                    Return candidate
                End If
            Next
            Return "soffice"
        End Function

        ''' <summary>Converts xlsx to PDF in outDir; returns the PDF's path.</summary>
        Friend Shared Function ConvertToPdf(ByVal xlsx As String, ByVal outDir As String) As String
            ' A separate profile per user name, reused across calls, is passed as a file URI. The
            ' regular user profile is therefore not used.
            Dim profile As String = IO.Path.Combine(IO.Path.GetTempPath(), "OfferSystem-soffice-" & Environment.UserName)
            Dim psi As New ProcessStartInfo(FindSoffice())
            ' The output directory and input path are quoted for spaces. The profile URI escapes
            ' spaces itself.
            psi.Arguments = String.Format("-env:UserInstallation={0} --headless --norestore --nologo --convert-to pdf --outdir ""{1}"" ""{2}""",
                                          New Uri(profile).AbsoluteUri, outDir, xlsx)
            psi.UseShellExecute = False
            psi.CreateNoWindow = True
            psi.RedirectStandardOutput = True
            psi.RedirectStandardError = True
            Dim output As String
            Dim started As Process
            Try
                ' A missing or unstartable executable raises Win32Exception, which is rethrown as
                ' IOException.
                started = Process.Start(psi)
            Catch ex As ComponentModel.Win32Exception
                Throw New IOException("LibreOffice (soffice) を起動できません。libreoffice-calc-nogui が必要です: " & ex.Message, ex)
            End Try
            Using p As Process = started
                ' Standard error is drained in the background while standard output is read. This
                ' keeps either pipe from filling up and stalling the process.
                Dim errTask = p.StandardError.ReadToEndAsync()
                output = p.StandardOutput.ReadToEnd()
                ' The limit is 180000 ms, that is three minutes, after which the process is killed
                ' and the conversion fails with TimeoutException.
                If Not p.WaitForExit(180000) Then
                    Try
                        ' Kill throws InvalidOperationException if the process has already exited.
                        ' That case is ignored so that the timeout exception is what reaches the
                        ' caller.
                        p.Kill()
                    Catch ex As InvalidOperationException
                    End Try
                    Throw New TimeoutException("LibreOffice の PDF 変換が終わりません")
                End If
                output &= errTask.Result
            End Using
            ' Success is judged by whether the PDF file exists, not by the exit code. On failure,
            ' the captured output goes into the message.
            Dim pdf As String = IO.Path.Combine(outDir, IO.Path.GetFileNameWithoutExtension(xlsx) & ".pdf")
            If Not File.Exists(pdf) Then
                Throw New IOException("LibreOffice で PDF に変換できませんでした: " & output.Trim())
            End If
            Return pdf
        End Function
    End Class

End Namespace
