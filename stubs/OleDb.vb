' Stand-in for System.Data.OleDb (the Jet 4.0 OLE DB provider), whose Mono build throws
' NotImplementedException from every member. It does the real work over SQLite through
' Mono.Data.Sqlite: the Data Source of the Jet connection string names an SQLite file, and the
' Jet SQL the program sends is translated (JetSql) before SQLite runs it. Only the members the
' program calls are declared.
'   Dates are stored as text 'yyyy-MM-dd HH:mm:ss' (literals, parameters and dataset writes alike).
'   A #date# literal is read as Jet reads it, month first, whatever the regional format.
'   Booleans are stored as Jet stores them: True = -1, False = 0.
'   A "select *" over several tables names a column found in more than one of them "table.column".
Imports System.Data.Common
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        [Integer] = 3
        [Date] = 7
        VarWChar = 202
    End Enum

    Public Class OleDbConnection
        Inherits ComponentModel.Component

        Friend Inner As SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Property ConnectionString As String = ""

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(Inner Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        Public Sub Open()
            If Inner IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            Dim path = FilePath(ConnectionString)
            ' A missing file throws FileNotFoundException here, where the Jet provider reports it
            ' as an OleDbException.
            If Not IO.File.Exists(path) Then Throw New IO.FileNotFoundException("Could not find file '" & path & "'.", path)
            Inner = New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = path}.ConnectionString)
            Inner.Open()
        End Sub

        Public Sub Close()
            If Inner Is Nothing Then Return
            Inner.Dispose()
            Inner = Nothing
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            Close()
            MyBase.Dispose(disposing)
        End Sub

        ' The Data Source of a Jet connection string as a file path: |DataDirectory| is the
        ' AppDomain's DataDirectory (else the program folder), and backslashes become slashes.
        Friend Shared Function FilePath(connectionString As String) As String
            Dim parts As New DbConnectionStringBuilder With {.ConnectionString = connectionString}
            Dim dir = TryCast(AppDomain.CurrentDomain.GetData("DataDirectory"), String)
            If String.IsNullOrEmpty(dir) Then dir = AppDomain.CurrentDomain.BaseDirectory
            Return CStr(parts("Data Source")).Replace("|DataDirectory|", dir.TrimEnd("\"c, "/"c) & "/").Replace("\"c, "/"c)
        End Function

        ' Runs work on this connection, opening and closing it around the work if it is closed.
        Friend Function Use(Of T)(work As Func(Of T)) As T
            If Inner IsNot Nothing Then Return work()
            Open()
            Try
                Return work()
            Finally
                Close()
            End Try
        End Function
    End Class

    Public Class OleDbParameter
        Public Sub New(name As String, value As Object)
            ParameterName = name
            Me.Value = value
        End Sub

        ''' <summary>
        ''' Size is ignored here, and the longer constructors below also drop direction, precision,
        ''' scale and isNullable, which the real parameter keeps, so every parameter acts as an
        ''' input.
        ''' </summary>
        Public Sub New(name As String, dbType As OleDbType, size As Integer, sourceColumn As String)
            ParameterName = name
            OleDbType = dbType
            Me.SourceColumn = sourceColumn
        End Sub

        Public Sub New(name As String, dbType As OleDbType, size As Integer, direction As ParameterDirection, precision As Byte, scale As Byte,
                       sourceColumn As String, sourceVersion As DataRowVersion, sourceColumnNullMapping As Boolean, value As Object)
            Me.New(name, dbType, size, sourceColumn)
            Me.SourceVersion = sourceVersion
            Me.SourceColumnNullMapping = sourceColumnNullMapping
            Me.Value = value
        End Sub

        Public Sub New(name As String, dbType As OleDbType, size As Integer, direction As ParameterDirection, isNullable As Boolean, precision As Byte, scale As Byte,
                       sourceColumn As String, sourceVersion As DataRowVersion, value As Object)
            Me.New(name, dbType, size, sourceColumn)
            Me.SourceVersion = sourceVersion
            Me.Value = value
        End Sub

        Public Property ParameterName As String
        ''' <summary>
        ''' OleDbType is kept but never read: a value reaches SQLite by its own .NET type through
        ''' Jet.ToDb, where the real parameter converts it to this type.
        ''' </summary>
        Public Property OleDbType As OleDbType
        Public Property Value As Object
        Public Property SourceColumn As String
        Public Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Property SourceColumnNullMapping As Boolean
    End Class

    ' Bound by position to the "?" marks of the statement; names are ignored, surplus ones too.
    Public Class OleDbParameterCollection
        Inherits ObjectModel.Collection(Of OleDbParameter)

        Public Function AddWithValue(name As String, value As Object) As OleDbParameter
            Dim p As New OleDbParameter(name, value)
            Add(p)
            Return p
        End Function

        Public Sub AddRange(values As OleDbParameter())
            For Each p In values
                Add(p)
            Next
        End Sub
    End Class

    Public Class OleDbCommand
        Inherits ComponentModel.Component

        Public Sub New()
        End Sub

        Public Sub New(commandText As String)
            Me.CommandText = commandText
        End Sub

        Public Sub New(commandText As String, connection As OleDbConnection)
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub

        Public Property CommandText As String = ""
        Public Property Connection As OleDbConnection
        ''' <summary>
        ''' CommandType is kept but never read: every command text runs as SQL, even when set to
        ''' StoredProcedure or TableDirect.
        ''' </summary>
        Public Property CommandType As CommandType = CommandType.Text
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Function ExecuteNonQuery() As Integer
            Return Jet.Execute(Me, OpenConnection())
        End Function

        Friend Function OpenConnection() As OleDbConnection
            If Connection Is Nothing OrElse Connection.Inner Is Nothing Then
                Throw New InvalidOperationException("ExecuteNonQuery requires an open and available Connection.")
            End If
            Return Connection
        End Function
    End Class

    Public Class OleDbDataAdapter
        Inherits ComponentModel.Component

        Friend Builder As OleDbCommandBuilder

        Public Sub New()
        End Sub

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Property SelectCommand As OleDbCommand
        Public Property InsertCommand As OleDbCommand
        Public Property UpdateCommand As OleDbCommand
        Public Property DeleteCommand As OleDbCommand
        Public ReadOnly Property TableMappings As New DataTableMappingCollection

        Public Function Fill(dataSet As DataSet, srcTable As String) As Integer
            Return Fill(MappedTable(dataSet, srcTable))
        End Function

        ' Adds the columns the table lacks, converts each value to its column's type, and merges
        ' rows by primary key when the table has one.
        Public Function Fill(dataTable As DataTable) As Integer
            Dim result = SelectCommand.Connection.Use(Function() Jet.Query(SelectCommand))
            Dim target = result.Columns.Cast(Of DataColumn).Select(
                Function(c) If(dataTable.Columns.Contains(c.ColumnName), dataTable.Columns(c.ColumnName), dataTable.Columns.Add(c.ColumnName, c.DataType))).ToList()
            dataTable.BeginLoadData()
            For Each row As DataRow In result.Rows
                Dim values(dataTable.Columns.Count - 1) As Object
                For i = 0 To target.Count - 1
                    values(target(i).Ordinal) = Jet.FromDb(row(i), target(i).DataType)
                Next
                dataTable.LoadDataRow(values, True)
            Next
            dataTable.EndLoadData()
            Return result.Rows.Count
        End Function

        Public Function Update(dataSet As DataSet, srcTable As String) As Integer
            Return Update(MappedTable(dataSet, srcTable))
        End Function

        ' Writes the added, changed and deleted rows, through the adapter's own commands when set,
        ' else through the OleDbCommandBuilder made for this adapter.
        Public Function Update(dataTable As DataTable) As Integer
            Dim count = 0
            For Each row In dataTable.Rows.Cast(Of DataRow).ToList()
                Dim cmd As OleDbCommand
                Select Case row.RowState
                    Case DataRowState.Added : cmd = InsertCommand
                    Case DataRowState.Modified : cmd = UpdateCommand
                    Case DataRowState.Deleted : cmd = DeleteCommand
                    Case Else : Continue For
                End Select
                If cmd IsNot Nothing Then
                    Dim version = If(row.RowState = DataRowState.Deleted, DataRowVersion.Original, DataRowVersion.Current)
                    For Each p In cmd.Parameters.Where(Function(x) Not String.IsNullOrEmpty(x.SourceColumn))
                        Dim v = row(p.SourceColumn, If(p.SourceVersion = DataRowVersion.Original, DataRowVersion.Original, version))
                        p.Value = If(p.SourceColumnNullMapping, If(IsDBNull(v), 1, 0), v)
                    Next
                    cmd.Connection.Use(Function() cmd.ExecuteNonQuery())
                ElseIf Builder IsNot Nothing Then
                    SelectCommand.Connection.Use(Function() Builder.Write(row, SelectCommand))
                Else
                    Throw New InvalidOperationException("Update requires a valid command when passed a DataRow with state " & row.RowState.ToString() & ".")
                End If
                ' A command that changes no row still counts here, and its row is still accepted,
                ' where the real adapter throws DBConcurrencyException when an update or delete
                ' affects no record.
                row.AcceptChanges()
                count += 1
            Next
            Return count
        End Function

        Private Function MappedTable(dataSet As DataSet, srcTable As String) As DataTable
            Dim name = DataTableMappingCollection.GetTableMappingBySchemaAction(TableMappings, srcTable, srcTable, MissingMappingAction.Passthrough).DataSetTable
            Return If(dataSet.Tables.Contains(name), dataSet.Tables(name), dataSet.Tables.Add(name))
        End Function
    End Class

    ' Makes the INSERT, UPDATE and DELETE of an adapter whose select reads one table. Rows are
    ' found by the table's primary key only (no original-value checks), and a new row gets its
    ' auto-number key back.
    Public Class OleDbCommandBuilder
        Inherits ComponentModel.Component

        Private ReadOnly adapter As OleDbDataAdapter

        Public Sub New()
        End Sub

        Public Sub New(adapter As OleDbDataAdapter)
            Me.adapter = adapter
            adapter.Builder = Me
        End Sub

        Friend Function Write(row As DataRow, selectCommand As OleDbCommand) As Integer
            Dim m = Regex.Match(selectCommand.CommandText, "\bfrom\s+([\w\[\]`]+)\s*(,)?", RegexOptions.IgnoreCase)
            If Not m.Success OrElse m.Groups(2).Success Then Throw New InvalidOperationException("Dynamic SQL generation is not supported against multiple base tables.")
            Dim table = m.Groups(1).Value.Trim("["c, "]"c, "`"c)
            Dim conn = selectCommand.Connection
            Dim info = Jet.TableColumns(conn, table).Where(Function(c) row.Table.Columns.Contains(c.Name)).ToList()
            Dim keys = info.Where(Function(c) c.Key).Select(Function(c) c.Name).ToList()
            Dim data = info.Where(Function(c) Not c.Key).Select(Function(c) c.Name).ToList()
            Dim q = Function(name As String) """" & name & """"
            If row.RowState = DataRowState.Added Then
                ' A key is left to SQLite when the row has none yet or the column numbers itself.
                Dim given = keys.Where(Function(k) Not IsDBNull(row(k)) AndAlso Not row.Table.Columns(k).AutoIncrement).ToList()
                Dim cols = data.Concat(given).ToList()
                Jet.Run(conn, "INSERT INTO " & q(table) & " (" & String.Join(", ", cols.Select(q)) & ") VALUES (" &
                        String.Join(", ", cols.Select(Function(c, i) "@v" & i)) & ")", cols.Select(Function(c) row(c)).ToList())
                For Each k In keys.Except(given)
                    Dim column = row.Table.Columns(k)
                    Dim wasReadOnly = column.ReadOnly
                    column.ReadOnly = False
                    row(k) = Jet.FromDb(Jet.Scalar(conn, "SELECT " & q(k) & " FROM " & q(table) & " WHERE rowid = last_insert_rowid()"), column.DataType)
                    column.ReadOnly = wasReadOnly
                Next
                Return 1
            End If
            If keys.Count = 0 Then Throw New InvalidOperationException("Dynamic SQL generation for the " & If(row.RowState = DataRowState.Deleted, "DeleteCommand", "UpdateCommand") & " is not supported against a SelectCommand that does not return any key column information.")
            Dim keyValues = keys.Select(Function(k) row(k, DataRowVersion.Original)).ToList()
            Dim where = Function(first As Integer) " WHERE " & String.Join(" AND ", keys.Select(Function(k, i) q(k) & " = @v" & (first + i)))
            If row.RowState = DataRowState.Deleted Then Return Jet.Run(conn, "DELETE FROM " & q(table) & where(0), keyValues)
            Return Jet.Run(conn, "UPDATE " & q(table) & " SET " & String.Join(", ", data.Select(Function(c, i) q(c) & " = @v" & i)) & where(data.Count),
                           data.Select(Function(c) row(c)).Concat(keyValues).ToList())
        End Function
    End Class

    ' A Jet statement with its literals ('text', [name], `name`, #date#) taken out, so that the
    ' rewriting sees only SQL words, then the Jet-only words rewritten for SQLite.
    Friend Class JetSql
        Private ReadOnly literals As New List(Of String)
        Public ReadOnly Text As String
        Public ReadOnly ParameterCount As Integer

        Public Sub New(sql As String)
            Dim masked As New Text.StringBuilder
            Dim i = 0
            While i < sql.Length
                Dim kind = "'[`#".IndexOf(sql(i)) ' the literal opened here, closed by "']`#"(kind)
                If kind < 0 Then
                    masked.Append(sql(i))
                    i += 1
                    Continue While
                End If
                Dim j = sql.IndexOf("']`#"(kind), i + 1)
                While kind = 0 AndAlso j > 0 AndAlso j + 1 < sql.Length AndAlso sql(j + 1) = "'"c
                    j = sql.IndexOf("'"c, j + 2)
                End While
                If j < 0 Then Throw New InvalidOperationException("Syntax error in query expression '" & sql & "'.")
                Dim literal = sql.Substring(i, j - i + 1)
                If kind = 3 Then literal = "'" & Jet.DateText(Date.Parse(literal.Trim("#"c), CultureInfo.InvariantCulture)) & "'" ' as Jet: month first, whatever the regional format
                masked.Append(Mask(literal))
                i = j + 1
            End While
            Dim s = masked.ToString()
            s = Regex.Replace(s, "\bdelete\s+\*\s+from\b", "DELETE FROM", RegexOptions.IgnoreCase)
            ' Every & becomes SQLite's ||, which gives NULL when either side is NULL, while Jet's
            ' & treats a Null operand as an empty string.
            s = s.Replace("&", "||")
            s = Regex.Replace(s, "\btrue\b", "-1", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "\bfalse\b", "0", RegexOptions.IgnoreCase)
            ' Jet's True is -1, SQLite's 1: "0 - (a = b)" is 1 when a = b in Jet.
            s = Regex.Replace(s, "\(\s*0\s*-\s*(?=(not\s*)?\()", "(0+", RegexOptions.IgnoreCase)
            ' Jet sorts by a number in ORDER BY as by any value (so not at all); SQLite reads it as a
            ' column's position, unless it is an expression: "order by 1, a" becomes "order by (1+0), a".
            s = Regex.Replace(s, "\border\s+by\s[^)]*", Function(m) Regex.Replace(m.Value, "(\bby\s+|,)(\s*)(\d+)(?=\s*(,|$))", "$1$2($3+0)", RegexOptions.IgnoreCase), RegexOptions.IgnoreCase)
            Dim fmt = Regex.Match(s, "\bformat\s*\(", RegexOptions.IgnoreCase)
            While fmt.Success
                ' format(x, 'yyyy-MM-dd') becomes strftime('%Y-%m-%d', x)
                Dim close = Jet.CloseParen(s, fmt.Index + fmt.Length - 1)
                Dim args = Jet.SplitTop(s.Substring(fmt.Index + fmt.Length, close - fmt.Index - fmt.Length))
                ' Only these six patterns are rewritten, case-sensitively, so a lowercase mm
                ' always becomes minutes and any other Format code reaches strftime unchanged;
                ' Jet's Format reads mm as the month unless it follows an hour, and it writes
                ' minutes as nn.
                Dim pattern = Literal(args(1)).Replace("yyyy", "%Y").Replace("MM", "%m").Replace("dd", "%d").Replace("HH", "%H").Replace("mm", "%M").Replace("ss", "%S")
                s = s.Substring(0, fmt.Index) & "strftime(" & Mask(pattern) & ", " & args(0) & ")" & s.Substring(close + 1)
                fmt = Regex.Match(s, "\bformat\s*\(", RegexOptions.IgnoreCase)
            End While
            Dim n = 0
            s = Regex.Replace(s, "\?", Function(m)
                                           n += 1
                                           Return "@v" & (n - 1)
                                       End Function)
            ParameterCount = n
            Text = s
        End Sub

        Private Function Mask(literal As String) As String
            literals.Add(literal)
            Return ChrW(1) & (literals.Count - 1) & ChrW(2)
        End Function

        Public Function Literal(masked As String) As String
            Dim m = Regex.Match(masked, "^\s*\x01(\d+)\x02\s*$")
            Return If(m.Success, literals(CInt(m.Groups(1).Value)), Nothing)
        End Function

        Public Function Restore(masked As String) As String
            Return Regex.Replace(masked, "\x01(\d+)\x02", Function(m) literals(CInt(m.Groups(1).Value)))
        End Function
    End Class

    Friend Module Jet
        Public Const DateFormat = "yyyy-MM-dd HH:mm:ss"

        Public Function DateText(d As Date) As String
            Return d.ToString(DateFormat, CultureInfo.InvariantCulture)
        End Function

        ' A stored date.
        Public Function ParseDate(text As String) As Date
            Dim d As Date
            If TryParseDate(text, d) Then Return d
            Throw New FormatException("'" & text & "' is not a date.")
        End Function

        Private Function TryParseDate(text As String, ByRef d As Date) As Boolean
            Return Date.TryParseExact(text.Trim(), DateFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, d) OrElse
                   Date.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.None, d) OrElse
                   Date.TryParse(text, CultureInfo.InvariantCulture, DateTimeStyles.None, d)
        End Function

        ' A .NET value as SQLite stores it.
        Public Function ToDb(value As Object) As Object
            If value Is Nothing Then Return DBNull.Value
            If TypeOf value Is Date Then Return DateText(CDate(value))
            If TypeOf value Is Boolean Then Return If(CBool(value), -1, 0)
            Return value
        End Function

        ' A value read from SQLite as a column of the given type holds it.
        Public Function FromDb(value As Object, type As Type) As Object
            If value Is Nothing OrElse IsDBNull(value) Then Return DBNull.Value
            If type Is GetType(Object) OrElse type Is value.GetType() Then Return value
            If type Is GetType(Boolean) Then
                Dim b As Boolean
                If TypeOf value Is String AndAlso Boolean.TryParse(CStr(value), b) Then Return b
                Return Convert.ToDouble(value, CultureInfo.InvariantCulture) <> 0
            End If
            If type Is GetType(Date) AndAlso TypeOf value Is String Then Return ParseDate(CStr(value))
            If type Is GetType(String) AndAlso TypeOf value Is Date Then Return DateText(CDate(value))
            Return Convert.ChangeType(value, type, CultureInfo.InvariantCulture)
        End Function

        ' The .NET type of a result column, from its declared SQLite type or else from a value.
        Private Function ColumnType(declared As String, sample As Object) As Type
            Dim d = If(declared, "").ToUpperInvariant()
            If d = "BIT" OrElse d.Contains("BOOL") OrElse d.Contains("YESNO") OrElse d.Contains("LOGICAL") Then Return GetType(Boolean)
            If d.Contains("INT") OrElse d.Contains("COUNTER") OrElse d = "LONG" Then Return GetType(Integer)
            If d.Contains("DATE") OrElse d.Contains("TIME") Then Return GetType(Date)
            If d.Contains("CHAR") OrElse d.Contains("TEXT") OrElse d.Contains("MEMO") OrElse d.Contains("CLOB") Then Return GetType(String)
            ' Every floating or decimal declared type, SINGLE, CURRENCY and DECIMAL included, is
            ' read as Double here, where Jet returns Single for a Single column and Decimal for
            ' Currency and Decimal columns.
            If {"REAL", "FLOA", "DOUB", "SINGLE", "NUMERIC", "DECIMAL", "CURRENCY", "MONEY"}.Any(Function(x) d.Contains(x)) Then Return GetType(Double)
            If TypeOf sample Is Long Then Return If(CLng(sample) >= Integer.MinValue AndAlso CLng(sample) <= Integer.MaxValue, GetType(Integer), GetType(Long))
            If TypeOf sample Is Double OrElse TypeOf sample Is Date Then Return sample.GetType()
            Return GetType(String)
        End Function

        Public Function TableColumns(conn As OleDbConnection, table As String) As List(Of (Name As String, Key As Boolean))
            Dim result As New List(Of (Name As String, Key As Boolean))
            Using c = Command(conn, "PRAGMA table_info(""" & table & """)", {}), r = c.ExecuteReader()
                While r.Read()
                    result.Add((CStr(r("name")), Convert.ToInt64(r("pk")) > 0))
                End While
            End Using
            If result.Count = 0 Then Throw New InvalidOperationException("The Microsoft Jet database engine cannot find the input table or query '" & table & "'.")
            Return result
        End Function

        ' An SQLite command with @v0, @v1, ... bound to the values.
        Private Function Command(conn As OleDbConnection, sql As String, values As IList(Of Object)) As SqliteCommand
            Dim c = conn.Inner.CreateCommand()
            c.CommandText = sql
            For i = 0 To values.Count - 1
                c.Parameters.Add(New SqliteParameter("@v" & i, ToDb(values(i))))
            Next
            Return c
        End Function

        ' Runs one SQLite statement; answers the number of rows changed.
        Public Function Run(conn As OleDbConnection, sql As String, values As IList(Of Object)) As Integer
            Using c = Command(conn, sql, values)
                Return c.ExecuteNonQuery()
            End Using
        End Function

        Public Function Scalar(conn As OleDbConnection, sql As String) As Object
            Using c = Command(conn, sql, {})
                Return c.ExecuteScalar()
            End Using
        End Function

        Private Function ReadRow(r As SqliteDataReader) As Object()
            Dim values(r.FieldCount - 1) As Object
            For i = 0 To r.FieldCount - 1
                Try
                    values(i) = r.GetValue(i)
                Catch ex As FormatException
                    values(i) = r.GetString(i) ' text in a date column that is no date
                End Try
            Next
            Return values
        End Function

        Private Function Load(c As SqliteCommand) As DataTable
            Dim table As New DataTable
            Using r = c.ExecuteReader()
                Dim declared = Enumerable.Range(0, r.FieldCount).Select(Function(i) r.GetDataTypeName(i)).ToList()
                Dim names = Enumerable.Range(0, r.FieldCount).Select(Function(i) r.GetName(i)).ToList()
                Dim rows As New List(Of Object())
                While r.Read()
                    rows.Add(ReadRow(r))
                End While
                For i = 0 To names.Count - 1
                    Dim sample = rows.Select(Function(v) v(i)).FirstOrDefault(Function(v) v IsNot Nothing AndAlso Not IsDBNull(v))
                    Dim type = ColumnType(declared(i), sample)
                    ' A date column holding other text (which Jet could not hold) is read as text.
                    If type Is GetType(Date) AndAlso rows.Any(Function(v) TypeOf v(i) Is String AndAlso Not TryParseDate(CStr(v(i)), Nothing)) Then type = GetType(String)
                    Dim name = names(i)
                    While table.Columns.Contains(name)
                        ' A repeated name gains one more 1 each time (a, a1, a11), where ADO.NET's
                        ' Fill numbers duplicates a, a1, a2.
                        name &= "1"
                    End While
                    table.Columns.Add(name, type)
                Next
                For Each v In rows
                    table.Rows.Add(v.Select(Function(x, i) FromDb(x, table.Columns(i).DataType)).ToArray())
                Next
            End Using
            table.AcceptChanges()
            Return table
        End Function

        Private Function UserValues(cmd As OleDbCommand, q As JetSql) As IList(Of Object)
            If cmd.Parameters.Count < q.ParameterCount Then Throw New InvalidOperationException("No value given for one or more required parameters.")
            Return cmd.Parameters.Take(q.ParameterCount).Select(Function(p) p.Value).ToList()
        End Function

        ' The rows of a SELECT, with Jet's column names.
        Public Function Query(cmd As OleDbCommand) As DataTable
            Dim q As New JetSql(cmd.CommandText)
            Dim conn = cmd.Connection
            Using c = Command(conn, q.Restore(SelectText(conn, q, q.Text)), UserValues(cmd, q))
                Return Load(c)
            End Using
        End Function

        Public Function Execute(cmd As OleDbCommand, conn As OleDbConnection) As Integer
            Dim q As New JetSql(cmd.CommandText)
            Dim values = UserValues(cmd, q)
            Dim excel = Regex.Match(q.Text, "\binto\s+(\x01\d+\x02)\s*\.\s*(\x01\d+\x02)", RegexOptions.IgnoreCase)
            If excel.Success AndAlso q.Literal(excel.Groups(1).Value).StartsWith("[Excel", StringComparison.OrdinalIgnoreCase) Then
                Dim sql = SelectText(conn, q, q.Text.Remove(excel.Index, excel.Length))
                Using c = Command(conn, q.Restore(sql), values)
                    Return WriteWorkbook(Load(c), q.Literal(excel.Groups(1).Value), q.Literal(excel.Groups(2).Value).Trim("["c, "]"c))
                End Using
            End If
            If Regex.IsMatch(q.Text, "^\s*update\b", RegexOptions.IgnoreCase) Then Return RunUpdate(conn, q, values)
            Using c = Command(conn, q.Restore(q.Text), values)
                Return c.ExecuteNonQuery()
            End Using
        End Function

        ' A Jet SELECT for SQLite: "top n" becomes LIMIT, and "*" over several tables lists the
        ' columns, naming "table.column" those found in more than one table.
        Private Function SelectText(conn As OleDbConnection, q As JetSql, sql As String) As String
            Const opts = RegexOptions.IgnoreCase Or RegexOptions.Singleline
            If Regex.IsMatch(sql, "^\s*select\s+(top\s+\d+\s+)?\*.*\bgroup\s+by\b", opts) Then Throw New InvalidOperationException("Cannot group on fields selected with '*'.")
            Dim star = Regex.Match(sql, "^(\s*select\s+(?:top\s+\d+\s+)?)\*(\s+from\s+)(.+?)(?=\s+(?:where|order\s+by)\b|\s*$)", opts)
            If star.Success Then
                Dim tables = star.Groups(3).Value.Split(","c).Select(Function(t) t.Trim()).ToList()
                If tables.Count > 1 Then
                    Dim cols = tables.SelectMany(Function(t) TableColumns(conn, t).Select(Function(c) (Table:=t, c.Name))).ToList()
                    Dim list = cols.Select(Function(c) If(cols.Where(Function(o) String.Equals(o.Name, c.Name, StringComparison.OrdinalIgnoreCase)).Count() > 1,
                                                          $"{c.Table}.""{c.Name}"" AS ""{c.Table}.{c.Name}""", $"{c.Table}.""{c.Name}"""))
                    sql = star.Groups(1).Value & String.Join(", ", list) & sql.Substring(star.Groups(2).Index)
                End If
            End If
            Dim top = Regex.Match(sql, "^(\s*select\s+)top\s+(\d+)\s+", opts)
            ' LIMIT returns exactly n rows, where Jet's TOP n also returns the rows that tie with
            ' the last one on the ORDER BY values.
            If top.Success Then sql = top.Groups(1).Value & sql.Substring(top.Length) & " LIMIT " & top.Groups(2).Value
            Return sql
        End Function

        ' Jet's UPDATE over several tables ("update a,b set a.x = ..., b.y = ... where ...") or over
        ' a derived table ("update (select top n * from ... order by ...) set ..."): every SET value
        ' is first computed on the rows as they were, then written to each table by rowid.
        Private Function RunUpdate(conn As OleDbConnection, q As JetSql, values As IList(Of Object)) As Integer
            Const opts = RegexOptions.IgnoreCase Or RegexOptions.Singleline
            Dim rest = Regex.Replace(q.Text, "^\s*update\s+", "", opts)
            Dim from, sets, where, order, top As String
            Dim m As Match
            If rest.StartsWith("(") Then
                Dim close = CloseParen(rest, 0)
                m = Regex.Match(rest.Substring(1, close - 1), "^\s*select\s+(?:top\s+(\d+)\s+)?\*\s+from\s+(.+?)(?:\s+where\s+(.+?))?(?:\s+order\s+by\s+(.+?))?\s*$", opts)
                sets = Regex.Replace(rest.Substring(close + 1), "^\s*set\s+", "", opts).Trim()
                If Not m.Success OrElse sets = "" Then Throw New InvalidOperationException("Syntax error in UPDATE statement.")
                top = m.Groups(1).Value : from = m.Groups(2).Value : where = m.Groups(3).Value : order = m.Groups(4).Value
            Else
                m = Regex.Match(rest, "^(.+?)\s+set\s+(.+?)(?:\s+where\s+(.+?))?\s*$", opts)
                If Not m.Success Then Throw New InvalidOperationException("Syntax error in UPDATE statement.")
                from = m.Groups(1).Value : sets = m.Groups(2).Value : where = m.Groups(3).Value : order = "" : top = ""
            End If
            Dim tables = SplitTop(from).Select(Function(t) t.Trim()).ToList()
            Dim assignments As New List(Of (Table As String, Column As String, Value As String))
            For Each a In SplitTop(sets)
                Dim eq = a.IndexOf("="c)
                Dim target = q.Restore(a.Substring(0, eq)).Replace("[", "").Replace("]", "").Trim()
                Dim dot = target.LastIndexOf("."c)
                Dim column = target.Substring(dot + 1)
                Dim table = If(dot > 0, target.Substring(0, dot),
                               tables.FirstOrDefault(Function(t) TableColumns(conn, t).Any(Function(c) c.Name.Equals(column, StringComparison.OrdinalIgnoreCase))))
                If table Is Nothing Then Throw New InvalidOperationException("Unknown field name: '" & column & "'.")
                assignments.Add((table, column, a.Substring(eq + 1)))
            Next
            Dim owners = assignments.Select(Function(a) a.Table).Distinct(StringComparer.OrdinalIgnoreCase).ToList()
            Dim sql = "SELECT " & String.Join(", ", owners.Select(Function(t) t & ".rowid").Concat(assignments.Select(Function(a) "(" & a.Value & ")"))) &
                      " FROM " & from & If(where = "", "", " WHERE " & where) & If(order = "", "", " ORDER BY " & order) & If(top = "", "", " LIMIT " & top)
            Dim found As New List(Of Object())
            Using c = Command(conn, q.Restore(sql), values), r = c.ExecuteReader()
                While r.Read()
                    found.Add(ReadRow(r))
                End While
            End Using
            Using tx = conn.Inner.BeginTransaction()
                For Each row In found
                    For k = 0 To owners.Count - 1
                        Dim mine = Enumerable.Range(0, assignments.Count).Where(Function(i) assignments(i).Table.Equals(owners(k), StringComparison.OrdinalIgnoreCase)).ToList()
                        Run(conn, "UPDATE " & owners(k) & " SET " & String.Join(", ", mine.Select(Function(i, n) """" & assignments(i).Column & """ = @v" & n)) & " WHERE rowid = @v" & mine.Count,
                            mine.Select(Function(i) row(owners.Count + i)).Concat({row(k)}).ToList())
                    Next
                Next
                tx.Commit()
            End Using
            Return found.Count
        End Function

        ' Jet's Excel ISAM target "[Excel 8.0;DATABASE=file].[Sheet]": an .xls workbook with a
        ' header row and one row per result row.
        Private Function WriteWorkbook(table As DataTable, target As String, sheetName As String) As Integer
            Dim file = Regex.Match(target, "database=([^;\]]*)", RegexOptions.IgnoreCase).Groups(1).Value.Replace("\"c, "/"c)
            Dim book As New NPOI.HSSF.UserModel.HSSFWorkbook
            Dim sheet = book.CreateSheet(sheetName)
            Dim header = sheet.CreateRow(0)
            For i = 0 To table.Columns.Count - 1
                header.CreateCell(i).SetCellValue(table.Columns(i).ColumnName)
            Next
            For r = 0 To table.Rows.Count - 1
                Dim line = sheet.CreateRow(r + 1)
                For i = 0 To table.Columns.Count - 1
                    Dim v = table.Rows(r)(i)
                    If IsDBNull(v) Then Continue For
                    If TypeOf v Is Integer OrElse TypeOf v Is Long OrElse TypeOf v Is Double Then
                        line.CreateCell(i).SetCellValue(Convert.ToDouble(v))
                    Else
                        ' Dates and Booleans are written as text cells here, a date as yyyy-MM-dd
                        ' HH:mm:ss and a Boolean as True or False, where Jet's Excel ISAM writes a
                        ' date as a date cell.
                        line.CreateCell(i).SetCellValue(CStr(FromDb(v, GetType(String))))
                    End If
                Next
            Next
            ' FileMode.Create replaces any existing workbook with this one-sheet book, where Jet's
            ' SELECT INTO adds the sheet to a workbook that already exists.
            Using stream As New IO.FileStream(file, IO.FileMode.Create)
                book.Write(stream)
            End Using
            Return table.Rows.Count
        End Function

        Public Function CloseParen(s As String, open As Integer) As Integer
            Dim depth = 0
            For i = open To s.Length - 1
                If s(i) = "("c Then depth += 1
                If s(i) = ")"c Then depth -= 1
                If depth = 0 Then Return i
            Next
            Throw New InvalidOperationException("Missing ) in query expression.")
        End Function

        ' The parts of s between commas outside parentheses.
        Public Function SplitTop(s As String) As List(Of String)
            Dim parts As New List(Of String)
            Dim depth = 0, start = 0
            For i = 0 To s.Length - 1
                If s(i) = "("c Then depth += 1
                If s(i) = ")"c Then depth -= 1
                If s(i) = ","c AndAlso depth = 0 Then
                    parts.Add(s.Substring(start, i - start))
                    start = i + 1
                End If
            Next
            parts.Add(s.Substring(start))
            Return parts
        End Function
    End Module

End Namespace
