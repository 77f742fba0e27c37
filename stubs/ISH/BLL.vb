' Stand-in for the host: replaces the host's business layer (ISH.BLL: InsertUpateManager,
' FMProjektLayer, FMProjektDigitaleBaustelle, FMWebLayer, FMFirmen, FMObjektLayer) and its QR-code
' helper (ISH.QRCode), which hands on to the QRCoder package.
Imports ISH.XMLStructure

Namespace ISH.BLL

    ''' <summary>UPDATE table SET the data columns WHERE all where-columns match, with parameters.</summary>
    Public Class InsertUpateManager
        Private ReadOnly m_ds As ISHDataSource
        Private ReadOnly m_table As String
        Private ReadOnly m_data As New List(Of KeyValuePair(Of String, Object))
        Private ReadOnly m_where As New List(Of KeyValuePair(Of String, Object))

        Public Sub New(ds As ISHDataSource, table As String)
            m_ds = ds
            m_table = table
        End Sub

        Public Sub AddDataParameter(column As String, value As Object)
            m_data.Add(New KeyValuePair(Of String, Object)(column, value))
        End Sub

        Public Sub AddWhereParameter(column As String, value As Object)
            m_where.Add(New KeyValuePair(Of String, Object)(column, value))
        End Sub

        Public Sub PerformUpdate()
            Dim values = m_data.Concat(m_where).Select(Function(p) p.Value).ToArray()
            Dim setPart = m_data.Select(Function(p, i) p.Key & "=@p" & i)
            Dim wherePart = m_where.Select(Function(p, i) p.Key & "=@p" & (m_data.Count + i))
            Sql.Execute(m_ds, "update " & m_table & " set " & String.Join(", ", setPart) & " where " & String.Join(" and ", wherePart), values)
        End Sub
    End Class

    Public Class FMProjektLayer
        Public Shared Function GetAllProjectGroups(ds As ISHDataSource, projektID As Integer) As DataTable
            Return Sql.Query(ds, "select GROUP_UID, PROJECT_ID, NAME from T_PROJEKT_GRUPPEN where PROJECT_ID=@p0 order by NAME", projektID)
        End Function
    End Class

    ''' <summary>A project's groups and, per group, its assignment lists such as "12;7;30".</summary>
    Public Class FMProjektDigitaleBaustelle

        Public Enum ProjektMgmtAssignTypes
            Firmen = 1
            Benutzer = 2
            FMSProject = 3
            Ansprechpartner = 4
            Mask = 5
        End Enum

        Private Shared ReadOnly RowQueries As New Dictionary(Of ProjektMgmtAssignTypes, String) From {
            {ProjektMgmtAssignTypes.Firmen, "select firma as Firma, gewerk as Gewerk, adresse as Adresse, AutoId as FirmenID from T_FIRMENVERWALTUNG where AutoId=@p0"},
            {ProjektMgmtAssignTypes.Benutzer, "select Id as UserID, [User], Name from ixUser where Id=@p0"},
            {ProjektMgmtAssignTypes.FMSProject, "select Id, LIEGID, Wirtschaftskoerper, Name, DWF, RKV_KEY from T_FMS_ZEICHNUNGEN where Id=@p0"},
            {ProjektMgmtAssignTypes.Ansprechpartner, "select f.firma as Firma, f.gewerk as Gewerk, a.Ansprechperson, a.Email, a.Telefon, a.Mobil, a.AutoID as AnspID " &
                "from T_FIRMENVERWALTUNG_ANSPRECHPARTNER a left join T_FIRMENVERWALTUNG f on a.FirmenID=f.AutoId where a.AutoID=@p0"}}

        Private Shared Function GetAssignValue(ds As ISHDataSource, projektID As Integer, groupUid As Guid?, type As ProjektMgmtAssignTypes) As String
            If Not groupUid.HasValue Then Return ""
            Dim dt As DataTable = Sql.Query(ds, "select ASSIGN_VALUE from T_PROJEKT_GRUPPEN_ZUW where PROJECT_ID=@p0 and GROUP_UID=@p1 and ASSIGN_TYPE=@p2", projektID, groupUid.Value, CInt(type))
            Return If(dt.Rows.Count = 0, "", dt.Rows(0)(0).ToString)
        End Function

        ''' <summary>One row per id of the list, in its order, duplicates included.</summary>
        Private Shared Function GetAssigned(ds As ISHDataSource, projektID As Integer, groupUid As Guid, type As ProjektMgmtAssignTypes) As DataTable
            ' The query for id -1 supplies the result columns; a list "12;7;12" then adds the rows
            ' of 12, 7 and 12 in that order, and a non-numeric entry makes CInt throw.
            Dim result As DataTable = Sql.Query(ds, RowQueries(type), -1)
            For Each id As String In GetAssignValue(ds, projektID, groupUid, type).Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
                For Each row As DataRow In Sql.Query(ds, RowQueries(type), CInt(id)).Rows
                    result.Rows.Add(row.ItemArray)
                Next
            Next
            result.AcceptChanges()
            Return result
        End Function

        Public Shared Function GetProjektFirmen(ds As ISHDataSource, projektID As Integer, groupUid As Guid) As DataTable
            Return GetAssigned(ds, projektID, groupUid, ProjektMgmtAssignTypes.Firmen)
        End Function

        Public Shared Function GetProjektUser(ds As ISHDataSource, projektID As Integer, groupUid As Guid) As DataTable
            Return GetAssigned(ds, projektID, groupUid, ProjektMgmtAssignTypes.Benutzer)
        End Function

        Public Shared Function GetProjektAnsprechpersonen(ds As ISHDataSource, projektID As Integer, groupUid As Guid) As DataTable
            Return GetAssigned(ds, projektID, groupUid, ProjektMgmtAssignTypes.Ansprechpartner)
        End Function

        Public Shared Function GetProjektPlane(ds As ISHDataSource, projektID As Integer, groupUid As Guid) As DataTable
            Return GetAssigned(ds, projektID, groupUid, ProjektMgmtAssignTypes.FMSProject)
        End Function

        Public Shared Function GetMaskControls(ds As ISHDataSource, projektID As Integer, groupUid As Guid?) As String
            Return GetAssignValue(ds, projektID, groupUid, ProjektMgmtAssignTypes.Mask)
        End Function

        Public Shared Sub SetOrUpdateAssignValue(ds As ISHDataSource, projektID As Integer, groupUid As Guid?, type As ProjektMgmtAssignTypes, value As String)
            ' Delete then insert replaces any earlier list of this type; groupUid.Value throws
            ' InvalidOperationException when no group is given.
            Sql.Execute(ds, "delete from T_PROJEKT_GRUPPEN_ZUW where PROJECT_ID=@p0 and GROUP_UID=@p1 and ASSIGN_TYPE=@p2", projektID, groupUid.Value, CInt(type))
            Sql.Execute(ds, "insert into T_PROJEKT_GRUPPEN_ZUW (PROJECT_ID, GROUP_UID, ASSIGN_TYPE, ASSIGN_VALUE) values (@p0, @p1, @p2, @p3)", projektID, groupUid.Value, CInt(type), value)
        End Sub

        ''' <summary>Guid.Empty adds a new group; any other uid renames that group.</summary>
        Public Shared Sub SetOrUpdateProjectGroup(ds As ISHDataSource, userID As Integer, projektID As Integer, groupUid As Guid, name As String)
            If groupUid = Guid.Empty Then
                ' The new group's uid is generated here and not returned to the caller.
                Sql.Execute(ds, "insert into T_PROJEKT_GRUPPEN (GROUP_UID, PROJECT_ID, NAME, CHUID, CHDAT) values (@p0, @p1, @p2, @p3, @p4)", Guid.NewGuid, projektID, name, userID, Now)
            Else
                Sql.Execute(ds, "update T_PROJEKT_GRUPPEN set NAME=@p0, CHUID=@p1, CHDAT=@p2 where GROUP_UID=@p3", name, userID, Now, groupUid)
            End If
        End Sub
    End Class

    Public Class FMWebLayer
        Public Shared Function GetRKVViewWebURL(ds As ISHDataSource) As String
            Return PropertyService.Get("RKVView.WebURL", "")
        End Function
    End Class

    Public Class FMFirmen
        Public Shared Function GetAnsprechpartnerByFirmenID(ds As ISHDataSource, firmenID As Integer) As DataTable
            Return Sql.Query(ds, "select Ansprechperson, Funktion, Email, Telefon, Mobil, Fax, Anmerkung from T_FIRMENVERWALTUNG_ANSPRECHPARTNER where FirmenID=@p0 order by Ansprechperson", firmenID)
        End Function
    End Class

    Public Class FMObjektLayer
        Public Shared Function GetCAFMObjektbetreuerByPNR(ds As ISHDataSource, pnr As String) As String
            Dim dt As DataTable = Sql.Query(ds, "select ident from t_fms_person where pnr=@p0", pnr)
            Return If(dt.Rows.Count = 0, pnr, dt.Rows(0)(0).ToString)
        End Function
    End Class
End Namespace

Namespace ISH.QRCode
    Public Class QRCode
        Public Enum BorderSize
            Medium
        End Enum

        ''' <summary>The text as QR code; a scale of 0 or less draws it about 300 pixels wide.</summary>
        Public Shared Function GetQRCode(text As String, scale As Double, border As BorderSize) As Image
            Using generator As New QRCoder.QRCodeGenerator, data As QRCoder.QRCodeData = generator.CreateQrCode(text, QRCoder.QRCodeGenerator.ECCLevel.Q), code As New QRCoder.QRCode(data)
                ' ModuleMatrix.Count includes the quiet zone, so a version 1 code spans 29 modules
                ' and gets 300 \ 29 = 10 pixels per module, 290 pixels in all.
                Return code.GetGraphic(If(scale > 0, CInt(scale), Math.Max(1, 300 \ data.ModuleMatrix.Count)), Color.Black, Color.White, True)
            End Using
        End Function
    End Class
End Namespace
