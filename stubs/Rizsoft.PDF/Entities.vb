' Stand-in for the PDF-creation library that frmDemo imports: the settings a report is made from,
' written for this demo from the form's calls. Positions and sizes are inches from the top left,
' font sizes points.
Namespace Entities

    Public Enum PageOrientation
        Portrait
        Landscape
    End Enum

    Public Enum TextAlign
        Left
        Center
        Right
    End Enum

    Public Enum GridBorder
        ''' <summary>Lines around every cell.</summary>
        All
        ''' <summary>Lines between the rows only.</summary>
        Horizontal
    End Enum

    Public Enum WarningType
        Warning
        [Error]
    End Enum

    Public Class Warning
        Public Property WarningType As WarningType
        Public Property Message As String
    End Class

    ''' <summary>
    ''' A US Letter page in either orientation.
    ''' </summary>
    Public Class Document
        Public Property PageOrientation As PageOrientation = PageOrientation.Portrait

        Friend ReadOnly Property Width As Double
            Get
                Return If(PageOrientation = PageOrientation.Landscape, 11.0, 8.5)
            End Get
        End Property

        Friend ReadOnly Property Height As Double
            Get
                Return If(PageOrientation = PageOrientation.Landscape, 8.5, 11.0)
            End Get
        End Property
    End Class

    Public MustInherit Class TextItem
        Public Property Bold As Boolean
        Public Property FontSize As Double = 10
        Public Property PositionX As Double
        Public Property PositionY As Double
    End Class

    Public Class PageText
        Inherits TextItem
        Public Property Text As String
        Public Property CenterTextOnPage As Boolean
        Public Property Forecolor As Color = Color.Black
    End Class

    ''' <summary>
    ''' Shows the value of the column FieldName of each data row in a template row.
    ''' </summary>
    Public Class DataItem
        Inherits TextItem
        Public Property FieldName As String
    End Class

    ''' <summary>
    ''' What is drawn on every page: its texts and, when Visible, the page number at the bottom centre.
    ''' </summary>
    Public Class Page
        Public ReadOnly Property PageText As New List(Of PageText)
        Public ReadOnly Property PageNumbering As New PageNumbering
    End Class

    Public Class PageNumbering
        Public Property Text As String
        Public Property Visible As Boolean
    End Class

    Public Class GridStyle
        Public Property BackColor As Color = Color.White
        Public Property Forecolor As Color = Color.Black
        Public Property Bold As Boolean
        Public Property FontSize As Double = 10
    End Class

    ''' <summary>
    ''' The grid is centred on the page, between margins of Margin on either side.
    ''' </summary>
    Public Class GridPlacement
        Friend Const Margin As Double = 0.65
        Private ReadOnly _document As Document

        Friend Sub New(document As Document)
            _document = document
        End Sub

        ''' <summary>The grid's top on every page, below the texts that a report puts above it.</summary>
        Public Property PositionY As Double = 1.0

        ''' <summary>The page's width less the margins, for the orientation the document has now.</summary>
        Public ReadOnly Property Width As Double
            Get
                Return _document.Width - 2 * Margin
            End Get
        End Property
    End Class

    ''' <summary>
    ''' When it holds items, each data row is drawn as one block of them instead of a grid row.
    ''' </summary>
    Public Class TemplateRow
        Public ReadOnly Property Texts As New List(Of PageText)
        Public ReadOnly Property Rectangles As New List(Of Rectangle)
        Public ReadOnly Property DataItems As New List(Of DataItem)
    End Class

    Public Class Grid
        Friend Sub New(document As Document)
            GridPlacement = New GridPlacement(document)
        End Sub

        Public Property Datasource As DataTable
        Public ReadOnly Property GridPlacement As GridPlacement
        Public ReadOnly Property HeaderStyle As New GridStyle With {.BackColor = Color.LightGray, .Bold = True}
        Public ReadOnly Property RowStyle As New GridStyle
        Public ReadOnly Property AlternatingRowStyle As New GridStyle With {.BackColor = Color.WhiteSmoke}
        ''' <summary>One entry per column, or Nothing for RowTextAlignment; likewise ColumnRowTextAlignment.</summary>
        Public Property ColumnHeaderTextAlignment As TextAlign()
        Public Property ColumnRowTextAlignment As TextAlign()
        Public Property RowTextAlignment As TextAlign = TextAlign.Left
        ''' <summary>One width per column, or Nothing for equal widths across the grid.</summary>
        Public Property ColumnWidth As Double()
        Public Property GridLines As GridBorder = GridBorder.All
        Public ReadOnly Property TemplateRow As New TemplateRow
    End Class

End Namespace
