' Sets up the ucStammdaten user control when it loads, shaping one shared screen for the screen
' mode held in m_Mode. The Load handler first resets the buttons, layout rows and year box. It
' then runs one branch per mode, which relabels and shows or hides the input fields, resizes rows
' of TableLayoutPanel1 and calls a LoadStruktur method that adds the columns of dgStamm. In the
' LoadStruktur methods shown, the data columns come first, then any edit or delete button columns,
' then key columns such as autoid, and each method ends by registering dgStamm with
' DataGridViewServiceProvider. After the branch, the filter box is set from PMMain.pSuchparameter,
' Loaddaten and LoadBerechtigung run, and the tbJahr change handler is attached last.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Menu
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Rebar

Partial Public Class ucStammdaten
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Builds the panel for m_Mode. Any exception stops setup where it occurs and is shown.
    ''' The filter, Loaddaten, LoadBerechtigung and the tbJahr handler are then skipped.
    ''' </summary>
    Private Sub ucStammdaten_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Save and close start disabled, and nothing in this method enables them again.
            cmdSave.Enabled = False
            cmdClose.Enabled = False

            'ausblenden der Layoutkontrollerweiterung
            TableLayoutPanel1.RowStyles.Item(6).SizeType = SizeType.Absolute
            ' Collapses row 6 by making it absolute with height 0. The project-bound
            ' Bezugsgroessen branch and the Plandaten branch open the same row again to 110.
            TableLayoutPanel1.RowStyles.Item(6).Height = 0
            ' Default content for tbJahr. The Kategorien branch and the Bezugsgroessen management
            ' branch overwrite it with the next free priority. The ValueChanged handler is only
            ' attached at the very end, so none of these initial values reach it.
            tbJahr.Text = Now.Year
            lbNumUpDownJahr.Text = "Jahr"
            lbFilter.Text = ""
            ' The project number is only looked up for a positive project ID. For zero or a
            ' negative ID, m_ProjektNr keeps whatever value it already had. A failing lookup ends
            ' up in the Catch below.
            If m_projektID > 0 Then
                m_ProjektNr = Dblayer.GetProjektNr(m_datasource, m_projektID).Item("Projektnr")
            End If

            ' Resets the add button to its default text and width, because the Dokumente and
            ' Referatsleitung branches widen it to 150 with their own text.
            cmdAdd.Text = "hinzufügen"
            cmdAdd.Width = 75

            ' One branch per mode and no Else, so a mode not listed here keeps only the defaults
            ' set above before Loaddaten runs.
            If m_Mode = PMMain.ModeEnum.Indexverwaltung Then 'Eingabe Index
                LoadStrukturIndexverwaltung()
                EinAusblendenTextboxen(True, True, True, False, False, False)
                lbUeberschrift.Text = "Index - Datenerfassung"
                lbTextbox1.Text = "Baukostenindex"
                lbNumUpDownMonat.Text = "Monat"
                ' Called only after the Indexverwaltung columns exist and the labels for year and
                ' month are set.
                setzenVonJahrMonat()
                cmdSchnelleUebersicht.Visible = True
            ElseIf m_Mode = PMMain.ModeEnum.IndexGrunddaten Then 'Eingabe Indexgrunddaten
                LoadStrukturIndexGrunddatenverwaltung()
                ' Every call passes six flags in the same positional order, so the same position
                ' means the same field in all branches.
                EinAusblendenTextboxen(True, False, False, False, True, False)
                lbUeberschrift.Text = "Index-Grunddaten"
                lbNumUpDownJahr.Text = "Jahr"
                lbTextbox3.Text = "Bezeichnung"
                tbTextbox3.Width = 150
            ElseIf m_Mode = PMMain.ModeEnum.Kategorien Then ' kategorien 
                LoadStrukturKategorien()
                EinAusblendenTextboxen(True, False, True, True, False, True)
                lbUeberschrift.Text = "Kategorien"
                lbNumUpDownJahr.Text = "Priorität"
                ' In this mode tbJahr is reused as a priority box with a range of 1 to 500. The
                ' range is set before the next priority is written into it.
                tbJahr.Minimum = 1
                tbJahr.Maximum = 500

                ' The next free priority is read from T_BAUP_KATEGORIEN. The Bezugsgroessen
                ' management view reads it from T_BAUP_LOOKUP instead.
                tbJahr.Text = Dblayer.GetNextPrioritaet(m_datasource, "T_BAUP_KATEGORIEN")
                lbTextbox1.Text = "Kurztext"
                tbTextbox1.Width = 50
                lbTextbox2.Text = "Langtext"
                tbTextbox2.Width = 150
                lbTextbox4.Text = "Beschreibung"
                tbTextBox4.Width = 150
            ElseIf m_Mode = PMMain.ModeEnum.NichtZugewieseneProjekte Then

                'Auch hier nichts im PMMain Frm und Projektdaten Frm machen sonst fliegt das Plugin raus (wenn nichts in einem Frm gemacht wird kommen Fehlermeldungen bez. Mandantenzuweisung und RKV Stammdaten)

            ElseIf m_Mode = PMMain.ModeEnum.Bezugsgroessen Then 'Bezugsgroessen
                LoadStrukturBezugsgroessen()

                ' A project ID of 0 opens the management view of the Bezugsgroessen list itself.
                ' Any other ID opens the entry view for that project. Example: m_projektID = 0
                ' hides the Autowert and Eingabewert columns and shows the priority box.
                ' m_projektID = 42 collapses rows 2 and 3, opens row 6 for the confirmation text
                ' and locks Bezeichnung and Priorität.
                If m_projektID = 0 Then 'Bezugsgrößenverwaltung
                    EinAusblendenTextboxen(True, False, True, False, False, False)
                    ' These columns are looked up by the names given in
                    ' LoadStrukturBezugsgroessen, which has to run first (it does, above).
                    ' Renaming a column there breaks these lookups.
                    dgStamm.Columns.Item("colAutowert").Visible = False
                    dgStamm.Columns.Item("colEingabewert").Visible = False
                    lbNumUpDownJahr.Text = "Priorität"
                    tbJahr.Minimum = 1
                    tbJahr.Maximum = 500
                    tbJahr.Text = Dblayer.GetNextPrioritaet(m_datasource, "T_BAUP_LOOKUP")
                    lbUeberschrift.Text = "Bezugsgrößenverwaltung"
                Else
                    ' Rows 2 and 3 are collapsed to zero height, so the project entry view shows
                    ' no input area, only the grid and the text in row 6.
                    TableLayoutPanel1.RowStyles.Item(2).SizeType = SizeType.Absolute
                    TableLayoutPanel1.RowStyles.Item(2).Height = 0
                    TableLayoutPanel1.RowStyles.Item(3).SizeType = SizeType.Absolute
                    TableLayoutPanel1.RowStyles.Item(3).Height = 0
                    Panel2.BackColor = Color.Transparent
                    EinAusblendenTextboxen(False, False, False, False, False, False)
                    cmdAdd.Visible = False
                    TableLayoutPanel1.RowStyles.Item(6).SizeType = SizeType.Absolute
                    TableLayoutPanel1.RowStyles.Item(6).Height = 110
                    lbTextAbstimmung.Text = "Die Bezugsgrößeneingabe wurde ordnungsgemäß durchgeführt, sodaß diese zu Auswertungsmöglichkeiten freigegeben werden."
                    lbUeberschrift.Text = "Bezugsgrößen"
                    dgStamm.Columns.Item("colBezeichnung").ReadOnly = True
                    dgStamm.Columns.Item("colPrioritaet").ReadOnly = True

                End If
                ' These labels are set in both sub-branches. In the project view the text boxes
                ' are hidden, so the labels are not seen there.
                lbTextbox1.Text = "Bezeichnung"
                lbTextbox2.Text = "Wert"
            ElseIf m_Mode = PMMain.ModeEnum.Kostenuebersicht Then 'Kosten
                LoadStrukturKostenuebersicht()
                EinAusblendenTextboxen(True, False, True, True, False, False)
                lbUeberschrift.Text = "Kostenübersicht"
                ' The combo is hidden in this mode, but it is still given the entry "Alle" as its
                ' selection.
                cbKostenLhUh.Visible = False
                cbKostenLhUh.SelectedItem = "Alle"
                chkKosten.Visible = True
                cmdAdd.Visible = False
                Panel2.Visible = False
                cmdSchnelleUebersicht.Visible = True
                lbTextbox1.Text = "Geschätzte Kosten"
                lbTextbox2.Text = "Tatsächliche Kosten"

                ' Controls.Add moves lbTextbox1, tbTextbox1, lbTextbox2 and tbTextbox2 out of
                ' their old parent into FlowLayoutPanel1, in this order: label, estimate box,
                ' label, actual box.
                ' This handler is attached only in Kostenuebersicht mode.
                AddHandler tbTextbox1.TextChanged, AddressOf tbTextbox1_TextChanged

                ' Adding the controls one after another fixes their flow order inside
                ' FlowLayoutPanel1.
                FlowLayoutPanel1.Controls.Add(lbTextbox1)

                FlowLayoutPanel1.Controls.Add(tbTextbox1)

                FlowLayoutPanel1.Controls.Add(lbTextbox2)
                ' The second box, for the actual costs, is read-only here, so only the first box
                ' is typed into in this mode.
                tbTextbox2.ReadOnly = True

                FlowLayoutPanel1.Controls.Add(tbTextbox2)


            ElseIf m_Mode = PMMain.ModeEnum.Dokumente Then 'Dokumente
                lbUeberschrift.Text = "Übersicht der Dokumente"
                EinAusblendenTextboxen(False, False, False, False, False, False)
                cmdAdd.Visible = True
                cmdAdd.Text = "Dokumente hinzufügen"
                cmdAdd.Width = 150
                ' Reverses the flow of FlowLayoutPanel1 so that its children are laid out starting
                ' from the right edge.
                FlowLayoutPanel1.FlowDirection = FlowDirection.RightToLeft
                Panel2.Visible = False
                LoadStrukturDokumente()
            ElseIf m_Mode = PMMain.ModeEnum.Projektdaten Then 'Projekdaten
                lbUeberschrift.Text = "Übersicht der Projekte"
                EinAusblendenTextboxen(False, False, False, False, False, False)
                cmdAdd.Visible = False
                Panel2.Visible = False
                LoadStrukturProjektuebersicht()
            ElseIf m_Mode = PMMain.ModeEnum.Plandaten Then
                lbUeberschrift.Text = "Plandaten"
                EinAusblendenTextboxen(False, False, True, True, True, False)
                lbTextbox3.Text = "Datum"
                ' The label of the third field is reused for the date, while the text box is
                ' hidden and dtpKosten takes its place, preset to the current date and time.
                tbTextbox3.Visible = False
                dtpKosten.Visible = True
                dtpKosten.Value = Now()
                lbTextbox1.Text = "Bezeichnung"
                lbTextbox2.Text = "Bemerkung"
                tbTextbox1.Width = 200
                tbTextbox2.Width = 200
                LoadStrukturPlandaten()
                ' Reopens row 6, which was collapsed at the start of the handler.
                TableLayoutPanel1.RowStyles.Item(6).SizeType = SizeType.Absolute
                TableLayoutPanel1.RowStyles.Item(6).Height = 110
            ElseIf m_Mode = PMMain.ModeEnum.Projektsabwicklung Then
                lbUeberschrift.Text = "Projektsabwicklung"
                EinAusblendenTextboxen(False, False, False, False, False, False)
                cmdAdd.Visible = False
                Panel2.Visible = False
                ' The notice text is built by joining pieces with repeated Environment.NewLine
                ' values, which produce the blank lines between its paragraphs.
                lbAusgabetext.Visible = True
                lbAusgabetext.Text = "In diesem Menüpunkt werden über ein gesondertes Recht die Projektsabwicklungsdaten der Gruppe Bautechnik," & Environment.NewLine & Environment.NewLine & "Abteilung Gebäude- und Beschaffungs-Management angezeigt. " & Environment.NewLine & Environment.NewLine & Environment.NewLine & Environment.NewLine & "Aktivieren Sie bitte im Projektsbaum(links) die Explorerstruktur zum Öffnen der Dokumente." & Environment.NewLine & Environment.NewLine & Environment.NewLine & "Sollten Sie keine Berechtigung besitzen, wenden Sie sich bitte per Ansuchen an die Abteilung GBM (poststelle@behoerde.example). "
                TableLayoutPanel1.RowStyles.Item(2).SizeType = SizeType.Absolute
                ' Row 2 gets a fixed height of 700 so that the long notice has room.
                TableLayoutPanel1.RowStyles.Item(2).Height = 700
            ElseIf m_Mode = PMMain.ModeEnum.KnotenuebersichtNodeLevel1 OrElse m_Mode = PMMain.ModeEnum.KnotenuebersichtNodeLevel0 OrElse m_Mode = PMMain.ModeEnum.KnotenuebersichtNodeLevel2 Then
                lbUeberschrift.Text = "Übersicht der Knoten"
                EinAusblendenTextboxen(False, False, False, False, False, False)
                cmdAdd.Visible = False
                LoadStrukturKnotenuebersicht()
            ElseIf m_Mode = PMMain.ModeEnum.Referatsleitung Then
                EinAusblendenTextboxen(False, False, False, False, False, False)
                cmdAdd.Visible = True
                cmdAdd.Text = "Mitarbeiter Zuweisung"
                cmdAdd.Width = 150
                lbUeberschrift.Text = "Referatsleitung verwalten"
                ' The combo cbKostenLhUh and the label lbTextbox3 are reused here as the picker
                ' and caption for the Referatsleitung. LoadComboReferatsleiter fills the combo
                ' after the grid structure has been built.
                cbKostenLhUh.Visible = True
                cbKostenLhUh.Width = 150
                lbTextbox3.Visible = True
                lbTextbox3.Text = "Referatsleitung "
                LoadStrukturReferatsleitung()
                LoadComboReferatsleiter()

            End If 'welcher Mode

            ' A search term stored on PMMain is carried into the filter box. Only node level 0
            ' applies it right away through FillList. All other modes, and the case where no term
            ' is stored, fall through to the Loaddaten call below.
            If PMMain.pSuchparameter <> String.Empty Then
                txtFilter.Text = PMMain.pSuchparameter
                If m_Mode = PMMain.ModeEnum.KnotenuebersichtNodeLevel0 Then
                    Me.FillList(txtFilter.Text)
                End If
            Else
                ' With no stored search term, the box shows the placeholder text from the
                ' resources.
                txtFilter.Text = My.Resources.strFilterBox
            End If
            ' Loaddaten always receives an empty string, whatever is in the filter box. For node
            ' level 0 it runs after FillList.
            Me.Loaddaten("")
            LoadBerechtigung()
            ' Attached only after all defaults are in place, so the value changes made during
            ' setup do not fire this handler.
            AddHandler tbJahr.ValueChanged, AddressOf tbJahr_ValueChanged
        Catch ex As Exception
            MsgBox("Fehler beim Aufbau der Ansicht. " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Fills cbKostenLhUh with the Referatsleiter entries. The left join keeps entries with no
    ''' matching person, and their ident is null. On error a message is shown and the combo stays
    ''' unfilled.
    ''' </summary>
    Private Sub LoadComboReferatsleiter()
        Try
            ' The trimmed ident is the text shown in the combo, and the list is sorted by that
            ' ident.
            Dim sqlStr As String = "select a.autoid, rtrim(t_fms_person.ident) as ident from T_BAUP_REFERATSLEITER a left join t_fms_person on a.ReferatsleiterPNR=t_fms_person.pnr order by ident"
            Dim tabl As DataTable

            tabl = m_datasource.RunQuery(sqlStr)
            ' The value and display members are set before the data source, so the combo binds
            ' with autoid as its value and ident as its text from the start.
            cbKostenLhUh.ValueMember = "autoid"
            cbKostenLhUh.DisplayMember = "ident"
            cbKostenLhUh.DataSource = tabl
        Catch ex As Exception
            MsgBox("Fehler beim Laden der Referatsleitung. " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub LoadStrukturIndexverwaltung()
        Try
            ' ACHTUNG, es gehen nur 6 Controls (Uebersichtsfenster indexverwaltung)

            PMMain.AddTextboxColumnToDG(dgStamm, "colJahr", "Jahr", "jahr", 4, 40, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            ' In this mode the grid shows year and month columns, with year filled from the jahr
            ' field.
            PMMain.AddTextboxColumnToDG(dgStamm, "colMonat", "Monat", "monat", 4, 50, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            PMMain.AddTextboxColumnToDG(dgStamm, "colIndex", "Baukostenindex", "baukostenindex", 10, 120, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            PMMain.AddTextboxColumnToDG(dgStamm, "colDurchschnitt", "Jahresdurchschnitt", "Jahresdurchschnitt", 10, 150, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleRight)
            ' An unbound spacer column with an empty header. Its Fill mode takes up the remaining
            ' width, so the delete column sits after it at the right.
            PMMain.AddTextboxColumnToDG(dgStamm, "collFill", "", "", 10, 10, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            PMMain.dgAddDeleteColumn(dgStamm)


            ' The autoid key column is added after the delete button column, so it is not part of
            ' the group of data columns before it.
            PMMain.AddTextboxColumnToDG(dgStamm, "colAutoId", "autoid", "autoid", 100, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            ' Registration comes after the last column is added, so all columns exist when dgStamm
            ' is handed over.
            ISH.RKVView.CommonUIControls.Tools.DataGridViewServiceProvider.Register(dgStamm)
        Catch ex As Exception
            MsgBox("Fehler beim Aufbau der Struktur der Daten. " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub LoadStrukturIndexGrunddatenverwaltung()
        Try
            PMMain.AddTextboxColumnToDG(dgStamm, "colBezeichnung", "Bezeichnung", "bezeichnung", 250, 200, DataGridViewAutoSizeColumnsMode.Fill, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            PMMain.AddTextboxColumnToDG(dgStamm, "colJahr", "Jahr", "jahr", 4, 40, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            ' The chaining factor is right-aligned, unlike the text columns before it.
            PMMain.AddTextboxColumnToDG(dgStamm, "colFaktor", "Verkettungsfaktor", "faktor", 10, 130, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleRight)
            PMMain.dgAddDeleteColumn(dgStamm)

            PMMain.AddTextboxColumnToDG(dgStamm, "colAutoId", "autoid", "autoid", 100, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            ISH.RKVView.CommonUIControls.Tools.DataGridViewServiceProvider.Register(dgStamm)
        Catch ex As Exception
            MsgBox("Fehler beim Aufbau der Struktur der Daten. " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub LoadStrukturKategorien()
        Try
            PMMain.AddTextboxColumnToDG(dgStamm, "colPrioritaet", "Priorität", "prioritaet", 10, 20, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            PMMain.AddTextboxColumnToDG(dgStamm, "colKurztext", "Kurztext", "kurztext", 50, 70, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            PMMain.AddTextboxColumnToDG(dgStamm, "colLangtext", "Langtext", "langtext", 250, 160, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            PMMain.AddTextboxColumnToDG(dgStamm, "colBeschreibung", "Beschreibung", "beschreibung", 250, 200, DataGridViewAutoSizeColumnsMode.Fill, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            ' Shows the menuinhalte field under the header Pulldownmenüinhalte.
            PMMain.AddTextboxColumnToDG(dgStamm, "colinhalte", "Pulldownmenüinhalte", "menuinhalte", 300, 300, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft)


            ' This mode is the only one here that adds an edit button column as well as a delete
            ' button column.
            PMMain.dgAddEditColumn(dgStamm)
            PMMain.dgAddDeleteColumn(dgStamm)

            PMMain.AddTextboxColumnToDG(dgStamm, "colAutoId", "autoid", "autoid", 100, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            PMMain.AddTextboxColumnToDG(dgStamm, "colLookupTypId", "Lookuptyp", "Lookuptyp", 100, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            ' Bound to the cnt field of the loaded data.
            PMMain.AddTextboxColumnToDG(dgStamm, "colAnzahl", "colAnzahlvorhandene", "cnt", 100, 100, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)

            ISH.RKVView.CommonUIControls.Tools.DataGridViewServiceProvider.Register(dgStamm)
        Catch ex As Exception
            MsgBox("Fehler beim Aufbau der Struktur der Daten. " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub LoadStrukturBezugsgroessen()
        Try
            ' The Load handler looks this column and colBezeichnung up by name to lock them in the
            ' project view.
            PMMain.AddTextboxColumnToDG(dgStamm, "colPrioritaet", "Priorität", "prioritaet", 250, 70, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            PMMain.AddTextboxColumnToDG(dgStamm, "colBezeichnung", "Bezeichnung", "lookupeintrag", 250, 280, DataGridViewAutoSizeColumnsMode.Fill, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            PMMain.AddTextboxColumnToDG(dgStamm, "colAutowert", "Autowert", "autowert", 80, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            ' The header Eingabewert is bound to the wert field, while Autowert is bound to its
            ' own autowert field.
            PMMain.AddTextboxColumnToDG(dgStamm, "colEingabewert", "Eingabewert", "wert", 80, 80, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            PMMain.dgAddDeleteColumn(dgStamm)

            PMMain.AddTextboxColumnToDG(dgStamm, "colLookupId", "lookupid", "lookupid", 100, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            PMMain.AddTextboxColumnToDG(dgStamm, "colAutoId", "autoid", "autoid", 100, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            ' The key columns lookupid, autoid and projektautoid are added after the delete
            ' column.
            PMMain.AddTextboxColumnToDG(dgStamm, "colProjektAutoId", "Projektautoid", "projektautoid", 100, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            PMMain.AddTextboxColumnToDG(dgStamm, "colAnzahl", "count", "cnt", 100, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)

            ISH.RKVView.CommonUIControls.Tools.DataGridViewServiceProvider.Register(dgStamm)
        Catch ex As Exception
            MsgBox("Fehler beim Aufbau der Struktur der Daten. " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub LoadStrukturKostenuebersicht()
        Try
            ' The visible Identifikation column shows the anzeige_tiefe field. A second column
            ' with the same header but the name colIdentifitkation is bound to
            ' PSP_Element_Identifikation further down.
            PMMain.AddTextboxColumnToDG(dgStamm, "colIdentifikation", "Identifikation", "anzeige_tiefe", 250, 240, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)

            PMMain.AddTextboxColumnToDG(dgStamm, "colProjektbezeichnung", "Projektbez", "projektbezeichnung", 80, 100, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            PMMain.AddTextboxColumnToDG(dgStamm, "colBudget", "Budget", "budget", 80, 100, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            PMMain.AddTextboxColumnToDG(dgStamm, "colBudgetConvert", "BudgetConv", "budgetconvert", 80, 100, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            PMMain.AddTextboxColumnToDG(dgStamm, "colSchaetzkosten", "Schätzkosten", "schaetzkosten", 80, 100, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            ' The three percent columns have no data field, so binding never fills them. Their
            ' values can only be set by code.
            PMMain.AddTextboxColumnToDG(dgStamm, "colSchaetzkostenProzent", "%", "", 15, 35, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            PMMain.AddTextboxColumnToDG(dgStamm, "colAuftragsstand", "Auftragsstand", "auftragsstand", 80, 100, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            PMMain.AddTextboxColumnToDG(dgStamm, "colObligo", "Obligo", "obligo", 80, 100, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            PMMain.AddTextboxColumnToDG(dgStamm, "colzuVergeben", "zu vergeben", "zu_vergeben", 80, 100, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            PMMain.AddTextboxColumnToDG(dgStamm, "colSachkosten", "Abge. Sachk.", "abg_sachkosten", 80, 100, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            PMMain.AddTextboxColumnToDG(dgStamm, "colSachkostenProzent", "%", "", 15, 35, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            PMMain.AddTextboxColumnToDG(dgStamm, "colGesamtkosten", "Abge. Gesamt", "abg_Gesamt", 80, 100, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            PMMain.AddTextboxColumnToDG(dgStamm, "colGesamtkostenProzent", "%", "", 80, 35, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            PMMain.AddTextboxColumnToDG(dgStamm, "colLookupId", "lookupid", "lookupid", 100, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            ' colAutoId is bound to lookupid here, the same field as colLookupId, not to an autoid
            ' field as in the other modes.
            PMMain.AddTextboxColumnToDG(dgStamm, "colAutoId", "autoid", "lookupid", 100, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            PMMain.AddTextboxColumnToDG(dgStamm, "colUnterscheidung", "Unterscheidung", "unterscheidung", 100, 100, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            PMMain.AddTextboxColumnToDG(dgStamm, "colIdentifitkation", "Identifikation", "PSP_Element_Identifikation", 100, 100, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            PMMain.AddTextboxColumnToDG(dgStamm, "colLaenge", "Laenge", "laenge", 100, 100, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            ' This mode adds no button columns, which matches the add button and Panel2 being
            ' hidden in its branch of the Load handler.
            ISH.RKVView.CommonUIControls.Tools.DataGridViewServiceProvider.Register(dgStamm)
        Catch ex As Exception
            MsgBox("Fehler beim Aufbau der Struktur der Daten. " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

End Class
