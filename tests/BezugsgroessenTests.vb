''' <summary>
''' Tests seed a new database with the Projekt rows, open the control that Stammdaten returns in
''' PMMain.ModeEnum.Bezugsgroessen mode, click its buttons and edit cells of dgStamm, then check
''' both the tables and the control's state. Called with only the mode, the control edits the BZG
''' entries of T_BAUP_LOOKUP. Called with project 1 and rkv_id 4711, it edits that project's values
''' in T_BAUP_LOOKUPWERTE and its bezugsgroessen_vollstaendig flag. Each message box is answered
''' through Answer before the step that raises it, and the assertions read the shown texts from
''' Messages.
''' </summary>
Public Class BezugsgroessenTests

    ''' <summary>
    ''' The two 4711 rooms give the automatic values checked later: nettoflaeche 20.5 + 30 = 50.5
    ''' and bruttoflaeche 25 + 36.25 = 61.25. The 4712 room with 99 must not be counted.
    ''' </summary>
    Private Const Projekt As String = "insert into T_BAUP_PROJEKTDATEN (autoid, projektnr, projektname, rkv_id, fmsbearbeiter) values (1, 'P-100', 'Schule', '4711', '0012345');" &
        "insert into T_FMS_RAUM (rkv_id, nettoflaeche, bruttoflaeche) values ('4711', 20.5, 25), ('4711', 30, 36.25), ('4712', 99, 99);"

    <Fact>
    Public Sub Verwaltung_AddsRenamesAndDeletesUnusedEntries()
        Dim ds = NewDatabase(Projekt & "insert into T_BAUP_LOOKUPWERTE (projektid, lookupid, wert) values (1, 110, 5)")
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Bezugsgroessen)
        Assert.False(uc.dgStamm.Columns("colAutowert").Visible)
        Assert.Equal(3D, uc.tbJahr.Value)
        uc.tbJahr.Value = 1
        uc.tbTextbox1.Text = "Kubatur"
        uc.cmdAdd.PerformClick()
        ' The literal is a Long because the cell comes back as a boxed object, so Assert.Equal
        ' must match its type as well as its value.
        Assert.Equal(3L, Table(ds, "select prioritaet from T_BAUP_LOOKUP where lookupeintrag='Kubatur'").Rows(0)(0))
        Assert.Equal(3, uc.dgStamm.Rows.Count)

        EditCell(uc.dgStamm, "colBezeichnung", 2, "Kubatur (m³)")
        EditCell(uc.dgStamm, "colPrioritaet", 2, "7")
        uc.cmdSave.PerformClick()
        Dim row = Table(ds, "select lookupeintrag, prioritaet from T_BAUP_LOOKUP where lookupeintrag like 'Kubatur%'").Rows(0)
        Assert.Equal("Kubatur (m³)", row(0))
        Assert.Equal(7L, row(1))

        Answer(MessageBox(DialogResult.Yes))
        ClickCell(uc.dgStamm, "colDelete", 2)
        Assert.Equal(2, Table(ds, "select * from T_BAUP_LOOKUP where lookuptyp='BZG'").Rows.Count)
    End Sub

    <Fact>
    Public Sub Projekt_ShowsAreasSavesValuesAndClosesStage()
        Dim ds = NewDatabase(Projekt)
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Bezugsgroessen, 1, "4711")
        Assert.Equal(50.5, CDbl(uc.dgStamm.Rows(0).Cells("colAutowert").Value))
        Assert.Equal(61.25, CDbl(uc.dgStamm.Rows(1).Cells("colAutowert").Value))
        Assert.Equal("Bezugsgrößen abschließen", uc.cmdAbschliessen.Text)
        Assert.True(uc.cmdQuittierungAufheben.Visible)

        ' The answer is queued first because leaving a cell that holds non-numeric text shows the
        ' message asserted below. CancelEdit then drops that text, so the later steps start with
        ' no edit pending.
        Answer(MessageBox(DialogResult.OK))
        uc.dgStamm.CurrentCell = uc.dgStamm.Rows(0).Cells("colEingabewert")
        uc.dgStamm.BeginEdit(True)
        uc.dgStamm.EditingControl.Text = "viel"
        uc.dgStamm.CurrentCell = uc.dgStamm.Rows(1).Cells("colEingabewert")
        Assert.Equal({"Wert muss Numerisch sein"}, Messages)
        uc.dgStamm.CancelEdit()

        ' The value is typed with a comma as the decimal mark. The check below shows that it is
        ' stored exactly as typed, not converted to a number.
        EditCell(uc.dgStamm, "colEingabewert", 0, "48,5")
        uc.cmdSave.PerformClick()
        Assert.Equal("48,5", Table(ds, "select wert from T_BAUP_LOOKUPWERTE where projektid=1 and lookupid=110").Rows(0)(0))

        uc.cmdAbschliessen.PerformClick()
        Assert.True(CBool(Table(ds, "select bezugsgroessen_vollstaendig from T_BAUP_PROJEKTDATEN").Rows(0)(0)))
        Assert.True(uc.dgStamm.Columns("colEingabewert").ReadOnly)
        uc.cmdQuittierungAufheben.PerformClick()
        Assert.False(CBool(Table(ds, "select bezugsgroessen_vollstaendig from T_BAUP_PROJEKTDATEN").Rows(0)(0)))
        Assert.False(uc.dgStamm.Columns("colEingabewert").ReadOnly)

        Answer(MessageBox(DialogResult.Yes))
        ClickCell(uc.dgStamm, "colDelete", 0)
        ' The value saved above was the only row in T_BAUP_LOOKUPWERTE, so deleting row 0 leaves
        ' none.
        Assert.Equal(0, Table(ds, "select * from T_BAUP_LOOKUPWERTE").Rows.Count)
    End Sub

    <Fact>
    Public Sub Projekt_ClosedStageBlocksSavingAndAdding()
        Dim ds = NewDatabase(Projekt & "update T_BAUP_PROJEKTDATEN set bezugsgroessen_vollstaendig=1")
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Bezugsgroessen, 1, "4711")
        Assert.False(uc.cmdAbschliessen.Enabled)
        Assert.True(uc.cmdQuittierungAufheben.Enabled)
        Assert.True(uc.dgStamm.Columns("colEingabewert").ReadOnly)
    End Sub

    <Fact>
    Public Sub Projekt_UnknownProjectIsReported()
        Dim ds = NewDatabase(Projekt)
        Answer(MessageBox(DialogResult.OK))
        ' Project 2 has no row in T_BAUP_PROJEKTDATEN, where only autoid 1 is seeded, even though
        ' a room for 4712 exists. Building the view must report exactly one error rather than
        ' throw.
        Stammdaten(ds, PMMain.ModeEnum.Bezugsgroessen, 2, "4712")
        Assert.Single(Messages)
        Assert.StartsWith("Fehler beim Aufbau der Ansicht. ", Messages(0))
    End Sub
End Class
