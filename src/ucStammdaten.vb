' Designer-generated partial half of a WinForms UserControl that declares its child controls and
' private state fields. Controls are declared WithEvents so event handlers elsewhere in the class
' can attach with Handles clauses. Dispose releases the designer component container before the
' base control tears down its window handle and children.
Imports ISH.PMDataLib
Imports PMRuntime.ClientInterface
Imports ISH.PMBase.PlanStatusEnum
Imports PMEditWINLib.EXTFunc

Imports OOSystem.StringExtensions
Imports ISH.PlugInLib
Imports ISH.XMLStructure
Imports ISH.ISHObjectLibrary
Imports ISH.XMLStructure.XMLImportDObject.ImportInstance


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucStammdaten
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally ensures MyBase.Dispose still runs even if disposing the component
        ' container throws.
        Try
            ' Managed components are released only on an explicit Dispose call (disposing True),
            ' not on the finalizer path. The Nothing check covers a container that was never
            ' created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Base disposal runs last, after the owned component container has been released.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are declared WithEvents, assigning a new control instance to one moves
    ''' its Handles-bound event handlers to that instance.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lbUeberschrift As Label
    Friend WithEvents tbTextbox1 As TextBox
    Friend WithEvents cmdAdd As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents lbTextbox2 As Label
    Friend WithEvents tbTextbox2 As TextBox
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents lbTextbox1 As Label
    Friend WithEvents lbTextbox3 As Label
    Friend WithEvents tbTextbox3 As TextBox
    Friend WithEvents txtFilter As TextBox
    Friend WithEvents picFilter As PictureBox
    Friend WithEvents lbFilter As Label
    Friend WithEvents tbJahr As NumericUpDown
    Friend WithEvents lbNumUpDownMonat As Label
    Friend WithEvents tbMonat As NumericUpDown
    Friend WithEvents lbNumUpDownJahr As Label
    Friend WithEvents lbTextbox4 As Label
    Friend WithEvents tbTextBox4 As TextBox
    ''' <summary>
    ''' The grid uses the ISH library's DataGridView type rather than the standard WinForms control.
    ''' </summary>
    Friend WithEvents dgStamm As ISH.ISH_DataGridView
    Friend WithEvents cmdSchnelleUebersicht As Button
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents cmdAbschliessen As Button
    Friend WithEvents lbuebernahme As Label
    Friend WithEvents lbTextAbstimmung As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents cmdClose As Button
    Friend WithEvents cmdSave As Button
    Friend WithEvents cbKostenLhUh As ComboBox
    Friend WithEvents dtpKosten As DateTimePicker
    Friend WithEvents Panel4 As Panel
    Friend WithEvents cmdQuittierungAufheben As Button
    Friend WithEvents chkKosten As CheckBox
    Friend WithEvents llDokumente As LinkLabel
    Friend WithEvents lbAusgabetext As Label
    Friend WithEvents cmdAddReferatsleiter As Button
    Friend WithEvents cmdDelReferatsleiter As Button
    Friend WithEvents cmdAufhebenBestand As Button
    Friend WithEvents cmdAbschliessenBestand As Button
    Friend WithEvents lbTextAbstimmungBestand As Label

    ''' <summary>
    ''' Shared, so one value covers every instance of this control in the process. It starts as
    ''' True.
    ''' </summary>
    Public Shared DarfgewechseltWerden As Boolean = True
    Private m_Mode As PMMain.ModeEnum
    Private m_datasource As ISHDataSource
    Private m_dt As DataTable
    Private m_rkvID As String
    Private m_pnr As String
    Private m_pnr_Planbestand As String
    Private m_SecPolicy As LROOESecurityPolicy
    ''' <summary>
    ''' Nullable, so it stays Nothing until a time is first assigned.
    ''' </summary>
    Private m_lastKeytime As DateTime?

    Private m_PluginManager As PlugInManager
    Private m_projektID As Integer
    Private m_ProjektNr As String

    ' TFS 3431

    ''' <summary>
    ''' TFS 4285
    ''' ID für Kostenträger, welche im Grundrechnungsjahr als hatMitteLegistDaten behandelt werden
    ''' </summary>
    ''' <remarks></remarks>
    Private m_dtNode As DataTable
End Class
