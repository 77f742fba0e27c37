' Stand-in for the host: replaces the host's grid controls and helpers (ISH.ISH_DataGridView,
' ISH.DataGridFilterBox, ISH.ISH_Theming, ISH.RKVView.CommonUIControls.Tools and the column
' helpers of ISH.BLL.FMCommon).
Namespace ISH

    Public Class ISH_DataGridView
        Inherits DataGridView

        Public Sub Fill(view As DataView)
            DataSource = view
        End Sub

        Protected Overrides Function CreateRowsInstance() As DataGridViewRowCollection
            Return New BoundRowCollection(Me)
        End Function

        ''' <summary>Removing a bound row deletes its item from the data source, as the host's grid does (Mono's keeps it).</summary>
        Private Class BoundRowCollection
            Inherits DataGridViewRowCollection

            Public Sub New(grid As DataGridView)
                MyBase.New(grid)
            End Sub

            Public Overrides Sub RemoveAt(index As Integer)
                Dim item As DataRowView = TryCast(Me(index).DataBoundItem, DataRowView)
                If item Is Nothing Then MyBase.RemoveAt(index) Else item.Delete()
            End Sub
        End Class

        Private m_inCellValueChanged As Boolean

        ''' <summary>
        ''' A handler that rebinds the grid ends the edit under way; Mono's grid then commits the cell
        ''' again and raises CellValueChanged anew. As in the host's grid, that commit raises nothing.
        ''' </summary>
        Protected Overrides Sub OnCellValueChanged(e As DataGridViewCellEventArgs)
            If m_inCellValueChanged Then Return
            m_inCellValueChanged = True
            Try
                MyBase.OnCellValueChanged(e)
            Finally
                m_inCellValueChanged = False
            End Try
        End Sub
    End Class

    ''' <summary>A text box that filters the rows bound to its Datagrid once typing pauses.</summary>
    Public Class DataGridFilterBox
        Inherits UserControl

        Private WithEvents m_text As New TextBox With {.Dock = DockStyle.Fill}
        Private WithEvents m_timer As New Timer

        Public Property Datagrid As DataGridView
        Public Property ExcludeColumns As String() = {}
        Public Property FilterLabel As Label
        Public Property FilterPrefix As String
        Public Property FilterPrefixOr As Boolean
        Public Property ManualFilter As String
        Public Property ManualFilterOr As Boolean

        Public Sub New()
            Controls.Add(m_text)
        End Sub

        Public Property FilterDelay As Integer
            Get
                Return m_timer.Interval
            End Get
            Set(value As Integer)
                ' Values below 1 are raised to 1, since a Timer interval below 1 throws.
                m_timer.Interval = Math.Max(1, value)
            End Set
        End Property

        Public Property SetFiltertext As String
            Get
                Return m_text.Text
            End Get
            Set(value As String)
                m_text.Text = value
            End Set
        End Property

        Private Sub m_text_TextChanged(sender As Object, e As EventArgs) Handles m_text.TextChanged
            m_timer.Stop()
            m_timer.Start()
        End Sub

        Private Sub m_timer_Tick(sender As Object, e As EventArgs) Handles m_timer.Tick
            m_timer.Stop()
            ' Filtering acts only on a DataTable source; a grid filled with a DataView, as
            ' ISH_DataGridView.Fill does, is not filtered.
            Dim table As DataTable = TryCast(Datagrid?.DataSource, DataTable)
            If table Is Nothing Then Return
            Dim terms As New List(Of String)
            If m_text.Text <> "" Then
                For Each col As DataColumn In table.Columns
                    If Not ExcludeColumns.Contains(col.ColumnName) Then
                        ' Convert lets LIKE match numeric and date columns as text; quotes are
                        ' doubled and [ and * are bracketed, so typing a*b gives LIKE '*a[*]b*'.
                        terms.Add("Convert([" & col.ColumnName & "], 'System.String') LIKE '*" & m_text.Text.Replace("'", "''").Replace("[", "[[]").Replace("*", "[*]") & "*'")
                    End If
                Next
            End If
            Dim filter As String = String.Join(" OR ", terms)
            filter = Combine(FilterPrefix, FilterPrefixOr, filter)
            filter = Combine(ManualFilter, ManualFilterOr, filter)
            table.DefaultView.RowFilter = filter
            If FilterLabel IsNot Nothing Then FilterLabel.Text = "Anzahl: " & table.DefaultView.Count
        End Sub

        Private Shared Function Combine(expression As String, useOr As Boolean, filter As String) As String
            If String.IsNullOrEmpty(expression) Then Return filter
            If filter = "" Then Return expression
            ' With FilterPrefix x=1 and AND, text terms T give (x=1) AND (T); ManualFilter then
            ' wraps that whole expression the same way.
            Return "(" & expression & ")" & If(useOr, " OR ", " AND ") & "(" & filter & ")"
        End Function
    End Class
End Namespace

Namespace ISH.ISH_Theming
    Public Class Theming
        Public Shared ReadOnly Property CurrentTheme As New Theming
        Public Property AccentColor As Color = Color.SteelBlue
    End Class
End Namespace

Namespace ISH.RKVView.CommonUIControls.Tools
    ''' <summary>Keeps a registered grid's sort order when it is filled again.</summary>
    Public Class DataGridViewServiceProvider
        Private Shared ReadOnly m_registered As New List(Of DataGridView)

        Public Shared Sub Register(dg As DataGridView)
            If Not m_registered.Contains(dg) Then m_registered.Add(dg)
        End Sub

        Public Shared Sub Fill(dg As DataGridView, table As DataTable)
            ' Only registered grids keep their sort; the shared list keeps each registered grid
            ' referenced.
            Dim sortColumn As DataGridViewColumn = If(m_registered.Contains(dg), dg.SortedColumn, Nothing)
            Dim order As SortOrder = dg.SortOrder
            dg.DataSource = table
            If sortColumn IsNot Nothing AndAlso dg.Columns.Contains(sortColumn) Then
                dg.Sort(sortColumn, If(order = SortOrder.Descending, ComponentModel.ListSortDirection.Descending, ComponentModel.ListSortDirection.Ascending))
            End If
        End Sub
    End Class
End Namespace

Namespace ISH.BLL
    Public Class FMCommon
        Public Shared Function AddTextboxColumnToDG(dg As DataGridView, name As String, header As String, dataProperty As String,
                                                    maxInputLength As Integer, width As Integer, autoSizeMode As DataGridViewAutoSizeColumnsMode,
                                                    isReadOnly As Boolean, visible As Boolean, format As String,
                                                    alignment As DataGridViewContentAlignment, style As DataGridViewCellStyle) As DataGridViewTextBoxColumn
            Dim col As New DataGridViewTextBoxColumn With {.Name = name, .HeaderText = header, .DataPropertyName = dataProperty,
                .MaxInputLength = maxInputLength, .Width = width, .AutoSizeMode = CType(autoSizeMode, DataGridViewAutoSizeColumnMode), .ReadOnly = isReadOnly, .Visible = visible}
            If style IsNot Nothing Then col.DefaultCellStyle = style
            col.DefaultCellStyle.Format = format
            col.DefaultCellStyle.Alignment = alignment
            dg.Columns.Add(col)
            Return col
        End Function

        Public Shared Function AddLinkColumnToDG(dg As DataGridView, name As String, header As String, dataProperty As String, width As Integer,
                                                 autoSizeMode As DataGridViewAutoSizeColumnsMode, isReadOnly As Boolean, visible As Boolean) As DataGridViewLinkColumn
            Dim col As New DataGridViewLinkColumn With {.Name = name, .HeaderText = header, .DataPropertyName = dataProperty,
                .Width = width, .AutoSizeMode = CType(autoSizeMode, DataGridViewAutoSizeColumnMode), .ReadOnly = isReadOnly, .Visible = visible}
            dg.Columns.Add(col)
            Return col
        End Function

        ''' <summary>Image column "colDelete"; the host's delete icon is a blank placeholder here.</summary>
        Public Shared Function AddDeleteColumnToDG(dg As DataGridView) As DataGridViewImageColumn
            Dim col As New DataGridViewImageColumn With {.Name = "colDelete", .HeaderText = "", .Width = 25,
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None, .Image = New Bitmap(16, 16)}
            dg.Columns.Add(col)
            Return col
        End Function
    End Class
End Namespace
