' Reads the rows for one record, identified by moshideNo, hojinNo and Nengetsu, as DataSets. Each
' query method builds Access SQL text and registers it with dba.SqlAdapterNew. It then adds
' parameters in the order their placeholders appear and returns whatever dba.SqlAdapterFill gives
' back. The DBAccess object comes from the caller through the constructor, and disposing this
' class through BaseDataAccess closes that shared connection. SelectMoshidesyoData returns the
' joined T1_MOSHIDESYO row, while the other two return its T8_MOSHIDEYOTO and T7_MOSHIDESEIBUN
' child rows ordered by RNBN.
Imports System.Text

Namespace Offer.DataAccess
Public Class CM1DataAccess
    Inherits BaseDataAccess

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="rdba">データアクセスオブジェクト</param>
    ''' <remarks></remarks>
    Public Sub New(ByRef rdba As DBAccess)
        ' Stores the caller's object itself rather than a new one, so this class and the caller
        ' issue commands through the same DBAccess.
        Me.dba = rdba
    End Sub
    ''' <summary>
    ''' 物質データ取得
    ''' </summary>
    ''' <returns>表示情報一覧</returns>
    ''' <remarks></remarks>
    Public Function SelectMoshidesyoData(ByVal moshideNo As String, ByVal hojinNo As String, ByVal Nengetsu As String) As DataSet
        ' Joins the T1_MOSHIDESYO row to its M1_MOSHIDESYA row by HOJINNO and to its M2_TANTO row
        ' by TANTOCODE. Both are inner joins, so a T1 row lacking either match is not returned.
        ' Neither is a row whose DELFLG differs from Constants.KBN_07_NOT_DELETE.
        Dim sql As New StringBuilder

        'SQL
        sql.Append(" SELECT ")
        sql.Append(" [M1].[HOJINNAME] ")
        sql.Append(" ,[T1].[JIGNAME] ")
        sql.Append(" ,[T1].[JIGADDRESS] ")
        sql.Append(" ,[T1].[BUTSUNAME] ")
        sql.Append(" ,[T1].[KOUZOFILE] ")
        sql.Append(" ,[T1].[SEIJYO] ")
        sql.Append(" ,[T1].[SOSEI] ")
        sql.Append(" ,[T1].[NENDO] ")
        sql.Append(" ,[T1].[MOSRYO] ")
        sql.Append(" ,[T1].[YOTO] ")
        sql.Append(" ,[T1].[LOCNAME] ")
        sql.Append(" ,[T1].[SANKO] ")
        sql.Append(" ,[M1].[YAKUSYOKU] ")
        sql.Append(" ,[M1].[DAISHIMEI] ")
        sql.Append(" ,[M1].[ADDRESS] ")
        sql.Append(" ,[M1].[HEN_ADDRESS] ")
        '2014/12/08 []をつけた
        sql.Append(" ,[T1].[ZEN_KAJISSEKI] ")
        sql.Append(" ,[T1].[ZEN_KAKUNIN]  ")
        sql.Append(" ,[T1].[ZEN_JISSEKI] ")
        sql.Append(" ,[T1].[ZEN_MOHOUHOU] ")
        sql.Append(" ,[T1].[ZEN_UKENO] ")
        sql.Append(" ,[T1].[KAICODE] ")
        sql.Append(" ,[T1].[MOHOUHOU] ")
        sql.Append(" ,[T1].[UKENO] ")
        sql.Append(" ,[T1].[HOJINNO] ")
        sql.Append(" ,[M2].[BUSHO] ")
        sql.Append(" ,[M2].[SHIMEI] ")
        sql.Append(" ,[M2].[TEL] ")
        sql.Append(" ,[M2].[MAIL] ")
        '2014/12/08 追加
        sql.Append(" ,[T1].[MOSHIDENO] ")
        '2014/12/11追加
        sql.Append(" ,[T1].[URAGAKI] ")
        '2014/12/16追加
        sql.Append(" ,[T1].[POLYMER] ")
        sql.Append(" ,[T1].[PRINCIPAL] ")
        sql.Append(" ,[T1].[MATERIAL] ")
        sql.Append(" ,[T1].[ZEN_KANKYO_KAKUNIN] ")
        sql.Append(" ,[T1].[ZEN_KANKYO_JISSEKI] ")
        '2014/12/17追加
        sql.Append(" ,[T1].[MOLFILE] ")
        sql.Append(" ,[T1].[SUBFILE] ")
        '2015/01/09追加
        sql.Append(" ,[T1].[YOTOPROOF] ")
        '2015/02/18追加
        sql.Append(" ,[T1].[PROCESSNO] ")
        sql.Append(" FROM ")
        ' Access SQL needs each earlier join wrapped in parentheses when three or more tables are
        ' joined, which is why the FROM clause is nested this way.
        sql.Append(" (( ")
        sql.Append(" T1_MOSHIDESYO AS [T1] ")
        sql.Append(" INNER JOIN ")
        sql.Append(" M1_MOSHIDESYA AS [M1] ")
        sql.Append(" ON [T1].[HOJINNO] = [M1].[HOJINNO] ")
        sql.Append(" ) ")
        sql.Append(" INNER JOIN ")
        sql.Append(" M2_TANTO AS [M2] ")
        ' 2010/10/01 画面に表示する情報は入力した人の物にする
        sql.Append(" ON [T1].[TANTOCODE] = [M2].[TANTOCODE] ")
        sql.Append(" ) ")

        ' The LEFT JOIN keeps the T1 row even when T3_JYURI_INFO has nothing for its keys. Because
        ' the subquery also groups by UKENO, it yields one row per distinct UKENO. For example,
        ' two UKENO values under the same MOSHIDENO, HOJINNO and NENGETSUDO give two joined rows
        ' for the same T1 row.
        sql.Append(" LEFT JOIN ")
        sql.Append(" ( ")     'お問合せ連番の一番大きい値（以前の物を取得するため）

        sql.Append(" SELECT ")
        sql.Append(" [SUB].[MOSHIDENO] AS [MOSHIDENO] ")
        sql.Append(" , [SUB].[HOJINNO] AS [HOJINNO] ")
        sql.Append(" , [SUB].[NENGETSUDO] AS [NENGETSUDO] ")
        sql.Append(" , MAX([SUB].[SOSHINSU]) AS [SOSHINSU] ")
        sql.Append(" , [SUB].[UKENO] AS [UKENO] ")
        sql.Append(" FROM ")
        sql.Append(" T3_JYURI_INFO AS [SUB] ")
        sql.Append(" GROUP BY ")
        sql.Append(" [MOSHIDENO] ")
        sql.Append(" , [HOJINNO] ")
        sql.Append(" , [NENGETSUDO] ")
        sql.Append(" , [UKENO] ")

        sql.Append(" ) AS [T3] ")

        sql.Append(" ON [T1].[MOSHIDENO] = [T3].[MOSHIDENO] ")
        sql.Append(" AND [T1].[HOJINNO] = [T3].[HOJINNO] ")
        sql.Append(" AND [T1].[NENGETSU] = [T3].[NENGETSUDO] ")
        sql.Append(" WHERE ")
        sql.Append(" [T1].[MOSHIDENO] = ").Append(dba.GetParametersSqlItem("MOSHIDENO"))
        sql.Append(" AND [T1].[HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(" AND [T1].[NENGETSU] = ").Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(" AND [T1].[DELFLG] = ").Append(dba.GetParametersSqlItem("DELFLG"))

        dba.SqlAdapterNew(sql.ToString)

        'パラメータの設定
        dba.AdpCommandParametersAdd("MOSHIDENO", OleDb.OleDbType.VarWChar, moshideNo, -1)
        dba.AdpCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, hojinNo, -1)
        dba.AdpCommandParametersAdd("NENGETSU", OleDb.OleDbType.VarWChar, Nengetsu, -1)
        dba.AdpCommandParametersAdd("DELFLG", OleDb.OleDbType.VarWChar, Constants.KBN_07_NOT_DELETE, -1)

        Return dba.SqlAdapterFill(True)
    End Function

    ''' <summary>
    ''' Returns the T8_MOSHIDEYOTO rows for the three keys and moshideKind, limited to the current
    ''' rows by OLDFLG and ordered by RNBN.
    ''' </summary>
    Public Function SelectMoshidesyoDataYoto(ByVal moshideNo As String, ByVal hojinNo As String, ByVal Nengetsu As String, ByVal moshideKind As String) As DataSet
        Dim sql As New StringBuilder

        'SQL
        sql.Append(" SELECT ")
        sql.Append(" [T8].[NENGETSU] ")
        sql.Append(" ,[T8].[MOSHIDENO] ")
        sql.Append(" ,[T8].[HOJINNO] ")
        sql.Append(" ,[T8].[MOSHIDEKIND] ")
        sql.Append(" ,[T8].[RNBN] ")
        sql.Append(" ,[T8].[YOTOCODE] ")
        sql.Append(" FROM ")
        sql.Append(" T8_MOSHIDEYOTO AS [T8] ")
        sql.Append(" WHERE ")
        sql.Append(" [T8].[NENGETSU] = ").Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(" AND [T8].[MOSHIDENO] = ").Append(dba.GetParametersSqlItem("MOSHIDENO"))
        sql.Append(" AND [T8].[HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(" AND [T8].[MOSHIDEKIND] = ").Append(dba.GetParametersSqlItem("MOSHIDEKIND"))
        sql.Append(" AND [T8].[OLDFLG] = ").Append(dba.GetParametersSqlItem("OLDFLG"))
        sql.Append(" ORDER BY [RNBN] ")

        dba.SqlAdapterNew(sql.ToString)

        'パラメータの設定
        dba.AdpCommandParametersAdd("NENGETSU", OleDb.OleDbType.VarWChar, Nengetsu, -1)
        dba.AdpCommandParametersAdd("MOSHIDENO", OleDb.OleDbType.VarWChar, moshideNo, -1)
        dba.AdpCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, hojinNo, -1)
        dba.AdpCommandParametersAdd("MOSHIDEKIND", OleDb.OleDbType.VarWChar, moshideKind, -1)
        ' OLDFLG is passed as the text "0", so only rows whose OLDFLG equals that string are
        ' returned.
        dba.AdpCommandParametersAdd("OLDFLG", OleDb.OleDbType.VarWChar, "0", -1)

        Return dba.SqlAdapterFill(True)
    End Function

    ''' <summary>
    ''' Uses the same key filter as SelectMoshidesyoDataYoto, but on T7_MOSHIDESEIBUN and without an
    ''' OLDFLG condition, so every row for the key and kind comes back, ordered by RNBN.
    ''' </summary>
    Public Function SelectMoshidesyoDataSosei(ByVal moshideNo As String, ByVal hojinNo As String, ByVal Nengetsu As String, ByVal moshideKind As String) As DataSet
        Dim sql As New StringBuilder

        'SQL
        sql.Append(" SELECT ")
        sql.Append(" [T7].[NENGETSU] ")
        sql.Append(" ,[T7].[MOSHIDENO] ")
        sql.Append(" ,[T7].[HOJINNO] ")
        sql.Append(" ,[T7].[MOSHIDEKIND] ")
        sql.Append(" ,[T7].[RNBN] ")
        sql.Append(" ,[T7].[KASHINNO] ")
        sql.Append(" ,[T7].[KASHINNAME] ")
        sql.Append(" ,[T7].[MINCONTENT] ")
        sql.Append(" ,[T7].[MAXCONTENT] ")
        sql.Append(" FROM ")
        sql.Append(" T7_MOSHIDESEIBUN AS [T7] ")
        sql.Append(" WHERE ")
        sql.Append(" [T7].[NENGETSU] = ").Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(" AND [T7].[MOSHIDENO] = ").Append(dba.GetParametersSqlItem("MOSHIDENO"))
        sql.Append(" AND [T7].[HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(" AND [T7].[MOSHIDEKIND] = ").Append(dba.GetParametersSqlItem("MOSHIDEKIND"))
        sql.Append(" ORDER BY [RNBN] ")

        dba.SqlAdapterNew(sql.ToString)

        'パラメータの設定
        dba.AdpCommandParametersAdd("NENGETSU", OleDb.OleDbType.VarWChar, Nengetsu, -1)
        dba.AdpCommandParametersAdd("MOSHIDENO", OleDb.OleDbType.VarWChar, moshideNo, -1)
        dba.AdpCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, hojinNo, -1)
        dba.AdpCommandParametersAdd("MOSHIDEKIND", OleDb.OleDbType.VarWChar, moshideKind, -1)

        Return dba.SqlAdapterFill(True)
    End Function
End Class
End Namespace
