' Edits the lookup entries of one lookup type under one parent id. The rows are fetched through
' Dblayer into a DataTable bound to the grid, and edits stay in that table until they are saved or
' discarded. A cell change outside the delete column enables Save and Discard, and while Save is
' enabled the close button only warns. Saving writes each modified row, adding inserts the textbox
' value and reloads, and the delete button column removes a row by its autoid and reloads.
Imports ISH.XMLStructure
Public Class FLookup

    Private m_ds As ISHDataSource
    Private m_ParentID As Integer
    Private m_Lookuptyp As String
    Private m_kurztext, m_langtext As String
    Private m_dt As DataTable


    ''' <summary>
    ''' Stores the parent id and lookup type that scope every load, insert and save; the two texts
    ''' only feed the caption. With AutoGenerateColumns off, the grid shows only the columns added
    ''' in LoadStruktur, not one per DataTable column.
    ''' </summary>
    Sub New(ByVal ds As ISHDataSource, AutoId As Integer, LookupTyp As String, Kurztext As String, Langtext As String)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        m_ds = ds
        m_ParentID = AutoId
        m_Lookuptyp = LookupTyp
        m_kurztext = Kurztext
        m_langtext = Langtext
        dglookup.AutoGenerateColumns = False
        cmdClose.Visible = True
    End Sub
    Private Sub FLookup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            Label1.Text = "Lookup bearbeiten: " & m_kurztext & " / " & m_langtext

            ' Columns are built before the data is bound, so the bound rows fill the predefined
            ' columns.
            LoadStruktur()

            LoadDaten()
            ' The form starts unchanged; only a later cell edit enables these buttons.
            cmdSave.Enabled = False
            cmdVerwerfen.Enabled = False

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The delete and formatting handlers look up colAnzahl, colAutoID and colDelete by name, so
    ''' renaming these columns breaks them.
    ''' </summary>
    Private Sub LoadStruktur()
        Try

            PMMain.AddTextboxColumnToDG(dglookup, "coltype", "Type",
                                                    "type", 10, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "",
                                                    DataGridViewContentAlignment.MiddleLeft)

            PMMain.AddTextboxColumnToDG(dglookup, "colBezeichnung", "Bezeichnung",
                                                    "short", 100, 150, DataGridViewAutoSizeColumnsMode.Fill, False, True, "",
                                                    DataGridViewContentAlignment.MiddleLeft)

            PMMain.AddTextboxColumnToDG(dglookup, "colLong", "long",
                                                    "long", 10, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "",
                                                    DataGridViewContentAlignment.MiddleLeft)

            PMMain.AddTextboxColumnToDG(dglookup, "colAnzahl", "anzahl",
                                                  "cnt", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, False, "",
                                                  DataGridViewContentAlignment.MiddleLeft)

            PMMain.dgAddDeleteColumn(dglookup)

            PMMain.AddTextboxColumnToDG(dglookup, "colAutoID", "autoid",
                                                    "autoid", 10, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "",
                                                    DataGridViewContentAlignment.MiddleLeft)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub LoadDaten()
        Try
            ' Replaces m_dt, so any unsaved edit is lost whenever a reload follows an add or a
            ' delete.
            m_dt = Dblayer.GetLookupdaten(m_ds, m_ParentID, m_Lookuptyp)
            dglookup.DataSource = m_dt

        Catch ex As Exception
            MsgBox("Fehler beim Laden " & ex.Message)
        End Try
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        If cmdSave.Enabled Then
            MsgBox("Daten wurden noch nicht gespeichert.", MsgBoxStyle.Information)
        Else
            Me.Close()
        End If

    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            Dim r As DataRow
            For Each r In m_dt.Rows
                ' Only modified rows are written, because inserts and deletes go straight to the
                ' database and then reload.
                If r.RowState = DataRowState.Modified Then
                    ' Passes the row with its current values together with the short text it had
                    ' before editing. For example, renaming "A" to "B" sends the row holding "B"
                    ' along with "A".
                    Dblayer.UpdateLookup(m_ds, r, CStr(r("short", DataRowVersion.Original)))
                    ' A stored row is accepted, so a later edit starts from the saved name.
                    r.AcceptChanges()
                End If

            Next
            ' These lines run only if every row was saved. If one save throws, the rows already
            ' saved stay accepted and the rest stay modified, and the buttons stay enabled so the
            ' save can be retried.
            cmdSave.Enabled = False
            cmdVerwerfen.Enabled = False
        Catch ex As Exception
            MsgBox("Fehler beim Speichern " & ex.Message)
        End Try
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Try
            ' Only the length is checked, so a value of spaces alone passes.
            If TextBox1.Text.Length > 0 Then
                Dblayer.InsertLookup(m_ds, m_Lookuptyp, TextBox1.Text, m_ParentID)
                LoadDaten()
                TextBox1.Text = ""
            Else
                MsgBox("Eingabefeld muss ausgefüllt werden. ", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            MsgBox("Fehler beim Hinzufügen " & ex.Message)
        End Try
    End Sub

    Private Sub cmdVerwerfen_Click(sender As Object, e As EventArgs) Handles cmdVerwerfen.Click
        ' Restores every row to the values it had at the last load or AcceptChanges.
        m_dt.RejectChanges()
        cmdSave.Enabled = False
        cmdVerwerfen.Enabled = False
    End Sub

    Private Sub dglookup_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dglookup.CellContentClick
        Try
            If dglookup.Columns(e.ColumnIndex).Name = "colDelete" Then
                If MsgBox("Wollen Sie den Eintrag wirklich löschen?", vbYesNo + vbQuestion) = vbYes Then
                    ' The row is identified by the autoid held in the grid's autoid column.
                    Dim AutoID As Integer = CInt(dglookup.Rows(e.RowIndex).Cells("colAutoID").Value)

                    Dim sql As String = "delete from t_baup_lookup where autoid=" & AutoID
                    m_ds.ExcecuteNonQuery(sql)
                    ' The reload runs only after a delete, so pending edits survive other clicks.
                    LoadDaten()
                End If
            End If


        Catch ex As Exception
            MsgBox("Fehler beim Löschen " & ex.Message)
        End Try
    End Sub

    Private Sub dglookup_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dglookup.CellValueChanged
        ' A change in the delete column is not a data edit and must not enable saving.
        If dglookup.Columns(e.ColumnIndex).Name <> "colDelete" Then
            cmdSave.Enabled = True
            cmdVerwerfen.Enabled = True
        End If

    End Sub

    Private Sub dglookup_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dglookup.CellFormatting
        Try
            If dglookup.Columns(e.ColumnIndex).Name = "colDelete" Then
                ' A count above zero replaces the delete column's image with a blank one. For
                ' example, a count of 3 shows the blank image, while a count of 0 keeps the
                ' default.
                If dglookup.Rows(e.RowIndex).Cells("colAnzahl").Value > 0 Then
                    e.Value = My.Resources.blank
                End If
            End If
        Catch ex As Exception
            MsgBox("Fehler " & ex.Message)
        End Try
    End Sub

    Private Sub dglookup_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dglookup.CellValidating
        Try
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                If dglookup.Columns(e.ColumnIndex).Name = "colBezeichnung" Then
                    ' Empty values are not blocked here. e.Cancel keeps the cell in edit mode
                    ' until its value passes the check.
                    If PMMain.ContainsSonderzeichen(CStr(e.FormattedValue), True) AndAlso e.FormattedValue <> String.Empty Then
                        e.Cancel = True
                        MsgBox("Spalte muss korrekt ausgefüllt werden.", MsgBoxStyle.Information)
                    End If
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

End Class
