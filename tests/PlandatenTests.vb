''' <summary>
''' Drives the Plandaten screen for project 1 through dated entries, completing and reopening the
''' entry, and handing over the stock plan. The seed adds two persons and links rkv_id '4711' to
''' person '0000001' as supporter. Completing is refused while edits are unsaved and blocks adding
''' afterwards. A trigger forces a failing update to check the error path.
''' </summary>
Public Class PlandatenTests

    ''' <summary>
    ''' The string ends with a semicolon, so statements appended to it need no separator of their
    ''' own.
    ''' </summary>
    Private Const Projekt As String = "insert into T_BAUP_PROJEKTDATEN (autoid, projektnr, projektname, rkv_id) values (1, 'P-100', 'Schule', '4711');" &
        "insert into t_fms_person values ('0012345', 'Admin Anna'), ('0000001', 'Bauer Berta');" &
        "insert into T_FMS_CAFM_BETREUER values ('4711', '0000001');"

    <Fact>
    Public Sub Plandaten_AddsEditsAndDeletesDatedEntries()
        Dim ds = NewDatabase(Projekt)
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Plandaten, 1, "4711")
        uc.dtpKosten.Value = New Date(2026, 3, 4)
        uc.tbTextbox1.Text = "Einreichplan"
        uc.tbTextbox2.Text = "Stand A"
        uc.cmdAdd.PerformClick()
        Dim row = Table(ds, "select datum, bezeichnung, bemerkung from T_BAUP_PLANDATEN where projektid=1").Rows(0)
        Assert.Equal(New Date(2026, 3, 4), CDate(row("datum")))
        Assert.Equal("Einreichplan", row("bezeichnung"))
        ' The stored date is shown as day.month.year: 04.03.2026.
        Assert.Equal("04.03.2026", uc.dgStamm.Rows(0).Cells("colDatum").FormattedValue)

        EditCell(uc.dgStamm, "colBemerkung", 0, "Stand B")
        uc.cmdSave.PerformClick()
        Assert.Equal("Stand B", Table(ds, "select bemerkung from T_BAUP_PLANDATEN").Rows(0)(0))

        Answer(MessageBox(DialogResult.Yes))
        ClickCell(uc.dgStamm, "colDelete", 0)
        Assert.Equal(0, Table(ds, "select * from T_BAUP_PLANDATEN").Rows.Count)
    End Sub

    <Fact>
    Public Sub Plandaten_ClosesOnlyWithoutUnsavedChangesAndReopens()
        Dim ds = NewDatabase(Projekt & "insert into T_BAUP_PLANDATEN (projektid, datum, bezeichnung) values (1, '2026-01-02 00:00:00', 'Plan')")
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Plandaten, 1, "4711")
        Assert.True(uc.cmdQuittierungAufheben.Visible)
        EditCell(uc.dgStamm, "colBezeichnung", 0, "Plan 2")
        Answer(MessageBox(DialogResult.OK))
        ' The renamed entry is unsaved, so completing is refused with a message.
        uc.cmdAbschliessen.PerformClick()
        Assert.Equal({"Daten wurden noch nicht gespeichert. "}, Messages)
        ' cmdClose drops the edit, so the second attempt completes and sets
        ' plandaten_vollstaendig.
        uc.cmdClose.PerformClick()
        uc.cmdAbschliessen.PerformClick()
        Assert.True(CBool(Table(ds, "select plandaten_vollstaendig from T_BAUP_PROJEKTDATEN").Rows(0)(0)))
        Answer(MessageBox(DialogResult.OK))
        ' Once completed, adding is refused and the table keeps its single row.
        uc.cmdAdd.PerformClick()
        Assert.Equal("Keine Änderungen mehr möglich --> Eingabe Abgeschlossen. ", Messages.Last)
        Assert.Equal(1, Table(ds, "select * from T_BAUP_PLANDATEN").Rows.Count)

        ' Reopening clears the flag and enables cmdAbschliessen again.
        uc.cmdQuittierungAufheben.PerformClick()
        Assert.False(CBool(Table(ds, "select plandaten_vollstaendig from T_BAUP_PROJEKTDATEN").Rows(0)(0)))
        Assert.True(uc.cmdAbschliessen.Enabled)

        ' The trigger aborts any update of T_BAUP_PROJEKTDATEN, so completing reports an error and
        ' the button stays enabled.
        ds.ExcecuteNonQuery("create trigger gesperrt before update on T_BAUP_PROJEKTDATEN begin select raise(abort, 'gesperrt'); end")
        Answer(MessageBox(DialogResult.OK))
        uc.cmdAbschliessen.PerformClick()
        Assert.StartsWith("Fehler in der Funktion Abschliessen ", Messages.Last)
        Assert.True(uc.cmdAbschliessen.Enabled)
    End Sub

    <Fact>
    Public Sub Plandaten_StockPlanHandOverRecordsUserAndShowsSupporter()
        Dim ds = NewDatabase(Projekt)
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Plandaten, 1, "4711")
        Assert.Contains("(Bauer Berta)", uc.lbTextAbstimmung.Text)
        Assert.True(uc.cmdAbschliessenBestand.Enabled)
        uc.cmdAbschliessenBestand.PerformClick()
        ' The handover stores the PNR of the current user, '0012345', and the label then names
        ' that person.
        Assert.Equal("0012345", Table(ds, "select plandaten_bestand from T_BAUP_PROJEKTDATEN").Rows(0)(0))
        Assert.Contains("(Admin Anna)", uc.lbTextAbstimmungBestand.Text)
        Assert.True(uc.cmdAufhebenBestand.Enabled)
        uc.cmdAufhebenBestand.PerformClick()
        ' Cancelling the handover stores an empty string, not null.
        Assert.Equal("", Table(ds, "select plandaten_bestand from T_BAUP_PROJEKTDATEN").Rows(0)(0))
        Assert.True(uc.cmdAbschliessenBestand.Enabled)
    End Sub
End Class
