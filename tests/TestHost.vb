Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports ISH.PlugInLib
Imports ISH.XMLStructure

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Builds the plug-in's controls as the host does, on a fresh database, and answers its dialogs.</summary>
Public Module TestHost

    ''' <summary>A new database from the schema files, as admin (GroupLevel 100, write) in de-DE.</summary>
    Public Function NewDatabase(Optional seed As String = "") As ISHDataSource
        Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        For Each timer As Windows.Forms.Timer In Timers
            timer.Stop()
        Next
        For Each form As Form In Application.OpenForms.Cast(Of Form).ToList
            form.Close()
        Next
        Messages.Clear()
        Watchdog.Start()
        SetRole(100, True)
        ISH.PropertyService.Settings("User.PNR") = "0012345"
        PMMain.pSuchparameter = ""
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
        Dim ds As New ISHDataSource(IO.Path.Combine(IO.Path.GetTempPath(), "garlaren-test-" & Guid.NewGuid.ToString("N") & ".db"), IO.Path.Combine(folder, "GarlaRen.Schema.sql"), IO.Path.Combine(folder, "ISH.Schema.sql"))
        PlugInManager.Instance.DataSource = ds
        If seed <> "" Then ds.ExcecuteNonQuery(seed)
        Return ds
    End Function

    Public Sub SetRole(groupLevel As Integer, allowWrite As Boolean)
        ISH.PropertyService.Settings("Projektmanagement.GroupLevel") = CStr(groupLevel)
        ISH.PropertyService.Settings("Projektmanagement.AllowWrite") = CStr(allowWrite)
    End Sub

    ''' <summary>Shows the control in a window, as the host docks it.</summary>
    Public Function Host(Of T As Control)(view As T) As T
        Dim form As New Form With {.Size = New Drawing.Size(1200, 700)}
        view.Dock = DockStyle.Fill
        form.Controls.Add(view)
        form.Show()
        Application.DoEvents()
        Return view
    End Function

    Public Function Stammdaten(ds As ISHDataSource, mode As PMMain.ModeEnum, Optional projektID As Integer = 0, Optional rkvID As String = "ka", Optional nodes As DataTable = Nothing) As ucStammdaten
        Return Host(New ucStammdaten(ds, PlugInManager.Instance, mode, nodes, rkvID, projektID))
    End Function

    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly Timers As New List(Of Windows.Forms.Timer)
    Private ReadOnly Seen As New Dictionary(Of Form, Date)

    ''' <summary>Closes a dialog that no test answers within 10 s, so a run never hangs on it.</summary>
    Private ReadOnly Watchdog As Windows.Forms.Timer = CreateWatchdog()

    Private Function CreateWatchdog() As Windows.Forms.Timer
        Dim timer As New Windows.Forms.Timer With {.Interval = 1000}
        AddHandler timer.Tick, Sub()
                                   For Each dialog In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList
                                       If Not Seen.ContainsKey(dialog) Then Seen(dialog) = Now
                                       If Now - Seen(dialog) > TimeSpan.FromSeconds(10) Then
                                           Messages.Add("unbeantwortet: " & MessageText(dialog))
                                           dialog.DialogResult = DialogResult.Cancel
                                       End If
                                   Next
                               End Sub
        Return timer
    End Function

    ''' <summary>
    ''' Answers the next modal dialogs in turn: each handler gets the open dialog and returns the
    ''' result it closes with. Message boxes not handled are noted in Messages and answered Yes/OK.
    ''' </summary>
    Public Sub Answer(ParamArray handlers() As Func(Of Form, DialogResult))
        Dim queue As New Queue(Of Func(Of Form, DialogResult))(handlers)
        Dim handled As New HashSet(Of Form)
        Dim timer As New Windows.Forms.Timer With {.Interval = 50}
        Timers.Add(timer)
        AddHandler timer.Tick, Sub()
                                   Dim dialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not handled.Contains(f))
                                   If dialog Is Nothing OrElse queue.Count = 0 Then Return
                                   handled.Add(dialog)
                                   If queue.Count = 1 Then timer.Stop()
                                   Try
                                       Application.DoEvents()
                                       dialog.DialogResult = queue.Dequeue()(dialog)
                                   Catch ex As Exception
                                       Messages.Add(ex.ToString)
                                       dialog.DialogResult = DialogResult.Cancel
                                   End Try
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Answers a message box: notes its text and closes it with result.</summary>
    Public Function MessageBox(result As DialogResult) As Func(Of Form, DialogResult)
        Return Function(dialog)
                   Messages.Add(MessageText(dialog))
                   Return result
               End Function
    End Function

    Public Function MessageText(dialog As Form) As String
        Dim field As FieldInfo = dialog.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(field Is Nothing, dialog.Text, CStr(field.GetValue(dialog)))
    End Function

    ''' <summary>A click on a grid cell's content, as the grid raises it.</summary>
    Public Sub ClickCell(grid As DataGridView, column As String, row As Integer)
        Dim args As New DataGridViewCellEventArgs(grid.Columns(column).Index, row)
        GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {args})
    End Sub

    ''' <summary>Types text into a grid cell as a user does and leaves the row, so the edit is committed.</summary>
    Public Sub EditCell(grid As DataGridView, column As String, row As Integer, text As String)
        grid.CurrentCell = grid.Rows(row).Cells(column)
        grid.BeginEdit(True)
        grid.EditingControl.Text = text
        If grid.EndEdit() Then CType(grid.BindingContext(grid.DataSource, grid.DataMember), CurrencyManager).EndCurrentEdit()
    End Sub

    ''' <summary>Formats a grid cell as the grid does before painting it; returns the shown value and style.</summary>
    Public Function Format(grid As DataGridView, column As String, row As Integer) As DataGridViewCellFormattingEventArgs
        Dim cell As DataGridViewCell = grid.Rows(row).Cells(column)
        Dim args As New DataGridViewCellFormattingEventArgs(cell.ColumnIndex, row, cell.Value, GetType(String), New DataGridViewCellStyle)
        GetType(DataGridView).GetMethod("OnCellFormatting", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {args})
        Return args
    End Function

    Public Function Table(ds As ISHDataSource, sql As String) As DataTable
        Return ds.RunQuery(sql)
    End Function
End Module
