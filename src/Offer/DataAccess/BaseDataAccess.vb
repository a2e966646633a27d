' Shared base for the data-access classes: it holds one DBAccess object, closes its connection on
' Dispose, and offers two ways to take rows out of a table by key. Each helper builds SQL text in
' a StringBuilder and hands it to dba.SqlCommandNew. It then adds parameters in the order their
' fragments were appended and runs the command through dba.SqlCommandExecuteNonQuery. A derived
' class must assign dba before Dispose or either helper is called.
Imports System.Text

Namespace Offer.DataAccess
Public Class BaseDataAccess
    Implements IDisposable

    'データアクセスオブジェクト
    Protected dba As DBAccess

    Public Sub Dispose() Implements IDisposable.Dispose
        'DBアクセスが開いていたら閉じる
        If dba.Stat = ConnectionState.Open Then
            dba.DisConnectDb()
        End If

        'Disposeの実装
        Dispose(True)

        'ガベージコレクター(GC)に破棄したこと(Dispose()済みであること)を通知し、
        '勝手に(デストラクター(ファイナライザー)を使って)Dispose()されないようにする
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Empty hook for derived classes; it runs only after the connection has been closed.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
    End Sub

    ''' <summary>
    ''' テーブル名を指定して、sql更新するメソッド
    ''' </summary>
    ''' <param name="KeyColumn1">キー列名1</param>
    ''' <param name="KeyCd1">キー値1</param>
    ''' <param name="KeyColumn2">キー列名2</param>
    ''' <param name="KeyCd2">キー値2</param>
    ''' <param name="TableName">更新対象のテーブル名</param>
    ''' <param name="gamenId">画面ID</param>
    ''' <returns>影響のあった件数</returns>
    Protected Function DelTableByUpdate(ByVal KeyColumn1 As String, ByVal KeyCd1 As String, ByVal KeyColumn2 As String, ByVal KeyCd2 As String, _
                                  ByVal TableName As String, ByVal gamenId As String) As Integer

        ' Marks rows as deleted instead of removing them: DELFLG gets Constants.KBN_07_DELETE, and
        ' the UPD columns record the user, date, PC and program from AppStorage and dba.GetDate.
        ' Only rows matching both key columns are touched.
        Dim sql As New StringBuilder

        'SQL
        sql.Append("UPDATE ")
        sql.Append(TableName).Append(" ")
        sql.Append("SET ")
        sql.Append(dba.GetParametersSql("DELFLG"))
        sql.Append(" ,").Append(dba.GetParametersSql("UPDID"))
        sql.Append(" ,").Append(dba.GetParametersSql("UPDDATE"))
        sql.Append(" ,").Append(dba.GetParametersSql("UPDPCID"))
        sql.Append(" ,").Append(dba.GetParametersSql("UPDPGID"))
        sql.Append(" WHERE ")
        sql.Append(dba.GetParametersSql(KeyColumn1))
        sql.Append(" AND ")
        sql.Append(dba.GetParametersSql(KeyColumn2))

        dba.SqlCommandNew(sql.ToString)

        'パラメーター作成
        dba.SqlCommandParametersAdd("DELFLG", OleDb.OleDbType.VarWChar, Constants.KBN_07_DELETE, -1)
        dba.SqlCommandParametersAdd("UPDID", OleDb.OleDbType.VarWChar, AppStorage.tantocode, -1)
        dba.SqlCommandParametersAdd("UPDDATE", OleDb.OleDbType.DBTimeStamp, dba.GetDate, -1)
        dba.SqlCommandParametersAdd("UPDPCID", OleDb.OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd("UPDPGID", OleDb.OleDbType.VarWChar, AppStorage.pgid, -1)
        dba.SqlCommandParametersAdd(KeyColumn1, OleDb.OleDbType.VarWChar, KeyCd1, -1)
        dba.SqlCommandParametersAdd(KeyColumn2, OleDb.OleDbType.VarWChar, KeyCd2, -1)

        'SQL発行
        Return dba.SqlCommandExecuteNonQuery(True)

    End Function

    ''' <summary>
    ''' テーブル名を指定して、sql削除するメソッド
    ''' </summary>
    ''' <param name="KeyColumn">キー列名</param>
    ''' <param name="KeyCd">キー値</param>
    ''' <param name="TableName">削除対象のテーブル名</param>
    ''' <param name="sqlWhere">追加でSqlのWhereに入れたい文を入力する。例「AND CF70RNBN = '1' 」</param>
    ''' <returns>影響のあった件数</returns>
    Protected Function DelTableByDelete(ByVal KeyColumn As String, ByVal KeyCd As String, ByVal TableName As String, Optional ByVal sqlWhere As String = "") As Integer

        ' Physically removes the rows whose KeyColumn equals KeyCd, unlike DelTableByUpdate, which
        ' only flags them.
        Dim sql As New StringBuilder

        'SQL
        sql.Append("DELETE ")
        sql.Append("FROM ")
        sql.Append(TableName).Append(" ")
        sql.Append("WHERE ")
        sql.Append(dba.GetParametersSql(KeyColumn)).Append(" ")
        ' sqlWhere goes in verbatim after the key condition, so it must begin with a connector
        ' such as AND; the empty default leaves only the key condition.
        sql.Append(sqlWhere)

        dba.SqlCommandNew(sql.ToString)

        'パラメーター作成
        dba.SqlCommandParametersAdd(KeyColumn, OleDb.OleDbType.VarWChar, KeyCd, -1)

        'SQL発行
        Return dba.SqlCommandExecuteNonQuery(True)

    End Function

End Class
End Namespace
