' Stand-in for the host: replaces the host's plug-in manager (ISH.PlugInLib.PlugInManager) with its
' drawing-file picker, and the host's tree node (ISH.BLL.FmsTreeNodes.cFMSTreeNode).
Imports ISH.BLL.FmsTreeNodes
Imports ISH.XMLStructure
Imports Secure.Interface

Namespace ISH.BLL.FmsTreeNodes
    Public Class cFMSTreeNode
        Inherits TreeNode
        Public Property ID As Integer
        Public Property ClassId As Integer
    End Class
End Namespace

Namespace ISH.PlugInLib

    Public Class PlugInManager
        Public Shared ReadOnly Property Instance As New PlugInManager

        ''' <summary>The host's data source; the host stand-in sets it at start.</summary>
        Public Property DataSource As ISHDataSource

        Public ReadOnly Property SecurityProvider As New LROOESecurityProvider

        Public Shared ReadOnly Property ReportsPath As String
            Get
                Return PropertyService.Get("ReportsPath", "")
            End Get
        End Property

        ''' <summary>
        ''' Shows the host's drawing files (those whose DWF ends with an entry of filter, all when it
        ''' is empty) with check boxes; each BeforeCheck goes to handler with the event as sender.
        ''' Cancelling unchecks the checked drawings, so the handler hears them taken back.
        ''' </summary>
        Public Sub SelectDrawingFiles(filter As List(Of String), expandAll As Boolean, handler As TreeViewEventHandler)
            Dim tree As New TreeView With {.CheckBoxes = True, .Dock = DockStyle.Fill}
            For Each row As DataRow In DataSource.RunQuery("select Id, LIEGID, Name, DWF, ClassId from T_FMS_ZEICHNUNGEN order by LIEGID, Name").Rows
                If filter.Count > 0 AndAlso Not filter.Any(Function(f) row("DWF").ToString.EndsWith(f, StringComparison.OrdinalIgnoreCase)) Then Continue For
                Dim parents() As TreeNode = tree.Nodes.Find(row("LIEGID").ToString, False)
                Dim parent As TreeNode = If(parents.Length > 0, parents(0), tree.Nodes.Add(row("LIEGID").ToString, row("LIEGID").ToString))
                parent.Nodes.Add(New cFMSTreeNode With {.ID = CInt(row("Id")), .ClassId = CInt(row("ClassId")), .Text = row("Name").ToString})
            Next
            If expandAll Then tree.ExpandAll()
            AddHandler tree.BeforeCheck, Sub(sender As Object, e As TreeViewCancelEventArgs) handler(e, Nothing)
            Using dialog As New PickerForm("Pläne auswählen", tree)
                If dialog.ShowDialog() <> DialogResult.OK Then
                    For Each node As TreeNode In tree.Nodes.Cast(Of TreeNode).SelectMany(Function(n) n.Nodes.Cast(Of TreeNode)).Where(Function(n) n.Checked).ToList
                        node.Checked = False
                    Next
                End If
            End Using
        End Sub
    End Class

    ''' <summary>A plain host dialog: one content control above OK and Cancel.</summary>
    Public Class PickerForm
        Inherits Form

        Public Sub New(title As String, content As Control)
            Text = title
            Size = New Size(500, 400)
            StartPosition = FormStartPosition.CenterParent
            Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 35, .FlowDirection = FlowDirection.RightToLeft}
            Dim cancel As New Button With {.Text = "Abbrechen", .DialogResult = DialogResult.Cancel}
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            buttons.Controls.AddRange({cancel, ok})
            Controls.Add(content)
            Controls.Add(buttons)
            AcceptButton = ok
            CancelButton = cancel
        End Sub
    End Class

    Public Enum ReportWindowStyle
        Modal
    End Enum

    Public Enum EnumReportAusgabe
        Berichtsausgabe
    End Enum

    ''' <summary>
    ''' Stand-in for the host's report renderer: a window that names the selected report and its
    ''' parameters; no report is rendered.
    ''' </summary>
    Public Class FReports
        Inherits Form

        Public Enum FilterScope
            Project
        End Enum

        Private ReadOnly m_text As New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill}
        Private ReadOnly m_params As String()

        Public Property Filter As FilterScope
        Public Property SelectedReport As String
        Public Property SelectReportEnabled As Boolean = True
        Public ReadOnly Property SQLParameters As New Dictionary(Of String, String)

        Public Sub New(reportsPath As String, scope As String, params() As String, connection As Common.DbConnection,
                       reportFilter As String, userName As String, style As ReportWindowStyle, ausgabe As EnumReportAusgabe)
            m_params = params
            Text = "Bericht (" & scope & ", " & userName & ")"
            Controls.Add(m_text)
        End Sub

        Public Sub RunReport()
            Dim lines As New List(Of String) From {"Bericht: " & SelectedReport, "Parameter: " & String.Join(", ", m_params)}
            lines.AddRange(SQLParameters.Select(Function(p) p.Key & " = " & p.Value))
            m_text.Text = String.Join(Environment.NewLine, lines)
        End Sub
    End Class
End Namespace
