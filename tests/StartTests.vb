''' <summary>
''' Checks the viewer form directly: a freshly shown form has its tabs hidden and its SQL script
''' boxes filled, and both grid exports reproduce a small two-column grid. One export writes
''' tab-separated text to a file and the other fills a named Excel worksheet, both from the grid
''' built by Grid.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub FormStartsWithTabsHiddenAndScriptsLoaded()
        Using form As New SQLServerViewer
            form.Show()
            Assert.Equal("SQL Server Viewer", form.Text)
            Assert.False(Find(Of TabControl)(form, "TabControl1").Visible)
            Assert.StartsWith("CREATE TABLE", Find(Of TextBox)(form, "TextBox1").Text)
            Assert.StartsWith("CREATE PROCEDURE", Find(Of TextBox)(form, "TextBox13").Text)
            Assert.Contains("'TPP'", Find(Of TextBox)(form, "TextBox14").Text)
            Assert.Contains("'EMIS'", Find(Of TextBox)(form, "TextBox15").Text)
            Assert.Contains("'INPS'", Find(Of TextBox)(form, "TextBox16").Text)
            Assert.Contains("FOR ATTACH", Find(Of TextBox)(form, "TextBox17").Text)
        End Using
    End Sub

    ''' <summary>
    ''' AllowUserToAddRows is off so the grid holds exactly the two added rows, with no blank
    ''' new-row line to export.
    ''' </summary>
    Private Shared Function Grid() As DataGridView
        Dim view As New DataGridView With {.AllowUserToAddRows = False}
        view.Columns.Add("A", "First")
        view.Columns.Add("B", "Second")
        view.Rows.Add(1, "x")
        view.Rows.Add(2, "y")
        Return view
    End Function

    <Fact>
    Public Sub ExportToExcelAndSaveWritesHeaderThenOneTabSeparatedLinePerRow()
        Dim file = Path.GetTempFileName()
        Using form As New SQLServerViewer
            form.ExportToExcelAndSave(Grid(), "Logs", file)
        End Using
        ' Every line, header included, ends in a tab before its CRLF, so two columns give two tabs
        ' per line.
        Assert.Equal("First" & vbTab & "Second" & vbTab & vbCrLf & "1" & vbTab & "x" & vbTab & vbCrLf & "2" & vbTab & "y" & vbTab & vbCrLf,
                     IO.File.ReadAllText(file))
    End Sub

    <Fact>
    Public Sub ExportToExcelPutsHeadersAndCellsInANamedSheet()
        Using form As New SQLServerViewer
            form.ExportToExcel(Grid(), "Logs")
        End Using
        Dim excelApp As New Excel.Application
        Assert.True(excelApp.Visible)
        ' Row 1 holds the headers and grid rows follow from row 2, so the grid's second row, 2 and
        ' y, sits in worksheet row 3.
        Dim sheet = excelApp.Workbooks.Last().Sheets("Logs")
        Assert.Equal({"First", "Second", "1", "x", "2", "y"},
                     {sheet.Cells(1, 1), sheet.Cells(1, 2), sheet.Cells(2, 1), sheet.Cells(2, 2), sheet.Cells(3, 1), sheet.Cells(3, 2)})
    End Sub
End Class
