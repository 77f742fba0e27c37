''' <summary>
''' Drives the Indexverwaltung and IndexGrunddaten screens of ucStammdaten against a fresh database
''' seeded by each test, checking both the grid and the stored rows after each action. Message boxes
''' are answered before the click that raises them, and their texts are checked through Messages.
''' The index tests cover the suggested next period, number validation, saving or discarding grid
''' edits, deleting the newest month and the report call. The base-data tests cover the twelve-month
''' rule, chaining the factor of the older base year and saving edits.
''' </summary>
Public Class IndexTests

    <Fact>
    Public Sub Indexverwaltung_AddsTypedIndexForNextPeriod()
        Dim ds = NewDatabase("insert into T_BAUP_INDEX (jahr, monat, baukostenindex) values (2024, 12, 110)")
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Indexverwaltung)
        ' The only stored month is 12/2024, so the suggestion rolls over to month 1 of 2025.
        Assert.Equal("1", uc.tbMonat.Text)
        Assert.Equal(2025D, uc.tbJahr.Value)
        uc.tbTextbox1.Text = "108.9"
        uc.cmdAdd.PerformClick()
        Assert.Equal(108.9, CDbl(Table(ds, "select baukostenindex from T_BAUP_INDEX where jahr=2025 and monat=1").Rows(0)(0)))
        Assert.Equal(2, uc.dgStamm.Rows.Count)
        ' After 1/2025 is added, the suggestion moves on to month 2, and the grid shows both
        ' months.
        Assert.Equal("2", uc.tbMonat.Text)
    End Sub

    <Fact>
    Public Sub Indexverwaltung_RefusesNonNumberAndSavesOrDiscardsGridEdits()
        Dim ds = NewDatabase("insert into T_BAUP_INDEX (jahr, monat, baukostenindex) values (2025, 1, 100), (2025, 2, 102)")
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Indexverwaltung)
        ' With months 1 and 2 of 2025 stored, month 3 is suggested.
        Assert.Equal("3", uc.tbMonat.Text)
        ' The average column of the first row is (100 + 102) / 2 = 101.
        Assert.Equal(101D, CDbl(uc.dgStamm.Rows(0).Cells("colDurchschnitt").Value))
        uc.tbTextbox1.Text = "abc"
        Answer(MessageBox(DialogResult.OK))
        ' "abc" is refused with a message and nothing is written, so the table keeps its two rows.
        uc.cmdAdd.PerformClick()
        Assert.Equal({"Baukostenindex muss eine Zahl sein."}, Messages)
        Assert.Equal(2, Table(ds, "select * from T_BAUP_INDEX").Rows.Count)

        ' Grid row 0 holds the newest month, 2/2025, and the typed value uses a decimal comma.
        EditCell(uc.dgStamm, "colIndex", 0, "104,5")
        Assert.True(uc.cmdSave.Enabled)
        ' cmdClose drops the unsaved edit, so the cell shows the stored 102 again.
        uc.cmdClose.PerformClick()
        Assert.Equal(102D, CDbl(uc.dgStamm.Rows(0).Cells("colIndex").Value))
        EditCell(uc.dgStamm, "colIndex", 0, "104,3")
        uc.cmdSave.PerformClick()
        Assert.Equal(104.3, CDbl(Table(ds, "select baukostenindex from T_BAUP_INDEX where monat=2").Rows(0)(0)))
        ' After a save, cmdSave stays disabled until the next edit.
        Assert.False(uc.cmdSave.Enabled)
    End Sub

    <Fact>
    Public Sub Indexverwaltung_DeletesNewestRowAndShowsReport()
        Dim ds = NewDatabase("insert into T_BAUP_INDEX (jahr, monat, baukostenindex) values (2025, 1, 100), (2025, 2, 102)")
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Indexverwaltung)
        Answer(MessageBox(DialogResult.Yes))
        ' Deleting grid row 0 removes 2/2025, so month 2 is suggested again.
        ClickCell(uc.dgStamm, "colDelete", 0)
        Assert.Equal(1, Table(ds, "select * from T_BAUP_INDEX").Rows.Count)
        Assert.Equal("2", uc.tbMonat.Text)

        uc.cmdSchnelleUebersicht.PerformClick()
        Dim report = Application.OpenForms.OfType(Of ISH.PlugInLib.FReports).Last
        Assert.Contains("Bericht: Baukostenindex", report.Controls(0).Text)
        ' The report's end year is 2025, the year of the only remaining month.
        Assert.Contains("@endyear = 2025", report.Controls(0).Text)
        report.Close()
    End Sub

    <Fact>
    Public Sub IndexGrunddaten_NewBaseYearNeedsTwelveMonthsAndChainsFactor()
        Dim ds = NewDatabase("insert into T_BAUP_INDEXGRUNDDATEN (bezeichnung, jahr, faktor) values ('Basis 2020', 2020, 1);" &
                             "insert into T_BAUP_INDEX (jahr, monat, baukostenindex) values (2025, 1, 100)")
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.IndexGrunddaten)
        uc.tbJahr.Value = 2025
        Answer(MessageBox(DialogResult.OK))
        uc.cmdAdd.PerformClick()
        ' Without a name the new base year is refused before any months are checked.
        Assert.Equal({"Das Eingabefeld muß korrekt ausgefüllt werden. "}, Messages)
        uc.tbTextbox3.Text = "Basis 2025"
        Answer(MessageBox(DialogResult.OK))
        uc.cmdAdd.PerformClick()
        ' With only one month of 2025 stored the base year is refused and no base row is added.
        Assert.Equal("Es sind noch keine 12 Monatswerte eingegeben.", Messages.Last)
        Assert.Equal(1, Table(ds, "select * from T_BAUP_INDEXGRUNDDATEN").Rows.Count)

        ds.ExcecuteNonQuery("insert into T_BAUP_INDEX (jahr, monat, baukostenindex) values (2025, 2, 102), (2025, 3, 104), (2025, 4, 106), (2025, 5, 108), (2025, 6, 110)," &
                            "(2025, 7, 100), (2025, 8, 102), (2025, 9, 104), (2025, 10, 106), (2025, 11, 108), (2025, 12, 110)")
        uc.cmdAdd.PerformClick()
        Dim rows = Table(ds, "select bezeichnung, faktor from T_BAUP_INDEXGRUNDDATEN order by jahr").Rows
        ' The twelve 2025 values average (100+102+104+106+108+110) × 2 / 12 = 1260 / 12 = 105,
        ' which becomes the factor of the older base; the new base starts at 1.
        Assert.Equal(105D, CDbl(rows(0)("faktor")))
        Assert.Equal("Basis 2025", rows(1)("bezeichnung"))
        Assert.Equal(1D, CDbl(rows(1)("faktor")))
        Assert.Equal(2, uc.dgStamm.Rows.Count)

        Answer(MessageBox(DialogResult.Yes))
        ' Deleting the first grid row leaves one base row, whose factor is back at 1.
        ClickCell(uc.dgStamm, "colDelete", 0)
        rows = Table(ds, "select bezeichnung, faktor from T_BAUP_INDEXGRUNDDATEN").Rows
        Assert.Equal(1, rows.Count)
        Assert.Equal(1D, CDbl(rows(0)("faktor")))
    End Sub

    <Fact>
    Public Sub IndexGrunddaten_SavesNameAndFactorEdits()
        Dim ds = NewDatabase("insert into T_BAUP_INDEXGRUNDDATEN (bezeichnung, jahr, faktor) values ('Basis 2020', 2020, 1)")
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.IndexGrunddaten)
        EditCell(uc.dgStamm, "colBezeichnung", 0, "Basisjahr 2020")
        ' The factor is typed with a decimal comma and stored as 1.25.
        EditCell(uc.dgStamm, "colFaktor", 0, "1,25")
        uc.cmdSave.PerformClick()
        Dim row = Table(ds, "select bezeichnung, faktor from T_BAUP_INDEXGRUNDDATEN").Rows(0)
        Assert.Equal("Basisjahr 2020", row("bezeichnung"))
        Assert.Equal(1.25, CDbl(row("faktor")))
    End Sub
End Class
