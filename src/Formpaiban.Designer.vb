<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Formpaiban
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PaibanDataSet As auto_shifts_table.paibanDataSet
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents PaibanDataSet1BindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents bs As System.Windows.Forms.BindingSource
    Friend WithEvents ZhibandibiaoTableAdapter As auto_shifts_table.paibanDataSetTableAdapters.zhibandibiaoTableAdapter
    Friend WithEvents IdidDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RiqiDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BanciIDIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents XingmingIDIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ShifouzhibanDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ZuijinzhibanshijianDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ZhibanshijianDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bsrenyuan As System.Windows.Forms.BindingSource
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents JibenxinxiTableAdapter As auto_shifts_table.paibanDataSetTableAdapters.jibenxinxiTableAdapter
    Friend WithEvents Del1 As auto_shifts_table.paibanDataSetTableAdapters.delete1
    Friend WithEvents bsrenyuanzu As System.Windows.Forms.BindingSource
    Friend WithEvents RenyuanzuTableAdapter As auto_shifts_table.paibanDataSetTableAdapters.renyuanzuTableAdapter
    Friend WithEvents bsriqi As System.Windows.Forms.BindingSource
    Friend WithEvents RiqileixingTableAdapter As auto_shifts_table.paibanDataSetTableAdapters.riqileixingTableAdapter
    Friend WithEvents bsriqizu As System.Windows.Forms.BindingSource
    Friend WithEvents RiqizuTableAdapter As auto_shifts_table.paibanDataSetTableAdapters.riqizuTableAdapter
    Friend WithEvents bsbanci As System.Windows.Forms.BindingSource
    Friend WithEvents BanciTableAdapter As auto_shifts_table.paibanDataSetTableAdapters.banciTableAdapter
    Friend WithEvents bsbancizu As System.Windows.Forms.BindingSource
    Friend WithEvents BancizuTableAdapter As auto_shifts_table.paibanDataSetTableAdapters.bancizuTableAdapter
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents bsrule As System.Windows.Forms.BindingSource
    Friend WithEvents PaichutiaojianTableAdapter As auto_shifts_table.paibanDataSetTableAdapters.paichutiaojianTableAdapter
    Friend WithEvents bstiaojian As System.Windows.Forms.BindingSource
    Friend WithEvents OleDbCommandBuilder1 As System.Data.OleDb.OleDbCommandBuilder
    Friend WithEvents con As System.Data.OleDb.OleDbConnection
    Friend WithEvents DataSettemp As System.Data.DataSet
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents OdbcSelectCommand3 As System.Data.Odbc.OdbcCommand
    Friend WithEvents OdbcInsertCommand3 As System.Data.Odbc.OdbcCommand
    Friend WithEvents OdbcUpdateCommand3 As System.Data.Odbc.OdbcCommand
    Friend WithEvents OdbcDeleteCommand3 As System.Data.Odbc.OdbcCommand
    Friend WithEvents OdbcDataAdapter3 As System.Data.Odbc.OdbcDataAdapter
    Friend WithEvents OleDbSelectCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbInsertCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents dataadapter1 As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents OleDbConnection1 As System.Data.OleDb.OleDbConnection
    Friend WithEvents bstemp As System.Windows.Forms.BindingSource
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents OleDbCommandBuilder2 As System.Data.OleDb.OleDbCommandBuilder
    Friend WithEvents OleDbSelectCommand2 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbInsertCommand2 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbConnection2 As System.Data.OleDb.OleDbConnection
    Friend WithEvents OleDbUpdateCommand2 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand2 As System.Data.OleDb.OleDbCommand
    Friend WithEvents dataadapter2 As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents RiqileixingTableAdapter1 As auto_shifts_table.paibanDataSetTableAdapters.riqileixingTableAdapter
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents IdidDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RiqiDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BanciIDIDDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IDDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents XingmingIDIDDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ShifouzhibanDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ZuijinzhibanshijianDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ZhibanshijianDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents sf2 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bsmap As System.Windows.Forms.BindingSource
    Friend WithEvents BancimapTableAdapter As auto_shifts_table.paibanDataSetTableAdapters.bancimapTableAdapter
End Class
