Imports ISH.XMLStructure

''' <summary>
''' The base data of one project, shown in place of the overview when its name is clicked: one row
''' per field of the project's row.
''' </summary>
Public Class ucBaubeschreibung
    Inherits UserControl

    Friend ReadOnly lbUeberschrift As New Label With {.Dock = DockStyle.Top, .Height = 40, .Font = New Font("Arial", 14.25!)}
    Friend ReadOnly dgDaten As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
        .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill, .BackgroundColor = Color.White}

    Public Sub New(ds As ISHDataSource, rkvID As String, id As Object)
        lbUeberschrift.Text = "Projekt " & PMMain.p_Projektnummer & " " & PMMain.p_Projektname & " (" & rkvID & ")"
        dgDaten.Columns.Add("colFeld", "Feld")
        dgDaten.Columns.Add("colWert", "Wert")
        Dim dt As DataTable = Dblayer.GetProjektBasisdatenByAutoId(ds, CInt(id))
        If dt.Rows.Count > 0 Then
            For Each col As DataColumn In dt.Columns
                dgDaten.Rows.Add(col.ColumnName, dt.Rows(0)(col).ToString)
            Next
        End If
        Controls.Add(dgDaten)
        Controls.Add(lbUeberschrift)
    End Sub
End Class
