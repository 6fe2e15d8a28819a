Imports System.Configuration
Imports System.IO
Imports System.Reflection
Imports Authentication_Register_Program
Imports MySql.Data.MySqlClient

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts mainform the way the program does, on the rows of testdata.sql, and drives it as a user:
''' a date picked on the calendar, a button pressed, each message box read and closed.
''' </summary>
Public Class Driver
    Implements IDisposable

    Public ReadOnly Form As Form

    Public Sub New()
        Sql(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "testdata.sql")))
        ' The program's own start: My.Application makes its main form in OnCreateMainForm.
        Dim appType = GetType(mainform).Assembly.GetType("Authentication_Register_Program.My.MyApplication")
        Dim app = Activator.CreateInstance(appType)
        appType.GetMethod("OnCreateMainForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(app, Nothing)
        Form = appType.GetProperty("MainForm", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(app)
        Form.Show()
    End Sub

    Public Sub PickDate(day As Date)
        CType(Form.Controls("mcDate"), MonthCalendar).SetDate(day)
    End Sub

    ''' <summary>
    ''' Presses the button and returns the texts of the message boxes it showed, closing each.
    ''' </summary>
    Public Function Press(buttonName As String) As List(Of String)
        Dim messages As New List(Of String)
        Dim closed As New List(Of Form)
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick,
            Sub()
                For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f IsNot Form AndAlso Not closed.Contains(f)).ToList()
                    closed.Add(box)
                    messages.Add(box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box))
                    box.Close()
                Next
            End Sub
        closer.Start()
        CType(Form.Controls(buttonName), Button).PerformClick()
        closer.Dispose()
        Return messages
    End Function

    ''' <summary>
    ''' Loads the packing and the slips of the day and converts them, as a user does before saving or
    ''' writing the registration rows.
    ''' </summary>
    Public Sub Convert(day As Date)
        PickDate(day)
        Press("btnPack")
        Press("btnState")
        Assert.Empty(Press("btnConversion"))
    End Sub

    ''' <summary>
    ''' The grid's rows as text, without its empty new-row line.
    ''' </summary>
    Public Function Rows(gridName As String) As List(Of String())
        Return CType(Form.Controls(gridName), DataGridView).Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow) _
            .Select(Function(r) r.Cells.Cast(Of DataGridViewCell).Select(Function(c) If(c.Value Is Nothing, Nothing, c.Value.ToString())).ToArray()).ToList()
    End Function

    Public Function CalendarEnabled() As Boolean
        Return Form.Controls("mcDate").Enabled
    End Function

    ''' <summary>
    ''' Runs SQL on the local server as the program's user and returns the rows read, NULL as Nothing.
    ''' </summary>
    Public Shared Function Sql(text As String) As List(Of String())
        Dim result As New List(Of String())
        Using con As New MySqlConnection("Server=" & ConfigurationManager.AppSettings("LocalHostIP") & ";user=root;password=YOUR_DB_PASSWORD;")
            con.Open()
            Using reader = New MySqlCommand(text, con).ExecuteReader()
                While reader.Read()
                    result.Add(Enumerable.Range(0, reader.FieldCount).Select(Function(i) If(reader.IsDBNull(i), Nothing, CStr(reader.GetValue(i)))).ToArray())
                End While
            End Using
        End Using
        Return result
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
    End Sub
End Class
