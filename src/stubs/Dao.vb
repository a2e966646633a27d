' Stand-in for DAO (Microsoft.Office.Interop.Access.Dao, the ACE DAO engine), which
' MG007DataAccess.GetTmpFileData uses to walk every row of a table. Only the members called
' there are declared. It reads the same SQLite database file as the OleDb stand-in
' (stubs/OleDb.vb), opened by that stand-in's connection (same path rule, same creation from
' mdb/schema.sql, same value conversion). OpenRecordset loads the whole table at once.
Imports System.Data
Imports System.Data.OleDb

Namespace Global.Microsoft.Office.Interop.Access.Dao

    Public Class DBEngine
        Public Function OpenDatabase(Name As String) As Database
            Return New Database(Name)
        End Function
    End Class

    Public Class Database
        Private _con As OleDbConnection

        Friend Sub New(path As String)
            _con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0; Data Source=" & path)
            _con.Open()
        End Sub

        ''' <summary>Name is a table name or a SELECT statement.</summary>
        Public Function OpenRecordset(Name As String) As Recordset
            Dim sql As String = Name
            If Not Name.TrimStart().StartsWith("SELECT", StringComparison.OrdinalIgnoreCase) Then sql = "SELECT * FROM [" & Name & "]"
            Dim ds As New DataSet()
            Dim adapter As New OleDbDataAdapter(sql, _con)
            adapter.Fill(ds)
            Return New Recordset(ds.Tables(0))
        End Function

        Public Sub Close()
            If _con IsNot Nothing Then _con.Dispose()
            _con = Nothing
        End Sub
    End Class

    Public Class Recordset
        Private ReadOnly _table As DataTable
        Private _pos As Integer

        Friend Sub New(table As DataTable)
            _table = table
        End Sub

        Public ReadOnly Property RecordCount As Integer
            Get
                Return _table.Rows.Count
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return _pos >= _table.Rows.Count
            End Get
        End Property

        Public Sub MoveFirst()
            If _table.Rows.Count = 0 Then Throw New InvalidOperationException("No current record.")
            _pos = 0
        End Sub

        Public Sub MoveNext()
            If EOF Then Throw New InvalidOperationException("No current record.")
            _pos += 1
        End Sub

        Public ReadOnly Property Fields As Fields
            Get
                If EOF Then Throw New InvalidOperationException("No current record.")
                Return New Fields(_table.Rows(_pos))
            End Get
        End Property

        Public Sub Close()
        End Sub
    End Class

    Public Class Fields
        Private ReadOnly _row As DataRow

        Friend Sub New(row As DataRow)
            _row = row
        End Sub

        Default Public ReadOnly Property Item(Name As String) As Field
            Get
                Return New Field(_row(Name))
            End Get
        End Property
    End Class

    Public Class Field
        Private ReadOnly _value As Object

        Friend Sub New(value As Object)
            _value = value
        End Sub

        Public ReadOnly Property Value As Object
            Get
                Return _value
            End Get
        End Property
    End Class

End Namespace
