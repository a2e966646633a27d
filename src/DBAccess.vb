' Wraps one OleDb connection to an Access database opened through the ACE provider, plus at most
' one transaction, command and data adapter held in fields. Callers create a command with
' SqlCommandNew, add parameters, then run SqlCommandExecuteNonQuery; or create an adapter with
' SqlAdapterNew, add parameters and call SqlAdapterFill. Each command or adapter created while a
' transaction is open is enlisted in it, so BeginTran must be called before the command is
' created. Commit and Rollback clear the transaction field, and DisConnectDb rolls back any
' pending transaction before closing.
Imports System.Text
Imports System.Data.OleDb

Public Class DBAccess

    '変数定義
    Dim con As OleDbConnection
    ''' <summary>
    ''' Nothing while no transaction is active; ExecQuery, SqlCommandNew and SqlAdapterNew check
    ''' this to decide whether to enlist their command.
    ''' </summary>
    Dim tran As OleDbTransaction
    ''' <summary>
    ''' cmd and adp hold only the most recently created command and adapter, so the parameter and
    ''' execute methods act on whichever was created last.
    ''' </summary>
    Dim cmd As OleDbCommand
    Dim adp As OleDbDataAdapter
    Dim dset As DataSet
    Dim dtbl As DataTable

    'コンストラクタ
    Public Sub New(ByVal accessDBPath As String)

        'データベース接続
        ConnectDb(accessDBPath)

    End Sub

#Region "データベース関連"

    ''' <summary>
    ''' The path is appended straight into the connection string. An InvalidOperationException from
    ''' opening is replaced by a message asking the user to install the Access Runtime, and any
    ''' other exception is rethrown unchanged.
    ''' </summary>
    Public Sub ConnectDb(ByVal accessDBPath As String)
        Dim connectingString As String = "Provider=Microsoft.ACE.OLEDB.12.0; Data Source=" + accessDBPath
        Try
            con = New OleDbConnection(connectingString)
            con.Open()
        Catch ex As InvalidOperationException
            Throw New Exception("インストール手順書をご参照の上、Microsoft Access Runtimeをインストールしてください。")
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Any pending transaction is rolled back before the connection is closed, and all errors are
    ''' swallowed, so this can be called on a connection that is already broken.
    ''' </summary>
    Public Sub DisConnectDb()
        Try
            If Not con Is Nothing Then
                If Not IsNothing(tran) Then
                    tran.Rollback()
                End If
                con.Close()
                con.Dispose()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reports Closed when no connection object exists, instead of throwing.
    ''' </summary>
    Public ReadOnly Property Stat() As ConnectionState
        Get
            If Not con Is Nothing Then
                Stat = con.State
            Else
                Stat = ConnectionState.Closed
            End If
        End Get
    End Property

    Public Sub Open()
        con.Open()
    End Sub

    ''' <summary>
    ''' Replaces the shared adapter and fills a new DataSet at once; unlike SqlAdapterFill, nothing
    ''' is logged.
    ''' </summary>
    Public Function ExecQuery(ByVal vstrSql As String) As DataSet
        adp = New OleDbDataAdapter(vstrSql, con)
        If Not IsNothing(tran) Then
            adp.SelectCommand.Transaction = tran
        End If
        dset = New DataSet
        adp.Fill(dset)

        Return dset
    End Function

    Public Sub SqlCommandNew(ByVal vstrSql As String)
        cmd = New OleDbCommand(vstrSql, con)
        If Not IsNothing(tran) Then
            cmd.Transaction = tran
        End If
    End Sub

    ''' <summary>
    ''' OleDb binds parameters by position, so calls must follow the order of the placeholders in
    ''' the SQL. The size is applied only when positive. Nothing or empty text becomes DBNull before
    ''' Cast is reached.
    ''' </summary>
    Public Sub SqlCommandParametersAdd(ByVal vstrItem As String, _
                                   ByVal DbType As OleDbType, _
                                   ByVal vobjValue As Object, _
                                   Optional ByVal vSize As Integer = -1)
        With cmd.Parameters
            If vSize > 0 Then
                .Add("@" & vstrItem, DbType, vSize)

            Else
                .Add("@" & vstrItem, DbType)
            End If

            If vobjValue Is Nothing OrElse String.IsNullOrEmpty(vobjValue.ToString()) Then
                .Item("@" & vstrItem).Value = DBNull.Value
            Else
                .Item("@" & vstrItem).Value = Cast(vobjValue, DbType)
            End If
        End With
    End Sub

    Public Sub SqlCommandParametersClear()
        cmd.Parameters.Clear()
    End Sub

    ''' <summary>
    ''' Requires SqlAdapterNew first. There is no empty check here, so "" reaches Cast: with Integer
    ''' it becomes DBNull, but with Decimal it is passed on as "".
    ''' </summary>
    Public Sub AdpCommandParametersAdd(ByVal vstrItem As String, _
                                   ByVal DbType As OleDbType, _
                                   ByVal vobjValue As Object, _
                                   Optional ByVal vSize As Integer = -1)

        With adp.SelectCommand.Parameters
            If vSize > 0 Then
                .Add("@" & vstrItem, DbType, vSize)
            Else
                .Add("@" & vstrItem, DbType)
            End If

            .Item("@" & vstrItem).Value = Cast(vobjValue, DbType)
        End With
    End Sub

    ''' <summary>
    ''' When logging, each parameter is written on its own line as name = value together with the
    ''' SQL text; returns the count of affected rows.
    ''' </summary>
    Public Function SqlCommandExecuteNonQuery(Optional ByVal WriteLogFlg As Boolean = True) As Integer
        If WriteLogFlg Then
            Dim strLog As String = ""
            For Each value As OleDbParameter In cmd.Parameters
                strLog += vbCrLf & value.ToString & " = " & value.Value.ToString
            Next
            Common.LogManager._logger.Info("SQL: " & cmd.CommandText & strLog)
        End If

        Return cmd.ExecuteNonQuery()
    End Function

    ''' <summary>
    ''' With no SQL given, CommandText stays unset until SqlAdapterSetCommandText is called.
    ''' </summary>
    Public Sub SqlAdapterNew(Optional ByVal vstrSql As String = "")
        adp = New OleDbDataAdapter()
        adp.SelectCommand = New OleDbCommand()
        adp.SelectCommand.Connection = con

        If Not vstrSql = "" Then
            adp.SelectCommand.CommandText = vstrSql
        End If

        If Not IsNothing(tran) Then
            adp.SelectCommand.Transaction = tran
        End If
    End Sub

    Public Sub SqlAdapterSetCommandText(ByVal vstrSql As String)
        adp.SelectCommand.CommandText = vstrSql
    End Sub

    Public Function SqlAdapterFill(Optional ByVal WriteLogFlg As Boolean = True) As DataSet
        If WriteLogFlg Then
            Dim strLog As String = ""
            For Each value As OleDbParameter In adp.SelectCommand.Parameters
                strLog += vbCrLf & value.ToString & " = " & value.Value.ToString
            Next
            Common.LogManager._logger.Info("SQL: " & adp.SelectCommand.CommandText & strLog)
        End If

        dset = New DataSet
        adp.Fill(dset)

        Return dset
    End Function

    Public Function GetParametersSql(ByVal vstrItem As String) As String
        Return " [" & vstrItem & "] = @" & vstrItem & " "
    End Function
    Public Function GetParametersSqlItem(ByVal vstrItem As String) As String
        Return " @" & vstrItem & " "
    End Function

    ''' <summary>
    ''' Commands created before this call are not enlisted in the transaction.
    ''' </summary>
    Public Sub BeginTran()
        tran = con.BeginTransaction(IsolationLevel.ReadCommitted)
    End Sub

    ''' <summary>
    ''' The field is cleared so that commands created later are not enlisted in a finished
    ''' transaction.
    ''' </summary>
    Public Sub Commit()
        tran.Commit()
        tran = Nothing
    End Sub

    ''' <summary>
    ''' Errors from the rollback are swallowed, and the field is cleared in every case.
    ''' </summary>
    Public Sub Rollback()
        Try
            If Not IsNothing(tran) Then
                tran.Rollback()
            End If
        Catch ex As Exception

        End Try
        tran = Nothing

    End Sub

    ''' <summary>
    ''' For example O'Neil becomes 'O''Neil', while empty text becomes the unquoted keyword NULL.
    ''' </summary>
    Public Function GetSqlString(ByVal vstrVal As String) As String
        If vstrVal.Length = 0 Then
            vstrVal = "NULL"
        Else
            vstrVal = "'" & vstrVal.Replace("'", "''") & "'"
        End If

        Return vstrVal
    End Function

    ''' <summary>
    ''' Non-empty text is returned unchanged and unquoted.
    ''' </summary>
    Public Function GetSqlNumeric(ByVal vstrVal As String) As String
        If vstrVal.Length = 0 Then
            vstrVal = "NULL"
        End If
        Return vstrVal
    End Function

    ''' <summary>
    ''' Converts a value for the given type and returns DBNull when it doesn't fit: with Integer,
    ''' "12" gives 12 and "abc" gives DBNull. Any type not listed throws.
    ''' </summary>
    Private Function Cast(ByVal Value As Object, ByVal DbType As OleDbType) As Object
        Select Case DbType
            Case OleDbType.Integer
                If IsNumeric(Value) Then
                    Return CInt(Value)
                Else
                    Return DBNull.Value
                End If
            Case OleDbType.Decimal
                If IsNothing(Value) Then
                    Return DBNull.Value
                Else
                    Return Value
                End If
            Case OleDbType.DBTimeStamp
                If IsDate(Value) Then
                    Return CDate(Value)
                Else
                    Return DBNull.Value
                End If
            Case OleDbType.VarWChar, OleDbType.LongVarWChar
                If Value IsNot Nothing AndAlso Value.ToString.Length > 0 Then
                    Return Value
                Else
                    Return DBNull.Value
                End If
            Case OleDbType.LongVarBinary
                If IsNothing(Value) Then
                    Return DBNull.Value
                Else
                    Return Value
                End If
            Case Else
                Throw New Exception("Offer.DBAccessではサポートしていないTypeです。:Type=" & DbType.ToString)
        End Select
    End Function

    ''' <summary>
    ''' Reads the current time of the database engine through Now(), instead of the local clock.
    ''' </summary>
    Public Function GetDate() As DateTime

        Dim strSQL As New StringBuilder
        strSQL.Append("select ")
        strSQL.Append("Now() As DT")
        strSQL.Append(";")

        Return CDate(ExecQuery(strSQL.ToString()).Tables(0).Rows(0)("DT"))
    End Function

#End Region


End Class
