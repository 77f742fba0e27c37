' Formats and checks the cells of the dgStamm grid according to the current m_Mode, and drives the
' year, month and text inputs above it. The CellFormatting handler changes only what each cell
' displays. It rounds numbers, joins lookup entries, and blanks delete and edit icons based on
' m_SecPolicy, m_abgeschlossen and m_projektID. It also computes cost percentages against total
' fields, colours rows by hierarchy depth, paints red or green flag cells and rewrites yyyyMMdd
' date strings. CellValidating rejects non-numeric or special-character input before it reaches
' the bound data. The text box handlers turn decimal points into commas, tbJahr_ValueChanged moves
' the year onto values held in m_jahr before loaddaten2 reloads, and setzenVonJahrMonat presets
' the period after the latest stored index.
Imports System.Windows
Imports Microsoft.Win32
Imports ISH.XMLStructure
Partial Public Class ucStammdaten
  Inherits System.Windows.Forms.UserControl

#Region "DataGrid"

  ''' <summary>
  ''' Runs for each cell as it is painted. It replaces e.Value and e.CellStyle for display only, so
  ''' the underlying row values stay unchanged and are read again by later checks such as colAnzahl.
  ''' </summary>
  Private Sub dgStamm_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgStamm.CellFormatting
    Try

      If dgStamm.Columns(e.ColumnIndex).Name = "colDurchschnitt" Then
        ' FormatNumber returns a string with three decimals in the current culture, so 2.5 shows
        ' as "2.500" or "2,500".
        e.Value = FormatNumber(e.Value, 3)
      End If

      ' Queries Dblayer for this row's lookup entries each time the cell is painted. The entries
      ' are joined with commas, so entries A and B give "A,B" once the trailing comma is trimmed,
      ' and no rows give an empty cell.
      If dgStamm.Columns(e.ColumnIndex).Name = "colinhalte" Then
        Dim lookuptypid As String = dgStamm.Rows(e.RowIndex).Cells("colLookupTypId").Value
        Dim autoid As Integer = dgStamm.Rows(e.RowIndex).Cells("colAutoId").Value
        Dim dt As DataTable = Dblayer.GetLookupeintraege(m_datasource, lookuptypid, autoid)
        Dim eintraege As String = ""
        For Each row As DataRow In dt.Rows()
          eintraege = eintraege & row("lookupeintrag").ToString & ","
        Next
        e.Value = eintraege.TrimEnd(","c)

      End If


      'Bezugsgroessen Übersicht
      If m_Mode = PMMain.ModeEnum.Bezugsgroessen Then
        'Löschen und Editierbutton
        If dgStamm.Columns(e.ColumnIndex).Name = "colDelete" OrElse dgStamm.Columns(e.ColumnIndex).Name = "colEdit" Then
          'Projektbezogen
          If m_projektID = 0 Then
            ' Without a project, the blank image hides the button on any row whose colAnzahl is
            ' above zero; rows at zero lose it only when writing is not allowed.
            If dgStamm.Rows(e.RowIndex).Cells("colAnzahl").Value > 0 Then
              e.Value = My.Resources.blank
            Else
              If Not m_SecPolicy.AllowWrite Then
                e.Value = My.Resources.blank
              End If
            End If
          Else
            ' Inside a project, the buttons are blanked when writing is not allowed or
            ' m_abgeschlossen is set. Group levels 700 and 900 are blanked regardless of those
            ' two.
            If Not m_SecPolicy.AllowWrite OrElse m_abgeschlossen Then
              e.Value = My.Resources.blank
            End If
            If m_SecPolicy.GroupLevel = 700 OrElse m_SecPolicy.GroupLevel = 900 Then
              e.Value = My.Resources.blank
            End If
          End If

        ElseIf dgStamm.Columns(e.ColumnIndex).Name = "colAutowert" OrElse dgStamm.Columns(e.ColumnIndex).Name = "colEingabewert" Then
          ' DBNull and non-numeric values are left untouched; numbers get two decimals.
          If Not (IsDBNull(e.Value)) AndAlso IsNumeric(e.Value) Then
            e.Value = FormatNumber(e.Value, 2)
          End If

        End If
      ElseIf m_Mode = PMMain.ModeEnum.Kostenuebersicht Then
        ' Every numeric cell is rounded to two decimals first; the percentage columns below then
        ' overwrite their own value.
        If IsNumeric(e.Value) Then
          e.Value = FormatNumber(e.Value, 2)
        End If


        'Ausrichtung Rechtsbündig
        If dgStamm.Columns(e.ColumnIndex).Name <> "colIdentifikation" Then
          e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If

        ' colUnterscheidung picks which set of totals the percentages are measured against. A
        ' value other than the six listed leaves the percentage cells with their formatted value.
        Dim unterscheidung As String = dgStamm.Rows(e.RowIndex).Cells("colUnterscheidung").Value
        Select Case unterscheidung
          Case "UH", "AlleUH"
            If dgStamm.Columns(e.ColumnIndex).Name = "colSchaetzkostenProzent" Then
              ' For example, Schaetzkosten 250 against a total of 1000 gives 25.
              e.Value = CellValueProzent(dgStamm, "colSchaetzkosten", e.RowIndex, m_SchaetzkUH)
            End If
            If dgStamm.Columns(e.ColumnIndex).Name = "colSachkostenProzent" Then
              e.Value = CellValueProzent(dgStamm, "colSachkosten", e.RowIndex, m_SachkUH)
            End If
            If dgStamm.Columns(e.ColumnIndex).Name = "colGesamtkostenProzent" Then
              e.Value = CellValueProzent(dgStamm, "colGesamtkosten", e.RowIndex, m_gesUH)
            End If

          Case "LH", "AlleLH"
            If dgStamm.Columns(e.ColumnIndex).Name = "colSchaetzkostenProzent" Then
              e.Value = CellValueProzent(dgStamm, "colSchaetzkosten", e.RowIndex, m_SchaetzkLH)
            End If
            If dgStamm.Columns(e.ColumnIndex).Name = "colSachkostenProzent" Then
              e.Value = CellValueProzent(dgStamm, "colSachkosten", e.RowIndex, m_SachkLH)
            End If
            If dgStamm.Columns(e.ColumnIndex).Name = "colGesamtkostenProzent" Then
              e.Value = CellValueProzent(dgStamm, "colGesamtkosten", e.RowIndex, m_gesLH)
            End If

          Case "Ges", "AlleGes"
            If dgStamm.Columns(e.ColumnIndex).Name = "colSchaetzkostenProzent" Then
              e.Value = CellValueProzent(dgStamm, "colSchaetzkosten", e.RowIndex, m_SchaetzkGes)
            End If
            If dgStamm.Columns(e.ColumnIndex).Name = "colSachkostenProzent" Then
              e.Value = CellValueProzent(dgStamm, "colSachkosten", e.RowIndex, m_SachkGes)
            End If
            If dgStamm.Columns(e.ColumnIndex).Name = "colGesamtkostenProzent" Then
              e.Value = CellValueProzent(dgStamm, "colGesamtkosten", e.RowIndex, m_gesGes)
            End If
        End Select

        'hintergrundfarbigkeit
        Dim anzahlPunkt As Integer = CStr(dgStamm.Rows(e.RowIndex).Cells("colIdentifitkation").Value).Split("."c).Length - 1
        ' anzahlPunkt starts as the number of dots in the identification, so "1.2.3" gives 2. For
        ' these row kinds the depth comes from colLaenge instead: 0→1, 1→0, 5→1, 10→2, 17→3. Any
        ' other length keeps the dot count.
        If unterscheidung = "Ges" OrElse unterscheidung = "AlleLH" OrElse unterscheidung = "AlleUH" OrElse unterscheidung = "AlleGes" Then
          Dim rowlength As Integer = dgStamm.Rows(e.RowIndex).Cells("colLaenge").Value
          If rowlength = 0 Then
            anzahlPunkt = 1
          ElseIf rowlength = 1 Then
            anzahlPunkt = 0
          ElseIf rowlength = 5 Then
            anzahlPunkt = 1
          ElseIf rowlength = 10 Then
            anzahlPunkt = 2
          ElseIf rowlength = 17 Then
            anzahlPunkt = 3
          End If
        End If

        ' Depths 0 to 3 each get their own background colour; any other depth keeps the default
        ' style.
        If anzahlPunkt = 1 Then
          e.CellStyle.BackColor = ColorTranslator.FromHtml("#f0f008")
        ElseIf anzahlPunkt = 2 Then
          e.CellStyle.BackColor = ColorTranslator.FromHtml("#fefeb8")
        ElseIf anzahlPunkt = 3 Then
          e.CellStyle.BackColor = ColorTranslator.FromHtml("#9accee")
        ElseIf anzahlPunkt = 0 Then
          e.CellStyle.BackColor = ColorTranslator.FromHtml("#fbc36e")
        End If

      ElseIf m_Mode = PMMain.ModeEnum.Plandaten Then
        ' The delete icon starts blank and is restored only for group levels 100 or 500, with
        ' write rights, on a project that is not closed.
        If dgStamm.Columns(e.ColumnIndex).Name = "colDelete" Then
          e.Value = My.Resources.blank
          'Abagebryter untersuchen wenn nicht abgeschlossen, planung, plantextur .... 
          If (m_SecPolicy.GroupLevel = 100 OrElse m_SecPolicy.GroupLevel = 500) AndAlso (m_SecPolicy.AllowWrite AndAlso Not m_abgeschlossen) Then
            e.Value = My.Resources.i_del
          End If
        End If
      ElseIf m_Mode = PMMain.ModeEnum.Kategorien Then
        If dgStamm.Columns(e.ColumnIndex).Name = "colDelete" Then
          ' A row whose colAnzahl is above zero loses its delete icon. Without write rights, both
          ' delete and edit are blanked as well.
          If dgStamm.Rows(e.RowIndex).Cells("colAnzahl").Value > 0 Then
            e.Value = My.Resources.blank
          End If
        End If

        If dgStamm.Columns(e.ColumnIndex).Name = "colDelete" OrElse dgStamm.Columns(e.ColumnIndex).Name = "colEdit" Then
          If Not m_SecPolicy.AllowWrite Then
            e.Value = My.Resources.blank
          End If
        End If

      ElseIf m_Mode = PMMain.ModeEnum.IndexGrunddaten Then
        If dgStamm.Columns(e.ColumnIndex).Name = "colDelete" Then
          ' Only row 0 can show delete, and not when m_dt holds a single row. For example, with 3
          ' rows only row 0 gets the icon, and with 1 row none does. Without write rights, row 0
          ' is blanked too.
          If e.RowIndex > 0 OrElse m_dt.Rows.Count = 1 Then
            e.Value = My.Resources.blank
          ElseIf Not m_SecPolicy.AllowWrite Then
            e.Value = My.Resources.blank
          End If


        End If
      ElseIf m_Mode = PMMain.ModeEnum.Indexverwaltung Then
        ' Delete stays visible only on row 0, and only with write rights.
        If dgStamm.Columns(e.ColumnIndex).Name = "colDelete" AndAlso e.RowIndex > 0 Then
          e.Value = My.Resources.blank
        ElseIf dgStamm.Columns(e.ColumnIndex).Name = "colDelete" AndAlso Not m_SecPolicy.AllowWrite Then
          e.Value = My.Resources.blank
        End If
        'Projektübersicht
      ElseIf m_Mode = PMMain.ModeEnum.KnotenuebersichtNodeLevel0 OrElse m_Mode = PMMain.ModeEnum.KnotenuebersichtNodeLevel1 OrElse m_Mode = PMMain.ModeEnum.KnotenuebersichtNodeLevel2 OrElse m_Mode = PMMain.ModeEnum.Projektdaten Then
        ' The flag text is cleared and only the colour remains: red for DBNull or False, green
        ' otherwise.
        If dgStamm.Columns(e.ColumnIndex).Name = "colPlandaten" Then
          e.Value = ""
          If IsDBNull(dgStamm.Rows(e.RowIndex).Cells("colPlandaten").Value) OrElse dgStamm.Rows(e.RowIndex).Cells("colPlandaten").Value = False Then
            e.CellStyle.BackColor = Color.Red
          Else
            e.CellStyle.BackColor = Color.Green
          End If
        End If
        If dgStamm.Columns(e.ColumnIndex).Name = "colBezugsgroessen" Then
          e.Value = ""
          If IsDBNull(dgStamm.Rows(e.RowIndex).Cells("colBezugsgroessen").Value) OrElse dgStamm.Rows(e.RowIndex).Cells("colBezugsgroessen").Value = False Then
            e.CellStyle.BackColor = Color.Red
          Else
            e.CellStyle.BackColor = Color.Green
          End If
        End If

        If dgStamm.Columns(e.ColumnIndex).Name = "colBauleiter" Then
          e.Value = ""
          If IsDBNull(dgStamm.Rows(e.RowIndex).Cells("colBauleiter").Value) OrElse dgStamm.Rows(e.RowIndex).Cells("colBauleiter").Value = False Then
            e.CellStyle.BackColor = Color.Red
          Else
            e.CellStyle.BackColor = Color.Green
          End If
        End If

        If dgStamm.Columns(e.ColumnIndex).Name = "colStatusSortierung" Then
          e.Value = ""
          ' Status 100 shows red and any other value green. The same value also blanks the end
          ' date below.
          If dgStamm.Rows(e.RowIndex).Cells("colStatusSortierung").Value = 100 Then
            e.CellStyle.BackColor = Color.Red
          Else
            e.CellStyle.BackColor = Color.Green
          End If
        End If

        If dgStamm.Columns(e.ColumnIndex).Name = "colPlandatenBestand" Then
          e.Value = ""
          ' Red when the value is DBNull or an empty string, green otherwise.
          If IsDBNull(dgStamm.Rows(e.RowIndex).Cells("colPlandatenBestand").Value) OrElse dgStamm.Rows(e.RowIndex).Cells("colPlandatenBestand").Value = String.Empty Then
            e.CellStyle.BackColor = Color.Red
          Else
            e.CellStyle.BackColor = Color.Green
          End If
        End If
        If dgStamm.Columns(e.ColumnIndex).Name = "colDatumBeginn" AndAlso e.Value IsNot Nothing Then
          ' Expects a yyyyMMdd string and shows it as dd.MM.yyyy from characters 6–7, 4–5 and 0–3.
          ' A shorter string throws and ends in the message below.
          e.Value = e.Value.Substring(6, 2) & "." & e.Value.Substring(4, 2) & "." & e.Value.Substring(0, 4)
        End If
        If dgStamm.Columns(e.ColumnIndex).Name = "colDatumEnde" AndAlso e.Value IsNot Nothing Then
          ' "00000000" and rows with status 100 show no end date.
          If e.Value = "00000000" OrElse dgStamm.Rows(e.RowIndex).Cells("colStatusSortierung").Value = 100 Then
            e.Value = ""
          Else
            e.Value = e.Value.Substring(6, 2) & "." & e.Value.Substring(4, 2) & "." & e.Value.Substring(0, 4)
          End If
        End If
      End If
    Catch ex As Exception
      ' Any exception raised while formatting a cell is reported in this message box.
      MsgBox("Fehler " & ex.Message, MsgBoxStyle.Critical)
    End Try
  End Sub


  ''' <summary>
  ''' Divides the named cell by gesamtwert, multiplies by 100, and rounds to whole numbers through
  ''' FormatNumber before converting back to Double. For example, 1 of 3 gives 33.33, then "33",
  ''' then 33. DBNull, a zero cell or a zero total return 0, so division by zero is never reached.
  ''' </summary>
  Private Function CellValueProzent(ByVal dg As DataGridView, ByVal spaltenname As String, ByVal rowidx As Integer, gesamtwert As Double) As Double

    If Not IsDBNull(dg.Rows(rowidx).Cells(spaltenname).Value) AndAlso dg.Rows(rowidx).Cells(spaltenname).Value <> 0 AndAlso gesamtwert <> 0 Then
      Return FormatNumber(dg.Rows(rowidx).Cells(spaltenname).Value / gesamtwert * 100, 0)
    End If
    Return 0
  End Function

  ''' <summary>
  ''' Setting e.Cancel keeps the edit open until the value passes. An exception leaves the handler
  ''' without cancelling, so the value is accepted.
  ''' </summary>
  Private Sub dgStamm_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgStamm.CellValidating
    Try
      ' Header cells carry index -1 and are skipped.
      If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then

        If m_Mode = PMMain.ModeEnum.Bezugsgroessen Then
          If dgStamm.Columns(e.ColumnIndex).Name = "colPrioritaet" OrElse dgStamm.Columns(e.ColumnIndex).Name = "colEingabewert" Then
            ' Empty text passes; "abc" is rejected with a message.
            If Not IsNumeric(e.FormattedValue) AndAlso e.FormattedValue <> String.Empty Then
              e.Cancel = True
              MsgBox("Wert muss Numerisch sein", MsgBoxStyle.Information)
            End If
          ElseIf dgStamm.Columns(e.ColumnIndex).Name = "colBezeichnung" Then
            ' The value is rejected without a message here; PMMain.ContainsSonderzeichen alone
            ' decides.
            If PMMain.ContainsSonderzeichen(e.FormattedValue, True) Then
              e.Cancel = True
            End If

          End If

        ElseIf m_Mode = PMMain.ModeEnum.Plandaten Then
          If dgStamm.Columns(e.ColumnIndex).Name = "colBezeichnung" OrElse dgStamm.Columns(e.ColumnIndex).Name = "colBemerkung" Then
            If PMMain.ContainsSonderzeichen(e.FormattedValue, True) Then
              e.Cancel = True
            End If

          End If


        ElseIf m_Mode = PMMain.ModeEnum.IndexGrunddaten Then
          If dgStamm.Columns(e.ColumnIndex).Name = "colFaktor" Then
            If Not IsNumeric(e.FormattedValue) AndAlso e.FormattedValue <> String.Empty Then
              e.Cancel = True
              MsgBox("Wert muss Numerisch sein", MsgBoxStyle.Information)
            End If
          End If
        End If
      End If
    Catch ex As Exception

    End Try

  End Sub



#End Region
  'Textboxen 1 und 2 umwandeln von Kommazahl mit Punkt auch Komma!
  Private Sub tbTextbox1_TextChanged(sender As Object, e As EventArgs) Handles tbTextbox1.TextChanged
    'Indexwert in dezimaldarstellung auch mit komma nicht nur mit Punkt (Muss da diese Konvertierung überhaupt sein?)
    If m_Mode = PMMain.ModeEnum.Indexverwaltung OrElse m_Mode = PMMain.ModeEnum.IndexGrunddaten Then
      ' Writing Text raises TextChanged again. The second pass finds no dot and stops, so "1.5"
      ' ends as "1,5".
      If tbTextbox1.Text.Contains(".") Then
        tbTextbox1.Text = tbTextbox1.Text.Replace(".", ",")
      End If
      'Buttons aktivieren wenn etwas geändert in der Textbox
    ElseIf m_Mode = PMMain.ModeEnum.Kostenuebersicht Then
      ' In the cost overview, any text change enables saving and closing.
      cmdSave.Enabled = True
      cmdClose.Enabled = True
    End If

  End Sub

  ''' <summary>
  ''' Same point-to-comma replacement as tbTextbox1, but only in Bezugsgroessen.
  ''' </summary>
  Private Sub tbTextbox2_TextChanged(sender As Object, e As EventArgs) Handles tbTextbox2.TextChanged
    If m_Mode = PMMain.ModeEnum.Bezugsgroessen Then
      If tbTextbox2.Text.Contains(".") Then
        tbTextbox2.Text = tbTextbox2.Text.Replace(".", ",")
      End If
    End If
  End Sub

  ''' <summary>
  ''' When ticked, tbJahr is locked. Either way the data reloads with an empty argument.
  ''' </summary>
  Private Sub chkKosten_CheckedChanged(sender As Object, e As EventArgs) Handles chkKosten.CheckedChanged
    If chkKosten.Checked Then
      tbJahr.Enabled = False
    Else
      tbJahr.Enabled = True
    End If
    Loaddaten("")

  End Sub

  'Gesperrt wenn chkKosten angehakt ist
  Private Sub tbJahr_ValueChanged(sender As Object, e As EventArgs)
    ' Setting tbJahr.Value below raises this event again. Tag is set while this runs, so the
    ' nested call skips everything, and loaddaten2 runs once per user change. letztesJahr is
    ' Static, so it keeps the last year found in m_jahr across calls.
    Static letztesJahr As Integer
    Try


      If tbJahr.Tag Is Nothing Then
        tbJahr.Tag = "xxx"
        'nächsten Wert einstellen ... da Fehleranfällig
        If m_Mode = PMMain.ModeEnum.Kostenuebersicht AndAlso m_jahr.Count > 1 Then
          If m_jahr.Contains(tbJahr.Value) Then
            letztesJahr = tbJahr.Value
          Else
            ' Jumps from the last valid year to its neighbour in m_jahr, in the direction the user
            ' stepped. If the last valid year is at index 1 and the user steps up to a value not
            ' in the list, m_jahr(2) is taken. If letztesJahr is not in the list, index is -1:
            ' stepping up takes m_jahr(0), and stepping down leaves the value as typed.
            Dim index As Integer = m_jahr.IndexOf(letztesJahr)

            If tbJahr.Value > letztesJahr Then
              If index < m_jahr.Count - 1 Then
                tbJahr.Value = m_jahr(index + 1)
              End If
            Else
              If index > 0 Then
                tbJahr.Value = m_jahr(index - 1)
              End If
            End If
            ' Records the year actually shown, so the next step starts from it.
            letztesJahr = tbJahr.Value
          End If
        End If
        tbJahr.Tag = Nothing
        loaddaten2()

      End If
    Catch ex As Exception

    End Try

  End Sub

  ''' <summary>
  ''' Each flag shows or hides a label together with its input. The six flags map to year, month and
  ''' text boxes 1 to 4, in that order.
  ''' </summary>
  Private Sub EinAusblendenTextboxen(ByVal numJahr As Boolean, ByVal numMonat As Boolean, ByVal textbox1 As Boolean, ByVal textbox2 As Boolean, ByVal textbox3 As Boolean, ByVal textbox4 As Boolean)
    Try
      lbNumUpDownJahr.Visible = numJahr
      tbJahr.Visible = numJahr

      lbNumUpDownMonat.Visible = numMonat
      tbMonat.Visible = numMonat

      lbTextbox1.Visible = textbox1
      tbTextbox1.Visible = textbox1

      lbTextbox2.Visible = textbox2
      tbTextbox2.Visible = textbox2

      lbTextbox3.Visible = textbox3
      tbTextbox3.Visible = textbox3

      lbTextbox4.Visible = textbox4
      tbTextBox4.Visible = textbox4

    Catch ex As Exception

    End Try

  End Sub

  Private Sub setzenVonJahrMonat()

    Try
      ' Both values arrive as strings, and VB converts them implicitly for the comparison and the
      ' additions below.
      Dim jahr As String = Dblayer.GetMaxJahrIndex(m_datasource)
      Dim monat As String = Dblayer.GetMaxMonthIndex(m_datasource, jahr)
      ' The next period after the latest stored index: month 12 rolls over to month 1 of the next
      ' year, and month 5 gives month 6 of the same year. A failed query or conversion ends in the message
      ' below.
      If monat = 12 Then
        tbMonat.Value = 1
        tbJahr.Value = jahr + 1
      Else
        tbMonat.Value = monat + 1
        tbJahr.Value = jahr

      End If
    Catch ex As Exception
      MsgBox("Fehler beim setzen der Jahre/Monate", MsgBoxStyle.Exclamation)

    End Try

  End Sub

End Class
