' Partial constructor of a Windows Forms user control: it builds the designer controls, then
' copies the data source, plugin manager, mode, node table and optional identifiers into fields
' the rest of the class reads. It also fetches the inherited security policy and the current
' user's PNR, clears the project name and number held on PMMain, and starts a timer that calls
' OnTimer.
Imports ISH.XMLStructure
Imports ISHClient = Microsoft.CAL.API.ISHClient
Imports CAO = Microsoft.CAL.Objects
Imports CAC = Microsoft.CAL.Constants
Imports OUC = ISH.CommonUIControls
Imports ishrt = ISH.RuntimeObjects
Imports ISH.ISHObjectLibrary
Imports ISH.PMRuntime.ClientInterface
Imports ISH.PMRuntime
Imports Secure.Interface
Imports ISH.DatamodelInterface.BaseClassAPI
Imports System.Xml.XPath

Partial Public Class ucStammdaten
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' -1 is the initial value here, before any row index or ID is stored.
    ''' </summary>
    Private m_FirstVisibleRowIndex As Int32 = -1
    Private m_LastSelected_ID As Int32 = -1

    Private m_timer As Timer = New Timer

    Private m_CATID As Int32 = 900 'Kategorie des Projekt-Formulars für Suchahfrage
    Public Event DataModified As DataModifiedEventHandler

    Private m_abgeschlossen As Boolean = False

    Private m_SchaetzkLH As Double = 0
    Private m_SchaetzkUH As Double = 0
    Private m_SchaetzkGes As Double = 0

    Private m_SachkLH As Double = 0
    Private m_SachkUH As Double = 0
    Private m_SachkGes As Double = 0

    Private m_gesLH As Double = 0
    Private m_gesUH As Double = 0
    Private m_gesGes As Double = 0

    Private m_technischAbgeschlossen As Boolean = True

    Private m_keineBerechtigung As Boolean = False

    Public Event EvLoadTree As EventHandler

    Private m_jahr As New List(Of Int32)

    Private m_isManuelleEingabe As Boolean = False
    Public Sub New(ds As ISHDataSource,
                   pmanager As ISH.PlugInLib.PlugInManager,
                   ID As PMMain.ModeEnum,
                   dtnode As DataTable,
                   Optional rkvid As String = "ka",
                   Optional projektid As Int32 = 0)


        ' Dieser Aufruf ist für den UI-Designer erforderlich.
        InitializeComponent()

        m_SecPolicy = LROOESecurityProvider.GetInheritedSecPolicy("Projektmanagement")

        m_datasource = ds
        m_Mode = ID
        m_rkvID = rkvid
        m_projektID = projektid
        ' Without this, binding a source would add a column for every data field.
        dgStamm.AutoGenerateColumns = False

        m_pnr = LROOESecurityProvider.CurrentUser.PNR

        m_PluginManager = pmanager

        ' Clearing these shared values keeps a new control from showing the previous project's
        ' name and number.
        PMMain.p_Projektname = ""
        PMMain.p_Projektnummer = ""
        m_dtNode = dtnode
        ' The handler is attached before Start, so the first Tick already reaches OnTimer.
        AddHandler m_timer.Tick, AddressOf OnTimer
        m_timer.Start()

    End Sub


End Class
