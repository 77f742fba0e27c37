''' <summary>
''' Defines a user control whose only button click handler is empty.
''' </summary>
Public Class uc_RG_Lookup_View

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

    End Sub
End Class
