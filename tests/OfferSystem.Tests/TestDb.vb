Imports System.IO

''' <summary>
''' A fresh database for each test class: the stand-in creates it from mdb\schema.sql, then the
''' classification codes are loaded as MG001 does at start-up.
''' </summary>
Public Class TestDb
    Implements IDisposable

    Public ReadOnly Path As String = IO.Path.Combine(IO.Path.GetTempPath(), "offer_" & Guid.NewGuid().ToString("N") & ".accdb")

    Public Sub New()
        OfferModule.accessDbPath = Path
        AppStorage.pgid = "TEST"
        AppStorage.pcid = "PC"
        AppStorage.tantocode = "init"
        Call New Utils().GetKbnCode()
    End Sub

    Public Function Query(sql As String) As DataTable
        Return New DBAccess(Path).ExecQuery(sql).Tables(0)
    End Function

    Public Function Scalar(sql As String) As Object
        Return Query(sql).Rows(0)(0)
    End Function

    ''' <summary>Runs a statement; values are bound to @P0, @P1 ... in order (Byte() as binary).</summary>
    Public Sub Execute(sql As String, ParamArray values As Object())
        Dim dba As New DBAccess(Path)
        dba.SqlCommandNew(sql)
        For i As Integer = 0 To values.Length - 1
            dba.SqlCommandParametersAdd("P" & i, If(TypeOf values(i) Is Byte(), OleDb.OleDbType.LongVarBinary, OleDb.OleDbType.VarWChar), values(i))
        Next
        dba.SqlCommandExecuteNonQuery()
        dba.DisConnectDb()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If File.Exists(Path) Then
            File.Delete(Path)
        End If
    End Sub

End Class
