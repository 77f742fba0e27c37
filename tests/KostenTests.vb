''' <summary>
''' Drives the Kostenuebersicht screen for project 1 with rkv_id '4711', whose cost lines come from
''' T_BAUP_SAP_PROJEKTE rows for 2025 and 2023. The grid shows the LG lines under an LIG block and
''' the GB lines under a GBM block, each with a sum row, followed by a combined block. tbTextbox1
''' shows the project estimate and tbTextbox2 the booked total for the year. The tests cover the
''' year stepper, the all-years view, editing a manually created project and hiding costs from some
''' roles.
''' </summary>
Public Class KostenTests

    ''' <summary>
    ''' 2025 has three lines and 2023 has two, while 2024 has none; the year-stepping test relies on
    ''' that gap.
    ''' </summary>
    Private Const Projekt As String = "insert into T_BAUP_PROJEKTDATEN (autoid, projektnr, projektname, rkv_id, schaetzkosten) values (1, 'P-100', 'Schule', '4711', 5000);" &
        "insert into T_BAUP_SAP_PROJEKTE (projektnr, jahr, PSP_Element_Identifikation, projektdefinition, projektbezeichnung, unterscheidung, systemstatus, budget, schaetzkosten, auftragsstand, obligo, zu_vergeben, abg_sachkosten, abg_gesamt) values " &
        "('P-100', 2025, 'LG.12', 'LG-100', 'Schule LIG', 'UH', ' TABG', 1000, 1000, 800, 100, 100, 400, 500)," &
        "('P-100', 2025, 'LG.12.0001', 'LG-100', 'Schule LIG', 'UH', ' TABG', 600, 600, 500, 50, 50, 100, 200)," &
        "('P-100', 2025, 'GB.12', 'GB-100', 'Schule GBM', 'LH', ' TABG', 2000, 2000, 1500, 300, 200, 1000, 1200)," &
        "('P-100', 2023, 'LG.12', 'LG-100', 'Schule LIG', 'UH', ' TABG', 900, 900, 700, 100, 100, 300, 400)," &
        "('P-100', 2023, 'GB.12', 'GB-100', 'Schule GBM', 'LH', ' TABG', 100, 100, 100, 0, 0, 50, 60)"

    Private Shared Function Zeilen(uc As ucStammdaten) As String()
        ' Identifier texts are trimmed, so padding in the grid text does not affect the
        ' comparison.
        Return uc.dgStamm.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("colIdentifikation").Value.ToString.Trim).ToArray
    End Function

    <Fact>
    Public Sub Kostenuebersicht_ShowsYearWithProjectLinesSumsAndPercentages()
        Dim ds = NewDatabase(Projekt)
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Kostenuebersicht, 1, "4711")
        Assert.Equal(2025D, uc.tbJahr.Value)
        Assert.Equal({"LIG-Projekte     bud.wirksame Summe", "PRO LG-100 Schule LIG", "LG.12", "LG.12.0001",
                      "GBM-Projekte     bud.wirksame Summe", "PRO GB-100 Schule GBM", "GB.12",
                      "Summe LIG und GBM-Projekte   bud.wirksame Summe", "PRO LG-100 Schule LIG", "Summe 12", "Summe 12.0001"}, Zeilen(uc))
        ' The LIG sum budget is 1000, the LG.12 budget alone, so the 600 of LG.12.0001 is not
        ' added in.
        Assert.Equal(1000D, CDbl(uc.dgStamm.Rows(0).Cells("colBudget").Value))
        ' Row 9, "Summe 12", adds the estimates of LG.12 and GB.12: 1000 + 2000 = 3000.
        Assert.Equal(3000D, CDbl(uc.dgStamm.Rows(9).Cells("colSchaetzkosten").Value))
        Assert.Equal(40D, CDbl(Format(uc.dgStamm, "colGesamtkostenProzent", 3).Value))
        Assert.Equal(12D, CDbl(Format(uc.dgStamm, "colGesamtkostenProzent", 10).Value))
        Assert.Equal("5000", uc.tbTextbox1.Text)
        ' The 2025 booked total is 500 + 1200 = 1700 from LG.12 and GB.12, written with German
        ' separators.
        Assert.Equal("1.700,00", uc.tbTextbox2.Text)
        ' Without manuelleanlage set the grid is read-only.
        Assert.True(uc.dgStamm.ReadOnly)

        uc.cmdSchnelleUebersicht.PerformClick()
        Dim report = Application.OpenForms.OfType(Of ISH.PlugInLib.FReports).Last
        Assert.Contains("Bericht: Projektskostenbericht", report.Controls(0).Text)
        ' The report receives the project number and the shown year.
        Assert.Contains("@projects = P-100", report.Controls(0).Text)
        Assert.Contains("@endyear = 2025", report.Controls(0).Text)
    End Sub

    <Fact>
    Public Sub Kostenuebersicht_ShowsElementsWithoutBookedCosts()
        Dim ds = NewDatabase(Projekt & ";update T_BAUP_SAP_PROJEKTE set abg_sachkosten=null, abg_gesamt=null")
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Kostenuebersicht, 1, "4711")
        ' Null booked costs raise no message; all 11 lines still appear, and the percentage is 0.
        Assert.Empty(Messages)
        Assert.Equal(11, uc.dgStamm.Rows.Count)
        Assert.Equal(0D, CDbl(Format(uc.dgStamm, "colGesamtkostenProzent", 10).Value))
    End Sub

    <Fact>
    Public Sub Jahr_SteppingSkipsYearsWithoutCostsAndAllYearsSumsAndLocksYear()
        Dim ds = NewDatabase(Projekt)
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Kostenuebersicht, 1, "4711")
        Assert.Equal(2023D, uc.tbJahr.Minimum)
        Assert.Equal(2025D, uc.tbJahr.Maximum)
        ' 2024 has no cost rows, so the stepper lands on 2023, whose booked total is 400 + 60 =
        ' 460.
        uc.tbJahr.Value = 2024
        Assert.Equal(2023D, uc.tbJahr.Value)
        Assert.Equal("460,00", uc.tbTextbox2.Text)
        Assert.Equal("LG.12", Zeilen(uc)(2))

        ' The all-years view locks the year and sums over both years: LG.12 estimates 1000 + 900 =
        ' 1900, and the booked total is 1700 + 460 = 2160.
        uc.chkKosten.Checked = True
        Assert.False(uc.tbJahr.Enabled)
        Assert.Equal("LIG-Projekte Gesamt     bud.wirksame Summe", Zeilen(uc)(0))
        Assert.Equal(1900D, CDbl(uc.dgStamm.Rows(2).Cells("colSchaetzkosten").Value))
        Assert.Equal("AlleUH", uc.dgStamm.Rows(2).Cells("colUnterscheidung").Value)
        Assert.Equal("2.160,00", uc.tbTextbox2.Text)
    End Sub

    <Fact>
    Public Sub ManuelleAnlage_SavesEditedCostAndEstimate()
        Dim ds = NewDatabase(Projekt & ";update T_BAUP_PROJEKTDATEN set manuelleanlage=1")
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Kostenuebersicht, 1, "4711")
        Assert.False(uc.dgStamm.ReadOnly)
        ' manuelleanlage = 1 makes the grid editable; row 3 is LG.12.0001 of 2025.
        EditCell(uc.dgStamm, "colObligo", 3, "75")
        uc.tbTextbox1.Text = "5500"
        uc.cmdSave.PerformClick()
        Assert.Equal(75D, CDbl(Table(ds, "select obligo from T_BAUP_SAP_PROJEKTE where PSP_Element_Identifikation='LG.12.0001' and jahr=2025").Rows(0)(0)))
        Assert.Equal(5500D, CDbl(Table(ds, "select schaetzkosten from T_BAUP_PROJEKTDATEN").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub NotTechnicallyCompleted_HidesCostsFromReadOnlyRoles()
        ' Only the 2023 rows carry the extra FREI status, yet levels 700 and 500 see no grid on
        ' opening, while level 100 does.
        Dim ds = NewDatabase(Projekt & ";update T_BAUP_SAP_PROJEKTE set systemstatus=' TABG FREI' where jahr=2023")
        SetRole(700, True)
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Kostenuebersicht, 1, "4711")
        Assert.False(uc.dgStamm.Visible)
        Assert.Contains("nocht nicht technisch abgeschlossen", uc.lbAusgabetext.Text)
        SetRole(500, True)
        Assert.False(Stammdaten(ds, PMMain.ModeEnum.Kostenuebersicht, 1, "4711").dgStamm.Visible)
        SetRole(100, True)
        Assert.True(Stammdaten(ds, PMMain.ModeEnum.Kostenuebersicht, 1, "4711").dgStamm.Visible)
    End Sub
End Class
