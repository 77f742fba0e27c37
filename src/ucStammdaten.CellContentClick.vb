' Handles clicks and edits in the dgStamm grid, with behaviour chosen by the current m_Mode.
' Clicking a project name in the node-overview or project-data modes stores the project in
' PMMain's shared fields, replaces the control's contents with a ucBaubeschreibung and raises
' EvLoadTree. When the record is closed (m_abgeschlossen) or permission is missing, clicks can
' only open document files. Otherwise the delete and edit columns remove or change records through
' Dblayer or direct SQL and then reload the grid with Loaddaten, and cell edits enable the save
' and close buttons.
Imports ISH
Imports ISH.BLL.Documents
Imports System.Data.SqlClient
Imports System.Windows.Controls.TextBox
Imports System.Windows.Forms.ComboBox
Imports Microsoft.VisualBasic


Partial Public Class ucStammdaten
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' One click runs three stages in order: project navigation, the read-only exit, then delete,
    ''' edit or document handling; any exception is reported through LogHandler instead of being
    ''' propagated.
    ''' </summary>
    Friend Sub dgStamm_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgStamm.CellContentClick
        Try
            ' And/AndAlso bind tighter than Or/OrElse, so this reads as (node-overview level 0, 1
            ' or 2 AndAlso column colProjektname) OrElse (Projektdaten And column colName).
            If (m_Mode = PMMain.ModeEnum.KnotenuebersichtNodeLevel1 OrElse m_Mode = PMMain.ModeEnum.KnotenuebersichtNodeLevel0 OrElse m_Mode = PMMain.ModeEnum.KnotenuebersichtNodeLevel2) AndAlso dgStamm.Columns(e.ColumnIndex).Name = "colProjektname" OrElse m_Mode = PMMain.ModeEnum.Projektdaten And dgStamm.Columns(e.ColumnIndex).Name = "colName" Then
                If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                    Panel2.Controls.Clear()
                    Dim projektID As Object = dgStamm.Rows(e.RowIndex).Cells("colAutoId").Value
                    Dim rkvID As String = dgStamm.Rows(e.RowIndex).Cells("colRKVID").Value

                    If m_Mode = PMMain.ModeEnum.Projektdaten Then
                        ' Projektdaten grids show the name in colName and node overviews in
                        ' colProjektname; both take the number from colProjektnr and write it to
                        ' PMMain's shared fields.
                        PMMain.p_Projektname = dgStamm.Rows(e.RowIndex).Cells("colName").Value
                        PMMain.p_Projektnummer = dgStamm.Rows(e.RowIndex).Cells("colProjektnr").Value
                    Else
                        PMMain.p_Projektname = dgStamm.Rows(e.RowIndex).Cells("colProjektname").Value
                        PMMain.p_Projektnummer = dgStamm.Rows(e.RowIndex).Cells("colProjektnr").Value
                    End If


                    Dim baubeschreibung As New ucBaubeschreibung(m_datasource, rkvID, projektID)
                    ' Clearing Me.Controls removes the grid and every other child, so the
                    ' description control fills the whole user control before the tree is told to
                    ' reload.
                    Me.Controls.Clear()
                    Me.Controls.Add(baubeschreibung)
                    baubeschreibung.Dock = DockStyle.Fill
                    RaiseEvent EvLoadTree(Me, Nothing)
                ElseIf m_Mode = PMMain.ModeEnum.Projektdaten AndAlso e.RowIndex >= 0 Then
                    Panel2.Controls.Clear()
                    Dim projektID As Object = dgStamm.Rows(e.RowIndex).Cells("colAutoId").Value
                    Dim rkvID As String = dgStamm.Rows(e.RowIndex).Cells("colRKVID").Value
                    PMMain.p_Projektname = dgStamm.Rows(e.RowIndex).Cells("colName").Value

                    PMMain.p_Projektnummer = dgStamm.Rows(e.RowIndex).Cells("colProjektnr").Value

                    Dim baubeschreibung As New ucBaubeschreibung(m_datasource, rkvID, projektID)
                    Me.Controls.Clear()
                    Me.Controls.Add(baubeschreibung)
                    baubeschreibung.Dock = DockStyle.Fill
                    RaiseEvent EvLoadTree(Me, Nothing)
                End If
            End If

            ' A closed record or missing permission makes the grid read-only: the only action left
            ' is opening a document file in Dokumente mode, and Return skips all delete and edit
            ' handling below.
            If m_abgeschlossen OrElse m_keineBerechtigung Then
                If m_Mode = PMMain.ModeEnum.Dokumente Then
                    If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                        Dim row As DataGridViewRow = dgStamm.Rows(e.RowIndex)
                        ' The path is assembled as colPath\colLabel.colExt, e.g. Docs, Plan and
                        ' pdf give Docs\Plan.pdf, and the file is started through its shell file
                        ' association.
                        Dim path As String = row.Cells("colPath").Value & "\" & row.Cells("colLabel").Value & "." & row.Cells("colExt").Value
                        If IO.File.Exists(path) Then
                            Dim p As New Process()
                            p.StartInfo = New ProcessStartInfo(path)

                            ' A failed start is reported as the file having no associated program;
                            ' the process object is disposed in either case.
                            Try
                                p.Start()
                            Catch ex As Exception
                                MsgBox("Dokument ist mit keinem Programm verknüpft!", MsgBoxStyle.Exclamation, "Dokument öffnen...")
                            End Try
                            p.Dispose()
                        Else
                            MsgBox("Dokument wurde nicht gefunden!" & vbNewLine & path, MsgBoxStyle.Exclamation, "Dokument öffnen...")
                        End If
                    End If
                End If
                Return
            End If

            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then

                ' A DBNull id leaves autoid at 0, and that value is passed to the delete and edit
                ' calls.
                Dim autoid As Integer = 0
                If Not IsDBNull(dgStamm.Rows(e.RowIndex).Cells("colAutoId").Value) Then
                    autoid = dgStamm.Rows(e.RowIndex).Cells("colAutoId").Value
                End If
                Dim neuLaden As Boolean = False
                If (dgStamm.Columns(e.ColumnIndex).Name = "colDelete") Then

                    ' Nothing below runs and the grid is not reloaded unless the user answers Yes.
                    If MsgBox("Wollen Sie den Eintrag wirklich entfernen? ", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        If m_Mode = PMMain.ModeEnum.Indexverwaltung Then
                            Dblayer.DeleteIndex(m_datasource, autoid)
                            setzenVonJahrMonat()
                        ElseIf m_Mode = PMMain.ModeEnum.IndexGrunddaten Then
                            Dblayer.DeleteIndexGrunddaten(m_datasource, autoid)

                            Dblayer.UpdateIndexGrunddatenFaktor(m_datasource, 1)
                        ElseIf m_Mode = PMMain.ModeEnum.Kategorien Then

                            ' Lookup rows pointing at the category through pautoid are deleted
                            ' first, then the category itself, so no lookup entry refers to a
                            ' removed category; autoid is an Integer, so the concatenated SQL
                            ' holds only a number.
                            Dim sqlLookup As String = "delete from t_baup_lookup where pautoid=" & autoid

                            m_datasource.ExcecuteNonQuery(sqlLookup)
                            Dim sql As String = "delete from t_baup_kategorien where autoid=" & autoid
                            m_datasource.ExcecuteNonQuery(sql)

                            ' tbJahr is reused to show the next free priority for a new category.
                            tbJahr.Text = Dblayer.GetNextPrioritaet(m_datasource, "T_BAUP_KATEGORIEN")

                        ElseIf m_Mode = PMMain.ModeEnum.NichtZugewieseneProjekte Then
                        ElseIf m_Mode = PMMain.ModeEnum.Bezugsgroessen Then
                            ' With no project selected (m_projektID = 0), the reference size
                            ' itself is deleted by its colLookupId with the flag True, and tbJahr
                            ' gets the next lookup priority. Inside a project, only that project's
                            ' value is deleted, using colAutoId as lookup id and colProjektAutoId
                            ' as project, and rows without a project id are skipped.
                            If m_projektID = 0 Then
                                Dim lookup As Integer = dgStamm.Rows(e.RowIndex).Cells("colLookupId").Value

                                Dblayer.DeleteBezugsgroesseWert(m_datasource, lookup, m_projektID, True)
                                tbJahr.Text = Dblayer.GetNextPrioritaet(m_datasource, "T_BAUP_LOOKUP")
                            Else
                                If Not IsDBNull(dgStamm.Rows(e.RowIndex).Cells("colProjektAutoId").Value) Then
                                    Dim projektID As Integer = dgStamm.Rows(e.RowIndex).Cells("colProjektAutoId").Value
                                    Dim lookup As Integer = dgStamm.Rows(e.RowIndex).Cells("colAutoId").Value

                                    Dblayer.DeleteBezugsgroesseWert(m_datasource, lookup, projektID, False)
                                    Loaddaten("")
                                End If
                            End If

                        ElseIf m_Mode = PMMain.ModeEnum.Plandaten Then
                            Dblayer.DeletePlandaten(m_datasource, autoid)
                            ' Clears the Plandaten input boxes so that none of them still shows
                            ' values of the deleted row.
                            tbTextbox1.Text = ""
                            tbTextbox2.Text = ""
                            tbTextbox3.Text = ""

                        ElseIf m_Mode = PMMain.ModeEnum.Referatsleitung Then
                            ' In Referatsleitung mode colAutoId holds the assignment id.
                            Dim zuweisung As Integer = dgStamm.Rows(e.RowIndex).Cells("colAutoId").Value
                            Dblayer.DeleteReferatsleitungZuw(m_datasource, zuweisung)
                            Loaddaten("")
                        End If
                        ' Set for every mode once deletion is confirmed, so the grid is reloaded
                        ' below.
                        neuLaden = True
                    End If

                ElseIf dgStamm.Columns(e.ColumnIndex).Name = "colEdit" Then

                    ' The row's lookup type and texts prefill the modal FLookup dialog; the grid
                    ' reloads after the dialog closes, whether or not anything was changed.
                    Dim LookupTypId As String = dgStamm.Rows(e.RowIndex).Cells("colLookupTypId").Value
                    Dim Kurztext As String = dgStamm.Rows(e.RowIndex).Cells("colKurztext").Value
                    Dim Langtext As String = dgStamm.Rows(e.RowIndex).Cells("colLangtext").Value
                    Dim frm As New FLookup(m_datasource, autoid, LookupTypId, Kurztext, Langtext)
                    frm.StartPosition = FormStartPosition.CenterParent
                    frm.ShowDialog()
                    neuLaden = True
                ElseIf m_Mode = PMMain.ModeEnum.Dokumente Then

                    If dgStamm.Columns(e.ColumnIndex).Name = "colBezeichnung" Then
                        ' Here the document is opened by its colDocID through DocumentHelper,
                        ' rather than by building a file path as in the read-only branch.
                        Dim proc As Process = DocumentHelper.OpenDocument(dgStamm.Rows(e.RowIndex).Cells("colDocID").Value, m_datasource)
                        If Not proc Is Nothing Then
                            ' The opened program runs on its own; only the handle is released.
                            proc.Dispose()
                        End If
                    End If
                End If
                If neuLaden Then
                    Loaddaten("")
                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(ucStammdaten), "Fehler " & ex.Message, ex)
        End Try

    End Sub

    Private Sub dgStamm_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgStamm.CellValueChanged
        Try
            ' Read-only grids never enable saving; otherwise any cell change enables cmdSave and
            ' cmdClose, and errors in this handler are swallowed.
            If m_keineBerechtigung OrElse m_abgeschlossen Then
                Return
            End If

            cmdSave.Enabled = True
            cmdClose.Enabled = True
        Catch ex As Exception

        End Try
    End Sub

End Class
