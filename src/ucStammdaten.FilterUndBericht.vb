' Handles the search box, the read-only lockdown, report launching and the document dialog for
' ucStammdaten. Typing in txtFilter sets m_lastKeytime, and OnTimer reruns FillList once input has
' paused for 100 ms. FillList turns the text into a DataView row filter over m_dt and refills
' dgStamm. The placeholder text from strFilterBox is swapped in on Leave and out on Enter, and
' FillList treats it as no filter at all. Reports open through FReports with parameters that
' depend on m_Mode.
Option Strict Off
Option Explicit On
Imports ISH.XMLStructure
Imports ISH.PlugInLib
Imports WeifenLuo.WinFormsUI.Docking
Imports System.Windows.Forms
Imports ISH.BLL.LROOE
Imports ISH.BLL.LROOE.FDoc
Imports ISH.RKVView.CommonUIControls.Tools

Partial Public Class ucStammdaten
    Inherits System.Windows.Forms.UserControl

    Public Delegate Sub DataModifiedEventHandler(ByVal sender As Object, ByVal e As EventArgs)

    ' RKVID des Projekts für die Bedingungen

    Private Sub KeineBerechtigung()
        Try
            m_keineBerechtigung = True
            cmdAbschliessen.Enabled = False
            cmdAdd.Enabled = False
            dgStamm.ReadOnly = True
            FlowLayoutPanel1.Enabled = False

            ' In cost-overview mode FlowLayoutPanel1 is enabled again after the lockdown above. If
            ' the project is not technically closed, the grid is replaced by a message, the year
            ' and cost controls are hidden and row 2 shrinks to 50. If it is closed, the year and
            ' cost controls stay usable.
            If m_Mode = ModeEnum.Kostenuebersicht Then
                If Not m_technischAbgeschlossen Then
                    dgStamm.Visible = False
                    lbAusgabetext.Visible = True
                    lbAusgabetext.Text = " Dieses Projekt wurde nocht nicht technisch abgeschlossen. Aus diesem Grund werden keine Kosten für dieses Projekt angezeigt."
                    cmdSchnelleUebersicht.Enabled = False
                    TableLayoutPanel1.RowStyles(2).Height = 50
                    FlowLayoutPanel1.Enabled = True
                    tbJahr.Visible = False
                    chkKosten.Visible = False
                    lbNumUpDownJahr.Visible = False
                ElseIf m_technischAbgeschlossen Then
                    FlowLayoutPanel1.Enabled = True
                    chkKosten.Enabled = True
                    tbJahr.Enabled = True
                End If

            End If

        Catch ex As Exception

        End Try

    End Sub


    Private Sub txtFilter_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtFilter.KeyDown

        txtFilter.ForeColor = Color.Black
        ' Each key press moves this timestamp forward, so the 100 ms quiet period OnTimer waits
        ' for starts again.
        m_lastKeytime = Now

    End Sub

    Private Sub OnTimer(ByVal sender As Object, ByVal e As EventArgs)

        If m_lastKeytime.HasValue Then
            ' Example: a key at t=0 and a tick at 60 ms do nothing. A tick at 120 ms clears the
            ' stamp first, so the filter runs only once for that pause.
            If (Now - m_lastKeytime.Value).TotalMilliseconds >= 100 Then
                m_lastKeytime = Nothing
                If TextboxEintrag(txtFilter.Text, "Suchfeld") Then FillList(txtFilter.Text)
            End If
        End If

    End Sub

    Private Sub picFilter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picFilter.Click

        If TextboxEintrag(txtFilter.Text, "Suchfeld") Then FillList(txtFilter.Text)

    End Sub

    Private Sub txtFilter_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtFilter.TextChanged
        ' Every change except the placeholder itself filters at once. pSuchparameter keeps the
        ' term, or "" while the placeholder is shown.
        If Not txtFilter.Text = My.Resources.strFilterBox Then
            txtFilter.ForeColor = Color.Black
            FillList(txtFilter.Text)
            pSuchparameter = txtFilter.Text
        Else
            pSuchparameter = ""
        End If
    End Sub

    Private Sub txtFilter_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtFilter.Enter
        If txtFilter.Text = My.Resources.strFilterBox Then
            txtFilter.ForeColor = Color.Gray
            txtFilter.SelectionStart = 1
            txtFilter.SelectionLength = 0
            txtFilter.Text = ""
        Else
            ' Option Strict Off lets the Object returned by IIf be assigned to a Color.
            txtFilter.ForeColor = IIf(txtFilter.Text.Length > 0, Color.Black, Color.Gray)
        End If
    End Sub

    Private Sub txtFilter_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtFilter.Leave
        txtFilter.ForeColor = Color.Gray
        txtFilter.BackColor = Color.White
        ' An empty box gets the placeholder back, which makes TextChanged reset pSuchparameter to
        ' "".
        If txtFilter.Text.Length = 0 Then
            txtFilter.Text = My.Resources.strFilterBox
        End If
    End Sub

    ''' <summary>
    ''' Builds one OR expression over all columns except AutoId. String columns get a Like match
    ''' with single quotes doubled. Other non-date columns get an equality test only when the filter
    ''' is numeric, with a comma turned into a point. Example: "12,5" over Name (String) and Betrag
    ''' (Decimal) gives "Name Like '*12,5*' OR Betrag =12.5 OR ".
    ''' </summary>
    Private Sub FillList(ByVal Optional Filter As String = "")
        Try
            Dim Suchtext As String
            If Filter <> String.Empty AndAlso Filter <> My.Resources.strFilterBox Then
                Suchtext = ""
                If Not m_dt Is Nothing Then
                    For Each colum As DataColumn In m_dt.Columns
                        If colum.ColumnName <> "AutoId" Then
                            If colum.DataType.FullName = GetType(String).FullName Then
                                Suchtext += colum.ColumnName + " Like '*" + Filter.Replace("'", "''") + "*' OR "
                            ElseIf colum.DataType.FullName <> GetType(DateTime).FullName AndAlso IsNumeric(Filter) Then
                                Suchtext += colum.ColumnName + " =" + Filter.Replace(",", ".") + " OR "
                            End If
                        End If
                    Next

                    If Suchtext <> String.Empty AndAlso Not m_dt Is Nothing Then

                        ' Cuts the last three characters "OR " from the trailing " OR ", so the
                        ' expression ends in a harmless space.
                        Suchtext = Suchtext.Substring(0, Suchtext.Length - 3)
                        Dim view As New DataView(m_dt, Suchtext, "", DataViewRowState.CurrentRows)
                        dgStamm.Fill(view)
                        lbFilter.Text = "Anzahl: " & CStr(view.Count)
                    Else
                        ' Reached when no column qualifies, for example when only numeric or date
                        ' columns exist and the filter is not numeric.
                        lbFilter.Text = "keine Daten gefunden!"
                    End If

                End If
            Else
                ' An empty filter or the placeholder shows all current rows unfiltered.
                dgStamm.Fill(New DataView(m_dt, "", "", DataViewRowState.CurrentRows))
                lbFilter.Text = "Anzahl: " & CStr(m_dt.Rows.Count)
            End If
        Catch ex As Exception
            MsgBox("Fehler beim befüllen. " & ex.Message)
        End Try
    End Sub

    Private Sub cmdSchnelleUebersicht_Click(sender As Object, e As EventArgs) Handles cmdSchnelleUebersicht.Click
        Dim myParams(0) As String
        Try

            ' The single value passed to the FReports constructor is fixed. The actual selection
            ' goes through SQLParameters below.
            myParams(0) = "000000-000-000"
            Dim bericht As New FReports(PlugInManager.ReportsPath, "PRO", myParams, m_datasource.Connection, "", LROOESecurityProvider.CurrentUser.Name, ReportWindowStyle.Modal, EnumReportAusgabe.Berichtsausgabe)
            bericht.Filter = FReports.FilterScope.Project

            ' The mode picks the report. The cost overview sends the project number and a year
            ' range ending at tbJahr.Maximum. Index management ends at the highest index year. Any
            ' other mode leaves without showing a report. Show comes before RunReport in both
            ' branches.
            If m_Mode = ModeEnum.Kostenuebersicht Then
                Dim dr As DataRow = Dblayer.GetProjektNr(m_datasource, m_projektID)
                bericht.SQLParameters.Add("@projects", CStr(dr("projektnr")))
                ' The year range ends with the project's last year of SAP costs (tbJahr's maximum).
                bericht.SQLParameters.Add("@startyear", "1982")
                bericht.SQLParameters.Add("@endyear", CStr(tbJahr.Maximum))
                bericht.SelectedReport = "Projektskostenbericht"
                bericht.SelectReportEnabled = False
                bericht.Show()
                bericht.RunReport()
            ElseIf m_Mode = ModeEnum.Indexverwaltung Then
                bericht.StartPosition = FormStartPosition.CenterScreen
                bericht.SQLParameters.Add("@startyear", "1982")
                bericht.SQLParameters.Add("@endyear", Dblayer.GetMaxJahrIndex(m_datasource))
                bericht.SelectedReport = "Baukostenindex"
                bericht.SelectReportEnabled = False
                bericht.Show()
                bericht.RunReport()

            Else
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Fehler beim Erstellen des Berichts. " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub cbKostenLhUh_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbKostenLhUh.SelectedValueChanged
        ' Any change of the cost selection reloads the data with an empty argument.
        Loaddaten("")
    End Sub

    Private Sub llDokumente_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llDokumente.LinkClicked

        Try

            Dim WriteAllowed As Boolean = False
            ' Rechte für die RKV-BK prüfen 
            Dim policyProjekt As LROOESecurityPolicy = LROOESecurityProvider.GetInheritedSecPolicyProjectDependend("Projektmanagement", m_rkvID)
            Dim policy As LROOESecurityPolicy = LROOESecurityProvider.GetInheritedSecPolicy("Projektmanagement")
            ' And binds tighter than Or. Writing is allowed when the project-specific policy
            ' allows it, or when the general policy allows write together with GroupLevel.
            WriteAllowed = policyProjekt.AllowWrite Or policy.AllowWrite And policy.GroupLevel

            ' Document server path, verify path, timeout and use flag are read from
            ' PropertyService by key, each with a default given alongside.
            Dim f As FDoc = New FDoc(m_datasource, m_PluginManager, m_CATID, 902, "000001-001", WriteAllowed) With {
                    .DocServerPath = ISH.PropertyService.Get(Of String)("RKVView.Documents.DocServerPath", "L:\RKVView_Dokumente"),
                    .DocServerVerifyPath = ISH.PropertyService.Get(Of String)("RKVView.Documents.DocServerVerifyPath", "L:\RKVView_Dokumente\Verify"),
                    .DocServerTimeOut = ISH.PropertyService.Get(Of Integer)("RKVView.Documents.Timeout", 120),
                    .DocServerUse = ISH.PropertyService.Get(Of Boolean)("RKVView.Documents.UseDocServer", True)}

            ' The dialog is modal, so Dispose runs only after the user closes it.
            f.ShowDialog()
            f.Dispose()


        Catch ex As Exception
            MsgBox("Fehler beim Dokumentenupload. " & ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub
End Class
