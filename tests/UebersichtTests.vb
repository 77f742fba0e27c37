Imports System.Drawing

Public Class UebersichtTests

    ''' <summary>
    ''' Seed with three projects. The end date '00000000' is expected to show as an empty cell. Plan
    ''' status is complete for project 1 only. Project 1's plan-data holder equals the User.PNR
    ''' value that NewDatabase sets.
    ''' </summary>
    Private Const Projekte As String = "insert into T_BAUP_PROJEKTDATEN (autoid, projektnr, projektname, rkv_id, projektbeginn, projektende, status, plandaten_vollstaendig, plandaten_bestand) values " &
        "(1, 'P-100', 'Neubau Schule', '4711', '20240301', '00000000', 10, 1, '0012345'), (2, 'P-200', 'Sanierung Amt', '4712', '20230115', '20251231', 100, 0, null)," &
        "(3, 'P-300', 'Anbau Halle', '4713', '20220510', '20231130', 10, 0, null)"

    <Fact>
    Public Sub Projektdaten_ShowsEachProjectOnceAndOpensItsBaseData()
        Dim ds = NewDatabase(Projekte)
        Dim nodes = Global.Host.Program.GetNodeTable(ds)
        ' Duplicates the first node row, so the grid must still list each project once: three
        ' rows, not four.
        nodes.ImportRow(nodes.Rows(0))
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Projektdaten, nodes:=nodes)
        Assert.Equal(3, uc.dgStamm.Rows.Count)
        ' A click with row index -1 is a header click: it must do nothing and show no message box.
        uc.dgStamm_CellContentClick(uc.dgStamm, New DataGridViewCellEventArgs(uc.dgStamm.Columns("colName").Index, -1))
        Assert.Empty(Messages)
        ' Clicking a name opens that project. The project's name and number go into PMMain, and a
        ' ucBaubeschreibung is added to the control. Its heading reads "number name (rkv_id)".
        ClickCell(uc.dgStamm, "colName", 1)
        Assert.Equal("Sanierung Amt", PMMain.p_Projektname)
        Assert.Equal("P-200", PMMain.p_Projektnummer)
        Dim view = uc.Controls.OfType(Of ucBaubeschreibung).Single
        Assert.Contains("P-200 Sanierung Amt (4712)", view.lbUeberschrift.Text)
        ' The detail grid shows the stored end date as the raw yyyyMMdd text, not reformatted.
        Assert.Contains(view.dgDaten.Rows.Cast(Of DataGridViewRow), Function(r) r.Cells(1).Value.ToString = "20251231")
    End Sub

    <Fact>
    Public Sub Knotenuebersicht_ShowsStatusColoursAndDates()
        Dim ds = NewDatabase(Projekte)
        ' All three node-level modes must give the same rows, colours and dates.
        For Each mode In {PMMain.ModeEnum.KnotenuebersichtNodeLevel0, PMMain.ModeEnum.KnotenuebersichtNodeLevel1, PMMain.ModeEnum.KnotenuebersichtNodeLevel2}
            Dim uc = Stammdaten(ds, mode, nodes:=Global.Host.Program.GetNodeTable(ds))
            Assert.Equal(3, uc.dgStamm.Rows.Count)
            ' Format runs the grid's own CellFormatting handler, so these colours and texts are
            ' what the user would see painted. With the de-DE culture from NewDatabase, '20240301'
            ' shows as 01.03.2024.
            Assert.Equal(Color.Green, Format(uc.dgStamm, "colPlandaten", 0).CellStyle.BackColor)
            Assert.Equal(Color.Red, Format(uc.dgStamm, "colPlandaten", 1).CellStyle.BackColor)
            Assert.Equal(Color.Green, Format(uc.dgStamm, "colPlandatenBestand", 0).CellStyle.BackColor)
            Assert.Equal(Color.Red, Format(uc.dgStamm, "colStatusSortierung", 1).CellStyle.BackColor)
            Assert.Equal("01.03.2024", Format(uc.dgStamm, "colDatumBeginn", 0).Value)
            Assert.Equal("", Format(uc.dgStamm, "colDatumEnde", 0).Value)
            Assert.Equal("", Format(uc.dgStamm, "colDatumEnde", 1).Value)
            Assert.Equal("30.11.2023", Format(uc.dgStamm, "colDatumEnde", 2).Value)
        Next
    End Sub

    <Fact>
    Public Sub FilterBox_FiltersRowsAndKeepsTextForNextView()
        Dim ds = NewDatabase(Projekte)
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.KnotenuebersichtNodeLevel0, nodes:=Global.Host.Program.GetNodeTable(ds))
        ' Setting the text filters at once here. The search text is also stored in
        ' PMMain.pSuchparameter, which NewDatabase clears before each test.
        uc.txtFilter.Text = "Amt"
        Assert.Equal(1, uc.dgStamm.Rows.Count)
        Assert.Equal("Anzahl: 1", uc.lbFilter.Text)
        Assert.Equal("Amt", PMMain.pSuchparameter)
        uc.txtFilter.Text = "Halle"
        ' PictureBox has no PerformClick, so its protected OnClick is raised through reflection.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(uc.picFilter, {EventArgs.Empty})
        Assert.Equal(1, uc.dgStamm.Rows.Count)
        Assert.Equal("P-300", uc.dgStamm.Rows(0).Cells("colProjektnr").Value)

        ' A new view of the same mode takes the stored search text, so the filter carries over
        ' between views.
        Dim naechste = Stammdaten(ds, PMMain.ModeEnum.KnotenuebersichtNodeLevel0, nodes:=Global.Host.Program.GetNodeTable(ds))
        Assert.Equal("Halle", naechste.txtFilter.Text)
    End Sub

    <Fact>
    Public Sub FilterBox_FiltersAfterPauseAndRefusesSpecialCharacters()
        Dim ds = NewDatabase("insert into T_BAUP_INDEX (jahr, monat, baukostenindex) values (2024, 1, 100), (2025, 1, 103)")
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Indexverwaltung)
        uc.txtFilter.Text = "2025"
        Assert.Equal(1, uc.dgStamm.Rows.Count)
        ' Queued before the action, because the warning box is modal. The answering timer only
        ' runs while its message loop pumps.
        Answer(MessageBox(DialogResult.OK))
        uc.txtFilter.Text = "20<"
        ' The key press starts the delayed check. The loop then pumps messages for up to 2 s until
        ' the warning box has been answered and its text recorded.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(uc.txtFilter, {New KeyEventArgs(Keys.OemBackslash)})
        Dim ende = Now.AddSeconds(2)
        While Messages.Count = 0 AndAlso Now < ende
            Application.DoEvents()
        End While
        Assert.Equal({"Das Feld Suchfeld enthält unzulässige Sonderzeichen."}, Messages)
    End Sub
End Class
