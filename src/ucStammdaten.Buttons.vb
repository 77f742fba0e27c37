' Button handlers and the permission setup for a user control whose behaviour is chosen by m_Mode.
' LoadBerechtigung reads the project's base row and then shows, hides, enables or locks the
' controls according to the group level and write right in m_SecPolicy. The add and save handlers
' pick a Dblayer call by m_Mode and then refresh the view with Loaddaten(""). Saving writes only
' the modified rows of m_dt and then accepts them, and the enabled state of cmdSave drives
' DarfgewechseltWerden. Closing an entry needs a saved state and sets m_abgeschlossen, which
' blocks adding and saving until the acknowledgement is lifted again.
Imports ISH
Imports ISH.XMLStructure
Imports ISH.Persistence
Imports System.Threading
Imports RKVView.BLL.LROOE
Imports ISH.BLL.LROOE
Imports ISH.BLL
Imports ISH.BLL.Persons
Imports Secure.Interface

Partial Public Class ucStammdaten
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' A parameterless way to reload that passes the same empty argument every handler below uses
    ''' when it refreshes the view.
    ''' </summary>
    Private Sub loaddaten2()
        Loaddaten("")
    End Sub

    ''' <summary>
    ''' The result comes only from control states, through visibility, Enabled and ReadOnly changes
    ''' and calls to KeineBerechtigung; the combination depends on m_SecPolicy.GroupLevel,
    ''' AllowWrite, m_Mode and, for level 600, whether the current user is among the project's
    ''' editors.
    ''' </summary>
    Private Sub LoadBerechtigung()

        ' Any exception ends the permission setup; it is shown and all editing is locked.
        Try
            Dim t_bearbeiter As String = ""
            Dim t_pnr As String = ""
            Dim pl As String = ""
            Dim dt As DataTable

            ' Only the first returned row is read; without a row, all three locals keep their
            ' blank start values.
            dt = Dblayer.GetProjektBasisdatenByAutoId(m_datasource, m_projektID)

            If dt.Rows.Count > 0 Then
                Dim dr As DataRow = dt.Rows(0)

                If Not IsDBNull(dr("fmsbearbeiter")) Then
                    If Not dr("fmsbearbeiter").ToString = String.Empty Then
                        t_bearbeiter = dr("fmsbearbeiter")
                    End If
                End If

                If Not IsDBNull(dr("veranw_pnr")) Then
                    If Not dr("veranw_pnr").ToString = String.Empty Then
                        ' The last character is cut off and the rest is left-padded with zeros to
                        ' seven characters, e.g. "12345A" becomes "12345" and then "0012345". If
                        ' more than seven characters remain, the negative count makes New String
                        ' throw, and the Catch then locks editing.
                        Dim PNRohneBuchstaben As String = dr("veranw_pnr").ToString.Substring(0, dr("veranw_pnr").ToString.Length - 1)
                        Dim vorhangChar As String = New String("0", 7 - PNRohneBuchstaben.Length)
                        t_pnr = vorhangChar & PNRohneBuchstaben
                    End If
                End If
                If Not IsDBNull(dr("projektleiter")) Then
                    If Not dr("projektleiter").ToString = String.Empty Then
                        pl = dr("projektleiter")
                    End If
                End If

            End If
            ' The stock-acknowledgement controls start hidden; only the admin Plandaten branch
            ' shows all three again, and level 600 in Plandaten shows the label and
            ' cmdAbschliessenBestand but not cmdAufhebenBestand.
            lbTextAbstimmungBestand.Visible = False
            cmdAufhebenBestand.Visible = False
            cmdAbschliessenBestand.Visible = False

            ' The levels handled are up to 100, 500, 600 and 700 to 900. Any other level, such as
            ' 300, matches no branch and leaves every control as it was except the hidden stock
            ' controls.
            If m_SecPolicy.GroupLevel <= 100 Then
                If m_SecPolicy.AllowWrite Then
                    'Admin
                    If m_Mode = PMMain.ModeEnum.Plandaten Then
                        cmdQuittierungAufheben.Visible = True
                        lbTextAbstimmungBestand.Visible = True
                        cmdAufhebenBestand.Visible = True
                        cmdAbschliessenBestand.Visible = True
                        ' Closing and adding are offered only while the entry is still open; once
                        ' m_abgeschlossen is set, these buttons keep whatever state they already
                        ' had.
                        If Not m_abgeschlossen Then
                            cmdAbschliessen.Enabled = True
                            cmdAdd.Enabled = True

                        End If
                    ElseIf m_Mode = PMMain.ModeEnum.Bezugsgroessen Then
                        ' Without a project, the acknowledgement button stays in its current state
                        ' and the caption is not changed.
                        If m_projektID <> 0 Then
                            cmdQuittierungAufheben.Visible = True
                            cmdAbschliessen.Text = "Bezugsgrößen abschließen"
                        End If
                    ElseIf m_Mode = PMMain.ModeEnum.IndexGrunddaten OrElse m_Mode = PMMain.ModeEnum.Indexverwaltung Then
                        llDokumente.Visible = True
                    End If
                Else
                    KeineBerechtigung()
                End If
            ElseIf m_SecPolicy.GroupLevel = 500 Then
                'schreibgeschützt
                If m_Mode = PMMain.ModeEnum.Kostenuebersicht AndAlso m_technischAbgeschlossen = False Then
                    KeineBerechtigung()
                End If

                If m_SecPolicy.AllowWrite = False Then
                    KeineBerechtigung()
                End If

            ElseIf m_SecPolicy.GroupLevel = 600 Then
                'User mit Schreibrechten
                If m_SecPolicy.AllowWrite Then
                    ' This is a substring test, so any occurrence of m_pnr in the editor field
                    ' counts, e.g. a field holding "1234567;7654321" matches m_pnr "7654321".
                    If t_bearbeiter.Contains(m_pnr) Then

                        If m_Mode = PMMain.ModeEnum.Bezugsgroessen Then
                            ' AllowWrite is True in this branch, so the assignment keeps the
                            ' button enabled, and the caption is changed only when it already was
                            ' enabled.
                            If cmdAbschliessen.Enabled = True Then
                                cmdAbschliessen.Enabled = m_SecPolicy.AllowWrite
                                cmdAbschliessen.Text = "Bezugsgrößen abschließen"
                            End If
                            dgStamm.ReadOnly = Not m_SecPolicy.AllowWrite
                        ElseIf m_Mode = PMMain.ModeEnum.Dokumente Then
                            cmdAdd.Enabled = m_SecPolicy.AllowWrite
                        ElseIf m_Mode = PMMain.ModeEnum.Plandaten Then
                            If cmdAbschliessen.Enabled = True Then
                                cmdAbschliessen.Enabled = m_SecPolicy.AllowWrite
                            End If
                            If cmdAdd.Enabled = True Then
                                cmdAdd.Enabled = m_SecPolicy.AllowWrite
                            End If
                        End If

                    Else
                        KeineBerechtigung()
                    End If

                    ' This runs after the editor check, so in Plandaten any level-600 user with
                    ' write right sees the stock label and button even when KeineBerechtigung was
                    ' just called.
                    If m_Mode = PMMain.ModeEnum.Plandaten Then
                        lbTextAbstimmungBestand.Visible = True
                        cmdAbschliessenBestand.Visible = True
                    End If
                Else
                    KeineBerechtigung()
                End If

            ElseIf m_SecPolicy.GroupLevel = 700 OrElse m_SecPolicy.GroupLevel = 800 OrElse m_SecPolicy.GroupLevel = 900 Then
                'User ohne Schreibrechte

                If m_SecPolicy.AllowWrite Then

                    ' At levels 700 to 900 the write right does not unlock these modes; the extra
                    ' settings make the grid read-only and the button disabled on top of
                    ' KeineBerechtigung.
                    If m_Mode = PMMain.ModeEnum.Bezugsgroessen Then
                        cmdAbschliessen.Enabled = False
                        dgStamm.ReadOnly = True
                        KeineBerechtigung()
                    ElseIf m_Mode = PMMain.ModeEnum.Plandaten Then
                        KeineBerechtigung()
                        cmdAbschliessen.Enabled = False
                    ElseIf m_Mode = PMMain.ModeEnum.Kostenuebersicht AndAlso m_technischAbgeschlossen = False Then
                        ' In an open cost overview the grid is hidden completely, not just made
                        ' read-only.
                        dgStamm.Visible = False
                        KeineBerechtigung()
                    End If
                Else
                    KeineBerechtigung()
                    If m_Mode = PMMain.ModeEnum.Kostenuebersicht AndAlso m_technischAbgeschlossen = False Then
                        dgStamm.Visible = False
                    End If
                End If

            End If

        Catch ex As Exception
            MsgBox("Fehler beim Prüfen der Berechtigung. " & ex.Message, MsgBoxStyle.Critical)
            KeineBerechtigung()
        End Try

    End Sub

    ''' <summary>
    ''' m_Mode selects what is created from the input fields. Each branch that neither throws nor
    ''' leaves early ends in the Loaddaten call at the bottom, and that includes failed validation
    ''' and NichtZugewieseneProjekte, which inserts nothing.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        '4.11.09
        Try
            If m_abgeschlossen = True Then
                MsgBox("Keine Änderungen mehr möglich --> Eingabe Abgeschlossen. ", MsgBoxStyle.Information)
                Exit Sub
            End If
            If m_Mode = PMMain.ModeEnum.Indexverwaltung Then
                ' In cmdSave_Click, edited index rows go through the same InsertIndex but with
                ' True as the last argument; this path passes False.
                If Not IsNumeric(tbTextbox1.Text) Then
                    MsgBox("Baukostenindex muss eine Zahl sein.", MsgBoxStyle.Exclamation)
                Else
                    Dblayer.InsertIndex(m_datasource, tbJahr.Value.ToString, tbMonat.Text, tbTextbox1.Text, False)
                    '4.11.09
                    setzenVonJahrMonat()
                End If
            ElseIf m_Mode = PMMain.ModeEnum.IndexGrunddaten Then
                If tbTextbox3.Text.Length > 0 Then
                    ' The factor is written only when the year has exactly twelve monthly values;
                    ' with eleven the message appears and nothing changes. The average goes to
                    ' UpdateIndexGrunddatenFaktor first, and then a new factor row with tbTextbox3
                    ' is inserted, followed by a reload here and a second one at the end.
                    If Dblayer.GetIndexGrunddatenAnzahlJahr(m_datasource, tbJahr.Value.ToString) = 12 Then
                        Dim Durchschnitt As Double = Dblayer.GetIndexGrunddatenDurchschnittByJahr(m_datasource, tbJahr.Value.ToString)
                        Dblayer.UpdateIndexGrunddatenFaktor(m_datasource, Durchschnitt)
                        Dblayer.InsertIndexGrunddatenFaktor(m_datasource, tbJahr.Value.ToString, tbTextbox3.Text)
                        Loaddaten("")
                    Else
                        MsgBox("Es sind noch keine 12 Monatswerte eingegeben.", MsgBoxStyle.Exclamation)
                    End If
                Else
                    MsgBox("Das Eingabefeld muß korrekt ausgefüllt werden. ", MsgBoxStyle.Exclamation)
                End If
            ElseIf m_Mode = PMMain.ModeEnum.Kategorien Then
                If Not tbTextbox1.Text.Length <= 0 AndAlso Not tbTextbox2.Text.Length <= 0 AndAlso Not tbTextBox4.Text.Length <= 0 Then
                    ' In this mode tbJahr carries the priority: if the typed value already exists
                    ' in the category table, the next priority from Dblayer is taken instead,
                    ' otherwise the typed value is used.
                    Dim t_PrioKategorie As DataTable = Dblayer.GetPrioritaet(m_datasource, tbJahr.Value.ToString, "T_Baup_Kategorien")
                    If t_PrioKategorie.Rows.Count > 0 Then
                        Dim nextNewPriority As Integer = Dblayer.GetNextPrioritaet(m_datasource, "T_BAUP_Kategorien")
                        Dblayer.InsertKategorie(m_datasource, nextNewPriority, tbTextbox1.Text, tbTextbox2.Text, tbTextBox4.Text)
                    Else
                        Dblayer.InsertKategorie(m_datasource, tbJahr.Value.ToString, tbTextbox1.Text, tbTextbox2.Text, tbTextBox4.Text)
                    End If
                    ' The spinner is prefilled with the next free priority so the following entry
                    ' does not collide.
                    tbJahr.Text = Dblayer.GetNextPrioritaet(m_datasource, "T_BAUP_KATEGORIEN")
                Else
                    MsgBox("Felder müssen korrekt ausgefüllt werden. ", MsgBoxStyle.Exclamation)
                End If
            ElseIf m_Mode = PMMain.ModeEnum.NichtZugewieseneProjekte Then
            ElseIf m_Mode = PMMain.ModeEnum.Bezugsgroessen Then
                If Not tbTextbox1.Text.Length <= 0 Then
                    ' This uses the same priority rule as the categories, but against the lookup
                    ' table; the new entry is bound to m_projektID with 0 as its fourth argument.
                    Dim t_PrioLookup As DataTable = Dblayer.GetPrioritaet(m_datasource, tbJahr.Value.ToString, "t_baup_lookup")
                    If t_PrioLookup.Rows.Count > 0 Then
                        Dim nextNewPriority As Integer = Dblayer.GetNextPrioritaet(m_datasource, "T_BAUP_Lookup")
                        Dblayer.InsertBezugsgroesse(m_datasource, tbTextbox1.Text, m_projektID, 0, nextNewPriority)
                    Else
                        Dblayer.InsertBezugsgroesse(m_datasource, tbTextbox1.Text, m_projektID, 0, tbJahr.Value.ToString)
                    End If
                    tbJahr.Text = Dblayer.GetNextPrioritaet(m_datasource, "T_BAUP_LOOKUP")
                Else
                    MsgBox("Eingabefeld muss ausgefüllt werden.", MsgBoxStyle.Critical)
                End If
            ElseIf m_Mode = PMMain.ModeEnum.Dokumente Then

                ' The document dialog allows writing when either the project-dependent or the
                ' general Projektmanagement policy does.
                Dim group As LROOESecurityPolicy = LROOESecurityProvider.GetInheritedSecPolicyProjectDependend("Projektmanagement", m_rkvID)
                Dim group_pm As LROOESecurityPolicy = LROOESecurityProvider.GetInheritedSecPolicy("Projektmanagement")

                Dim dr As DataRow = Dblayer.GetProjektNrGesamteNr(m_datasource, m_projektID)

                ' The document key joins m_rkvID, the literal "-000-" and the projektnr column of
                ' the project's row.
                Dim FmsDoc As New FDoc(m_datasource, m_PluginManager, m_CATID, 901, m_rkvID + "-000-" & dr("projektnr"), group.AllowWrite Or group_pm.AllowWrite)
                ' Each setting is read with the second argument as its fallback, e.g. a 120
                ' timeout and using the document server.
                FmsDoc.DocServerPath = PropertyService.Get("RKVView.Documents.DocServerPath", "L:\RKVView_Dokumente")
                FmsDoc.DocServerVerifyPath = PropertyService.Get("RKVView.Documents.DocServerVerifyPath", "L:\RKVView_Dokumente\Verify")
                FmsDoc.DocServerTimeOut = PropertyService.Get("RKVView.Documents.Timeout", 120)
                FmsDoc.DocServerUse = PropertyService.Get("RKVView.Documents.UseDocServer", True)
                ' The dialog is modal, so the Dispose that follows runs only after the user has
                ' closed it.
                FmsDoc.ShowDialog()
                FmsDoc.Dispose()

            ElseIf m_Mode = PMMain.ModeEnum.Plandaten Then
                ' The date goes in as the picker's display text, together with the two text
                ' fields.
                Dblayer.InsertPlandaten(m_datasource, dtpKosten.Text, m_projektID, tbTextbox1.Text, tbTextbox2.Text)
            ElseIf m_Mode = PMMain.ModeEnum.Referatsleitung Then
                Dim PersonSelector As New ISH.BLL.Persons.PersonSelector("", 10, m_datasource, PersonSelector.FormContent.FormContainsAllValidPersonData, _
                                                                           PersonSelector.FormInitialState.FormInitialStateNormalMode, _
                                                                           PersonSelector.ExternalActions.ExternalActionMoveUpDown, Nothing)
                If PersonSelector.ShowSelector(Nothing) = DialogResult.OK Then
                    If Not PersonSelector.PNRs = String.Empty Then
                        ' The selector returns numbers joined by semicolons with a trailing one,
                        ' e.g. "1111111;2222222;" becomes two entries, and each is linked to the
                        ' unit selected in cbKostenLhUh.
                        Dim PNRs() As String = PersonSelector.PNRs.TrimEnd(";").Split(";")
                        For i As Integer = 0 To PNRs.Count - 1
                            Dblayer.InsertReferatsleitungZuw(m_datasource, CStr(cbKostenLhUh.SelectedValue), PNRs(i))
                        Next
                    End If

                End If

            End If
            Loaddaten("")
        Catch ex As Exception
            MsgBox("Fehler beim Anlegen. " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Try
            If m_abgeschlossen = True Then
                MsgBox("Keine Änderungen mehr möglich --> Eingabe Abgeschlossen. ", MsgBoxStyle.Information)
                Exit Sub
            End If

            ' Only rows in the Modified state are written; added and deleted rows in m_dt are
            ' passed over.
            For Each datarow As DataRow In m_dt.Rows
                If datarow.RowState = DataRowState.Modified Then
                    If m_Mode = PMMain.ModeEnum.Indexverwaltung Then
                        Dblayer.InsertIndex(m_datasource, datarow.Item("jahr"), datarow.Item("monat"), datarow.Item("baukostenindex"), True)
                    ElseIf m_Mode = PMMain.ModeEnum.IndexGrunddaten Then
                        Dblayer.InsertIndexGrunddaten(m_datasource, datarow.Item("bezeichnung"), datarow.Item("jahr"), datarow.Item("faktor"), True)
                    ElseIf m_Mode = PMMain.ModeEnum.Kategorien Then
                        Dblayer.UpdateKategorie(m_datasource, datarow.Item("prioritaet"), datarow.Item("kurztext"), datarow.Item("langtext"), datarow.Item("beschreibung"), datarow.Item("autoid"))
                    ElseIf m_Mode = PMMain.ModeEnum.Bezugsgroessen Then
                        ' Without a project, the lookup text itself is updated; with a project,
                        ' the value column is written, and a DBNull value goes in as an empty
                        ' string.
                        If m_projektID = 0 Then
                            Dblayer.UpdateBezugsgroesse(m_datasource, datarow.Item("lookupeintrag"), datarow.Item("autoid"), m_projektID, datarow.Item("prioritaet"))
                        Else
                            If Not IsDBNull(datarow.Item("wert")) Then
                                Dblayer.UpdateBezugsgroesse(m_datasource, datarow.Item("wert"), datarow.Item("autoid"), m_projektID, datarow.Item("prioritaet"))
                            Else
                                Dblayer.UpdateBezugsgroesse(m_datasource, "", datarow.Item("autoid"), m_projektID, datarow.Item("prioritaet"))
                            End If
                        End If
                    ElseIf m_Mode = PMMain.ModeEnum.Plandaten Then
                        Dblayer.UpdatePlandaten(m_datasource, datarow.Item("datum"), datarow.Item("bezeichnung"), datarow.Item("bemerkung"), datarow.Item("autoid"))
                    ElseIf m_Mode = PMMain.ModeEnum.Kostenuebersicht Then
                        Dim success As Boolean = False
                        ' An update is built from the non-null cost columns only; if all seven are
                        ' null, success stays False and no statement runs for that row.
                        Dim iumgr As New ISH.BLL.InsertUpateManager(m_datasource, "T_BAUP_SAP_PROJEKTE")

                        If Not IsDBNull(datarow.Item("budget")) Then
                            iumgr.AddDataParameter("budget", datarow.Item("budget"))
                            success = True
                        End If

                        If Not IsDBNull(datarow.Item("schaetzkosten")) Then
                            iumgr.AddDataParameter("schaetzkosten", datarow.Item("schaetzkosten"))
                            success = True
                        End If

                        If Not IsDBNull(datarow.Item("auftragsstand")) Then
                            iumgr.AddDataParameter("auftragsstand", datarow.Item("auftragsstand"))
                            success = True
                        End If

                        If Not IsDBNull(datarow.Item("obligo")) Then
                            iumgr.AddDataParameter("obligo", datarow.Item("obligo"))
                            success = True
                        End If

                        If Not IsDBNull(datarow.Item("zu_vergeben")) Then
                            iumgr.AddDataParameter("zu_vergeben", datarow.Item("zu_vergeben"))
                            success = True
                        End If

                        If Not IsDBNull(datarow.Item("abg_sachkosten")) Then
                            iumgr.AddDataParameter("abg_sachkosten", datarow.Item("abg_sachkosten"))
                            success = True
                        End If

                        If Not IsDBNull(datarow.Item("abg_gesamt")) Then
                            iumgr.AddDataParameter("abg_gesamt", datarow.Item("abg_gesamt"))
                            success = True
                        End If
                        If success Then
                            ' The row is matched by its PSP element and by the year shown in
                            ' tbJahr, so changing tbJahr before saving changes which year is
                            ' updated.
                            iumgr.AddWhereParameter("PSP_Element_Identifikation", datarow.Item("PSP_Element_Identifikation").ToString)
                            iumgr.AddWhereParameter("Jahr", tbJahr.Value.ToString)
                            iumgr.PerformUpdate()
                        End If
                    End If
                End If
            Next
            If m_Mode = PMMain.ModeEnum.Kostenuebersicht Then
                ' The estimate text box is not part of m_dt, so it is written for the project
                ' after the loop even when no row was modified.
                Dblayer.InsUpdSchaetzkosten(m_datasource, tbTextbox1.Text, m_ProjektNr)
            End If

            ' AcceptChanges runs only after every write has worked; an exception midway leaves all
            ' rows Modified, and the next save writes the earlier ones again.
            m_dt.AcceptChanges()
            ' Disabling cmdSave fires cmdSave_EnabledChanged, which sets DarfgewechseltWerden to
            ' True.
            cmdSave.Enabled = False
            cmdClose.Enabled = False
            Loaddaten("")
        Catch ex As Exception
            MsgBox("Fehler beim Updaten der Daten. " & ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        ' RejectChanges restores the grid rows; the estimate text box is outside m_dt, so in the
        ' cost overview it is reloaded from the database.
        m_dt.RejectChanges()
        If m_Mode = PMMain.ModeEnum.Kostenuebersicht Then
            tbTextbox1.Text = Dblayer.GetProjektSchaetzkostenByProjektnr(m_datasource, m_ProjektNr)
        End If
        cmdSave.Enabled = False
        cmdClose.Enabled = False

    End Sub

    Private Sub cmdSave_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.EnabledChanged
        ' DarfgewechseltWerden is always the inverse of cmdSave.Enabled, so it is False exactly
        ' while unsaved edits are pending.
        If cmdSave.Enabled = True Then
            DarfgewechseltWerden = False
        Else
            DarfgewechseltWerden = True
        End If

    End Sub

    Private Sub cmdAbschliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbschliessen.Click

        Try
            ' Closing is refused while cmdSave is enabled, so unsaved grid edits are never closed
            ' along with the entry.
            If Me.cmdSave.Enabled = False Then
                If m_Mode = PMMain.ModeEnum.Plandaten Then
                    Dblayer.UpdateProjektplandatenAbschliessen(m_datasource, m_projektID)
                    cmdAbschliessen.Enabled = False
                    cmdQuittierungAufheben.Enabled = True

                ElseIf m_Mode = PMMain.ModeEnum.Bezugsgroessen Then
                    Dblayer.UpdateBezugsgroessenAbschliessen(m_datasource, m_projektID)
                    cmdAbschliessen.Enabled = False
                    cmdQuittierungAufheben.Enabled = True
                    ' This fails with an exception if the grid has no column named colEingabewert;
                    ' the Catch then shows the message and m_abgeschlossen stays unchanged.
                    Me.dgStamm.Columns("colEingabewert").ReadOnly = True
                End If
                cmdAbschliessen.Enabled = False

                ' The flag is set in every mode, including modes that wrote nothing to the
                ' database above, and it then blocks cmdAdd_Click and cmdSave_Click.
                m_abgeschlossen = True
                Loaddaten("")
            Else
                MsgBox("Daten wurden noch nicht gespeichert. ", MsgBoxStyle.Information)
            End If

        Catch ex As Exception
            MsgBox("Fehler in der Funktion Abschliessen " & ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    Private Sub cmdQuittierungAufheben_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuittierungAufheben.Click

        Try

            If m_Mode = PMMain.ModeEnum.Bezugsgroessen Then
                ' The third argument names the completion column that is cleared, so each mode
                ' clears only its own acknowledgement.
                Dblayer.SetQuittierungAufheben(m_datasource, m_projektID, "bezugsgroessen_vollstaendig")
                cmdAbschliessen.Enabled = True
                cmdQuittierungAufheben.Enabled = False
                Me.dgStamm.Columns("colEingabewert").ReadOnly = False
            ElseIf m_Mode = PMMain.ModeEnum.Plandaten Then
                Dblayer.SetQuittierungAufheben(m_datasource, m_projektID, "plandaten_vollstaendig")
                cmdAbschliessen.Enabled = True
                cmdQuittierungAufheben.Enabled = False

            End If

            ' The flag is cleared in every mode, but unlike closing there is no reload, so the
            ' grid keeps its current rows.
            m_abgeschlossen = False


        Catch ex As Exception
            MsgBox("Fehler in der Funktion Quittierung aufheben " & ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    Private Sub cmdAddReferatsleiter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddReferatsleiter.Click
        Try

            Dim dt_RL As DataTable = Dblayer.GetReferatsPNRbyAutoID(m_datasource, cbKostenLhUh.SelectedValue)

            Dim PersonSelector As New ISH.BLL.Persons.PersonSelector("", 1, m_datasource, PersonSelector.FormContent.FormContainsAllValidPersonData, _
                                                                           PersonSelector.FormInitialState.FormInitialStateNormalMode, _
                                                                           PersonSelector.ExternalActions.ExternalActionMoveUpDown, Nothing)

            If PersonSelector.ShowSelector(Nothing) = DialogResult.OK Then
                If Not PersonSelector.PNRs = String.Empty Then
                    ' Only the trailing separator is trimmed before the selection is stored.
                    Dblayer.InsertReferatsleiter(m_datasource, PersonSelector.PNRs.TrimEnd(";"))
                End If

            End If
            ' The combo is reloaded even when the dialog was cancelled.
            LoadComboReferatsleiter()

        Catch ex As Exception
            MsgBox("Fehler beim Hinzufügen des Referatsleiters " & ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    Private Sub cmdDelReferatsleiter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelReferatsleiter.Click

        Try
            ' Only the entry selected in cbKostenLhUh is deleted, and only after a Yes; the combo
            ' is reloaded either way.
            If MsgBox("Wollen Sie den Referatsleiter wirklich löschen? ", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dblayer.DeleteReferatsleiter(m_datasource, cbKostenLhUh.SelectedValue)
            End If
            LoadComboReferatsleiter()
        Catch ex As Exception
            MsgBox("Fehler beim Löschen des Referatsleiters " & ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    Private Sub cmdAufhebenBestand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAufhebenBestand.Click
        Try
            ' This differs from cmdAbschliessenBestand_Click only in the third argument, an empty
            ' string here and m_pnr there, and in which of the two buttons ends up enabled.
            Dblayer.UpdatePlandatenBestand(m_datasource, m_projektID, "")
            cmdAufhebenBestand.Enabled = False
            cmdAbschliessenBestand.Enabled = True
            Loaddaten("")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdAbschliessenBestand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAbschliessenBestand.Click
        Try
            ' The current user's number m_pnr is stored for the project's plan data, and the
            ' reload then shows the new state.
            Dblayer.UpdatePlandatenBestand(m_datasource, m_projektID, m_pnr)
            cmdAufhebenBestand.Enabled = True
            cmdAbschliessenBestand.Enabled = False
            Loaddaten("")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
