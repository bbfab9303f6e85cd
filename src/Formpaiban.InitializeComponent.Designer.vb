Partial Class Formpaiban
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Formpaiban))
        Me.DataGridView1 = New DataBoundGridView
        Me.IdidDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RiqiDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BanciIDIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.XingmingIDIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ShifouzhibanDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ZhibanshijianDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.bs = New System.Windows.Forms.BindingSource(Me.components)
        Me.PaibanDataSet = New auto_shifts_table.paibanDataSet
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.OleDbCommandBuilder1 = New System.Data.OleDb.OleDbCommandBuilder
        Me.con = New System.Data.OleDb.OleDbConnection
        Me.DataSettemp = New System.Data.DataSet
        Me.DataGridView2 = New DataBoundGridView
        Me.IdidDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RiqiDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BanciIDIDDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.XingmingIDIDDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ShifouzhibanDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ZhibanshijianDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OdbcSelectCommand3 = New System.Data.Odbc.OdbcCommand
        Me.OdbcInsertCommand3 = New System.Data.Odbc.OdbcCommand
        Me.OdbcUpdateCommand3 = New System.Data.Odbc.OdbcCommand
        Me.OdbcDeleteCommand3 = New System.Data.Odbc.OdbcCommand
        Me.OdbcDataAdapter3 = New System.Data.Odbc.OdbcDataAdapter
        Me.OleDbSelectCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbConnection1 = New System.Data.OleDb.OleDbConnection
        Me.OleDbInsertCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbUpdateCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbDeleteCommand1 = New System.Data.OleDb.OleDbCommand
        Me.dataadapter1 = New System.Data.OleDb.OleDbDataAdapter
        Me.bstemp = New System.Windows.Forms.BindingSource(Me.components)
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.OleDbCommandBuilder2 = New System.Data.OleDb.OleDbCommandBuilder
        Me.OleDbSelectCommand2 = New System.Data.OleDb.OleDbCommand
        Me.OleDbInsertCommand2 = New System.Data.OleDb.OleDbCommand
        Me.OleDbConnection2 = New System.Data.OleDb.OleDbConnection
        Me.OleDbUpdateCommand2 = New System.Data.OleDb.OleDbCommand
        Me.OleDbDeleteCommand2 = New System.Data.OleDb.OleDbCommand
        Me.dataadapter2 = New System.Data.OleDb.OleDbDataAdapter
        Me.Button8 = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Button7 = New System.Windows.Forms.Button
        Me.sf2 = New System.Windows.Forms.SaveFileDialog
        Me.Label2 = New System.Windows.Forms.Label
        Me.Button6 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.ZhibandibiaoTableAdapter = New auto_shifts_table.paibanDataSetTableAdapters.zhibandibiaoTableAdapter
        Me.bsrenyuan = New System.Windows.Forms.BindingSource(Me.components)
        Me.JibenxinxiTableAdapter = New auto_shifts_table.paibanDataSetTableAdapters.jibenxinxiTableAdapter
        Me.Del1 = New auto_shifts_table.paibanDataSetTableAdapters.delete1
        Me.bsrenyuanzu = New System.Windows.Forms.BindingSource(Me.components)
        Me.RenyuanzuTableAdapter = New auto_shifts_table.paibanDataSetTableAdapters.renyuanzuTableAdapter
        Me.bsriqi = New System.Windows.Forms.BindingSource(Me.components)
        Me.RiqileixingTableAdapter = New auto_shifts_table.paibanDataSetTableAdapters.riqileixingTableAdapter
        Me.bsriqizu = New System.Windows.Forms.BindingSource(Me.components)
        Me.RiqizuTableAdapter = New auto_shifts_table.paibanDataSetTableAdapters.riqizuTableAdapter
        Me.bsbanci = New System.Windows.Forms.BindingSource(Me.components)
        Me.BanciTableAdapter = New auto_shifts_table.paibanDataSetTableAdapters.banciTableAdapter
        Me.bsbancizu = New System.Windows.Forms.BindingSource(Me.components)
        Me.BancizuTableAdapter = New auto_shifts_table.paibanDataSetTableAdapters.bancizuTableAdapter
        Me.bsrule = New System.Windows.Forms.BindingSource(Me.components)
        Me.PaichutiaojianTableAdapter = New auto_shifts_table.paibanDataSetTableAdapters.paichutiaojianTableAdapter
        Me.bstiaojian = New System.Windows.Forms.BindingSource(Me.components)
        Me.RiqileixingTableAdapter1 = New auto_shifts_table.paibanDataSetTableAdapters.riqileixingTableAdapter
        Me.bsmap = New System.Windows.Forms.BindingSource(Me.components)
        Me.BancimapTableAdapter = New auto_shifts_table.paibanDataSetTableAdapters.bancimapTableAdapter
        Me.PaibanDataSet1BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PaibanDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSettemp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bstemp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.bsrenyuan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsrenyuanzu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsriqi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsriqizu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsbanci, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsbancizu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsrule, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bstiaojian, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsmap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PaibanDataSet1BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AutoGenerateColumns = False
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IdidDataGridViewTextBoxColumn, Me.RiqiDataGridViewTextBoxColumn, Me.BanciIDIDDataGridViewTextBoxColumn, Me.XingmingIDIDDataGridViewTextBoxColumn, Me.ShifouzhibanDataGridViewTextBoxColumn, Me.ZhibanshijianDataGridViewTextBoxColumn})
        Me.DataGridView1.DataSource = Me.bs
        Me.DataGridView1.Location = New System.Drawing.Point(33, 133)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowTemplate.Height = 23
        Me.DataGridView1.Size = New System.Drawing.Size(673, 454)
        Me.DataGridView1.TabIndex = 2
        '
        'IdidDataGridViewTextBoxColumn
        '
        Me.IdidDataGridViewTextBoxColumn.DataPropertyName = "idid"
        Me.IdidDataGridViewTextBoxColumn.HeaderText = "idid"
        Me.IdidDataGridViewTextBoxColumn.Name = "IdidDataGridViewTextBoxColumn"
        Me.IdidDataGridViewTextBoxColumn.ReadOnly = True
        Me.IdidDataGridViewTextBoxColumn.Width = 79
        '
        'RiqiDataGridViewTextBoxColumn
        '
        Me.RiqiDataGridViewTextBoxColumn.DataPropertyName = "riqi"
        Me.RiqiDataGridViewTextBoxColumn.HeaderText = "riqi"
        Me.RiqiDataGridViewTextBoxColumn.Name = "RiqiDataGridViewTextBoxColumn"
        Me.RiqiDataGridViewTextBoxColumn.ReadOnly = True
        Me.RiqiDataGridViewTextBoxColumn.Width = 79
        '
        'BanciIDIDDataGridViewTextBoxColumn
        '
        Me.BanciIDIDDataGridViewTextBoxColumn.DataPropertyName = "banciIDID"
        Me.BanciIDIDDataGridViewTextBoxColumn.HeaderText = "banciIDID"
        Me.BanciIDIDDataGridViewTextBoxColumn.Name = "BanciIDIDDataGridViewTextBoxColumn"
        Me.BanciIDIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.BanciIDIDDataGridViewTextBoxColumn.Width = 78
        '
        'XingmingIDIDDataGridViewTextBoxColumn
        '
        Me.XingmingIDIDDataGridViewTextBoxColumn.DataPropertyName = "xingmingIDID"
        Me.XingmingIDIDDataGridViewTextBoxColumn.HeaderText = "xingmingIDID"
        Me.XingmingIDIDDataGridViewTextBoxColumn.Name = "XingmingIDIDDataGridViewTextBoxColumn"
        Me.XingmingIDIDDataGridViewTextBoxColumn.ReadOnly = True
        Me.XingmingIDIDDataGridViewTextBoxColumn.Width = 79
        '
        'ShifouzhibanDataGridViewTextBoxColumn
        '
        Me.ShifouzhibanDataGridViewTextBoxColumn.DataPropertyName = "shifouzhiban"
        Me.ShifouzhibanDataGridViewTextBoxColumn.HeaderText = "shifouzhiban"
        Me.ShifouzhibanDataGridViewTextBoxColumn.Name = "ShifouzhibanDataGridViewTextBoxColumn"
        Me.ShifouzhibanDataGridViewTextBoxColumn.ReadOnly = True
        Me.ShifouzhibanDataGridViewTextBoxColumn.Width = 79
        '
        'ZhibanshijianDataGridViewTextBoxColumn
        '
        Me.ZhibanshijianDataGridViewTextBoxColumn.DataPropertyName = "zhibanshijian"
        Me.ZhibanshijianDataGridViewTextBoxColumn.HeaderText = "zhibanshijian"
        Me.ZhibanshijianDataGridViewTextBoxColumn.Name = "ZhibanshijianDataGridViewTextBoxColumn"
        Me.ZhibanshijianDataGridViewTextBoxColumn.ReadOnly = True
        Me.ZhibanshijianDataGridViewTextBoxColumn.Width = 79
        '
        'bs
        '
        Me.bs.DataMember = "zhibandibiao"
        Me.bs.DataSource = Me.PaibanDataSet
        '
        'PaibanDataSet
        '
        Me.PaibanDataSet.DataSetName = "paibanDataSet"
        Me.PaibanDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(622, 11)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(57, 51)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "删除"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(632, 11)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(53, 51)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "save"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(627, 11)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(58, 49)
        Me.Button3.TabIndex = 5
        Me.Button3.Text = "初始化"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'OleDbCommandBuilder1
        '
        '
        'con
        '
        Me.con.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=|DataDirectory|\paiban.mdb"
        '
        'DataSettemp
        '
        Me.DataSettemp.DataSetName = "NewDataSet"
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AutoGenerateColumns = False
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IdidDataGridViewTextBoxColumn1, Me.RiqiDataGridViewTextBoxColumn1, Me.BanciIDIDDataGridViewTextBoxColumn1, Me.XingmingIDIDDataGridViewTextBoxColumn1, Me.ShifouzhibanDataGridViewTextBoxColumn1, Me.ZhibanshijianDataGridViewTextBoxColumn1})
        Me.DataGridView2.DataSource = Me.bs
        Me.DataGridView2.Location = New System.Drawing.Point(33, 133)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.RowTemplate.Height = 23
        Me.DataGridView2.Size = New System.Drawing.Size(747, 454)
        Me.DataGridView2.TabIndex = 6
        '
        'IdidDataGridViewTextBoxColumn1
        '
        Me.IdidDataGridViewTextBoxColumn1.DataPropertyName = "idid"
        Me.IdidDataGridViewTextBoxColumn1.HeaderText = "idid"
        Me.IdidDataGridViewTextBoxColumn1.Name = "IdidDataGridViewTextBoxColumn1"
        Me.IdidDataGridViewTextBoxColumn1.ReadOnly = True
        Me.IdidDataGridViewTextBoxColumn1.Width = 79
        '
        'RiqiDataGridViewTextBoxColumn1
        '
        Me.RiqiDataGridViewTextBoxColumn1.DataPropertyName = "riqi"
        Me.RiqiDataGridViewTextBoxColumn1.HeaderText = "riqi"
        Me.RiqiDataGridViewTextBoxColumn1.Name = "RiqiDataGridViewTextBoxColumn1"
        Me.RiqiDataGridViewTextBoxColumn1.ReadOnly = True
        Me.RiqiDataGridViewTextBoxColumn1.Width = 79
        '
        'BanciIDIDDataGridViewTextBoxColumn1
        '
        Me.BanciIDIDDataGridViewTextBoxColumn1.DataPropertyName = "banciIDID"
        Me.BanciIDIDDataGridViewTextBoxColumn1.HeaderText = "banciIDID"
        Me.BanciIDIDDataGridViewTextBoxColumn1.Name = "BanciIDIDDataGridViewTextBoxColumn1"
        Me.BanciIDIDDataGridViewTextBoxColumn1.ReadOnly = True
        Me.BanciIDIDDataGridViewTextBoxColumn1.Width = 78
        '
        'XingmingIDIDDataGridViewTextBoxColumn1
        '
        Me.XingmingIDIDDataGridViewTextBoxColumn1.DataPropertyName = "xingmingIDID"
        Me.XingmingIDIDDataGridViewTextBoxColumn1.HeaderText = "xingmingIDID"
        Me.XingmingIDIDDataGridViewTextBoxColumn1.Name = "XingmingIDIDDataGridViewTextBoxColumn1"
        Me.XingmingIDIDDataGridViewTextBoxColumn1.ReadOnly = True
        Me.XingmingIDIDDataGridViewTextBoxColumn1.Width = 79
        '
        'ShifouzhibanDataGridViewTextBoxColumn1
        '
        Me.ShifouzhibanDataGridViewTextBoxColumn1.DataPropertyName = "shifouzhiban"
        Me.ShifouzhibanDataGridViewTextBoxColumn1.HeaderText = "shifouzhiban"
        Me.ShifouzhibanDataGridViewTextBoxColumn1.Name = "ShifouzhibanDataGridViewTextBoxColumn1"
        Me.ShifouzhibanDataGridViewTextBoxColumn1.ReadOnly = True
        Me.ShifouzhibanDataGridViewTextBoxColumn1.Width = 79
        '
        'ZhibanshijianDataGridViewTextBoxColumn1
        '
        Me.ZhibanshijianDataGridViewTextBoxColumn1.DataPropertyName = "zhibanshijian"
        Me.ZhibanshijianDataGridViewTextBoxColumn1.HeaderText = "zhibanshijian"
        Me.ZhibanshijianDataGridViewTextBoxColumn1.Name = "ZhibanshijianDataGridViewTextBoxColumn1"
        Me.ZhibanshijianDataGridViewTextBoxColumn1.ReadOnly = True
        Me.ZhibanshijianDataGridViewTextBoxColumn1.Width = 79
        '
        'OdbcDataAdapter3
        '
        Me.OdbcDataAdapter3.DeleteCommand = Me.OdbcDeleteCommand3
        Me.OdbcDataAdapter3.InsertCommand = Me.OdbcInsertCommand3
        Me.OdbcDataAdapter3.SelectCommand = Me.OdbcSelectCommand3
        Me.OdbcDataAdapter3.UpdateCommand = Me.OdbcUpdateCommand3
        '
        'OleDbSelectCommand1
        '
        Me.OleDbSelectCommand1.CommandText = "SELECT jibenxinxi.*, zhibandibiao.*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM jibenxinxi, zhibandibiao"
        Me.OleDbSelectCommand1.Connection = Me.OleDbConnection1
        '
        'OleDbConnection1
        '
        Me.OleDbConnection1.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=I:\2009\shifts软件4.0\shifts软件4.0\pa" & _
            "iban.mdb"
        '
        'OleDbInsertCommand1
        '
        Me.OleDbInsertCommand1.CommandText = "INSERT INTO `zhibandibiao` (`riqi`, `banciIDID`, `ID`, `xingmingIDID`, `shifouzh" & _
            "iban`, `zuijinzhibanshijian`, `zhibanshijian`) VALUES (?, ?, ?, ?, ?, ?, ?)"
        Me.OleDbInsertCommand1.Connection = Me.OleDbConnection1
        Me.OleDbInsertCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("riqi", System.Data.OleDb.OleDbType.[Date], 0, "riqi"), New System.Data.OleDb.OleDbParameter("banciIDID", System.Data.OleDb.OleDbType.[Integer], 0, "banciIDID"), New System.Data.OleDb.OleDbParameter("ID", System.Data.OleDb.OleDbType.[Integer], 0, "ID"), New System.Data.OleDb.OleDbParameter("xingmingIDID", System.Data.OleDb.OleDbType.[Integer], 0, "xingmingIDID"), New System.Data.OleDb.OleDbParameter("shifouzhiban", System.Data.OleDb.OleDbType.VarWChar, 0, "shifouzhiban"), New System.Data.OleDb.OleDbParameter("zuijinzhibanshijian", System.Data.OleDb.OleDbType.VarWChar, 0, "zuijinzhibanshijian"), New System.Data.OleDb.OleDbParameter("zhibanshijian", System.Data.OleDb.OleDbType.VarWChar, 0, "zhibanshijian")})
        '
        'OleDbUpdateCommand1
        '
        Me.OleDbUpdateCommand1.CommandText = resources.GetString("OleDbUpdateCommand1.CommandText")
        Me.OleDbUpdateCommand1.Connection = Me.OleDbConnection1
        Me.OleDbUpdateCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("riqi", System.Data.OleDb.OleDbType.[Date], 0, "riqi"), New System.Data.OleDb.OleDbParameter("banciIDID", System.Data.OleDb.OleDbType.[Integer], 0, "banciIDID"), New System.Data.OleDb.OleDbParameter("ID", System.Data.OleDb.OleDbType.[Integer], 0, "ID"), New System.Data.OleDb.OleDbParameter("xingmingIDID", System.Data.OleDb.OleDbType.[Integer], 0, "xingmingIDID"), New System.Data.OleDb.OleDbParameter("shifouzhiban", System.Data.OleDb.OleDbType.VarWChar, 0, "shifouzhiban"), New System.Data.OleDb.OleDbParameter("zuijinzhibanshijian", System.Data.OleDb.OleDbType.VarWChar, 0, "zuijinzhibanshijian"), New System.Data.OleDb.OleDbParameter("zhibanshijian", System.Data.OleDb.OleDbType.VarWChar, 0, "zhibanshijian"), New System.Data.OleDb.OleDbParameter("IsNull_riqi", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "riqi", System.Data.DataRowVersion.Original, True, Nothing), New System.Data.OleDb.OleDbParameter("Original_riqi", System.Data.OleDb.OleDbType.[Date], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "riqi", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("IsNull_banciIDID", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "banciIDID", System.Data.DataRowVersion.Original, True, Nothing), New System.Data.OleDb.OleDbParameter("Original_banciIDID", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "banciIDID", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("IsNull_ID", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, True, Nothing), New System.Data.OleDb.OleDbParameter("Original_ID", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("IsNull_xingmingIDID", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "xingmingIDID", System.Data.DataRowVersion.Original, True, Nothing), New System.Data.OleDb.OleDbParameter("Original_xingmingIDID", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "xingmingIDID", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("IsNull_shifouzhiban", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "shifouzhiban", System.Data.DataRowVersion.Original, True, Nothing), New System.Data.OleDb.OleDbParameter("Original_shifouzhiban", System.Data.OleDb.OleDbType.VarWChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "shifouzhiban", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("IsNull_zuijinzhibanshijian", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "zuijinzhibanshijian", System.Data.DataRowVersion.Original, True, Nothing), New System.Data.OleDb.OleDbParameter("Original_zuijinzhibanshijian", System.Data.OleDb.OleDbType.VarWChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "zuijinzhibanshijian", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("IsNull_zhibanshijian", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "zhibanshijian", System.Data.DataRowVersion.Original, True, Nothing), New System.Data.OleDb.OleDbParameter("Original_zhibanshijian", System.Data.OleDb.OleDbType.VarWChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "zhibanshijian", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_idid", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "idid", System.Data.DataRowVersion.Original, Nothing)})
        '
        'OleDbDeleteCommand1
        '
        Me.OleDbDeleteCommand1.CommandText = resources.GetString("OleDbDeleteCommand1.CommandText")
        Me.OleDbDeleteCommand1.Connection = Me.OleDbConnection1
        Me.OleDbDeleteCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("IsNull_riqi", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "riqi", System.Data.DataRowVersion.Original, True, Nothing), New System.Data.OleDb.OleDbParameter("Original_riqi", System.Data.OleDb.OleDbType.[Date], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "riqi", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("IsNull_banciIDID", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "banciIDID", System.Data.DataRowVersion.Original, True, Nothing), New System.Data.OleDb.OleDbParameter("Original_banciIDID", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "banciIDID", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("IsNull_ID", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, True, Nothing), New System.Data.OleDb.OleDbParameter("Original_ID", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ID", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("IsNull_xingmingIDID", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "xingmingIDID", System.Data.DataRowVersion.Original, True, Nothing), New System.Data.OleDb.OleDbParameter("Original_xingmingIDID", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "xingmingIDID", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("IsNull_shifouzhiban", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "shifouzhiban", System.Data.DataRowVersion.Original, True, Nothing), New System.Data.OleDb.OleDbParameter("Original_shifouzhiban", System.Data.OleDb.OleDbType.VarWChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "shifouzhiban", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("IsNull_zuijinzhibanshijian", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "zuijinzhibanshijian", System.Data.DataRowVersion.Original, True, Nothing), New System.Data.OleDb.OleDbParameter("Original_zuijinzhibanshijian", System.Data.OleDb.OleDbType.VarWChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "zuijinzhibanshijian", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("IsNull_zhibanshijian", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "zhibanshijian", System.Data.DataRowVersion.Original, True, Nothing), New System.Data.OleDb.OleDbParameter("Original_zhibanshijian", System.Data.OleDb.OleDbType.VarWChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "zhibanshijian", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_idid", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "idid", System.Data.DataRowVersion.Original, Nothing)})
        '
        'dataadapter1
        '
        Me.dataadapter1.DeleteCommand = Me.OleDbDeleteCommand1
        Me.dataadapter1.InsertCommand = Me.OleDbInsertCommand1
        Me.dataadapter1.SelectCommand = Me.OleDbSelectCommand1
        Me.dataadapter1.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Table", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("jibenxinxi.ID", "jibenxinxi.ID"), New System.Data.Common.DataColumnMapping("name", "name"), New System.Data.Common.DataColumnMapping("age", "age"), New System.Data.Common.DataColumnMapping("sex", "sex"), New System.Data.Common.DataColumnMapping("jiguan", "jiguan"), New System.Data.Common.DataColumnMapping("zhengzhi", "zhengzhi"), New System.Data.Common.DataColumnMapping("zhicheng", "zhicheng"), New System.Data.Common.DataColumnMapping("banshukongjian", "banshukongjian"), New System.Data.Common.DataColumnMapping("qianyibanxuhao", "qianyibanxuhao"), New System.Data.Common.DataColumnMapping("jiatingzhuzhi", "jiatingzhuzhi"), New System.Data.Common.DataColumnMapping("jibenxinxi.idid", "jibenxinxi.idid"), New System.Data.Common.DataColumnMapping("suoshuzuID", "suoshuzuID"), New System.Data.Common.DataColumnMapping("jibenxinxi.zuijinzhibanshijian", "jibenxinxi.zuijinzhibanshijian"), New System.Data.Common.DataColumnMapping("zuijinbanciID", "zuijinbanciID"), New System.Data.Common.DataColumnMapping("lianxutianshu", "lianxutianshu"), New System.Data.Common.DataColumnMapping("julixiangliang", "julixiangliang"), New System.Data.Common.DataColumnMapping("zhibancishu", "zhibancishu"), New System.Data.Common.DataColumnMapping("suoshutaizhan", "suoshutaizhan"), New System.Data.Common.DataColumnMapping("riqi", "riqi"), New System.Data.Common.DataColumnMapping("banciIDID", "banciIDID"), New System.Data.Common.DataColumnMapping("zhibandibiao.ID", "zhibandibiao.ID"), New System.Data.Common.DataColumnMapping("xingmingIDID", "xingmingIDID"), New System.Data.Common.DataColumnMapping("shifouzhiban", "shifouzhiban"), New System.Data.Common.DataColumnMapping("zhibandibiao.zuijinzhibanshijian", "zhibandibiao.zuijinzhibanshijian"), New System.Data.Common.DataColumnMapping("zhibanshijian", "zhibanshijian"), New System.Data.Common.DataColumnMapping("zhibandibiao.idid", "zhibandibiao.idid")})})
        Me.dataadapter1.UpdateCommand = Me.OleDbUpdateCommand1
        '
        'bstemp
        '
        Me.bstemp.AllowNew = True
        Me.bstemp.DataSource = Me.DataSettemp
        Me.bstemp.Position = 0
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(622, 13)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(66, 49)
        Me.Button4.TabIndex = 8
        Me.Button4.Text = "增加字段"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(632, 22)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(65, 28)
        Me.Button5.TabIndex = 9
        Me.Button5.Text = "删除字段"
        Me.Button5.UseVisualStyleBackColor = True
        Me.Button5.Visible = False
        '
        'OleDbCommandBuilder2
        '
        '
        'OleDbSelectCommand2
        '
        Me.OleDbSelectCommand2.CommandText = "SELECT report.*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM report"
        Me.OleDbSelectCommand2.Connection = Me.con
        '
        'OleDbInsertCommand2
        '
        Me.OleDbInsertCommand2.CommandText = "INSERT INTO `report` (`riqi`) VALUES (?)"
        Me.OleDbInsertCommand2.Connection = Me.OleDbConnection2
        Me.OleDbInsertCommand2.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("riqi", System.Data.OleDb.OleDbType.[Date], 0, "riqi")})
        '
        'OleDbConnection2
        '
        Me.OleDbConnection2.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=|DataDirectory|\paiban.mdb"
        '
        'OleDbUpdateCommand2
        '
        Me.OleDbUpdateCommand2.CommandText = "UPDATE `report` SET `riqi` = ? WHERE (((? = 1 AND `riqi` IS NULL) OR (`riqi` = ?" & _
            ")) AND (`idid` = ?))"
        Me.OleDbUpdateCommand2.Connection = Me.OleDbConnection2
        Me.OleDbUpdateCommand2.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("riqi", System.Data.OleDb.OleDbType.[Date], 0, "riqi"), New System.Data.OleDb.OleDbParameter("IsNull_riqi", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "riqi", System.Data.DataRowVersion.Original, True, Nothing), New System.Data.OleDb.OleDbParameter("Original_riqi", System.Data.OleDb.OleDbType.[Date], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "riqi", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_idid", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "idid", System.Data.DataRowVersion.Original, Nothing)})
        '
        'OleDbDeleteCommand2
        '
        Me.OleDbDeleteCommand2.CommandText = "DELETE FROM `report` WHERE (((? = 1 AND `riqi` IS NULL) OR (`riqi` = ?)) AND (`id" & _
            "id` = ?))"
        Me.OleDbDeleteCommand2.Connection = Me.OleDbConnection2
        Me.OleDbDeleteCommand2.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("IsNull_riqi", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, CType(0, Byte), CType(0, Byte), "riqi", System.Data.DataRowVersion.Original, True, Nothing), New System.Data.OleDb.OleDbParameter("Original_riqi", System.Data.OleDb.OleDbType.[Date], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "riqi", System.Data.DataRowVersion.Original, Nothing), New System.Data.OleDb.OleDbParameter("Original_idid", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "idid", System.Data.DataRowVersion.Original, Nothing)})
        '
        'dataadapter2
        '
        Me.dataadapter2.DeleteCommand = Me.OleDbDeleteCommand2
        Me.dataadapter2.InsertCommand = Me.OleDbInsertCommand2
        Me.dataadapter2.SelectCommand = Me.OleDbSelectCommand2
        Me.dataadapter2.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "report", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("riqi", "riqi"), New System.Data.Common.DataColumnMapping("idid", "idid")})})
        Me.dataadapter2.UpdateCommand = Me.OleDbUpdateCommand2
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(560, 18)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(128, 41)
        Me.Button8.TabIndex = 12
        Me.Button8.Text = "Click to Creat Shifts_table"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Location = New System.Drawing.Point(269, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(133, 80)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Visible = False
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(19, 50)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(93, 18)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "Employeeview"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(19, 17)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(68, 18)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Shiftview"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(196, 155)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(336, 27)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar1.TabIndex = 16
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(591, 594)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(115, 33)
        Me.Button7.TabIndex = 18
        Me.Button7.Text = "Export to excel"
        Me.Button7.UseVisualStyleBackColor = True
        Me.Button7.Visible = False
        '
        'sf2
        '
        Me.sf2.DefaultExt = "xls"
        Me.sf2.Filter = "execlfiles|*.xls"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("SimSun", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(29, 94)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 19)
        Me.Label2.TabIndex = 19
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(465, 594)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(120, 33)
        Me.Button6.TabIndex = 20
        Me.Button6.Text = "Worktime counting"
        Me.Button6.UseVisualStyleBackColor = True
        Me.Button6.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(318, 102)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 13)
        Me.Label1.TabIndex = 21
        '
        'ZhibandibiaoTableAdapter
        '
        Me.ZhibandibiaoTableAdapter.ClearBeforeFill = True
        '
        'bsrenyuan
        '
        Me.bsrenyuan.DataMember = "jibenxinxi"
        Me.bsrenyuan.DataSource = Me.PaibanDataSet
        '
        'JibenxinxiTableAdapter
        '
        Me.JibenxinxiTableAdapter.ClearBeforeFill = True
        '
        'bsrenyuanzu
        '
        Me.bsrenyuanzu.DataMember = "renyuanzu"
        Me.bsrenyuanzu.DataSource = Me.PaibanDataSet
        '
        'RenyuanzuTableAdapter
        '
        Me.RenyuanzuTableAdapter.ClearBeforeFill = True
        '
        'bsriqi
        '
        Me.bsriqi.DataMember = "riqileixing"
        Me.bsriqi.DataSource = Me.PaibanDataSet
        '
        'RiqileixingTableAdapter
        '
        Me.RiqileixingTableAdapter.ClearBeforeFill = True
        '
        'bsriqizu
        '
        Me.bsriqizu.DataMember = "riqizu"
        Me.bsriqizu.DataSource = Me.PaibanDataSet
        '
        'RiqizuTableAdapter
        '
        Me.RiqizuTableAdapter.ClearBeforeFill = True
        '
        'bsbanci
        '
        Me.bsbanci.DataMember = "banci"
        Me.bsbanci.DataSource = Me.PaibanDataSet
        '
        'BanciTableAdapter
        '
        Me.BanciTableAdapter.ClearBeforeFill = True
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
        'bstiaojian
        '
        Me.bstiaojian.DataMember = "paichutiaojian"
        Me.bstiaojian.DataSource = Me.PaibanDataSet
        '
        'RiqileixingTableAdapter1
        '
        Me.RiqileixingTableAdapter1.ClearBeforeFill = True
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
        'Formpaiban
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(792, 639)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.DataGridView2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.DataGridView1)
        Me.Name = "Formpaiban"
        Me.Text = "Creat shifts_table"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PaibanDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSettemp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bstemp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.bsrenyuan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsrenyuanzu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsriqi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsriqizu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsbanci, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsbancizu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsrule, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bstiaojian, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsmap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PaibanDataSet1BindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.bsbanci.Sort = "qishishijian"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
