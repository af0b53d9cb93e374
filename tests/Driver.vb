' The tests share one SQL Server stand-in, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Drives the viewer's form as a user does, against the SQL Server stand-in that the
''' README's start command runs, with the sa password from SA_PASSWORD.</summary>
Module Driver
    Public ReadOnly Password As String = Environment.GetEnvironmentVariable("SA_PASSWORD")

    ''' <summary>Opens the form as the program does, fills in the login and clicks "Test
    ''' connection details"; returns the form and the messages that the click showed.</summary>
    Function Connect(database As String, ByRef shown As List(Of String), Optional password As String = Nothing) As SQLServerViewer
        Dim form As New SQLServerViewer
        form.Show()
        Find(Of TextBox)(form, "TextBox2").Text = database
        Find(Of TextBox)(form, "TextBox4").Text = If(password, Driver.Password)
        shown = Click(form, "Button1")
        Return form
    End Function

    Function Find(Of T As Control)(form As Form, name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Does what a user does and returns the text of each message box that it opened,
    ''' closing each as a user would.</summary>
    Function Messages(action As Action) As List(Of String)
        Dim shown As New List(Of String)
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    For Each box In Application.OpenForms.OfType(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                        shown.Add(CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)))
                        box.Close()
                    Next
                End Sub
            timer.Start()
            action()
        End Using
        Return shown
    End Function

    ''' <summary>Brings the button's tab to the front and clicks the button.</summary>
    Function Click(form As Form, name As String) As List(Of String)
        Dim button = Find(Of Button)(form, name)
        Dim page = button.Parent
        While page IsNot Nothing AndAlso TypeOf page IsNot TabPage
            page = page.Parent
        End While
        If page IsNot Nothing Then CType(page.Parent, TabControl).SelectedTab = CType(page, TabPage)
        Return Messages(AddressOf button.PerformClick)
    End Function

    ''' <summary>Runs SQL on the stand-in itself, to set up a test or to read what a job did.</summary>
    Function Query(database As String, sql As String) As DataTable
        Using con As New SqlConnection("data source=.;initial catalog=" & database & ";User ID=sa;Password=" & Password)
            con.Open()
            Dim table As New DataTable
            table.Load(New SqlCommand(sql, con).ExecuteReader())
            Return table
        End Using
    End Function

    ''' <summary>Makes the databases anew, each with a table marks holding 1, 2 and 3.</summary>
    Sub Fresh(ParamArray databases As String())
        For Each database In databases
            Query("master", "DROP DATABASE IF EXISTS " & database & "; CREATE DATABASE " & database & "; " &
                  "CREATE TABLE " & database & ".marks (id INT); INSERT INTO " & database & ".marks VALUES (1), (2), (3);")
        Next
    End Sub

    ''' <summary>The box's lines, less the line break that starts or ends it.</summary>
    Function Lines(box As TextBox) As String()
        Return box.Text.Trim().Split({vbCrLf}, StringSplitOptions.None)
    End Function
End Module
