''' <summary>
''' Drives the Kategorien screen and its FLookup dialog for category entries against a fresh
''' database per test. The tbJahr field holds the suggested priority, and adding with a taken
''' priority stores the next free one. Entry edits run inside a dialog handler while FLookup is
''' open; returning Cancel closes it, and then the main grid's comma-joined entry list is checked.
''' SQLite triggers force failing writes to check that save and add report errors.
''' </summary>
Public Class KategorienTests

    <Fact>
    Public Sub Kategorien_AddMovesTakenPriorityToNextFreeAndListsEntries()
        Dim ds = NewDatabase("insert into T_BAUP_LOOKUP (pautoid, lookuptyp, lookupeintrag) values (900, '900', 'Neubau'), (900, '900', 'Umbau')")
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Kategorien)
        Assert.Equal(2D, uc.tbJahr.Value)
        Answer(MessageBox(DialogResult.OK))
        uc.cmdAdd.PerformClick()
        ' Adding with empty fields is refused with a single message.
        Assert.Equal({"Felder müssen korrekt ausgefüllt werden. "}, Messages)

        uc.tbJahr.Value = 1
        uc.tbTextbox1.Text = "BA"
        uc.tbTextbox2.Text = "Bauart"
        uc.tbTextBox4.Text = "Art des Baus"
        ' Priority 1 is typed but stored as 2, the next free value, and 3 becomes the suggestion.
        uc.cmdAdd.PerformClick()
        Assert.Equal(2L, Table(ds, "select prioritaet from T_BAUP_KATEGORIEN where kurztext='BA'").Rows(0)(0))
        Assert.Equal(3D, uc.tbJahr.Value)
        Assert.Equal(2, uc.dgStamm.Rows.Count)
        ' Row 0 joins the entries of lookup parent 900 with commas: 'Neubau' + ',' + 'Umbau'.
        Assert.Equal("Neubau,Umbau", uc.dgStamm.Rows(0).Cells("colinhalte").FormattedValue)
    End Sub

    <Fact>
    Public Sub Kategorien_SavesEditsAndDeletesCategoryWithEntries()
        Dim ds = NewDatabase("insert into T_BAUP_KATEGORIEN (autoid, prioritaet, kurztext, langtext, beschreibung) values (5, 2, 'BA', 'Bauart', 'x');" &
                             "insert into T_BAUP_LOOKUP (pautoid, lookuptyp, lookupeintrag) values (5, '5', 'Neubau')")
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Kategorien)
        ' Grid row 1 is the seeded category with autoid 5.
        EditCell(uc.dgStamm, "colLangtext", 1, "Art des Baus")
        uc.cmdSave.PerformClick()
        Assert.Equal("Art des Baus", Table(ds, "select langtext from T_BAUP_KATEGORIEN where autoid=5").Rows(0)(0))

        Answer(MessageBox(DialogResult.Yes))
        ' Confirming with Yes deletes the category together with its entries whose pautoid is 5,
        ' leaving one grid row.
        ClickCell(uc.dgStamm, "colDelete", 1)
        Assert.Equal(0, Table(ds, "select * from T_BAUP_KATEGORIEN where autoid=5").Rows.Count)
        Assert.Equal(0, Table(ds, "select * from T_BAUP_LOOKUP where pautoid=5").Rows.Count)
        Assert.Equal(1, uc.dgStamm.Rows.Count)
    End Sub

    <Fact>
    Public Sub FLookup_AddsRenamesAndDeletesEntries()
        Dim ds = NewDatabase("insert into T_BAUP_LOOKUP (autoid, pautoid, lookuptyp, lookupeintrag) values (1, 900, '900', 'Neubau'), (2, 900, '900', 'Umbau');" &
                             "insert into T_BAUP_LOOKUPWERTE (projektid, lookupid) values (1, 2)")
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Kategorien)
        Dim lookup As FLookup = Nothing
        Answer(Function(dialog)
                   lookup = CType(dialog, FLookup)
                   Assert.Equal(2, lookup.dglookup.Rows.Count)
                   Answer(MessageBox(DialogResult.OK))
                   ' The first add has an empty text box and only shows a message; the second adds
                   ' "Sanierung" as a third row.
                   lookup.cmdAdd.PerformClick()
                   lookup.TextBox1.Text = "Sanierung"
                   lookup.cmdAdd.PerformClick()
                   EditCell(lookup.dglookup, "colBezeichnung", 0, "Neubau Schule")
                   ' Row 0 is renamed and saved twice; only the second name must remain.
                   lookup.cmdSave.PerformClick()
                   EditCell(lookup.dglookup, "colBezeichnung", 0, "Neubau Halle")
                   ' The click on row 1 moves the current cell off the edited row before saving.
                   ClickCell(lookup.dglookup, "colBezeichnung", 1)
                   lookup.cmdSave.PerformClick()
                   Answer(MessageBox(DialogResult.Yes))
                   ' Row 2 is the added "Sanierung", so the delete leaves the two seeded entries.
                   ClickCell(lookup.dglookup, "colDelete", 2)
                   Return DialogResult.Cancel
               End Function)
        ClickCell(uc.dgStamm, "colEdit", 0)
        ' Only two messages appear: successful saves show none.
        Assert.Equal({"Eingabefeld muss ausgefüllt werden. ", "Wollen Sie den Eintrag wirklich löschen?"}, Messages)
        Assert.Equal({"Neubau Halle", "Umbau"}, Table(ds, "select lookupeintrag from T_BAUP_LOOKUP where pautoid=900 order by autoid").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
        Assert.Equal("Neubau Halle,Umbau", uc.dgStamm.Rows(0).Cells("colinhalte").FormattedValue)
    End Sub

    <Fact>
    Public Sub FLookup_ReportsFailedSaveAndAdd()
        Dim ds = NewDatabase("insert into T_BAUP_LOOKUP (autoid, pautoid, lookuptyp, lookupeintrag) values (1, 900, '900', 'Neubau')")
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Kategorien)
        Answer(Function(dialog)
                   Dim lookup = CType(dialog, FLookup)
                   EditCell(lookup.dglookup, "colBezeichnung", 0, "Neubau Schule")
                   ' The triggers abort every update and insert on T_BAUP_LOOKUP; they are created
                   ' after the grid edit, so the save and the add fail.
                   ds.ExcecuteNonQuery("create trigger gesperrt before update on T_BAUP_LOOKUP begin select raise(abort, 'gesperrt'); end;" &
                                       "create trigger gesperrt2 before insert on T_BAUP_LOOKUP begin select raise(abort, 'gesperrt'); end")
                   ' One OK answer is queued for each failure message.
                   Answer(MessageBox(DialogResult.OK), MessageBox(DialogResult.OK))
                   lookup.cmdSave.PerformClick()
                   lookup.TextBox1.Text = "Sanierung"
                   lookup.cmdAdd.PerformClick()
                   Return DialogResult.Cancel
               End Function)
        ClickCell(uc.dgStamm, "colEdit", 0)
        Assert.Equal(2, Messages.Count)
        Assert.StartsWith("Fehler beim Speichern ", Messages(0))
        Assert.StartsWith("Fehler beim Hinzufügen ", Messages(1))
    End Sub
End Class
