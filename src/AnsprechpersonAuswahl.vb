' Shows contact persons with their company names in a grid and returns the ID of the one the user
' picks. The constructor first defines the grid columns, then runs the query and shows the full
' table. Typing in the filter box rebuilds a DataView row filter over the loaded table. Clicking
' the link column stores the row's ID in m_AnspID and closes the form, while the no-selection
' button stores -1; the caller reads m_AnspID after the form closes.
Imports System.ComponentModel
Imports ISH.XMLStructure
Imports ISH.BLL

Public Class AnsprechpersonAuswahl

#Region " --- Variables --- "
    Dim m_ds As ISHDataSource
    Dim m_dt As DataTable

#End Region

#Region " --- Public Properties --- "

#End Region

#Region " --- Public Variables --- "
    ''' <summary>
    ''' Holds -1 until a row's link is clicked, and is set back to -1 by cmdKeineAuswahl, so callers
    ''' can treat -1 as no choice.
    ''' </summary>
    Public m_AnspID As Integer = -1

#End Region

#Region " --- Sub & Function --- "
    Sub New(ds As ISH.XMLStructure.ISHDataSource)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        m_ds = ds
        ' Without this the grid would add one column per query column, beside the columns defined
        ' in LoadStruktur.
        Me.dgAnsp.AutoGenerateColumns = False

        ' The columns must exist before LoadDG binds the table, so the two calls keep this order.
        LoadStruktur()
        LoadDG()
    End Sub
    Private Sub LoadStruktur()
        Try

            FMCommon.AddTextboxColumnToDG(dgAnsp, "colAnspID", "AnspID", "AutoID", 10, 150,
                                        DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft, Nothing)

            FMCommon.AddTextboxColumnToDG(dgAnsp, "colFirmenID", "FirmenID", "FirmenID", 10, 150,
                                          DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft, Nothing)

            FMCommon.AddTextboxColumnToDG(dgAnsp, "colFirma", "Firma", "firma", 10, 180,
                                        DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)

            FMCommon.AddTextboxColumnToDG(dgAnsp, "colAnsprechperson", "Ansprechperson", "Ansprechperson", 80, 80,
                                          DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)

            FMCommon.AddLinkColumnToDG(dgAnsp, "colAuswahl", "Auswahl", "auswahl", 80, DataGridViewAutoSizeColumnsMode.None, True, True)

        Catch ex As Exception
            MsgBox("Fehler beim Laden der Struktur" & vbCrLf & ex.Message)
        End Try
    End Sub
    Private Sub LoadDG()
        Try
            ' The constant 'Auswahl' column gives each row the text for the link column bound to
            ' "auswahl". The left join keeps contacts without a matching company, whose firma is
            ' then null.
            Dim sql As String = "Select ansp.AutoID, ansp.FirmenID, firma.firma, ansp.Ansprechperson, 'Auswahl' As auswahl From T_FIRMENVERWALTUNG_ANSPRECHPARTNER ansp
                                    left join T_FIRMENVERWALTUNG firma on ansp.FirmenID = firma.AutoId"

            m_dt = m_ds.RunQuery(sql)
            dgAnsp.DataSource = m_dt
            ' With no filter argument this shows the whole table and its row count.
            FillList()
        Catch ex As Exception
            ISH.LogHandler.LogError(GetType(UserAuswahl), "Fehler beim Laden der Tabelle", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a DataView RowFilter that ORs one clause per column. With CompareLike, "Meier" gives
    ''' "col Like '*Meier*'" on each string column, and a quote is doubled ("O'Neil" becomes
    ''' "O''Neil") so it stays inside the literal.
    ''' </summary>
    Private Sub FillList(Optional ByVal Filter As String = "", Optional CompareLike As Boolean = True)
        Dim selection As String
        Try
            selection = ""
            ' An empty filter or the placeholder text leaves selection empty, so the full table is
            ' shown below.
            If Filter <> String.Empty AndAlso Filter <> My.Resources.strFilterBox Then
                For Each col As DataColumn In m_dt.Columns
                    If col.DataType.FullName = GetType(String).FullName Then
                        If CompareLike Then
                            selection &= col.ColumnName & " Like '*" & Filter.Replace("'", "''") & "*' OR "
                        Else
                            selection &= col.ColumnName & "='" & Filter.Replace("'", "''") & "' OR "
                        End If
                    ElseIf IsNumeric(Filter) AndAlso col.DataType IsNot GetType(Date) Then
                        ' Commas become dots and outer dots are trimmed. An equality clause is
                        ' added when at most one dot remains: "3,5" becomes "3.5" and adds
                        ' "col=3.5", "8" adds "col=8".
                        Dim strValue = Filter.Replace(",", ".").TrimEnd(".").TrimStart(".")
                        ' A value such as "1.2.3" keeps two dots and adds no clause.
                        If CharCount(strValue, ".") <= 1 Then
                            selection &= col.ColumnName & "=" & strValue & " OR "
                        End If
                    End If
                Next
                ' Every clause ends in " OR ". Cutting the last three characters removes "OR " and
                ' leaves one trailing space, which the filter ignores.
                selection = selection.Substring(0, selection.Length - 3)
            End If

            If selection <> String.Empty AndAlso m_dt IsNot Nothing Then
                Dim dv As New DataView(m_dt, selection, "", DataViewRowState.CurrentRows)
                lblFilter.Text = "Anzahl: " & dv.Count
                dgAnsp.DataSource = dv
            ElseIf selection = String.Empty Or Filter = My.Resources.strFilterBox Then
                dgAnsp.DataSource = m_dt
                lblFilter.Text = "Anzahl: " & m_dt.Rows.Count
            Else
                lblFilter.Text = "keine Daten gefunden!"
            End If
        Catch ex As Exception
            MsgBox("Fehler in der Funktion FillList" & vbCrLf & ex.Message)
        End Try
    End Sub
#End Region

#Region " --- User Eingabe --- "

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub


#End Region

#Region " --- Frontend Events --- "
    Private Sub dgAnsp_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgAnsp.CellContentClick
        Try
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                If dgAnsp.Columns(e.ColumnIndex).Name = "colAuswahl" Then
                    ' The ID is read from the grid cell rather than from m_dt, so it stays correct
                    ' while a filtered DataView is bound.
                    m_AnspID = CInt(dgAnsp.Rows(e.RowIndex).Cells("colAnspID").Value)
                    Me.Close()
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtFilter_TextChanged(sender As Object, e As EventArgs) Handles txtFilter.TextChanged
        ' When Leave restores the placeholder, this event still fires but skips filtering, so the
        ' placeholder is never used as a search term.
        If txtFilter.Text <> My.Resources.strFilterBox Then
            txtFilter.ForeColor = Color.Black
            FillList(txtFilter.Text)
        End If
    End Sub

    Private Sub txtFilter_Enter(sender As Object, e As EventArgs) Handles txtFilter.Enter
        If txtFilter.Text = My.Resources.strFilterBox Then
            txtFilter.ForeColor = Color.Gray
            txtFilter.SelectionStart = 1
            txtFilter.SelectionLength = 0
            ' Clearing the text raises TextChanged, which calls FillList with an empty filter and
            ' shows all rows.
            txtFilter.Text = ""
        Else
            txtFilter.ForeColor = IIf(txtFilter.Text.Length > 0, Color.Black, Color.Gray)
        End If
    End Sub

    Private Sub txtFilter_Leave(sender As Object, e As EventArgs) Handles txtFilter.Leave
        txtFilter.ForeColor = Color.Gray
        txtFilter.BackColor = Color.White
        If txtFilter.Text.Length = 0 Then
            ' Putting the placeholder back on an empty box lets FillList recognise it and show all
            ' rows.
            txtFilter.Text = My.Resources.strFilterBox
        End If
    End Sub

    Private Sub picFilter_Click(sender As Object, e As EventArgs) Handles picFilter.Click
        FillList(txtFilter.Text)
    End Sub
    ''' <summary>
    ''' Counts how often the one-character Match occurs in Str. For an empty string no Return runs,
    ''' so the function yields the Integer default 0.
    ''' </summary>
    Private Function CharCount(Str As String, Match As String) As Integer
        If Str <> String.Empty Then
            Dim counter As Integer = 0
            For i As Integer = 0 To Str.Length - 1
                If Str.Substring(i, 1) = Match Then
                    counter += 1
                End If
            Next
            Return counter
        End If
    End Function

#End Region

    Private Sub cmdKeineAuswahl_Click(sender As Object, e As EventArgs) Handles cmdKeineAuswahl.Click
        m_AnspID = -1
        Me.Close()
    End Sub
End Class
