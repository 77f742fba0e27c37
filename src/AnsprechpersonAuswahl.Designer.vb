<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AnsprechpersonAuswahl
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AnsprechpersonAuswahl))
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.dgAnsp = New ISH.ISH_DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.picFilter = New System.Windows.Forms.PictureBox()
        Me.txtFilter = New System.Windows.Forms.TextBox()
        Me.lblFilter = New System.Windows.Forms.Label()
        Me.cmdKeineAuswahl = New System.Windows.Forms.Button()
        CType(Me.dgAnsp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(699, 363)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "Schließen"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'dgAnsp
        '
        Me.dgAnsp.AllowUserToAddRows = False
        Me.dgAnsp.AllowUserToDeleteRows = False
        Me.dgAnsp.AllowUserToResizeRows = False
        Me.dgAnsp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgAnsp.BackgroundColor = System.Drawing.Color.White
        Me.dgAnsp.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgAnsp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgAnsp.EnableHeadersVisualStyles = False
        Me.dgAnsp.Location = New System.Drawing.Point(1, 56)
        Me.dgAnsp.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.dgAnsp.MultiSelect = False
        Me.dgAnsp.Name = "dgAnsp"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgAnsp.RowHeadersWidth = 25
        Me.dgAnsp.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgAnsp.ShowEditingIcon = False
        Me.dgAnsp.Size = New System.Drawing.Size(776, 304)
        Me.dgAnsp.TabIndex = 165
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = ISH.ISH_Theming.Theming.CurrentTheme.AccentColor
        Me.Panel2.Location = New System.Drawing.Point(1, 41)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(776, 3)
        Me.Panel2.TabIndex = 167
        '
        'picFilter
        '
        Me.picFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picFilter.BackColor = System.Drawing.Color.WhiteSmoke
        Me.picFilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picFilter.Image = CType(resources.GetObject("picFilter.Image"), System.Drawing.Image)
        Me.picFilter.Location = New System.Drawing.Point(752, 12)
        Me.picFilter.Name = "picFilter"
        Me.picFilter.Size = New System.Drawing.Size(22, 22)
        Me.picFilter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picFilter.TabIndex = 170
        Me.picFilter.TabStop = False
        '
        'txtFilter
        '
        Me.txtFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilter.ForeColor = System.Drawing.Color.Gray
        Me.txtFilter.Location = New System.Drawing.Point(577, 12)
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(176, 22)
        Me.txtFilter.TabIndex = 168
        Me.txtFilter.Text = "Suchtext hier eingeben..."
        '
        'lblFilter
        '
        Me.lblFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFilter.AutoSize = True
        Me.lblFilter.Font = New System.Drawing.Font("Arial", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilter.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblFilter.Location = New System.Drawing.Point(489, 16)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.Size = New System.Drawing.Size(46, 15)
        Me.lblFilter.TabIndex = 169
        Me.lblFilter.Text = "Anzahl"
        '
        'cmdKeineAuswahl
        '
        Me.cmdKeineAuswahl.Location = New System.Drawing.Point(12, 12)
        Me.cmdKeineAuswahl.Name = "cmdKeineAuswahl"
        Me.cmdKeineAuswahl.Size = New System.Drawing.Size(158, 23)
        Me.cmdKeineAuswahl.TabIndex = 171
        Me.cmdKeineAuswahl.TabStop = False
        Me.cmdKeineAuswahl.Text = "keine Userzuweisung"
        Me.cmdKeineAuswahl.UseVisualStyleBackColor = True
        '
        'AnsprechpersonAuswahl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(778, 390)
        Me.Controls.Add(Me.cmdKeineAuswahl)
        Me.Controls.Add(Me.picFilter)
        Me.Controls.Add(Me.txtFilter)
        Me.Controls.Add(Me.lblFilter)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.dgAnsp)
        Me.Controls.Add(Me.cmdClose)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AnsprechpersonAuswahl"
        Me.Text = "Ansprechpartnerauswahl"
        CType(Me.dgAnsp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdClose As Button
    Friend WithEvents dgAnsp As ISH.ISH_DataGridView
    Friend WithEvents Panel2 As Panel
    Friend WithEvents picFilter As PictureBox
    Friend WithEvents txtFilter As TextBox
    Friend WithEvents lblFilter As Label
    Friend WithEvents cmdKeineAuswahl As Button
End Class
