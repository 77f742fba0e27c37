Imports System.Data.Common
Imports ISH.XMLStructure

''' <summary>
''' The plug-in's data access: reads and writes the T_BAUP_* tables (and the host tables the views
''' show) through the host's connection, every value as a parameter (@p0, @p1, ...).
''' </summary>
Public Class Dblayer

#Region "Helfer"
    Private Shared Function Command(ds As ISHDataSource, sql As String, values() As Object) As DbCommand
        Dim cmd As DbCommand = ds.Connection.CreateCommand()
        cmd.CommandText = sql
        For i As Integer = 0 To values.Length - 1
            Dim parameter As DbParameter = cmd.CreateParameter()
            parameter.ParameterName = "@p" & i
            parameter.Value = If(values(i), DBNull.Value)
            cmd.Parameters.Add(parameter)
        Next
        Return cmd
    End Function

    ''' <summary>
    ''' The rows as a table. A column's type is that of its values (Double where whole and decimal
    ''' numbers mix), so computed columns come back typed as well.
    ''' </summary>
    Friend Shared Function Query(ds As ISHDataSource, sql As String, ParamArray values() As Object) As DataTable
        Dim dt As New DataTable
        ' All rows are buffered before any column is created, because a column's type is chosen
        ' from the values it holds and a DataTable needs its columns before rows can be added.
        Dim rows As New List(Of Object())
        Using cmd As DbCommand = Command(ds, sql, values), reader As DbDataReader = cmd.ExecuteReader()
            While reader.Read()
                Dim row(reader.FieldCount - 1) As Object
                reader.GetValues(row)
                rows.Add(row)
            End While
            For i As Integer = 0 To reader.FieldCount - 1
                Dim index As Integer = i
                ' Collects the distinct runtime types of the non-null values in this column. index
                ' is a copy of i for the lambdas, which run at once through ToList.
                Dim types As List(Of Type) = rows.Where(Function(r) Not IsDBNull(r(index))).Select(Function(r) r(index).GetType).Distinct.ToList
                ' A single type is used as is. With no values (no rows, or only NULLs) the
                ' reader's declared field type is used. Several types give Object.
                Dim columnType As Type = If(types.Count = 1, types(0), If(types.Count = 0, reader.GetFieldType(i), GetType(Object)))
                ' A mix of exactly Long and Double becomes Double. For example, an avg column that
                ' returns 3 in one row and 2.5 in another gets a Double column, and Rows.Add then
                ' stores 3 as 3.0.
                If types.Count = 2 AndAlso types.Contains(GetType(Double)) AndAlso types.Contains(GetType(Long)) Then columnType = GetType(Double)
                dt.Columns.Add(reader.GetName(i), columnType)
            Next
        End Using
        ' Rows are added after the reader is closed, and each array's values go to the columns by
        ' position.
        For Each row As Object() In rows
            dt.Rows.Add(row)
        Next
        ' Marks every row Unchanged, so a later edit in a bound grid shows as
        ' DataRowState.Modified, which is the only state cmdSave_Click writes back.
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>
    ''' Returns the number of affected rows. UpdateBezugsgroesse uses a count of 0 to decide on an
    ''' insert.
    ''' </summary>
    Private Shared Function Execute(ds As ISHDataSource, sql As String, ParamArray values() As Object) As Integer
        Using cmd As DbCommand = Command(ds, sql, values)
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Private Shared Function Scalar(ds As ISHDataSource, sql As String, ParamArray values() As Object) As Object
        ' Runs through Query, so the value carries Query's typing. No row gives DBNull. An
        ' aggregate over no rows gives one row holding NULL, which also reads as DBNull.
        Dim dt As DataTable = Query(ds, sql, values)
        Return If(dt.Rows.Count = 0, DBNull.Value, dt.Rows(0)(0))
    End Function

    ''' <summary>Number typed by the user (decimal comma) or taken from a cell; empty text is NULL.</summary>
    Private Shared Function Zahl(value As Object) As Object
        ' DBNull, Nothing and blank text all become DBNull, so clearing a cell stores NULL.
        If IsDBNull(value) OrElse value Is Nothing OrElse value.ToString.Trim = "" Then Return DBNull.Value
        ' CDbl converts by the current culture, so with a German culture "1,5" gives 1.5. Text
        ' that is not a number throws, and the statement is then not run.
        Return CDbl(value)
    End Function
#End Region

#Region "Projekt"
    Public Shared Function GetProjektNr(ds As ISHDataSource, projektID As Integer) As DataRow
        ' Rows(0) throws when no project has this id. GetProjektNrGesamteNr returns Nothing for
        ' that case instead.
        Return Query(ds, "select projektnr as Projektnr from T_BAUP_PROJEKTDATEN where autoid=@p0", projektID).Rows(0)
    End Function

    Public Shared Function GetProjektNrGesamteNr(ds As ISHDataSource, projektID As Integer) As DataRow
        Dim dt As DataTable = Query(ds, "select projektnr as Projektnr from T_BAUP_PROJEKTDATEN where autoid=@p0", projektID)
        Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0))
    End Function

    Public Shared Function GetProjektBasisdatenByAutoId(ds As ISHDataSource, projektID As Integer) As DataTable
        Return Query(ds, "select * from T_BAUP_PROJEKTDATEN where autoid=@p0", projektID)
    End Function

    Public Shared Sub UpdateProjektplandatenAbschliessen(ds As ISHDataSource, projektID As Integer)
        Execute(ds, "update T_BAUP_PROJEKTDATEN set plandaten_vollstaendig=1 where autoid=@p0", projektID)
    End Sub

    Public Shared Sub UpdateBezugsgroessenAbschliessen(ds As ISHDataSource, projektID As Integer)
        Execute(ds, "update T_BAUP_PROJEKTDATEN set bezugsgroessen_vollstaendig=1 where autoid=@p0", projektID)
    End Sub

    ''' <summary>Reopens a stage: spalte is one of the project's completion flags.</summary>
    Public Shared Sub SetQuittierungAufheben(ds As ISHDataSource, projektID As Integer, spalte As String)
        ' spalte becomes part of the SQL text rather than a parameter, so it must be a column name
        ' such as bezugsgroessen_vollstaendig or plandaten_vollstaendig, which are the names
        ' cmdQuittierungAufheben_Click passes.
        Execute(ds, "update T_BAUP_PROJEKTDATEN set " & spalte & "=0 where autoid=@p0", projektID)
    End Sub

    Public Shared Sub UpdatePlandatenBestand(ds As ISHDataSource, projektID As Integer, pnr As String)
        ' cmdAbschliessenBestand_Click stores the user's PNR here and cmdAufhebenBestand_Click
        ' stores "", so plandaten_bestand holds either who closed the stock reconciliation or an
        ' empty string.
        Execute(ds, "update T_BAUP_PROJEKTDATEN set plandaten_bestand=@p0 where autoid=@p1", pnr, projektID)
    End Sub

    ''' <summary>The CAFM supporter of the property: returns the name and sets pnr.</summary>
    Public Shared Function GetCAFMBetreuerByRKV_ID(ds As ISHDataSource, rkvID As String, ByRef pnr As String) As String
        ' The left join keeps a supporter whose pnr has no person row. ident is then DBNull and
        ' the returned name is "". When several rows match, only the first is used.
        Dim dt As DataTable = Query(ds, "select b.pnr, p.ident from T_FMS_CAFM_BETREUER b left join t_fms_person p on b.pnr=p.pnr where b.rkv_id=@p0", rkvID)
        ' With no supporter, pnr keeps whatever value the caller gave it.
        If dt.Rows.Count = 0 Then Return ""
        pnr = dt.Rows(0)("pnr").ToString
        Return dt.Rows(0)("ident").ToString
    End Function
#End Region

#Region "Index"
    Public Shared Function GetIndex(ds As ISHDataSource) As DataTable
        ' The correlated subquery gives every row the average of its own year, so months of 100
        ' and 110 in one year both show Jahresdurchschnitt 105. Rows come newest month first.
        Return Query(ds, "select jahr, monat, baukostenindex, (select avg(b.baukostenindex) from T_BAUP_INDEX b where b.jahr=a.jahr) as Jahresdurchschnitt, autoid " &
                         "from T_BAUP_INDEX a order by jahr desc, monat desc")
    End Function

    ''' <summary>Stores a month's index; update changes the stored value of that month.</summary>
    Public Shared Sub InsertIndex(ds As ISHDataSource, jahr As Object, monat As Object, wert As Object, update As Boolean)
        If update Then
            ' The update matches by year and month rather than autoid, so every row of that month
            ' gets the new value.
            Execute(ds, "update T_BAUP_INDEX set baukostenindex=@p0 where jahr=@p1 and monat=@p2", Zahl(wert), CInt(jahr), CInt(monat))
        Else
            ' Both statements take the same argument list with the value first as @p0. The insert
            ' lists @p1, @p2, @p0 to fit its column order. Zahl turns an empty value into NULL,
            ' and CInt throws on text that is not a whole number.
            Execute(ds, "insert into T_BAUP_INDEX (jahr, monat, baukostenindex) values (@p1, @p2, @p0)", Zahl(wert), CInt(jahr), CInt(monat))
        End If
    End Sub

    Public Shared Sub DeleteIndex(ds As ISHDataSource, autoid As Integer)
        Execute(ds, "delete from T_BAUP_INDEX where autoid=@p0", autoid)
    End Sub

    ''' <summary>The newest year with an index; the year before this one when none is stored.</summary>
    Public Shared Function GetMaxJahrIndex(ds As ISHDataSource) As String
        Dim jahr As Object = Scalar(ds, "select max(jahr) from T_BAUP_INDEX")
        ' max over an empty table yields one NULL row, which Scalar returns as DBNull. The
        ' fallback is then the previous calendar year.
        Return If(IsDBNull(jahr), CStr(Now.Year - 1), CStr(jahr))
    End Function

    ''' <summary>The newest month of the year; 12 when the year has none, so the next period is January.</summary>
    Public Shared Function GetMaxMonthIndex(ds As ISHDataSource, jahr As String) As String
        Dim monat As Object = Scalar(ds, "select max(monat) from T_BAUP_INDEX where jahr=@p0", CInt(jahr))
        Return If(IsDBNull(monat), "12", CStr(monat))
    End Function

    Public Shared Function GetIndexGrunddaten(ds As ISHDataSource) As DataTable
        Return Query(ds, "select bezeichnung, jahr, faktor, autoid from T_BAUP_INDEXGRUNDDATEN order by jahr desc")
    End Function

    ''' <summary>Stores a base row; update changes name and factor of the row of that year.</summary>
    Public Shared Sub InsertIndexGrunddaten(ds As ISHDataSource, bezeichnung As Object, jahr As Object, faktor As Object, update As Boolean)
        If update Then
            ' The row to change is chosen by its year, not by autoid.
            Execute(ds, "update T_BAUP_INDEXGRUNDDATEN set bezeichnung=@p0, faktor=@p2 where jahr=@p1", bezeichnung, CInt(jahr), Zahl(faktor))
        Else
            Execute(ds, "insert into T_BAUP_INDEXGRUNDDATEN (bezeichnung, jahr, faktor) values (@p0, @p1, @p2)", bezeichnung, CInt(jahr), Zahl(faktor))
        End If
    End Sub

    ''' <summary>A new base year, chaining factor 1.</summary>
    Public Shared Sub InsertIndexGrunddatenFaktor(ds As ISHDataSource, jahr As String, bezeichnung As String)
        InsertIndexGrunddaten(ds, bezeichnung, jahr, 1, False)
    End Sub

    ''' <summary>Sets the chaining factor of the newest base row.</summary>
    Public Shared Sub UpdateIndexGrunddatenFaktor(ds As ISHDataSource, wert As Double)
        ' Targets the row with the greatest year at the moment of the call. cmdAdd_Click calls
        ' this before InsertIndexGrunddatenFaktor, so the previous newest row receives the new
        ' year's monthly average and the new row starts at 1. For example, with 2015 at factor 1,
        ' adding 2020 with an average of 112.5 sets 2015 to 112.5.
        Execute(ds, "update T_BAUP_INDEXGRUNDDATEN set faktor=@p0 where jahr=(select max(jahr) from T_BAUP_INDEXGRUNDDATEN)", wert)
    End Sub

    Public Shared Sub DeleteIndexGrunddaten(ds As ISHDataSource, autoid As Integer)
        Execute(ds, "delete from T_BAUP_INDEXGRUNDDATEN where autoid=@p0", autoid)
    End Sub

    Public Shared Function GetIndexGrunddatenAnzahlJahr(ds As ISHDataSource, jahr As String) As Integer
        ' Counts the monthly rows of T_BAUP_INDEX, not the base rows. cmdAdd_Click requires
        ' exactly 12.
        Return CInt(Scalar(ds, "select count(*) from T_BAUP_INDEX where jahr=@p0", CInt(jahr)))
    End Function

    Public Shared Function GetIndexGrunddatenDurchschnittByJahr(ds As ISHDataSource, jahr As String) As Double
        ' avg over no rows is NULL, and CDbl of DBNull throws. cmdAdd_Click only calls this after
        ' the count of 12 has passed.
        Return CDbl(Scalar(ds, "select avg(baukostenindex) from T_BAUP_INDEX where jahr=@p0", CInt(jahr)))
    End Function
#End Region

#Region "Kategorien und Lookups"
    ''' <summary>The categories; cnt counts the project values that use one of their entries.</summary>
    Public Shared Function GetKategorien(ds As ISHDataSource, autoid As Integer) As DataTable
        ' @p0 is used twice: 0 returns every category, and any other id returns just that one.
        ' Lookuptyp is the category's autoid as text. cnt reaches the values through the lookups
        ' whose pautoid is the category.
        Return Query(ds, "select k.prioritaet, k.kurztext, k.langtext, k.beschreibung, k.autoid, cast(k.autoid as text) as Lookuptyp, " &
                         "(select count(*) from T_BAUP_LOOKUPWERTE w join T_BAUP_LOOKUP l on w.lookupid=l.autoid where l.pautoid=k.autoid) as cnt " &
                         "from T_BAUP_KATEGORIEN k where @p0=0 or k.autoid=@p0 order by k.prioritaet", autoid)
    End Function

    Public Shared Sub InsertKategorie(ds As ISHDataSource, prioritaet As Object, kurztext As String, langtext As String, beschreibung As String)
        ' CInt accepts both the Integer from GetNextPrioritaet and the text of the priority box.
        Execute(ds, "insert into T_BAUP_KATEGORIEN (prioritaet, kurztext, langtext, beschreibung) values (@p0, @p1, @p2, @p3)", CInt(prioritaet), kurztext, langtext, beschreibung)
    End Sub

    Public Shared Sub UpdateKategorie(ds As ISHDataSource, prioritaet As Object, kurztext As Object, langtext As Object, beschreibung As Object, autoid As Object)
        ' Values are passed exactly as they come from the grid row, without conversion.
        Execute(ds, "update T_BAUP_KATEGORIEN set prioritaet=@p0, kurztext=@p1, langtext=@p2, beschreibung=@p3 where autoid=@p4", prioritaet, kurztext, langtext, beschreibung, autoid)
    End Sub

    ''' <summary>The rows of tabelle (T_BAUP_KATEGORIEN or T_BAUP_LOOKUP) that hold this priority.</summary>
    Public Shared Function GetPrioritaet(ds As ISHDataSource, prioritaet As String, tabelle As String) As DataTable
        ' tabelle becomes part of the SQL text, so it must be a table name. cmdAdd_Click tests
        ' Rows.Count > 0 to see whether the priority is already taken.
        Return Query(ds, "select autoid from " & tabelle & " where prioritaet=@p0", CInt(prioritaet))
    End Function

    Public Shared Function GetNextPrioritaet(ds As ISHDataSource, tabelle As String) As Integer
        ' coalesce makes an empty table start at 1. Otherwise the result is the highest priority
        ' plus one, so 7 gives 8. Gaps below the maximum are never filled.
        Return CInt(Scalar(ds, "select coalesce(max(prioritaet), 0) + 1 from " & tabelle))
    End Function

    Public Shared Function GetLookupeintraege(ds As ISHDataSource, lookuptyp As String, parentID As Integer) As DataTable
        Return Query(ds, "select lookupeintrag from T_BAUP_LOOKUP where lookuptyp=@p0 and pautoid=@p1 order by autoid", lookuptyp, parentID)
    End Function

    ''' <summary>A category's entries for FLookup; cnt counts the project values that use an entry.</summary>
    Public Shared Function GetLookupdaten(ds As ISHDataSource, parentID As Integer, lookuptyp As String) As DataTable
        ' The aliases short and autoid are the names UpdateLookup reads from the edited row.
        Return Query(ds, "select lookuptyp as type, lookupeintrag as short, langtext as long, " &
                         "(select count(*) from T_BAUP_LOOKUPWERTE w where w.lookupid=l.autoid) as cnt, autoid " &
                         "from T_BAUP_LOOKUP l where pautoid=@p0 and lookuptyp=@p1 order by autoid", parentID, lookuptyp)
    End Function

    Public Shared Sub InsertLookup(ds As ISHDataSource, lookuptyp As String, text As String, parentID As Integer)
        Execute(ds, "insert into T_BAUP_LOOKUP (pautoid, lookuptyp, lookupeintrag) values (@p0, @p1, @p2)", parentID, lookuptyp, text)
    End Sub

    ''' <summary>Renames the entry that still holds its old name.</summary>
    Public Shared Sub UpdateLookup(ds As ISHDataSource, row As DataRow, alterName As String)
        ' The old name is part of the match. If the stored text already differs, no row is updated
        ' and no error is raised.
        Execute(ds, "update T_BAUP_LOOKUP set lookupeintrag=@p0 where autoid=@p1 and lookupeintrag=@p2", row("short"), row("autoid"), alterName)
    End Sub
#End Region

#Region "Bezugsgrößen"
    ''' <summary>
    ''' The reference quantities (lookups 'BZG') with the project's value; projektautoid is set where
    ''' the project has one, cnt counts the projects that have one.
    ''' </summary>
    Public Shared Function GetBezugsgroessen(ds As ISHDataSource, projektID As Integer) As DataTable
        ' The project condition sits in the join rather than in WHERE, so every BZG entry is
        ' returned even when this project has no value for it. wert and projektautoid are then
        ' NULL. autowert is always NULL, and cnt counts the values of all projects.
        Return Query(ds, "select l.prioritaet, l.lookupeintrag, null as autowert, w.wert, l.autoid as lookupid, l.autoid, w.projektid as projektautoid, " &
                         "(select count(*) from T_BAUP_LOOKUPWERTE c where c.lookupid=l.autoid) as cnt " &
                         "from T_BAUP_LOOKUP l left join T_BAUP_LOOKUPWERTE w on w.lookupid=l.autoid and w.projektid=@p0 " &
                         "where l.lookuptyp='BZG' order by l.prioritaet", projektID)
    End Function

    Public Shared Sub InsertBezugsgroesse(ds As ISHDataSource, text As String, projektID As Integer, parentID As Integer, prioritaet As Object)
        ' Entries are always stored with lookuptyp 'BZG', the type GetBezugsgroessen reads.
        Execute(ds, "insert into T_BAUP_LOOKUP (pautoid, lookuptyp, lookupeintrag, prioritaet) values (@p0, 'BZG', @p1, @p2)", parentID, text, CInt(prioritaet))
    End Sub

    ''' <summary>Project 0 renames and re-prioritises the entry; a project stores its value of the entry, "" none.</summary>
    Public Shared Sub UpdateBezugsgroesse(ds As ISHDataSource, wert As Object, autoid As Object, projektID As Integer, prioritaet As Object)
        ' For project 0, wert is the entry's new text.
        If projektID = 0 Then
            Execute(ds, "update T_BAUP_LOOKUP set lookupeintrag=@p0, prioritaet=@p1 where autoid=@p2", wert, prioritaet, autoid)
        ElseIf wert.ToString = "" Then
            DeleteBezugsgroesseWert(ds, CInt(autoid), projektID, False)
        ElseIf Execute(ds, "update T_BAUP_LOOKUPWERTE set wert=@p0 where lookupid=@p1 and projektid=@p2", wert, autoid, projektID) = 0 Then
            Execute(ds, "insert into T_BAUP_LOOKUPWERTE (wert, lookupid, projektid) values (@p0, @p1, @p2)", wert, autoid, projektID)
        End If
    End Sub

    ''' <summary>Deletes a project's value, or with eintrag the entry itself.</summary>
    Public Shared Sub DeleteBezugsgroesseWert(ds As ISHDataSource, lookupID As Integer, projektID As Integer, eintrag As Boolean)
        If eintrag Then
            ' With eintrag set, projektID plays no part.
            Execute(ds, "delete from T_BAUP_LOOKUP where autoid=@p0", lookupID)
        Else
            Execute(ds, "delete from T_BAUP_LOOKUPWERTE where lookupid=@p0 and projektid=@p1", lookupID, projektID)
        End If
    End Sub
#End Region

#Region "Kosten"
    Public Shared Function GetMinMaxJahrFromSAP(ds As ISHDataSource, projektnr As Object) As DataTable
        ' Returns the distinct years in ascending order, so the first row is the earliest year and
        ' the last row the latest.
        Return Query(ds, "select distinct jahr from T_BAUP_SAP_PROJEKTE where projektnr=@p0 order by jahr", projektnr)
    End Function

    Public Shared Function GetSystemstatus(ds As ISHDataSource, projektnr As Object) As DataTable
        ' coalesce folds NULL into '', so a missing status and an empty status give a single row.
        Return Query(ds, "select distinct coalesce(systemstatus, '') as systemstatus from T_BAUP_SAP_PROJEKTE where projektnr=@p0", projektnr)
    End Function

    ''' <summary>
    ''' The project's PSP elements of one year (or summed over all years with alle): a label row, the
    ''' UH (LIG) elements, "GBM-Projekte", the LH (GBM) elements, "Summe LIG und GBM-Projekte", then
    ''' the elements of both summed by their key after the two-letter prefix ("LG.12.0034" and
    ''' "GB.12.0034" give "Summe 12.0034"). lhuh "LH" or "UH" leaves out the other kind's elements.
    ''' </summary>
    Public Shared Function GetKostenuebersicht(ds As ISHDataSource, projektnr As Object, lhuh As String, jahr As String, alle As Boolean) As DataTable
        ' With alle, unterscheidung values gain the prefix "Alle" (for example "AlleUH"), and
        ' heading texts end in " Gesamt".
        Dim prefix As String = If(alle, "Alle", "")
        Dim gesamt As String = If(alle, " Gesamt", "")
        ' Template for one block: {0} is the kind (UH, LH or Ges), {1} the sort key, {2} the
        ' grouping key, {3} an extra filter and {4} the text placed before the key. The substr
        ' takes two spaces per dot in the key, up to 12, to indent by depth, so "LG.12.0034" has
        ' two dots and four spaces. The lhuh test lets one kind be chosen, but the Ges block
        ' always passes it, and @p3 = 1 drops the year filter.
        Dim element As String = "select {1}, substr('            ', 1, 2 * (length({2}) - length(replace({2}, '.', '')))) || '{4}' || {2}, max(projektdefinition), max(projektbezeichnung), " &
            "sum(budget), null, sum(schaetzkosten), sum(auftragsstand), sum(obligo), sum(zu_vergeben), sum(abg_sachkosten), sum(abg_gesamt), min(autoid), '" &
            prefix & "{0}', {2}, max(length(PSP_Element_Identifikation)) from T_BAUP_SAP_PROJEKTE " &
            "where projektnr=@p0 and (@p3=1 or jahr=@p1) and (@p2='beide' or unterscheidung=@p2 or '{0}'='Ges') {3} group by {2} union all "
        ' A heading row with only a text and a sort key. Its empty PSP key and laenge 1 set it
        ' apart from element rows, and it appears whatever lhuh is.
        Dim label As String = "select {1}, '{0}" & gesamt & "', null, null, null, null, null, null, null, null, null, null, null, '" & prefix & "{2}', '', 1 union all "
        ' Column names come from this first select, the LIG heading, and every later select must
        ' keep the same 16 columns in this order. The Ges block groups on substr(key, 4), which
        ' drops the two-letter prefix and its dot, so LG and GB elements with the same rest are
        ' summed into one row.
        Dim sql As String = "select 0 as sortierung, 'LIG-Projekte" & gesamt & "' as anzeige_tiefe, null as projektdefinition, null as projektbezeichnung, null as budget, " &
            "null as budgetconvert, null as schaetzkosten, null as auftragsstand, null as obligo, null as zu_vergeben, null as abg_sachkosten, null as abg_Gesamt, " &
            "null as lookupid, '" & prefix & "UH' as unterscheidung, '' as PSP_Element_Identifikation, 1 as laenge union all " &
            String.Format(element, "UH", 1, "PSP_Element_Identifikation", "and unterscheidung='UH'", "") &
            String.Format(label, "GBM-Projekte", 2, "LH") &
            String.Format(element, "LH", 3, "PSP_Element_Identifikation", "and unterscheidung='LH'", "") &
            String.Format(label, "Summe LIG und GBM-Projekte", 4, "Ges") &
            String.Format(element, "Ges", 5, "substr(PSP_Element_Identifikation, 4)", "", "Summe ")
        ' Every template ends in " union all ", so the last one is cut off before the order by is
        ' added. Within a block the key sorts a parent before its children, so "LG.12" comes
        ' before "LG.12.0034". The parameters are @p0 the project, @p1 the year, @p2 lhuh and @p3
        ' the alle flag. jahr must be numeric text even when alle is set.
        Return Query(ds, sql.Substring(0, sql.Length - " union all ".Length) & " order by sortierung, PSP_Element_Identifikation", projektnr, CInt(jahr), lhuh, If(alle, 1, 0))
    End Function

    Public Shared Function GetProjektSchaetzkostenByProjektnr(ds As ISHDataSource, projektnr As Object) As String
        ' When no project row exists, the result is DBNull, whose ToString is "", so the box is
        ' cleared.
        Return Scalar(ds, "select schaetzkosten from T_BAUP_PROJEKTDATEN where projektnr=@p0", projektnr).ToString
    End Function

    ''' <summary>The actual costs: abg_gesamt of the first-level elements of the year, or of all years.</summary>
    Public Shared Function GetProjektTatsaechlichekostenByProjektnr(ds As ISHDataSource, projektnr As Object, jahr As Object, alle As Boolean) As Double
        ' Exactly one dot in the key marks a first-level element: "LG.12" counts and "LG.12.0034"
        ' does not. coalesce returns 0 when nothing matches.
        Return CDbl(Scalar(ds, "select coalesce(sum(abg_gesamt), 0) from T_BAUP_SAP_PROJEKTE where projektnr=@p0 and (@p2=1 or jahr=@p1) " &
                               "and length(PSP_Element_Identifikation) - length(replace(PSP_Element_Identifikation, '.', ''))=1", projektnr, CInt(jahr), If(alle, 1, 0)))
    End Function

    Public Shared Sub InsUpdSchaetzkosten(ds As ISHDataSource, text As String, projektnr As Object)
        ' The text goes through Zahl, so empty text stores NULL and non-numeric text throws before
        ' the update runs. Only an existing project row with this number is changed.
        Execute(ds, "update T_BAUP_PROJEKTDATEN set schaetzkosten=@p0 where projektnr=@p1", Zahl(text), projektnr)
    End Sub
#End Region

#Region "Dokumente"
    Public Shared Function GetDokumente(ds As ISHDataSource, categoryID As Integer, schluessel As String, dokumenttyp As Integer) As DataTable
        ' A document must match the category, the key and the document type together.
        Return Query(ds, "select bezeichnung, az, datum_vertrag, datum_beginn, datum_ende, datum_erinnerung, categoryid, path as Path, ext, name, label, DocID " &
                         "from T_FMS_DOKUMENTE where categoryid=@p0 and dockey=@p1 and doctype=@p2 order by bezeichnung", categoryID, schluessel, dokumenttyp)
    End Function
#End Region

#Region "Plandaten"
    Public Shared Function GetPlandaten(ds As ISHDataSource, projektID As Integer) As DataTable
        Return Query(ds, "select datum as Datum, bezeichnung, bemerkung, projektid as ProjektID, autoid from T_BAUP_PLANDATEN where projektid=@p0 order by datum", projektID)
    End Function

    Public Shared Sub InsertPlandaten(ds As ISHDataSource, datum As String, projektID As Integer, bezeichnung As String, bemerkung As String)
        ' CDate parses the date text by the current culture and throws on text that is not a date.
        Execute(ds, "insert into T_BAUP_PLANDATEN (datum, projektid, bezeichnung, bemerkung) values (@p0, @p1, @p2, @p3)", CDate(datum), projektID, bezeichnung, bemerkung)
    End Sub

    Public Shared Sub UpdatePlandaten(ds As ISHDataSource, datum As Object, bezeichnung As Object, bemerkung As Object, autoid As Object)
        Execute(ds, "update T_BAUP_PLANDATEN set datum=@p0, bezeichnung=@p1, bemerkung=@p2 where autoid=@p3", datum, bezeichnung, bemerkung, autoid)
    End Sub

    Public Shared Sub DeletePlandaten(ds As ISHDataSource, autoid As Integer)
        Execute(ds, "delete from T_BAUP_PLANDATEN where autoid=@p0", autoid)
    End Sub
#End Region

#Region "Referatsleitung"
    Public Shared Function GetReferatsleiterZuweisung(ds As ISHDataSource, referatsleiterID As Object) As DataTable
        ' Without a person row the raw pnr is shown instead. rkv_id is always empty here.
        Return Query(ds, "select coalesce(rtrim(p.ident), z.pnr) as identbauleiter, z.autoid, '' as rkv_id from T_BAUP_REFERATSLEITER_ZUW z " &
                         "left join t_fms_person p on z.pnr=p.pnr where z.referatsleiterid=@p0 order by identbauleiter", referatsleiterID)
    End Function

    Public Shared Sub InsertReferatsleitungZuw(ds As ISHDataSource, referatsleiterID As String, pnr As String)
        ' CInt converts the selected head's id from text and throws when the selection is empty.
        Execute(ds, "insert into T_BAUP_REFERATSLEITER_ZUW (referatsleiterid, pnr) values (@p0, @p1)", CInt(referatsleiterID), pnr)
    End Sub

    Public Shared Sub DeleteReferatsleitungZuw(ds As ISHDataSource, autoid As Integer)
        Execute(ds, "delete from T_BAUP_REFERATSLEITER_ZUW where autoid=@p0", autoid)
    End Sub

    Public Shared Sub InsertReferatsleiter(ds As ISHDataSource, pnr As String)
        Execute(ds, "insert into T_BAUP_REFERATSLEITER (ReferatsleiterPNR) values (@p0)", pnr)
    End Sub

    ''' <summary>Deletes the department head with the assignments made to him.</summary>
    Public Shared Sub DeleteReferatsleiter(ds As ISHDataSource, autoid As Object)
        ' Assignments are deleted first and the head second. These are two separate statements, so
        ' if the second one fails, the assignments are already gone.
        Execute(ds, "delete from T_BAUP_REFERATSLEITER_ZUW where referatsleiterid=@p0", autoid)
        Execute(ds, "delete from T_BAUP_REFERATSLEITER where autoid=@p0", autoid)
    End Sub

    Public Shared Function GetReferatsPNRbyAutoID(ds As ISHDataSource, autoid As Object) As DataTable
        Return Query(ds, "select ReferatsleiterPNR from T_BAUP_REFERATSLEITER where autoid=@p0", autoid)
    End Function
#End Region

#Region "Firmen"
    Public Shared Function GetZugewFirmenByProjektID(ds As ISHDataSource, projektID As Integer) As DataTable
        ' The left join keeps assignments whose company row is missing, with firmenname NULL.
        Return Query(ds, "select z.autoid, f.firma as firmenname, z.firmenid as firmenId from T_BAUP_FIRMENZUW z " &
                         "left join T_FIRMENVERWALTUNG f on z.firmenid=f.AutoId where z.projektid=@p0 order by f.firma", projektID)
    End Function
#End Region

End Class
