' Stand-in for the PDF-creation library that frmDemo imports: lays a report out from what the form
' set and writes it with PDFsharp. Written for this demo from the form's calls.
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf
Imports Rizsoft.PDF.Entities

''' <summary>
''' A band of the template row, drawn at the grid's left edge.
''' </summary>
Public Class Rectangle
    Public Property FillColor As Color = Color.Transparent
    Public Property BorderColor As Color = Color.Black
    Public Property BorderWidth As Double = 1
    Public Property PositionY As Double
    Public Property Width As Double
    Public Property Height As Double
End Class

Public Class rzPDFCreator

    ' Room left under the grid, in inches; the page number stands in it.
    Private Const BottomMargin As Double = 0.65
    Private Const CellPadding As Double = 0.05

    Private _pdf As PdfDocument
    Private _gfx As XGraphics
    ' Where the next grid row or template block goes on the current page.
    Private _y As Double

    Shared Sub New()
        GlobalFontSettings.FontResolver = New FontResolver()
    End Sub

    Public Sub New()
        Grid = New Grid(Document)
    End Sub

    Public ReadOnly Property Document As New Document
    Public ReadOnly Property Page As New Page
    Public ReadOnly Property Grid As Grid
    Public ReadOnly Property Warnings As New List(Of Warning)

    ''' <summary>
    ''' Makes the report and writes it. A file that can't be written adds an Error to Warnings.
    ''' </summary>
    Public Sub SavePDFToFile(ByVal fileName As String)
        _pdf = New PdfDocument()
        NewPage()
        With Grid.TemplateRow
            If .Texts.Count + .Rectangles.Count + .DataItems.Count = 0 Then DrawGrid() Else DrawTemplateRows()
        End With
        _gfx.Dispose()
        Try
            _pdf.Save(fileName)
        Catch ex As Exception
            AddWarning(WarningType.Error, "Could not write '" & fileName & "': " & ex.Message)
        End Try
    End Sub

    Private Sub AddWarning(type As WarningType, message As String)
        Warnings.Add(New Warning With {.WarningType = type, .Message = message})
    End Sub

    Private Sub NewPage()
        If _gfx IsNot Nothing Then _gfx.Dispose()
        Dim pdfPage As PdfPage = _pdf.AddPage()
        pdfPage.Width = XUnit.FromInch(Document.Width)
        pdfPage.Height = XUnit.FromInch(Document.Height)
        _gfx = XGraphics.FromPdfPage(pdfPage)
        For Each pageText As PageText In Page.PageText
            DrawText(pageText.Text, pageText, 0, 0, pageText.Forecolor, pageText.CenterTextOnPage)
        Next
        If Page.PageNumbering.Visible Then
            DrawText(Page.PageNumbering.Text & _pdf.PageCount, New PageText With {.PositionY = Document.Height - 0.3}, 0, 0, Color.Black, True)
        End If
        _y = Grid.GridPlacement.PositionY
    End Sub

    ''' <summary>
    ''' Returns values when it has one entry per column; else warns that it is not used.
    ''' </summary>
    Private Function PerColumn(Of T)(values As T(), name As String, columnCount As Integer) As T()
        If values Is Nothing OrElse values.Length = columnCount Then Return values
        AddWarning(WarningType.Warning, name & " has " & values.Length & " entries for " & columnCount & " columns, so it is not used.")
        Return Nothing
    End Function

    Private Sub DrawGrid()
        Dim table As DataTable = Grid.Datasource
        Dim count As Integer = table.Columns.Count
        Dim headerAlignment As TextAlign() = PerColumn(Grid.ColumnHeaderTextAlignment, "ColumnHeaderTextAlignment", count)
        Dim rowAlignment As TextAlign() = PerColumn(Grid.ColumnRowTextAlignment, "ColumnRowTextAlignment", count)
        Dim widths As Double() = If(PerColumn(Grid.ColumnWidth, "ColumnWidth", count), Enumerable.Repeat(Grid.GridPlacement.Width / count, count).ToArray())
        Dim captions As String() = table.Columns.Cast(Of DataColumn)().Select(Function(column) column.Caption).ToArray()

        DrawGridRow(captions, Grid.HeaderStyle, headerAlignment, widths)
        For i As Integer = 0 To table.Rows.Count - 1
            Dim style As GridStyle = If(i Mod 2 = 0, Grid.RowStyle, Grid.AlternatingRowStyle)
            If _y + RowHeight(style) > Document.Height - BottomMargin Then
                NewPage()
                DrawGridRow(captions, Grid.HeaderStyle, headerAlignment, widths)
            End If
            DrawGridRow(table.Rows(i).ItemArray.Select(Function(value) Convert.ToString(value)).ToArray(), style, rowAlignment, widths)
        Next
    End Sub

    Private Shared Function RowHeight(style As GridStyle) As Double
        Return style.FontSize * 1.8 / 72
    End Function

    Private Sub DrawGridRow(texts As String(), style As GridStyle, alignment As TextAlign(), widths As Double())
        Dim height As Double = RowHeight(style)
        Dim x As Double = GridPlacement.Margin
        Dim font As XFont = NewFont(style.Bold, style.FontSize)
        For i As Integer = 0 To texts.Length - 1
            Dim cell As New XRect(Points(x), Points(_y), Points(widths(i)), Points(height))
            _gfx.DrawRectangle(New XSolidBrush(ToXColor(style.BackColor)), cell)
            If Grid.GridLines = GridBorder.All Then _gfx.DrawRectangle(XPens.Black, cell)
            cell.Inflate(-Points(CellPadding), 0)
            _gfx.DrawString(texts(i), font, New XSolidBrush(ToXColor(style.Forecolor)), cell,
                            StringFormat(If(alignment Is Nothing, Grid.RowTextAlignment, alignment(i))))
            x += widths(i)
        Next
        _y += height
        If Grid.GridLines = GridBorder.Horizontal Then DrawHorizontalLine()
    End Sub

    Private Shared Function StringFormat(alignment As TextAlign) As XStringFormat
        Select Case alignment
            Case TextAlign.Center : Return XStringFormats.Center
            Case TextAlign.Right : Return XStringFormats.CenterRight
            Case Else : Return XStringFormats.CenterLeft
        End Select
    End Function

    Private Sub DrawHorizontalLine()
        _gfx.DrawLine(XPens.Black, Points(GridPlacement.Margin), Points(_y), Points(GridPlacement.Margin + Grid.GridPlacement.Width), Points(_y))
    End Sub

    ''' <summary>
    ''' Draws each data row as one block of the template row's items, as tall as they reach.
    ''' </summary>
    Private Sub DrawTemplateRows()
        Dim table As DataTable = Grid.Datasource
        Dim template As TemplateRow = Grid.TemplateRow
        Dim height As Double = 0
        For Each rectangle As Rectangle In template.Rectangles
            height = Math.Max(height, rectangle.PositionY + rectangle.Height)
        Next
        For Each item As TextItem In template.Texts.Cast(Of TextItem)().Concat(template.DataItems)
            height = Math.Max(height, item.PositionY + TextHeight(item))
        Next
        For Each item As DataItem In template.DataItems
            If Not table.Columns.Contains(item.FieldName) Then
                AddWarning(WarningType.Warning, "DataItem FieldName '" & item.FieldName & "' is not a column of the data, so it is left blank.")
            End If
        Next

        Dim left As Double = GridPlacement.Margin
        For Each row As DataRow In table.Rows
            If _y + height > Document.Height - BottomMargin AndAlso _y > Grid.GridPlacement.PositionY Then NewPage()
            For Each rectangle As Rectangle In template.Rectangles
                _gfx.DrawRectangle(New XPen(ToXColor(rectangle.BorderColor), rectangle.BorderWidth), New XSolidBrush(ToXColor(rectangle.FillColor)),
                                   Points(left), Points(_y + rectangle.PositionY), Points(rectangle.Width), Points(rectangle.Height))
            Next
            For Each pageText As PageText In template.Texts
                DrawText(pageText.Text, pageText, left, _y, pageText.Forecolor, pageText.CenterTextOnPage)
            Next
            For Each item As DataItem In template.DataItems
                Dim value As String = If(table.Columns.Contains(item.FieldName), Convert.ToString(row(item.FieldName)), String.Empty)
                DrawText(value, item, left, _y, Color.Black, False)
            Next
            _y += height
            If Grid.GridLines = GridBorder.Horizontal Then DrawHorizontalLine()
        Next
    End Sub

    Private Shared Function TextHeight(item As TextItem) As Double
        Return item.FontSize * 1.2 / 72
    End Function

    ''' <summary>
    ''' Draws text with its top left at the item's position from (left, top), or centred across the page.
    ''' </summary>
    Private Sub DrawText(text As String, item As TextItem, left As Double, top As Double, color As Color, center As Boolean)
        Dim font As XFont = NewFont(item.Bold, item.FontSize)
        Dim x As Double = Points(left + item.PositionX)
        If center Then x = (Points(Document.Width) - _gfx.MeasureString(text, font).Width) / 2
        _gfx.DrawString(text, font, New XSolidBrush(ToXColor(color)), x, Points(top + item.PositionY), XStringFormats.TopLeft)
    End Sub

    Private Shared Function NewFont(bold As Boolean, size As Double) As XFont
        Return New XFont(FontResolver.FamilyName, size, If(bold, XFontStyleEx.Bold, XFontStyleEx.Regular))
    End Function

    Private Shared Function Points(inches As Double) As Double
        Return inches * 72
    End Function

    Private Shared Function ToXColor(color As Color) As XColor
        Return XColor.FromArgb(color.A, color.R, color.G, color.B)
    End Function

End Class
