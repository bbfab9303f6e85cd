Imports System.ComponentModel
Imports System.Windows.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Formbancizu
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BancizumingchengDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.zubs = New System.Windows.Forms.BindingSource(Me.components)
        Me.PaibanDataSet = New auto_shifts_table.paibanDataSet()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.BancizuTableAdapter = New auto_shifts_table.paibanDataSetTableAdapters.bancizuTableAdapter()
        Me.bs = New System.Windows.Forms.BindingSource(Me.components)
        Me.BanciTableAdapter = New auto_shifts_table.paibanDataSetTableAdapters.banciTableAdapter()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.bsrule = New System.Windows.Forms.BindingSource(Me.components)
        Me.PaichutiaojianTableAdapter = New auto_shifts_table.paibanDataSetTableAdapters.paichutiaojianTableAdapter()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SecectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectNoneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InvertSelectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.zubs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PaibanDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsrule, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AutoGenerateColumns = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.BancizumingchengDataGridViewTextBoxColumn})
        Me.DataGridView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.DataGridView1.DataSource = Me.zubs
        Me.DataGridView1.Location = New System.Drawing.Point(34, 13)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 23
        Me.DataGridView1.Size = New System.Drawing.Size(746, 442)
        Me.DataGridView1.TabIndex = 0
        '
        'Column1
        '
        Me.Column1.Frozen = True
        Me.Column1.HeaderText = "SN"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 60
        '
        'BancizumingchengDataGridViewTextBoxColumn
        '
        Me.BancizumingchengDataGridViewTextBoxColumn.DataPropertyName = "bancizumingcheng"
        Me.BancizumingchengDataGridViewTextBoxColumn.Frozen = True
        Me.BancizumingchengDataGridViewTextBoxColumn.HeaderText = "Shift_collection_name"
        Me.BancizumingchengDataGridViewTextBoxColumn.Name = "BancizumingchengDataGridViewTextBoxColumn"
        Me.BancizumingchengDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.BancizumingchengDataGridViewTextBoxColumn.Width = 150
        '
        'zubs
        '
        Me.zubs.DataMember = "bancizu"
        Me.zubs.DataSource = Me.PaibanDataSet
        '
        'PaibanDataSet
        '
        Me.PaibanDataSet.DataSetName = "paibanDataSet"
        Me.PaibanDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(645, 510)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(95, 48)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "&Save"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(443, 510)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(95, 48)
        Me.Button2.TabIndex = 12
        Me.Button2.Text = "&Add shift_collection"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'BancizuTableAdapter
        '
        Me.BancizuTableAdapter.ClearBeforeFill = True
        '
        'bs
        '
        Me.bs.DataMember = "banci"
        Me.bs.DataSource = Me.PaibanDataSet
        '
        'BanciTableAdapter
        '
        Me.BanciTableAdapter.ClearBeforeFill = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(544, 510)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(95, 48)
        Me.Button3.TabIndex = 13
        Me.Button3.Text = "&Delete shift_collection"
        Me.ToolTip1.SetToolTip(Me.Button3, "Please selet row by click left ot row first.")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 15000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Orange
        Me.Button4.Location = New System.Drawing.Point(645, 569)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(95, 31)
        Me.Button4.TabIndex = 24
        Me.Button4.Text = "Back"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(34, 533)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(96, 25)
        Me.Button6.TabIndex = 23
        Me.Button6.Text = "DOWN"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(34, 481)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(96, 25)
        Me.Button5.TabIndex = 22
        Me.Button5.Text = "UP"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(181, 481)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(270, 13)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "Note：click the checkbox to define the member of class." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'bsrule
        '
        Me.bsrule.DataMember = "paichutiaojian"
        Me.bsrule.DataSource = Me.PaibanDataSet
        '
        'PaichutiaojianTableAdapter
        '
        Me.PaichutiaojianTableAdapter.ClearBeforeFill = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(181, 569)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(251, 26)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Multiselect cells and chick 'alt' key  to check all and" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "click 'blank' k" & _
            "ey to unckeck all. "
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SecectToolStripMenuItem, Me.SelectNoneToolStripMenuItem, Me.InvertSelectionToolStripMenuItem, Me.ToolStripMenuItem1, Me.CopyRowToolStripMenuItem, Me.PasteRowToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(149, 120)
        '
        'SecectToolStripMenuItem
        '
        Me.SecectToolStripMenuItem.Name = "SecectToolStripMenuItem"
        Me.SecectToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.SecectToolStripMenuItem.Text = "Select All"
        '
        'SelectNoneToolStripMenuItem
        '
        Me.SelectNoneToolStripMenuItem.Name = "SelectNoneToolStripMenuItem"
        Me.SelectNoneToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.SelectNoneToolStripMenuItem.Text = "Select None"
        '
        'InvertSelectionToolStripMenuItem
        '
        Me.InvertSelectionToolStripMenuItem.Name = "InvertSelectionToolStripMenuItem"
        Me.InvertSelectionToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.InvertSelectionToolStripMenuItem.Text = "Invert Selection"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(145, 6)
        '
        'CopyRowToolStripMenuItem
        '
        Me.CopyRowToolStripMenuItem.Name = "CopyRowToolStripMenuItem"
        Me.CopyRowToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.CopyRowToolStripMenuItem.Text = "Copy Row"
        '
        'PasteRowToolStripMenuItem
        '
        Me.PasteRowToolStripMenuItem.Name = "PasteRowToolStripMenuItem"
        Me.PasteRowToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.PasteRowToolStripMenuItem.Text = "Paste Row"
        '
        'Formbancizu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(792, 613)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Name = "Formbancizu"
        Me.Text = "Shift_collection_member_settingting"
        Me.ToolTip1.SetToolTip(Me, "Multiselect cells and chick 'alt' key  to check all and click 'blank' key to unck" & _
                "eck all. ")
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.zubs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PaibanDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsrule, System.ComponentModel.ISupportInitialize).EndInit()
        Me.bs.Sort = "qishishijian"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents PaibanDataSet As auto_shifts_table.paibanDataSet
    Friend WithEvents zubs As System.Windows.Forms.BindingSource
    Friend WithEvents BancizuTableAdapter As auto_shifts_table.paibanDataSetTableAdapters.bancizuTableAdapter
    Friend WithEvents bs As System.Windows.Forms.BindingSource
    Friend WithEvents BanciTableAdapter As auto_shifts_table.paibanDataSetTableAdapters.banciTableAdapter
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bsrule As System.Windows.Forms.BindingSource
    Friend WithEvents PaichutiaojianTableAdapter As auto_shifts_table.paibanDataSetTableAdapters.paichutiaojianTableAdapter
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BancizumingchengDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SecectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectNoneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InvertSelectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopyRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
