Imports Xunit

''' <summary>
''' Drives frmDemo as a user does: a path in a location box, a click on its button, then Status and
''' the text of the PDF written (pdftotext). The form reads its data from the current directory.
''' </summary>
Public Class FrmDemoTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own folder under the temp path, named by a new GUID; xUnit builds a new
    ''' instance of the class for every test, so tests never share files, and Dispose deletes the
    ''' folder with everything in it.
    ''' </summary>
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())

    Public Sub New()
        Directory.CreateDirectory(_folder)
        ' Every test starts reading the sample data beside the test binaries, even if an earlier
        ' test left the current directory in its own folder.
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The current directory is moved out of the folder before the folder is deleted, so no
        ' later code is left in a removed directory.
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        Directory.Delete(_folder, True)
    End Sub

    ''' <summary>Puts location in the box of a job (Simple, Advanced or RowTemplate), clicks its button and returns Status.</summary>
    Private Shared Function ClickButton(job As String, location As String) As String
        Using form As New frmDemo()
            form.Show()
            ' Controls looks a control up by name, so a job name without a matching txtLocation or
            ' btnCreate control gives Nothing and fails with a NullReferenceException.
            form.Controls("txtLocation" & job).Text = location
            CType(form.Controls("btnCreate" & job), Button).PerformClick()
            Return form.Controls("txtStatus").Text
        End Using
    End Function

    ''' <summary>Runs a job that is to succeed with no warnings, and returns the pages of its PDF.</summary>
    Private Function CreatedPages(job As String) As String()
        Dim file As String = Path.Combine(_folder, job & ".pdf")
        ' The status must end with this exact text, so any warning appended to it fails the test
        ' as well.
        Assert.EndsWith("] Successfully created file.", ClickButton(job, file))
        Return PdfPages(file)
    End Function

    ''' <summary>The PDF's pages, as pdftotext reads them.</summary>
    Private Shared Function PdfPages(file As String) As String()
        Dim start As New ProcessStartInfo("pdftotext", "-layout """ & file & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using pdftotext As Process = Process.Start(start)
            ' pdftotext ends each page with a form feed (character 12), so "a<FF>b<FF>" splits
            ' into "a", "b" and an empty piece; blank pieces are dropped, which leaves one string
            ' per page.
            Return pdftotext.StandardOutput.ReadToEnd().Split(ChrW(12)).Where(Function(page) page.Trim() <> "").ToArray()
        End Using
    End Function

    ''' <summary>Writes a changed copy of a sample data file into the test's folder, and reads from there.</summary>
    Private Sub UseChangedData(fileName As String, change As Action(Of DataTable))
        Dim ds As New DataSet()
        ' The copy always starts from the original file in the base directory, so calling this for
        ' two files changes each one once.
        ds.ReadXml(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, fileName))
        change(ds.Tables(0))
        ds.WriteXml(Path.Combine(_folder, fileName))
        ' From here on the form reads every data file from this folder, so a job that needs a file
        ' not copied here will not find it.
        Environment.CurrentDirectory = _folder
    End Sub

    <Fact>
    Public Sub CreateSimplePdf_WritesTheGridOfTheSampleData()
        ' Assert.Single also checks that the grid fits on exactly one page.
        Dim page As String = Assert.Single(CreatedPages("Simple"))
        Assert.Matches("EmployeeID\s+FirstName\s+LastName\s+JobTitle", page)
        Assert.Matches("1\s+Laura\s+Whitfield\s+Sales Manager", page)
        Assert.Contains("Henrik", page)
    End Sub

    <Fact>
    Public Sub CreateAdvancedPdf_WritesTheStyledGridWithPageTexts()
        Dim page As String = Assert.Single(CreatedPages("Advanced"))
        Assert.Contains("Employee Report", page)
        Assert.Contains("Report Date: ", page)
        Assert.Matches("ID\s+First Name\s+Last Name\s+Job Title", page)
        Assert.Matches("12\s+Henrik\s+Dahl\s+Buyer", page)
        Assert.Contains("The following information is provided for demonstration purposes only", page)
        Assert.Contains("Page 1", page)
    End Sub

    <Fact>
    Public Sub CreateRowTemplatePdf_WritesOneBlockPerDefectOverTwoPages()
        Dim pages As String() = CreatedPages("RowTemplate")
        Assert.Equal(2, pages.Length)
        Assert.Matches("Defect Id:\s*101\s+Project:\s*Payroll", pages(0))
        Assert.Matches("Notes:\s*The dash is taken as a word break.", pages(0))
        Assert.Matches("Defect Id:\s*104\s+Project:\s*Reporting", pages(1))
        Assert.All(pages, Sub(page) Assert.Contains("Report Date: ", page))
    End Sub

    <Fact>
    Public Sub AFileThatCannotBeWritten_IsAnError()
        ' An empty path cannot be saved, so the job reports its Error warning under the error
        ' status line.
        Dim status As String = ClickButton("Simple", "")

        Assert.Contains("] Error creating PDF file (See below)." & Environment.NewLine & "Error - ", status)
    End Sub

    <Fact>
    Public Sub DataThatDoesNotFitTheForm_IsWarnedOfAndLeftOut()
        ' With City removed the table has 5 columns, while the form's alignment and width arrays
        ' keep 6 entries; those arrays are then warned of and not used.
        UseChangedData("demodata.xml", Sub(table) table.Columns.Remove("City"))
        UseChangedData("demodata_rowtemplate.xml", Sub(table) table.Columns.Remove("Notes"))
        Dim file As String = Path.Combine(_folder, "Warned.pdf")

        Dim status As String = ClickButton("Advanced", file)

        Assert.Contains("] Successfully created file with warnings (See below).", status)
        Assert.Contains("Warning - ColumnHeaderTextAlignment has 6 entries for 5 columns", status)
        Assert.Contains("Warning - ColumnRowTextAlignment has 6 entries for 5 columns", status)
        Assert.Contains("Warning - ColumnWidth has 6 entries for 5 columns", status)
        ' The \s*\n after HireDate checks that the header line ends there, with no City column.
        Assert.Matches("ID\s+First Name\s+Last Name\s+Job Title\s+HireDate\s*\n", PdfPages(file)(0))

        status = ClickButton("RowTemplate", file)

        Assert.Contains("] Successfully created file with warnings (See below).", status)
        Assert.Contains("Warning - DataItem FieldName 'Notes' is not a column", status)
        ' The Notes label is followed by nothing on its line, because the missing field is drawn
        ' as an empty value.
        Assert.Matches("Notes:\s*\n", PdfPages(file)(0))
    End Sub

    <Fact>
    Public Sub RowsBeyondAPage_GoOnToNumberedPagesUnderTheHeaderAgain()
        UseChangedData("demodata.xml", Sub(table)
                                           ' Select() copies the rows before the loop starts, so
                                           ' imported rows are not visited again; three copies are
                                           ' added and the table ends with four times its rows.
                                           For Each row As DataRow In table.Select().Concat(table.Select()).Concat(table.Select())
                                               table.ImportRow(row)
                                           Next
                                       End Sub)

        Dim pages As String() = CreatedPages("Advanced")
        ' Four times the sample rows fill exactly two pages, and each page repeats the header and
        ' carries its own page number.
        Assert.Equal(2, pages.Length)
        For i As Integer = 0 To 1
            Assert.Matches("ID\s+First Name\s+Last Name\s+Job Title", pages(i))
            Assert.Contains("Page " & (i + 1), pages(i))
        Next
        Assert.Matches("12\s+Henrik\s+Dahl\s+Buyer", pages(1))
    End Sub

End Class
