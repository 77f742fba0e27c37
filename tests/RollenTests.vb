''' <summary>
''' Checks how the role level and the second SetRole argument lock ucStammdaten screens. Gesperrt
''' counts a screen as locked only when cmdAdd is disabled and the grid is read-only. Project 1
''' lists '0012345' among its fmsbearbeiter and project 2 does not, which the level-600 test relies
''' on.
''' </summary>
Public Class RollenTests

    ''' <summary>
    ''' fmsbearbeiter holds PNRs separated by semicolons.
    ''' </summary>
    Private Const Projekt As String = "insert into T_BAUP_PROJEKTDATEN (autoid, projektnr, projektname, rkv_id, fmsbearbeiter) values (1, 'P-100', 'Schule', '4711', '0099999;0012345')," &
        "(2, 'P-200', 'Amt', '4712', '0099999');" &
        "insert into T_BAUP_KATEGORIEN (prioritaet, kurztext, langtext, beschreibung) values (2, 'BA', 'Bauart', 'x')"

    Private Shared Function Gesperrt(uc As ucStammdaten) As Boolean
        Return Not uc.cmdAdd.Enabled AndAlso uc.dgStamm.ReadOnly
    End Function

    <Fact>
    Public Sub Admin_WritesAndSeesIndexDocuments_WithoutWriteEverythingLocked()
        Dim ds = NewDatabase(Projekt)
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Indexverwaltung)
        Assert.True(uc.llDokumente.Visible)
        Assert.False(Gesperrt(uc))
        ' Under the default role the delete cell of row 1 formats to no image.
        Assert.Null(Format(Stammdaten(ds, PMMain.ModeEnum.Kategorien).dgStamm, "colDelete", 1).Value)
        SetRole(100, False)
        uc = Stammdaten(ds, PMMain.ModeEnum.Kategorien)
        Assert.True(Gesperrt(uc))
        Assert.False(uc.llDokumente.Visible)
        ' With SetRole(100, False) the edit and delete cells show bitmaps and llDokumente is
        ' hidden.
        Assert.IsType(Of Drawing.Bitmap)(Format(uc.dgStamm, "colEdit", 1).Value)
        Assert.IsType(Of Drawing.Bitmap)(Format(uc.dgStamm, "colDelete", 1).Value)
    End Sub

    <Fact>
    Public Sub GroupLevel500_IsReadOnly()
        Dim ds = NewDatabase(Projekt)
        SetRole(500, False)
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Plandaten, 1, "4711")
        ' Level 500 is read-only when the second argument is False and writable when it is True.
        Assert.True(Gesperrt(uc))
        Assert.False(uc.cmdAbschliessenBestand.Visible)
        SetRole(500, True)
        Assert.False(Gesperrt(Stammdaten(ds, PMMain.ModeEnum.Plandaten, 1, "4711")))
    End Sub

    <Fact>
    Public Sub GroupLevel600_WritesOnlyWhereUserWorksOnProject()
        Dim ds = NewDatabase(Projekt)
        SetRole(600, True)
        Dim eigenes = Stammdaten(ds, PMMain.ModeEnum.Bezugsgroessen, 1, "4711")
        Assert.False(eigenes.dgStamm.ReadOnly)
        ' The user is listed on project 1, so the grid is writable and completing is enabled; on
        ' project 2 both are locked, but the stock-plan button stays visible.
        Assert.True(eigenes.cmdAbschliessen.Enabled)
        Assert.Equal("Bezugsgrößen abschließen", eigenes.cmdAbschliessen.Text)
        Dim fremdes = Stammdaten(ds, PMMain.ModeEnum.Bezugsgroessen, 2, "4712")
        Assert.True(fremdes.dgStamm.ReadOnly)
        Assert.False(fremdes.cmdAbschliessen.Enabled)
        Assert.True(Stammdaten(ds, PMMain.ModeEnum.Plandaten, 2, "4712").cmdAbschliessenBestand.Visible)
    End Sub

    <Fact>
    Public Sub GroupLevel700To900_NeverWrite()
        Dim ds = NewDatabase(Projekt)
        For Each level In {700, 800, 900}
            SetRole(level, True)
            Dim uc = Stammdaten(ds, PMMain.ModeEnum.Plandaten, 1, "4711")
            Assert.True(Gesperrt(uc))
            Assert.False(uc.cmdAbschliessen.Enabled)
            SetRole(level, False)
            ' Levels 700, 800 and 900 lock Plandaten even with True and lock Bezugsgroessen with
            ' False.
            Assert.True(Gesperrt(Stammdaten(ds, PMMain.ModeEnum.Bezugsgroessen, 1, "4711")))
        Next
    End Sub

    <Fact>
    Public Sub FailedPermissionSetup_IsReportedAndLocks()
        Dim ds = NewDatabase(Projekt & ";update T_BAUP_PROJEKTDATEN set veranw_pnr='12345678X'")
        SetRole(700, True)
        Answer(MessageBox(DialogResult.OK))
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Plandaten, 1, "4711")
        ' A veranw_pnr that the permission check cannot handle gives exactly one error message and
        ' leaves the screen locked.
        Assert.StartsWith("Fehler beim Prüfen der Berechtigung. ", Messages.Single)
        Assert.True(Gesperrt(uc))
    End Sub
End Class
