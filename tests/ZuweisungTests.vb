Imports ISH.BLL

Public Class ZuweisungTests

    ''' <summary>
    ''' Seed: project 1, firms 1 and 2, one contact per firm (7 for firm 1, 8 for firm 2), three
    ''' users with ids 3–5, and three drawings with ids 11–13.
    ''' </summary>
    Private Const Daten As String = "insert into T_BAUP_PROJEKTDATEN (autoid, projektnr, projektname, rkv_id) values (1, 'P-100', 'Schule', '4711');" &
        "insert into T_FIRMENVERWALTUNG values (1, 'Bau AG', 'Hochbau', 'Hauptstr. 1'), (2, 'Elektro GmbH', 'Elektro', 'Nebenweg 2');" &
        "insert into T_FIRMENVERWALTUNG_ANSPRECHPARTNER (AutoID, FirmenID, Ansprechperson, Funktion) values (7, 1, 'Huber Hans', 'Bauleiter'), (8, 2, 'Kurz Karl', 'Monteur');" &
        "insert into ixUser values (3, 'anna', 'Admin Anna', '10'), (4, 'berta', 'Bauer Berta', '10'), (5, 'alt', 'Alt Otto', '90');" &
        "insert into T_FMS_ZEICHNUNGEN values (11, 'L1', 'WK1', 'Grundriss EG', 'eg.dwf', 'K1', 4), (12, 'L1', 'WK1', 'Schnitt', 's.dwf', 'K2', 7), (13, 'L1', 'WK1', 'Ansicht', 'a.dwf', 'K3', 10)"

    ''' <summary>
    ''' Dialog handler for the firm picker. It selects the firm by id in the single ListBox inside
    ''' the dialog's first control, then closes with OK.
    ''' </summary>
    Private Shared Function PickFirma(id As Integer) As Func(Of Form, DialogResult)
        Return Function(dialog)
                   dialog.Controls(0).Controls.OfType(Of ListBox).Single.SelectedValue = CLng(id)
                   Return DialogResult.OK
               End Function
    End Function

    ''' <summary>
    ''' Types the group name into FAddGroup and clicks its OK button. Any message box this raises is
    ''' answered by the next handler in the same Answer call.
    ''' </summary>
    Private Shared Function NameGroup(name As String) As Func(Of Form, DialogResult)
        Return Function(dialog)
                   CType(dialog, FAddGroup).tbGroupName.Text = name
                   CType(dialog, FAddGroup).cmdOK.PerformClick()
                   Return DialogResult.OK
               End Function
    End Function

    ''' <summary>
    ''' Cell texts in display order. The grid's empty new-row placeholder is skipped.
    ''' </summary>
    Private Shared Function Liste(grid As DataGridView, column As String) As String()
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells(column).Value.ToString).ToArray
    End Function

    ''' <summary>
    ''' Stored assignments are semicolon-joined ids such as "1;2". This returns Nothing when no row
    ''' of that type exists, and "" when the row exists but is empty.
    ''' </summary>
    Private Shared Function Zuweisung(ds As ISH.XMLStructure.ISHDataSource, type As FMProjektDigitaleBaustelle.ProjektMgmtAssignTypes) As String
        Dim rows = Table(ds, "select ASSIGN_VALUE from T_PROJEKT_GRUPPEN_ZUW where ASSIGN_TYPE=" & CInt(type)).Rows
        Return If(rows.Count = 0, Nothing, rows(0)(0).ToString)
    End Function

    <Fact>
    Public Sub Firmenzuweisung_AssignsListsContactsAndDeletes()
        Dim ds = NewDatabase(Daten)
        Dim uc = Host(New ucFirmenzuweisung(ds, 1))
        ' Each click opens a modal picker, so its answer is queued first. Firm 2 is picked before
        ' firm 1, yet the grid lists Bau AG first.
        Answer(PickFirma(2))
        uc.cmdZuweisung.PerformClick()
        Answer(PickFirma(1))
        uc.cmdZuweisung.PerformClick()
        Assert.Equal({"Bau AG", "Elektro GmbH"}, Liste(uc.dgZuweisungen, "colFirma"))
        Dim row = Table(ds, "select projektid, chuid, chdat from T_BAUP_FIRMENZUW").Rows(0)
        Assert.Equal(1L, row("projektid"))
        Assert.Equal(Today, CDate(row("chdat")).Date)

        ' Selecting Elektro GmbH (firm 2) lists only its own contact, 8.
        ClickCell(uc.dgZuweisungen, "colFirma", 1)
        Assert.Equal({"Kurz Karl"}, Liste(uc.dgAnsprechpartner, "colAnsprechperson"))
        ' Deleting asks for confirmation. Yes removes row 0, Bau AG.
        Answer(MessageBox(DialogResult.Yes))
        ClickCell(uc.dgZuweisungen, "colDelete", 0)
        Assert.Equal({"Elektro GmbH"}, Liste(uc.dgZuweisungen, "colFirma"))
    End Sub

    <Fact>
    Public Sub Projektzuweisung_AddsGroupAndAssignsUsersContactsPlansAndMask()
        Dim ds = NewDatabase(Daten)
        Dim uc = Host(New ucProjektZuweisung(ds, 1))
        ' The blank name is refused with a message box, which the second handler answers OK. So no
        ' group is added, and Messages holds only that box's text.
        Answer(NameGroup("  "), MessageBox(DialogResult.OK))
        uc.btnAddGroup.PerformClick()
        Assert.Equal(0, uc.dgZuweisungen.Rows.Count)
        Answer(NameGroup("Rohbau"))
        uc.btnAddGroup.PerformClick()
        Assert.Equal({"Der Gruppenname darf nicht leer sein!"}, Messages)
        Assert.Equal({"Rohbau"}, Liste(uc.dgZuweisungen, "colName"))
        ' Later assignments go to the selected group.
        uc.dgZuweisungen.Rows(0).Selected = True

        Dim gefiltert As String = ""
        ' Filtering by "4" (an id) and by "Berta" (part of a name) must both leave only berta. The
        ' first remaining row is then ticked.
        Answer(Function(dialog)
                   Dim auswahl = CType(dialog, UserAuswahl)
                   auswahl.txtFilter.Text = "4"
                   gefiltert = String.Join(",", Liste(auswahl.dgUser, "colUser")) & ";"
                   auswahl.txtFilter.Text = "Berta"
                   gefiltert &= String.Join(",", Liste(auswahl.dgUser, "colUser"))
                   ClickCell(auswahl.dgUser, "colAuswahl", 0)
                   Return DialogResult.OK
               End Function)
        uc.TabControl1.SelectedTab = uc.TabPage3
        uc.btnUserZuw.PerformClick()
        ' Reopening the dialog and leaving it through cmdKeineAuswahl with Cancel must keep berta
        ' assigned.
        Answer(Function(dialog)
                   CType(dialog, UserAuswahl).cmdKeineAuswahl.PerformClick()
                   Return DialogResult.Cancel
               End Function)
        uc.btnUserZuw.PerformClick()
        Assert.Equal("berta;berta", gefiltert)
        Assert.Equal({"berta"}, Liste(uc.dgUser, "colUser"))

        ' The filter "8" leaves contact 8, Kurz Karl, as the first row.
        Answer(Function(dialog)
                   CType(dialog, AnsprechpersonAuswahl).txtFilter.Text = "8"
                   ClickCell(CType(dialog, AnsprechpersonAuswahl).dgAnsp, "colAuswahl", 0)
                   Return DialogResult.OK
               End Function)
        uc.TabControl1.SelectedTab = uc.TabPage4
        uc.btnAnspZuw.PerformClick()
        Assert.Equal({"Kurz Karl"}, Liste(uc.dgAnsprechpartner, "colAnsprechperson"))

        ' Ticks every child of the tree's first root node. The stored value must be "13;11", in
        ' that order; drawing 12 does not appear.
        Answer(Function(dialog)
                   For Each node As TreeNode In dialog.Controls.OfType(Of TreeView).Single.Nodes(0).Nodes
                       node.Checked = True
                   Next
                   Return DialogResult.OK
               End Function)
        uc.TabControl1.SelectedTab = uc.TabPage2
        uc.btnProjekteZuweisen.PerformClick()
        Assert.Equal("13;11", Zuweisung(ds, FMProjektDigitaleBaustelle.ProjektMgmtAssignTypes.FMSProject))

        ' The mask text is stored exactly as typed.
        uc.tbMaskControl.Text = "Plan;Mangel"
        uc.TabControl1.SelectedTab = uc.TabPage6
        uc.btnMCZuw.PerformClick()
        Assert.Equal("Plan;Mangel", Zuweisung(ds, FMProjektDigitaleBaustelle.ProjektMgmtAssignTypes.Mask))

        uc.TabControl1.SelectedTab = uc.TabPage1
        ' Two handlers answer the two clicks in turn, so firms 1 and 2 are added in that order.
        ' Each delete then removes the first id from the stored value, until it is "" rather than
        ' Nothing.
        Answer(PickFirma(1), PickFirma(2))
        uc.cmdZuweisung.PerformClick()
        uc.cmdZuweisung.PerformClick()
        Assert.Equal("1;2", Zuweisung(ds, FMProjektDigitaleBaustelle.ProjektMgmtAssignTypes.Firmen))
        ClickCell(uc.dgFirmen, "colDelete", 0)
        Assert.Equal("2", Zuweisung(ds, FMProjektDigitaleBaustelle.ProjektMgmtAssignTypes.Firmen))
        ClickCell(uc.dgFirmen, "colDelete", 0)
        Assert.Equal("", Zuweisung(ds, FMProjektDigitaleBaustelle.ProjektMgmtAssignTypes.Firmen))
    End Sub

    <Fact>
    Public Sub Gruppenname_RenamesAndRefusesEmptyName()
        Dim ds = NewDatabase(Daten)
        ' Creates group "Rohbau" for project 1 directly, before the control loads it.
        FMProjektDigitaleBaustelle.SetOrUpdateProjectGroup(ds, 1, 1, Guid.Empty, "Rohbau")
        Dim uc = Host(New ucProjektZuweisung(ds, 1))
        ' EditCell commits through the CurrencyManager, so the rename reaches the database.
        EditCell(uc.dgZuweisungen, "colName", 0, "Ausbau")
        Assert.Equal("Ausbau", Table(ds, "select NAME from T_PROJEKT_GRUPPEN").Rows(0)(0))
        Answer(MessageBox(DialogResult.OK))
        ' A blank name is refused with a message box. Both the database and the grid keep
        ' "Ausbau".
        EditCell(uc.dgZuweisungen, "colName", 0, " ")
        Assert.Equal({"Der Gruppenname darf nicht leer sein!"}, Messages)
        Assert.Equal("Ausbau", Table(ds, "select NAME from T_PROJEKT_GRUPPEN").Rows(0)(0))
        Assert.Equal({"Ausbau"}, Liste(uc.dgZuweisungen, "colName"))
    End Sub

    <Fact>
    Public Sub QrCode_ShowsProjectAddressOnlyWithWebAddress()
        Dim ds = NewDatabase(Daten)
        ' NewDatabase does not reset this setting, so the test sets both values itself and ends
        ' with it empty. The QR image appears only while a web address is set.
        ISH.PropertyService.Settings("RKVView.WebURL") = "http://localhost/rkvview"
        Assert.NotNull(Host(New ucProjektZuweisung(ds, 1)).pbQrCode.Image)
        ISH.PropertyService.Settings("RKVView.WebURL") = ""
        Assert.Null(Host(New ucProjektZuweisung(ds, 1)).pbQrCode.Image)
    End Sub

    <Fact>
    Public Sub FilterBox_FiltersItsGridAfterDelayAndAssignmentsKeepHiddenEntries()
        Dim ds = NewDatabase(Daten)
        FMProjektDigitaleBaustelle.SetOrUpdateProjectGroup(ds, 1, 1, Guid.Empty, "Rohbau")
        Dim uid = CType(Table(ds, "select GROUP_UID from T_PROJEKT_GRUPPEN").Rows(0)(0), Guid)
        ' Preassigns firms 1 and 2 to the group, so the grid starts with two rows.
        FMProjektDigitaleBaustelle.SetOrUpdateAssignValue(ds, 1, uid, FMProjektDigitaleBaustelle.ProjektMgmtAssignTypes.Firmen, "1;2")
        Dim uc = Host(New ucProjektZuweisung(ds, 1))
        Assert.Equal(2, uc.dgFirmen.Rows.Count)
        ' The filter applies after a delay, so the loop pumps messages for up to 2 s. The
        ' lower-case "elektro" must still match Elektro GmbH.
        uc.DataGridFilterBox1.SetFiltertext = "elektro"
        Dim ende = Now.AddSeconds(2)
        While uc.dgFirmen.Rows.Count > 1 AndAlso Now < ende
            Application.DoEvents()
        End While
        Assert.Equal({"Elektro GmbH"}, Liste(uc.dgFirmen, "colFirmaName"))
        ' Deleting the only visible firm must keep the filtered-out firm 1. Assigning firm 2 again
        ' then appends it after 1.
        ClickCell(uc.dgFirmen, "colDelete", 0)
        Assert.Equal("1", Zuweisung(ds, FMProjektDigitaleBaustelle.ProjektMgmtAssignTypes.Firmen))
        Answer(PickFirma(2))
        uc.cmdZuweisung.PerformClick()
        Assert.Equal("1;2", Zuweisung(ds, FMProjektDigitaleBaustelle.ProjektMgmtAssignTypes.Firmen))
    End Sub
End Class
