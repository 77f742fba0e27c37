Public Class IndexTests

    <Fact>
    Public Sub Indexverwaltung_AddsTypedIndexForNextPeriod()
        Dim ds = NewDatabase("insert into T_BAUP_INDEX (jahr, monat, baukostenindex) values (2025, 12, 110)")
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Indexverwaltung)
        Assert.Equal("1", uc.tbMonat.Text)
        Assert.Equal(2026D, uc.tbJahr.Value)
        uc.tbTextbox1.Text = "112.5"
        uc.cmdAdd.PerformClick()
        Dim rows = Table(ds, "select baukostenindex from T_BAUP_INDEX where jahr=2026 and monat=1").Rows
        Assert.Equal(112.5, CDbl(rows(0)(0)))
        Assert.Equal(2, uc.dgStamm.Rows.Count)
        Assert.Equal("2", uc.tbMonat.Text)
    End Sub
End Class
