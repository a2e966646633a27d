Imports System.Text
Imports OfferSystem.Offer.DataAccess
Imports OfferSystem.Offer.BaseOffer


#Region "申込システム年月選択データアクセスクラス"
''' <summary>
'''  MG003年月選択データアクセスクラス
''' </summary>
''' <remarks>処理対象年月選択に係るDBアクセスユーティリティクラス</remarks>
Public Class MG003DataAccess
    Inherits BaseDataAccess

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="rdba">DBアクセスオブジェクト</param>
    ''' <remarks>コンストラクタ</remarks>
    Public Sub New(ByRef rdba As DBAccess)
        ' Stores the caller's DBAccess object in the inherited dba field, so every query in this
        ' class runs through that object instead of one created here.
        Me.dba = rdba
    End Sub

#End Region

#Region "処理日付取得処理"
    ''' <summary>
    ''' 処理日付取得処理(DBアクセス)
    ''' </summary>
    ''' <returns>処理日付リスト</returns>
    ''' <remarks>処理日付の取得を行う関数</remarks>
    Public Function GetShoriNenGetsuList() As DataTable

        Dim sql As New StringBuilder


        sql.Append("select ")
        ' DISTINCT folds repeated rows with the same year, month and kind into one, so each choice
        ' appears once in the result.
        sql.Append("distinct ")
        sql.Append("T4.[NEN] AS SYORI_YEAR ")
        sql.Append(",T4.[TSUKI] AS SYORI_MONTH ")
        sql.Append(",T4.[MOSHIDEKIND] AS MOSHIDEKIND ")
        sql.Append("from ")
        sql.Append("T4_LOGONINFO AS T4 ")
        sql.Append("WHERE ")
        ' GetParametersSql supplies a whole column-to-parameter comparison here. It limits the
        ' rows to the logged-on person, whose code is bound below from AppStorage.tantocode.
        sql.Append(dba.GetParametersSql(MG003KaiinInfoWk.COL_TANTOCODE))

        'SQL作成
        dba.SqlAdapterNew(sql.ToString)

        dba.AdpCommandParametersAdd(MG003KaiinInfoWk.COL_TANTOCODE, _
                                    OleDb.OleDbType.VarWChar, _
                                    AppStorage.tantocode, _
                                    -1)

        ' Only the first table of the filled result is returned. It is empty when the person has
        ' no logon row.
        Return dba.SqlAdapterFill(True).Tables(0)

    End Function
#End Region

#Region "ログオン情報更新"
    ''' <summary>
    ''' ログオン情報更新（DBアクセス）
    ''' </summary>
    ''' <returns>処理件数</returns>
    ''' <remarks>MG003で選択した年月等をログオン情報に更新を行う関数</remarks>
    Public Function UpdLogOnInfo(ByVal model As MG003Model) As Integer

        Dim sql As New StringBuilder

        sql.Append("update ")
        sql.Append("T4_LOGONINFO ")
        sql.Append("set ")
        ' The SET list writes the company number, year, month and kind taken from the model into
        ' the logged-on person's T4_LOGONINFO row.
        sql.Append(dba.GetParametersSql(MG003KaiinInfoWk.COL_HOJINNO))

        sql.Append(" , ").Append(dba.GetParametersSql(MG003KaiinInfoWk.COL_NEN))
        sql.Append(" , ").Append(dba.GetParametersSql(MG003KaiinInfoWk.COL_TSUKI))
        sql.Append(" , ").Append(dba.GetParametersSql(MG003KaiinInfoWk.COL_MOSHIDEKIND))

        sql.Append("where ").Append(dba.GetParametersSql(MG003KaiinInfoWk.COL_TANTOCODE))

        dba.SqlCommandNew(sql.ToString)

        ' OleDb binds parameters by position, so these adds follow the order of the SET items and
        ' then the WHERE item.
        dba.SqlCommandParametersAdd(MG003KaiinInfoWk.COL_HOJINNO, OleDb.OleDbType.VarWChar, model.KaiCode, -1)
        dba.SqlCommandParametersAdd(MG003KaiinInfoWk.COL_NEN, OleDb.OleDbType.VarWChar, model.SyoriYear, -1)
        dba.SqlCommandParametersAdd(MG003KaiinInfoWk.COL_TSUKI, OleDb.OleDbType.VarWChar, model.SyoriMonth, -1)
        dba.SqlCommandParametersAdd(MG003KaiinInfoWk.COL_MOSHIDEKIND, OleDb.OleDbType.VarWChar, model.MoshideKind, -1)

        dba.SqlCommandParametersAdd(MG003KaiinInfoWk.COL_TANTOCODE, OleDb.OleDbType.VarWChar, AppStorage.tantocode, -1)


        ' Returns the affected-row count from SqlCommandExecuteNonQuery. Zero means no logon row
        ' matched the current person's code.
        Return Me.dba.SqlCommandExecuteNonQuery(True)

    End Function

#End Region

#Region "削除処理"
    ''' <summary>
    ''' 削除処理(DBアクセス)
    ''' </summary>
    ''' <params>MG003Model</params>
    ''' <returns>処理結果(0→SUCCESS、0以外→以外)</returns>
    ''' <remarks>データ削除を行う関数</remarks>
    Public Function All_Del(ByVal model As MG003Model) As Integer

        ' Delegates to the inherited DelTableByUpdate helper, keyed on the model's year-month and
        ' company number against T1_MOSHIDESYO, with "MG003" as the last argument. The helper's
        ' return value is passed back unchanged.
        Return Me.DelTableByUpdate(MG003KaiinInfoWk.COL_NENGETSU, model.Nengetsu, _
                                   MG003KaiinInfoWk.COL_HOJINNO, model.KaiCode, _
                                   "T1_MOSHIDESYO", _
                                   "MG003")


    End Function
#End Region

#Region "ログインチェック"
    ''' <summary>
    ''' 担当者マスターに同じ社員CDがあるか調べる
    ''' </summary>
    ''' <returns>DataTable</returns>
    Public Function Login_Exist() As DataTable

        'SQL文字列
        Dim sql As New StringBuilder

        sql.Append("SELECT ")
        sql.Append("[M2].[TANTOCODE] AS [TANTOCODE] ")

        sql.Append("FROM ")
        sql.Append("M2_TANTO AS M2 ")

        sql.Append("WHERE ")
        ' A row matches only when its code equals the logged-on person's code. An empty table
        ' therefore means that person has no usable entry in M2_TANTO.
        sql.Append(" [M2].[TANTOCODE] = " & Me.dba.GetParametersSqlItem(MG003KaiinInfoWk.COL_TANTOCODE))
        sql.Append("AND ")
        sql.Append(" [M2].[DELFLG] = " & Me.dba.GetParametersSqlItem(MG003KaiinInfoWk.COL_DELFLG))

        '   SQL作成
        Me.dba.SqlAdapterNew(sql.ToString)
        Me.dba.AdpCommandParametersAdd(MG003KaiinInfoWk.COL_TANTOCODE, OleDb.OleDbType.VarWChar, AppStorage.tantocode, -1)
        ' The delete flag is bound to KBN_07_NOT_DELETE, so a person whose record carries any
        ' other flag value does not pass this check.
        Me.dba.AdpCommandParametersAdd(MG003KaiinInfoWk.COL_DELFLG, OleDb.OleDbType.VarWChar, Constants.KBN_07_NOT_DELETE, -1)
        Return Me.dba.SqlAdapterFill(True).Tables(0)

    End Function

#End Region

End Class

#End Region
