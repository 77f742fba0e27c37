' Stand-in for the host: replaces the host's pickers and document dialogs (ISH.BLL.Persons.PersonSelector,
' ISH.BLL.FDocFirmenAuswahl, ISH.BLL.LROOE.FDoc, ISH.BLL.Documents.DocumentHelper).
Imports ISH.PlugInLib
Imports ISH.XMLStructure

Namespace ISH.BLL.Persons
    ''' <summary>Picks up to maxCount persons of t_fms_person; PNRs is "pnr;pnr;".</summary>
    Public Class PersonSelector
        Public Enum FormContent
            FormContainsAllValidPersonData
        End Enum
        Public Enum FormInitialState
            FormInitialStateNormalMode
        End Enum
        Public Enum ExternalActions
            ExternalActionMoveUpDown
        End Enum

        Private ReadOnly m_ds As ISHDataSource
        Private ReadOnly m_maxCount As Integer
        Public Property PNRs As String = ""

        Public Sub New(search As String, maxCount As Integer, ds As ISHDataSource, content As FormContent,
                       state As FormInitialState, actions As ExternalActions, owner As Object)
            m_ds = ds
            m_maxCount = maxCount
        End Sub

        Public Function ShowSelector(owner As IWin32Window) As DialogResult
            Dim list As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}
            For Each row As DataRow In m_ds.RunQuery("select pnr, ident from t_fms_person order by ident").Rows
                list.Items.Add(New Person With {.Pnr = row("pnr").ToString, .Ident = row("ident").ToString})
            Next
            Using dialog As New PickerForm("Personen auswählen", list)
                Dim result As DialogResult = dialog.ShowDialog(owner)
                ' PNRs is rebuilt even when the dialog is cancelled, so callers check the result;
                ' checked persons are taken in list order, so with maxCount 2 a third checked one
                ' is dropped.
                PNRs = String.Concat(list.CheckedItems.Cast(Of Person).Take(m_maxCount).Select(Function(p) p.Pnr & ";"))
                Return result
            End Using
        End Function

        Private Class Person
            Public Pnr, Ident As String
            Public Overrides Function ToString() As String
                Return Ident
            End Function
        End Class
    End Class
End Namespace

Namespace ISH.BLL
    ''' <summary>Picks one company of T_FIRMENVERWALTUNG; pFirmenID stays -1 when none is taken.</summary>
    Public Class FDocFirmenAuswahl
        Inherits PickerForm

        Private ReadOnly m_list As New ListBox With {.Dock = DockStyle.Fill}
        Public pFirmenID As Integer = -1

        Public Sub New(ds As ISHDataSource)
            MyBase.New("Firma auswählen", New Panel With {.Dock = DockStyle.Fill})
            Controls(0).Controls.Add(m_list)
            m_list.DisplayMember = "firma"
            m_list.ValueMember = "AutoId"
            m_list.DataSource = ds.RunQuery("select AutoId, firma from T_FIRMENVERWALTUNG order by firma")
        End Sub

        Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
            ' Only OK with a selected row sets the id, read from the AutoId column through
            ' ValueMember.
            If DialogResult = DialogResult.OK AndAlso m_list.SelectedValue IsNot Nothing Then pFirmenID = CInt(m_list.SelectedValue)
            MyBase.OnFormClosed(e)
        End Sub
    End Class
End Namespace

Namespace ISH.BLL.Documents
    Public Class DocumentHelper
        ''' <summary>Opens a stored document with its associated program; Nothing when it cannot be opened.</summary>
        Public Shared Function OpenDocument(docID As Object, ds As ISHDataSource) As Process
            Dim rows As DataRowCollection = Sql.Query(ds, "select path, label, ext from T_FMS_DOKUMENTE where DocID=@p0", docID).Rows
            Dim path As String = If(rows.Count = 0, "", IO.Path.Combine(rows(0)("path").ToString, rows(0)("label").ToString & "." & rows(0)("ext").ToString))
            If Not IO.File.Exists(path) Then
                MsgBox("Dokument wurde nicht gefunden!" & vbNewLine & path, MsgBoxStyle.Exclamation)
                Return Nothing
            End If
            Try
                ' Process.Start gives Nothing when no new process is started, so a successful open
                ' can still return Nothing.
                Return Process.Start(New ProcessStartInfo(path) With {.UseShellExecute = True})
            Catch ex As Exception
                MsgBox("Dokument ist mit keinem Programm verknüpft!" & vbNewLine & path, MsgBoxStyle.Exclamation)
                Return Nothing
            End Try
        End Function
    End Class
End Namespace

Namespace ISH.BLL.LROOE
    ''' <summary>The documents of one key; "Hinzufügen" stores a file under DocServerPath and lists it.</summary>
    Public Class FDoc
        Inherits PickerForm

        Private ReadOnly m_ds As ISHDataSource
        Private ReadOnly m_catID, m_docType As Integer
        Private ReadOnly m_key As String
        Private ReadOnly m_grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}

        Public Property DocServerPath As String
        Public Property DocServerVerifyPath As String
        Public Property DocServerTimeOut As Integer
        Public Property DocServerUse As Boolean

        Public Sub New(ds As ISHDataSource, pmanager As PlugInManager, catID As Integer, docType As Integer, key As String, writeAllowed As Boolean)
            MyBase.New("Dokumente " & key, New Panel With {.Dock = DockStyle.Fill})
            m_ds = ds
            m_catID = catID
            m_docType = docType
            m_key = key
            Dim add As New Button With {.Text = "Hinzufügen", .Dock = DockStyle.Top, .Enabled = writeAllowed}
            AddHandler add.Click, Sub()
                                      Using dialog As New OpenFileDialog
                                          If dialog.ShowDialog(Me) = DialogResult.OK Then AddFile(dialog.FileName)
                                      End Using
                                  End Sub
            Controls(0).Controls.AddRange({m_grid, add})
            LoadDocuments()
        End Sub

        ''' <summary>Copies the file under DocServerPath (kept where it is without the server) and records it.</summary>
        Public Sub AddFile(file As String)
            ' Without DocServerUse the record points at the file where it lies; with it, Plan.pdf
            ' is copied under DocServerPath\key as a new guid name and recorded with name Plan.pdf
            ' and ext pdf.
            Dim folder As String = If(DocServerUse, IO.Path.Combine(DocServerPath, m_key), IO.Path.GetDirectoryName(file))
            Dim label As String = IO.Path.GetFileNameWithoutExtension(file)
            If DocServerUse Then
                IO.Directory.CreateDirectory(folder)
                label = Guid.NewGuid.ToString("N")
                IO.File.Copy(file, IO.Path.Combine(folder, label & IO.Path.GetExtension(file)))
            End If
            Sql.Execute(m_ds, "insert into T_FMS_DOKUMENTE (categoryid, doctype, dockey, bezeichnung, datum_vertrag, path, name, label, ext) values (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8)",
                        m_catID, m_docType, m_key, IO.Path.GetFileNameWithoutExtension(file), Today, folder, IO.Path.GetFileName(file), label, IO.Path.GetExtension(file).TrimStart("."c))
            LoadDocuments()
        End Sub

        Private Sub LoadDocuments()
            m_grid.DataSource = Sql.Query(m_ds, "select DocID, bezeichnung, name, datum_vertrag from T_FMS_DOKUMENTE where categoryid=@p0 and doctype=@p1 and dockey=@p2", m_catID, m_docType, m_key)
        End Sub
    End Class
End Namespace
