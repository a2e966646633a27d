' Looks up a staff code in the staff master M2_TANTO and returns the matching TANTOCODE rows that
' are not flagged as deleted.
Imports System.Data.OleDb
Imports System.Text

Public Class MG017DataAccess
    Inherits Offer.DataAccess.BaseDataAccess

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="rdba"></param>
    ''' <remarks></remarks>
    Public Sub New(ByRef rdba As DBAccess)
        ' Stores the caller's DBAccess in the inherited field used by GetTanto.
        Me.dba = rdba
    End Sub

    ''' <summary>
    ''' 担当者マスタ情報を取得する
    ''' </summary>
    ''' <param name="tantoCode">担当者コード</param>
    ''' <returns>DataTable</returns>
    ''' <remarks></remarks>
    Public Function GetTanto(ByVal tantoCode As String) As DataTable
        Dim sql = New StringBuilder
        '' SQL文の作成(SELECT句)
        sql.Append(" SELECT ")
        sql.Append("  [TANTOCODE] AS [TANTOCODE] ")

        '' SQL文の作成(FROM句)
        sql.Append(" FROM ")
        sql.Append("  M2_TANTO ")

        '' SQL文の作成(WHERE句)
        sql.Append(" WHERE ")
        sql.Append("  [TANTOCODE] = ").Append(dba.GetParametersSqlItem("TANTOCODE"))

        '' 削除フラグ
        sql.Append(" AND ")
        ' The not-deleted value is written into the SQL as a quoted literal, so only TANTOCODE is
        ' bound as a parameter.
        sql.Append("  [DELFLG] = '").Append(Constants.KBN_07_NOT_DELETE).Append("' ")

        '' アダプタ新規
        dba.SqlAdapterNew(sql.ToString())

        '' アダプタにパラメータをセット
        '' 担当者コード
        dba.AdpCommandParametersAdd("TANTOCODE", OleDbType.VarWChar, tantoCode, -1)

        ' The full SQL is passed to SqlAdapterNew before the single parameter is added, and the
        ' first table of the fill is returned.
        Return dba.SqlAdapterFill(True).Tables(0)
    End Function


End Class
