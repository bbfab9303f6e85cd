<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Formbanci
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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Formbanci))
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.DataGridView1 = New EditorGridView
        Me.BanciBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.PaibanDataSet = New auto_shifts_table.paibanDataSet
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button4 = New System.Windows.Forms.Button
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.BanciTableAdapter = New auto_shifts_table.paibanDataSetTableAdapters.banciTableAdapter
        Me.riqizubs = New System.Windows.Forms.BindingSource(Me.components)
        Me.RiqizuTableAdapter = New auto_shifts_table.paibanDataSetTableAdapters.riqizuTableAdapter
        Me.bs = New System.Windows.Forms.BindingSource(Me.components)
        Me.PaibanDataSet1 = New auto_shifts_table.paibanDataSet
        Me.Setting1TableAdapter = New auto_shifts_table.paibanDataSetTableAdapters.setting1TableAdapter
        Me.bsmap = New System.Windows.Forms.BindingSource(Me.components)
        Me.BancimapTableAdapter = New auto_shifts_table.paibanDataSetTableAdapters.bancimapTableAdapter
        Me.bsbancizu = New System.Windows.Forms.BindingSource(Me.components)
        Me.BancizuTableAdapter = New auto_shifts_table.paibanDataSetTableAdapters.bancizuTableAdapter
        Me.bsrule = New System.Windows.Forms.BindingSource(Me.components)
        Me.PaichutiaojianTableAdapter = New auto_shifts_table.paibanDataSetTableAdapters.paichutiaojianTableAdapter
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.shiftname = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.start_time = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ciri = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.endtime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.fenbu = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RenshuDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.houju = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.qianju = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.xinshui = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BanciBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PaibanDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riqizubs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PaibanDataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsmap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsbancizu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsrule, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"1", "2"})
        Me.ComboBox1.Location = New System.Drawing.Point(583, 349)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(102, 21)
        Me.ComboBox1.TabIndex = 9
        Me.ComboBox1.Visible = False
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = "HH:mm"
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(467, 349)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.ShowUpDown = True
        Me.DateTimePicker1.Size = New System.Drawing.Size(110, 20)
        Me.DateTimePicker1.TabIndex = 8
        Me.DateTimePicker1.Value = New Date(2009, 9, 10, 0, 0, 0, 0)
        Me.DateTimePicker1.Visible = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AutoGenerateColumns = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.shiftname, Me.start_time, Me.ciri, Me.endtime, Me.fenbu, Me.RenshuDataGridViewTextBoxColumn, Me.houju, Me.qianju, Me.xinshui})
        Me.DataGridView1.DataSource = Me.BanciBindingSource
        Me.DataGridView1.Location = New System.Drawing.Point(24, 12)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 23
        Me.DataGridView1.Size = New System.Drawing.Size(957, 391)
        Me.DataGridView1.TabIndex = 7
        '
        'BanciBindingSource
        '
        Me.BanciBindingSource.DataMember = "banci"
        Me.BanciBindingSource.DataSource = Me.PaibanDataSet
        Me.BanciBindingSource.Sort = ""
        '
        'PaibanDataSet
        '
        Me.PaibanDataSet.DataSetName = "paibanDataSet"
        Me.PaibanDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(812, 541)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(112, 41)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "&Save" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.ToolTip1.SetToolTip(Me.Button1, "当修改shiftname后，所涉及的shift_collectionandshifts条件要重新setti" & _
                "ng！")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(511, 466)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(95, 31)
        Me.Button2.TabIndex = 12
        Me.Button2.Text = "&Add shift"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(642, 466)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(95, 31)
        Me.Button3.TabIndex = 13
        Me.Button3.Text = "&Delete shift"
        Me.ToolTip1.SetToolTip(Me.Button3, "先通过每行最左端选择行，支持Ctrl,Shiftand鼠标连选。")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(768, 463)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(156, 37)
        Me.Button4.TabIndex = 14
        Me.Button4.Text = "shift_mapping setting"
        Me.ToolTip1.SetToolTip(Me.Button4, "shift映射是建立多个shiftsshift对应一个报表shift的映射。")
        Me.Button4.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(768, 439)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(127, 17)
        Me.CheckBox1.TabIndex = 15
        Me.CheckBox1.Text = "Enable shift_mapping"
        Me.ToolTip1.SetToolTip(Me.CheckBox1, "shift映射是建立多个shiftsshift对应一个报表shift的映射。")
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Orange
        Me.Button5.Location = New System.Drawing.Point(812, 635)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(112, 31)
        Me.Button5.TabIndex = 22
        Me.Button5.Text = "Back"
        Me.ToolTip1.SetToolTip(Me.Button5, "当修改shiftname后，所涉及的shift_collectionandshifts条件要重新setti" & _
                "ng！")
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(23, 485)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(82, 25)
        Me.Button6.TabIndex = 21
        Me.Button6.Text = "Move down"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(23, 439)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(82, 25)
        Me.Button7.TabIndex = 20
        Me.Button7.Text = "Move up"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'BanciTableAdapter
        '
        Me.BanciTableAdapter.ClearBeforeFill = True
        '
        'riqizubs
        '
        Me.riqizubs.DataMember = "riqizu"
        Me.riqizubs.DataSource = Me.PaibanDataSet
        '
        'RiqizuTableAdapter
        '
        Me.RiqizuTableAdapter.ClearBeforeFill = True
        '
        'bs
        '
        Me.bs.DataMember = "setting1"
        Me.bs.DataSource = Me.PaibanDataSet1
        '
        'PaibanDataSet1
        '
        Me.PaibanDataSet1.DataSetName = "paibanDataSet"
        Me.PaibanDataSet1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Setting1TableAdapter
        '
        Me.Setting1TableAdapter.ClearBeforeFill = True
        '
        'bsmap
        '
        Me.bsmap.DataMember = "bancimap"
        Me.bsmap.DataSource = Me.PaibanDataSet
        '
        'BancimapTableAdapter
        '
        Me.BancimapTableAdapter.ClearBeforeFill = True
        '
        'bsbancizu
        '
        Me.bsbancizu.DataMember = "bancizu"
        Me.bsbancizu.DataSource = Me.PaibanDataSet
        '
        'BancizuTableAdapter
        '
        Me.BancizuTableAdapter.ClearBeforeFill = True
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
        Me.Label2.Location = New System.Drawing.Point(21, 555)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(635, 52)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 635)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(576, 65)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'shiftname
        '
        Me.shiftname.DataPropertyName = "name"
        Me.shiftname.HeaderText = "Shiftname"
        Me.shiftname.Name = "shiftname"
        Me.shiftname.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.shiftname.Width = 150
        '
        'start_time
        '
        Me.start_time.DataPropertyName = "qishishijian"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.start_time.DefaultCellStyle = DataGridViewCellStyle1
        Me.start_time.HeaderText = "Start time"
        Me.start_time.Name = "start_time"
        Me.start_time.ReadOnly = True
        Me.start_time.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ciri
        '
        Me.ciri.DataPropertyName = "ciri"
        Me.ciri.HeaderText = "To next_day"
        Me.ciri.Name = "ciri"
        Me.ciri.Width = 60
        '
        'endtime
        '
        Me.endtime.DataPropertyName = "zhongzhishijian"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.endtime.DefaultCellStyle = DataGridViewCellStyle2
        Me.endtime.HeaderText = "End time"
        Me.endtime.Name = "endtime"
        Me.endtime.ReadOnly = True
        Me.endtime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'fenbu
        '
        Me.fenbu.DataPropertyName = "fenbu"
        Me.fenbu.HeaderText = "Shift day"
        Me.fenbu.Name = "fenbu"
        Me.fenbu.ReadOnly = True
        Me.fenbu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.fenbu.Width = 120
        '
        'RenshuDataGridViewTextBoxColumn
        '
        Me.RenshuDataGridViewTextBoxColumn.DataPropertyName = "renshu"
        Me.RenshuDataGridViewTextBoxColumn.HeaderText = "Employee number"
        Me.RenshuDataGridViewTextBoxColumn.Name = "RenshuDataGridViewTextBoxColumn"
        Me.RenshuDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.RenshuDataGridViewTextBoxColumn.Width = 60
        '
        'houju
        '
        Me.houju.DataPropertyName = "houju"
        Me.houju.HeaderText = "The min_hours befor next_shift"
        Me.houju.Name = "houju"
        Me.houju.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.houju.Width = 180
        '
        'qianju
        '
        Me.qianju.DataPropertyName = "qianju"
        Me.qianju.HeaderText = "valid worktime(H) "
        Me.qianju.Name = "qianju"
        Me.qianju.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'xinshui
        '
        Me.xinshui.DataPropertyName = "xinshui"
        Me.xinshui.HeaderText = "Prize"
        Me.xinshui.Name = "xinshui"
        Me.xinshui.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Formbanci
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(992, 722)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.DataGridView1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Formbanci"
        Me.Text = "shiftsetting"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BanciBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PaibanDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riqizubs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PaibanDataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsmap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsbancizu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsrule, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents PaibanDataSet As auto_shifts_table.paibanDataSet
    Friend WithEvents BanciBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents BanciTableAdapter As auto_shifts_table.paibanDataSetTableAdapters.banciTableAdapter
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents riqizubs As System.Windows.Forms.BindingSource
    Friend WithEvents RiqizuTableAdapter As auto_shifts_table.paibanDataSetTableAdapters.riqizuTableAdapter
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents bs As System.Windows.Forms.BindingSource
    Friend WithEvents PaibanDataSet1 As auto_shifts_table.paibanDataSet
    Friend WithEvents Setting1TableAdapter As auto_shifts_table.paibanDataSetTableAdapters.setting1TableAdapter
    Friend WithEvents bsmap As System.Windows.Forms.BindingSource
    Friend WithEvents BancimapTableAdapter As auto_shifts_table.paibanDataSetTableAdapters.bancimapTableAdapter
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents bsbancizu As System.Windows.Forms.BindingSource
    Friend WithEvents BancizuTableAdapter As auto_shifts_table.paibanDataSetTableAdapters.bancizuTableAdapter
    Friend WithEvents bsrule As System.Windows.Forms.BindingSource
    Friend WithEvents PaichutiaojianTableAdapter As auto_shifts_table.paibanDataSetTableAdapters.paichutiaojianTableAdapter
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents shiftname As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents start_time As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ciri As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents endtime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fenbu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RenshuDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents houju As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents qianju As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents xinshui As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
