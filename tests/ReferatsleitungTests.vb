''' <summary>
''' Drives the Referatsleitung screen through the person selector: adding a head, assigning staff
''' and deleting both, with assignments deleted alongside their head. It also checks the fixed text
''' of the Projektsabwicklung screen. Pick answers each selector dialog by checking list items by
''' their shown text.
''' </summary>
Public Class ReferatsleitungTests

    ''' <summary>Checks the persons named in the person selector and closes it with OK.</summary>
    Private Shared Function Pick(ParamArray names() As String) As Func(Of Form, DialogResult)
        Return Function(dialog)
                   ' Single throws unless the dialog holds exactly one CheckedListBox; names that
                   ' match no item are skipped without error.
                   Dim list = dialog.Controls.OfType(Of CheckedListBox).Single
                   For i As Integer = 0 To list.Items.Count - 1
                       If names.Contains(list.GetItemText(list.Items(i))) Then list.SetItemChecked(i, True)
                   Next
                   Return DialogResult.OK
               End Function
    End Function

    <Fact>
    Public Sub Referatsleitung_AddsHeadAssignsStaffAndDeletes()
        Dim ds = NewDatabase("insert into t_fms_person values ('0000001', 'Bauer Berta'), ('0000002', 'Cerny Carl'), ('0000003', 'Dorn Dora')")
        Dim uc = Stammdaten(ds, PMMain.ModeEnum.Referatsleitung)
        Assert.True(uc.cmdAddReferatsleiter.Visible)
        Answer(Pick("Bauer Berta"))
        uc.cmdAddReferatsleiter.PerformClick()
        Assert.Equal("0000001", Table(ds, "select ReferatsleiterPNR from T_BAUP_REFERATSLEITER").Rows(0)(0))
        ' The head is stored by PNR and shown by name.
        Assert.Equal("Bauer Berta", uc.cbKostenLhUh.Text)

        Answer(Pick("Cerny Carl", "Dorn Dora"))
        uc.cmdAdd.PerformClick()
        Assert.Equal({"Cerny Carl", "Dorn Dora"}, uc.dgStamm.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("colZuweisung").Value))
        Answer(MessageBox(DialogResult.Yes))
        ClickCell(uc.dgStamm, "colDelete", 0)
        ' Deleting grid row 0 removes the first assignment, leaving only '0000003'.
        Assert.Equal({"0000003"}, Table(ds, "select pnr from T_BAUP_REFERATSLEITER_ZUW").Rows.Cast(Of DataRow).Select(Function(r) r(0)))

        Answer(MessageBox(DialogResult.Yes))
        uc.cmdDelReferatsleiter.PerformClick()
        Assert.Equal(0, Table(ds, "select * from T_BAUP_REFERATSLEITER").Rows.Count)
        ' Deleting the head also removes every staff assignment.
        Assert.Equal(0, Table(ds, "select * from T_BAUP_REFERATSLEITER_ZUW").Rows.Count)
    End Sub

    <Fact>
    Public Sub Projektsabwicklung_ShowsItsText()
        Dim uc = Stammdaten(NewDatabase(), PMMain.ModeEnum.Projektsabwicklung)
        Assert.True(uc.lbAusgabetext.Visible)
        Assert.StartsWith("In diesem Menüpunkt werden über ein gesondertes Recht", uc.lbAusgabetext.Text)
    End Sub
End Class
