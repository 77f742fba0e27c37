' Stand-in for the host application: does the host's part and no more. It opens (and on first use
' creates) the database, runs in de-DE culture with the user and role of its settings, hands the
' plug-in the project tree's node table, and shows the one view named on the command line.
Imports System.Globalization
Imports System.Threading
Imports GarlaRen
Imports ISH.PlugInLib
Imports ISH.XMLStructure

Public Module Program

    ''' <summary>Host.exe VIEW [PROJEKT-ID] [RKV-ID]</summary>
    <STAThread>
    Public Sub Main(args As String())
        Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        Thread.CurrentThread.CurrentUICulture = Thread.CurrentThread.CurrentCulture
        Application.EnableVisualStyles()
        If args.Length = 0 Then
            Console.Error.WriteLine("Host.exe VIEW [PROJEKT-ID] [RKV-ID]; VIEW: " & String.Join(", ", [Enum].GetNames(GetType(PMMain.ModeEnum))) & ", Projektzuweisung, Firmenzuweisung")
            Environment.Exit(2)
        End If
        Dim ds As ISHDataSource = OpenDatabase(ISH.PropertyService.Get("Database", "garlaren.db"))
        Dim projektID As Integer = If(args.Length > 1, CInt(args(1)), 0)
        Dim rkvID As String = If(args.Length > 2, args(2), "ka")
        Dim form As New Form With {.Text = "GarlaRen - " & args(0), .Size = New Drawing.Size(1200, 750)}
        Dim view As Control = CreateView(ds, args(0), projektID, rkvID)
        view.Dock = DockStyle.Fill
        form.Controls.Add(view)
        Application.Run(form)
    End Sub

    ''' <summary>The database file; a new file gets the plug-in's and the host's tables.</summary>
    Public Function OpenDatabase(file As String) As ISHDataSource
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
        Dim ds As New ISHDataSource(file, IO.Path.Combine(folder, "GarlaRen.Schema.sql"), IO.Path.Combine(folder, "ISH.Schema.sql"))
        PlugInManager.Instance.DataSource = ds
        Return ds
    End Function

    Public Function CreateView(ds As ISHDataSource, view As String, projektID As Integer, rkvID As String) As Control
        Select Case view
            Case "Projektzuweisung"
                Return New ucProjektZuweisung(ds, projektID)
            Case "Firmenzuweisung"
                Return New ucFirmenzuweisung(ds, projektID)
            Case Else
                Return New ucStammdaten(ds, PlugInManager.Instance, [Enum].Parse(GetType(PMMain.ModeEnum), view), GetNodeTable(ds), rkvID, projektID)
        End Select
    End Function

    ''' <summary>The project tree's nodes as the host hands them to the overviews: one row per project node.</summary>
    Public Function GetNodeTable(ds As ISHDataSource) As DataTable
        Return ds.RunQuery("select p.projektnr, p.projektname, p.projektbeginn as Projektbeginn, p.projektende as Projektende, " &
            "(select sum(s.abg_gesamt) from T_BAUP_SAP_PROJEKTE s where s.projektnr=p.projektnr " &
            "and length(s.PSP_Element_Identifikation) - length(replace(s.PSP_Element_Identifikation, '.', ''))=1) as tatsaechlichekostenges, " &
            "p.plandaten_bestand, p.plandaten_vollstaendig, p.bezugsgroessen_vollstaendig, p.bauleiter_vollstaendig, " &
            "(select count(*) from T_BAUP_SAP_PROJEKTE s where s.projektnr=p.projektnr and s.systemstatus=' TABG') as cnttabg, " &
            "p.status as sortierungStatus, (select count(*) from T_BAUP_SAP_PROJEKTE s where s.projektnr=p.projektnr and s.systemstatus<>' TABG') as cntfrei, " &
            "p.autoid, 1 as cnt, p.rkv_id from T_BAUP_PROJEKTDATEN p order by p.projektnr")
    End Function
End Module
