' A Windows Forms demo that turns XML data into PDF reports through rzPDFCreator, one report per
' button. Each click handler follows the same steps: create a fresh creator, load a DataTable with
' ReturnData or ReturnRowTemplateData, bind it to rz.Grid.Datasource, apply page, grid or template
' settings, call SavePDFToFile with the trimmed path from its text box, then pass the creator to
' ShowStatus. No creator or table is kept between clicks, so each report starts from a newly
' loaded file and default settings. ShowStatus reads rz.Warnings and writes a time-stamped summary
' into txtStatus.
Imports Rizsoft.PDF.Entities
Imports Rizsoft.PDF
Imports System.Text
''' <summary>
''' Demo using VB.NET
''' </summary>
Public Class frmDemo

    ''' <summary>
    ''' Simplest report: after binding the data nothing else is set, so all layout choices are left
    ''' to the creator's defaults. Any leading or trailing spaces in txtLocationSimple are trimmed
    ''' before the path is used.
    ''' </summary>
    Private Sub btnCreateSimple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateSimple.Click

        'Create New PDFCreator
        Dim rz As New rzPDFCreator()

        'Specify Grid Datasource
        rz.Grid.Datasource = Me.ReturnData()

        'Save PDF
        rz.SavePDFToFile(txtLocationSimple.Text.Trim())

        'Show Status
        ShowStatus(rz)

    End Sub

    ''' <summary>
    ''' Runs the same load, bind, save and report steps as the simple report. Between binding and
    ''' saving it sets captions, portrait orientation, three page texts, page numbering and grid
    ''' styles, and all of these are set before SavePDFToFile is called.
    ''' </summary>
    Private Sub btnCreateAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateAdvanced.Click

        'Create New PDFCreator
        Dim rz As New rzPDFCreator()

        ' One variable serves all three page texts. Each block assigns a New PageText before
        ' setting properties, so the objects already added to rz.Page.PageText are not changed by
        ' the blocks that follow.
        Dim objPageText As PageText = Nothing

        'Get dt
        Dim dt As DataTable = Me.ReturnData()

        'Alter column caption/heading
        dt.Columns.Item("EmployeeID").Caption = "ID"
        ' Only Caption changes and ColumnName stays, so lookups by name like these keep working.
        ' Columns.Item returns Nothing for a name not in the table, and the Caption assignment
        ' then throws, so each name here must exist in demodata.xml.
        dt.Columns.Item("FirstName").Caption = "First Name"
        dt.Columns.Item("LastName").Caption = "Last Name"
        dt.Columns.Item("JobTitle").Caption = "Job Title"

        'Set page orientation
        rz.Document.PageOrientation = PageOrientation.Portrait

        'Specify Grid Datasource
        rz.Grid.Datasource = dt

        '#Region Page Customisations"

        'Add page header text, center text on page
        objPageText = New PageText()
        objPageText.Text = "Employee Report"
        objPageText.Bold = True
        objPageText.FontSize = 22
        ' Only the vertical position is given. With CenterTextOnPage set, no PositionX is
        ' assigned.
        objPageText.PositionY = 0.5
        objPageText.CenterTextOnPage = True
        rz.Page.PageText.Add(objPageText)

        objPageText = New PageText()
        ' The date and time are taken at click time and formatted as month/day/two-digit year plus
        ' a 12-hour time with AM/PM.
        objPageText.Text = "Report Date: " & DateTime.Now.ToString("MM/dd/yy hh:mm tt")
        objPageText.FontSize = 10
        objPageText.PositionX = 5.7
        ' The position is derived from the grid instead of being fixed. If GridPlacement.PositionY
        ' were 1.0, this text would sit at 0.84, so moving the grid also moves the date line.
        objPageText.PositionY = rz.Grid.GridPlacement.PositionY - 0.16
        rz.Page.PageText.Add(objPageText)

        'Add page footer text, center text on page
        objPageText = New PageText()
        objPageText.Text = "The following information is provided for demonstration purposes only"
        ' Only position, gray colour and centring are set for the footer, so its size and weight
        ' stay at PageText defaults.
        objPageText.PositionY = 10.5
        objPageText.Forecolor = System.Drawing.Color.Gray
        objPageText.CenterTextOnPage = True
        rz.Page.PageText.Add(objPageText)

        'Plugin page numbers to footer
        rz.Page.PageNumbering.Text = "Page "
        rz.Page.PageNumbering.Visible = True

        '#End Region

        '#Region Grid Customisations"

        rz.Grid.HeaderStyle.BackColor = System.Drawing.Color.CornflowerBlue
        rz.Grid.HeaderStyle.Forecolor = System.Drawing.Color.White
        rz.Grid.HeaderStyle.Bold = True
        ' Header alignment is positional: element i applies to grid column i. The six entries here
        ' are all Left.
        rz.Grid.ColumnHeaderTextAlignment = New TextAlign() {TextAlign.Left, TextAlign.Left, TextAlign.Left, TextAlign.Left, TextAlign.Left, TextAlign.Left}

        rz.Grid.RowStyle.BackColor = System.Drawing.Color.AliceBlue
        ' Plain and alternating rows get different back colours but share font size 10, which is
        ' set separately on each style on the next two lines.
        rz.Grid.AlternatingRowStyle.BackColor = System.Drawing.Color.LightSteelBlue
        rz.Grid.RowStyle.FontSize = 10
        rz.Grid.AlternatingRowStyle.FontSize = 10

        ' Cell alignment is also positional. The first column is centred and the other five are
        ' right-aligned, unlike the all-left headers.
        rz.Grid.ColumnRowTextAlignment = New TextAlign() {TextAlign.Center, TextAlign.Right, TextAlign.Right, TextAlign.Right, TextAlign.Right, TextAlign.Right}
            ' Six widths, one per entry of the alignment arrays. They add up to 7.2
            ' (0.3+1.3+1.4+1.7+1+1.5), so widening one column without narrowing another makes the
            ' grid wider overall.
            rz.Grid.ColumnWidth = New Double() {0.3, 1.3, 1.4, 1.7, 1, 1.5}

        '#End Region

        'Save PDF
        rz.SavePDFToFile(txtLocationAdvanced.Text.Trim())

        'Show Status
        ShowStatus(rz)

    End Sub

    ''' <summary>
    ''' Landscape report in which each record is laid out by rz.Grid.TemplateRow rather than as
    ''' column cells. The template is built from bold label texts, one shaded rectangle and
    ''' DataItems bound by field name. Labels sit at three X positions (0.1, 3.5 and 7.0), and each
    ''' value is placed to the right of its label.
    ''' </summary>
    Private Sub btnCreateRowTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateRowTemplate.Click

        'Create New PDFCreator
        Dim rz As New rzPDFCreator()

        Dim objPageText As PageText = Nothing

        ' Reused the same way as objPageText: each field block assigns a New DataItem before
        ' adding it, so earlier entries in DataItems keep their settings.
        Dim objDataItem As DataItem = Nothing

        ' Shared Y for one line of the template. Every label and value on a line reads this
        ' variable, so changing it once moves the whole line.
        Dim rowTopPosition As Double = 0.0


        ' Only declared here; the instance is created further down, before the rectangle is
        ' configured.
        Dim rec As Rizsoft.PDF.Rectangle
        'Get datasource
        rz.Grid.Datasource = Me.ReturnRowTemplateData()

        'Set page orientation
        rz.Document.PageOrientation = PageOrientation.Landscape

        'Set row alignment to center
        rz.Grid.RowTextAlignment = TextAlign.Center

        ' Only horizontal grid lines are drawn between rows. Alignment is set once for every
        ' column through RowTextAlignment, not through a per-column array.
        rz.Grid.GridLines = GridBorder.Horizontal

        '#Region Page Customisations"

        objPageText = New PageText()
            objPageText.Text = "Report Date: " & DateTime.Now.ToString("MM/dd/yy hh:mm tt")
            objPageText.FontSize = 12
            objPageText.PositionX = 7.8
            ' Uses the same grid-relative placement as the advanced report, 0.2 above
            ' GridPlacement.PositionY, with X 7.8 for the wider landscape page.
            objPageText.PositionY = rz.Grid.GridPlacement.PositionY - 0.2
            rz.Page.PageText.Add(objPageText)

            '#End Region


            '#Region "Row Template"

            '#Region "Main Title"
            objPageText = New PageText()
            objPageText.Text = "Defect Details"
            objPageText.Bold = True
            objPageText.FontSize = 16
            objPageText.PositionY = 0.05
            objPageText.PositionX = 4.0
            ' Added to TemplateRow.Texts, not rz.Page.PageText. At Y 0.05 it is the highest item
            ' in the template and sits above the shaded band.
            rz.Grid.TemplateRow.Texts.Add(objPageText)

            rec = New Rizsoft.PDF.Rectangle()

            rec.FillColor = Color.Gainsboro
            rec.BorderColor = Color.Black
            rec.BorderWidth = 1
            rec.PositionY = 0.3
            ' The width is read from GridPlacement.Width, so the band always matches the grid's
            ' width.
            rec.Width = rz.Grid.GridPlacement.Width
            ' The band runs from Y 0.3 to 0.8. It covers the lines at 0.35 and 0.55 (Defect Id,
            ' Project, Name) and ends before the 0.9 line.
            rec.Height = 0.5

            rz.Grid.TemplateRow.Rectangles.Add(rec)


            ' The first line sits 0.05 below the band's top edge at 0.3.
            rowTopPosition = 0.35


            '#Region "Defect ID"

            'Add text to template row
            objPageText = New PageText()
            objPageText.Text = "Defect Id:"
            objPageText.Bold = True
            objPageText.FontSize = 12
            objPageText.PositionY = rowTopPosition
            objPageText.PositionX = 0.1
            rz.Grid.TemplateRow.Texts.Add(objPageText)

            'Add row data item
            objDataItem = New DataItem()
            ' FieldName is a plain string matched against the columns loaded by
            ' ReturnRowTemplateData, so it must agree with a column name in
            ' demodata_rowtemplate.xml. The same holds for every DataItem below.
            objDataItem.FieldName = "DefectID"
            objDataItem.Bold = False
            objDataItem.FontSize = 12
            objDataItem.PositionY = rowTopPosition
            ' Value offsets differ from label to label, for example 0.9 here but 1.4 for Estimated
            ' Work. A longer label text therefore needs a larger value X to avoid overlap.
            objDataItem.PositionX = 0.9
            rz.Grid.TemplateRow.DataItems.Add(objDataItem)
            '#End Region

            '#Region '"Project"

            'Add text to template row
            objPageText = New PageText()
            objPageText.Text = "Project:"
            objPageText.Bold = True
            objPageText.FontSize = 12
            objPageText.PositionY = rowTopPosition
            objPageText.PositionX = 3.5
            rz.Grid.TemplateRow.Texts.Add(objPageText)

            'Add row data item
            objDataItem = New DataItem()
            objDataItem.FieldName = "Project"
            objDataItem.Bold = False
            objDataItem.FontSize = 12
            objDataItem.PositionY = rowTopPosition
            objDataItem.PositionX = 4.2
            rz.Grid.TemplateRow.DataItems.Add(objDataItem)
            '#End Region

            '#Region "Name"
            rowTopPosition = 0.55
            'Add text to template row
            objPageText = New PageText()
            objPageText.Text = "Name:"
            objPageText.Bold = True
            objPageText.FontSize = 12
            objPageText.PositionY = rowTopPosition
            objPageText.PositionX = 0.1
            rz.Grid.TemplateRow.Texts.Add(objPageText)

            'Add row data item
            objDataItem = New DataItem()
            objDataItem.FieldName = "Name"
            objDataItem.Bold = False
            objDataItem.FontSize = 12
            objDataItem.PositionY = rowTopPosition
            objDataItem.PositionX = 0.7
            rz.Grid.TemplateRow.DataItems.Add(objDataItem)
            '#End Region

            '#Region "Date Found"
            rowTopPosition = 0.9
            'Add text to template row
            objPageText = New PageText()
            ' This line sits at 0.9, 0.35 below Name, which clears the band's bottom at 0.8. From
            ' here to 1.9 the lines step down by 0.25.
            objPageText.Text = "Date Found:"
            objPageText.Bold = True
            objPageText.FontSize = 12
            objPageText.PositionY = rowTopPosition
            objPageText.PositionX = 0.1
            rz.Grid.TemplateRow.Texts.Add(objPageText)

            'Add row data item
            objDataItem = New DataItem()
            objDataItem.FieldName = "DateFound"
            objDataItem.Bold = False
            objDataItem.FontSize = 12
            objDataItem.PositionY = rowTopPosition
            objDataItem.PositionX = 1.1
            rz.Grid.TemplateRow.DataItems.Add(objDataItem)
            '#End Region

            '#Region "Build Number"

            'Add text to template row
            objPageText = New PageText()
            ' Second position at X 3.5. Its values start at 4.2, 4.6 or 5.1, depending on how long
            ' the label is.
            objPageText.Text = "Build Number:"
            objPageText.Bold = True
            objPageText.FontSize = 12
            objPageText.PositionY = rowTopPosition
            objPageText.PositionX = 3.5
            rz.Grid.TemplateRow.Texts.Add(objPageText)

            'Add row data item
            objDataItem = New DataItem()
            objDataItem.FieldName = "BuildNumber"
            objDataItem.Bold = False
            objDataItem.FontSize = 12
            objDataItem.PositionY = rowTopPosition
            objDataItem.PositionX = 4.6
            rz.Grid.TemplateRow.DataItems.Add(objDataItem)

            '#End Region

            '#Region "Severity"
            'Add text to template row
            objPageText = New PageText()
            objPageText.Text = "Severity:"
            objPageText.Bold = True
            objPageText.FontSize = 12
            objPageText.PositionY = rowTopPosition
            ' Third position at X 7.0. Its values start at 7.8, except Percent Complete, which
            ' starts at 8.4.
            objPageText.PositionX = 7.0
            rz.Grid.TemplateRow.Texts.Add(objPageText)

            'Add row data item
            objDataItem = New DataItem()
            objDataItem.FieldName = "Severity"
            objDataItem.Bold = False
            objDataItem.FontSize = 12
            objDataItem.PositionY = rowTopPosition
            objDataItem.PositionX = 7.8
            rz.Grid.TemplateRow.DataItems.Add(objDataItem)
            '#End Region

            '#Region "Date Fixed"
            rowTopPosition = 1.15
            'Add text to template row
            objPageText = New PageText()
            objPageText.Text = "Date Fixed:"
            objPageText.Bold = True
            objPageText.FontSize = 12
            objPageText.PositionY = rowTopPosition
            objPageText.PositionX = 0.1
            rz.Grid.TemplateRow.Texts.Add(objPageText)

            'Add row data item
            objDataItem = New DataItem()
            objDataItem.FieldName = "DateFixed"
            objDataItem.Bold = False
            objDataItem.FontSize = 12
            objDataItem.PositionY = rowTopPosition
            objDataItem.PositionX = 1.1
            rz.Grid.TemplateRow.DataItems.Add(objDataItem)

            '#End Region

            '#Region "Build Number of fix"

            'Add text to template row
            objPageText = New PageText()
            objPageText.Text = "Build Number Of Fix:"
            objPageText.Bold = True
            objPageText.FontSize = 12
            objPageText.PositionY = rowTopPosition
            objPageText.PositionX = 3.5
            rz.Grid.TemplateRow.Texts.Add(objPageText)

            'Add row data item
            objDataItem = New DataItem()
            objDataItem.FieldName = "BuildNumberOfFix"
            objDataItem.Bold = False
            objDataItem.FontSize = 12
            objDataItem.PositionY = rowTopPosition
            objDataItem.PositionX = 5.1
            rz.Grid.TemplateRow.DataItems.Add(objDataItem)

            '#End Region

            '#Region "Status"
            'Add text to template row
            objPageText = New PageText()
            objPageText.Text = "Status:"
            objPageText.Bold = True
            objPageText.FontSize = 12
            objPageText.PositionY = rowTopPosition
            objPageText.PositionX = 7.0
            rz.Grid.TemplateRow.Texts.Add(objPageText)

            'Add row data item
            objDataItem = New DataItem()
            objDataItem.FieldName = "Status"
            objDataItem.Bold = False
            objDataItem.FontSize = 12
            objDataItem.PositionY = rowTopPosition
            objDataItem.PositionX = 7.8
            rz.Grid.TemplateRow.DataItems.Add(objDataItem)
            '#End Region

            '#Region "Estimated Work"
            rowTopPosition = 1.4
            'Add text to template row
            objPageText = New PageText()
            objPageText.Text = "Estimated Work:"
            objPageText.Bold = True
            objPageText.FontSize = 12
            objPageText.PositionY = rowTopPosition
            objPageText.PositionX = 0.1
            rz.Grid.TemplateRow.Texts.Add(objPageText)

            'Add row data item
            objDataItem = New DataItem()
            objDataItem.FieldName = "EstimatedWork"
            objDataItem.Bold = False
            objDataItem.FontSize = 12
            objDataItem.PositionY = rowTopPosition
            objDataItem.PositionX = 1.4
            rz.Grid.TemplateRow.DataItems.Add(objDataItem)

            '#End Region

            '#Region "Assigned To"
            'Add text to template row
            objPageText = New PageText()
            objPageText.Text = "Assigned To:"
            objPageText.Bold = True
            objPageText.FontSize = 12
            objPageText.PositionY = rowTopPosition
            objPageText.PositionX = 3.5
            rz.Grid.TemplateRow.Texts.Add(objPageText)

            'Add row data item
            objDataItem = New DataItem()
            objDataItem.FieldName = "AssignedTo"
            objDataItem.Bold = False
            objDataItem.FontSize = 12
            objDataItem.PositionY = rowTopPosition
            objDataItem.PositionX = 4.6
            rz.Grid.TemplateRow.DataItems.Add(objDataItem)
            '#End Region

            '#Region "Priority"
            'Add text to template row
            objPageText = New PageText()
            objPageText.Text = "Priority:"
            objPageText.Bold = True
            objPageText.FontSize = 12
            objPageText.PositionY = rowTopPosition
            objPageText.PositionX = 7.0
            rz.Grid.TemplateRow.Texts.Add(objPageText)

            'Add row data item
            objDataItem = New DataItem()
            objDataItem.FieldName = "Priority"
            objDataItem.Bold = False
            objDataItem.FontSize = 12
            objDataItem.PositionY = rowTopPosition
            objDataItem.PositionX = 7.8
            rz.Grid.TemplateRow.DataItems.Add(objDataItem)
            '#End Region

            '#Region "Actual Work"
            rowTopPosition = 1.65
            'Add text to template row
            objPageText = New PageText()
            objPageText.Text = "Actual Work:"
            objPageText.Bold = True
            objPageText.FontSize = 12
            objPageText.PositionY = rowTopPosition
            objPageText.PositionX = 0.1

            rz.Grid.TemplateRow.Texts.Add(objPageText)

            'Add row data item
            objDataItem = New DataItem()
            objDataItem.FieldName = "ActualWork"
            objDataItem.Bold = False
            objDataItem.FontSize = 12
            objDataItem.PositionY = rowTopPosition
            objDataItem.PositionX = 1.4
            rz.Grid.TemplateRow.DataItems.Add(objDataItem)
            '#End Region

            '#Region "Reported By"
            'Add text to template row
            objPageText = New PageText()
            objPageText.Text = "Reported By:"
            objPageText.Bold = True
            objPageText.FontSize = 12
            objPageText.PositionY = rowTopPosition
            objPageText.PositionX = 3.5
            rz.Grid.TemplateRow.Texts.Add(objPageText)

            'Add row data item
            objDataItem = New DataItem()
            objDataItem.FieldName = "ReportedBy"
            objDataItem.Bold = False
            objDataItem.FontSize = 12
            objDataItem.PositionY = rowTopPosition
            objDataItem.PositionX = 4.6
            rz.Grid.TemplateRow.DataItems.Add(objDataItem)
            '#End Region

            '#Region "Percent Complete"
            'Add text to template row
            objPageText = New PageText()
            objPageText.Text = "Percent Complete:"
            objPageText.Bold = True
            objPageText.FontSize = 12
            objPageText.PositionY = rowTopPosition
            objPageText.PositionX = 7.0
            rz.Grid.TemplateRow.Texts.Add(objPageText)

            'Add row data item
            objDataItem = New DataItem()
            objDataItem.FieldName = "PercentComplete"
            objDataItem.Bold = False
            objDataItem.FontSize = 12
            objDataItem.PositionY = rowTopPosition
            ' Pushed further right than the other values at this position because "Percent
            ' Complete:" is the longest label there.
            objDataItem.PositionX = 8.4
            rz.Grid.TemplateRow.DataItems.Add(objDataItem)
            '#End Region

            '#Region "Description"
            rowTopPosition = 1.9
            'Add text to template row
            objPageText = New PageText()
            objPageText.Text = "Description:"
            objPageText.Bold = True
            objPageText.FontSize = 12
            objPageText.PositionY = rowTopPosition
            objPageText.PositionX = 0.1
            rz.Grid.TemplateRow.Texts.Add(objPageText)

            'Add row data item
            objDataItem = New DataItem()
            objDataItem.FieldName = "Description"
            objDataItem.Bold = False
            objDataItem.FontSize = 12
            objDataItem.PositionY = rowTopPosition
            objDataItem.PositionX = 1.1
            rz.Grid.TemplateRow.DataItems.Add(objDataItem)

            '#End Region


            '#Region "Replication Procedures"
            rowTopPosition = 2.250
            'Add text to template row
            objPageText = New PageText()
            ' From Description onward the lines step by 0.35 (1.9, 2.25, 2.6, 2.95), and each of
            ' these lines holds a single field with its label at X 0.1.
            objPageText.Text = "Replication Procedures:"
            objPageText.Bold = True
            objPageText.FontSize = 12
            objPageText.PositionY = rowTopPosition
            objPageText.PositionX = 0.1
            rz.Grid.TemplateRow.Texts.Add(objPageText)

            'Add row data item
            objDataItem = New DataItem()
            objDataItem.FieldName = "ReplicationProcedures"
            objDataItem.Bold = False
            objDataItem.FontSize = 12
            objDataItem.PositionY = rowTopPosition
            objDataItem.PositionX = 1.9
            rz.Grid.TemplateRow.DataItems.Add(objDataItem)

            '#End Region

            '#Region "Resolution"
            rowTopPosition = 2.6
            'Add text to template row
            objPageText = New PageText()
            objPageText.Text = "Resolution:"
            objPageText.Bold = True
            objPageText.FontSize = 12
            objPageText.PositionY = rowTopPosition
            objPageText.PositionX = 0.1
            rz.Grid.TemplateRow.Texts.Add(objPageText)

            'Add row data item
            objDataItem = New DataItem()
            objDataItem.FieldName = "Resolution"
            objDataItem.Bold = False
            objDataItem.FontSize = 12
            objDataItem.PositionY = rowTopPosition
            objDataItem.PositionX = 1.0
            rz.Grid.TemplateRow.DataItems.Add(objDataItem)
            '#End Region

            '#Region "Notes"
            rowTopPosition = 2.95
            'Add text to template row
            objPageText = New PageText()
            objPageText.Text = "Notes:"
            objPageText.Bold = True
            objPageText.FontSize = 12
            objPageText.PositionY = rowTopPosition
            objPageText.PositionX = 0.1
            rz.Grid.TemplateRow.Texts.Add(objPageText)

            'Add row data item
            objDataItem = New DataItem()
            objDataItem.FieldName = "Notes"
            objDataItem.Bold = False
            objDataItem.FontSize = 12
            objDataItem.PositionY = rowTopPosition
            objDataItem.PositionX = 0.8
            rz.Grid.TemplateRow.DataItems.Add(objDataItem)
            '#End Region

            ' #End Region

            'Save PDF
            rz.SavePDFToFile(txtLocationRowTemplate.Text.Trim())

        'Show Status
        ShowStatus(rz)

    End Sub

    ''' <summary>
    ''' Builds the status text from whatever rz.Warnings holds. Each handler calls this after
    ''' SavePDFToFile, and it replaces the whole contents of txtStatus.
    ''' </summary>
    Private Sub ShowStatus(ByVal rz As rzPDFCreator)

        'Create error counter
        Dim counter As Integer = 0

        Dim message As String

        'Create stringbuilder
        Dim sb As New System.Text.StringBuilder()

        ' Cleared first, so the text from an earlier click is gone even before the new message is
        ' assigned.
        txtStatus.Text = String.Empty

        'Get current time
        Dim timeString As String
        ' Time stamp as hours, minutes and seconds, used as the bracketed prefix of the message.
        timeString = DateTime.Now.ToString("hh:mm:ss")

        message = String.Empty

        'Get warnings list
        For Each objWarning As Warning In rz.Warnings

            ' Only entries whose type is Error are counted. Entries of other types are listed but
            ' leave counter at zero.
            If objWarning.WarningType = WarningType.Error Then
                counter = counter + 1
            End If

            ' Each entry adds "TypeName - Message" and a newline; an Error entry with message M
            ' adds "Error - M". Enum.GetName returns Nothing for a value outside WarningType, and
            ' the & operator turns that into an empty string.
            sb.Append([Enum].GetName(GetType(WarningType), objWarning.WarningType) & " - " & objWarning.Message & System.Environment.NewLine)

        Next

        'Set base message
        message = "[" + timeString + "] "

        ' Since every entry appends at least " - " and a newline, an empty builder means
        ' rz.Warnings was empty. Three outcomes follow: no entries means success, entries with
        ' counter 0 means success with warnings, and any Error means failure. With two entries,
        ' one of them Error, counter is 1 and the error branch lists both entries.
        If sb.Length = 0 Then 'If no warnings
            message = message + "Successfully created file."
        ElseIf counter = 0 Then 'Only warnings

            message = message + "Successfully created file with warnings (See below)." + System.Environment.NewLine + sb.ToString()
        Else
            message = message + "Error creating PDF file (See below)." + System.Environment.NewLine + sb.ToString()
        End If

        'Show status message
        txtStatus.Text = message

    End Sub

    ''' <summary>
    ''' Loads demodata.xml on every call. The relative path resolves against the process's current
    ''' directory, and ReadXml throws if the file cannot be read. Only the first table is returned,
    ''' and Tables(0) throws if the file produced no table. Because each call reads the file again,
    ''' caption changes made by the advanced report do not carry over to the next click.
    ''' </summary>
    Private Function ReturnData() As DataTable

        Dim ds As New DataSet()
        ds.ReadXml("demodata.xml")
        Return ds.Tables(0)

    End Function

    ''' <summary>
    ''' Same loading pattern as ReturnData, for demodata_rowtemplate.xml. Its first table must
    ''' contain every column named by a DataItem FieldName in the row template report.
    ''' </summary>
    Private Function ReturnRowTemplateData() As DataTable

        Dim ds As New DataSet()
        ds.ReadXml("demodata_rowtemplate.xml")
        Return ds.Tables(0)

    End Function

End Class
