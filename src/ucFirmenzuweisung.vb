' A user control that lists the companies assigned to one project and the contact persons of
' whichever company the user clicks. The constructor stores the data source and project ID, builds
' the columns of both grids, then binds the assignments. Clicking a company row loads its contacts
' by the row's company ID. Clicking the delete column deletes the assignment by its autoid after a
' confirmation. The add button inserts a new assignment chosen in a dialog, and both changes
' reload the list; errors are shown through LogHandler and never rethrown.
Imports ISH
Imports ISH.XMLStructure
Public Class ucFirmenzuweisung
    Dim m_ds As ISHDataSource
    Dim m_ProjektID As Integer
    Public Sub New(ds As ISHDataSource, ProjektID As Integer)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        dgZuweisungen.AutoGenerateColumns = False
        dgAnsprechpartner.AutoGenerateColumns = False
        m_ds = ds
        m_ProjektID = ProjektID
        ' The columns must exist before Loaddaten binds the table, because rows are matched to
        ' columns through the data property names given here.
        LoadStruktur()
        LoadStrukturAnsprechpartner()
        Loaddaten()
    End Sub
    Private Sub LoadStruktur()
        ' The click handlers look up colAutoid and colFirmenID by name, so these column names must
        ' not change.
        ISH.BLL.FMCommon.AddTextboxColumnToDG(dgZuweisungen, "colAutoid", "autoid", "autoid", 10, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
        ISH.BLL.FMCommon.AddTextboxColumnToDG(dgZuweisungen, "colFirma", "Firmenname", "firmenname", 10, 180, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
        ISH.BLL.FMCommon.AddTextboxColumnToDG(dgZuweisungen, "colFirmenID", "FirmenId", "firmenId", 10, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
        ' Both click handlers recognise the delete column by the name colDelete.
        ISH.BLL.FMCommon.AddDeleteColumnToDG(dgZuweisungen)
    End Sub
    Private Sub LoadStrukturAnsprechpartner()
        Try
            ISH.BLL.FMCommon.AddTextboxColumnToDG(dgAnsprechpartner, "colAnsprechperson", "Ansprechperson", "Ansprechperson", 10, 140, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            ISH.BLL.FMCommon.AddTextboxColumnToDG(dgAnsprechpartner, "colFunktion", "Funktion", "Funktion", 10, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            ISH.BLL.FMCommon.AddTextboxColumnToDG(dgAnsprechpartner, "colEmail", "Email", "Email", 10, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            ISH.BLL.FMCommon.AddTextboxColumnToDG(dgAnsprechpartner, "colTel", "Telefon", "Telefon", 10, 70, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            ISH.BLL.FMCommon.AddTextboxColumnToDG(dgAnsprechpartner, "colMobil", "Mobil", "Mobil", 10, 70, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            ISH.BLL.FMCommon.AddTextboxColumnToDG(dgAnsprechpartner, "colFax", "Fax", "Fax", 10, 70, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            ISH.BLL.FMCommon.AddTextboxColumnToDG(dgAnsprechpartner, "colAnmerkung", "Anmerkung", "Anmerkung", 10, 170, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)

        Catch ex As Exception
            LogHandler.ShowError(GetType(ucFirmenzuweisung), " " & ex.Message, ex)
        End Try

    End Sub

    Private Sub Loaddaten()
        Try
            ' Each call replaces the whole DataSource, so the grid always shows the current
            ' database state after an insert or delete.
            Dim dt As DataTable = Dblayer.GetZugewFirmenByProjektID(m_ds, m_ProjektID)
            dgZuweisungen.DataSource = dt
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucFirmenzuweisung), "Fehler beim Laden der Daten " & ex.Message, ex)
        End Try

    End Sub

    Private Sub LoadDatenAnsprechpartner(FirmenID As Integer)
        Try

            ' Called with the company ID of the clicked row; the previous contact list is
            ' replaced, not merged.
            dgAnsprechpartner.DataSource = ISH.BLL.FMFirmen.GetAnsprechpartnerByFirmenID(m_ds, FirmenID)
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucFirmenzuweisung), " " & ex.Message, ex)
        End Try
    End Sub

    Private Sub dgZuweisungen_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgZuweisungen.CellContentClick
        Try
            ' Header clicks have index -1 and carry no row data, so they are ignored.
            If e.RowIndex < 0 Then Exit Sub
            If e.ColumnIndex < 0 Then Exit Sub
            If dgZuweisungen.Columns(e.ColumnIndex).Name = "colDelete" Then
                If MsgBox("Wollen Sie die Zuweisung wirklich löschen? ", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' CLng fails on an empty or DBNull cell, and the catch below then shows the
                    ' error instead of deleting anything.
                    Dim sqlst As String = "delete from t_baup_firmenzuw where autoid=" & CLng(dgZuweisungen.Rows(e.RowIndex).Cells("colAutoid").Value)
                    m_ds.ExcecuteNonQuery(sqlst)
                    Loaddaten()
                End If
                ' Returning here stops a click on the delete column from also loading contacts.
                Exit Sub
            Else
                ' The cell value is converted implicitly to the Integer parameter of
                ' LoadDatenAnsprechpartner.
                LoadDatenAnsprechpartner(dgZuweisungen.Rows(e.RowIndex).Cells("colFirmenID").Value)
            End If

        Catch ex As Exception
            LogHandler.ShowError(GetType(ucFirmenzuweisung), "Fehler " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' A click on cell content raises both this event and CellContentClick, so contacts are also
    ''' loaded for clicks outside the content of a cell.
    ''' </summary>
    Private Sub dgZuweisungen_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgZuweisungen.CellClick
        Try
            If e.RowIndex < 0 Then Exit Sub
            If e.ColumnIndex < 0 Then Exit Sub
            If dgZuweisungen.Columns(e.ColumnIndex).Name = "colDelete" Then Exit Sub
            LoadDatenAnsprechpartner(dgZuweisungen.Rows(e.RowIndex).Cells("colFirmenID").Value)
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucFirmenzuweisung), "Fehler " & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdZuweisung_Click(sender As Object, e As EventArgs) Handles cmdZuweisung.Click
        Try
            Dim frmAuswahl As New ISH.BLL.FDocFirmenAuswahl(m_ds)
            frmAuswahl.StartPosition = FormStartPosition.CenterParent
            frmAuswahl.ShowDialog()
            ' Only a company ID of 0 or more leads to an insert; a value of -1 or lower adds
            ' nothing.
            If frmAuswahl.pFirmenID > -1 Then
                Dim sqlst As String = "insert into t_baup_firmenzuw(firmenid,projektid,chuid,chdat) values " & vbCrLf
                ' The row records the current user's ID and the database server's time from
                ' getdate(), not the client's clock.
                sqlst += " (" & frmAuswahl.pFirmenID & "," & m_ProjektID & "," & LROOESecurityProvider.CurrentUser.ID & ",getdate())"
                m_ds.ExcecuteNonQuery(sqlst)
                Loaddaten()
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is released here
            ' explicitly.
            frmAuswahl.Dispose()
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucFirmenzuweisung), "Fehler beim Zuweisen " & ex.Message, ex)
        End Try
    End Sub
End Class
