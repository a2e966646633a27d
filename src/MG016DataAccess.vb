' Reads the rows of three related offer tables for a chosen set of offer numbers, and marks those
' offers as submitted in T1_MOSHIDESYO. The three fetch functions share one pattern: call
' SqlAdapterNew, build a SELECT whose IN list gets one placeholder per entry of
' model.MoshideNodes, and add those parameters while building. They then set the command text, add
' the fixed filters on processing month, corporate number and offer kind, and fill a DataSet.
' UpdateJotaiFlg applies the same key filters through SqlCommandNew and SqlCommandExecuteNonQuery
' instead of the adapter. Every method works only through the dba object handed to the
' constructor.
Imports System.Data.OleDb
Imports System.Text

''' <summary>
''' Holds no state of its own; every query goes through the inherited dba field.
''' </summary>
Public Class MG016DataAccess
    Inherits Offer.DataAccess.BaseDataAccess

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="rdba"></param>
    ''' <remarks></remarks>
    Public Sub New(ByRef rdba As DBAccess)
        ' Stores the caller's DBAccess in the inherited field, and every method below depends on
        ' it being set.
        Me.dba = rdba
    End Sub

    ''' <summary>
    ''' FM6票データを取得
    ''' </summary>
    ''' <param name="model"></param>
    ''' <returns>DataTable</returns>
    ''' <remarks></remarks>
    Public Function GetFM6Data(ByVal model As MG016Model) As DataTable

        Dim sql = New StringBuilder()
        'アダプタ新規
        dba.SqlAdapterNew("")

        ' Numbering starts at 1 here, so the placeholders are MOSHIDENO1, MOSHIDENO2 and so on;
        ' UpdateJotaiFlg starts from 0 instead.
        Dim i As Integer = 1

        'SQL文を作成する
        '' SQL文の作成(SELECT句)
        sql.Append(" SELECT ")
        ' Every column is renamed to a Japanese caption, so callers must read the result by these
        ' aliases, not by the table column names.
        sql.Append(" [NENGETSU] AS [処理年月]")
        sql.Append(" ,[MOSHIDENO] AS [申出番号]")
        sql.Append(" ,[KAICODE] AS [会社コード]")
        sql.Append(" ,[SYANAINO] AS [社内番号]")
        sql.Append(" ,[SHANAINAME] AS [社内登録名称]")
        sql.Append(" ,[MOHOUHOU] AS [申出方法]")
        ' This is a fixed literal, not a table column, so each returned row carries the same
        ' version text here.
        sql.Append(" ,'").Append("7.02.00").Append("' AS [バージョン]")    'バージョン情報表示
        sql.Append(" ,[JIGNAME] AS [事業場の名称]")
        sql.Append(" ,[JIGADDRESS] AS [所在地]")
        sql.Append(" ,[BUTSUNAME] AS [新規化学物質の名称]")
        sql.Append(" ,[SEIJYO] AS [物理化学的性状]")
        sql.Append(" ,[NENDO] AS [年度]")
        sql.Append(" ,[MOSRYO] AS [申出数量]")
        sql.Append(" ,[LOCNAME] AS [国名または地域名]")
        sql.Append(" ,[ZEN_KAJISSEKI] AS [過去の確認実績]")
        sql.Append(" ,[ZEN_KAKUNIN] AS [前年度の確認数量]")
        sql.Append(" ,[ZEN_JISSEKI] AS [前年度の実績数量]")
        sql.Append(" ,[ZEN_MOHOUHOU] AS [前年度の申出方法]")
        sql.Append(" ,[ZEN_UKENO] AS [前年度受付番号]")
        sql.Append(" ,[SANKO] AS [参考事項]")
        sql.Append(" ,[TANTOCODE] AS [担当者コード]")
        sql.Append(" ,[BUSHO] AS [部署]")
        sql.Append(" ,[SHIMEI] AS [氏名]")
        sql.Append(" ,[TEL] AS [電話番号]")
        sql.Append(" ,[FAXNO] AS [ＦＡＸ番号]")
        sql.Append(" ,[MAIL] AS [メールアドレス]")
        sql.Append(" ,[URAGAKI] AS [裏ガキ]")
        sql.Append(" ,[HOJINNO] AS [法人番号]")
        sql.Append(" ,[ZEN_KANKYO_KAKUNIN] AS [前年度の確認環境排出数量]")
        sql.Append(" ,[ZEN_KANKYO_JISSEKI] AS [前年度の実績環境排出数量]")
        sql.Append(" ,[MOLFILE] AS [molファイル]")
        sql.Append(" ,[MOSHIDEKIND] AS [申出種別]")
        sql.Append(" ,[POLYMER] AS [高分子化合物の記載]")
        sql.Append(" ,[PRINCIPAL] AS [主成分を記載]")
        sql.Append(" ,[MATERIAL] AS [原料の記載]")
        sql.Append(" ,[PROCESSNO] AS [処理番号]")
        sql.Append(" ,[SUBFILE] AS [構造の参考となるファイル]")
        sql.Append(" ,[YOTOPROOF] AS [用途証明書]")
        sql.Append(" ,[YOTOADD_UKENO] AS [用途追加受付番号]")

        '' SQL文の作成(FROM句)
        sql.Append(" FROM ")
        ' The alias T1 only qualifies the WHERE columns; the select list uses plain names, which
        ' resolve because only this table is read.
        sql.Append(" T1_MOSHIDESYO AS [T1] ")

        '' SQL文の作成(WHERE句)
        sql.Append(" WHERE ")
        sql.Append(" [T1].[MOSHIDENO] IN ( ")

        ' One placeholder is written per offer number, and the comma goes only before the second
        ' and later items. For two nodes the list becomes IN ( p1 , p2 ), bound to MOSHIDENO1 and
        ' MOSHIDENO2. The caller must supply at least one node so the list holds a value.
        For Each tmpNode In model.MoshideNodes
            Dim key = "MOSHIDENO" & i.ToString()
            If i <> 1 Then
                sql.Append(" ,")
            End If

            sql.Append(dba.GetParametersSqlItem(key))
            ' Parameters are added in the same order their placeholders appear in the text, since
            ' OLE DB binds them by position. Moving this call after the fixed filters below would
            ' shift every value.
            dba.AdpCommandParametersAdd(key, OleDbType.VarWChar, tmpNode, -1)
            i += 1
        Next

        sql.Append(" ) ")
        sql.Append(" and ")
        '処理年月
        sql.Append(" [T1].[NENGETSU] = ").Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(" and ")
        '法人番号=受付化学物質管理システムのキー
        sql.Append(" [T1].[HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(" and ")
        '申出種別
        sql.Append(" [T1].[MOSHIDEKIND] = ").Append(dba.GetParametersSqlItem("MOSHIDEKIND"))
        ' The deleted-flag filter appears only in this FM6 query; the FM9 and FM10 queries below
        ' do not filter on it.
        sql.Append("and ")
        '削除フラグ
        sql.Append(" [T1].[DELFLG] = ")
        sql.Append(dba.GetParametersSqlItem("DELFLG"))

        'アダプタにセット
        dba.SqlAdapterSetCommandText(sql.ToString())
        'パラメータの設定
        dba.AdpCommandParametersAdd("NENGETSU", OleDbType.VarWChar, model.Nengetsu, -1)
        ' These follow the MOSHIDENO values in the order NENGETSU, HOJINNO, MOSHIDEKIND, DELFLG,
        ' which matches their order in the WHERE clause.
        dba.AdpCommandParametersAdd("HOJINNO", OleDbType.VarWChar, model.HojinNo, -1)              '法人番号(化学物質管理S)
        dba.AdpCommandParametersAdd("MOSHIDEKIND", OleDbType.VarWChar, model.MoshideKind, -1)
        dba.AdpCommandParametersAdd("DELFLG", OleDbType.VarWChar, Constants.KBN_07_NOT_DELETE, -1)


        'データセットにフィル
        Dim ds As DataSet = dba.SqlAdapterFill(True)

        ' Only the first table of the DataSet from the fill is returned.
        Return ds.Tables(0)

    End Function

    ''' <summary>
    ''' FM9票データを取得
    ''' </summary>
    ''' <param name="model"></param>
    ''' <returns>DataTable</returns>
    ''' <remarks></remarks>
    Public Function GetFM9Data(ByVal model As MG016Model) As DataTable

        Dim sql = New StringBuilder()
        'アダプタ新規
        dba.SqlAdapterNew("")

        ' Mirrors GetFM6Data for T7_MOSHIDESEIBUN, returning its RNBN serial and content-range
        ' columns for the same offer numbers, with the same numbering from 1.
        Dim i As Integer = 1

        'SQL文を作成する
        '' SQL文の作成(SELECT句)
        sql.Append(" SELECT ")
        sql.Append(" [NENGETSU] AS [処理年月]")
        sql.Append(" ,[MOSHIDENO] AS [申出番号]")
        sql.Append(" ,[HOJINNO] AS [法人番号]")
        sql.Append(" ,[MOSHIDEKIND] AS [申出種別]")
        sql.Append(" ,[RNBN] AS [連番]")
        sql.Append(" ,[KASHINNO] AS [官法公示整理番号]")
        sql.Append(" ,[KASHINNAME] AS [官法公示名称]")
        sql.Append(" ,[MINCONTENT] AS [最小含有率]")
        sql.Append(" ,[MAXCONTENT] AS [最大含有率]")

        '' SQL文の作成(FROM句)
        sql.Append(" FROM ")
        sql.Append(" T7_MOSHIDESEIBUN AS [T7] ")

        '' SQL文の作成(WHERE句)
        sql.Append(" WHERE ")
        sql.Append(" [T7].[MOSHIDENO] IN ( ")

        For Each tmpNode In model.MoshideNodes
            Dim key = "MOSHIDENO" & i.ToString()
            If i <> 1 Then
                sql.Append(" ,")
            End If

            sql.Append(dba.GetParametersSqlItem(key))
            ' Added inside the loop so the MOSHIDENO values come before NENGETSU, HOJINNO and
            ' MOSHIDEKIND, matching the placeholder order in the text.
            dba.AdpCommandParametersAdd(key, OleDbType.VarWChar, tmpNode, -1)
            i += 1
        Next

        sql.Append(" ) ")
        sql.Append(" and ")
        '処理年月
        sql.Append(" [T7].[NENGETSU] = ").Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(" and ")
        '法人番号=受付化学物質管理システムのキー
        sql.Append(" [T7].[HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append("and ")
        '申出種別
        sql.Append(" [T7].[MOSHIDEKIND] = ").Append(dba.GetParametersSqlItem("MOSHIDEKIND"))

        'アダプタにセット
        dba.SqlAdapterSetCommandText(sql.ToString())
        'パラメータの設定
        dba.AdpCommandParametersAdd("NENGETSU", OleDbType.VarWChar, model.Nengetsu, -1)
        dba.AdpCommandParametersAdd("HOJINNO", OleDbType.VarWChar, model.HojinNo, -1)              '法人番号(化学物質管理S)
        dba.AdpCommandParametersAdd("MOSHIDEKIND", OleDbType.VarWChar, model.MoshideKind, -1)

        'データセットにフィル
        Dim ds As DataSet = dba.SqlAdapterFill(True)

        Return ds.Tables(0)

    End Function

    ''' <summary>
    ''' FM10票データを取得
    ''' </summary>
    ''' <param name="model"></param>
    ''' <returns>DataTable</returns>
    ''' <remarks></remarks>
    Public Function GetFM10Data(ByVal model As MG016Model) As DataTable

        Dim sql = New StringBuilder()
        'アダプタ新規
        dba.SqlAdapterNew("")

        ' Mirrors GetFM9Data for T8_MOSHIDEYOTO, returning its RNBN, OLDFLG and usage-code
        ' columns.
        Dim i As Integer = 1

        'SQL文を作成する
        '' SQL文の作成(SELECT句)
        sql.Append(" SELECT ")
        sql.Append(" [NENGETSU] AS [処理年月]")
        sql.Append(" ,[MOSHIDENO] AS [申出番号]")
        sql.Append(" ,[HOJINNO] AS [法人番号]")
        sql.Append(" ,[MOSHIDEKIND] AS [申出種別]")
        sql.Append(" ,[RNBN] AS [連番]")
        sql.Append(" ,[OLDFLG] AS [過去フラグ]")
        sql.Append(" ,[YOTOCODE] AS [用途番号]")

        '' SQL文の作成(FROM句)
        sql.Append(" FROM ")
        sql.Append(" T8_MOSHIDEYOTO AS [T8] ")

        '' SQL文の作成(WHERE句)
        sql.Append(" WHERE ")
        sql.Append(" [T8].[MOSHIDENO] IN ( ")

        For Each tmpNode In model.MoshideNodes
            Dim key = "MOSHIDENO" & i.ToString()
            If i <> 1 Then
                sql.Append(" ,")
            End If

            sql.Append(dba.GetParametersSqlItem(key))
            ' Bound here, before the three fixed filters, to keep the positional order of the
            ' text.
            dba.AdpCommandParametersAdd(key, OleDbType.VarWChar, tmpNode, -1)
            i += 1
        Next

        sql.Append(" ) ")
        sql.Append(" and ")
        '処理年月
        sql.Append(" [T8].[NENGETSU] = ").Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(" and ")
        '法人番号=受付化学物質管理システムのキー
        sql.Append(" [T8].[HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append("and ")
        '申出種別
        sql.Append(" [T8].[MOSHIDEKIND] = ").Append(dba.GetParametersSqlItem("MOSHIDEKIND"))

        'アダプタにセット
        dba.SqlAdapterSetCommandText(sql.ToString())
        'パラメータの設定
        dba.AdpCommandParametersAdd("NENGETSU", OleDbType.VarWChar, model.Nengetsu, -1)
        dba.AdpCommandParametersAdd("HOJINNO", OleDbType.VarWChar, model.HojinNo, -1)              '法人番号(化学物質管理S)
        dba.AdpCommandParametersAdd("MOSHIDEKIND", OleDbType.VarWChar, model.MoshideKind, -1)

        'データセットにフィル
        Dim ds As DataSet = dba.SqlAdapterFill(True)

        Return ds.Tables(0)

    End Function

    ''' <summary>
    ''' T1_MOSHIDESYOの状態フラグを更新する
    ''' </summary>
    ''' <param name="model"></param>
    ''' <remarks></remarks>
    Public Sub UpdateJotaiFlg(ByVal model As MG016Model)
        Dim sql = New StringBuilder()
        ' Numbering starts at 0, unlike the fetch methods, so placeholders are MOSHIDENO0,
        ' MOSHIDENO1 and so on; the second loop below must use the same start.
        Dim i As Integer = 0

        'SQL文を作成する(T1_MOSHIDESYO更新)
        '' SQL文の作成(UPDATE句)
        sql.Append(" UPDATE ")
        sql.Append(" [T1_MOSHIDESYO] ")
        sql.Append(" SET ")

        '状態フラグ
        sql.Append(dba.GetParametersSql("JOTAIFLG"))

        '更新者ID、更新年月日時分秒、更新PCID、更新PGID
        sql.Append(" ,").Append(dba.GetParametersSql("UPDID"))
        sql.Append(" ,").Append(dba.GetParametersSql("UPDDATE"))
        sql.Append(" ,").Append(dba.GetParametersSql("UPDPCID"))
        sql.Append(" ,").Append(dba.GetParametersSql("UPDPGID"))

        '' SQL文の作成(WHERE句)
        sql.Append(" WHERE ")
        '処理年月
        sql.Append(" [NENGETSU] = ").Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(" AND ")

        ' 法人番号
        sql.Append("[HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(" and ")
        '申出種別
        sql.Append(" [MOSHIDEKIND] = ").Append(dba.GetParametersSqlItem("MOSHIDEKIND"))
        sql.Append(" AND [MOSHIDENO] IN ( ")

        ' This loop only writes placeholders into the text; the matching parameters are added
        ' after SqlCommandNew below.
        For Each node In model.MoshideNodes
            Dim key = "MOSHIDENO" & i.ToString()
            If (i <> 0) Then
                sql.Append(" ,")
            End If

            sql.Append(dba.GetParametersSqlItem(key))
            i += 1
        Next

        sql.Append(" ) ")

        'SQL文をセットする
        dba.SqlCommandNew(sql.ToString())

        '状態フラグ
        dba.SqlCommandParametersAdd("JOTAIFLG", OleDbType.VarWChar, Constants.KBN_03_SUBMITTED, -1)

        '更新者ID、更新年月日時分秒、更新PCID、更新PGID
        dba.SqlCommandParametersAdd("UPDID", OleDbType.VarWChar, AppStorage.tantocode, -1)
        ' UPDDATE takes its value from dba.GetDate() and is bound as a timestamp, unlike the other
        ' parameters, which are text.
        dba.SqlCommandParametersAdd("UPDDATE", OleDbType.DBTimeStamp, dba.GetDate(), -1)
        dba.SqlCommandParametersAdd("UPDPCID", OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd("UPDPGID", OleDbType.VarWChar, AppStorage.pgid, -1)

        ' The key filters follow the five SET values, matching the text order: JOTAIFLG, the four
        ' audit columns, NENGETSU, HOJINNO, MOSHIDEKIND, then the offer numbers.
        dba.SqlCommandParametersAdd("NENGETSU", OleDbType.VarWChar, model.Nengetsu, -1)
        dba.SqlCommandParametersAdd("HOJINNO", OleDbType.VarWChar, model.HojinNo, -1)              '法人番号(化学物質管理S)
        dba.SqlCommandParametersAdd("MOSHIDEKIND", OleDbType.VarWChar, model.MoshideKind, -1)    '申出種別
        ' The counter is reset so these keys match the names written into the text; for three
        ' nodes both loops use MOSHIDENO0, MOSHIDENO1 and MOSHIDENO2.
        i = 0
        For Each node In model.MoshideNodes
            Dim key = "MOSHIDENO" & i.ToString()
            dba.SqlCommandParametersAdd(key, OleDbType.VarWChar, node, -1)
            i += 1
        Next

        '更新の実行
        dba.SqlCommandExecuteNonQuery(True)

    End Sub

End Class
