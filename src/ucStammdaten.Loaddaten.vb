' Fills the dgStamm grid for whichever mode m_Mode holds. Each branch loads or derives a DataTable
' and sets buttons, labels and whether the grid can be edited; a shared tail then stores the
' result in m_dt and binds it. Most branches read through Dblayer using m_datasource and the
' current project, RKV or category fields, while the project-node modes prune duplicate project
' numbers from m_dtNode in place. The cost overview branch is the largest: it collects the year
' range, resets and recomputes the m_Schaetzk/m_Sachk/m_ges totals, and rebuilds the rows into a
' display table with inserted sum and project lines. Any exception in any branch ends in a single
' error message box.
Imports ISH.PMMain
Imports ISH.RKVView.CommonUIControls.Tools
Imports ISH.Secure.Interface

Partial Public Class ucStammdaten
    Inherits UserControl

    ''' <summary>
    ''' Callers set m_Mode and the matching context fields (m_projektID, m_rkvID, m_ProjektNr,
    ''' m_dtNode and so on) before calling. The branch chosen by the mode decides both the data and
    ''' which buttons end up enabled.
    ''' </summary>
    Private Sub Loaddaten(ByVal Filter As String)
        Try
            ' Row 5 of the layout is collapsed to zero height and the stock-closing button is
            ' disabled on every load. Only the Plandaten branch can turn that button back on, so
            ' every other mode starts from this hidden, disabled state.
            TableLayoutPanel1.RowStyles(5).SizeType = SizeType.Absolute
            TableLayoutPanel1.RowStyles(5).Height = 0
            cmdAbschliessenBestand.Enabled = False

            ' Starts as an empty table, so a mode that matches no branch still binds an empty grid
            ' and shows "Anzahl: 0". dt only ends up Nothing if a loader returns Nothing.
            Dim dt As New DataTable

            If m_Mode = PMMain.ModeEnum.Indexverwaltung Then
                dt = Dblayer.GetIndex(m_datasource)
            ElseIf m_Mode = PMMain.ModeEnum.IndexGrunddaten Then
                dt = Dblayer.GetIndexGrunddaten(m_datasource)
            ElseIf m_Mode = PMMain.ModeEnum.Kategorien Then
                dt = Dblayer.GetKategorien(m_datasource, 0)
            ElseIf m_Mode = PMMain.ModeEnum.Bezugsgroessen Then
                dt = Dblayer.GetBezugsgroessen(m_datasource, m_projektID)
                ' Rows whose LookupID is "111" or "110" get autowert overwritten with values
                ' computed by PMMain for the current RKV. Every other row keeps its loaded value,
                ' and the change is made only in the loaded table.
                For Each dr As DataRow In dt.Rows
                    If dr("LookupID") = "111" Then
                        dr("autowert") = PMMain.GetBruttoFlaeche(m_datasource, m_rkvID)
                    ElseIf dr("LookupID") = "110" Then
                        dr("autowert") = PMMain.GetNettoFlaeche(m_datasource, m_rkvID, False)
                    End If
                Next
                Dim dtProjekt As DataTable = Dblayer.GetProjektBasisdatenByAutoId(m_datasource, m_projektID)
                If dtProjekt.Rows.Count > 0 Then
                    ' The estimated-cost text box is filled only when a project row exists.
                    tbTextbox1.Text = Dblayer.GetProjektSchaetzkostenByProjektnr(m_datasource, m_ProjektNr)

                    ' Abschließen nur möglich, wenn die Bezugsgrößen noch nicht abgeschlossen wurden.
                    If IsDBNull(dtProjekt.Rows(0)("bezugsgroessen_vollstaendig")) OrElse dtProjekt.Rows(0)("bezugsgroessen_vollstaendig") = False OrElse dtProjekt.Rows(0)("bezugsgroessen_vollstaendig") = 0 Then
                        ' NULL, False and 0 all count as still open, so closing is offered and the
                        ' input column stays editable. Only True locks the column and sets
                        ' m_abgeschlossen. Any other value matches neither branch and leaves the
                        ' buttons as they were.
                        cmdAbschliessen.Enabled = True
                        cmdQuittierungAufheben.Enabled = False
                        dgStamm.Columns("colEingabewert").ReadOnly = False
                    ElseIf dtProjekt.Rows(0)("bezugsgroessen_vollstaendig") = True Then
                        cmdAbschliessen.Enabled = False
                        cmdQuittierungAufheben.Enabled = True
                        m_abgeschlossen = True
                        dgStamm.Columns("colEingabewert").ReadOnly = True
                    End If
                End If


            ElseIf m_Mode = PMMain.ModeEnum.Kostenuebersicht Then

                'Schätzkosten

                Dim lhuh As String = "beide"

                ' Any selection other than "LH" or "UH", including none, keeps "beide" as the
                ' filter passed to GetKostenuebersicht.
                If cbKostenLhUh.SelectedItem = "LH" Then
                    lhuh = "LH"
                ElseIf cbKostenLhUh.SelectedItem = "UH" Then
                    lhuh = "UH"
                End If
                Dim ProjektNrDR As DataRow = Dblayer.GetProjektNr(m_datasource, m_projektID)
                Dim i As Integer = 1

                Dim dtJahr As DataTable = Dblayer.GetMinMaxJahrFromSAP(m_datasource, ProjektNrDR("projektnr"))

                ' The first row sets the slider's Minimum and the last row sets its Maximum, so
                ' the range follows the row order GetMinMaxJahrFromSAP returns; i counts rows to
                ' spot the last one. Each year is added to m_jahr once, and nothing here clears
                ' m_jahr between calls.
                For Each dr As DataRow In dtJahr.Rows
                    If i = 1 Then tbJahr.Minimum = CDec(dr("jahr"))
                    If i = dtJahr.Rows.Count Then tbJahr.Maximum = CDec(dr("jahr"))
                    i += 1
                    If Not m_jahr.Contains(CInt(dr("jahr"))) Then m_jahr.Add(CInt(dr("jahr")))
                Next

                ' If the current slider value is not among the collected years, it jumps to the
                ' last entry in m_jahr. With m_jahr still empty the index is -1 and the error ends
                ' in the Catch.
                If Not m_jahr.Contains(tbJahr.Value.ToString) Then

                    tbJahr.Value = m_jahr(m_jahr.Count - 1)
                End If

                Dim dtStatus As DataTable = Dblayer.GetSystemstatus(m_datasource, ProjektNrDR("projektnr"))
                For Each drStatus As DataRow In dtStatus.Rows
                    ' A single row whose status differs from the literal " TABG" clears
                    ' m_technischAbgeschlossen. This code never sets the flag to True, so it keeps
                    ' its earlier value when every row matches or there are no rows.
                    If drStatus("systemstatus") <> " TABG" Then
                        m_technischAbgeschlossen = False
                    End If
                Next


                dt = Dblayer.GetKostenuebersicht(m_datasource, ProjektNrDR("projektnr"), lhuh, tbJahr.Value.ToString, chkKosten.Checked)
                ' The sum and display loops walk and edit dtcopy. dt stays the source for the
                ' look-ahead reads dt.Rows(cntr + 1) and for the relabelled project rows.
                Dim dtcopy As DataTable = dt.Copy
                ' Single quotes in the project number are doubled so the value stays inside the
                ' SQL string literal.
                Dim SQL As String = "select manuelleanlage from t_baup_projektdaten where projektnr='" & ProjektNrDR("projektnr").ToString.Replace("'", "''") & "'"
                Dim dt_manuell As DataTable = m_datasource.RunQuery(SQL)

                ' The grid is editable only when manuelleAnlage holds a true value. A missing
                ' project row or a NULL value makes it read-only.
                If dt_manuell.Rows.Count > 0 Then
                    If Not IsDBNull(dt_manuell.Rows(0)("manuelleAnlage")) Then
                        m_isManuelleEingabe = dt_manuell.Rows(0)("manuelleAnlage")
                        dgStamm.ReadOnly = Not m_isManuelleEingabe
                    Else
                        dgStamm.ReadOnly = True
                    End If
                Else
                    dgStamm.ReadOnly = True
                End If
                'summierte Kosten... werden für die Summenzeilen benötigt, um zu sehen ob eine Anzeige sinnvoll ist. 
                'oder aber in der Projektübersicht angezeigt werden
                m_SchaetzkLH = 0
                m_SchaetzkUH = 0
                m_SchaetzkGes = 0
                m_SachkLH = 0
                m_SachkUH = 0
                m_SachkGes = 0
                m_gesLH = 0
                m_gesUH = 0
                m_gesGes = 0
                '---------------------------------------

                'summen bilden
                For Each dr As DataRow In dtcopy.Rows
                    ' Exactly one dot in the ID marks a first-level element, e.g. "AB.12"
                    ' splits into 2 parts, so 2 - 1 = 1. The LH and UH totals are assigned,
                    ' not added, so the last matching row wins. Costs not booked (NULL) count as 0.
                    If dr("PSP_Element_Identifikation").Split(".").Length - 1 = 1 Then

                        'Referat der SG100-Maßnahme auslesen (und Summierung der anderen Referate)
                        If dr("unterscheidung") = "LH" Or dr("unterscheidung") = "AlleLH" Then
                            m_SchaetzkLH = If(IsDBNull(dr.Item("schaetzkosten")), 0, dr.Item("schaetzkosten"))
                            m_SachkLH = If(IsDBNull(dr.Item("abg_sachkosten")), 0, dr.Item("abg_sachkosten"))
                            m_gesLH = If(IsDBNull(dr.Item("abg_gesamt")), 0, dr.Item("abg_gesamt"))
                        ElseIf dr("unterscheidung") = "UH" Or dr("unterscheidung") = "AlleUH" Then
                            m_SchaetzkUH = If(IsDBNull(dr.Item("schaetzkosten")), 0, dr.Item("schaetzkosten"))
                            m_SachkUH = If(IsDBNull(dr.Item("abg_sachkosten")), 0, dr.Item("abg_sachkosten"))
                            m_gesUH = If(IsDBNull(dr.Item("abg_gesamt")), 0, dr.Item("abg_gesamt"))
                        ElseIf dr("unterscheidung") = "Ges" Or dr("unterscheidung") = "AlleGes" Then
                            'nur für die Summierung --> die anderen Referate müssen aufsummiert werden
                        End If
                    End If

                Next


                ' Unlike the LH/UH pass, Ges and AlleGes rows are added up with +=, and only those
                ' whose ID is exactly two characters long count: "AB" adds, "AB.12" does not.
                ' Example: two such rows with schaetzkosten 100 and NULL give m_SchaetzkGes = 100.
                For Each dr As DataRow In dtcopy.Rows
                    If dr("unterscheidung") = "Ges" OrElse dr("unterscheidung") = "AlleGes" Then

                        If dr.Item("PSP_Element_Identifikation").ToString.Length = 2 Then


                            m_SchaetzkGes += If(IsDBNull(dr.Item("schaetzkosten")), 0, dr.Item("schaetzkosten"))
                            m_SachkGes += If(IsDBNull(dr.Item("abg_sachkosten")), 0, dr.Item("abg_sachkosten"))
                            m_gesGes += If(IsDBNull(dr.Item("abg_gesamt")), 0, dr.Item("abg_gesamt"))

                        End If
                    End If
                Next
                '-------------------------------------------------------

                Dim dtAnzeige As DataTable = dt.Clone
                ' cntr is the position of drow within dtcopy. Because dtcopy is a copy of dt,
                ' dt.Rows(cntr) is the same row in the original, and dt.Rows(cntr + 1) is the row
                ' that follows it.
                Dim cntr As Integer = 0

                Dim bolSummeZeile As Boolean = False

                For Each drow As DataRow In dtcopy.Rows

                    ' bolSummeZeile records that this row was already imported together with its
                    ' project line, so the default import at the end of the branch is skipped.
                    bolSummeZeile = False

                    ' The two branches differ only in the labels they match and write and in the
                    ' unterscheidung values. Without chkKosten they use LH/UH/Ges; with it they
                    ' use AlleLH/AlleUH/AlleGes.
                    If Not chkKosten.Checked Then

                        'Für die erste Zeile soll der Text verändert werden
                        If cntr = 0 Then
                            drow.Item("anzeige_tiefe") = "LIG-Projekte     bud.wirksame Summe"
                            ' The heading row takes its budget from the row after it. For example,
                            ' if dt.Rows(1) has schaetzkosten 500, row 0 shows budget 500. A table
                            ' with fewer than two rows throws here and ends in the Catch.
                            drow.Item("budget") = dt.Rows(cntr + 1).Item("schaetzkosten")
                        End If

                        'UH-Projekt anzeigen
                        If cntr = 1 Then
                            ' The second row is taken from dt, not dtcopy. It is relabelled as the
                            ' project line "PRO <definition> <name>", marked UH and imported. The
                            ' dtcopy row at the same position is still imported below unless it
                            ' matches a sum label.
                            Dim drProjekt As DataRow = dt.Rows(cntr)
                            drProjekt.Item("unterscheidung") = "UH"
                            drProjekt.Item("anzeige_tiefe") = "PRO " & drProjekt.Item("projektdefinition") & " " & drProjekt.Item("projektbezeichnung")
                            dtAnzeige.ImportRow(drProjekt)

                        End If
                        'Nach den GBM-Projekten soll eine Summe eingefügt werden
                        If drow.Item("anzeige_tiefe") = "GBM-Projekte" Then
                            drow.Item("anzeige_tiefe") = "GBM-Projekte     bud.wirksame Summe"

                            ' A sum label reads the next row for its budget and imports that row
                            ' right after as the project line. Such a label on the last row would
                            ' index past the end and fall into the Catch.
                            drow.Item("budget") = dt.Rows(cntr + 1).Item("schaetzkosten")
                            dtAnzeige.ImportRow(drow)

                            ' Because the project line comes from dt, the dtcopy row at cntr + 1
                            ' is still visited, and imported, on the next pass.
                            Dim drProjekt As DataRow = dt.Rows(cntr + 1)
                            drProjekt.Item("unterscheidung") = "LH"
                            drProjekt.Item("anzeige_tiefe") = "PRO " & drProjekt.Item("projektdefinition") & " " & drProjekt.Item("projektbezeichnung")
                            dtAnzeige.ImportRow(drProjekt)

                            bolSummeZeile = True

                        End If
                        If drow.Item("anzeige_tiefe") = "Summe LIG und GBM-Projekte" Then
                            drow.Item("anzeige_tiefe") = "Summe LIG und GBM-Projekte   bud.wirksame Summe"
                            drow.Item("budget") = dt.Rows(cntr + 1).Item("schaetzkosten")
                            dtAnzeige.ImportRow(drow)

                            Dim drProjekt As DataRow = dt.Rows(cntr + 1)
                            drProjekt.Item("unterscheidung") = "Ges"
                            drProjekt.Item("anzeige_tiefe") = "PRO " & drProjekt.Item("projektdefinition") & " " & drProjekt.Item("projektbezeichnung")
                            dtAnzeige.ImportRow(drProjekt)

                            bolSummeZeile = True
                        End If
                        If Not bolSummeZeile Then
                            dtAnzeige.ImportRow(drow)

                        End If
                    Else

                        'Für die erste Zeile soll der Text verändert werden
                        If cntr = 0 Then
                            ' Same heading rule as above, with the Gesamt wording used when
                            ' chkKosten is checked.
                            drow.Item("anzeige_tiefe") = "LIG-Projekte Gesamt     bud.wirksame Summe"
                            drow.Item("budget") = dt.Rows(cntr + 1).Item("schaetzkosten")
                        End If

                        'UH-Projekt anzeigen
                        If cntr = 1 Then
                            Dim drProjekt As DataRow = dt.Rows(cntr)
                            drProjekt.Item("unterscheidung") = "AlleUH"
                            drProjekt.Item("anzeige_tiefe") = "PRO " & drProjekt.Item("projektdefinition") & " " & drProjekt.Item("projektbezeichnung")
                            dtAnzeige.ImportRow(drProjekt)

                        End If
                        'Nach den GBM-Projekten soll eine Summe eingefügt werden
                        If drow.Item("anzeige_tiefe") = "GBM-Projekte Gesamt" Then
                            drow.Item("anzeige_tiefe") = "GBM-Projekte Gesamt      bud.wirksame Summe"
                            drow.Item("budget") = dt.Rows(cntr + 1).Item("schaetzkosten")
                            dtAnzeige.ImportRow(drow)

                            Dim drProjekt As DataRow = dt.Rows(cntr + 1)
                            drProjekt.Item("unterscheidung") = "AlleLH"
                            drProjekt.Item("anzeige_tiefe") = "PRO " & drProjekt.Item("projektdefinition") & " " & drProjekt.Item("projektbezeichnung")
                            dtAnzeige.ImportRow(drProjekt)
                            bolSummeZeile = True

                        End If
                        If drow.Item("anzeige_tiefe") = "Summe LIG und GBM-Projekte Gesamt" Then
                            drow.Item("anzeige_tiefe") = "Summe LIG und GBM-Projekte Gesamt      bud.wirksame Summe"
                            drow.Item("budget") = dt.Rows(cntr + 1).Item("schaetzkosten")
                            dtAnzeige.ImportRow(drow)

                            Dim drProjekt As DataRow = dt.Rows(cntr + 1)
                            drProjekt.Item("unterscheidung") = "AlleGes"
                            drProjekt.Item("anzeige_tiefe") = "PRO " & drProjekt.Item("projektdefinition") & " " & drProjekt.Item("projektbezeichnung")
                            dtAnzeige.ImportRow(drProjekt)

                            bolSummeZeile = True
                        End If
                        If Not bolSummeZeile Then
                            dtAnzeige.ImportRow(drow)

                        End If
                    End If

                    cntr += 1
                Next

                ' From here on dt is the rebuilt display table, so the shared tail binds and
                ' counts the reordered rows rather than the raw query result.
                dt = dtAnzeige

                tbTextbox1.Text = Dblayer.GetProjektSchaetzkostenByProjektnr(m_datasource, m_ProjektNr)
                cmdSave.Enabled = False
                cmdClose.Enabled = False
                ' The actual costs depend on the selected year and on the chkKosten switch, and
                ' are shown with two decimal places.
                tbTextbox2.Text = FormatNumber(Dblayer.GetProjektTatsaechlichekostenByProjektnr(m_datasource, m_ProjektNr, tbJahr.Value, chkKosten.Checked), 2)

            ElseIf m_Mode = PMMain.ModeEnum.Dokumente Then
                Dim ProjektNrDR As DataRow = Dblayer.GetProjektNrGesamteNr(m_datasource, m_projektID)
                ' Without a project row the number stays 0, so the document key still has a value.
                ' For example, RKV ID 42 and project 7 give "42-000-7".
                Dim projektNr As Object = 0
                If ProjektNrDR IsNot Nothing Then projektNr = ProjektNrDR("Projektnr")

                dt = Dblayer.GetDokumente(m_datasource, m_CATID, m_rkvID & "-000-" & projektNr, 901)
            ElseIf m_Mode = PMMain.ModeEnum.Projektdaten Then
                ' The first row for each projektnr is kept; later ones are gathered and removed
                ' after the loop, because removing rows while For Each walks m_dtNode.Rows would
                ' break the enumeration. Example: projektnr A, B, A leaves A, B. m_dtNode itself
                ' is changed, and the three node-level branches below repeat this logic.
                Dim alProjektnummer As New ArrayList
                Dim liste As New List(Of String)
                For Each dr As DataRow In m_dtNode.Rows
                    If liste.Contains(dr("projektnr")) = True Then
                        alProjektnummer.Add(dr)
                    Else
                        liste.Add(dr("projektnr"))
                    End If
                Next
                For Each zeile As DataRow In alProjektnummer
                    m_dtNode.Rows.Remove(zeile)
                Next
                dt = m_dtNode

            ElseIf m_Mode = PMMain.ModeEnum.Plandaten Then

                dt = Dblayer.GetPlandaten(m_datasource, m_projektID)
                ' This supervisor name goes into the handover text and is the fallback below when
                ' no stock number is set.
                Dim CAFM_Betreuer As String = Dblayer.GetCAFMBetreuerByRKV_ID(m_datasource, m_rkvID, m_pnr_Planbestand)
                lbTextAbstimmung.Text = "Sämtliche Plandaten wurden seitens der Bauleitung an die Stabstelle Facility-Management-System (" & CAFM_Betreuer & ") übergeben. "


                Dim dtProjekt As DataTable = Dblayer.GetProjektBasisdatenByAutoId(m_datasource, m_projektID)
                If dtProjekt.Rows.Count > 0 Then
                    ' NULL or False means the plan data is still open. Only True disables closing
                    ' and sets m_abgeschlossen.
                    If IsDBNull(dtProjekt.Rows(0)("plandaten_vollstaendig")) OrElse dtProjekt.Rows(0)("plandaten_vollstaendig") = False Then
                        cmdAbschliessen.Enabled = True
                        cmdQuittierungAufheben.Enabled = False
                    ElseIf dtProjekt.Rows(0)("plandaten_vollstaendig") = True Then
                        cmdAbschliessen.Enabled = False
                        cmdQuittierungAufheben.Enabled = True
                        m_abgeschlossen = True
                    End If
                Else
                    ' Without a project row only this message is shown. The check below then fails
                    ' too, so the stock-closing button stays disabled.
                    MsgBox("Keine Daten vorhanden.", MsgBoxStyle.Exclamation)
                End If

                Dim CAFM_Objektbetreuer As String = ""
                ' The stock buttons are set only for group levels 100 and 600 and only when a
                ' project row exists. In every other case the stock-closing button stays disabled.
                If dtProjekt.Rows.Count > 0 And (m_SecPolicy.GroupLevel = 100 OrElse m_SecPolicy.GroupLevel = 600) Then
                    ' A non-empty plandaten_bestand means stock plans are already recorded, so its
                    ' object supervisor is looked up and only undoing is offered. Otherwise the
                    ' handover supervisor is shown and closing is offered.
                    If Not IsDBNull(dtProjekt.Rows(0)("plandaten_bestand")) AndAlso dtProjekt.Rows(0)("plandaten_bestand") <> String.Empty Then
                        CAFM_Objektbetreuer = ISH.BLL.FMObjektLayer.GetCAFMObjektbetreuerByPNR(m_datasource, dtProjekt.Rows(0)("plandaten_bestand"))
                        cmdAbschliessenBestand.Enabled = False
                        cmdAufhebenBestand.Enabled = True
                    Else
                        CAFM_Objektbetreuer = CAFM_Betreuer
                        cmdAufhebenBestand.Enabled = False
                        cmdAbschliessenBestand.Enabled = True
                    End If
                    lbTextAbstimmungBestand.Text = "Die Bestandspläne im landesinternen Facility-Management-System wurden (" & CAFM_Objektbetreuer & ") aktualisiert."
                Else
                    cmdAbschliessenBestand.Enabled = False
                End If

            ElseIf m_Mode = PMMain.ModeEnum.KnotenuebersichtNodeLevel0 Then
                Dim alProjektnummer As New ArrayList
                Dim liste As New List(Of String)
                For Each dr As DataRow In m_dtNode.Rows
                    If liste.Contains(dr("projektnr")) = True Then
                        alProjektnummer.Add(dr)
                    Else
                        liste.Add(dr("projektnr"))
                    End If
                Next
                For Each zeile As DataRow In alProjektnummer
                    m_dtNode.Rows.Remove(zeile)
                Next
                dt = m_dtNode

            ElseIf m_Mode = PMMain.ModeEnum.KnotenuebersichtNodeLevel1 Then
                Dim alProjektnummer As New ArrayList
                Dim liste As New List(Of String)
                For Each dr As DataRow In m_dtNode.Rows
                    If liste.Contains(dr("projektnr")) = True Then
                        alProjektnummer.Add(dr)
                    Else
                        liste.Add(dr("projektnr"))
                    End If
                Next
                For Each zeile As DataRow In alProjektnummer
                    m_dtNode.Rows.Remove(zeile)
                Next
                dt = m_dtNode

            ElseIf m_Mode = PMMain.ModeEnum.KnotenuebersichtNodeLevel2 Then
                Dim alProjektnummer As New ArrayList
                Dim liste As New List(Of String)
                For Each dr As DataRow In m_dtNode.Rows
                    If liste.Contains(dr("projektnr")) = True Then
                        alProjektnummer.Add(dr)
                    Else
                        liste.Add(dr("projektnr"))
                    End If
                Next
                For Each zeile As DataRow In alProjektnummer
                    m_dtNode.Rows.Remove(zeile)
                Next
                dt = m_dtNode

            End If

            ' Referatsleitung sits outside the ElseIf chain, which has no branch for it, so dt is
            ' still the empty table until this line. The selected value of cbKostenLhUh is passed
            ' as the key, and both assignment buttons are shown with fixed widths.
            If m_Mode = PMMain.ModeEnum.Referatsleitung Then
                dt = Dblayer.GetReferatsleiterZuweisung(m_datasource, cbKostenLhUh.SelectedValue)
                cmdAddReferatsleiter.Visible = True
                cmdAddReferatsleiter.Width = 150
                cmdDelReferatsleiter.Visible = True
                cmdDelReferatsleiter.Width = 180
            End If

            If Not dt Is Nothing Then
                ' m_dt holds the table the grid is bound to. The count label reflects the rows
                ' left after any rebuilding or de-duplication.
                m_dt = dt
                DataGridViewServiceProvider.Fill(dgStamm, m_dt)
                lbFilter.Text = "Anzahl: " & CStr(dt.Rows.Count)
            End If
        Catch ex As Exception
            ' Every failure, including the index errors noted above, is reported with the
            ' exception text. When the failure occurs before the binding, the binding is skipped.
            MsgBox("Fehler beim Befüllen der Daten. " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

End Class
