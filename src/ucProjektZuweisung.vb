' Manages the assignments of one project: its groups and, for the group selected in dgZuweisungen,
' its companies, users, contact persons, plans and mask-control text, plus a QR code for the
' project. The constructor builds the grid columns, binds the groups, selects the first group and
' then loads every detail view. Each detail loader and assign handler keys off SelectedGroupUid,
' so nothing is loaded or stored without exactly one selected group. Adding goes through a
' selection dialog and then SetAssignValue, which rewrites the stored list from the bound table
' plus the new id before the grid reloads. Deleting removes the grid row first and then rewrites
' the list from the rows left.
Imports ISH
Imports ISH.ISH_Theming
Imports ISH.BLL
Imports ISH.BLL.FMCommon
Imports ISH.PlugInLib
Imports ISH.BLL.FMProjektLayer
Imports ISH.XMLStructure
Imports ISH.BLL.FmsTreeNodes

Public Class ucProjektZuweisung

    ''' <summary>
    ''' Passed to every BLL call as the data access context; set once in the constructor.
    ''' </summary>
    Private m_ds As ISHDataSource
    ''' <summary>
    ''' Project the control works on; fixed for the control's lifetime and sent with every load and
    ''' save.
    ''' </summary>
    Private m_ProjektID As Integer

    Public Sub New(ds As ISHDataSource, ProjektID As Integer)
        InitializeComponent()
        ' Only the columns added by the LoadStruktur methods appear; each finds its field through
        ' its DataPropertyName, so other fields of the bound tables stay hidden.
        dgAnsprechpartner.AutoGenerateColumns = False
        dgFirmen.AutoGenerateColumns = False
        dgPlaene.AutoGenerateColumns = False
        dgUser.AutoGenerateColumns = False
        Me.dgZuweisungen.AutoGenerateColumns = False
        m_ds = ds
        m_ProjektID = ProjektID
        'Struktur muss als erstes Geladen werden um OnSelectionChanged Fehlerfrei zu lösen!
        LoadStruktur()
        ' Column names added here are looked up later by name (colFirmenID, colUserID,
        ' colGroupUID, colName), so renaming one breaks the assign, delete or rename paths that
        ' use it.
        LoadStrukturFirmen()
        LoadStrukturUser()

        LoadDatenGroups()
        ' Selecting row 0 raises SelectionChanged, which already loads the group's details; with
        ' no groups SelectedGroupUid stays empty and the detail grids stay unbound.
        Me.dgZuweisungen.Refresh()
        If Me.dgZuweisungen.Rows.Count > 0 Then
            Me.dgZuweisungen.Rows(0).Selected = True
        End If

        LoadDatenFirmen()
        LoadDatenUser()

        ' The plan and contact-person columns only exist from here on, so these loaders run again
        ' after their columns are built.
        LoadStrukturFMSProjekt()
        LoadDatenFMSProjekt()

        LoadStrukturAnsp()
        LoadDatenAnsp()

        LoadDatenMask()
        LoadDatenQrCode()
    End Sub


    ''' <summary>
    ''' Yields the GROUP_UID of the selected group only when exactly one row is selected; zero or
    ''' several selected rows give Nothing, which callers treat as no group.
    ''' </summary>
    Private ReadOnly Property SelectedGroupUid As Guid?
        Get
            Dim result As Guid? = Nothing
            If Me.dgZuweisungen?.SelectedRows.Count = 1 Then
                result = CType(Me.dgZuweisungen.SelectedRows(0).Cells("colGroupUID").Value, Guid?)
            End If
            Return result
        End Get
    End Property

    Private Sub LoadStruktur()
        Try
            ' SelectedGroupUid reads this column by the name colGroupUID, and the rename handler
            ' reads it as a Guid.
            AddTextboxColumnToDG(dgZuweisungen, "colGroupUID", "GROUP_UID", "GROUP_UID", 999999, 300, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            AddTextboxColumnToDG(dgZuweisungen, "colProjectID", "PROJECT_ID", "PROJECT_ID", 999999, 100, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            AddTextboxColumnToDG(dgZuweisungen, "colName", "Gruppe", "NAME", 999999, 100, DataGridViewAutoSizeColumnsMode.Fill, False, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucProjektZuweisung), "Fehler beim Laden der Struktur!", ex)
        End Try
    End Sub

    Private Sub LoadStrukturFirmen()
        Try
            AddTextboxColumnToDG(dgFirmen, "colFirmaName", "Firma", "Firma", 99999, 80, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            AddTextboxColumnToDG(dgFirmen, "colGewerk", "Gewerk", "Gewerk", 99999, 80, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            AddTextboxColumnToDG(dgFirmen, "colFirmaAdresse", "Adresse", "Adresse", 99999, 180, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            AddTextboxColumnToDG(dgFirmen, "colFirmenID", "FirmenID", "FirmenID", 99999, 40, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            ' DeleteAssign finds the delete column by the name colDelete unless a different name
            ' is passed, so the column added here has to carry that name.
            AddDeleteColumnToDG(dgFirmen)
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucProjektZuweisung), "Fehler beim Laden der Struktur!", ex)
        End Try
    End Sub

    Private Sub LoadStrukturUser()
        Try
            ' SetAssignValue reads the field UserID through this column's DataPropertyName when it
            ' builds the user list.
            AddTextboxColumnToDG(dgUser, "colUserID", "UserID", "UserID", 99999, 140, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            AddTextboxColumnToDG(dgUser, "colUser", "Benutzer", "User", 99999, 80, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            AddTextboxColumnToDG(dgUser, "colName", "Name", "Name", 99999, 160, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            AddDeleteColumnToDG(dgUser)
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucProjektZuweisung), "Fehler beim Laden der Struktur!", ex)
        End Try
    End Sub

    Private Sub LoadStrukturFMSProjekt()
        Try
            ' colFMSProjectID maps to the field Id, which is the value written into the plan
            ' assignment.
            AddTextboxColumnToDG(dgPlaene, "colFMSProjectID", "ProjektID", "Id", 99999, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            AddTextboxColumnToDG(dgPlaene, "colFMSProjectLIEG", "Liegenschaft", "LIEGID", 99999, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            AddTextboxColumnToDG(dgPlaene, "colFMSProjectLiegName", "Wirtschaftskörper", "Wirtschaftskoerper", 99999, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            AddTextboxColumnToDG(dgPlaene, "colFMSProjectName", "Name", "Name", 99999, 140, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            AddTextboxColumnToDG(dgPlaene, "colFMSProjectDWF", "DWF", "DWF", 99999, 140, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            AddTextboxColumnToDG(dgPlaene, "colFMSProjectRKVKey", "RKV-Key", "RKV_KEY", 99999, 140, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            AddDeleteColumnToDG(dgPlaene)
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucProjektZuweisung), "Fehler beim Laden der Struktur!", ex)
        End Try
    End Sub

    Private Sub LoadStrukturAnsp()
        Try
            AddTextboxColumnToDG(dgAnsprechpartner, "colFirma", "Firma", "Firma", 99999, 80, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            AddTextboxColumnToDG(dgAnsprechpartner, "colGewerk", "Gewerk", "Gewerk", 99999, 80, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            AddTextboxColumnToDG(dgAnsprechpartner, "colAnsprechperson", "Ansprechperson", "Ansprechperson", 99999, 80, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            AddTextboxColumnToDG(dgAnsprechpartner, "colEmail", "Email", "Email", 99999, 80, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            AddTextboxColumnToDG(dgAnsprechpartner, "colTelefon", "Telefon", "Telefon", 99999, 80, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            AddTextboxColumnToDG(dgAnsprechpartner, "colMobil", "Mobil", "Mobil", 99999, 80, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            ' AnspID is the field read by SetAssignValue for contact persons.
            AddTextboxColumnToDG(dgAnsprechpartner, "colAnspID", "AnspID", "AnspID", 99999, 80, DataGridViewAutoSizeColumnsMode.Fill, True, False, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            AddDeleteColumnToDG(dgAnsprechpartner)
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucProjektZuweisung), "Fehler beim Laden der Struktur!", ex)
        End Try
    End Sub

    Private Sub LoadDatenGroups()
        Try
            ' Clearing the source first drops the old binding before the new table is set.
            Me.dgZuweisungen.DataSource = Nothing
            ' The rename handler casts each DataBoundItem to DataRowView, so the groups must come
            ' back as a DataTable or DataView.
            Me.dgZuweisungen.DataSource = FMProjektLayer.GetAllProjectGroups(m_ds, m_ProjektID)
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucProjektZuweisung), "Fehler beim Laden der Gruppen Daten!", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Every detail loader follows the same pattern: clear, then bind only when a group is
    ''' selected. SetAssignValue casts DataSource to DataTable, so these results must be DataTables.
    ''' </summary>
    Private Sub LoadDatenFirmen()
        Try
            dgFirmen.DataSource = Nothing
            If SelectedGroupUid.HasValue Then
                dgFirmen.DataSource = FMProjektDigitaleBaustelle.GetProjektFirmen(m_ds, m_ProjektID, SelectedGroupUid.Value)
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucProjektZuweisung), "Fehler beim Laden der Firmen Daten!", ex)
        End Try
    End Sub
    Private Sub LoadDatenUser()
        Try
            Me.dgUser.DataSource = Nothing
            If SelectedGroupUid.HasValue Then
                dgUser.DataSource = FMProjektDigitaleBaustelle.GetProjektUser(m_ds, m_ProjektID, SelectedGroupUid.Value)
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucProjektZuweisung), "Fehler beim Laden der User Daten!", ex)
        End Try
    End Sub
    Private Sub LoadDatenAnsp()
        Try
            Me.dgAnsprechpartner.DataSource = Nothing
            If SelectedGroupUid.HasValue Then
                dgAnsprechpartner.DataSource = FMProjektDigitaleBaustelle.GetProjektAnsprechpersonen(m_ds, m_ProjektID, SelectedGroupUid.Value)
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucProjektZuweisung), "Fehler beim Laden der Ansprechpartner Daten!", ex)
        End Try
    End Sub
    Private Sub LoadDatenFMSProjekt()
        Try
            Me.dgPlaene.DataSource = Nothing
            If SelectedGroupUid.HasValue Then
                dgPlaene.DataSource = FMProjektDigitaleBaustelle.GetProjektPlane(m_ds, m_ProjektID, SelectedGroupUid.Value)
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucProjektZuweisung), "Fehler beim Laden der User Daten!", ex)
        End Try
    End Sub

    Private Sub LoadDatenMask()
        Try
            ' Unlike the grid loaders, this passes the nullable uid without checking HasValue, so
            ' the call also runs when no group is selected.
            tbMaskControl.Text = FMProjektDigitaleBaustelle.GetMaskControls(m_ds, m_ProjektID, SelectedGroupUid)
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucProjektZuweisung), "Fehler beim Laden der Masken Daten!", ex)
        End Try
    End Sub

    Private Sub LoadDatenQrCode()
        Try
            pbQrCode.Image = Nothing
            ' An empty configured base value leaves the picture box cleared and skips the QR code.
            Dim rkvViewUrl As String = FMWebLayer.GetRKVViewWebURL(m_ds).Trim
            If rkvViewUrl <> String.Empty Then
                ' Example: base value "x" and project 42 give
                ' "x/#/Projektmanagement/Uebersicht/?projectId=42". The code depends only on the
                ' project, not on the selected group.
                If rkvViewUrl.EndsWith("/") = False Then rkvViewUrl &= "/"
                rkvViewUrl &= "#/Projektmanagement/Uebersicht/?projectId=" & m_ProjektID

                pbQrCode.Image = ISH.QRCode.QRCode.GetQRCode(rkvViewUrl, -1.0, ISH.QRCode.QRCode.BorderSize.Medium)
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucProjektZuweisung), "Fehler beim QR-Code generieren.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Acts only on a click in the delete column of a data row; rowIndex -1 is the header. Example:
    ''' rows 12, 7 and 30, delete on 7, stores "12;30".
    ''' </summary>
    Private Sub DeleteAssign(assignTyp As FMProjektDigitaleBaustelle.ProjektMgmtAssignTypes, colIndex As Integer, rowIndex As Integer, dg As DataGridView, valCol As String, Optional colDelete As String = "colDelete")
        Try
            If colIndex = dg.Columns(colDelete).Index AndAlso rowIndex >= 0 Then 'colDelete
                If SelectedGroupUid.HasValue Then
                    ' Removing the bound row deletes its DataRow, and DataTable.Select() in
                    ' SetAssignValue skips deleted rows, so the stored list no longer contains the
                    ' id. If the last row is deleted, an empty string is stored.
                    dg.Rows.RemoveAt(rowIndex)
                    SetAssignValue(assignTyp, dg, valCol, String.Empty)
                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucProjektZuweisung), "Fehler beim Entfernen.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Each grid handler passes its own assign type and the column holding the id to store.
    ''' </summary>
    Private Sub dgFirmen_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgFirmen.CellContentClick
        DeleteAssign(FMProjektDigitaleBaustelle.ProjektMgmtAssignTypes.Firmen, e.ColumnIndex, e.RowIndex, dgFirmen, "colFirmenID")
    End Sub

    Private Sub dgUser_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgUser.CellContentClick
        DeleteAssign(FMProjektDigitaleBaustelle.ProjektMgmtAssignTypes.Benutzer, e.ColumnIndex, e.RowIndex, dgUser, "colUserID")
    End Sub

    Private Sub dgPlaene_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgPlaene.CellContentClick
        DeleteAssign(FMProjektDigitaleBaustelle.ProjektMgmtAssignTypes.FMSProject, e.ColumnIndex, e.RowIndex, dgPlaene, "colFMSProjectID")
    End Sub

    Private Sub dgAnsprechpersonen_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgAnsprechpartner.CellContentClick
        DeleteAssign(FMProjektDigitaleBaustelle.ProjektMgmtAssignTypes.Ansprechpartner, e.ColumnIndex, e.RowIndex, dgAnsprechpartner, "colAnspID")
    End Sub

    ''' <summary>
    ''' Replaces the whole stored assignment of this type for the selected group with the values bound
    ''' to the grid, shown or filtered out, plus additionalValue. Example: grid rows 12 and 7 with additionalValue "30"
    ''' store "12;7;30", and an empty grid with "30" stores "30". Duplicates are not filtered, so
    ''' adding an id already in the grid stores it twice.
    ''' </summary>
    Private Sub SetAssignValue(assignTyp As FMProjektDigitaleBaustelle.ProjektMgmtAssignTypes, dg As DataGridView, valCol As String, additionalValue As String)
        If SelectedGroupUid.HasValue Then
            'Konkatenier alle Werte
            Dim value As String = String.Empty
            ' Select() without a filter returns the current rows and skips rows marked as deleted.
            For Each row As DataRow In CType(dg.DataSource, DataTable).Select()
                ' The value is read through the column's DataPropertyName, e.g. colFirmenID reads
                ' the field FirmenID.
                value &= row(dg.Columns(valCol).DataPropertyName).ToString & ";"
            Next
            ' TrimEnd removes every trailing semicolon, not just the last one.
            If value.EndsWith(";") Then value = value.TrimEnd(";"c)
            If Not String.IsNullOrWhiteSpace(additionalValue) Then
                'Vorhandene bereits im Projekt zugewiesene Werte ergaenzen
                If Not String.IsNullOrWhiteSpace(value) Then value &= ";"
                value &= additionalValue
                If value.EndsWith(";") Then value = value.TrimEnd(";"c)
            End If
            ' Stored even when empty, which clears the assignment for this type and group.
            FMProjektDigitaleBaustelle.SetOrUpdateAssignValue(m_ds, m_ProjektID, SelectedGroupUid, assignTyp, value)
        End If
    End Sub

    ''' <summary>
    ''' A firm id above -1 from the dialog counts as a choice; -1 leaves the assignment untouched.
    ''' </summary>
    Private Sub cmdZuweisung_Click(sender As Object, e As EventArgs) Handles cmdZuweisung.Click
        Try
            If SelectedGroupUid.HasValue Then
                Dim auswahl As FDocFirmenAuswahl = New FDocFirmenAuswahl(m_ds)

                auswahl.StartPosition = FormStartPosition.CenterParent
                auswahl.ShowDialog()
                If auswahl.pFirmenID > -1 Then
                    ' Must run before the reload, because the current grid table is the source of
                    ' the existing ids.
                    SetAssignValue(FMProjektDigitaleBaustelle.ProjektMgmtAssignTypes.Firmen, dgFirmen, "colFirmenID", CStr(auswahl.pFirmenID))
                    LoadDatenFirmen()
                End If
                auswahl.Dispose()
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucProjektZuweisung), "Fehler beim Zuweisen der Firmen!", ex)
        End Try
    End Sub

    Private Sub btnUserZuw_Click(sender As Object, e As EventArgs) Handles btnUserZuw.Click
        Try
            If SelectedGroupUid.HasValue Then
                Dim auswahl As UserAuswahl = New UserAuswahl(m_ds)
                auswahl.StartPosition = FormStartPosition.CenterParent
                auswahl.ShowDialog()
                ' Same flow as the firm assignment: the current user grid plus the chosen id is
                ' stored, then the grid reloads.
                If auswahl.m_UserID > -1 Then
                    SetAssignValue(FMProjektDigitaleBaustelle.ProjektMgmtAssignTypes.Benutzer, dgUser, "colUserID", CStr(auswahl.m_UserID))
                    LoadDatenUser()
                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucProjektZuweisung), "Fehler beim Zuweisen der User!", ex)
        End Try
    End Sub

    Private Sub btnAnspZuw_Click(sender As Object, e As EventArgs) Handles btnAnspZuw.Click
        Try
            ' Checks the selection count directly; SetAssignValue still requires a group uid
            ' before it stores anything.
            If Me.dgZuweisungen.SelectedRows.Count = 1 Then
                Dim auswahl As AnsprechpersonAuswahl = New AnsprechpersonAuswahl(m_ds)
                auswahl.StartPosition = FormStartPosition.CenterParent
                auswahl.ShowDialog()
                If auswahl.m_AnspID > -1 Then
                    SetAssignValue(FMProjektDigitaleBaustelle.ProjektMgmtAssignTypes.Ansprechpartner, dgAnsprechpartner, "colAnspID", CStr(auswahl.m_AnspID))
                    LoadDatenAnsp()
                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucProjektZuweisung), "Fehler beim Zuweisen der Ansprechpartner!", ex)
        End Try
    End Sub

    Private Sub btnProjekteZuweisen_Click(sender As Object, e As EventArgs) Handles btnProjekteZuweisen.Click
        Try
            If SelectedGroupUid.HasValue Then
                ' Empty when no suitable node was checked, in which case nothing is stored.
                Dim newProjectAssignValue = OnSelectFiles()
                If Not String.IsNullOrWhiteSpace(newProjectAssignValue) Then
                    SetAssignValue(FMProjektDigitaleBaustelle.ProjektMgmtAssignTypes.FMSProject, dgPlaene, "colFMSProjectID", newProjectAssignValue)
                    LoadDatenFMSProjekt()
                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucProjektZuweisung), "Fehler beim Zuweisen der Pläne!", ex)
        End Try
    End Sub

    Private Sub btnMCZuw_Click(sender As Object, e As EventArgs) Handles btnMCZuw.Click
        Try
            If SelectedGroupUid.HasValue Then
                ' The text box content is stored as the mask assignment exactly as typed,
                ' replacing the previous value rather than being appended.
                FMProjektDigitaleBaustelle.SetOrUpdateAssignValue(m_ds, m_ProjektID, SelectedGroupUid, FMProjektDigitaleBaustelle.ProjektMgmtAssignTypes.Mask, tbMaskControl.Text)
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucProjektZuweisung), "Fehler beim Zuweisen der MaskControls!", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by the menu item and the button. A blank name is rejected before anything is stored.
    ''' </summary>
    Private Sub GruppeHinzufügenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GruppeHinzufügenToolStripMenuItem.Click, btnAddGroup.Click
        Try
            Dim F As New FAddGroup()
            F.StartPosition = FormStartPosition.CenterParent
            If F.ShowDialog = DialogResult.OK Then
                If String.IsNullOrWhiteSpace(F.m_GroupName) Then
                    MsgBox("Der Gruppenname darf nicht leer sein!", MsgBoxStyle.Exclamation)
                Else
                    ' Passes Guid.Empty where the rename path passes the row's existing uid. The
                    ' grid reload afterwards rebinds the groups and can change which row is
                    ' selected.
                    FMProjektDigitaleBaustelle.SetOrUpdateProjectGroup(m_ds, PlugInManager.Instance.SecurityProvider.CurrentUser.ID, m_ProjektID, Guid.Empty, F.m_GroupName)
                    LoadDatenGroups()
                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucProjektZuweisung), "Fehler beim Anlegen einer Gruppe!", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reacts only to edits of the group name in a data row; other columns and the header are
    ''' ignored.
    ''' </summary>
    Private Sub DataGridViewCellValueChanged_GroupName(sender As Object, e As DataGridViewCellEventArgs) Handles dgZuweisungen.CellValueChanged
        If e.ColumnIndex = dgZuweisungen.Columns("colName").Index AndAlso e.RowIndex >= 0 Then 'GroupNameColumn
            Dim groupName As String = dgZuweisungen.Rows(e.RowIndex).Cells("colName").Value.ToString
            If String.IsNullOrWhiteSpace(groupName) Then
                MsgBox("Der Gruppenname darf nicht leer sein!", MsgBoxStyle.Exclamation)
                ' RejectChanges restores the previous name in the underlying DataRow, so the grid
                ' shows the old value again.
                CType(dgZuweisungen.Rows(e.RowIndex).DataBoundItem, DataRowView).Row.RejectChanges()
            Else
                ' Saves the new name under the row's uid, then reloads all groups so the grid
                ' reflects what was stored.
                FMProjektDigitaleBaustelle.SetOrUpdateProjectGroup(m_ds, PlugInManager.Instance.SecurityProvider.CurrentUser.ID, m_ProjektID, CType(dgZuweisungen.Rows(e.RowIndex).Cells("colGroupUID").Value, Guid), groupName)
                LoadDatenGroups()
            End If
        End If
    End Sub

    Private Sub dgZuweisungen_SelectionChanged(sender As Object, e As EventArgs) Handles dgZuweisungen.SelectionChanged
        ' When the selection becomes empty or multiple, nothing is reloaded and the detail views
        ' keep the previous group's data.
        If SelectedGroupUid.HasValue Then
            LoadDatenFirmen()
            LoadDatenUser()
            LoadDatenAnsp()
            LoadDatenFMSProjekt()
            LoadDatenMask()
            LoadDatenQrCode()
        End If
    End Sub

    ''' <summary>
    ''' Opens the drawing-file selector and returns the semicolon-joined ids of the checked nodes
    ''' that qualify. An empty string means nothing usable was chosen.
    ''' </summary>
    Private Function OnSelectFiles() As String
        Dim IDs As New List(Of Integer)
        Dim filter As New List(Of String)
        Dim selectedNodes As New List(Of cFMSTreeNode)

        With PlugInManager.Instance
            Dim trvwNodesBeforeCheckHandler =
                Sub(sender As Object, e As TreeViewEventArgs)

                    ' The handler reads the cancel arguments from sender, not from e; unless the
                    ' selector passes them as the first argument, nothing is tracked and the
                    ' result is empty.
                    If TypeOf sender Is TreeViewCancelEventArgs Then
                        Dim treeviewCancelEventArgs As TreeViewCancelEventArgs = CType(sender, TreeViewCancelEventArgs)
                        ' Nodes that are not cFMSTreeNode cannot be checked at all.
                        If Not TypeOf treeviewCancelEventArgs.Node Is cFMSTreeNode Then
                            treeviewCancelEventArgs.Cancel = True
                        Else
                            ' Before-check state: Checked False means the node is about to be
                            ' checked, and True means it is about to be unchecked and is dropped
                            ' from the list.
                            If treeviewCancelEventArgs.Node.Checked = False Then
                                If CType(treeviewCancelEventArgs.Node, cFMSTreeNode).ID > 0 Then
                                    selectedNodes.Add(CType(treeviewCancelEventArgs.Node, cFMSTreeNode))
                                Else
                                    ' Nodes with an ID of zero or less are refused, so they never
                                    ' reach the list.
                                    treeviewCancelEventArgs.Cancel = True
                                End If
                            Else
                                selectedNodes.Remove(CType(treeviewCancelEventArgs.Node, cFMSTreeNode))
                            End If
                        End If
                    End If

                End Sub

            .SelectDrawingFiles(filter, False, trvwNodesBeforeCheckHandler)
        End With

        If selectedNodes?.Count > 0 Then
            For Each node As cFMSTreeNode In selectedNodes
                If node.ID > 0 Then
                    ' Only ClassId 4 or 10 is kept. Example: nodes (ID 5, class 4), (ID 9, class
                    ' 10) and (ID 3, class 2) yield "5;9".
                    If node.ClassId = 4 OrElse node.ClassId = 10 Then
                        IDs.Add(node.ID)
                    End If
                End If
            Next
        End If

        ' An empty list joins to an empty string, which btnProjekteZuweisen_Click treats as no
        ' selection.
        Return String.Join(";", IDs)
    End Function
End Class
