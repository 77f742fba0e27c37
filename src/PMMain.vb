Imports ISH.BLL
Imports ISH.XMLStructure

''' <summary>
''' Shared state and helpers of the plug-in's views: the view modes, the project last opened from an
''' overview, the grid column helpers and the property's floor areas.
''' </summary>
Public Class PMMain

    Public Enum ModeEnum
        Indexverwaltung
        IndexGrunddaten
        Kategorien
        NichtZugewieseneProjekte
        Bezugsgroessen
        Kostenuebersicht
        Dokumente
        Projektdaten
        Plandaten
        Projektsabwicklung
        KnotenuebersichtNodeLevel0
        KnotenuebersichtNodeLevel1
        KnotenuebersichtNodeLevel2
        Referatsleitung
    End Enum

    Public Shared p_Projektname As String = ""
    Public Shared p_Projektnummer As String = ""
    ''' <summary>The overview filter text, kept for the next view.</summary>
    Public Shared pSuchparameter As String = ""

    Public Shared Sub AddTextboxColumnToDG(dg As DataGridView, name As String, header As String, dataProperty As String, maxInputLength As Integer,
                                           width As Integer, autoSizeMode As DataGridViewAutoSizeColumnsMode, isReadOnly As Boolean, visible As Boolean,
                                           format As String, alignment As DataGridViewContentAlignment)
        FMCommon.AddTextboxColumnToDG(dg, name, header, dataProperty, maxInputLength, width, autoSizeMode, isReadOnly, visible, format, alignment, Nothing)
    End Sub

    ''' <summary>A text column for dates, shown as dd.MM.yyyy unless a format is given.</summary>
    Public Shared Sub AddDatumColumnToDG(dg As DataGridView, name As String, header As String, dataProperty As String, width As Integer,
                                         autoSizeMode As DataGridViewAutoSizeColumnsMode, isReadOnly As Boolean, visible As Boolean,
                                         format As String, alignment As DataGridViewContentAlignment)
        FMCommon.AddTextboxColumnToDG(dg, name, header, dataProperty, 10, width, autoSizeMode, isReadOnly, visible, If(format = "", "dd.MM.yyyy", format), alignment, Nothing)
    End Sub

    Public Shared Sub dgAddLinkColumn(dg As DataGridView, name As String, header As String, dataProperty As String, width As Integer,
                                      autoSizeMode As DataGridViewAutoSizeColumnsMode, isReadOnly As Boolean, visible As Boolean)
        FMCommon.AddLinkColumnToDG(dg, name, header, dataProperty, width, autoSizeMode, isReadOnly, visible)
    End Sub

    Public Shared Sub dgAddDeleteColumn(dg As DataGridView)
        FMCommon.AddDeleteColumnToDG(dg).Image = My.Resources.i_del
    End Sub

    Public Shared Sub dgAddEditColumn(dg As DataGridView)
        dg.Columns.Add(New DataGridViewImageColumn With {.Name = "colEdit", .HeaderText = "", .Width = 25, .Image = My.Resources.i_edit})
    End Sub

    ''' <summary>Gross floor area of the property: the sum of its rooms' gross areas.</summary>
    Public Shared Function GetBruttoFlaeche(ds As ISHDataSource, rkvID As String) As Double
        Return SumRaumflaeche(ds, rkvID, "bruttoflaeche")
    End Function

    ''' <summary>Net floor area of the property, rounded to two places when gerundet is set.</summary>
    Public Shared Function GetNettoFlaeche(ds As ISHDataSource, rkvID As String, gerundet As Boolean) As Double
        Dim flaeche As Double = SumRaumflaeche(ds, rkvID, "nettoflaeche")
        Return If(gerundet, Math.Round(flaeche, 2), flaeche)
    End Function

    Private Shared Function SumRaumflaeche(ds As ISHDataSource, rkvID As String, column As String) As Double
        Dim dt As DataTable = Dblayer.Query(ds, "select coalesce(sum(" & column & "), 0) from T_FMS_RAUM where rkv_id=@p0", rkvID)
        Return CDbl(dt.Rows(0)(0))
    End Function

    ''' <summary>
    ''' True when the text holds a character other than letters, digits, blanks and . , : ; - / ( ) + &amp; _ %;
    ''' without mitLeerzeichen a blank counts as special character too.
    ''' </summary>
    Public Shared Function ContainsSonderzeichen(text As String, mitLeerzeichen As Boolean) As Boolean
        Return text.Any(Function(c) Not (Char.IsLetterOrDigit(c) OrElse ".,:;-/()+&_%²³".Contains(c) OrElse (mitLeerzeichen AndAlso c = " "c)))
    End Function

    ''' <summary>True when the entry may be used; otherwise the user is told which field holds special characters.</summary>
    Public Shared Function TextboxEintrag(text As String, feldname As String) As Boolean
        If ContainsSonderzeichen(text, True) Then
            MsgBox("Das Feld " & feldname & " enthält unzulässige Sonderzeichen.", MsgBoxStyle.Exclamation)
            Return False
        End If
        Return True
    End Function
End Class
