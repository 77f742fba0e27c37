' Shows a selectable grid of users whose Status is '10' and lets the operator pick one, with an
' optional text filter over the rows. The constructor builds the grid columns and loads the data.
' FillList turns the filter text into a DataView row filter and rebinds the grid. The filter box
' keeps a placeholder text from resources, which the handlers swap in and out and never filter on.
' The chosen Id is left in m_UserID after the form closes.
Imports ISH.BLL
Imports System.Text.RegularExpressions
Imports ISH.XMLStructure
Public Class UserAuswahl
    Private m_ds As ISHDataSource
    Private m_dt As DataTable
    ''' <summary>
    ''' Stays -1 unless a row's selection link was clicked; cmdKeineAuswahl sets it back to -1.
    ''' </summary>
    Public m_UserID As Integer = -1

    Public Sub New(ByVal ds As ISHDataSource)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_ds = ds
        ' Automatic columns are off, so only the columns added in LoadStruktur appear. The names
        ' colUserID and colAuswahl used by the click handler come from there.
        dgUser.AutoGenerateColumns = False

        ' The columns must exist before LoadDG binds the table. Their strings UserID, Benutzer,
        ' Name and auswahl match the aliases in the query.
        LoadStruktur()
        LoadDG()

    End Sub

    Private Sub LoadStruktur()
        Try
            FMCommon.AddTextboxColumnToDG(dgUser, "colUserID", "UserID", "UserID", 10, 150, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddTextboxColumnToDG(dgUser, "colUser", "User", "Benutzer", 10, 150, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            dgUser.Columns("colUser").MinimumWidth = 80
            FMCommon.AddTextboxColumnToDG(dgUser, "colName", "Name", "Name", 10, 50, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            FMCommon.AddLinkColumnToDG(dgUser, "colAuswahl", "Auswahl", "auswahl", 80, DataGridViewAutoSizeColumnsMode.None, True, True)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub LoadDG()
        Try
            Dim strSQL As String = "select Id As UserID, [User] As Benutzer, Name, 'Auswahl' as auswahl from ixUser Where Status = '10' order by UserID"

            m_dt = m_ds.RunQuery(strSQL)
            dgUser.DataSource = m_dt

            ' Called with no filter, FillList rebinds the full table and sets the count label.
            FillList()

        Catch ex As Exception
            ISH.LogHandler.LogError(GetType(UserAuswahl), "Fehler beim Laden der Tabelle", ex)
        End Try
    End Sub

    Private Sub FillList(Optional ByVal Filter As String = "", _
      Optional ByVal CompareLike As Boolean = True)
        Dim filterText As String
        Try
            'CompareLike true damit nicht Exact
            filterText = ""

            'Filtern
            If Filter <> String.Empty AndAlso Filter <> My.Resources.strFilterBox Then
                ' Doubling apostrophes stops a quote in the text from ending the string literal
                ' inside the filter expression.
                Dim filterValue As String = Filter.Replace("'", "''")
                For Each dc As DataColumn In m_dt.Columns
                    If dc.DataType.FullName = GetType(String).FullName Then
                        If CompareLike Then
                            ' Example: filter "ab" on string column Name adds "Name Like '*ab*' OR
                            ' ", so a row matches if any text column contains the text.
                            filterText = filterText & dc.ColumnName & " Like '*" & filterValue & "*' OR "
                        Else
                            filterText = filterText & dc.ColumnName & "='" & filterValue & "' OR "
                        End If
                    Else
                        ' Non-text columns are only compared when the whole filter is numeric.
                        ' DateTime columns are skipped.
                        If IsNumeric(Filter) Then
                            If dc.DataType IsNot GetType(DateTime) Then
                                Dim txNo As String = Filter.Replace(",", ".")

                                txNo = txNo.TrimEnd(".")
                                txNo = txNo.TrimStart(".")

                                ' A clause is added when at most one dot remains, e.g. "3,5"
                                ' becomes "3.5" and "12" stays "12".
                                If CharCount(txNo, ".") <= 1 Then
                                    filterText = filterText & dc.ColumnName & "=" & txNo & " OR "
                                End If
                            End If
                        End If
                    End If
                Next
                ' Drops the trailing "OR " left by the last clause.
                filterText = filterText.Substring(0, filterText.Length - 3)
            End If


            If filterText <> String.Empty AndAlso Not m_dt Is Nothing Then
                Dim dv As New DataView(m_dt, _
                                       filterText, _
                                       "", _
                                       DataViewRowState.CurrentRows)

                lblFilter.Text = "Anzahl: " & dv.Count
                dgUser.DataSource = dv

            ElseIf filterText = String.Empty Or Filter = My.Resources.strFilterBox Then
                dgUser.DataSource = m_dt
                lblFilter.Text = "Anzahl: " & m_dt.Rows.Count
            Else
                lblFilter.Text = "keine Daten gefunden!"
            End If


        Catch ex As Exception
            MsgBox("Fehler in der Funktion FillList: " & ex.Message)
        End Try
    End Sub

    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub dgUser_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgUser.CellContentClick

        Try
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                If dgUser.Columns.Item(e.ColumnIndex).Name = "colAuswahl" Then
                    'Aktuellen Benutzer aus Liste übernehmen
                    m_UserID = CInt(dgUser.Rows.Item(e.RowIndex).Cells("colUserID").Value)
                    Me.Close()
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtFilter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFilter.TextChanged
        ' Each keystroke refilters. The placeholder text itself is ignored.
        If txtFilter.Text <> My.Resources.strFilterBox Then
            txtFilter.ForeColor = Color.Black
            FillList(txtFilter.Text)
        End If
    End Sub

    Private Sub txtFilter_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFilter.Enter
        If txtFilter.Text = My.Resources.strFilterBox Then
            txtFilter.ForeColor = Color.Gray
            txtFilter.SelectionStart = 1
            txtFilter.SelectionLength = 0
            ' Clearing the placeholder fires TextChanged with an empty string, which restores the
            ' full list.
            txtFilter.Text = ""
        Else
            txtFilter.ForeColor = IIf(txtFilter.Text.Length > 0, Color.Black, Color.Gray)
        End If
    End Sub

    Private Sub txtFilter_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFilter.Leave
        txtFilter.ForeColor = Color.Gray
        txtFilter.BackColor = Color.White

        ' Putting the placeholder back fires TextChanged, but that handler skips it.
        If txtFilter.Text.Length = 0 Then txtFilter.Text = My.Resources.strFilterBox
    End Sub

    Private Sub picFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picFilter.Click
        FillList(txtFilter.Text)
    End Sub

    ''' <summary>
    ''' Counts how often the one-character Match occurs in Str. Example: "1.2.3" gives 2, so
    ''' FillList adds no clause. An empty Str falls through and returns the Integer default 0.
    ''' </summary>
    Private Function CharCount(ByVal Str As String, _
                               ByVal Match As String) As Integer
        Dim i As Integer, iCount As Integer
        If Str <> String.Empty Then

            iCount = 0

            For i = 0 To Str.Length - 1
                If Str.Substring(i, 1) = Match Then
                    iCount += 1
                End If
            Next

            Return iCount
        End If
    End Function

    Private Sub cmdKeineAuswahl_Click(sender As System.Object, e As System.EventArgs) Handles cmdKeineAuswahl.Click
        m_UserID = -1
        Me.Close()
    End Sub
End Class
