'------------------------------------------------------------------------------
' paibanDataSet: the typed DataSet over paiban.mdb, and its TableAdapters.
' Hand-written in the style of the Visual Studio DataSet generator, with only the
' members the forms use. The columns match src/paiban.sql (keep the two in step):
' every key is an Int64 AutoIncrement (seed -1, step -1) primary key, as SQLite's
' INTEGER PRIMARY KEY reads back; the other columns are typed as
'   S = String (TEXT), I = Int32 (INT), D = Double (DOUBLE),
'   B = Boolean (BOOLEAN, default False), T = DateTime (DATETIME).
'------------------------------------------------------------------------------
Option Strict Off
Option Explicit On

Imports System.Data

<Global.System.ComponentModel.DesignerCategory("code"), _
 Global.System.ComponentModel.ToolboxItem(True)> _
Partial Public Class paibanDataSet
    Inherits Global.System.Data.DataSet

    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.DataSetName = "paibanDataSet"
        For Each t As DataTable In New DataTable() { _
                New bancimapDataTable, New bancizuDataTable, New banciDataTable, New jibenxinxiDataTable, _
                New lxbsmapDataTable, New paichutiaojianDataTable, New renyuanzulinshiDataTable, _
                New renyuanzuDataTable, New riqileixingDataTable, New riqizuDataTable, _
                New setting1DataTable, New taizhanDataTable, New zhibandibiaoDataTable}
            Me.Tables.Add(t)
        Next
        Me.EndInit()
    End Sub

    ' Tables are looked up by name, so a Clone of the DataSet keeps working.
    Private Function TableOf(Of T As DataTable)(ByVal name As String) As T
        Return CType(Me.Tables(name), T)
    End Function

    Public ReadOnly Property banci() As banciDataTable
        Get
            Return TableOf(Of banciDataTable)("banci")
        End Get
    End Property

    Public ReadOnly Property bancimap() As bancimapDataTable
        Get
            Return TableOf(Of bancimapDataTable)("bancimap")
        End Get
    End Property

    Public ReadOnly Property bancizu() As bancizuDataTable
        Get
            Return TableOf(Of bancizuDataTable)("bancizu")
        End Get
    End Property

    Public ReadOnly Property jibenxinxi() As jibenxinxiDataTable
        Get
            Return TableOf(Of jibenxinxiDataTable)("jibenxinxi")
        End Get
    End Property

    Public ReadOnly Property lxbsmap() As lxbsmapDataTable
        Get
            Return TableOf(Of lxbsmapDataTable)("lxbsmap")
        End Get
    End Property

    Public ReadOnly Property paichutiaojian() As paichutiaojianDataTable
        Get
            Return TableOf(Of paichutiaojianDataTable)("paichutiaojian")
        End Get
    End Property

    Public ReadOnly Property renyuanzu() As renyuanzuDataTable
        Get
            Return TableOf(Of renyuanzuDataTable)("renyuanzu")
        End Get
    End Property

    Public ReadOnly Property renyuanzulinshi() As renyuanzulinshiDataTable
        Get
            Return TableOf(Of renyuanzulinshiDataTable)("renyuanzulinshi")
        End Get
    End Property

    Public ReadOnly Property riqileixing() As riqileixingDataTable
        Get
            Return TableOf(Of riqileixingDataTable)("riqileixing")
        End Get
    End Property

    Public ReadOnly Property riqizu() As riqizuDataTable
        Get
            Return TableOf(Of riqizuDataTable)("riqizu")
        End Get
    End Property

    Public ReadOnly Property setting1() As setting1DataTable
        Get
            Return TableOf(Of setting1DataTable)("setting1")
        End Get
    End Property

    Public ReadOnly Property taizhan() As taizhanDataTable
        Get
            Return TableOf(Of taizhanDataTable)("taizhan")
        End Get
    End Property

    Public ReadOnly Property zhibandibiao() As zhibandibiaoDataTable
        Get
            Return TableOf(Of zhibandibiaoDataTable)("zhibandibiao")
        End Get
    End Property

    '--------------------------------------------------------------------------
    ' Shared base of the typed tables and rows.
    '--------------------------------------------------------------------------

    ''' <summary>
    ''' A typed table: an Int64 AutoIncrement primary key (seed -1, step -1) followed by the
    ''' columns of <paramref name="columns"/>, written "name:T" with T one of S I D B T
    ''' (String if omitted). Rows are created as <typeparamref name="TRow"/>.
    ''' </summary>
    Public MustInherit Class paibanDataTable(Of TRow As paibanDataRow)
        Inherits Global.System.Data.DataTable

        Private ReadOnly newRowOf As Func(Of DataRowBuilder, TRow)

        Protected Sub New(ByVal name As String, ByVal key As String, ByVal columns As String, _
                          ByVal newRowOf As Func(Of DataRowBuilder, TRow))
            MyBase.New(name)
            Me.newRowOf = newRowOf
            Dim k As DataColumn = Me.Columns.Add(key, GetType(Long))
            k.AutoIncrement = True
            k.AutoIncrementSeed = -1
            k.AutoIncrementStep = -1
            k.AllowDBNull = False
            k.Unique = True
            Me.PrimaryKey = New DataColumn() {k}
            For Each spec As String In columns.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                Dim parts() As String = spec.Split(":"c)
                Dim c As DataColumn = Me.Columns.Add(parts(0), ColumnType(If(parts.Length > 1, parts(1), "S")))
                ' Like a Jet Yes/No field, a new row's flag is False rather than null.
                If c.DataType Is GetType(Boolean) Then c.DefaultValue = False
            Next
        End Sub

        Private Shared Function ColumnType(ByVal code As String) As Type
            Select Case code
                Case "S" : Return GetType(String)
                Case "I" : Return GetType(Integer)
                Case "D" : Return GetType(Double)
                Case "B" : Return GetType(Boolean)
                Case "T" : Return GetType(Date)
            End Select
            Throw New ArgumentException("Unknown column type code " & code)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(TRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return newRowOf(builder)
        End Function
    End Class

    ''' <summary>A typed row. Typed getters throw StrongTypingException on DBNull, as generated rows do.</summary>
    Public MustInherit Class paibanDataRow
        Inherits Global.System.Data.DataRow

        Protected Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Protected Function GetValue(ByVal column As String) As Object
            Dim v As Object = Me(column)
            If v Is DBNull.Value Then
                Throw New StrongTypingException("The value for column '" & column & "' in table '" & _
                                                Me.Table.TableName & "' is DBNull.", Nothing)
            End If
            Return v
        End Function
    End Class

    '--------------------------------------------------------------------------
    ' Tables
    '--------------------------------------------------------------------------

    Public Class banciDataTable
        Inherits paibanDataTable(Of banciRow)
        Public Sub New()
            MyBase.New("banci", "idid", _
                "name qishishijian zhongzhishijian ciri:B fenbu renshu:I houju:D qianju:D xinshui:D " & _
                "bancijibie:I lxzbmin lxzb lxxx abmin abmax biaoti bancimapid:I bancimapname beizhu " & _
                "lianxucishu:I zuixiaolianxutianshu:I suoshuzuID:I kaishimiaoxu jieshumiaoxu jizhong:I jiange:B", _
                Function(b) New banciRow(b))
        End Sub
    End Class

    Public Class bancimapDataTable
        Inherits paibanDataTable(Of bancimapRow)
        Public Sub New()
            MyBase.New("bancimap", "idid", "name yiju2:B zdyb lxxx tbzx tbzd", Function(b) New bancimapRow(b))
        End Sub
    End Class

    Public Class bancizuDataTable
        Inherits paibanDataTable(Of bancizuRow)
        Public Sub New()
            MyBase.New("bancizu", "idid", "bancizumingcheng bancizuID:I baohanbanci", Function(b) New bancizuRow(b))
        End Sub
    End Class

    Public Class jibenxinxiDataTable
        Inherits paibanDataTable(Of jibenxinxiRow)
        Public Sub New()
            MyBase.New("jibenxinxi", "idid", _
                "ID:I name age:I sex:I jiguan zhengzhi zhicheng banshukongjian:I qianyibanxuhao:I " & _
                "jiatingzhuzhi:D suoshuzuID:I zuijinzhibanshijian:T zuijinbanciID:I lianxutianshu:I " & _
                "julixiangliang:D zhibancishu:I suoshutaizhan worktime:D lxzb1:I lxxx1:I zbid zbcs:I zbmin:I", _
                Function(b) New jibenxinxiRow(b))
        End Sub
    End Class

    ''' <summary>lxbsmap: two fixed columns; Fill adds the colmap&lt;id&gt; columns the scheduler created.</summary>
    Public Class lxbsmapDataTable
        Inherits paibanDataTable(Of lxbsmapRow)
        Public Sub New()
            MyBase.New("lxbsmap", "idid", "renmingidid:I", Function(b) New lxbsmapRow(b))
        End Sub
    End Class

    Public Class paichutiaojianDataTable
        Inherits paibanDataTable(Of paichutiaojianRow)
        Public Sub New()
            MyBase.New("paichutiaojian", "idid", _
                "renyuan paizai riqi banci renyuanidid riqiidid banciidid " & _
                "xuandingrenyuanzu:B xuandingriqizu:B xuandingbancizu:B suoshutaizhan", _
                Function(b) New paichutiaojianRow(b))
        End Sub
    End Class

    Public Class renyuanzuDataTable
        Inherits paibanDataTable(Of renyuanzuRow)
        Public Sub New()
            MyBase.New("renyuanzu", "idid", "name baohanrenyuan suoshutaizhan", Function(b) New renyuanzuRow(b))
        End Sub
    End Class

    Public Class renyuanzulinshiDataTable
        Inherits paibanDataTable(Of renyuanzulinshiRow)
        Public Sub New()
            MyBase.New("renyuanzulinshi", "idid", "name", Function(b) New renyuanzulinshiRow(b))
        End Sub
    End Class

    Public Class riqileixingDataTable
        Inherits paibanDataTable(Of riqileixingRow)
        Public Sub New()
            MyBase.New("riqileixing", "idid", "riqi:T", Function(b) New riqileixingRow(b))
        End Sub
    End Class

    Public Class riqizuDataTable
        Inherits paibanDataTable(Of riqizuRow)
        Public Sub New()
            MyBase.New("riqizu", "idid", "riqizumingcheng riqizuID:I baohanriqi", Function(b) New riqizuRow(b))
        End Sub
    End Class

    Public Class setting1DataTable
        Inherits paibanDataTable(Of setting1Row)
        Public Sub New()
            MyBase.New("setting1", "idid", "yingshe", Function(b) New setting1Row(b))
        End Sub
    End Class

    Public Class taizhanDataTable
        Inherits paibanDataTable(Of taizhanRow)
        Public Sub New()
            MyBase.New("taizhan", "ID", "taizhanmingcheng", Function(b) New taizhanRow(b))
        End Sub
    End Class

    Public Class zhibandibiaoDataTable
        Inherits paibanDataTable(Of zhibandibiaoRow)
        Public Sub New()
            MyBase.New("zhibandibiao", "idid", _
                "riqi:T banciIDID:I ID:I xingmingIDID:I shifouzhiban zuijinzhibanshijian zhibanshijian", _
                Function(b) New zhibandibiaoRow(b))
        End Sub

        Public Function AddzhibandibiaoRow(ByVal riqi As Date, ByVal banciIDID As Integer, ByVal xingmingIDID As Integer, _
                                           ByVal shifouzhiban As String, ByVal zhibanshijian As String) As zhibandibiaoRow
            Dim row As zhibandibiaoRow = CType(Me.NewRow(), zhibandibiaoRow)
            row("riqi") = riqi
            row("banciIDID") = banciIDID
            row("xingmingIDID") = xingmingIDID
            row("shifouzhiban") = shifouzhiban
            row("zhibanshijian") = zhibanshijian
            Me.Rows.Add(row)
            Return row
        End Function
    End Class

    '--------------------------------------------------------------------------
    ' Rows (typed properties only for the columns the forms use through them)
    '--------------------------------------------------------------------------

    Public Class banciRow
        Inherits paibanDataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property idid() As Long
            Get
                Return CType(GetValue("idid"), Long)
            End Get
            Set(ByVal value As Long)
                Me("idid") = value
            End Set
        End Property

        Public Property name() As String
            Get
                Return CType(GetValue("name"), String)
            End Get
            Set(ByVal value As String)
                Me("name") = value
            End Set
        End Property

        Public Property qishishijian() As String
            Get
                Return CType(GetValue("qishishijian"), String)
            End Get
            Set(ByVal value As String)
                Me("qishishijian") = value
            End Set
        End Property

        Public Property zhongzhishijian() As String
            Get
                Return CType(GetValue("zhongzhishijian"), String)
            End Get
            Set(ByVal value As String)
                Me("zhongzhishijian") = value
            End Set
        End Property

        Public Property ciri() As Boolean
            Get
                Return CType(GetValue("ciri"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ciri") = value
            End Set
        End Property

        Public Property fenbu() As String
            Get
                Return CType(GetValue("fenbu"), String)
            End Get
            Set(ByVal value As String)
                Me("fenbu") = value
            End Set
        End Property

        Public Property renshu() As Integer
            Get
                Return CType(GetValue("renshu"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("renshu") = value
            End Set
        End Property

        Public Property houju() As Double
            Get
                Return CType(GetValue("houju"), Double)
            End Get
            Set(ByVal value As Double)
                Me("houju") = value
            End Set
        End Property

        Public Property qianju() As Double
            Get
                Return CType(GetValue("qianju"), Double)
            End Get
            Set(ByVal value As Double)
                Me("qianju") = value
            End Set
        End Property

        Public Property xinshui() As Double
            Get
                Return CType(GetValue("xinshui"), Double)
            End Get
            Set(ByVal value As Double)
                Me("xinshui") = value
            End Set
        End Property

        Public Property lxzbmin() As String
            Get
                Return CType(GetValue("lxzbmin"), String)
            End Get
            Set(ByVal value As String)
                Me("lxzbmin") = value
            End Set
        End Property

        Public Property lxzb() As String
            Get
                Return CType(GetValue("lxzb"), String)
            End Get
            Set(ByVal value As String)
                Me("lxzb") = value
            End Set
        End Property

        Public Property lxxx() As String
            Get
                Return CType(GetValue("lxxx"), String)
            End Get
            Set(ByVal value As String)
                Me("lxxx") = value
            End Set
        End Property

        Public Property abmin() As String
            Get
                Return CType(GetValue("abmin"), String)
            End Get
            Set(ByVal value As String)
                Me("abmin") = value
            End Set
        End Property

        Public Property abmax() As String
            Get
                Return CType(GetValue("abmax"), String)
            End Get
            Set(ByVal value As String)
                Me("abmax") = value
            End Set
        End Property

        Public Property biaoti() As String
            Get
                Return CType(GetValue("biaoti"), String)
            End Get
            Set(ByVal value As String)
                Me("biaoti") = value
            End Set
        End Property

        Public Property jiange() As Boolean
            Get
                Return CType(GetValue("jiange"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("jiange") = value
            End Set
        End Property
    End Class

    Public Class bancimapRow
        Inherits paibanDataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class bancizuRow
        Inherits paibanDataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property bancizumingcheng() As String
            Get
                Return CType(GetValue("bancizumingcheng"), String)
            End Get
            Set(ByVal value As String)
                Me("bancizumingcheng") = value
            End Set
        End Property

        Public Property baohanbanci() As String
            Get
                Return CType(GetValue("baohanbanci"), String)
            End Get
            Set(ByVal value As String)
                Me("baohanbanci") = value
            End Set
        End Property
    End Class

    Public Class jibenxinxiRow
        Inherits paibanDataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property idid() As Long
            Get
                Return CType(GetValue("idid"), Long)
            End Get
            Set(ByVal value As Long)
                Me("idid") = value
            End Set
        End Property

        Public Property ID() As Integer
            Get
                Return CType(GetValue("ID"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("ID") = value
            End Set
        End Property

        Public Property name() As String
            Get
                Return CType(GetValue("name"), String)
            End Get
            Set(ByVal value As String)
                Me("name") = value
            End Set
        End Property
    End Class

    Public Class lxbsmapRow
        Inherits paibanDataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class paichutiaojianRow
        Inherits paibanDataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property renyuan() As String
            Get
                Return CType(GetValue("renyuan"), String)
            End Get
            Set(ByVal value As String)
                Me("renyuan") = value
            End Set
        End Property

        Public Property paizai() As String
            Get
                Return CType(GetValue("paizai"), String)
            End Get
            Set(ByVal value As String)
                Me("paizai") = value
            End Set
        End Property

        Public Property riqi() As String
            Get
                Return CType(GetValue("riqi"), String)
            End Get
            Set(ByVal value As String)
                Me("riqi") = value
            End Set
        End Property

        Public Property banci() As String
            Get
                Return CType(GetValue("banci"), String)
            End Get
            Set(ByVal value As String)
                Me("banci") = value
            End Set
        End Property

        Public Property renyuanidid() As String
            Get
                Return CType(GetValue("renyuanidid"), String)
            End Get
            Set(ByVal value As String)
                Me("renyuanidid") = value
            End Set
        End Property

        Public Property riqiidid() As String
            Get
                Return CType(GetValue("riqiidid"), String)
            End Get
            Set(ByVal value As String)
                Me("riqiidid") = value
            End Set
        End Property

        Public Property banciidid() As String
            Get
                Return CType(GetValue("banciidid"), String)
            End Get
            Set(ByVal value As String)
                Me("banciidid") = value
            End Set
        End Property

        Public Property xuandingrenyuanzu() As Boolean
            Get
                Return CType(GetValue("xuandingrenyuanzu"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("xuandingrenyuanzu") = value
            End Set
        End Property

        Public Property xuandingriqizu() As Boolean
            Get
                Return CType(GetValue("xuandingriqizu"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("xuandingriqizu") = value
            End Set
        End Property

        Public Property xuandingbancizu() As Boolean
            Get
                Return CType(GetValue("xuandingbancizu"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("xuandingbancizu") = value
            End Set
        End Property
    End Class

    Public Class renyuanzuRow
        Inherits paibanDataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property name() As String
            Get
                Return CType(GetValue("name"), String)
            End Get
            Set(ByVal value As String)
                Me("name") = value
            End Set
        End Property

        Public Property baohanrenyuan() As String
            Get
                Return CType(GetValue("baohanrenyuan"), String)
            End Get
            Set(ByVal value As String)
                Me("baohanrenyuan") = value
            End Set
        End Property
    End Class

    Public Class renyuanzulinshiRow
        Inherits paibanDataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class riqileixingRow
        Inherits paibanDataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property riqi() As Date
            Get
                Return CType(GetValue("riqi"), Date)
            End Get
            Set(ByVal value As Date)
                Me("riqi") = value
            End Set
        End Property
    End Class

    Public Class riqizuRow
        Inherits paibanDataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property riqizumingcheng() As String
            Get
                Return CType(GetValue("riqizumingcheng"), String)
            End Get
            Set(ByVal value As String)
                Me("riqizumingcheng") = value
            End Set
        End Property

        Public Property baohanriqi() As String
            Get
                Return CType(GetValue("baohanriqi"), String)
            End Get
            Set(ByVal value As String)
                Me("baohanriqi") = value
            End Set
        End Property
    End Class

    Public Class setting1Row
        Inherits paibanDataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class taizhanRow
        Inherits paibanDataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property ID() As Long
            Get
                Return CType(GetValue("ID"), Long)
            End Get
            Set(ByVal value As Long)
                Me("ID") = value
            End Set
        End Property
    End Class

    Public Class zhibandibiaoRow
        Inherits paibanDataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class
End Class

Namespace paibanDataSetTableAdapters

    Friend Module paibanConnection
        ''' <summary>The one connection string of the typed adapters: paiban.mdb beside the exe.</summary>
        Friend Const ConnectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=|DataDirectory|\paiban.mdb"
    End Module

    ''' <summary>
    ''' Shared TableAdapter code: SELECT * ordered by the key (so Fill returns rows in key order,
    ''' which the forms' up/down row swaps rely on) and a command builder for Update.
    ''' </summary>
    <Global.System.ComponentModel.DesignerCategory("code"), _
     Global.System.ComponentModel.ToolboxItem(True)> _
    Public MustInherit Class paibanTableAdapter(Of TTable As DataTable)
        Inherits Global.System.ComponentModel.Component

        Private ReadOnly selectText As String
        Private _clearBeforeFill As Boolean = True

        Protected Sub New(ByVal table As String, ByVal key As String)
            MyBase.New()
            selectText = "SELECT * FROM " & table & " ORDER BY " & key
        End Sub

        Public Property ClearBeforeFill() As Boolean
            Get
                Return _clearBeforeFill
            End Get
            Set(ByVal value As Boolean)
                _clearBeforeFill = value
            End Set
        End Property

        Private Function NewAdapter() As OleDb.OleDbDataAdapter
            Dim a As New OleDb.OleDbDataAdapter(selectText, New OleDb.OleDbConnection(ConnectionString))
            Dim b As New OleDb.OleDbCommandBuilder(a)
            Return a
        End Function

        Public Overridable Function Fill(ByVal dataTable As TTable) As Integer
            If Me.ClearBeforeFill Then dataTable.Clear()
            Return NewAdapter().Fill(dataTable)
        End Function

        Public Overridable Function Update(ByVal dataTable As TTable) As Integer
            Return NewAdapter().Update(dataTable)
        End Function
    End Class

    Public Class banciTableAdapter
        Inherits paibanTableAdapter(Of paibanDataSet.banciDataTable)
        Public Sub New()
            MyBase.New("banci", "idid")
        End Sub
    End Class

    Public Class bancimapTableAdapter
        Inherits paibanTableAdapter(Of paibanDataSet.bancimapDataTable)
        Public Sub New()
            MyBase.New("bancimap", "idid")
        End Sub
    End Class

    Public Class bancizuTableAdapter
        Inherits paibanTableAdapter(Of paibanDataSet.bancizuDataTable)
        Public Sub New()
            MyBase.New("bancizu", "idid")
        End Sub
    End Class

    Public Class jibenxinxiTableAdapter
        Inherits paibanTableAdapter(Of paibanDataSet.jibenxinxiDataTable)
        Public Sub New()
            MyBase.New("jibenxinxi", "idid")
        End Sub
    End Class

    Public Class lxbsmapTableAdapter
        Inherits paibanTableAdapter(Of paibanDataSet.lxbsmapDataTable)
        Public Sub New()
            MyBase.New("lxbsmap", "idid")
        End Sub
    End Class

    Public Class paichutiaojianTableAdapter
        Inherits paibanTableAdapter(Of paibanDataSet.paichutiaojianDataTable)
        Public Sub New()
            MyBase.New("paichutiaojian", "idid")
        End Sub
    End Class

    Public Class renyuanzuTableAdapter
        Inherits paibanTableAdapter(Of paibanDataSet.renyuanzuDataTable)
        Public Sub New()
            MyBase.New("renyuanzu", "idid")
        End Sub
    End Class

    Public Class renyuanzulinshiTableAdapter
        Inherits paibanTableAdapter(Of paibanDataSet.renyuanzulinshiDataTable)
        Public Sub New()
            MyBase.New("renyuanzulinshi", "idid")
        End Sub
    End Class

    Public Class riqileixingTableAdapter
        Inherits paibanTableAdapter(Of paibanDataSet.riqileixingDataTable)
        Public Sub New()
            MyBase.New("riqileixing", "idid")
        End Sub
    End Class

    Public Class riqizuTableAdapter
        Inherits paibanTableAdapter(Of paibanDataSet.riqizuDataTable)
        Public Sub New()
            MyBase.New("riqizu", "idid")
        End Sub
    End Class

    Public Class setting1TableAdapter
        Inherits paibanTableAdapter(Of paibanDataSet.setting1DataTable)
        Public Sub New()
            MyBase.New("setting1", "idid")
        End Sub
    End Class

    Public Class taizhanTableAdapter
        Inherits paibanTableAdapter(Of paibanDataSet.taizhanDataTable)
        Public Sub New()
            MyBase.New("taizhan", "ID")
        End Sub
    End Class

    Public Class zhibandibiaoTableAdapter
        Inherits paibanTableAdapter(Of paibanDataSet.zhibandibiaoDataTable)
        Public Sub New()
            MyBase.New("zhibandibiao", "idid")
        End Sub
    End Class

    ''' <summary>Query-only adapter: DeleteQuery empties zhibandibiao.</summary>
    <Global.System.ComponentModel.DesignerCategory("code"), _
     Global.System.ComponentModel.ToolboxItem(True)> _
    Public Class delete1
        Inherits Global.System.ComponentModel.Component

        Public Function DeleteQuery() As Integer
            Dim conn As New OleDb.OleDbConnection(ConnectionString)
            conn.Open()
            Try
                Return New OleDb.OleDbCommand("DELETE * FROM zhibandibiao", conn).ExecuteNonQuery()
            Finally
                conn.Close()
            End Try
        End Function
    End Class
End Namespace
