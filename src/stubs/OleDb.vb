' Stand-in for the Access database engine (System.Data.OleDb with the provider
' Microsoft.ACE.OLEDB.12.0), which Mono does not implement ("OleDb is not implemented").
' It declares only the OleDb members that DBAccess.vb calls and hands the work on to SQLite
' through Mono.Data.Sqlite (Debian libmono-sqlite4.0-cil and the machine's libsqlite3).
' OleDbType stays System.Data's own enum.
'
' Database file: the "Data Source" of the connection string (OfferModule.accessDbPath, i.e.
' Moushide.ini's accdbFilePath & "\" & accdbFileName). Backslashes become '/'; a relative path
' is taken relative to the program folder (AppDomain.CurrentDomain.BaseDirectory, which is
' Application.StartupPath for OfferSystem.exe), so "mdb" means <program folder>/mdb.
' When the file does not exist it is created by running <program folder>/mdb/schema.sql
' (the schema that ships beside Moushide.ini), always that one file, wherever the database is.
'
' The Access SQL the program sends is rewritten before SQLite runs it (the program's text
' stays as written):
'  - "double-quoted" literals become 'single-quoted' ones;
'  - & and a text + become || (a + with a number literal on either side stays addition);
'  - @name placeholders are bound by position in order of first appearance, one name used
'    twice is one parameter, values beyond the placeholders are ignored;
'  - Now, SWITCH, Mid, LEN, LEFT, RIGHT, FORMAT become the SQLite functions ACC_NOW ...
'    ACC_FORMAT registered below, which behave as Access's (LEN of a blob is its byte count);
'  - LEN(..)/COUNT(..) compared with a quoted number compares numbers, as Access does;
'  - DELETE FROM tbl AS alias ... alias.col loses the alias.
' Values: DBTimeStamp parameters and Now() are text 'yyyy-MM-dd HH:mm:ss'; Fill returns
' DATETIME columns (and expression columns holding only such text) as Date, DECIMAL as
' Decimal, INTEGER as Integer, BLOB as Byte(), with the SQL aliases as column names.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' Wraps a single SqliteConnection, which is created on Open. It allows at most one transaction
    ''' at a time and keeps it in ActiveTransaction, which every command checks before it runs.
    ''' </summary>
    Public Class OleDbConnection
        Implements IDisposable

        ''' <summary>
        ''' Holds the raw "Data Source" value from the constructor. The path is resolved again on
        ''' each Open, so the program folder is looked up at open time.
        ''' </summary>
        Private ReadOnly _dataSource As String
        ''' <summary>
        ''' Stays Nothing until the first Open and is reset to Nothing by Dispose. State relies on
        ''' this to report Closed.
        ''' </summary>
        Friend Sqlite As SqliteConnection
        ''' <summary>
        ''' BeginTransaction sets this. The transaction's Finish or Close clears it.
        ''' CreateSqliteCommand refuses any command whose Transaction is not this same object while
        ''' it is set.
        ''' </summary>
        Friend ActiveTransaction As OleDbTransaction

        Public Sub New(connectionString As String)
            ' The builder parses the key=value pairs. Provider and every other key are read but
            ' dropped; only Data Source is kept.
            Dim b As New Global.System.Data.Common.DbConnectionStringBuilder()
            b.ConnectionString = connectionString
            _dataSource = CStr(b("Data Source"))
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                ' Before the first Open, and after Dispose, this answers Closed instead of reading
                ' a null connection.
                If Sqlite Is Nothing Then Return ConnectionState.Closed
                Return Sqlite.State
            End Get
        End Property

        Public Sub Open()
            ' Calling Open again on an open connection does nothing. After Close, a new
            ' SqliteConnection is opened in place of the closed one.
            If State = ConnectionState.Open Then Return
            Sqlite = OpenDatabaseFile(_dataSource)
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Close()
            ' Forgetting the transaction lets BeginTransaction succeed again once the connection
            ' is reopened.
            ActiveTransaction = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
            If Sqlite IsNot Nothing Then Sqlite.Dispose()
            ' Clearing the field makes State read Closed, and a later Open builds a fresh
            ' connection.
            Sqlite = Nothing
        End Sub

        Public Function BeginTransaction(isolationLevel As IsolationLevel) As OleDbTransaction
            ' Only one transaction per connection is allowed. The returned object must be set as
            ' the Transaction of each command run while it is pending.
            If State <> ConnectionState.Open Then Throw New InvalidOperationException("The connection is not open.")
            If ActiveTransaction IsNot Nothing Then Throw New InvalidOperationException("OleDbConnection does not support parallel transactions.")
            ActiveTransaction = New OleDbTransaction(Me, Sqlite.BeginTransaction())
            Return ActiveTransaction
        End Function

        ''' <summary>Path rule of the stand-in: '\' to '/', relative to the program folder.</summary>
        Friend Shared Function ResolvePath(dataSource As String) As String
            ' Example: a value of " mdb\shop.accdb " becomes "mdb/shop.accdb". Surrounding double
            ' quotes are also stripped.
            Dim p As String = dataSource.Trim().Trim(""""c).Replace("\"c, "/"c)
            ' A rooted path is used as given. Anything else is placed under the program folder,
            ' and GetFullPath then normalises "..", so "../data/x.db" leaves that folder.
            If Not Path.IsPathRooted(p) Then p = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, p)
            Return Path.GetFullPath(p)
        End Function

        ''' <summary>Opens the SQLite file (creating it from mdb/schema.sql when missing). Also used by the DAO stand-in.</summary>
        Friend Shared Function OpenDatabaseFile(dataSource As String) As SqliteConnection
            ' The ACC_* functions are registered before the connection opens, so that connection
            ' can call them from the rewritten SQL.
            AccessFunctions.RegisterAll()
            Dim file As String = ResolvePath(dataSource)
            ' This must be tested before con.Open, because opening a missing SQLite file creates
            ' an empty one.
            Dim isNew As Boolean = Not IO.File.Exists(file)
            ' The schema is always taken from the program folder's mdb directory, not from the
            ' folder of the database file.
            Dim schema As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "mdb", "schema.sql")
            ' Failing before Open means no empty database file is left behind when the schema is
            ' missing.
            If isNew AndAlso Not IO.File.Exists(schema) Then
                Throw New FileNotFoundException("データベースファイル " & file & " がなく、作成に使うスキーマ " & schema & " もありません。", file)
            End If
            ' With Pooling=False, closing the connection releases the file instead of keeping it
            ' in a pool.
            Dim con As New SqliteConnection("Data Source=" & file & ";Version=3;Pooling=False")
            con.Open()
            If isNew Then
                Try
                    ' The whole schema.sql text runs as one command inside one transaction, so a
                    ' failing statement leaves no half-built tables committed.
                    Using tr = con.BeginTransaction(), cmd As New SqliteCommand(IO.File.ReadAllText(schema, Encoding.UTF8), con, tr)
                        cmd.ExecuteNonQuery()
                        tr.Commit()
                    End Using
                Catch
                    ' The connection is disposed first so the file is released. Deleting the
                    ' partial file then makes the next Open try to create it again, rather than
                    ' opening an incomplete database.
                    con.Dispose()
                    IO.File.Delete(file)
                    Throw
                End Try
            End If
            Return con
        End Function
    End Class

    ''' <summary>
    ''' Single-use wrapper around a SqliteTransaction. After Commit or Rollback, _inner is Nothing
    ''' and any further call throws.
    ''' </summary>
    Public Class OleDbTransaction
        Private _inner As SqliteTransaction
        Private _con As OleDbConnection

        Friend Sub New(con As OleDbConnection, inner As SqliteTransaction)
            _con = con
            _inner = inner
        End Sub

        ''' <summary>
        ''' CreateSqliteCommand reads this to attach the SQLite transaction to each command.
        ''' </summary>
        Friend ReadOnly Property Inner As SqliteTransaction
            Get
                Return _inner
            End Get
        End Property

        Public Sub Commit()
            If _inner Is Nothing Then Throw New InvalidOperationException("This OleDbTransaction has completed; it is no longer usable.")
            _inner.Commit()
            Finish()
        End Sub

        Public Sub Rollback()
            If _inner Is Nothing Then Throw New InvalidOperationException("This OleDbTransaction has completed; it is no longer usable.")
            _inner.Rollback()
            Finish()
        End Sub

        Private Sub Finish()
            ' The connection's slot is cleared only if it still points here. After Close and a new
            ' BeginTransaction, finishing this older transaction leaves the newer one in place.
            If _con.ActiveTransaction Is Me Then _con.ActiveTransaction = Nothing
            _inner.Dispose()
            _inner = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' A plain value holder. OleDbType, not the runtime type of Value, decides how ToSqliteValue
    ''' converts the value.
    ''' </summary>
    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property OleDbType As OleDbType
        Public Property Size As Integer
        Public Property Value As Object

        Public Overrides Function ToString() As String
            Return ParameterName
        End Function
    End Class

    ''' <summary>
    ''' Keeps parameters in the order they were added. That order is what counts, because
    ''' CreateSqliteCommand binds values by position and never by name.
    ''' </summary>
    Public Class OleDbParameterCollection
        Implements IEnumerable(Of OleDbParameter)

        Private ReadOnly _list As New List(Of OleDbParameter)

        Public Function Add(name As String, type As OleDbType) As OleDbParameter
            Return Add(name, type, 0)
        End Function

        Public Function Add(name As String, type As OleDbType, size As Integer) As OleDbParameter
            Dim p As New OleDbParameter With {.ParameterName = name, .OleDbType = type, .Size = size}
            _list.Add(p)
            Return p
        End Function

        ''' <summary>The first parameter of that name, as OleDb's collection answers.</summary>
        Default Public ReadOnly Property Item(name As String) As OleDbParameter
            Get
                ' The name comparison ignores case. When two parameters share a name, the first
                ' one added is returned.
                Dim p = _list.Find(Function(x) String.Equals(x.ParameterName, name, StringComparison.OrdinalIgnoreCase))
                If p Is Nothing Then Throw New IndexOutOfRangeException("An OleDbParameter with ParameterName '" & name & "' is not contained by this OleDbParameterCollection.")
                Return p
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Public Sub Clear()
            _list.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of OleDbParameter) Implements IEnumerable(Of OleDbParameter).GetEnumerator
            Return _list.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' Holds the SQL and its parameters. Every execution, including OleDbDataAdapter.Fill, goes
    ''' through CreateSqliteCommand.
    ''' </summary>
    Public Class OleDbCommand
        Public Property Connection As OleDbConnection
        Public Property CommandText As String
        Public Property Transaction As OleDbTransaction
        Public ReadOnly Property Parameters As New OleDbParameterCollection()

        Public Sub New()
        End Sub

        Public Sub New(sql As String, con As OleDbConnection)
            CommandText = sql
            Connection = con
        End Sub

        Public Function ExecuteNonQuery() As Integer
            ' The SqliteCommand is disposed after it runs. The result is SQLite's count of changed
            ' rows.
            Using cmd = CreateSqliteCommand("ExecuteNonQuery")
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>Rewrites the SQL, binds the values and checks the transaction as OleDb does.</summary>
        Friend Function CreateSqliteCommand(method As String) As SqliteCommand
            ' The method argument only shapes the error message, so Fill and ExecuteNonQuery
            ' report their own names.
            If Connection Is Nothing OrElse Connection.State <> ConnectionState.Open Then
                Throw New InvalidOperationException(method & " requires an open and available Connection.")
            End If
            Dim active = Connection.ActiveTransaction
            ' If the connection has a pending transaction, the command must carry that exact
            ' object. If none is pending, the command's Transaction is ignored.
            If active IsNot Nothing AndAlso Transaction IsNot active Then
                Throw New InvalidOperationException(method & " requires the command to have a transaction when the connection assigned to the command is in a pending local transaction.  The Transaction property of the command has not been initialized.")
            End If
            Dim names As New List(Of String)
            ' Rewrite fills names with the distinct upper-cased placeholder names, in order of
            ' first appearance. Example: "a=@X AND b=@y AND c=@x" gives [X, Y].
            Dim sql As String = AccessSql.Rewrite(CommandText, names)
            ' Values are taken in collection order, and their ParameterName is not compared with
            ' the placeholders. In the example above, the first parameter fills @X, the second
            ' fills @Y, and a third would be ignored.
            Dim values As New List(Of OleDbParameter)(Parameters)
            ' Too few values throws and lists the names left unfilled. With 3 names and 1 value,
            ' the message lists the second and third names.
            If values.Count < names.Count Then
                Throw New InvalidOperationException("1 つ以上の必要なパラメーターに値が設定されていません。(No value given for one or more required parameters: " & String.Join(", ", names.GetRange(values.Count, names.Count - values.Count)) & ")")
            End If
            Dim cmd As New SqliteCommand(sql, Connection.Sqlite)
            If active IsNot Nothing Then cmd.Transaction = active.Inner
            For i As Integer = 0 To names.Count - 1
                ' @p1, @p2 … match the placeholder text that Rewrite wrote into the SQL.
                cmd.Parameters.Add(New SqliteParameter("@p" & (i + 1).ToString(), ToSqliteValue(values(i))))
            Next
            Return cmd
        End Function

        ''' <summary>
        ''' Converts by the declared OleDbType, so a String sent as Integer is parsed and a number
        ''' sent as VarWChar becomes text.
        ''' </summary>
        Private Shared Function ToSqliteValue(p As OleDbParameter) As Object
            Dim v As Object = p.Value
            ' Nothing and DBNull both become SQL NULL before any conversion is tried.
            If v Is Nothing OrElse IsDBNull(v) Then Return DBNull.Value
            Select Case p.OleDbType
                Case OleDbType.DBTimeStamp, OleDbType.Date, OleDbType.DBDate
                    ' A DateTime becomes the same text form that ACC_NOW produces and that Fill
                    ' parses back. Any other value, such as a String, is sent as its own text
                    ' without checking.
                    If TypeOf v Is DateTime Then Return DirectCast(v, DateTime).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
                    Return v.ToString()
                ' All four decimal-like types are sent as Double, so a Decimal value loses digits
                ' beyond Double's precision.
                Case OleDbType.Decimal, OleDbType.Double, OleDbType.Numeric, OleDbType.Currency
                    Dim d As Double
                    If TypeOf v Is String Then
                        ' Float style allows no thousands separator: "12.50" gives 12.5, but
                        ' "1,250" fails and throws below.
                        If Double.TryParse(CStr(v), NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Return d
                        ' OleDb cannot convert such a value either.
                        Throw New InvalidCastException("Failed to convert parameter value from a String to a Decimal. (" & p.ParameterName & " = '" & CStr(v) & "')")
                    End If
                    If TypeOf v Is IConvertible Then Return Convert.ToDouble(v, CultureInfo.InvariantCulture)
                    Return v
                Case OleDbType.Integer, OleDbType.SmallInt, OleDbType.BigInt
                    ' A String such as "42" becomes 42L. Non-numeric text makes Convert throw a
                    ' FormatException.
                    Return Convert.ToInt64(v, CultureInfo.InvariantCulture)
                Case OleDbType.VarWChar, OleDbType.LongVarWChar, OleDbType.WChar, OleDbType.VarChar, OleDbType.Char, OleDbType.LongVarChar
                    ' Values become invariant text, so the Double 1.5 becomes "1.5" whatever the
                    ' current culture.
                    Return Convert.ToString(v, CultureInfo.InvariantCulture)
                Case Else
                    ' Every other type, such as Byte() for a binary column, is handed to SQLite
                    ' unchanged.
                    Return v
            End Select
        End Function
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Sub New()
        End Sub

        Public Sub New(sql As String, con As OleDbConnection)
            SelectCommand = New OleDbCommand(sql, con)
        End Sub

        ''' <summary>Adds the result as the DataSet's table "Table"; returns the row count.</summary>
        Public Function Fill(ds As DataSet) As Integer
            Dim table As DataTable
            ' The command and reader are disposed once ReadTable has buffered the whole result,
            ' before the table joins the DataSet.
            Using cmd = SelectCommand.CreateSqliteCommand("Fill"), reader = cmd.ExecuteReader()
                table = ReadTable(reader)
            End Using
            ' The first fill is named "Table". If "Table" already exists, the name uses the
            ' current table count, so a DataSet holding one table receives "Table1".
            table.TableName = If(ds.Tables.Contains("Table"), "Table" & ds.Tables.Count.ToString(), "Table")
            ds.Tables.Add(table)
            Return table.Rows.Count
        End Function

        ''' <summary>
        ''' Matches exactly the text that ACC_NOW and DBTimeStamp parameters produce. ColumnType
        ''' uses it to spot expression columns that hold dates.
        ''' </summary>
        Private Shared ReadOnly SqlDateText As New Regex("^\d{4}-\d{2}-\d{2} \d{2}:\d{2}:\d{2}$")
        ''' <summary>
        ''' Captures the scale from the upper-cased declared type. For example, "DECIMAL(8,3)" and
        ''' "NUMERIC(10, 2)" give "3" and "2"; "DECIMAL" alone does not match.
        ''' </summary>
        Private Shared ReadOnly DeclaredScale As New Regex("^(?:DEC|NUM)\w*\s*\(\s*\d+\s*,\s*(\d+)\s*\)")

        ''' <summary>
        ''' Works in two passes. Every row is buffered first, because the type of an expression
        ''' column depends on all of its values. Columns are then created and each cell is
        ''' converted.
        ''' </summary>
        Private Shared Function ReadTable(reader As SqliteDataReader) As DataTable
            Dim n As Integer = reader.FieldCount
            Dim declared(n - 1) As String
            For i As Integer = 0 To n - 1
                ' A declared type that comes back as Nothing becomes "", so ColumnType falls
                ' through to judging the values.
                declared(i) = If(reader.GetDataTypeName(i), "").ToUpperInvariant()
            Next
            Dim rows As New List(Of Object())
            While reader.Read()
                Dim raw(n - 1) As Object
                For i As Integer = 0 To n - 1
                    raw(i) = If(reader.IsDBNull(i), DBNull.Value, reader.GetValue(i))
                Next
                rows.Add(raw)
            End While

            Dim table As New DataTable()
            Dim types(n - 1) As Type
            For i As Integer = 0 To n - 1
                types(i) = ColumnType(declared(i), rows, i)
                Dim name As String = reader.GetName(i)
                Dim unique As String = name
                Dim k As Integer = 1
                ' Duplicate names receive a number. A second "Amount" becomes "Amount1" and a
                ' third becomes "Amount2". The Contains check ignores case, so "ID" followed by
                ' "id" gives "id1".
                While table.Columns.Contains(unique)
                    unique = name & k.ToString()
                    k += 1
                End While
                table.Columns.Add(unique, types(i))
            Next
            ' Access gives a DECIMAL(p,s) value with its s decimals: 1234 in DECIMAL(8,3) reads 1234.000.
            Dim scales(n - 1) As Match
            For i As Integer = 0 To n - 1
                scales(i) = DeclaredScale.Match(declared(i))
            Next
            ' Bulk loading is wrapped in BeginLoadData and EndLoadData, which pause notifications
            ' and constraint checks while rows are added.
            table.BeginLoadData()
            For Each raw In rows
                For i As Integer = 0 To n - 1
                    raw(i) = ConvertValue(raw(i), types(i))
                    ' Formatting with F and parsing back gives the Decimal exactly s digits. Extra
                    ' digits are rounded: 1.23456 in a column with scale 3 becomes 1.235.
                    If scales(i).Success AndAlso TypeOf raw(i) Is Decimal Then raw(i) = Decimal.Parse(CDec(raw(i)).ToString("F" & scales(i).Groups(1).Value, CultureInfo.InvariantCulture), CultureInfo.InvariantCulture)
                Next
                table.Rows.Add(raw)
            Next
            table.EndLoadData()
            ' AcceptChanges leaves the rows Unchanged, so later edits to the table show up as
            ' changes.
            table.AcceptChanges()
            Return table
        End Function

        ''' <summary>
        ''' The declared type is tested by substring, in order. "DATETIME" stops at the first test,
        ''' "NUMERIC" gives Decimal, "BIGINT" gives Integer, and "VARCHAR" gives String.
        ''' </summary>
        Private Shared Function ColumnType(decl As String, rows As List(Of Object()), i As Integer) As Type
            If decl.Contains("DATE") OrElse decl.Contains("TIME") Then Return GetType(DateTime)
            If decl.Contains("DEC") OrElse decl.Contains("NUM") Then Return GetType(Decimal)
            If decl.Contains("INT") Then Return GetType(Integer)
            If decl.Contains("BLOB") Then Return GetType(Byte())
            If decl.Contains("TEXT") OrElse decl.Contains("CHAR") Then Return GetType(String)
            ' An expression: judge from the values themselves.
            Dim found As Type = Nothing
            Dim allDates As Boolean = True
            For Each raw In rows
                Dim v = raw(i)
                If IsDBNull(v) Then Continue For
                Dim t As Type = If(TypeOf v Is Long OrElse TypeOf v Is Integer, GetType(Long), v.GetType())
                ' DateTime values count as String, so they can sit beside date text in one column
                ' while allDates stays True.
                If TypeOf v Is DateTime Then t = GetType(String)
                If found Is Nothing Then
                    found = t
                ElseIf found IsNot t Then
                    If (found Is GetType(Long) AndAlso t Is GetType(Double)) OrElse (found Is GetType(Double) AndAlso t Is GetType(Long)) Then
                        found = GetType(Double)
                    Else
                        Return GetType(Object)
                    End If
                End If
                If Not (TypeOf v Is DateTime OrElse (TypeOf v Is String AndAlso SqlDateText.IsMatch(CStr(v)))) Then allDates = False
            Next
            ' A column with no rows, or only NULLs, becomes String.
            If found Is Nothing Then Return GetType(String)
            ' Text columns whose every non-null value is in the yyyy-MM-dd HH:mm:ss form become
            ' DateTime. Example: SELECT Now() AS t.
            If found Is GetType(String) AndAlso allDates Then Return GetType(DateTime)
            ' Long values narrow to Integer unless one value falls outside the Int32 range. A
            ' value of 3000000000 keeps the column Long.
            If found Is GetType(Long) Then
                For Each raw In rows
                    If Not IsDBNull(raw(i)) AndAlso (CLng(raw(i)) > Integer.MaxValue OrElse CLng(raw(i)) < Integer.MinValue) Then Return GetType(Long)
                Next
                Return GetType(Integer)
            End If
            Return found
        End Function

        Private Shared Function ConvertValue(v As Object, t As Type) As Object
            ' DBNull, Object columns and values already of the column type pass through unchanged.
            If IsDBNull(v) OrElse t Is GetType(Object) OrElse v.GetType() Is t Then Return v
            Try
                If t Is GetType(DateTime) Then
                    ' Date text is parsed with the invariant culture, so "2001-02-03 04:05:06"
                    ' reads the same on any locale.
                    If TypeOf v Is String Then Return DateTime.Parse(CStr(v), CultureInfo.InvariantCulture)
                    Return Convert.ToDateTime(v, CultureInfo.InvariantCulture)
                End If
                If t Is GetType(Byte()) Then
                    ' Text stored in a BLOB column is turned into its UTF-8 bytes.
                    If TypeOf v Is String Then Return Encoding.UTF8.GetBytes(CStr(v))
                    Return v
                End If
                If t Is GetType(String) AndAlso TypeOf v Is Byte() Then Return Encoding.UTF8.GetString(DirectCast(v, Byte()))
                If t Is GetType(String) AndAlso TypeOf v Is DateTime Then Return DirectCast(v, DateTime).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
                ' This covers the remaining cases, such as Long 5 to Integer 5 or Double to
                ' Decimal. Text such as "abc" in an Integer column fails here.
                Return Convert.ChangeType(v, t, CultureInfo.InvariantCulture)
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
                Throw New InvalidCastException("値 '" & v.ToString() & "' を " & t.Name & " 型の列に入れられません。", ex)
            End Try
        End Function
    End Class

    ''' <summary>Turns the Access SQL text into SQLite SQL (see the file header).</summary>
    Friend NotInheritable Class AccessSql
        ''' <summary>
        ''' Space tokens are kept so that joining every token's Text in Rewrite gives back the
        ''' original spacing.
        ''' </summary>
        Private Enum Kind
            Space
            Word       ' identifier or keyword
            Bracket    ' [identifier]
            Str        ' 'text' (double-quoted ones are converted on reading)
            Num
            Param      ' @name
            Op
        End Enum

        Private Class Token
            Public K As Kind
            Public Text As String
            Public Sub New(k As Kind, text As String)
                Me.K = k
                Me.Text = text
            End Sub
            Public Function Name() As String
                ' The name is upper-cased with any brackets removed, so "[Order]", "order" and
                ' "ORDER" compare equal.
                If K = Kind.Bracket AndAlso Text.Length >= 2 Then Return Text.Substring(1, Text.Length - 2).ToUpperInvariant()
                Return Text.ToUpperInvariant()
            End Function
        End Class

        ''' <summary>
        ''' A word is renamed only when "(" follows, so a column named Left or Len stays as it is.
        ''' </summary>
        Private Shared ReadOnly Functions As String() = {"NOW", "SWITCH", "MID", "LEN", "LEFT", "RIGHT", "FORMAT"}
        Private Shared ReadOnly Comparisons As String() = {"=", "<>", "<", ">", "<=", ">="}

        ''' <summary>Returns the SQLite text; names receives the distinct placeholder names in order (bound as @p1, @p2 ...).</summary>
        Public Shared Function Rewrite(sql As String, names As List(Of String)) As String
            Dim t As List(Of Token) = Tokenize(sql)

            ' DELETE FROM tbl AS alias ... alias.col  ->  DELETE FROM tbl ... col
            Dim w = Words(t)
            ' w lists the non-space tokens. The pattern needs DELETE, FROM, the table, AS and the
            ' alias at w(0) to w(4). Example: "DELETE FROM T AS a WHERE a.ID=@id" becomes "DELETE
            ' FROM T  WHERE ID=@id".
            If w.Count >= 5 AndAlso t(w(0)).Name() = "DELETE" AndAlso t(w(1)).Name() = "FROM" AndAlso t(w(3)).Name() = "AS" Then
                Dim aliasName As String = t(w(4)).Name()
                ' This clears AS, the alias and the space between them. The space before AS and
                ' the space after the alias both remain.
                For i As Integer = w(4) To w(3) Step -1
                    t(i).Text = ""
                Next
                For i As Integer = 0 To t.Count - 2
                    ' Every word or bracket matching the alias, case-insensitively, is blanked
                    ' together with the "." that follows it, wherever it appears.
                    If (t(i).K = Kind.Word OrElse t(i).K = Kind.Bracket) AndAlso t(i).Name() = aliasName AndAlso t(i + 1).Text = "." Then
                        t(i).Text = ""
                        t(i + 1).Text = ""
                    End If
                Next
                ' Blanking and then removing is safe because no token is otherwise empty; even ''
                ' keeps its two quotes.
                t.RemoveAll(Function(x) x.Text = "")
            End If

            For i As Integer = 0 To t.Count - 1
                Dim tok = t(i)
                Select Case tok.K
                    Case Kind.Param
                        ' Placeholder names ignore case, so @Id and @ID bind one value.
                        Dim name As String = tok.Text.Substring(1).ToUpperInvariant()
                        Dim idx As Integer = names.IndexOf(name)
                        If idx < 0 Then
                            names.Add(name)
                            idx = names.Count - 1
                        End If
                        tok.Text = "@p" & (idx + 1).ToString()
                    Case Kind.Word
                        ' "mid(" becomes "ACC_MID(" because Name upper-cases. The comparison pass
                        ' below therefore finds LEN as ACC_LEN.
                        If Array.IndexOf(Functions, tok.Name()) >= 0 AndAlso NextText(t, i) = "(" Then
                            tok.Text = "ACC_" & tok.Name()
                        End If
                    Case Kind.Op
                        If tok.Text = "&" Then
                            tok.Text = "||"
                        ElseIf tok.Text = "+" Then
                            Dim p = Neighbour(t, i, -1)
                            Dim n = Neighbour(t, i, 1)
                            ' A "+" with a Num token beside it, ignoring spaces, stays addition:
                            ' "a + 1" is unchanged. Anything else becomes "||", so "a + b" and "@x
                            ' + @y" concatenate even when the values are numbers.
                            If Not ((p IsNot Nothing AndAlso p.K = Kind.Num) OrElse (n IsNot Nothing AndAlso n.K = Kind.Num)) Then tok.Text = "||"
                        End If
                End Select
            Next

            ' LEN(..) = '2'  ->  LEN(..) = 2 (a number compared with a quoted number)
            For i As Integer = 0 To t.Count - 1
                If t(i).K <> Kind.Op OrElse Array.IndexOf(Comparisons, t(i).Text) < 0 Then Continue For
                Dim lit = Neighbour(t, i, 1)
                ' This handles the right side. In "ACC_LEN(x) = '2'", the token before "=" is ")",
                ' which closes the call, so the quotes are dropped.
                If lit IsNot Nothing AndAlso lit.K = Kind.Str AndAlso IsNumericLiteral(lit.Text) AndAlso NumericCallEndsAt(t, PrevIndex(t, i)) Then
                    lit.Text = lit.Text.Substring(1, lit.Text.Length - 2)
                End If
                lit = Neighbour(t, i, -1)
                Dim ni = NextIndex(t, i)
                ' This handles the left side. In "'2' = COUNT(*)", the word after the operator is
                ' checked directly; only a call written immediately after the operator is
                ' recognised.
                If lit IsNot Nothing AndAlso lit.K = Kind.Str AndAlso IsNumericLiteral(lit.Text) AndAlso ni >= 0 AndAlso
                   t(ni).K = Kind.Word AndAlso (t(ni).Name() = "ACC_LEN" OrElse t(ni).Name() = "COUNT") Then
                    lit.Text = lit.Text.Substring(1, lit.Text.Length - 2)
                End If
            Next

            Dim sb As New StringBuilder()
            For Each tok In t
                sb.Append(tok.Text)
            Next
            Return sb.ToString()
        End Function

        Private Shared Function IsNumericLiteral(quoted As String) As Boolean
            ' Only plain decimal numbers inside single quotes match. "'-3.5'" qualifies; "'1e3'",
            ' "'.5'" and "' 2'" do not.
            Return Regex.IsMatch(quoted, "^'-?\d+(\.\d+)?'$")
        End Function

        ''' <summary>True when the token at index j is the ')' closing a call of LEN or COUNT.</summary>
        Private Shared Function NumericCallEndsAt(t As List(Of Token), j As Integer) As Boolean
            ' Walks backwards, counting parentheses. The "(" that brings the depth back to 0 is
            ' the matching open, so for "LEN(MID(a,1,2))" the word tested is ACC_LEN. It returns
            ' False if no match is found.
            If j < 0 OrElse t(j).Text <> ")" Then Return False
            Dim depth As Integer = 0
            For k As Integer = j To 0 Step -1
                If t(k).Text = ")" Then depth += 1
                If t(k).Text = "(" Then
                    depth -= 1
                    If depth = 0 Then
                        Dim f = PrevIndex(t, k)
                        Return f >= 0 AndAlso t(f).K = Kind.Word AndAlso (t(f).Name() = "ACC_LEN" OrElse t(f).Name() = "COUNT")
                    End If
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Returns the index of every non-space token, operators and literals included.
        ''' </summary>
        Private Shared Function Words(t As List(Of Token)) As List(Of Integer)
            Dim r As New List(Of Integer)
            For i As Integer = 0 To t.Count - 1
                If t(i).K <> Kind.Space Then r.Add(i)
            Next
            Return r
        End Function

        Private Shared Function PrevIndex(t As List(Of Token), i As Integer) As Integer
            For k As Integer = i - 1 To 0 Step -1
                If t(k).K <> Kind.Space Then Return k
            Next
            Return -1
        End Function

        Private Shared Function NextIndex(t As List(Of Token), i As Integer) As Integer
            For k As Integer = i + 1 To t.Count - 1
                If t(k).K <> Kind.Space Then Return k
            Next
            Return -1
        End Function

        Private Shared Function Neighbour(t As List(Of Token), i As Integer, dir As Integer) As Token
            Dim k = If(dir < 0, PrevIndex(t, i), NextIndex(t, i))
            Return If(k < 0, Nothing, t(k))
        End Function

        Private Shared Function NextText(t As List(Of Token), i As Integer) As String
            Dim k = NextIndex(t, i)
            Return If(k < 0, "", t(k).Text)
        End Function

        ''' <summary>
        ''' Scans once, and every character lands in exactly one token. Joining the tokens restores
        ''' the text, apart from string literals being normalised to single quotes.
        ''' </summary>
        Private Shared Function Tokenize(s As String) As List(Of Token)
            Dim r As New List(Of Token)
            Dim i As Integer = 0
            While i < s.Length
                Dim c As Char = s(i)
                Dim start As Integer = i
                If Char.IsWhiteSpace(c) Then
                    While i < s.Length AndAlso Char.IsWhiteSpace(s(i))
                        i += 1
                    End While
                    r.Add(New Token(Kind.Space, s.Substring(start, i - start)))
                ElseIf c = "'"c OrElse c = """"c Then
                    ' A quote inside is doubled in both forms.
                    Dim sb As New StringBuilder()
                    ' Example: "a""b" reads as a"b and is written as 'a"b'. The literal 'it''s'
                    ' reads as it's and is written back as 'it''s'.
                    i += 1
                    While i < s.Length
                        If s(i) = c Then
                            If i + 1 < s.Length AndAlso s(i + 1) = c Then
                                sb.Append(c)
                                i += 2
                                Continue While
                            End If
                            Exit While
                        End If
                        sb.Append(s(i))
                        i += 1
                    End While
                    i += 1
                    r.Add(New Token(Kind.Str, "'" & sb.ToString().Replace("'", "''") & "'"))
                ElseIf c = "["c Then
                    ' A "[" with no closing "]" takes the rest of the text as one Bracket token.
                    Dim e As Integer = s.IndexOf("]"c, i)
                    If e < 0 Then e = s.Length - 1
                    i = e + 1
                    r.Add(New Token(Kind.Bracket, s.Substring(start, i - start)))
                ElseIf c = "@"c Then
                    i += 1
                    While i < s.Length AndAlso (Char.IsLetterOrDigit(s(i)) OrElse s(i) = "_"c)
                        i += 1
                    End While
                    r.Add(New Token(Kind.Param, s.Substring(start, i - start)))
                ElseIf Char.IsDigit(c) Then
                    ' Digits and dots form one Num token. A leading "-" is a separate Op token, so
                    ' "+ -1" counts as a "+" next to an Op, not a Num.
                    While i < s.Length AndAlso (Char.IsDigit(s(i)) OrElse s(i) = "."c)
                        i += 1
                    End While
                    r.Add(New Token(Kind.Num, s.Substring(start, i - start)))
                ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                    While i < s.Length AndAlso (Char.IsLetterOrDigit(s(i)) OrElse s(i) = "_"c)
                        i += 1
                    End While
                    r.Add(New Token(Kind.Word, s.Substring(start, i - start)))
                ElseIf i + 1 < s.Length AndAlso (s.Substring(i, 2) = "<>" OrElse s.Substring(i, 2) = "<=" OrElse s.Substring(i, 2) = ">=") Then
                    i += 2
                    r.Add(New Token(Kind.Op, s.Substring(start, 2)))
                Else
                    i += 1
                    r.Add(New Token(Kind.Op, c.ToString()))
                End If
            End While
            Return r
        End Function
    End Class

    ''' <summary>The Access functions the program's SQL calls, registered in SQLite as ACC_*.</summary>
    Friend NotInheritable Class AccessFunctions
        ''' <summary>
        ''' A process-wide flag, so registration happens once however many connections are opened.
        ''' </summary>
        Private Shared _registered As Boolean

        Public Shared Sub RegisterAll()
            If _registered Then Return
            For Each f In {GetType(AccNow), GetType(AccSwitch), GetType(AccMid), GetType(AccLen), GetType(AccLeft), GetType(AccRight), GetType(AccFormat)}
                ' RegisterFunction reads each class's SqliteFunction attribute to get the SQL name
                ' and the argument count, where -1 means any number of arguments.
                SqliteFunction.RegisterFunction(f)
            Next
            _registered = True
        End Sub

        Friend Shared Function Text(v As Object) As String
            ' The "R" format gives the shortest round-trip text, so 0.1 becomes "0.1" rather than
            ' a long expansion, and LEN counts those characters.
            If TypeOf v Is Double Then Return DirectCast(v, Double).ToString("R", CultureInfo.InvariantCulture)
            If TypeOf v Is Byte() Then Return Encoding.UTF8.GetString(DirectCast(v, Byte()))
            Return Convert.ToString(v, CultureInfo.InvariantCulture)
        End Function

        Friend Shared Function IsNull(v As Object) As Boolean
            Return v Is Nothing OrElse IsDBNull(v)
        End Function
    End Class

    <SqliteFunction(Name:="ACC_NOW", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Friend Class AccNow
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            ' The result is text, not a date, so it compares and sorts directly against stored
            ' DBTimeStamp text.
            Return DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        End Function
    End Class

    ''' <summary>SWITCH(cond1, value1, cond2, value2, ...): the value of the first true condition, else Null.</summary>
    <SqliteFunction(Name:="ACC_SWITCH", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class AccSwitch
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            ' Arguments are read in pairs, and an odd trailing argument is ignored. A condition
            ' counts as true when it reads as a non-zero number, such as 1, -1 or "1". NULL and
            ' text like "abc" count as false.
            For i As Integer = 0 To args.Length - 2 Step 2
                Dim c = args(i)
                If AccessFunctions.IsNull(c) Then Continue For
                Dim d As Double
                If Double.TryParse(AccessFunctions.Text(c), NumberStyles.Float, CultureInfo.InvariantCulture, d) AndAlso d <> 0 Then Return args(i + 1)
            Next
            Return DBNull.Value
        End Function
    End Class

    <SqliteFunction(Name:="ACC_MID", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class AccMid
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            If AccessFunctions.IsNull(args(0)) Then Return DBNull.Value
            Dim s As String = AccessFunctions.Text(args(0))
            ' Start is 1-based. For example, MID('abcdef', 2, 3) gives start 1 and length Min(5,
            ' 3), which is "bcd".
            Dim start As Integer = CInt(args(1)) - 1
            ' A start past the end gives "", not an error, as in MID('abc', 5).
            If start >= s.Length Then Return ""
            Dim len As Integer = s.Length - start
            If args.Length > 2 AndAlso Not AccessFunctions.IsNull(args(2)) Then len = Math.Min(len, CInt(args(2)))
            Return s.Substring(start, len)
        End Function
    End Class

    ''' <summary>LEN: characters of a text, bytes of a blob, Null for Null.</summary>
    <SqliteFunction(Name:="ACC_LEN", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class AccLen
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            If AccessFunctions.IsNull(args(0)) Then Return DBNull.Value
            ' CLng makes SQLite receive an integer, so comparisons with an unquoted number are
            ' numeric.
            If TypeOf args(0) Is Byte() Then Return CLng(DirectCast(args(0), Byte()).Length)
            Return CLng(AccessFunctions.Text(args(0)).Length)
        End Function
    End Class

    <SqliteFunction(Name:="ACC_LEFT", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class AccLeft
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            If AccessFunctions.IsNull(args(0)) Then Return DBNull.Value
            Dim s As String = AccessFunctions.Text(args(0))
            ' A count larger than the text returns the whole text: LEFT('abc', 5) is 'abc'.
            Return s.Substring(0, Math.Min(s.Length, CInt(args(1))))
        End Function
    End Class

    <SqliteFunction(Name:="ACC_RIGHT", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class AccRight
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            If AccessFunctions.IsNull(args(0)) Then Return DBNull.Value
            Dim s As String = AccessFunctions.Text(args(0))
            ' Example: RIGHT('abcdef', 2) gives n = 2 and Substring(4), which is 'ef'.
            Dim n As Integer = Math.Min(s.Length, CInt(args(1)))
            Return s.Substring(s.Length - n)
        End Function
    End Class

    ''' <summary>FORMAT(x, fmt): a number (or numeric text) formatted as VBA's Format does.</summary>
    <SqliteFunction(Name:="ACC_FORMAT", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class AccFormat
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            If AccessFunctions.IsNull(args(0)) Then Return DBNull.Value
            ' A missing or NULL format becomes "", which Format treats as its general form.
            Dim fmt As String = If(args.Length > 1 AndAlso Not AccessFunctions.IsNull(args(1)), AccessFunctions.Text(args(1)), "")
            Dim v As Object = args(0)
            Dim d As Double
            ' Numeric text is parsed to a Double first, so it is formatted as a number rather than
            ' as text.
            If TypeOf v Is String AndAlso Double.TryParse(CStr(v), NumberStyles.Float, CultureInfo.InvariantCulture, d) Then v = d
            ' Strings.Format uses the current culture, so separators in the result follow the
            ' machine's settings.
            Return Microsoft.VisualBasic.Strings.Format(v, fmt)
        End Function
    End Class

End Namespace
