' A Windows Forms tool that builds SQL Server connection strings from the form's server, database,
' user and password fields, runs queries, and loads each result into a DataTable bound to a grid.
' Connecting lists the chosen database's tables in a combo box, and picking a table fetches its
' first N rows. Several batch actions walk a list of database names, one per line. Some open a new
' connection per name; others reuse one master connection and switch database with USE or a name
' placeholder, logging failures to a text box. Database names gathered from master feed those
' batch lists, and helpers write a grid to Excel or to a tab-separated file, send mail with an
' attachment, or run a script file.
Imports System.Data.SqlClient
Imports System.Data
Imports System.IO
Imports Microsoft.Office.Interop

Public Class SQLServerViewer
    Private Sub SQLServerViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The tabs stay hidden until Button1_Click lists the tables, and only a successful listing
        ' shows them.
        TabControl1.Visible = False
    End Sub

    ''' <summary>
    ''' Connects to the database in TextBox2, lists its tables in DataGridView1 and copies each
    ''' table name into ComboBox1 for the row viewer. The tabs are hidden first and shown again only
    ''' at the end of the Try, so a failed connect leaves them hidden and reports the error in a
    ''' message box.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            ComboBox1.Items.Clear()
            TabControl1.Visible = False
            Label13.Text = "0 items"
            ' Connect Timeout is in seconds, so an unreachable server fails here after about ten
            ' seconds.
            Dim con As SqlConnection = _
                  New SqlConnection("data source=" & ComboBox4.Text & ";initial catalog=" & TextBox2.Text & ";User ID=" & TextBox3.Text & ";Password=" & TextBox4.Text & ";Connect Timeout=10")
            con.Open()

            ' information_schema.tables returns catalog, schema, table name and type, in that
            ' column order; the loop below reads the third column (index 2), the table name.
            Dim strSQL As String = ("SELECT * FROM information_schema.tables order by table_name asc")

            Dim comm As SqlCommand = New SqlCommand()
            With comm
                .CommandText = strSQL
                .CommandType = CommandType.Text
                .CommandTimeout = 10
                .Connection = con
            End With

            Dim dt As New DataTable
            ' DataTable.Load reads the reader to its end before the command and connection are
            ' closed, so the grid keeps its data after Close.
            dt.Load(comm.ExecuteReader())

            DataGridView1.DataSource = dt

            comm.Dispose()
            comm = Nothing
            con.Close()

            ' ComboBox1 is filled in the grid's row order, which the ORDER BY makes alphabetical
            ' by table name.
            For Each row As DataGridViewRow In DataGridView1.Rows
                ComboBox1.Items.Add(row.Cells(2).Value.ToString())
            Next


            TabControl1.Visible = True

            ' TextBox11 is the database list that Button7_Click loops over, so that batch runs
            ' against the connected database unless the list is edited.
            TextBox11.Text = TextBox2.Text
        Catch ex As Exception
            MsgBox("Connect failed: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the first TextBox5 rows of the selected table into DataGridView2. The grid is cleared
    ''' first so columns from an earlier table do not linger.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        'Code to load the DB selected
        cleardgv(DataGridView2)
        Try
            Dim con As SqlConnection = _
                 New SqlConnection("data source=" & ComboBox4.Text & ";initial catalog=" & TextBox2.Text & ";User ID=" & TextBox3.Text & ";Password=" & TextBox4.Text & ";Connect Timeout=10")
            con.Open()

            ' TextBox5 must hold a whole number. For example, "1000" with table LogItem gives
            ' "SELECT Top 1000 * FROM [LogItem]".
            Dim strSQL As String = ("SELECT Top " & TextBox5.Text & " * FROM [" & ComboBox1.Text.Replace("]", "]]") & "]")

            ' Any ] in the table name is doubled in the query text so the name stays inside one
            ' bracketed identifier; for example, a]b is sent as [a]]b].
            Dim comm As SqlCommand = New SqlCommand()
            With comm
                .CommandText = strSQL
                .CommandType = CommandType.Text
                ' Row loads allow 30 seconds against 10 for the table list, since a large TOP can
                ' take longer to return.
                .CommandTimeout = 30
                .Connection = con
            End With

            Dim dt As New DataTable
            dt.Load(comm.ExecuteReader())

            DataGridView2.DataSource = dt

            comm.Dispose()
            comm = Nothing

            con.Close()
        Catch ex As Exception
            MsgBox("Connect failed: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Lists every database name on the server from master.dbo.sysdatabases into DataGridView2.
    ''' Button4, Button6 and Button8 call this handler directly and then read the names back out of
    ''' the grid's first column (index 0), so the query must keep name as its only or first column.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        cleardgv(DataGridView2)
        Try
            Dim con As SqlConnection = _
                 New SqlConnection("data source=" & ComboBox4.Text & ";initial catalog=" & TextBox2.Text & ";User ID=" & TextBox3.Text & ";Password=" & TextBox4.Text & ";Connect Timeout=10")
            con.Open()

            'Code to load the DB selected
            Dim strSQL As String = ("SELECT name FROM master.dbo.sysdatabases")

            Dim comm As SqlCommand = New SqlCommand()
            With comm
                .CommandText = strSQL
                .CommandType = CommandType.Text
                .CommandTimeout = 30
                .Connection = con
            End With

            Dim dt As New DataTable
            dt.Load(comm.ExecuteReader())

            DataGridView2.DataSource = dt

            comm.Dispose()
            comm = Nothing

            con.Close()
        Catch ex As Exception
            MsgBox("Connect failed: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the query in TextBox6 against each database named on a line of TextBox7, opening a new
    ''' connection whose initial catalog is that line. Each result replaces the grid binding, so
    ''' only the last successful result stays visible. A database that fails is appended to
    ''' TextBox8, and also shown in a message box if CheckBox1 is ticked; the loop then moves on to
    ''' the next name.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Try
            For Each site As String In TextBox7.Lines
                ' The loop runs on the UI thread, so the title and Refresh are the only progress
                ' the user sees until it ends.
                Me.Text = "SQL Server Viewer - " & site
                Me.Refresh()
                ' Both the connect and command timeouts here are 120 seconds per database.
                Dim con As SqlConnection = _
                    New SqlConnection("data source=" & ComboBox4.Text & ";initial catalog=" & site & ";User ID=" & TextBox3.Text & ";Password=" & TextBox4.Text & ";Connect Timeout=120")
                ' This inner Try keeps one failing database from ending the whole run.
                Try
                    con.Open()
                    'Code to load the DB selected
                    Dim strSQL As String = (TextBox6.Text)

                    Dim comm As SqlCommand = New SqlCommand()
                    With comm
                        .CommandText = strSQL
                        .CommandType = CommandType.Text
                        .CommandTimeout = 120
                        .Connection = con
                    End With

                    Dim dt As New DataTable
                    dt.Load(comm.ExecuteReader())

                    DataGridView2.DataSource = dt

                    comm.Dispose()
                    comm = Nothing

                    con.Close()
                Catch ex As Exception
                    ' The Close inside the Try is skipped when an error occurs, so the connection
                    ' is closed here; calling Close on a connection that is already closed or
                    ' never opened does not throw.
                    con.Close()
                    'if a file errors add the file name to the error list
                    TextBox8.Text = TextBox8.Text & vbNewLine & site

                    If CheckBox1.Checked = True Then
                        MsgBox(site & ": " & ex.Message)
                    End If
                End Try
                Me.Refresh()
            Next
        Catch ex As Exception

            MsgBox("Connect failed: " & ex.Message)
        End Try

            ' The title is reset after the loop, whether or not the outer Try caught an error.
            Me.Text = "SQL Server Viewer"
            Me.Refresh()
    End Sub

    ''' <summary>
    ''' Appends each database name from Button2_Click's result to TextBox9, one per line. Text
    ''' already in TextBox9 is kept, so pressing twice lists every name twice; the final Trim
    ''' removes the line break added before the first name.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        'use this one to get a list for list of databases currently attached
        Button2_Click(sender, e)

        For Each row As DataGridViewRow In DataGridView2.Rows
            ' IsNewRow skips the grid's blank entry row, which holds no database name.
            If Not row.IsNewRow Then
                TextBox9.Text = TextBox9.Text & vbNewLine & row.Cells(0).Value.ToString
            End If
        Next
        TextBox9.Text = TextBox9.Text.Trim
    End Sub

    ''' <summary>
    ''' Copies the gathered list into TextBox7, the list that Button3_Click loops over.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        'dont change this code without making sure the change is ok with other steps
        TextBox7.Text = TextBox9.Text.Trim
    End Sub

    ''' <summary>
    ''' Finds the databases that lack a trigger with the name given in ComboBox2. It lists all
    ''' databases through Button2_Click, then queries sys.triggers by name in each one and records a
    ''' database in nodb when its grid comes back empty. DataGridView2 is then rebuilt with one
    ''' unbound Database column listing those names. The first error stops the loop, so later
    ''' databases are neither checked nor listed.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Button2_Click(sender, e)

        Dim alldb As New List(Of String)
        Dim nodb As New List(Of String)

        'get the database names for the server 
        For Each row As DataGridViewRow In DataGridView2.Rows
            If Not row.IsNewRow Then
                ' The names are copied out first because cleardgv and each query below replace
                ' DataGridView2's contents.
                alldb.Add(row.Cells(0).Value.ToString)
            End If
        Next

        cleardgv(DataGridView2)
        For Each database As String In alldb
            'find each row that has a value and add db_name to no list
            Dim con As SqlConnection = Nothing
            Try
                con = _
                       New SqlConnection("data source=" & ComboBox4.Text & ";initial catalog=" & database.Trim & ";User ID=" & TextBox3.Text & ";Password=" & TextBox4.Text & ";Connect Timeout=120")
                con.Open()

                'Code to load the DB selected

                Dim strSQL As String = ("Select * From sys.triggers where name = @name")

                Dim comm As SqlCommand = New SqlCommand()
                With comm
                    .CommandText = strSQL
                    .CommandType = CommandType.Text
                    .CommandTimeout = 120
                    .Connection = con
                    ' The trigger name goes in as a parameter, so its text is never joined into
                    ' the SQL.
                    .Parameters.AddWithValue("@name", ComboBox2.Text)
                End With

                Dim dt As New DataTable
                dt.Load(comm.ExecuteReader())

                ' Binding the result lets the RowCount check below tell whether the trigger was
                ' found in this database.
                DataGridView2.DataSource = dt

                comm.Dispose()
                comm = Nothing

                con.Close()
            Catch ex As Exception
                If con IsNot Nothing Then con.Close()
                MsgBox(ex.Message)
                Exit For
            End Try

            ' Reached only after a query that did not throw, because the Catch exits the loop.
            If DataGridView2.RowCount = 0 Then
                nodb.Add(database)
            End If
        Next
        cleardgv(DataGridView2)

        ' cleardgv left the grid with no columns, and unbound Rows.Add needs an existing column to
        ' fill, so one is added by hand.
        DataGridView2.Columns.Add("Database", "Database")
        For Each d As String In nodb
            DataGridView2.Rows.Add(d)
        Next
    End Sub

    ''' <summary>
    ''' Empties a grid whether it is bound or unbound. DataSource is dropped first because
    ''' Rows.Clear throws while a grid is bound. Each step has its own Try, so a failing step does
    ''' not skip the ones after it.
    ''' </summary>
    Private Sub cleardgv(ByVal dGV As DataGridView)
        'to ensure it always clears
        Try
            dGV.DataSource = Nothing
        Catch ex As Exception

        End Try
        Try
            dGV.Rows.Clear()
        Catch ex As Exception

        End Try
        Try
            dGV.Columns.Clear()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs TextBox10's query in each database named in TextBox11 over one master connection and
    ''' merges all results into DataGridView4. Each result is bound to DataGridView3, copied row by
    ''' row, and appended to DataGridView4. DataGridView4's columns come from the first successful
    ''' result, so later results need the same column layout. Failures go to TextBox12, and also to
    ''' a message box if CheckBox2 is ticked; Label13 ends with the merged row count.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Try
            'Collate all the options into one for each table

            'Clear tables
            DataGridView4.Rows.Clear()
            ' Rows and columns are both cleared so each run takes its column layout afresh from
            ' its first result.
            DataGridView4.Columns.Clear()

            'Open SQL connectionON
            Dim con As SqlConnection = _
                   New SqlConnection("data source=" & ComboBox4.Text & ";initial catalog=master;User ID=" & TextBox3.Text & ";Password=" & TextBox4.Text & ";Connect Timeout=120")
            ' The connection starts in master; the USE at the head of each batch picks the target
            ' database.
            con.Open()

            'Check each file 
            For Each site As String In TextBox11.Lines
                ' This per-database Try lets the loop continue after one database fails, and the
                ' shared connection stays open.
                Try
                    'Display the current file in the title bar
                    Me.Text = "SQL Server Viewer - " & site
                    Me.Refresh()

                    'Code to run each of the database selected
                    ' Each batch starts with USE so the single master connection switches to the
                    ' listed database. For example, "EDTV2" with "SELECT 1" gives "Use [EDTV2]
                    ' SELECT 1". The switch stays on the connection until the next batch switches
                    ' again.
                    Dim strSQL As String = "Use [" & site & "] " & TextBox10.Text

                    Dim comm As SqlCommand = New SqlCommand()
                    With comm
                        .CommandText = strSQL
                        .CommandType = CommandType.Text
                        .CommandTimeout = 120
                        .Connection = con
                    End With

                    Dim dt As New DataTable
                    dt.Load(comm.ExecuteReader())

                    ' DataGridView3 serves only as staging: binding creates the rows and columns
                    ' that are cloned below.
                    DataGridView3.DataSource = dt

                    With DataGridView3
                        Dim newrows As New List(Of DataGridViewRow)
                        For Each row As DataGridViewRow In .Rows
                            If Not row.IsNewRow Then
                                ' The clone is filled cell by cell by column index, so its values
                                ' match the source row whatever Clone itself carries over.
                                Dim r = CType(row.Clone, DataGridViewRow)
                                For Each c As DataGridViewCell In row.Cells
                                    r.Cells(c.ColumnIndex).Value = c.Value
                                Next
                                newrows.Add(r)
                            End If
                        Next

                        'add columns if needed
                        If DataGridView4.ColumnCount = 0 Then
                            ' Columns are taken only from the first result. They are cloned
                            ' because a column can belong to just one grid.
                            For Each column As DataGridViewColumn In .Columns
                                DataGridView4.Columns.Add(column.Clone)
                            Next
                        End If

                        'add to the datagridview
                        DataGridView4.Rows.AddRange(newrows.ToArray)
                    End With

                    ' The command is disposed only on success; the shared connection is not
                    ' touched here.
                    comm.Dispose()
                    comm = Nothing
                Catch ex As Exception
                    'if a file errors add the file name to the error list
                    TextBox12.Text = TextBox12.Text & vbNewLine & site

                    If CheckBox2.Checked = True Then
                        MsgBox(site & ": " & ex.Message)
                    End If
                End Try

                'Display the current file in the title bar
                Me.Text = "SQL Server Viewer - " & site
                Me.Refresh()

            Next

            ' This Close is reached only when the loop finishes, because per-database errors are
            ' caught inside it.
            con.Close()

            ' DataGridView4.RowCount is the merged total across all databases that succeeded.
            Label13.Text = DataGridView4.RowCount & " items"

        Catch ex As Exception
            MsgBox("Connect failed: " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Works like Button4_Click but appends to TextBox11, the list for Button7_Click. After
    ''' Button1_Click, that list already holds the connected database, so its name can appear twice.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        'use this one to get a list for list of databases currently attached
        Button2_Click(sender, e)

        For Each row As DataGridViewRow In DataGridView2.Rows
            If Not row.IsNewRow Then
                TextBox11.Text = TextBox11.Text & vbNewLine & row.Cells(0).Value.ToString
            End If
        Next
        TextBox11.Text = TextBox11.Text.Trim
    End Sub

    ''' <summary>
    ''' Writes a grid into a new Excel workbook and shows it. Data starts at sheet row 2 and header
    ''' text goes in row 1. Columns A to Z are autofitted, a filter is added to the header row, and
    ''' the sheet is renamed. Excel is left open and visible for the user; the COM references are
    ''' released, but the application is not quit.
    ''' </summary>
    Public Sub ExportToExcel(ByVal dGV As DataGridView, ByVal SheetName As String)
        Dim misValue As Object = System.Reflection.Missing.Value
        Dim ExcelApp As New Excel.Application
        Dim ExcelBook As Excel.Workbook
        Dim ExcelSheet As Excel.Worksheet

        'Initiate 
        ExcelBook = ExcelApp.Workbooks.Add(misValue)
        ' The default sheet of the new workbook is fetched by the name sheet1.
        ExcelSheet = ExcelBook.Sheets("sheet1")

        'Write data in DGV to excel table 
        Dim i, j, k As Integer
        For i = 0 To dGV.RowCount - 1
            For j = 0 To dGV.ColumnCount - 1
                ' Grid cell (column j, row i) goes to sheet row i+2, column j+1; for example, the
                ' grid's first cell lands in A2, leaving row 1 for headers. Each cell is a
                ' separate COM call.
                ExcelSheet.Cells(i + 2, j + 1) = dGV(j, i).Value.ToString()
            Next
        Next

        'Add column's header text
        For k = 1 To dGV.Columns.Count
            ' k is the 1-based sheet column, and k-1 is the matching 0-based grid column.
            ExcelSheet.Cells(1, k) = dGV.Columns(k - 1).HeaderText
        Next

        'Make columns autofit
        ExcelSheet.Columns("A: Z").AutoFit()

        'Add autofilters to headers
        ExcelSheet.Rows(1).AutoFilter()

        'Update name of Sheet 
        ExcelSheet.Name = SheetName

        'Show the workbook, so the user can save it and close Excel
        ExcelApp.Visible = True

        'Release and Return
        releaseObject(ExcelApp)
        ' Releasing only drops this program's references; the visible Excel window stays open.
        releaseObject(ExcelBook)
        releaseObject(ExcelSheet)
    End Sub

    ''' <summary>
    ''' Writes a grid as tab-separated text to outputPath: a line of header texts, then one line per
    ''' grid row. Every value, including the last on a line, is followed by a tab, and each line
    ''' ends with CR LF; for example, a row with a and b becomes a, tab, b, tab, CR LF. The output
    ''' is text, not a workbook file.
    ''' </summary>
    Public Sub ExportToExcelAndSave(ByVal dGV As DataGridView, ByVal SheetName As String, ByVal outputPath As String)
        Dim text As String = ""
        Dim header As String = ""
        For i As Integer = 0 To dGV.Columns.Count - 1
            header = header & dGV.Columns(i).HeaderText & vbTab
        Next

        '<Putting each row of data into text string variable.>

        text = text & header + vbCr & vbLf
        For j As Integer = 0 To dGV.RowCount - 1
            Dim line As String = ""
            For k As Integer = 0 To dGV.Rows(j).Cells.Count - 1
                ' Convert.ToString turns a Nothing value into an empty string, so empty cells
                ' still keep their tab and the columns stay aligned.
                line = line & Convert.ToString(dGV.Rows(j).Cells(k).Value) & vbTab
            Next
            text = text & line & vbCr & vbLf
        Next

        'CREATE EXCEL AND TYPE SET HERE IS EXCEL 97-2003

        Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding(1254)
        ' The text is turned into bytes with the fixed code page passed to GetEncoding, not with
        ' UTF-8.
        Dim bytes As Byte() = enc.GetBytes(text)
        ' FileMode.Create overwrites any existing file at outputPath.
        Dim fs As FileStream = New FileStream(outputPath, FileMode.Create)
        Dim bw As BinaryWriter = New BinaryWriter(fs)
        bw.Write(bytes, 0, bytes.Length)
        bw.Flush()
        bw.Close()
        fs.Close()
    End Sub

    ''' <summary>
    ''' Releases a COM reference, swallowing any failure, and runs GC.Collect in every case. Setting
    ''' obj to Nothing only clears the local copy, since the parameter is ByVal.
    ''' </summary>
    Public Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Sends a plain-text mail with one file attached through a fixed SMTP host on port 25. The
    ''' Attachment opens the file at the attachment path, and disposing the message after sending
    ''' also disposes that attachment.
    ''' </summary>
    Private Sub SendEmail(ByVal FromAddress As String, ByVal ToAddress As String, ByVal Subject As String, ByVal Body As String, ByVal attachment As String)
        Dim SmtpMail As New System.Net.Mail.SmtpClient
        Dim MailMsg As New System.Net.Mail.MailMessage

        SmtpMail.Port = 25
        SmtpMail.Host = "mail.example-clinic.example"

        Dim attachDoc As New System.Net.Mail.Attachment(attachment)
        MailMsg.From = New System.Net.Mail.MailAddress(FromAddress)
        MailMsg.To.Add(ToAddress)
        MailMsg.Subject = Subject
        MailMsg.IsBodyHtml = False
        MailMsg.Body = Body
        MailMsg.Attachments.Add(attachDoc)
        SmtpMail.Send(MailMsg)
        MailMsg.Dispose()
        SmtpMail.Dispose()
    End Sub

    ''' <summary>
    ''' Reads a whole script file and runs it as one batch against the database in TextBox2, binding
    ''' any result set to DataGridView4. The script must be a single batch, because GO separator
    ''' lines are handled by client tools and SqlCommand does not split on them.
    ''' </summary>
    Private Sub RunSQLFile(ByVal Location As String)
        'note turn on for figuring out the database creation and attachment.
        Dim read As New StreamReader(Location)
        Dim text As String = read.ReadToEnd
        read.Close()

        Dim con As SqlConnection = _
                  New SqlConnection("data source=" & ComboBox4.Text & ";initial catalog=" & TextBox2.Text.Trim & ";User ID=" & TextBox3.Text & ";Password=" & TextBox4.Text & ";Connect Timeout=120")
        con.Open()
        'run the script file
        Dim comm As SqlCommand = New SqlCommand()
        With comm
            .CommandText = text
            .CommandType = CommandType.Text
            .CommandTimeout = 120
            .Connection = con
        End With

        Dim dt As New DataTable
        dt.Load(comm.ExecuteReader())

        DataGridView4.DataSource = dt

        comm.Dispose()
        comm = Nothing

        con.Close()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs)

    End Sub


    ''' <summary>
    ''' Creates a database with a fixed name on the server, then reports Done. The statement returns
    ''' no rows, so the loaded table and the bound grid are empty.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        cleardgv(DataGridView2)
        Try
            Dim con As SqlConnection = _
                 New SqlConnection("data source=" & ComboBox4.Text & ";initial catalog=" & TextBox2.Text & ";User ID=" & TextBox3.Text & ";Password=" & TextBox4.Text & ";Connect Timeout=10")
            con.Open()

            'Code to load the DB selected
            Dim strSQL As String = ("CREATE DATABASE [EDTV2]")

            Dim comm As SqlCommand = New SqlCommand()
            With comm
                .CommandText = strSQL
                .CommandType = CommandType.Text
                .CommandTimeout = 30
                .Connection = con
            End With

            Dim dt As New DataTable
            dt.Load(comm.ExecuteReader())

            DataGridView2.DataSource = dt

            comm.Dispose()
            comm = Nothing

            con.Close()
            MsgBox("Done!")
        Catch ex As Exception
            MsgBox("Connect failed: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs TextBox1's text as-is against the connected database and shows any result in
    ''' DataGridView2. Done appears only when the whole batch succeeds.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        cleardgv(DataGridView2)
        Try
            Dim con As SqlConnection = _
                 New SqlConnection("data source=" & ComboBox4.Text & ";initial catalog=" & TextBox2.Text & ";User ID=" & TextBox3.Text & ";Password=" & TextBox4.Text & ";Connect Timeout=10")
            con.Open()

            'Code to load the DB selected
            Dim strSQL As String = TextBox1.Text

            Dim comm As SqlCommand = New SqlCommand()
            With comm
                .CommandText = strSQL
                .CommandType = CommandType.Text
                .CommandTimeout = 30
                .Connection = con
            End With

            Dim dt As New DataTable
            dt.Load(comm.ExecuteReader())

            DataGridView2.DataSource = dt

            comm.Dispose()
            comm = Nothing

            con.Close()
            MsgBox("Done!")
        Catch ex As Exception
            MsgBox("Connect failed: " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Works like Button10_Click but runs the text in TextBox13.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        cleardgv(DataGridView2)
        Try
            Dim con As SqlConnection = _
                 New SqlConnection("data source=" & ComboBox4.Text & ";initial catalog=" & TextBox2.Text & ";User ID=" & TextBox3.Text & ";Password=" & TextBox4.Text & ";Connect Timeout=10")
            con.Open()

            'Code to load the DB selected
            Dim strSQL As String = TextBox13.Text

            Dim comm As SqlCommand = New SqlCommand()
            With comm
                .CommandText = strSQL
                .CommandType = CommandType.Text
                .CommandTimeout = 30
                .Connection = con
            End With

            Dim dt As New DataTable
            dt.Load(comm.ExecuteReader())

            DataGridView2.DataSource = dt

            comm.Dispose()
            comm = Nothing

            con.Close()
            MsgBox("Done!")
        Catch ex As Exception
            MsgBox("Connect failed: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Chooses which query box to run from ComboBox5: each of the three accepted values maps to one
    ''' of TextBox14, TextBox15 and TextBox16. An empty choice prompts the user, and any other text
    ''' does nothing. Each branch otherwise runs its box the same way Button10_Click does.
    ''' </summary>
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        'first check on the dropdown 
        If ComboBox5.Text = "" Then
            MsgBox("Please select a system (dropdown box on the button)")
        ElseIf ComboBox5.Text = "TPP" Then
            cleardgv(DataGridView2)
            Try
                Dim con As SqlConnection = _
                     New SqlConnection("data source=" & ComboBox4.Text & ";initial catalog=" & TextBox2.Text & ";User ID=" & TextBox3.Text & ";Password=" & TextBox4.Text & ";Connect Timeout=10")
                con.Open()

                'Code to load the DB selected
                Dim strSQL As String = TextBox14.Text

                Dim comm As SqlCommand = New SqlCommand()
                With comm
                    .CommandText = strSQL
                    .CommandType = CommandType.Text
                    .CommandTimeout = 30
                    .Connection = con
                End With

                Dim dt As New DataTable
                dt.Load(comm.ExecuteReader())

                DataGridView2.DataSource = dt

                comm.Dispose()
                comm = Nothing

                con.Close()
                MsgBox("Done!")
            Catch ex As Exception
                MsgBox("Connect failed: " & ex.Message)
            End Try
        ElseIf ComboBox5.Text = "EMIS" Then
            cleardgv(DataGridView2)
            Try
                Dim con As SqlConnection = _
                     New SqlConnection("data source=" & ComboBox4.Text & ";initial catalog=" & TextBox2.Text & ";User ID=" & TextBox3.Text & ";Password=" & TextBox4.Text & ";Connect Timeout=10")
                con.Open()

                'Code to load the DB selected
                Dim strSQL As String = TextBox15.Text

                Dim comm As SqlCommand = New SqlCommand()
                With comm
                    .CommandText = strSQL
                    .CommandType = CommandType.Text
                    .CommandTimeout = 30
                    .Connection = con
                End With

                Dim dt As New DataTable
                dt.Load(comm.ExecuteReader())

                DataGridView2.DataSource = dt

                comm.Dispose()
                comm = Nothing

                con.Close()
                MsgBox("Done!")
            Catch ex As Exception
                MsgBox("Connect failed: " & ex.Message)
            End Try
        ElseIf ComboBox5.Text = "INPS" Then
            cleardgv(DataGridView2)
            Try
                Dim con As SqlConnection = _
                     New SqlConnection("data source=" & ComboBox4.Text & ";initial catalog=" & TextBox2.Text & ";User ID=" & TextBox3.Text & ";Password=" & TextBox4.Text & ";Connect Timeout=10")
                con.Open()

                'Code to load the DB selected
                Dim strSQL As String = TextBox16.Text

                Dim comm As SqlCommand = New SqlCommand()
                With comm
                    .CommandText = strSQL
                    .CommandType = CommandType.Text
                    .CommandTimeout = 30
                    .Connection = con
                End With

                Dim dt As New DataTable
                dt.Load(comm.ExecuteReader())

                DataGridView2.DataSource = dt

                comm.Dispose()
                comm = Nothing

                con.Close()
                MsgBox("Done!")
            Catch ex As Exception
                MsgBox("Connect failed: " & ex.Message)
            End Try
        End If


    End Sub

    ''' <summary>
    ''' Works like Button10_Click but runs the text in TextBox17.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        cleardgv(DataGridView2)
        Try
            Dim con As SqlConnection = _
                 New SqlConnection("data source=" & ComboBox4.Text & ";initial catalog=" & TextBox2.Text & ";User ID=" & TextBox3.Text & ";Password=" & TextBox4.Text & ";Connect Timeout=10")
            con.Open()

            'Code to load the DB selected
            Dim strSQL As String = TextBox17.Text

            Dim comm As SqlCommand = New SqlCommand()
            With comm
                .CommandText = strSQL
                .CommandType = CommandType.Text
                .CommandTimeout = 30
                .Connection = con
            End With

            Dim dt As New DataTable
            dt.Load(comm.ExecuteReader())

            DataGridView2.DataSource = dt

            comm.Dispose()
            comm = Nothing

            con.Close()
            MsgBox("Done!")
        Catch ex As Exception
            MsgBox("Connect failed: " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Fills the batch boxes for Button7_Click from a chosen template, matching the combo text
    ''' exactly. The first template sets a single database and an unfinished delete whose sourceID
    ''' value must be typed before running. The second clears the database list and loads a log
    ''' query.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        'make this set the text in the box above plus the database and you are good
        If ComboBox3.Text = "Delete duplicate source config entries" Then
            TextBox11.Text = "EDTV2"
            TextBox10.Text = "Delete from sourceconfiguration" & vbCrLf &
"where sourceID = "
        End If

        If ComboBox3.Text = "Logs to EXCEL with date range" Then
            TextBox11.Text = ""
            ' db_name() as the first column tells which database each merged row in DataGridView4
            ' came from. CR and LF in Message are replaced with spaces so each log entry stays on
            ' one line when exported as tab-separated text.
            TextBox10.Text = "SELECT db_name()" & vbCrLf &
",[LogItemID]" & vbCrLf &
",REPLACE(REPLACE(Message, CHAR(13), ' '), CHAR(10), ' ') as Message" & vbCrLf &
",[Source]" & vbCrLf &
",[TimeStamp]" & vbCrLf &
",[ApplicationID]" & vbCrLf &
",[ItemTypeID]" & vbCrLf &
"FROM [dbo].[LogItem]" & vbCrLf &
"where timestamp between '2017-02-01 00:00:00.780' and '2017-02-05 00:00:00.780'" & vbCrLf &
"order by logitemid desc"
        End If
    End Sub

    ''' <summary>
    ''' Runs TextBox19's script once for each database name in TextBox18 over one master connection,
    ''' substituting each name for the placeholder. Each name is logged to TextBox20 as SUCCESS, or
    ''' as FAIL with the error message, and no grid is filled. ExecuteNonQuery is used because these
    ''' scripts are run for their effect, not for rows.
    ''' </summary>
    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        Try
            'Trim all lines
            TextBox18.Text = TextBox18.Text.Trim

            'Open SQL connectionON
            Dim con As SqlConnection = _
                   New SqlConnection("data source=" & ComboBox4.Text & ";initial catalog=master" & ";User ID=" & TextBox3.Text & ";Password=" & TextBox4.Text & ";Connect Timeout=120")
            ' The connection starts in master so the script can create or change any database; a
            ' failure to connect skips the whole list.
            con.Open()

            'Check each file 
            For Each dbname As String In TextBox18.Lines
                Try
                    'Display the current file in the title bar
                    Me.Text = "SQL Server Viewer - " & dbname
                    Me.Refresh()

                    'Code to run each of the database selected
                    ' Every occurrence of DATABASENAMEHERE is replaced, matched case-sensitively.
                    ' For example, "create database DATABASENAMEHERE" with "Site01" gives "create
                    ' database Site01".
                    Dim strSQL As String = TextBox19.Text.Replace("DATABASENAMEHERE", dbname.Trim)

                    Dim comm As SqlCommand = New SqlCommand()
                    With comm
                        .CommandText = strSQL
                        .CommandType = CommandType.Text
                        .CommandTimeout = 120
                        .Connection = con
                    End With

                    'Run
                    comm.ExecuteNonQuery()

                    ' Only a command that ran without error reaches this Dispose and the SUCCESS
                    ' line below.
                    comm.Dispose()
                    comm = Nothing

                    'add to the list of worked
                    TextBox20.Text = TextBox20.Text & vbNewLine & dbname & " - SUCCESS"
                Catch ex As Exception
                    TextBox20.Text = TextBox20.Text & vbNewLine & dbname & " - FAIL " & ex.Message
                End Try

                'Display the current file in the title bar
                Me.Text = "SQL Server Viewer - " & dbname
                Me.Refresh()
            Next

            ' This Close is reached only after the loop, because each name's errors are caught and
            ' logged inside it.
            con.Close()

        Catch ex As Exception
            MsgBox("Connect failed: " & ex.Message)
        End Try
    End Sub
End Class
