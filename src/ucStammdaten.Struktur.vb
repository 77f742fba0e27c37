' Builds the column layouts of the shared grid dgStamm for five views: a project overview,
' documents, plan data, a node overview and an assignment list. Each method adds its columns in a
' fixed order through the column helpers, then calls DataGridViewServiceProvider.Register on the
' grid once all of them are in place. None of these methods clears existing columns itself, so
' each adds to whatever dgStamm already holds. An exception while building a layout is caught
' inside the method and shown in a critical message box with the exception text, after which the
' method returns normally.
Imports ISH.RKVView.CommonUIControls.Tools

Partial Class ucStammdaten
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Project overview layout: number, linked project name, start and end dates, actual costs and
    ''' four completeness fields, then status, free-count, id and rkv_id columns that pass False as
    ''' the second boolean flag where the first eight columns pass True.
    ''' </summary>
    Private Sub LoadStrukturProjektuebersicht()
        Try
            AddTextboxColumnToDG(dgStamm, "colProjektnr", "Projektnummer", "projektnr", 250, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            dgAddLinkColumn(dgStamm, "colName", "Projektname", "projektname", 250, DataGridViewAutoSizeColumnsMode.Fill, True, True)
            AddTextboxColumnToDG(dgStamm, "colDatumBeginn", "Projektbeginn", "Projektbeginn", 100, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgStamm, "colDatumEnde", "Projektende", "Projektende", 100, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            ' The cost column is the only one in this layout aligned MiddleRight; every other
            ' column here is MiddleLeft.
            AddTextboxColumnToDG(dgStamm, "coltatKosten", "tatsächliche Kosten ", "tatsaechlichekostenges", 100, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleRight)

            AddTextboxColumnToDG(dgStamm, "colPlandatenBestand", "B. Plan vorh.", "plandaten_bestand", 100, 60, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgStamm, "colPlandaten", "P. Plan vorh.", "plandaten_vollstaendig", 100, 60, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgStamm, "colBezugsgroessen", "Bezug. vorh.", "bezugsgroessen_vollstaendig", 100, 60, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgStamm, "colBauleiter", "Bauleiter vorh.", "bauleiter_vollstaendig", 100, 60, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            ' colStatus and colStatusSortierung share the header text "Status " but read different
            ' fields, cnttabg and sortierungStatus, and differ in the second flag, False versus
            ' True.
            AddTextboxColumnToDG(dgStamm, "colStatus", "Status ", "cnttabg", 100, 60, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgStamm, "colStatusSortierung", "Status ", "sortierungStatus", 100, 60, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgStamm, "colcntFrei", "cntfrei ", "cntfrei", 100, 40, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgStamm, "colAutoId", "autoid", "autoid", 100, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgStamm, "colCnt", "Cnt", "cnt", 100, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgStamm, "colRKVID", "rkvid", "rkv_id", 100, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)

            ' Reached only when every column call above has succeeded; if one throws, the Catch
            ' skips registration and the columns added before the failure remain on the grid.
            DataGridViewServiceProvider.Register(dgStamm)

        Catch ex As Exception
            ' The error is reported to the user and not rethrown, so the caller cannot tell that
            ' the layout is incomplete.
            MsgBox("Fehler beim Aufbau der Struktur der Daten. " & ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Document layout: a Fill-sized link column for the description, file number and four date
    ''' columns, then helper columns for category id, path, extension, name, label and DocID.
    ''' </summary>
    Private Sub LoadStrukturDokumente()

        Try
            dgAddLinkColumn(dgStamm, "colBezeichnung", "Bezeichnung", "bezeichnung", 250, DataGridViewAutoSizeColumnsMode.Fill, True, True)
            AddTextboxColumnToDG(dgStamm, "colAZ", "AZ", "az", 100, 50, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgStamm, "colDatumVertrag", "Datum", "datum_vertrag", 80, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgStamm, "colDatumBeginn", "Datum Beginn", "datum_beginn", 80, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgStamm, "colDatumEnde", "Datum Ende", "datum_ende", 80, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgStamm, "colDatumErinnerung", "Datum Erinnerung", "datum_erinnerung", 80, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)

            ' Unlike the other layouts, colAutoId here is filled from the field categoryid rather
            ' than autoid.
            AddTextboxColumnToDG(dgStamm, "colAutoId", "autoid", "categoryid", 100, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)

            ' Path, ext, name and label all use width 10 and pass False as the second flag,
            ' matching the helper columns of the other layouts.
            AddTextboxColumnToDG(dgStamm, "colPath", "Path", "Path", 100, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgStamm, "colExt", "ext", "ext", 100, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            ' colName here is a plain text column; in the project overview the same column name is
            ' used for a link column.
            AddTextboxColumnToDG(dgStamm, "colName", "name", "name", 100, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgStamm, "colLabel", "label", "label", 100, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            ' DocID is the only column in this method that passes False for both boolean flags.
            AddTextboxColumnToDG(dgStamm, "colDocID", "DocID", "DocID", 100, 10, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.MiddleLeft)

            DataGridViewServiceProvider.Register(dgStamm)

        Catch ex As Exception
            MsgBox("Fehler beim Aufbau der Struktur der Daten. " & ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Plan data layout: a date column built by AddDatumColumnToDG, which takes one width value
    ''' instead of two, then description, remark and project id, a delete column and the row id.
    ''' </summary>
    Private Sub LoadStrukturPlandaten()

        Try

            ' Datum, Bezeichnung and Bemerkung pass False as the first flag, while ProjektID and
            ' autoid below pass True, the value used by nearly every column in the other layouts.
            AddDatumColumnToDG(dgStamm, "colDatum", "Datum", "Datum", 100, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            ' Bezeichnung takes the Fill mode, so it is the column that absorbs the remaining grid
            ' width; Bemerkung stays at its fixed 250.
            AddTextboxColumnToDG(dgStamm, "colBezeichnung", "Bezeichnung", "bezeichnung", 250, 250, DataGridViewAutoSizeColumnsMode.Fill, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgStamm, "colBemerkung", "Bemerkung", "bemerkung", 250, 250, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgStamm, "colProjekt", "ProjektID", "ProjektID", 10, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)

            ' The delete column is placed after the four data columns and before colAutoId, the
            ' same order used in the assignment layout.
            dgAddDeleteColumn(dgStamm)
            AddTextboxColumnToDG(dgStamm, "colAutoId", "autoid", "autoid", 100, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)

            DataGridViewServiceProvider.Register(dgStamm)

        Catch ex As Exception
            MsgBox("Fehler beim Aufbau der Struktur der Daten. " & ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Node overview layout, built from the same fields as the project overview with a few
    ''' differences: header "Projektnr." at width 80, link column named colProjektname, lower-case
    ''' date fields projektbeginn and projektende, and cost column named colKosten.
    ''' </summary>
    Private Sub LoadStrukturKnotenuebersicht()
        Try

            AddTextboxColumnToDG(dgStamm, "colProjektnr", "Projektnr.", "projektnr", 250, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            dgAddLinkColumn(dgStamm, "colProjektname", "Projektname", "projektname", 250, DataGridViewAutoSizeColumnsMode.Fill, True, True)
            AddTextboxColumnToDG(dgStamm, "colDatumBeginn", "Projektbeginn", "projektbeginn", 100, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgStamm, "colDatumEnde", "Projektende", "projektende", 100, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgStamm, "colKosten", "tatsächliche Kosten ", "tatsaechlichekostenges", 100, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleRight)

            AddTextboxColumnToDG(dgStamm, "colPlandatenBestand", "B. Plan vorh.", "plandaten_bestand", 100, 60, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgStamm, "colPlandaten", "P. Plan vorh.", "plandaten_vollstaendig", 100, 60, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgStamm, "colBezugsgroessen", "Bezug. vorh.", "bezugsgroessen_vollstaendig", 100, 60, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            ' The header "Beschreibung vorh." is shown over the field bauleiter_vollstaendig at
            ' width 90, where the project overview labels the same field "Bauleiter vorh." at
            ' width 60.
            AddTextboxColumnToDG(dgStamm, "colBauleiter", "Beschreibung vorh.", "bauleiter_vollstaendig", 100, 90, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgStamm, "colStatus", "Status ", "cnttabg", 100, 60, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgStamm, "colStatusSortierung", "Status ", "sortierungStatus", 100, 60, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgStamm, "colcntFrei", "cntfrei ", "cntfrei", 100, 40, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgStamm, "colAutoId", "autoid", "autoid", 100, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)

            ' colCnt here is 60 wide, against 10 in the project overview.
            AddTextboxColumnToDG(dgStamm, "colCnt", "cnt ", "cnt", 100, 60, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgStamm, "colRKVID", "rkv_id", "rkv_id", 100, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)

            DataGridViewServiceProvider.Register(dgStamm)

        Catch ex As Exception
            MsgBox("Fehler beim Aufbau der Struktur der Daten. " & ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub
    ''' <summary>
    ''' Assignment layout: a single Fill-sized text column for identbauleiter, followed by a delete
    ''' column and the autoid and rkv_id columns.
    ''' </summary>
    Private Sub LoadStrukturReferatsleitung()
        Try
            AddTextboxColumnToDG(dgStamm, "colZuweisung", "Zugewiesene", "identbauleiter", 250, 260, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft)

            ' As in the plan data layout, the delete column sits between the data column and the
            ' id columns.
            dgAddDeleteColumn(dgStamm)
            AddTextboxColumnToDG(dgStamm, "colAutoId", "autoid", "autoid", 100, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgStamm, "colRKVID", "rkv_id", "rkv_id", 100, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)

            ' Registration again follows the last column, so a failure in any call above skips it
            ' and leaves the partly built grid in place.
            DataGridViewServiceProvider.Register(dgStamm)
        Catch ex As Exception
            MsgBox("Fehler beim Aufbau der Struktur der Daten. " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

End Class
