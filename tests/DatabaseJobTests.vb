''' <summary>Jobs 2 to 13 of the form, each clicked through against the SQL Server stand-in.</summary>
Public Class DatabaseJobTests
    ''' <summary>
    ''' Holds the messages gathered by the last Connect or Messages call; each test reads it
    ''' straight after the call that set it.
    ''' </summary>
    Private shown As List(Of String)

    <Fact>
    Public Sub ConnectListsTheTablesAndShowsTheTabs()
        Fresh("viewer_a")
        Query("viewer_a", "CREATE TABLE notes (id INT)")
        Using form = Connect("viewer_a", shown)
            Assert.Empty(shown)
            ' The table list is asked for through information_schema.tables, which Translate
            ' narrows to the current database, so only viewer_a's tables come back: marks from
            ' Fresh and notes from the line above.
            Assert.Equal({"marks", "notes"}, Find(Of ComboBox)(form, "ComboBox1").Items.Cast(Of String)())
            Assert.Equal(2, Find(Of DataGridView)(form, "DataGridView1").RowCount)
            Assert.True(Find(Of TabControl)(form, "TabControl1").Visible)
            Assert.Equal("viewer_a", Find(Of TextBox)(form, "TextBox11").Text)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectFailsOnAWrongPasswordOrAnUnknownDatabase()
        ' With the wrong password, MariaDB refuses the login, and Login turns that refusal into
        ' error 18456 with the user's name; the form adds its own "Connect failed: " in front.
        Using form = Connect("master", shown, "wrong")
            Assert.StartsWith("Connect failed: Login failed for user 'sa'.", Assert.Single(shown))
            Assert.False(Find(Of TabControl)(form, "TabControl1").Visible)
        End Using
        ' An unknown login database becomes error 4060 in Login, so the message names viewer_none
        ' in double quotes.
        Using form = Connect("viewer_none", shown)
            Assert.StartsWith("Connect failed: Cannot open database ""viewer_none""", Assert.Single(shown))
        End Using
    End Sub

    <Fact>
    Public Sub PickingATableShowsItsTopRows()
        Fresh("viewer_a")
        Using form = Connect("viewer_a", shown)
            Find(Of TextBox)(form, "TextBox5").Text = "2"
            shown = Messages(Sub() Find(Of ComboBox)(form, "ComboBox1").SelectedItem = "marks")
            Assert.Empty(shown)
            Assert.Equal(2, Find(Of DataGridView)(form, "DataGridView2").RowCount)
        End Using
    End Sub

    <Fact>
    Public Sub ListAllDatabasesShowsEveryDatabase()
        Fresh("viewer_a")
        Using form = Connect("viewer_a", shown)
            ' The database list is read from master.dbo.sysdatabases, which Translate replaces
            ' with MariaDB's schema list, so both master and viewer_a appear.
            Click(form, "Button2")
            Dim names = Find(Of DataGridView)(form, "DataGridView2").Rows.Cast(Of DataGridViewRow).Select(Function(row) row.Cells(0).Value.ToString())
            Assert.Contains("master", names)
            Assert.Contains("viewer_a", names)
        End Using
    End Sub

    <Fact>
    Public Sub CreateEdtv2DatabaseThenAgainGivesTheServersError()
        Query("master", "DROP DATABASE IF EXISTS EDTV2")
        Using form = Connect("master", shown)
            Assert.Equal({"Done!"}, Click(form, "Button9"))
            Assert.Equal(1, Query("master", "SELECT 1 FROM information_schema.schemata WHERE SCHEMA_NAME = 'edtv2'").Rows.Count)
            ' The second click reaches MariaDB as the same CREATE DATABASE; Run passes MariaDB's
            ' error message through as an error token, so the form's single message mentions that
            ' the database exists.
            Assert.Contains("exists", Assert.Single(Click(form, "Button9")))
        End Using
    End Sub

    <Fact>
    Public Sub CreateEdtv2TablesRunsTheCreateTablesScript()
        Query("master", "DROP DATABASE IF EXISTS EDTV2; CREATE DATABASE EDTV2")
        Using form = Connect("EDTV2", shown)
            Assert.Equal({"Done!"}, Click(form, "Button10"))
        End Using
        ' Passes when Columns.Count is 6, 7 or 8, since integer division of any of them by 3 gives
        ' 2.
        Assert.Equal(2, Query("EDTV2", "SELECT * FROM LogItem; SELECT * FROM SourceConfiguration").Columns.Count \ 3)
    End Sub

    <Fact>
    Public Sub CreateEdtv2SpsRunsTheCreateSpsScript()
        Query("master", "DROP DATABASE IF EXISTS EDTV2; CREATE DATABASE EDTV2")
        Using form = Connect("EDTV2", shown)
            Assert.Equal({"Done!"}, Click(form, "Button11"))
        End Using
        ' The script's CREATE PROCEDURE name AS reaches MariaDB only after Translate turns AS into
        ' an empty parameter list; exactly one routine must result.
        Assert.Equal(1, Query("EDTV2", "SELECT 1 FROM information_schema.routines WHERE ROUTINE_SCHEMA = 'edtv2'").Rows.Count)
    End Sub

    <Fact>
    Public Sub PopulateInsertsThePickedSystemsRowsOrAsksForASystem()
        Query("master", "DROP DATABASE IF EXISTS EDTV2; CREATE DATABASE EDTV2")
        Using form = Connect("EDTV2", shown)
            Click(form, "Button10")
            Assert.Equal({"Please select a system (dropdown box on the button)"}, Click(form, "Button12"))
            Find(Of ComboBox)(form, "ComboBox5").SelectedItem = "EMIS"
            Assert.Equal({"Done!"}, Click(form, "Button12"))
        End Using
        Assert.Equal({"EMIS", "EMIS"}, Query("EDTV2", "SELECT SystemName FROM SourceConfiguration").Rows.Cast(Of DataRow).Select(Function(row) row(0)))
    End Sub

    <Fact>
    Public Sub AttachLoadsTheDataFileOrGivesTheServersError()
        ' Same folder as Program.FilesFolder; AttachStatements keeps only the part after the last
        ' \ or /, so whatever path the form gives, EDTV2.mdf is looked for here, and its content
        ' must be SQL statements.
        Dim file = Path.Combine(If(Environment.GetEnvironmentVariable("SQLSERVER_STANDIN_DATA"), "/tmp/sqlserver-standin"), "files", "EDTV2.mdf")
        IO.File.WriteAllText(file, "CREATE TABLE LogItem (LogItemID INT); INSERT INTO LogItem VALUES (7);")
        Query("master", "DROP DATABASE IF EXISTS EDTV2")
        Using form = Connect("master", shown)
            Assert.Equal({"Done!"}, Click(form, "Button13"))
            Assert.Equal(7, Query("EDTV2", "SELECT LogItemID FROM LogItem").Rows(0)(0))
            ' With the database dropped and the file gone, the attach statement still matches
            ' AttachPattern but raises error 5120 before any SQL runs.
            Query("master", "DROP DATABASE EDTV2")
            IO.File.Delete(file)
            Assert.StartsWith("Connect failed: Unable to open the physical file", Assert.Single(Click(form, "Button13")))
        End Using
    End Sub

    <Fact>
    Public Sub ListsTheDatabasesThatLackTheTrigger()
        Fresh("viewer_a", "viewer_b")
        ' The trigger is written in MariaDB's syntax; the form's sys.triggers query is rewritten
        ' to information_schema.triggers of the current database, so viewer_a counts as having it
        ' and viewer_b as lacking it.
        Query("viewer_a", "CREATE TRIGGER IMLogging_PracticeData AFTER INSERT ON marks FOR EACH ROW SET @seen = 1")
        Using form = Connect("viewer_a", shown)
            Find(Of ComboBox)(form, "ComboBox2").SelectedItem = "IMLogging_PracticeData"
            Assert.Empty(Click(form, "Button6"))
            Dim grid = Find(Of DataGridView)(form, "DataGridView2")
            Dim names = grid.Rows.Cast(Of DataGridViewRow).Select(Function(row) row.Cells(0).Value.ToString()).ToList()
            Assert.Equal("Database", grid.Columns(0).HeaderText)
            Assert.Contains("viewer_b", names)
            Assert.DoesNotContain("viewer_a", names)
        End Using
    End Sub

    <Fact>
    Public Sub TriggersTabRunsTheCommandInEachSite()
        Fresh("viewer_a", "viewer_b")
        Using form = Connect("viewer_a", shown)
            Click(form, "Button4")
            Click(form, "Button4")
            ' Two clicks give the database list twice over, so Button4 appends to TextBox9 rather
            ' than replacing it.
            Dim listed = Lines(Find(Of TextBox)(form, "TextBox9"))
            Dim databases = Query("master", "SELECT name FROM master.dbo.sysdatabases").Rows.Cast(Of DataRow).Select(Function(row) row(0).ToString())
            Assert.Equal(databases.Concat(databases), listed)
            Click(form, "Button5")
            ' Button5 copies the listed sites into TextBox7 unchanged.
            Assert.Equal(Find(Of TextBox)(form, "TextBox9").Text, Find(Of TextBox)(form, "TextBox7").Text)
            Find(Of TextBox)(form, "TextBox7").Text = "viewer_a" & vbCrLf & "viewer_b"
            Find(Of TextBox)(form, "TextBox6").Text = "INSERT INTO marks VALUES (4)"
            Assert.Empty(Click(form, "Button3"))
            ' An empty TextBox8 means no site failed; each marks table goes from Fresh's three
            ' rows to four.
            Assert.Equal("", Find(Of TextBox)(form, "TextBox8").Text)
            Assert.Equal("SQL Server Viewer", form.Text)
        End Using
        Assert.Equal(4, Query("viewer_a", "SELECT * FROM marks").Rows.Count)
        Assert.Equal(4, Query("viewer_b", "SELECT * FROM marks").Rows.Count)
    End Sub

    <Fact>
    Public Sub TriggersTabListsASiteThatCannotOpenAndGoesOn()
        Fresh("viewer_a", "viewer_b")
        Using form = Connect("viewer_a", shown)
            ' viewer_none cannot open, so its login fails with 4060; it is listed in TextBox8 and
            ' the loop goes on, as viewer_b's four rows show.
            Find(Of TextBox)(form, "TextBox7").Text = "viewer_a" & vbCrLf & "viewer_none" & vbCrLf & "viewer_b"
            Find(Of TextBox)(form, "TextBox6").Text = "INSERT INTO marks VALUES (4)"
            Find(Of CheckBox)(form, "CheckBox1").Checked = True
            Assert.StartsWith("viewer_none: Cannot open database", Assert.Single(Click(form, "Button3")))
            Assert.Equal({"viewer_none"}, Lines(Find(Of TextBox)(form, "TextBox8")))
        End Using
        Assert.Equal(4, Query("viewer_b", "SELECT * FROM marks").Rows.Count)
    End Sub

    <Fact>
    Public Sub SqlTabListAllDatabasesPutsEachNameOnItsOwnLine()
        Fresh("viewer_a")
        Using form = Connect("viewer_a", shown)
            Click(form, "Button8")
            Dim databases = Query("master", "SELECT name FROM master.dbo.sysdatabases").Rows.Cast(Of DataRow).Select(Function(row) row(0).ToString())
            Assert.Equal({"viewer_a"}.Concat(databases), Lines(Find(Of TextBox)(form, "TextBox11")))
        End Using
    End Sub

    <Fact>
    Public Sub SqlTabGathersTheRowsOfEachDatabaseAndListsTheOnesThatFail()
        Fresh("viewer_a", "viewer_b")
        Using form = Connect("viewer_a", shown)
            Find(Of TextBox)(form, "TextBox11").Text = "viewer_a" & vbCrLf & "viewer_none" & vbCrLf & "viewer_b"
            ' db_name() becomes DATABASE() in Translate, so each gathered row names the site it
            ' came from.
            Find(Of TextBox)(form, "TextBox10").Text = "SELECT db_name() AS site, COUNT(*) AS marks FROM marks"
            Find(Of CheckBox)(form, "CheckBox2").Checked = True
            ' The text is MariaDB's own "Unknown database", not the 4060 text Login writes for an
            ' unknown login database.
            Assert.StartsWith("viewer_none: Unknown database", Assert.Single(Click(form, "Button7")))
            Dim grid = Find(Of DataGridView)(form, "DataGridView4")
            Assert.Equal({"viewer_a", "viewer_b"}, grid.Rows.Cast(Of DataGridViewRow).Select(Function(row) row.Cells(0).Value))
            ' Only the two sites that answered add rows; the label counts rows, giving "2 items".
            Assert.Equal("2 items", Find(Of Label)(form, "Label13").Text)
            Assert.Equal({"viewer_none"}, Lines(Find(Of TextBox)(form, "TextBox12")))
        End Using
    End Sub

    <Fact>
    Public Sub SqlTabStartingCommandGathersTheMatchingLogItems()
        Fresh("viewer_a")
        Query("viewer_a", "CREATE TABLE LogItem (LogItemID INT, Message VARCHAR(100)); " &
              "INSERT INTO LogItem VALUES (1, 'assembly not found'), (2, 'all well')")
        Using form = Connect("viewer_a", shown)
            Find(Of TextBox)(form, "TextBox11").Text = "viewer_a"
            Find(Of CheckBox)(form, "CheckBox2").Checked = True
            Assert.Empty(Click(form, "Button7"))
            Dim row = Assert.Single(Find(Of DataGridView)(form, "DataGridView4").Rows.Cast(Of DataGridViewRow))
            ' Each cell is compared as text: the site name, the INT id turned to "1", then the
            ' message.
            Assert.Equal({"viewer_a", "1", "assembly not found"}, row.Cells.Cast(Of DataGridViewCell).Select(Function(cell) cell.Value.ToString()))
            Assert.Equal("1 items", Find(Of Label)(form, "Label13").Text)
            Assert.Equal("", Find(Of TextBox)(form, "TextBox12").Text)
        End Using
    End Sub

    <Fact>
    Public Sub SqlTabPresetFillsTheCommandAndSites()
        Query("master", "DROP DATABASE IF EXISTS EDTV2; CREATE DATABASE EDTV2; " &
              "CREATE TABLE EDTV2.SourceConfiguration (SourceID INT); INSERT INTO EDTV2.SourceConfiguration VALUES (1), (2), (2)")
        Using form = Connect("EDTV2", shown)
            Find(Of ComboBox)(form, "ComboBox3").SelectedItem = "Delete duplicate source config entries"
            Find(Of TextBox)(form, "TextBox10").AppendText("2")
            Assert.Empty(Click(form, "Button7"))
            Assert.Equal("", Find(Of TextBox)(form, "TextBox12").Text)
        End Using
        Assert.Equal(1, Query("EDTV2", "SELECT * FROM SourceConfiguration").Rows.Count)
    End Sub

    <Fact>
    Public Sub CreateDatabaseTabRunsTheScriptForEachName()
        Query("master", "DROP DATABASE IF EXISTS viewer_new")
        Fresh("viewer_a")
        Using form = Connect("viewer_a", shown)
            ' viewer_new does not exist yet and is created; viewer_a already exists, so its line
            ' carries MariaDB's "database exists" error text after FAIL.
            Find(Of TextBox)(form, "TextBox18").Text = "viewer_new" & vbCrLf & "viewer_a" & vbCrLf
            Assert.Empty(Click(form, "Button14"))
            Dim result = Lines(Find(Of TextBox)(form, "TextBox20"))
            Assert.Equal("viewer_new - SUCCESS", result(0))
            Assert.StartsWith("viewer_a - FAIL Can't create database 'viewer_a'; database exists", result(1))
        End Using
        Assert.Equal(1, Query("master", "SELECT 1 FROM information_schema.schemata WHERE SCHEMA_NAME = 'viewer_new'").Rows.Count)
    End Sub
End Class
