' Builds and runs the SQL that reads and writes submission records in T1_MOSHIDESYO, their
' component rows in T7_MOSHIDESEIBUN and their use rows in T8_MOSHIDEYOTO. It also reads
' T3_JYURI_INFO and the M1, M2 and M3 master tables. Every method follows the same path: it
' assembles the SQL text in a StringBuilder, creates an adapter (reads) or a command (writes)
' through the shared dba object, adds the parameters in the order their placeholders appear, then
' fills or executes. Header rows are located by NENGETSU, MOSHIDENO and HOJINNO, often with
' MOSHIDEKIND, and child rows add RNBN. Audit columns are stamped from AppStorage and dba.GetDate.
Imports System.Text
Imports System.Data.OleDb
Imports Common

''' <summary>
''' Every method works through the inherited dba field, so an instance is only usable after the
''' constructor has stored a DBAccess. No method here opens, commits or closes a connection; that
''' lifetime belongs to whoever owns the DBAccess passed in.
''' </summary>
Public Class MoshidesyoDataAccess
    Inherits Offer.DataAccess.BaseDataAccess

#Region "コンストラクタ"
    ''' <summary>
    ''' Keeps the caller's DBAccess so that all queries from this instance run on the same
    ''' connection object. Each method then starts its own adapter or command on it.
    ''' </summary>
    Public Sub New(ByRef rdba As DBAccess)
        ' Assigns the inherited field that every method below reads. Without this assignment, the
        ' first call on dba would have no object to work on.
        dba = rdba
    End Sub
#End Region

#Region "一覧データ取得"
    ''' <summary>
    ''' Runs the list search behind the submission list. It returns the filled DataSet, not a single
    ''' table, so callers take Tables(0) themselves. Most output columns are aliased with an M_
    ''' prefix, and the raw SOSHINFLG is also returned unaliased for code that needs the flag value
    ''' and not its label. The sendStatus argument decides whether model.MoshideStatus takes part in
    ''' the filter at all.
    ''' </summary>
    Public Function SelectMoshideData(ByVal model As MoshidesyoModel, ByVal sendStatus As Boolean) As DataSet
        ' The SELECT, join, filters and ORDER BY are appended in that fixed order, because SQL
        ' needs its clauses in that order. Each optional filter therefore begins with " AND " and
        ' can be added or left out on its own.
        Dim sql As New StringBuilder
        Dim dt As DataSet
        ' The adapter is created with empty text before any filter is appended. Parameters are
        ' added while each condition is built, and the finished text is only set once at the end
        ' through SqlAdapterSetCommandText.
        dba.SqlAdapterNew("")

        ' メインデータ取得処理----------------------------------------------
        sql.Append(" SELECT ")
        ' The M_ aliases are the names the result columns carry in the returned DataSet, so a
        ' renamed alias breaks any caller that reads the column by name.
        sql.Append(" [T1].[SYANAINO] AS [M_SYANAINO] ")
        sql.Append(" ,[T1].[SHANAINAME] AS [M_SHANAINAME] ")
        sql.Append(" ,[T1].[MOSHIDENO] AS [M_MOSHIDENO] ")
        ' Picks the receipt number shown in the list. When T1 has none or holds '*', the number
        ' from the joined T3 row is used; otherwise T1's own value wins. For example, T1 '*' with
        ' T3 'A' gives 'A', and T1 'B' gives 'B'. SWITCH yields Null when no branch is true.
        sql.Append(" ,SWITCH([T1].[UKENO] IS NULL OR [T1].[UKENO] = '*' , [T3].[UKENO], [T1].[UKENO] IS NOT NULL, [T1].[UKENO]) AS [M_UKENO] ")
        '######################################################################################### <START_2018/01/10_Ⅴ.3.作業管理外部化対応>
        '2018/02/07 追加
        sql.Append(" ,SWITCH([T1].[JOTAIFLG] = '0', '登録済み', [T1].[JOTAIFLG] = '1', '一時保存', [T1].[JOTAIFLG] = '2', '登録済み') AS [M_JOTAIFLG] ")
        '2018/02/07 追加
        sql.Append(" ,SWITCH([T1].[SOSHINFLG] = '0', '未送信', [T1].[SOSHINFLG] = '1', '送信済み', [T1].[SOSHINFLG] = '2', '修正依頼')   AS [M_SOSHINFLG] ")
        '######################################################################################### <END_2018/01/10_Ⅴ.3.作業管理外部化対応>
        sql.Append(" ,[T1].[SOSHINFLG] AS [SOSHINFLG] ")
        '######################################################################################### <START_2018/01/10_Ⅴ.3.作業管理外部化対応>
        '2018/02/07 追加
        sql.Append(" ,SWITCH([T1].[JOTAIFLG] = '0', '未', [T1].[JOTAIFLG] = '1', '表示されたらエラー', [T1].[JOTAIFLG] = '2', '済') AS [M_SUBMIT] ")
        '######################################################################################### <END_2018/01/10_Ⅴ.3.作業管理外部化対応>
        sql.Append(" ,[T1].[NENGETSU] AS [M_NENGETSU] ")
        ' The update timestamp is returned as stored. Like VERSION, it is passed straight through
        ' and not formatted here.
        sql.Append(" ,[T1].[UPDDATE] AS [M_UPDDATE] ")
        ' Both KAICODE and HOJINNO are returned. Every filter and join in this query uses HOJINNO
        ' as the company key.
        sql.Append(" ,[T1].[KAICODE] AS [M_KAICODE] ")
        ' The company key is returned so the caller can reopen the row with the same NENGETSU,
        ' MOSHIDENO and HOJINNO triple that the other methods use as their key.
        sql.Append(" ,[T1].[HOJINNO] AS [M_HOJINNO] ")
        '######################################################################################### <START_2018/03/07_提案018対応>
        sql.Append(" ,[T1].[VERSION] AS [M_VERSION] ")
        '######################################################################################### <END_2018/03/07_提案018対応>
        sql.Append(" FROM ")
        ' The alias T1 is what every column reference, join condition and filter below refers to.
        ' The alias has to stay the same in all of them.
        sql.Append(" T1_MOSHIDESYO AS [T1] ")
        '######################################################################################### <START_2018/01/10_Ⅴ.3.作業管理外部化対応>
        '20220207 Ⅹ.2.文書管理番号項目追加 ---START
        sql.Append(" LEFT JOIN ")
        ' The derived table reduces T3_JYURI_INFO to one row per submission number, company, month
        ' and receipt number. Only the joining keys and the receipt number are used from it.
        sql.Append(" ( ")
        ' MAX(SOSHINSU) collapses the T3 rows that share the grouped keys. It is the only
        ' aggregate here, so every other selected column must also appear in the GROUP BY.
        sql.Append("  SELECT ")
        sql.Append("   [MOSHIDENO] ")
        sql.Append("   ,[HOJINNO] ")
        ' T3 calls its month column NENGETSUDO, while T1 calls it NENGETSU. The join below pairs
        ' them explicitly.
        sql.Append("   ,[NENGETSUDO] ")
        '申出書対応案件について、共通化構築のグルーピング化Ⅴ.2.対応 2024/05/17 add start
        sql.Append("   ,[UKENO]")
        '申出書対応案件について、共通化構築のグルーピング化Ⅴ.2.対応 2024/05/17 add end
        sql.Append("   ,MAX([SOSHINSU]) ")
        ' The source is the raw T3 table. No deletion flag is checked on it, so every T3 row takes
        ' part in the grouping.
        sql.Append("  FROM ")
        sql.Append("   T3_JYURI_INFO ")
        ' Jet requires every non-aggregated select column in GROUP BY. Any column added to the
        ' inner SELECT above must also be added to this list.
        sql.Append("  GROUP BY ")
        sql.Append("   [MOSHIDENO] ")
        sql.Append("   ,[HOJINNO] ")
        ' Because UKENO is one of the grouping columns, a key with several distinct receipt
        ' numbers in T3 yields several inner rows. The matching T1 row then appears once for each
        ' of them.
        sql.Append("   ,[NENGETSUDO] ")
        '申出書対応案件について、共通化構築のグルーピング化Ⅴ.2.対応 2024/05/17 edt start
        sql.Append("   ,[UKENO]")
        '申出書対応案件について、共通化構築のグルーピング化Ⅴ.2.対応 2024/05/17 edt end
        sql.Append(" ) AS [T3] ")
        ' The LEFT JOIN keeps T1 rows that have no T3 match. For those rows every T3 column is
        ' Null, which is the case the M_UKENO SWITCH above handles.
        sql.Append(" ON [T1].[MOSHIDENO] = [T3].[MOSHIDENO] ")
        sql.Append(" AND [T1].[HOJINNO] = [T3].[HOJINNO] ")
        ' The month join pairs T1's NENGETSU with T3's NENGETSUDO. A T3 row for another month
        ' never attaches to this T1 row.
        sql.Append(" AND [T1].[NENGETSU] = [T3].[NENGETSUDO] ")
        '20220207 Ⅹ.2.文書管理番号項目追加 ---END
        '######################################################################################### <END_2018/01/10_Ⅴ.3.作業管理外部化対応>
        sql.Append(" WHERE ")
        ' Logically deleted rows are always excluded. The flag value is written into the SQL from
        ' the constant, not bound as a parameter, so no parameter slot is used by this condition.
        sql.Append(" [T1].[DELFLG] = '").Append(Constants.KBN_07_NOT_DELETE).Append("' ")
        'メインSQL 検索条件の設定（内部利用部分）--------------------------------------START
        '入力された年度によって検索条件変更「or」ではなく「and」に
        If Not String.IsNullOrEmpty(model.SyoriYear) And String.IsNullOrEmpty(model.SyoriMonth) Then
            ' The year-only branch runs when a year is given and the month is blank. When the year
            ' is blank, no date condition is added at all, even if a month was entered.
            sql.Append(" AND ")
            ' Matches on the first four characters of NENGETSU. For example, year '2023' matches
            ' stored months '202301' through '202312'.
            sql.Append(" LEFT([T1].[NENGETSU],4) = ").Append(dba.GetParametersSqlItem("NENGETSU"))
            ' The placeholder is named NENGETSU, but in this branch it carries only the
            ' four-character year.
            dba.AdpCommandParametersAdd("NENGETSU", OleDbType.VarWChar, model.SyoriYear, -1)
        ElseIf Not String.IsNullOrEmpty(model.SyoriYear) And Not String.IsNullOrEmpty(model.SyoriMonth) Then
            ' The branch runs when both year and month are given, and it requires an exact month
            ' match.
            sql.Append(" AND ")
            sql.Append(" [T1].[NENGETSU] = ").Append(dba.GetParametersSqlItem("NENGETSU"))
            ' The bound value comes from model.Nengetsu, not from SyoriYear or SyoriMonth, so the
            ' model must already hold the combined year-month string when both are set.
            dba.AdpCommandParametersAdd("NENGETSU", OleDbType.VarWChar, model.Nengetsu, -1)
        End If
        ''未登録
        If model.TourokuSave And Not model.TourokuTouroku Then
            ' Only the temporary-save box is ticked, so the list is limited to JOTAIFLG '1'. When
            ' both boxes or neither box are ticked, no state condition is added.
            sql.Append(" AND ")
            sql.Append(" [T1].[JOTAIFLG] = '1' ")
            '登録済
        ElseIf Not model.TourokuSave And model.TourokuTouroku Then
            sql.Append(" AND ")
            ' Only the registered box is ticked. States '0' and '2' are both treated as
            ' registered, which matches the M_JOTAIFLG labels built above.
            sql.Append(" [T1].[JOTAIFLG] IN ('0', '2') ")
        End If
        ''車内No.
        If Not String.IsNullOrEmpty(model.ShanaiNo) Then
            sql.Append(" AND ")
            ' Exact match on SYANAINO, unlike the name search below, which matches any part of the
            ' name.
            sql.Append(" [T1].[SYANAINO] = ").Append(dba.GetParametersSqlItem("SYANAINO"))
            dba.AdpCommandParametersAdd("SYANAINO", OleDbType.VarWChar, model.ShanaiNo, -1)
        End If
        ''車内名
        If Not String.IsNullOrEmpty(model.ShanaiName) Then
            sql.Append(" AND ")
            ' A partial match: the typed text may appear anywhere in the name.
            sql.Append(" [T1].[SHANAINAME] LIKE ").Append(dba.GetParametersSqlItem("SHANAINAME"))
            ' The value is wrapped as "%text%", so 'abc' becomes '%abc%'. A % or _ typed by the
            ' user also acts as a wildcard under OLE DB.
            dba.AdpCommandParametersAdd("SHANAINAME", OleDbType.VarWChar, "%" + model.ShanaiName + "%", -1)
        End If
        ''申出書No.
        If Not String.IsNullOrEmpty(model.MoshideNo) Then
            sql.Append(" AND ")
            ' Exact match on the submission number.
            sql.Append(" [T1].[MOSHIDENO] = ").Append(dba.GetParametersSqlItem("MOSHIDENO"))
            dba.AdpCommandParametersAdd("MOSHIDENO", OleDbType.VarWChar, model.MoshideNo, -1)
        End If
        ''受付番号
        If Not String.IsNullOrEmpty(model.UkeNo) Then
            ' A row is kept when the entered receipt number equals either the number stored in T1
            ' or the number on a joined T3 row. This lets numbers that exist only in T3 still be
            ' found.
            sql.Append(" AND ")
            '######################################################################################### <START_2018/03/07_提案007対応>
            '2018/02/28 条件に[T3].[UKENO]追加
            sql.Append(" ([T1].[UKENO] = ").Append(dba.GetParametersSqlItem("UKENO"))
            sql.Append(" OR [T3].[UKENO] = ").Append(dba.GetParametersSqlItem("UKENO"))
            sql.Append(" ) ")
            '######################################################################################### <END_2018/03/07_提案007対応>
            dba.AdpCommandParametersAdd("UKENO", OleDbType.VarWChar, model.UkeNo, -1)
        End If
        ''会社コード
        If Not String.IsNullOrEmpty(model.KaiCode) Then
            sql.Append(" AND ")
            ' The company code typed into the search is compared with HOJINNO, the same column
            ' used for joins and keys, not with KAICODE.
            sql.Append(" [T1].[HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
            dba.AdpCommandParametersAdd("HOJINNO", OleDbType.VarWChar, model.KaiCode, -1)
        End If
        ''物質名
        '''変性油改良の件 20210409 --------------------START
        If Not String.IsNullOrEmpty(model.ButsuName) Then
            sql.Append(" AND ")
            ' Partial match on the substance name, built the same way as the name search, with %
            ' on both sides.
            sql.Append(" [T1].[BUTSUNAME] LIKE ").Append(dba.GetParametersSqlItem("BUTSUNAME"))
            ' Bound as LongVarWChar, which is the type BUTSUNAME uses in every insert and update
            ' in this class.
            dba.AdpCommandParametersAdd("BUTSUNAME", OleDbType.LongVarWChar, "%" + model.ButsuName + "%", -1)
        End If
        '''変性油改良の件 20210409 --------------------END
        ''自分の担当分のみ
        If model.OnlyMyData Then
            sql.Append(" AND ")
            ' Limits the list to rows whose TANTOCODE equals the logged-in user's code.
            sql.Append(" [T1].[TANTOCODE] = ").Append(dba.GetParametersSqlItem("TANTOCODE"))
            ' The value comes from AppStorage, not from the model, so this filter always refers to
            ' the current session's user.
            dba.AdpCommandParametersAdd("TANTOCODE", OleDbType.VarWChar, AppStorage.tantocode, -1)
        End If
        ''起案未登録
        If model.SubmitYet And Not model.SubmitAlready Then
            sql.Append(" AND ")
            ' Only the not-yet-submitted box is ticked, so state '0' is kept. When both or neither
            ' of the two submit boxes are ticked, no condition is added.
            sql.Append(" [T1].[JOTAIFLG] = '0' ")
            ''起案登録済
        ElseIf Not model.SubmitYet And model.SubmitAlready Then
            '######################################################################################### <START_2018/03/07_提案007対応>
            '2018/02/26 条件「[T1].[JOTAIFLG] = '1' 」から「[T1].[JOTAIFLG] = '2' 」に変更
            sql.Append(" AND ")
            ' Only the already-submitted box is ticked, so state '2' is kept. This matches the '済'
            ' label that M_SUBMIT gives to that state.
            sql.Append(" [T1].[JOTAIFLG] = '2' ")
            '######################################################################################### <END_2018/03/07_提案007対応>
        End If
        ''申出書送信ステータス
        If sendStatus AndAlso model.MoshideStatus.Count <> 0 Then
            ' The status filter is added only when the caller asks for it and at least one status
            ' is listed. With sendStatus False, or an empty list, every send state is returned.
            Dim statusCount As Integer = 0
            ' The column is written without the T1 prefix. The name is unambiguous because the T3
            ' subquery does not expose a SOSHINFLG column.
            sql.Append(" AND [SOSHINFLG] IN ( ")

            ' Each entry is written into the SQL exactly as given, with no quotes added and no
            ' parameter used. Entries must therefore already be valid SQL literals.
            For Each status As String In model.MoshideStatus
                ' A separator goes before every entry except the first. For example, three entries
                ' A, B and C produce " IN ( A , B , C ) ".
                If statusCount <> 0 Then
                    sql.Append(" ,")
                End If
                ' This is where the entry text is written into the SQL; nothing is escaped.
                sql.Append(status)
                statusCount += 1
            Next
            ' Closes the IN list that was opened before the loop.
            sql.Append(" ) ")
        End If
        '申出書種類 20240206--------------------------------------------Ⅴ.1.
        sql.Append(" AND ")
        ' This condition is always added, so every search is limited to one submission kind.
        sql.Append(" [T1].[MOSHIDEKIND] = ").Append(dba.GetParametersSqlItem("MOSHIDEKIND"))
        ' model.MoshideKind must therefore be set before every call to this search.
        dba.AdpCommandParametersAdd("MOSHIDEKIND", OleDbType.VarWChar, model.MoshideKind, -1)
        'メインSQL 検索条件の設定（内部利用部分）--------------------------------------END

        sql.Append(" ORDER BY ")
        ' Rows come back sorted by SYANAINO in ascending order.
        sql.Append(" [T1].[SYANAINO] ASC ")

        ' The text is set only after every parameter has been added. With OLE DB, parameters bind
        ' by position, so their order must match the order of the placeholders in this text.
        dba.SqlAdapterSetCommandText(sql.ToString)

        ''물질명 추가에 따라 수정 20170630---------------------start
        dt = dba.SqlAdapterFill(True)
        ''물질명 추가에 따라 수정 20170630--------------------end

        Return dt
        ' メインデータ取得処理----------------------------------------------
    End Function
#End Region

#Region "T1 0-1.申出書貯蔵データ登録"
    ''' <summary>
    ''' 申出書貯蔵データ登録
    ''' </summary>
    ''' <param name="model"> T1登録内容</param>
    Public Function FM8InsMoshidesyo(model As T1Model) As Integer
        ' The single-record overload wraps the model in a one-item list, so both overloads share
        ' the same insert path.
        Dim modelList As New List(Of T1Model)
        ' The list holds only this model, so the call below returns 1 when the insert completes.
        modelList.Add(model)
        ' Delegates to the list overload, which builds the SQL text once.
        Return FM8InsMoshidesyo(modelList)
    End Function

    ''' <summary>
    ''' Inserts one T1 row per model and returns how many inserts were run; an empty list gives 0
    ''' and runs nothing. JOTAIFLG, SOSHINFLG, ERRFLG and DELFLG are taken from each model, and the
    ''' registration and update audit values come from the current session. UKENO is not in the
    ''' column list, so rows inserted here start with no receipt number.
    ''' </summary>
    Public Function FM8InsMoshidesyo(modelList As List(Of T1Model)) As Integer
        Dim count As Integer
        Dim sql As New StringBuilder
        ' The column list and the VALUES list must name the same columns in the same order,
        ' because each placeholder fills the column at the same position.
        sql.Append("insert into ")
        sql.Append("  T1_MOSHIDESYO ")
        ' The list includes KOUZOFILE, SOSEI, YOTO, KASRYO, the nineteen KOZOCODE columns and the
        ' two YOTOCODE columns, which the FM6 insert does not write.
        sql.Append("( ")
        sql.Append("  [NENGETSU]")
        sql.Append(", [MOSHIDENO]")
        sql.Append(", [TANTOCODE]")
        sql.Append(", [SYANAINO]")
        sql.Append(", [KAICODE]")
        sql.Append(", [MOHOUHOU]")
        sql.Append(", [BUSHO]")
        sql.Append(", [SHIMEI]")
        sql.Append(", [MAIL]")
        sql.Append(", [TEL]")
        sql.Append(", [FAXNO]")
        sql.Append(", [SHANAINAME]")
        sql.Append(", [JIGNAME]")
        sql.Append(", [JIGADDRESS]")
        sql.Append(", [BUTSUNAME]")
        sql.Append(", [KOUZOFILE]")
        sql.Append(", [SEIJYO]")
        sql.Append(", [SOSEI]")
        sql.Append(", [MOSRYO]")
        sql.Append(", [NENDO]")
        sql.Append(", [YOTO]")
        sql.Append(", [LOCNAME]")
        sql.Append(", [KOZOCODE1]")
        sql.Append(", [KOZOCODE2]")
        sql.Append(", [KOZOCODE3]")
        sql.Append(", [KOZOCODE4]")
        sql.Append(", [KOZOCODE5]")
        sql.Append(", [KOZOCODE6]")
        sql.Append(", [KOZOCODE7]")
        sql.Append(", [KOZOCODE8]")
        sql.Append(", [KOZOCODE9]")
        sql.Append(", [KOZOCODE10]")
        sql.Append(", [KOZOCODE11]")
        sql.Append(", [KOZOCODE12]")
        sql.Append(", [KOZOCODE13]")
        sql.Append(", [KOZOCODE14]")
        sql.Append(", [KOZOCODE15]")
        sql.Append(", [KOZOCODE16]")
        sql.Append(", [KOZOCODE17]")
        sql.Append(", [KOZOCODE18]")
        sql.Append(", [KOZOCODE19]")
        sql.Append(", [YOTOCODE1]")
        sql.Append(", [YOTOCODE2]")
        sql.Append(", [SANKO]")
        sql.Append(", [ZEN_MOHOUHOU]")
        sql.Append(", [ZEN_UKENO]")
        sql.Append(", [ZEN_KAKUNIN]")
        sql.Append(", [ZEN_JISSEKI]")
        sql.Append(", [ZEN_KAJISSEKI]")
        sql.Append(", [KASRYO]")
        sql.Append(", [JOTAIFLG]")
        sql.Append(", [SOSHINFLG]")
        sql.Append(", [ERRFLG]")
        sql.Append(", [URAGAKI]")
        sql.Append(", [DELFLG]")
        sql.Append(", [TOROKUID]")
        sql.Append(", [TOROKUDATE]")
        sql.Append(", [TOROKUPCID]")
        sql.Append(", [TOROKUPGID]")
        sql.Append(", [UPDID]")
        sql.Append(", [UPDDATE]")
        sql.Append(", [UPDPCID]")
        sql.Append(", [UPDPGID]")
        sql.Append(", [HOJINNO]")
        sql.Append(", [ZEN_KANKYO_KAKUNIN]")
        sql.Append(", [ZEN_KANKYO_JISSEKI]")
        sql.Append(", [MOLFILE]")
        sql.Append(", [MOSHIDEKIND]")
        sql.Append(", [POLYMER]")
        sql.Append(", [PRINCIPAL]")
        sql.Append(", [MATERIAL]")
        sql.Append(", [PROCESSNO]")
        sql.Append(", [VERSION]")
        sql.Append(", [SUBFILE]")
        sql.Append(", [YOTOPROOF]")
        sql.Append(", [YOTOADD_UKENO]")
        sql.Append(") ")
        sql.Append("values ")
        sql.Append("( ")
        ' One placeholder per listed column, in the same order as the column list above.
        sql.Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MOSHIDENO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TANTOCODE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("SYANAINO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KAICODE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MOHOUHOU"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("BUSHO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("SHIMEI"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MAIL"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TEL"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("FAXNO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("SHANAINAME"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("JIGNAME"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("JIGADDRESS"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("BUTSUNAME"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KOUZOFILE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("SEIJYO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("SOSEI"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MOSRYO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("NENDO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("YOTO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("LOCNAME"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KOZOCODE1"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KOZOCODE2"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KOZOCODE3"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KOZOCODE4"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KOZOCODE5"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KOZOCODE6"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KOZOCODE7"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KOZOCODE8"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KOZOCODE9"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KOZOCODE10"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KOZOCODE11"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KOZOCODE12"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KOZOCODE13"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KOZOCODE14"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KOZOCODE15"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KOZOCODE16"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KOZOCODE17"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KOZOCODE18"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KOZOCODE19"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("YOTOCODE1"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("YOTOCODE2"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("SANKO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("ZEN_MOHOUHOU"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("ZEN_UKENO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("ZEN_KAKUNIN"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("ZEN_JISSEKI"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("ZEN_KAJISSEKI"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KASRYO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("JOTAIFLG"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("SOSHINFLG"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("ERRFLG"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("URAGAKI"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("DELFLG"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUDATE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUPCID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUPGID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDDATE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDPCID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDPGID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("ZEN_KANKYO_KAKUNIN"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("ZEN_KANKYO_JISSEKI"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MOLFILE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MOSHIDEKIND"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("POLYMER"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("PRINCIPAL"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MATERIAL"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("PROCESSNO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("VERSION"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("SUBFILE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("YOTOPROOF"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("YOTOADD_UKENO"))
        sql.Append(")")

        ' The command is created once, outside the loop, and reused for every model.
        dba.SqlCommandNew(sql.ToString)

        ' Each pass binds one model's values and runs the insert before moving on to the next
        ' model.
        For Each model As T1Model In modelList
            ' Clearing first stops the previous model's bindings from piling up on the reused
            ' command, which would break positional binding.
            dba.SqlCommandParametersClear()
            ' From here on, parameters are added in exactly the order of the placeholders. With
            ' OLE DB, parameters bind by position, so a reordered line silently writes values into
            ' the wrong columns.
            dba.SqlCommandParametersAdd("NENGETSU", OleDbType.VarWChar, model.nengetsu, -1)
            dba.SqlCommandParametersAdd("MOSHIDENO", OleDbType.VarWChar, model.moshideno, -1)
            dba.SqlCommandParametersAdd("TANTOCODE", OleDbType.VarWChar, model.tantocode, -1)
            dba.SqlCommandParametersAdd("SYANAINO", OleDbType.VarWChar, model.syanaino, -1)
            dba.SqlCommandParametersAdd("KAICODE", OleDbType.VarWChar, model.kaicode, -1)
            dba.SqlCommandParametersAdd("MOHOUHOU", OleDbType.VarWChar, model.mohouhou, -1)
            dba.SqlCommandParametersAdd("BUSHO", OleDbType.LongVarWChar, model.busho, -1)
            dba.SqlCommandParametersAdd("SHIMEI", OleDbType.VarWChar, model.shimei, -1)
            dba.SqlCommandParametersAdd("MAIL", OleDbType.VarWChar, model.mail, -1)
            dba.SqlCommandParametersAdd("TEL", OleDbType.VarWChar, model.tel, -1)
            dba.SqlCommandParametersAdd("FAXNO", OleDbType.VarWChar, model.faxno, -1)
            dba.SqlCommandParametersAdd("SHANAINAME", OleDbType.VarWChar, model.shanainame, -1)
            dba.SqlCommandParametersAdd("JIGNAME", OleDbType.VarWChar, model.jigname, -1)
            dba.SqlCommandParametersAdd("JIGADDRESS", OleDbType.VarWChar, model.jigaddress, -1)
            dba.SqlCommandParametersAdd("BUTSUNAME", OleDbType.LongVarWChar, model.butsuname, -1)
            ' The structure file is bound as binary, like the other file columns URAGAKI, MOLFILE,
            ' SUBFILE and YOTOPROOF.
            dba.SqlCommandParametersAdd("KOUZOFILE", OleDbType.LongVarBinary, model.kouzofile, -1)
            dba.SqlCommandParametersAdd("SEIJYO", OleDbType.LongVarWChar, model.seijyo, -1)
            dba.SqlCommandParametersAdd("SOSEI", OleDbType.VarWChar, model.sosei, -1)
            ' Quantity columns are bound as Decimal. MOSRYO, ZEN_KAKUNIN, ZEN_JISSEKI, KASRYO and
            ' both ZEN_KANKYO columns use this type.
            dba.SqlCommandParametersAdd("MOSRYO", OleDbType.Decimal, model.mosryo, -1)
            dba.SqlCommandParametersAdd("NENDO", OleDbType.VarWChar, model.nendo, -1)
            dba.SqlCommandParametersAdd("YOTO", OleDbType.VarWChar, model.yoto, -1)
            dba.SqlCommandParametersAdd("LOCNAME", OleDbType.VarWChar, model.locname, -1)
            dba.SqlCommandParametersAdd("KOZOCODE1", OleDbType.VarWChar, model.kozocode1, -1)
            dba.SqlCommandParametersAdd("KOZOCODE2", OleDbType.VarWChar, model.kozocode2, -1)
            dba.SqlCommandParametersAdd("KOZOCODE3", OleDbType.VarWChar, model.kozocode3, -1)
            dba.SqlCommandParametersAdd("KOZOCODE4", OleDbType.VarWChar, model.kozocode4, -1)
            dba.SqlCommandParametersAdd("KOZOCODE5", OleDbType.VarWChar, model.kozocode5, -1)
            dba.SqlCommandParametersAdd("KOZOCODE6", OleDbType.VarWChar, model.kozocode6, -1)
            dba.SqlCommandParametersAdd("KOZOCODE7", OleDbType.VarWChar, model.kozocode7, -1)
            dba.SqlCommandParametersAdd("KOZOCODE8", OleDbType.VarWChar, model.kozocode8, -1)
            dba.SqlCommandParametersAdd("KOZOCODE9", OleDbType.VarWChar, model.kozocode9, -1)
            dba.SqlCommandParametersAdd("KOZOCODE10", OleDbType.VarWChar, model.kozocode10, -1)
            dba.SqlCommandParametersAdd("KOZOCODE11", OleDbType.VarWChar, model.kozocode11, -1)
            dba.SqlCommandParametersAdd("KOZOCODE12", OleDbType.VarWChar, model.kozocode12, -1)
            dba.SqlCommandParametersAdd("KOZOCODE13", OleDbType.VarWChar, model.kozocode13, -1)
            dba.SqlCommandParametersAdd("KOZOCODE14", OleDbType.VarWChar, model.kozocode14, -1)
            dba.SqlCommandParametersAdd("KOZOCODE15", OleDbType.VarWChar, model.kozocode15, -1)
            dba.SqlCommandParametersAdd("KOZOCODE16", OleDbType.VarWChar, model.kozocode16, -1)
            dba.SqlCommandParametersAdd("KOZOCODE17", OleDbType.VarWChar, model.kozocode17, -1)
            dba.SqlCommandParametersAdd("KOZOCODE18", OleDbType.VarWChar, model.kozocode18, -1)
            dba.SqlCommandParametersAdd("KOZOCODE19", OleDbType.VarWChar, model.kozocode19, -1)
            dba.SqlCommandParametersAdd("YOTOCODE1", OleDbType.VarWChar, model.yotocode1, -1)
            dba.SqlCommandParametersAdd("YOTOCODE2", OleDbType.VarWChar, model.yotocode2, -1)
            dba.SqlCommandParametersAdd("SANKO", OleDbType.LongVarWChar, model.sanko, -1)
            dba.SqlCommandParametersAdd("ZEN_MOHOUHOU", OleDbType.VarWChar, model.zenMohouhou, -1)
            dba.SqlCommandParametersAdd("ZEN_UKENO", OleDbType.VarWChar, model.zenUkeno, -1)
            dba.SqlCommandParametersAdd("ZEN_KAKUNIN", OleDbType.Decimal, model.zenKakunin, -1)
            dba.SqlCommandParametersAdd("ZEN_JISSEKI", OleDbType.Decimal, model.zenJisseki, -1)
            dba.SqlCommandParametersAdd("ZEN_KAJISSEKI", OleDbType.VarWChar, model.zenKajisseki, -1)
            dba.SqlCommandParametersAdd("KASRYO", OleDbType.Decimal, model.kasryo, -1)
            dba.SqlCommandParametersAdd("JOTAIFLG", OleDbType.VarWChar, model.jotaiflg, -1)
            dba.SqlCommandParametersAdd("SOSHINFLG", OleDbType.VarWChar, model.soshinflg, -1)
            dba.SqlCommandParametersAdd("ERRFLG", OleDbType.VarWChar, model.errflg, -1)
            dba.SqlCommandParametersAdd("URAGAKI", OleDbType.LongVarBinary, model.uragaki, -1)
            dba.SqlCommandParametersAdd("DELFLG", OleDbType.VarWChar, model.delflg, -1)
            ' Registration and update audit values are identical on insert: the same user, machine
            ' and program identifiers from AppStorage.
            dba.SqlCommandParametersAdd("TOROKUID", OleDbType.VarWChar, AppStorage.tantocode, -1)
            ' Both timestamps are read from dba.GetDate at bind time, not from the model.
            dba.SqlCommandParametersAdd("TOROKUDATE", OleDbType.DBTimeStamp, dba.GetDate, -1)
            dba.SqlCommandParametersAdd("TOROKUPCID", OleDbType.VarWChar, AppStorage.pcid, -1)
            dba.SqlCommandParametersAdd("TOROKUPGID", OleDbType.VarWChar, AppStorage.pgid, -1)
            dba.SqlCommandParametersAdd("UPDID", OleDbType.VarWChar, AppStorage.tantocode, -1)
            dba.SqlCommandParametersAdd("UPDDATE", OleDbType.DBTimeStamp, dba.GetDate, -1)
            dba.SqlCommandParametersAdd("UPDPCID", OleDbType.VarWChar, AppStorage.pcid, -1)
            dba.SqlCommandParametersAdd("UPDPGID", OleDbType.VarWChar, AppStorage.pgid, -1)
            dba.SqlCommandParametersAdd("HOJINNO", OleDbType.VarWChar, model.hojinno, -1)
            dba.SqlCommandParametersAdd("ZEN_KANKYO_KAKUNIN", OleDbType.Decimal, model.zenKankyokakunin, -1)
            dba.SqlCommandParametersAdd("ZEN_KANKYO_JISSEKI", OleDbType.Decimal, model.zenKankyojisseki, -1)
            dba.SqlCommandParametersAdd("MOLFILE", OleDbType.LongVarBinary, model.molfile, -1)
            dba.SqlCommandParametersAdd("MOSHIDEKIND", OleDbType.VarWChar, model.moshidekind, -1)
            dba.SqlCommandParametersAdd("POLYMER", OleDbType.VarWChar, model.polymer, -1)
            dba.SqlCommandParametersAdd("PRINCIPAL", OleDbType.VarWChar, model.principal, -1)
            dba.SqlCommandParametersAdd("MATERIAL", OleDbType.VarWChar, model.material, -1)
            dba.SqlCommandParametersAdd("PROCESSNO", OleDbType.VarWChar, model.processno, -1)
            dba.SqlCommandParametersAdd("VERSION", OleDbType.VarWChar, model.version, -1)
            dba.SqlCommandParametersAdd("SUBFILE", OleDbType.LongVarBinary, model.subfile, -1)
            dba.SqlCommandParametersAdd("YOTOPROOF", OleDbType.LongVarBinary, model.yotoproof, -1)
            dba.SqlCommandParametersAdd("YOTOADD_UKENO", OleDbType.VarWChar, model.yotoaddUkeno, -1)
            ' Runs one insert. Any error it raises stops the loop, and models later in the list
            ' are not inserted.
            dba.SqlCommandExecuteNonQuery(True)
            ' The count is of inserts that were run, not of rows reported by the database.
            count = count + 1
        Next

        ' The caller can compare this value with modelList.Count.
        Return count
    End Function
#End Region

#Region "T1 0-2.申出書貯蔵データ更新(FM6初期表示)"
    ''' <summary>
    ''' Looks up a T1 row by its full four-part key and returns only MOSHIDENO and UKENO. An empty
    ''' table means no row has this key. No deletion flag is checked, so logically deleted rows are
    ''' found too.
    ''' </summary>
    Public Function GetT1Mos(model As T1Model) As DataTable
        Dim sql As New StringBuilder
        Dim dt As DataTable

        ' An empty adapter is created first and is replaced below by one that carries the finished
        ' text.
        dba.SqlAdapterNew("")
        ' メインデータ取得処理----------------------------------------------
        sql.Append(" SELECT ")
        ' Only the number and receipt number are read, so the result cannot be used to reload the
        ' rest of the row.
        sql.Append(" [MOSHIDENO] ")
        sql.Append(", [UKENO]")
        sql.Append(" FROM ")
        sql.Append(" T1_MOSHIDESYO AS [T1] ")

        ' メインSQL 検索条件の設定（内部利用部分）--------------------------------------START
        ''年月
        sql.Append(" WHERE ")
        ' These are the same four key columns that FM6UpdMoshidesyo uses in its WHERE clause.
        sql.Append(" [T1].[NENGETSU] = ").Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(" AND")
        sql.Append(" [T1].[MOSHIDENO] = ").Append(dba.GetParametersSqlItem("MOSHIDENO"))
        sql.Append(" AND")
        sql.Append(" [T1].[HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(" AND")
        sql.Append(" [T1].[MOSHIDEKIND] = ").Append(dba.GetParametersSqlItem("MOSHIDEKIND"))

        ' The adapter is created again with the complete SQL before any parameter is added, so the
        ' parameters belong to this query.
        dba.SqlAdapterNew(sql.ToString)
        ' Parameters are added in the same order as the placeholders in the WHERE clause.
        dba.AdpCommandParametersAdd("NENGETSU", OleDbType.VarWChar, model.nengetsu, -1)
        dba.AdpCommandParametersAdd("MOSHIDENO", OleDbType.VarWChar, model.moshideno, -1)
        dba.AdpCommandParametersAdd("HOJINNO", OleDbType.VarWChar, model.hojinno, -1)
        dba.AdpCommandParametersAdd("MOSHIDEKIND", OleDbType.VarWChar, model.moshidekind, -1)

        ' Only the first table of the filled DataSet is returned.
        dt = dba.SqlAdapterFill(True).Tables(0)

        Return dt
    End Function
#End Region

#Region "T7 0-1.申出書成分情報データ取得"
    ''' <summary>
    ''' Checks whether a T7 component row with this key and sequence number exists, returning only
    ''' MOSHIDENO. This is the same five-part key that UpdMoshidesyoSei updates by.
    ''' </summary>
    Public Function GetT7Mos(model As FM9Model) As DataTable
        Dim sql As New StringBuilder
        Dim dt As DataTable

        ' Replaced below by an adapter that carries the finished text, the same pattern as
        ' GetT1Mos.
        dba.SqlAdapterNew("")
        ' メインデータ取得処理----------------------------------------------
        sql.Append(" SELECT ")
        sql.Append(" [MOSHIDENO] ")
        sql.Append(" FROM ")
        ' T7 holds the component rows that belong to a T1 header, one per RNBN.
        sql.Append(" T7_MOSHIDESEIBUN AS [T7] ")

        ' メインSQL 検索条件の設定（内部利用部分）--------------------------------------START
        ''年月
        sql.Append(" WHERE ")
        ' Four columns identify the parent header, and RNBN picks one component line within it.
        sql.Append(" [T7].[NENGETSU] = ").Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(" AND")
        sql.Append(" [T7].[MOSHIDENO] = ").Append(dba.GetParametersSqlItem("MOSHIDENO"))
        sql.Append(" AND")
        sql.Append(" [T7].[HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(" AND")
        sql.Append(" [T7].[MOSHIDEKIND] = ").Append(dba.GetParametersSqlItem("MOSHIDEKIND"))
        sql.Append(" AND")
        sql.Append(" [T7].[RNBN] = ").Append(dba.GetParametersSqlItem("RNBN"))

        ' Recreated with the complete SQL so the parameters added next attach to this query.
        dba.SqlAdapterNew(sql.ToString)

        dba.AdpCommandParametersAdd("NENGETSU", OleDbType.VarWChar, model.Nengetsu, -1)
        dba.AdpCommandParametersAdd("MOSHIDENO", OleDbType.VarWChar, model.MoshideNo, -1)
        dba.AdpCommandParametersAdd("HOJINNO", OleDbType.VarWChar, model.HojinNo, -1)
        dba.AdpCommandParametersAdd("MOSHIDEKIND", OleDbType.VarWChar, model.Moshidekind, -1)
        ' RNBN is bound as Decimal, the type used for it in every T7 and T8 method here.
        dba.AdpCommandParametersAdd("RNBN", OleDbType.Decimal, model.Rnbn, -1)

        ' An empty table means no component row exists at this sequence number.
        dt = dba.SqlAdapterFill(True).Tables(0)

        Return dt
    End Function
#End Region

#Region "T8 0-1.申出書用途情報データ取得"
    ''' <summary>
    ''' The same existence check as GetT7Mos, for T8 use rows. Unlike UpdMoshidesyoYoto, it does not
    ''' filter on OLDFLG, so a row with either flag value counts as found.
    ''' </summary>
    Public Function GetT8Mos(model As FM10Model) As DataTable
        Dim sql As New StringBuilder
        Dim dt As DataTable

        ' Replaced below by an adapter that carries the finished text.
        dba.SqlAdapterNew("")
        ' メインデータ取得処理----------------------------------------------
        sql.Append(" SELECT ")
        sql.Append(" [MOSHIDENO] ")
        sql.Append(" FROM ")
        ' T8 holds the use-code rows that belong to a T1 header.
        sql.Append(" T8_MOSHIDEYOTO AS [T8] ")

        ' メインSQL 検索条件の設定（内部利用部分）--------------------------------------START
        ''年月
        sql.Append(" WHERE ")
        ' Key columns match the ones used when T8 rows are inserted.
        sql.Append(" [T8].[NENGETSU] = ").Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(" AND")
        sql.Append(" [T8].[MOSHIDENO] = ").Append(dba.GetParametersSqlItem("MOSHIDENO"))
        sql.Append(" AND")
        sql.Append(" [T8].[HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(" AND")
        sql.Append(" [T8].[MOSHIDEKIND] = ").Append(dba.GetParametersSqlItem("MOSHIDEKIND"))
        sql.Append(" AND")
        sql.Append(" [T8].[RNBN] = ").Append(dba.GetParametersSqlItem("RNBN"))

        ' Created with the full text before parameters are bound.
        dba.SqlAdapterNew(sql.ToString)

        ' Bound in the same order as the placeholders above.
        dba.AdpCommandParametersAdd("NENGETSU", OleDbType.VarWChar, model.Nengetsu, -1)
        dba.AdpCommandParametersAdd("MOSHIDENO", OleDbType.VarWChar, model.Moshideno, -1)
        dba.AdpCommandParametersAdd("HOJINNO", OleDbType.VarWChar, model.Hojinno, -1)
        dba.AdpCommandParametersAdd("MOSHIDEKIND", OleDbType.VarWChar, model.Moshidekind, -1)
        dba.AdpCommandParametersAdd("RNBN", OleDbType.Decimal, model.Rnbn, -1)

        ' An empty table means no use row exists at this key.
        dt = dba.SqlAdapterFill(True).Tables(0)

        Return dt
    End Function
#End Region

#Region "申出書貯蔵データ登録FM6"
    ''' <summary>
    ''' 申出書貯蔵データ登録
    ''' </summary>
    ''' <param name="modelList">申出書貯蔵内容のリスト</param>
    Public Function FM6InsMoshidesyo(modelList As List(Of T1Model)) As Integer
        ' Inserts each model through the single-record overload and sums the counts returned. An
        ' empty list returns 0.
        Dim count As Integer
        For Each model As T1Model In modelList
            ' Each call rebuilds the SQL and creates a new command, unlike the FM8 batch path,
            ' which reuses one command.
            count = count + FM6InsMoshidesyo(model)
        Next
        Return count
    End Function

    ''' <summary>
    ''' Inserts one T1 row for the FM6 path. Here the state, send, error and deletion flags are not
    ''' taken from the model: they are fixed in the SQL as registered, unsent, no error and not
    ''' deleted. UKENO is written from the model. The result is 1 whenever the insert call returns.
    ''' </summary>
    Public Function FM6InsMoshidesyo(model As T1Model) As Integer
        Dim sql As New StringBuilder
        Dim count As Integer
        ' The column list omits KOUZOFILE, SOSEI, YOTO, KASRYO and the KOZOCODE and YOTOCODE
        ' columns, so those columns get their table defaults.
        sql.Append("insert into ")
        sql.Append("  T1_MOSHIDESYO ")
        sql.Append("( ")
        sql.Append("  [NENGETSU]")
        sql.Append(", [MOSHIDENO]")
        sql.Append(", [TANTOCODE]")
        sql.Append(", [SYANAINO]")
        sql.Append(", [KAICODE]")
        sql.Append(", [MOHOUHOU]")
        sql.Append(", [BUSHO]")
        sql.Append(", [SHIMEI]")
        sql.Append(", [MAIL]")
        sql.Append(", [TEL]")
        sql.Append(", [FAXNO]")
        sql.Append(", [SHANAINAME]")
        sql.Append(", [JIGNAME]")
        sql.Append(", [JIGADDRESS]")
        sql.Append(", [BUTSUNAME]")
        sql.Append(", [SEIJYO]")
        sql.Append(", [MOSRYO]")
        sql.Append(", [NENDO]")
        sql.Append(", [LOCNAME]")
        sql.Append(", [SANKO]")
        sql.Append(", [ZEN_MOHOUHOU]")
        sql.Append(", [ZEN_UKENO]")
        sql.Append(", [ZEN_KAKUNIN]")
        sql.Append(", [ZEN_JISSEKI]")
        sql.Append(", [ZEN_KAJISSEKI]")
        sql.Append(", [JOTAIFLG]")
        sql.Append(", [SOSHINFLG]")
        sql.Append(", [ERRFLG]")
        sql.Append(", [URAGAKI]")
        sql.Append(", [DELFLG]")
        sql.Append(", [TOROKUID]")
        sql.Append(", [TOROKUDATE]")
        sql.Append(", [TOROKUPCID]")
        sql.Append(", [TOROKUPGID]")
        sql.Append(", [UPDID]")
        sql.Append(", [UPDDATE]")
        sql.Append(", [UPDPCID]")
        sql.Append(", [UPDPGID]")
        sql.Append(", [HOJINNO]")
        sql.Append(", [UKENO]")
        sql.Append(", [ZEN_KANKYO_KAKUNIN]")
        sql.Append(", [ZEN_KANKYO_JISSEKI]")
        sql.Append(", [MOLFILE]")
        sql.Append(", [MOSHIDEKIND]")
        sql.Append(", [POLYMER]")
        sql.Append(", [PRINCIPAL]")
        sql.Append(", [MATERIAL]")
        sql.Append(", [PROCESSNO]")
        sql.Append(", [VERSION]")
        sql.Append(", [SUBFILE]")
        sql.Append(", [YOTOPROOF]")
        sql.Append(", [YOTOADD_UKENO]")
        sql.Append(") ")
        sql.Append("values ")
        sql.Append("( ")
        ' Placeholders follow the column order. Four of the slots are literals, so the parameter
        ' list below has four fewer entries than the column list.
        sql.Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MOSHIDENO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TANTOCODE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("SYANAINO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KAICODE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MOHOUHOU"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("BUSHO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("SHIMEI"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MAIL"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TEL"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("FAXNO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("SHANAINAME"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("JIGNAME"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("JIGADDRESS"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("BUTSUNAME"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("SEIJYO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MOSRYO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("NENDO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("LOCNAME"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("SANKO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("ZEN_MOHOUHOU"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("ZEN_UKENO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("ZEN_KAKUNIN"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("ZEN_JISSEKI"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("ZEN_KAJISSEKI"))
        ' JOTAIFLG is written as the registered constant, quoted into the SQL text, so no
        ' parameter is needed for it.
        sql.Append(", ").Append("'" & Constants.KBN_03_REGISTED & "'")
        ' SOSHINFLG always starts as unsent for rows inserted on this path.
        sql.Append(", ").Append("'" & Constants.KBN_05_UNSENT & "'")
        ' ERRFLG always starts as no error.
        sql.Append(", ").Append("'" & Constants.KBN_06_NOT_ERROR & "'")
        sql.Append(", ").Append(dba.GetParametersSqlItem("URAGAKI"))
        ' DELFLG always starts as not deleted, so the list search shows the new row.
        sql.Append(", ").Append("'" & Constants.KBN_07_NOT_DELETE & "'")
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUDATE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUPCID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUPGID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDDATE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDPCID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDPGID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UKENO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("ZEN_KANKYO_KAKUNIN"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("ZEN_KANKYO_JISSEKI"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MOLFILE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MOSHIDEKIND"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("POLYMER"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("PRINCIPAL"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MATERIAL"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("PROCESSNO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("VERSION"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("SUBFILE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("YOTOPROOF"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("YOTOADD_UKENO"))
        sql.Append(")")

        ' A new command is built for every record, because the SQL is rebuilt on each call.
        dba.SqlCommandNew(sql.ToString)

        ' No parameters are added for the four literal flag columns. The remaining parameters stay
        ' in placeholder order, which positional binding needs.
        dba.SqlCommandParametersAdd("NENGETSU", OleDbType.VarWChar, model.nengetsu, -1)
        dba.SqlCommandParametersAdd("MOSHIDENO", OleDbType.VarWChar, model.moshideno, -1)
        dba.SqlCommandParametersAdd("TANTOCODE", OleDbType.VarWChar, model.tantocode, -1)
        dba.SqlCommandParametersAdd("SYANAINO", OleDbType.VarWChar, model.syanaino, -1)
        dba.SqlCommandParametersAdd("KAICODE", OleDbType.VarWChar, model.kaicode, -1)
        dba.SqlCommandParametersAdd("MOHOUHOU", OleDbType.VarWChar, model.mohouhou, -1)
        dba.SqlCommandParametersAdd("BUSHO", OleDbType.LongVarWChar, model.busho, -1)
        dba.SqlCommandParametersAdd("SHIMEI", OleDbType.VarWChar, model.shimei, -1)
        dba.SqlCommandParametersAdd("MAIL", OleDbType.VarWChar, model.mail, -1)
        dba.SqlCommandParametersAdd("TEL", OleDbType.VarWChar, model.tel, -1)
        dba.SqlCommandParametersAdd("FAXNO", OleDbType.VarWChar, model.faxno, -1)
        dba.SqlCommandParametersAdd("SHANAINAME", OleDbType.VarWChar, model.shanainame, -1)
        dba.SqlCommandParametersAdd("JIGNAME", OleDbType.VarWChar, model.jigname, -1)
        dba.SqlCommandParametersAdd("JIGADDRESS", OleDbType.VarWChar, model.jigaddress, -1)
        dba.SqlCommandParametersAdd("BUTSUNAME", OleDbType.LongVarWChar, model.butsuname, -1)
        dba.SqlCommandParametersAdd("SEIJYO", OleDbType.LongVarWChar, model.seijyo, -1)
        dba.SqlCommandParametersAdd("MOSRYO", OleDbType.Decimal, model.mosryo, -1)
        dba.SqlCommandParametersAdd("NENDO", OleDbType.VarWChar, model.nendo, -1)
        dba.SqlCommandParametersAdd("LOCNAME", OleDbType.VarWChar, model.locname, -1)
        dba.SqlCommandParametersAdd("SANKO", OleDbType.LongVarWChar, model.sanko, -1)
        dba.SqlCommandParametersAdd("ZEN_MOHOUHOU", OleDbType.VarWChar, model.zenMohouhou, -1)
        dba.SqlCommandParametersAdd("ZEN_UKENO", OleDbType.VarWChar, model.zenUkeno, -1)
        dba.SqlCommandParametersAdd("ZEN_KAKUNIN", OleDbType.Decimal, model.zenKakunin, -1)
        dba.SqlCommandParametersAdd("ZEN_JISSEKI", OleDbType.Decimal, model.zenJisseki, -1)
        dba.SqlCommandParametersAdd("ZEN_KAJISSEKI", OleDbType.VarWChar, model.zenKajisseki, -1)
        ' URAGAKI is bound as binary, placed where its placeholder falls between ZEN_KAJISSEKI and
        ' the DELFLG literal.
        dba.SqlCommandParametersAdd("URAGAKI", OleDbType.LongVarBinary, model.uragaki, -1)
        ' Audit identifiers come from the current session, not from the model.
        dba.SqlCommandParametersAdd("TOROKUID", OleDbType.VarWChar, AppStorage.tantocode, -1)
        dba.SqlCommandParametersAdd("TOROKUDATE", OleDbType.DBTimeStamp, dba.GetDate, -1)
        dba.SqlCommandParametersAdd("TOROKUPCID", OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd("TOROKUPGID", OleDbType.VarWChar, AppStorage.pgid, -1)
        dba.SqlCommandParametersAdd("UPDID", OleDbType.VarWChar, AppStorage.tantocode, -1)
        dba.SqlCommandParametersAdd("UPDDATE", OleDbType.DBTimeStamp, dba.GetDate, -1)
        dba.SqlCommandParametersAdd("UPDPCID", OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd("UPDPGID", OleDbType.VarWChar, AppStorage.pgid, -1)
        dba.SqlCommandParametersAdd("HOJINNO", OleDbType.VarWChar, model.hojinno, -1)
        ' The receipt number comes from the model. The FM8 insert leaves this column out.
        dba.SqlCommandParametersAdd("UKENO", OleDbType.VarWChar, model.ukeno, -1)
        dba.SqlCommandParametersAdd("ZEN_KANKYO_KAKUNIN", OleDbType.Decimal, model.zenKankyokakunin, -1)
        dba.SqlCommandParametersAdd("ZEN_KANKYO_JISSEKI", OleDbType.Decimal, model.zenKankyojisseki, -1)
        dba.SqlCommandParametersAdd("MOLFILE", OleDbType.LongVarBinary, model.molfile, -1)
        dba.SqlCommandParametersAdd("MOSHIDEKIND", OleDbType.VarWChar, model.moshidekind, -1)
        dba.SqlCommandParametersAdd("POLYMER", OleDbType.VarWChar, model.polymer, -1)
        dba.SqlCommandParametersAdd("PRINCIPAL", OleDbType.VarWChar, model.principal, -1)
        dba.SqlCommandParametersAdd("MATERIAL", OleDbType.VarWChar, model.material, -1)
        dba.SqlCommandParametersAdd("PROCESSNO", OleDbType.VarWChar, model.processno, -1)
        dba.SqlCommandParametersAdd("VERSION", OleDbType.VarWChar, model.version, -1)
        dba.SqlCommandParametersAdd("SUBFILE", OleDbType.LongVarBinary, model.subfile, -1)
        dba.SqlCommandParametersAdd("YOTOPROOF", OleDbType.LongVarBinary, model.yotoproof, -1)
        dba.SqlCommandParametersAdd("YOTOADD_UKENO", OleDbType.VarWChar, model.yotoaddUkeno, -1)
        ' Runs the insert. An error propagates to the caller, and the list overload then stops at
        ' that record.
        dba.SqlCommandExecuteNonQuery(True)
        ' Set to 1 after the insert call returns; the affected-row count is not read.
        count = count + 1

        Return count
    End Function
#End Region

#Region "T1 0-2.申出書貯蔵データ更新FM6"
    ''' <summary>
    ''' 申出書貯蔵データ更新
    ''' </summary>
    ''' <param name="model">申出書貯蔵データ内容</param>
    ''' <returns>1:成功 0:失敗 </returns>
    Public Function FM6UpdMoshidesyo(model As T1Model) As Integer
        ' Rewrites every editable T1 column for the row with this four-part key. TANTOCODE comes
        ' from the model, and the update audit values come from the session. DELFLG is reset to
        ' not deleted, so updating a logically deleted row makes it visible again. The result is 1
        ' whenever the execute call returns, whether or not a row matched.
        Dim sql As New StringBuilder
        Dim count As Integer

        sql.Append("UPDATE ")
        sql.Append("  T1_MOSHIDESYO ")
        sql.Append(" SET ")
        ' SET terms and parameters below follow one order, which must match under positional
        ' binding.
        sql.Append("  [TANTOCODE]  = ").Append(dba.GetParametersSqlItem("TANTOCODE"))
        sql.Append(", [SYANAINO]  = ").Append(dba.GetParametersSqlItem("SYANAINO"))
        sql.Append(", [KAICODE]  = ").Append(dba.GetParametersSqlItem("KAICODE"))
        sql.Append(", [MOHOUHOU]  = ").Append(dba.GetParametersSqlItem("MOHOUHOU"))
        sql.Append(", [BUSHO]  = ").Append(dba.GetParametersSqlItem("BUSHO"))
        sql.Append(", [SHIMEI]  = ").Append(dba.GetParametersSqlItem("SHIMEI"))
        sql.Append(", [MAIL]  = ").Append(dba.GetParametersSqlItem("MAIL"))
        sql.Append(", [TEL]  = ").Append(dba.GetParametersSqlItem("TEL"))
        sql.Append(", [FAXNO] = ").Append(dba.GetParametersSqlItem("FAXNO"))
        sql.Append(", [SHANAINAME] = ").Append(dba.GetParametersSqlItem("SHANAINAME"))
        sql.Append(", [JIGNAME] = ").Append(dba.GetParametersSqlItem("JIGNAME"))
        sql.Append(", [JIGADDRESS] = ").Append(dba.GetParametersSqlItem("JIGADDRESS"))
        sql.Append(", [BUTSUNAME] = ").Append(dba.GetParametersSqlItem("BUTSUNAME"))
        sql.Append(", [SEIJYO] = ").Append(dba.GetParametersSqlItem("SEIJYO"))
        sql.Append(", [MOSRYO] = ").Append(dba.GetParametersSqlItem("MOSRYO"))
        sql.Append(", [NENDO] = ").Append(dba.GetParametersSqlItem("NENDO"))
        sql.Append(", [LOCNAME] = ").Append(dba.GetParametersSqlItem("LOCNAME"))
        sql.Append(", [SANKO] = ").Append(dba.GetParametersSqlItem("SANKO"))
        sql.Append(", [ZEN_MOHOUHOU] = ").Append(dba.GetParametersSqlItem("ZEN_MOHOUHOU"))
        sql.Append(", [ZEN_UKENO] = ").Append(dba.GetParametersSqlItem("ZEN_UKENO"))
        sql.Append(", [ZEN_KAKUNIN] = ").Append(dba.GetParametersSqlItem("ZEN_KAKUNIN"))
        sql.Append(", [ZEN_JISSEKI] = ").Append(dba.GetParametersSqlItem("ZEN_JISSEKI"))
        sql.Append(", [ZEN_KAJISSEKI] = ").Append(dba.GetParametersSqlItem("ZEN_KAJISSEKI"))
        sql.Append(", [URAGAKI] = ").Append(dba.GetParametersSqlItem("URAGAKI"))
        ' The deletion flag is written as a literal, so it takes no parameter slot.
        sql.Append(", [DELFLG] = ").Append("'" & Constants.KBN_07_NOT_DELETE & "'")
        sql.Append(", [UPDID] = ").Append(dba.GetParametersSqlItem("UPDID"))
        sql.Append(", [UPDDATE] = ").Append(dba.GetParametersSqlItem("UPDDATE"))
        sql.Append(", [UPDPCID] = ").Append(dba.GetParametersSqlItem("UPDPCID"))
        sql.Append(", [UPDPGID] = ").Append(dba.GetParametersSqlItem("UPDPGID"))
        ' UKENO is only overwritten when the model carries one, so an empty value keeps the stored
        ' receipt number.
        If Not String.IsNullOrEmpty(model.ukeno) Then
            ' This placeholder sits between UPDPGID and ZEN_KANKYO_KAKUNIN. The matching parameter
            ' is added under the same condition at the same position, so binding stays aligned
            ' either way.
            sql.Append(", [UKENO] = ").Append(dba.GetParametersSqlItem("UKENO"))
        End If
        sql.Append(", [ZEN_KANKYO_KAKUNIN] = ").Append(dba.GetParametersSqlItem("ZEN_KANKYO_KAKUNIN"))
        sql.Append(", [ZEN_KANKYO_JISSEKI] = ").Append(dba.GetParametersSqlItem("ZEN_KANKYO_JISSEKI"))
        sql.Append(", [MOLFILE] = ").Append(dba.GetParametersSqlItem("MOLFILE"))
        sql.Append(", [POLYMER] = ").Append(dba.GetParametersSqlItem("POLYMER"))
        sql.Append(", [PRINCIPAL] = ").Append(dba.GetParametersSqlItem("PRINCIPAL"))
        sql.Append(", [MATERIAL] = ").Append(dba.GetParametersSqlItem("MATERIAL"))
        sql.Append(", [PROCESSNO] = ").Append(dba.GetParametersSqlItem("PROCESSNO"))
        sql.Append(", [VERSION] = ").Append(dba.GetParametersSqlItem("VERSION"))
        sql.Append(", [SUBFILE] = ").Append(dba.GetParametersSqlItem("SUBFILE"))
        sql.Append(", [YOTOPROOF] = ").Append(dba.GetParametersSqlItem("YOTOPROOF"))
        sql.Append(", [YOTOADD_UKENO] = ").Append(dba.GetParametersSqlItem("YOTOADD_UKENO"))

        sql.Append("  WHERE ")
        ' The key is four columns including MOSHIDEKIND, while UpdMoshidesyo keys on three.
        sql.Append(" [NENGETSU] = ").Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(" AND")
        sql.Append(" [MOSHIDENO] = ").Append(dba.GetParametersSqlItem("MOSHIDENO"))
        sql.Append(" AND")
        sql.Append(" [HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(" AND")
        sql.Append(" [MOSHIDEKIND] = ").Append(dba.GetParametersSqlItem("MOSHIDEKIND"))

        ' The command is created before its parameters are added.
        dba.SqlCommandNew(sql.ToString)

        ' SET values are bound first and key values last, mirroring the text.
        dba.SqlCommandParametersAdd("TANTOCODE", OleDbType.VarWChar, model.tantocode, -1)
        dba.SqlCommandParametersAdd("SYANAINO", OleDbType.VarWChar, model.syanaino, -1)
        dba.SqlCommandParametersAdd("KAICODE", OleDbType.VarWChar, model.kaicode, -1)
        dba.SqlCommandParametersAdd("MOHOUHOU", OleDbType.VarWChar, model.mohouhou, -1)
        dba.SqlCommandParametersAdd("BUSHO", OleDbType.LongVarWChar, model.busho, -1)
        dba.SqlCommandParametersAdd("SHIMEI", OleDbType.VarWChar, model.shimei, -1)
        dba.SqlCommandParametersAdd("MAIL", OleDbType.VarWChar, model.mail, -1)
        dba.SqlCommandParametersAdd("TEL", OleDbType.VarWChar, model.tel, -1)
        dba.SqlCommandParametersAdd("FAXNO", OleDbType.VarWChar, model.faxno, -1)
        dba.SqlCommandParametersAdd("SHANAINAME", OleDbType.VarWChar, model.shanainame, -1)
        dba.SqlCommandParametersAdd("JIGNAME", OleDbType.VarWChar, model.jigname, -1)
        dba.SqlCommandParametersAdd("JIGADDRESS", OleDbType.VarWChar, model.jigaddress, -1)
        dba.SqlCommandParametersAdd("BUTSUNAME", OleDbType.LongVarWChar, model.butsuname, -1)
        dba.SqlCommandParametersAdd("SEIJYO", OleDbType.LongVarWChar, model.seijyo, -1)
        dba.SqlCommandParametersAdd("MOSRYO", OleDbType.Decimal, model.mosryo, -1)
        dba.SqlCommandParametersAdd("NENDO", OleDbType.VarWChar, model.nendo, -1)
        dba.SqlCommandParametersAdd("LOCNAME", OleDbType.VarWChar, model.locname, -1)
        dba.SqlCommandParametersAdd("SANKO", OleDbType.LongVarWChar, model.sanko, -1)
        dba.SqlCommandParametersAdd("ZEN_MOHOUHOU", OleDbType.VarWChar, model.zenMohouhou, -1)
        dba.SqlCommandParametersAdd("ZEN_UKENO", OleDbType.VarWChar, model.zenUkeno, -1)
        dba.SqlCommandParametersAdd("ZEN_KAKUNIN", OleDbType.Decimal, model.zenKakunin, -1)
        dba.SqlCommandParametersAdd("ZEN_JISSEKI", OleDbType.Decimal, model.zenJisseki, -1)
        dba.SqlCommandParametersAdd("ZEN_KAJISSEKI", OleDbType.VarWChar, model.zenKajisseki, -1)
        dba.SqlCommandParametersAdd("URAGAKI", OleDbType.LongVarBinary, model.uragaki, -1)
        ' Update audit identifiers come from the current session.
        dba.SqlCommandParametersAdd("UPDID", OleDbType.VarWChar, AppStorage.tantocode, -1)
        dba.SqlCommandParametersAdd("UPDDATE", OleDbType.DBTimeStamp, dba.GetDate, -1)
        dba.SqlCommandParametersAdd("UPDPCID", OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd("UPDPGID", OleDbType.VarWChar, AppStorage.pgid, -1)
        ' Same test as the SQL above. If the two tests ever differed, the parameter count would
        ' not match the placeholders.
        If Not String.IsNullOrEmpty(model.ukeno) Then
            dba.SqlCommandParametersAdd("UKENO", OleDbType.VarWChar, model.ukeno, -1)
        End If
        dba.SqlCommandParametersAdd("ZEN_KANKYO_KAKUNIN", OleDbType.Decimal, model.zenKankyokakunin, -1)
        dba.SqlCommandParametersAdd("ZEN_KANKYO_JISSEKI", OleDbType.Decimal, model.zenKankyojisseki, -1)
        dba.SqlCommandParametersAdd("MOLFILE", OleDbType.LongVarBinary, model.molfile, -1)
        dba.SqlCommandParametersAdd("POLYMER", OleDbType.VarWChar, model.polymer, -1)
        dba.SqlCommandParametersAdd("PRINCIPAL", OleDbType.VarWChar, model.principal, -1)
        dba.SqlCommandParametersAdd("MATERIAL", OleDbType.VarWChar, model.material, -1)
        dba.SqlCommandParametersAdd("PROCESSNO", OleDbType.VarWChar, model.processno, -1)
        dba.SqlCommandParametersAdd("VERSION", OleDbType.VarWChar, model.version, -1)
        dba.SqlCommandParametersAdd("SUBFILE", OleDbType.LongVarBinary, model.subfile, -1)
        dba.SqlCommandParametersAdd("YOTOPROOF", OleDbType.LongVarBinary, model.yotoproof, -1)
        dba.SqlCommandParametersAdd("YOTOADD_UKENO", OleDbType.VarWChar, model.yotoaddUkeno, -1)

        ''キー項目
        dba.SqlCommandParametersAdd("NENGETSU", OleDbType.VarWChar, model.nengetsu, -1)
        dba.SqlCommandParametersAdd("MOSHIDENO", OleDbType.VarWChar, model.moshideno, -1)
        dba.SqlCommandParametersAdd("HOJINNO", OleDbType.VarWChar, model.hojinno, -1)
        dba.SqlCommandParametersAdd("MOSHIDEKIND", OleDbType.VarWChar, model.moshidekind, -1)

        ' The number of matched rows is not checked.
        dba.SqlCommandExecuteNonQuery(True)
        ' The count is 1 even when the key matched no row.
        count = count + 1

        Return count
    End Function
#End Region

#Region "T7 0-2.申出書成分情報登録"
    ''' <summary>
    ''' Inserts each component model through the single-record overload and returns the sum of the
    ''' counts. An empty list gives 0.
    ''' </summary>
    Public Function InsMoshidesyoSei(ByVal modelList As List(Of FM9Model)) As Integer
        Dim count As Integer
        For Each model As FM9Model In modelList
            ' Each call builds its own SQL and command.
            count = count + InsMoshidesyoSei(model)
        Next
        Return count
    End Function

    ''' <summary>
    ''' Inserts one T7 component row. Registration and update audit values are stamped from the
    ''' session and dba.GetDate. The result is 1 once the insert returns.
    ''' </summary>
    Public Function InsMoshidesyoSei(ByVal model As FM9Model) As Integer
        Dim sql As New StringBuilder
        Dim count As Integer

        ' Columns and placeholders are listed in the same order, so values land in the right
        ' columns.
        sql.Append("insert into ")
        sql.Append("  T7_MOSHIDESEIBUN ")
        sql.Append("( ")
        sql.Append("  [NENGETSU]")
        sql.Append(", [MOSHIDENO]")
        sql.Append(", [HOJINNO]")
        sql.Append(", [MOSHIDEKIND]")
        ' RNBN, together with the four header columns, identifies the component line.
        sql.Append(", [RNBN]")
        sql.Append(", [KASHINNO]")
        sql.Append(", [KASHINNAME]")
        sql.Append(", [MINCONTENT]")
        sql.Append(", [MAXCONTENT]")
        sql.Append(", [TOROKUID]")
        sql.Append(", [TOROKUDATE]")
        sql.Append(", [TOROKUPCID]")
        sql.Append(", [TOROKUPGID]")
        sql.Append(", [UPDID]")
        sql.Append(", [UPDDATE]")
        sql.Append(", [UPDPCID]")
        sql.Append(", [UPDPGID]")
        sql.Append(") ")
        sql.Append("values ")
        sql.Append("( ")
        sql.Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MOSHIDENO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MOSHIDEKIND"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("RNBN"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KASHINNO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KASHINNAME"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MINCONTENT"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MAXCONTENT"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUDATE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUPCID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUPGID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDDATE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDPCID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDPGID"))
        sql.Append(")")

        ' Parameters below follow the placeholder order.
        dba.SqlCommandNew(sql.ToString)

        dba.SqlCommandParametersAdd("NENGETSU", OleDbType.VarWChar, model.Nengetsu, -1)
        dba.SqlCommandParametersAdd("MOSHIDENO", OleDbType.VarWChar, model.MoshideNo, -1)
        dba.SqlCommandParametersAdd("HOJINNO", OleDbType.VarWChar, model.HojinNo, -1)
        dba.SqlCommandParametersAdd("MOSHIDEKIND", OleDbType.VarWChar, model.Moshidekind, -1)
        ' The sequence number is bound as Decimal.
        dba.SqlCommandParametersAdd("RNBN", OleDbType.Decimal, model.Rnbn, -1)
        dba.SqlCommandParametersAdd("KASHINNO", OleDbType.VarWChar, model.Kashinno, -1)
        ' The component name is bound as long text, so names longer than a short text column are
        ' allowed.
        dba.SqlCommandParametersAdd("KASHINNAME", OleDbType.LongVarWChar, model.Kashinname, -1)
        dba.SqlCommandParametersAdd("MINCONTENT", OleDbType.Decimal, model.Mincontent, -1)
        dba.SqlCommandParametersAdd("MAXCONTENT", OleDbType.Decimal, model.Maxcontent, -1)
        dba.SqlCommandParametersAdd("TOROKUID", OleDbType.VarWChar, AppStorage.tantocode, -1)
        dba.SqlCommandParametersAdd("TOROKUDATE", OleDbType.DBTimeStamp, dba.GetDate, -1)
        dba.SqlCommandParametersAdd("TOROKUPCID", OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd("TOROKUPGID", OleDbType.VarWChar, AppStorage.pgid, -1)
        dba.SqlCommandParametersAdd("UPDID", OleDbType.VarWChar, AppStorage.tantocode, -1)
        dba.SqlCommandParametersAdd("UPDDATE", OleDbType.DBTimeStamp, dba.GetDate, -1)
        dba.SqlCommandParametersAdd("UPDPCID", OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd("UPDPGID", OleDbType.VarWChar, AppStorage.pgid, -1)

        ' Any database error propagates to the caller.
        dba.SqlCommandExecuteNonQuery(True)
        count = count + 1

        Return count
    End Function
#End Region

#Region "T7 0-2.申出書成分情報更新(メイン更新)"
    ''' <summary>
    ''' Updates the component number, name and content range of one T7 line. The line is found by
    ''' the four header columns plus RNBN. The result is 1 once the update call returns, even if no
    ''' row matched.
    ''' </summary>
    Public Function UpdMoshidesyoSei(ByVal model As FM9Model) As Integer
        Dim sql As New StringBuilder
        Dim count As Integer
        sql.Append("UPDATE ")
        sql.Append("  T7_MOSHIDESEIBUN ")
        sql.Append(" SET ")
        ' SET terms come first, then the key in the WHERE clause, and parameters are bound in that
        ' same order.
        sql.Append("  [KASHINNO] = ").Append(dba.GetParametersSqlItem("KASHINNO"))
        sql.Append(", [KASHINNAME] = ").Append(dba.GetParametersSqlItem("KASHINNAME"))
        sql.Append(", [MINCONTENT] = ").Append(dba.GetParametersSqlItem("MINCONTENT"))
        sql.Append(", [MAXCONTENT] = ").Append(dba.GetParametersSqlItem("MAXCONTENT"))
        sql.Append(", [UPDID] = ").Append(dba.GetParametersSqlItem("UPDID"))
        sql.Append(", [UPDDATE] = ").Append(dba.GetParametersSqlItem("UPDDATE"))
        sql.Append(", [UPDPCID] = ").Append(dba.GetParametersSqlItem("UPDPCID"))
        sql.Append(", [UPDPGID]  =  ").Append(dba.GetParametersSqlItem("UPDPGID"))

        sql.Append("  WHERE ")
        ' The five-part key matches GetT7Mos, which can check beforehand whether the line exists.
        sql.Append(" [NENGETSU] = ").Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(" AND")
        sql.Append(" [MOSHIDENO] = ").Append(dba.GetParametersSqlItem("MOSHIDENO"))
        sql.Append(" AND")
        sql.Append(" [HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(" AND")
        sql.Append(" [MOSHIDEKIND] = ").Append(dba.GetParametersSqlItem("MOSHIDEKIND"))
        sql.Append(" AND")
        sql.Append(" [RNBN] = ").Append(dba.GetParametersSqlItem("RNBN"))

        ' Command created before any parameter is bound.
        dba.SqlCommandNew(sql.ToString)

        ' Content bounds are bound as Decimal values.
        dba.SqlCommandParametersAdd("KASHINNO", OleDbType.VarWChar, model.Kashinno, -1)
        dba.SqlCommandParametersAdd("KASHINNAME", OleDbType.LongVarWChar, model.Kashinname, -1)
        dba.SqlCommandParametersAdd("MINCONTENT", OleDbType.Decimal, model.Mincontent, -1)
        dba.SqlCommandParametersAdd("MAXCONTENT", OleDbType.Decimal, model.Maxcontent, -1)
        dba.SqlCommandParametersAdd("UPDID", OleDbType.VarWChar, AppStorage.tantocode, -1)
        dba.SqlCommandParametersAdd("UPDDATE", OleDbType.DBTimeStamp, dba.GetDate, -1)
        dba.SqlCommandParametersAdd("UPDPCID", OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd("UPDPGID", OleDbType.VarWChar, AppStorage.pgid, -1)

        ' Key parameters come after the SET parameters, mirroring the text.
        dba.SqlCommandParametersAdd("NENGETSU", OleDbType.VarWChar, model.Nengetsu, -1)
        dba.SqlCommandParametersAdd("MOSHIDENO", OleDbType.VarWChar, model.MoshideNo, -1)
        dba.SqlCommandParametersAdd("HOJINNO", OleDbType.VarWChar, model.HojinNo, -1)
        dba.SqlCommandParametersAdd("MOSHIDEKIND", OleDbType.VarWChar, model.Moshidekind, -1)
        dba.SqlCommandParametersAdd("RNBN", OleDbType.Decimal, model.Rnbn, -1)

        ' The affected-row count is not read.
        dba.SqlCommandExecuteNonQuery(True)
        count = count + 1

        Return count
    End Function
#End Region

#Region "T8 0-2.申出書用途情報登録"
    ''' <summary>
    ''' Inserts each use model in turn through the single-record overload, and returns the total. An
    ''' empty list returns 0.
    ''' </summary>
    Public Function InsMoshidesyoYoto(ByVal modelList As List(Of FM10Model)) As Integer
        Dim count As Integer
        For Each model As FM10Model In modelList
            ' Each call builds a fresh command.
            count = count + InsMoshidesyoYoto(model)
        Next
        Return count
    End Function

    ''' <summary>
    ''' Inserts one T8 use row with its OLDFLG as given by the model. Audit columns are stamped from
    ''' the session. The result is 1 once the insert returns.
    ''' </summary>
    Public Function InsMoshidesyoYoto(ByVal model As FM10Model) As Integer
        Dim sql As New StringBuilder
        Dim count As Integer

        ' The column order must match the placeholder order below.
        sql.Append("insert into ")
        sql.Append("  T8_MOSHIDEYOTO ")
        sql.Append("( ")
        sql.Append("  [NENGETSU]")
        sql.Append(", [MOSHIDENO]")
        sql.Append(", [HOJINNO]")
        sql.Append(", [MOSHIDEKIND]")
        sql.Append(", [RNBN]")
        sql.Append(", [YOTOCODE]")
        ' OLDFLG separates two sets of use rows for the same header. GetMoshideYotoData reads one
        ' set at a time, '1' or '0'.
        sql.Append(", [OLDFLG]")
        sql.Append(", [TOROKUID]")
        sql.Append(", [TOROKUDATE]")
        sql.Append(", [TOROKUPCID]")
        sql.Append(", [TOROKUPGID]")
        sql.Append(", [UPDID]")
        sql.Append(", [UPDDATE]")
        sql.Append(", [UPDPCID]")
        sql.Append(", [UPDPGID]")
        sql.Append(") ")
        sql.Append("values ")
        sql.Append("( ")
        sql.Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MOSHIDENO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MOSHIDEKIND"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("RNBN"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("YOTOCODE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("OLDFLG"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUDATE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUPCID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUPGID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDDATE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDPCID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDPGID"))
        sql.Append(")")

        ' The command is created before parameters are added.
        dba.SqlCommandNew(sql.ToString)

        dba.SqlCommandParametersAdd("NENGETSU", OleDbType.VarWChar, model.Nengetsu, -1)
        dba.SqlCommandParametersAdd("MOSHIDENO", OleDbType.VarWChar, model.Moshideno, -1)
        dba.SqlCommandParametersAdd("HOJINNO", OleDbType.VarWChar, model.Hojinno, -1)
        dba.SqlCommandParametersAdd("MOSHIDEKIND", OleDbType.VarWChar, model.Moshidekind, -1)
        dba.SqlCommandParametersAdd("RNBN", OleDbType.Decimal, model.Rnbn, -1)
        dba.SqlCommandParametersAdd("YOTOCODE", OleDbType.VarWChar, model.Yotocode, -1)
        ' OLDFLG is taken as given by the model, not fixed here.
        dba.SqlCommandParametersAdd("OLDFLG", OleDbType.VarWChar, model.Oldflg, -1)
        dba.SqlCommandParametersAdd("TOROKUID", OleDbType.VarWChar, AppStorage.tantocode, -1)
        dba.SqlCommandParametersAdd("TOROKUDATE", OleDbType.DBTimeStamp, dba.GetDate, -1)
        dba.SqlCommandParametersAdd("TOROKUPCID", OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd("TOROKUPGID", OleDbType.VarWChar, AppStorage.pgid, -1)
        dba.SqlCommandParametersAdd("UPDID", OleDbType.VarWChar, AppStorage.tantocode, -1)
        dba.SqlCommandParametersAdd("UPDDATE", OleDbType.DBTimeStamp, dba.GetDate, -1)
        dba.SqlCommandParametersAdd("UPDPCID", OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd("UPDPGID", OleDbType.VarWChar, AppStorage.pgid, -1)

        ' Any error propagates to the caller.
        dba.SqlCommandExecuteNonQuery(True)
        count = count + 1

        Return count
    End Function
#End Region

#Region "T8 0-2.申出書用途情報更新(メイン更新)"
    ''' <summary>
    ''' Changes only the use code and update audit values of one T8 row. The row is found by the
    ''' header key, RNBN and OLDFLG. OLDFLG is part of the key and is never changed here. The result
    ''' is 1 once the update returns.
    ''' </summary>
    Public Function UpdMoshidesyoYoto(ByVal model As FM10Model) As Integer
        Dim sql As New StringBuilder
        Dim count As Integer

        sql.Append("UPDATE ")
        sql.Append("  T8_MOSHIDEYOTO ")
        sql.Append(" SET ")
        ' Only YOTOCODE is changed, besides the audit columns.
        sql.Append("  [YOTOCODE] = ").Append(dba.GetParametersSqlItem("YOTOCODE"))
        sql.Append(", [UPDID] = ").Append(dba.GetParametersSqlItem("UPDID"))
        sql.Append(", [UPDDATE] = ").Append(dba.GetParametersSqlItem("UPDDATE"))
        sql.Append(", [UPDPCID] = ").Append(dba.GetParametersSqlItem("UPDPCID"))
        sql.Append(", [UPDPGID] = ").Append(dba.GetParametersSqlItem("UPDPGID"))

        sql.Append("  WHERE ")
        sql.Append(" [NENGETSU] = ").Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(" AND")
        sql.Append(" [MOSHIDENO] = ").Append(dba.GetParametersSqlItem("MOSHIDENO"))
        sql.Append(" AND")
        sql.Append(" [HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(" AND")
        sql.Append(" [MOSHIDEKIND] = ").Append(dba.GetParametersSqlItem("MOSHIDEKIND"))
        sql.Append(" AND")
        sql.Append(" [RNBN] = ").Append(dba.GetParametersSqlItem("RNBN"))
        sql.Append(" AND")
        ' Including OLDFLG limits the update to one of the two sets kept for the same header and
        ' sequence number.
        sql.Append(" [OLDFLG] = ").Append(dba.GetParametersSqlItem("OLDFLG"))

        ' Command created before parameters are bound.
        dba.SqlCommandNew(sql.ToString)

        ' SET value first, then the audit values, then the key, matching the placeholder order.
        dba.SqlCommandParametersAdd("YOTOCODE", OleDbType.VarWChar, model.Yotocode, -1)
        dba.SqlCommandParametersAdd("UPDID", OleDbType.VarWChar, AppStorage.tantocode, -1)
        dba.SqlCommandParametersAdd("UPDDATE", OleDbType.DBTimeStamp, dba.GetDate, -1)
        dba.SqlCommandParametersAdd("UPDPCID", OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd("UPDPGID", OleDbType.VarWChar, AppStorage.pgid, -1)

        dba.SqlCommandParametersAdd("NENGETSU", OleDbType.VarWChar, model.Nengetsu, -1)
        dba.SqlCommandParametersAdd("MOSHIDENO", OleDbType.VarWChar, model.Moshideno, -1)
        dba.SqlCommandParametersAdd("HOJINNO", OleDbType.VarWChar, model.Hojinno, -1)
        dba.SqlCommandParametersAdd("MOSHIDEKIND", OleDbType.VarWChar, model.Moshidekind, -1)
        dba.SqlCommandParametersAdd("RNBN", OleDbType.Decimal, model.Rnbn, -1)
        ' OLDFLG is bound last, in line with its placeholder at the end of the WHERE clause.
        dba.SqlCommandParametersAdd("OLDFLG", OleDbType.VarWChar, model.Oldflg, -1)

        ' The number of matched rows is not checked.
        dba.SqlCommandExecuteNonQuery(True)
        count = count + 1

        Return count
    End Function
#End Region

#Region "申出書編集情報取得"
    ''' <summary>
    ''' Reads the logged-in user's contact details together with the company name, for the company
    ''' given in model.KaiCode. These are the values the new-submission form can prefill.
    ''' </summary>
    Public Function GetTantoData(model As MoshidesyoModel) As DataTable
        Dim sql As New StringBuilder
        Dim dt As DataTable

        ' Output columns keep their source names, so callers read them as HOJINNAME, SHIMEI, BUSHO
        ' and so on.
        sql.Append("SELECT ")
        sql.Append(" [M1].[HOJINNO] AS [HOJINNO] ")
        sql.Append(" , [M1].[HOJINNAME] AS [HOJINNAME] ")
        sql.Append(" , [M2].[TANTOCODE] AS [TANTOCODE] ")
        sql.Append(" , [M2].[SHIMEI] AS [SHIMEI] ")
        sql.Append(" , [M2].[BUSHO] AS [BUSHO] ")
        sql.Append(" , [M2].[MAIL] AS [MAIL] ")
        sql.Append(" , [M2].[TEL] AS [TEL] ")
        sql.Append(" , [M2].[FAXNO] AS [FAXNO] ")
        sql.Append(" FROM ")
        ' Jet SQL needs the parentheses when more than one join appears in FROM; the first join
        ' has to be grouped before the second is applied.
        sql.Append(" ( ")
        sql.Append(" M2_TANTO AS [M2] ")
        sql.Append(" LEFT JOIN ")
        sql.Append(" M3_TANTOMOUSHIDE AS [M3] ")
        sql.Append(" ON ")
        ' M3 links each person in M2 to the companies they handle.
        sql.Append(" [M2].[TANTOCODE] = [M3].[TANTOCODE] ")
        sql.Append(" ) ")
        sql.Append(" LEFT JOIN ")
        sql.Append(" M1_MOSHIDESYA AS [M1] ")
        sql.Append(" ON ")
        ' M1 supplies the company name for the linked company.
        sql.Append(" [M3].[HOJINNO] = [M1].[HOJINNO] ")
        sql.Append(" WHERE ")
        ' Requiring non-deleted flags on M1 and M3 also drops rows where either left join found
        ' nothing, because a missing row's flag is Null. Each left join therefore behaves like an
        ' inner join.
        sql.Append(" [M1].[DELFLG] = '").Append(Constants.KBN_07_NOT_DELETE).Append("' ")
        sql.Append(" AND ")
        sql.Append(" [M2].[DELFLG] = '").Append(Constants.KBN_07_NOT_DELETE).Append("' ")
        sql.Append(" AND ")
        sql.Append(" [M3].[DELFLG] = '").Append(Constants.KBN_07_NOT_DELETE).Append("' ")
        sql.Append(" AND ")
        ' The person comes from the session and the company from the model, so only the current
        ' user's own link to that company is returned.
        sql.Append(" [M2].[TANTOCODE] = ").Append(dba.GetParametersSqlItem("TANTOCODE"))
        sql.Append(" AND ")
        sql.Append(" [M1].[HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))

        ' The adapter is created with the finished text before its parameters are added.
        dba.SqlAdapterNew(sql.ToString)

        ' Bound in placeholder order: person first, then company.
        dba.AdpCommandParametersAdd("TANTOCODE", OleDbType.VarWChar, AppStorage.tantocode, -1)
        ' The company code from the model is compared with HOJINNO in M1.
        dba.AdpCommandParametersAdd("HOJINNO", OleDbType.VarWChar, model.KaiCode, -1)

        ' Returns an empty table when the user has no active link to that company.
        dt = dba.SqlAdapterFill(True).Tables(0)

        Return dt
    End Function
#End Region

#Region "申出書編集情報取得(Form1で新規登録ボタンを押す時)"
    ''' <summary>
    ''' 連番を取得
    ''' </summary>
    Public Function GetSerialNo(model As MoshidesyoModel) As DataTable

        ' Works out the next four-digit serial for a new submission number, counted per month, per
        ' user and per company.
        Dim strSql As New StringBuilder
        Dim dtSerialNo As DataTable

        ' Because the query aggregates with no GROUP BY, it always returns exactly one row, even
        ' when nothing matches.
        strSql.Append("SELECT ")
        strSql.Append(" SWITCH ( ")
        ' Characters 5 to 8 of MOSHIDENO hold the serial. With no matching rows, MAX is Null and
        ' the result starts at '0001'.
        strSql.Append(" MAX(Mid([MOSHIDENO], 5, 4)) Is NULL, '0001' ")
        ' Otherwise the highest serial is raised by one and padded to four digits: '0012' gives
        ' 13, then '0013'. After '9999' the result has five digits. The string MAX only agrees
        ' with numeric order because serials are zero-padded to four characters.
        strSql.Append(" , MAX(Mid([MOSHIDENO], 5, 4)) Is Not NULL, FORMAT(MAX(MID([MOSHIDENO], 5,4)) + 1, '0000') ")
        strSql.Append(" ) AS [SERIAL_NO] ")
        strSql.Append(" FROM ")
        strSql.Append(" T1_MOSHIDESYO ")
        strSql.Append(" WHERE ")
        ' GetParametersSql supplies the whole column-to-placeholder term. It is used both as a
        ' WHERE condition and, in the updates, as a SET assignment.
        strSql.Append(dba.GetParametersSql("NENGETSU"))
        strSql.Append(" AND ")
        ' TANTOCODE is part of the scope, so serials are counted separately for each user.
        strSql.Append(dba.GetParametersSql("TANTOCODE"))
        strSql.Append(" AND ")
        strSql.Append(dba.GetParametersSql("HOJINNO"))


        ' Adapter built from the finished text, then parameters are bound in order.
        dba.SqlAdapterNew(strSql.ToString)

        dba.AdpCommandParametersAdd("NENGETSU", OleDbType.VarWChar, model.Nengetsu, -1)
        ' The user comes from the session, not the model.
        dba.AdpCommandParametersAdd("TANTOCODE", OleDbType.VarWChar, AppStorage.tantocode, -1)
        dba.AdpCommandParametersAdd("HOJINNO", OleDbType.VarWChar, model.KaiCode, -1)

        'データアダプター実行
        dtSerialNo = dba.SqlAdapterFill(True).Tables(0)

        'DataTable返却
        Return dtSerialNo

    End Function
#End Region

#Region "申出書編集情報データ取得"
    ''' <summary>
    ''' 申出書編集情報データ取得処理（SELECT）
    ''' </summary>
    Public Function GetMoshideData(model As MoshidesyoModel, Optional ByVal isSelect As Boolean = True, Optional ByVal isOldData As Boolean = False) As DataTable
        ' Loads one submission for the edit screen, or with isSelect False returns only a count of
        ' matching rows in CNT. The count mode skips every deletion-flag check. isOldData switches
        ' the company column from HOJINNO to KAICODE in T1, M1 and T3 alike, so the chosen column
        ' must exist in all three tables.
        Dim sql As New StringBuilder
        Dim dt As DataTable

        ' The chosen name is inserted into the SQL text directly. It is only ever one of these two
        ' fixed strings.
        Dim columnName As String = "HOJINNO"
        If isOldData Then columnName = "KAICODE"

        ' The select list depends on isSelect. Everything from FROM onward is shared by both
        ' modes.
        sql.Append("SELECT")
        If isSelect Then
            sql.Append(" [M1].[HOJINNAME] AS [HOJINNAME]")
            sql.Append(" , [T1].[BUSHO] AS [BUSHO]")
            sql.Append(" , [T1].[SHIMEI] AS [SHIMEI]")
            sql.Append(" , [T1].[MAIL] AS [MAIL]")
            sql.Append(" , [T1].[TEL] AS [TEL]")
            sql.Append(" , [T1].[FAXNO] AS [FAXNO]")
            sql.Append(" , [T1].[MOSHIDENO] AS [MOSHIDENO]")
            sql.Append(" , [T1].[SHANAINAME] AS [SHANAINAME]")
            sql.Append(" , [T1].[MOHOUHOU] AS [MOHOUHOU]")
            ' Several aliases differ from their source column names: SHANAINO, BUSTUNAME,
            ' ZEN_KAIJISSEKI, KAKUNIN. Callers read these names, so they must stay as they are.
            sql.Append(" , [T1].[SYANAINO] AS [SHANAINO]")
            sql.Append(" , [T1].[JIGNAME] AS [JIGNAME]")
            sql.Append(" , [T1].[JIGADDRESS] AS [JIGADDRESS]")
            sql.Append(" , [T1].[BUTSUNAME] AS [BUSTUNAME]")
            sql.Append(" , [T1].[KOUZOFILE] AS [KOUZOFILE]")
            sql.Append(" , [T1].[SEIJYO] AS [SEIJYO]")
            sql.Append(" , [T1].[SOSEI] AS [SOSEI]")
            sql.Append(" , [T1].[MOSRYO] AS [MOSRYO]")
            sql.Append(" , [T1].[NENDO] AS [NENDO]")
            sql.Append(" , [T1].[YOTO] AS [YOTO]")
            sql.Append(" , [T1].[LOCNAME] AS [LOCNAME]")
            ' Nineteen stored structure codes become twenty-four output columns. Codes 2, 4, 5, 10
            ' and 12 are each split into two columns.
            sql.Append(" , [T1].[KOZOCODE1] AS [KOZOCODE_1]")
            ' A two-character code splits across two columns: 'AB' gives 'A' here and 'B' in the
            ' next column. Any other length gives '' here and the whole value in the next.
            sql.Append(" , SWITCH(LEN([T1].[KOZOCODE2]) = '2', MID([T1].[KOZOCODE2], 1,1), LEN([T1].[KOZOCODE2]) <> '2', '') AS [KOZOCODE_2]")
            ' The second half of the split. A Null code makes LEN Null, so neither branch is true
            ' and SWITCH returns Null for both columns.
            sql.Append(" , SWITCH(LEN([T1].[KOZOCODE2]) = '2', MID([T1].[KOZOCODE2], 2,1), LEN([T1].[KOZOCODE2]) <> '2', [T1].[KOZOCODE2]) AS [KOZOCODE_3]")
            sql.Append(" , [T1].[KOZOCODE3] AS [KOZOCODE_4]")
            sql.Append(" , SWITCH(LEN([T1].[KOZOCODE4]) = '2', MID([T1].[KOZOCODE4], 1,1), LEN([T1].[KOZOCODE4]) <> '2', '') AS [KOZOCODE_5]")
            sql.Append(" , SWITCH(LEN([T1].[KOZOCODE4]) = '2', MID([T1].[KOZOCODE4], 2,1), LEN([T1].[KOZOCODE4]) <> '2', [T1].[KOZOCODE4]) AS [KOZOCODE_6]")
            sql.Append(" , SWITCH(LEN([T1].[KOZOCODE5]) = '2', MID([T1].[KOZOCODE5], 1,1), LEN([T1].[KOZOCODE5]) <> '2', '') AS [KOZOCODE_7]")
            sql.Append(" , SWITCH(LEN([T1].[KOZOCODE5]) = '2', MID([T1].[KOZOCODE5], 2,1), LEN([T1].[KOZOCODE5]) <> '2', [T1].[KOZOCODE5]) AS [KOZOCODE_8]")
            sql.Append(" , [T1].[KOZOCODE6] AS [KOZOCODE_9]")
            sql.Append(" , [T1].[KOZOCODE7] AS [KOZOCODE_10]")
            sql.Append(" , [T1].[KOZOCODE8] AS [KOZOCODE_11]")
            sql.Append(" , [T1].[KOZOCODE9] AS [KOZOCODE_12]")
            sql.Append(" , SWITCH(LEN([T1].[KOZOCODE10]) = '2', MID([T1].[KOZOCODE10], 1,1), LEN([T1].[KOZOCODE10]) <> '2', '') AS [KOZOCODE_13]")
            sql.Append(" , SWITCH(LEN([T1].[KOZOCODE10]) = '2', MID([T1].[KOZOCODE10], 2,1), LEN([T1].[KOZOCODE10]) <> '2', [T1].[KOZOCODE10]) AS [KOZOCODE_14]")
            sql.Append(" , [T1].[KOZOCODE11] AS [KOZOCODE_15]")
            sql.Append(" , SWITCH(LEN([T1].[KOZOCODE12]) = '2', MID([T1].[KOZOCODE12], 1,1), LEN([T1].[KOZOCODE12]) <> '2', '') AS [KOZOCODE_16]")
            sql.Append(" , SWITCH(LEN([T1].[KOZOCODE12]) = '2', MID([T1].[KOZOCODE12], 2,1), LEN([T1].[KOZOCODE12]) <> '2', [T1].[KOZOCODE12]) AS [KOZOCODE_17]")
            sql.Append(" , [T1].[KOZOCODE13] AS [KOZOCODE_18]")
            sql.Append(" , [T1].[KOZOCODE14] AS [KOZOCODE_19]")
            sql.Append(" , [T1].[KOZOCODE15] AS [KOZOCODE_20]")
            sql.Append(" , [T1].[KOZOCODE16] AS [KOZOCODE_21]")
            sql.Append(" , [T1].[KOZOCODE17] AS [KOZOCODE_22]")
            sql.Append(" , [T1].[KOZOCODE18] AS [KOZOCODE_23]")
            sql.Append(" , [T1].[KOZOCODE19] AS [KOZOCODE_24]")
            sql.Append(" , [T1].[YOTOCODE1] AS [YOTOCODE_1]")
            ' The second use code is split into YOTOCODE_2 and YOTOCODE_3 by the same
            ' two-character rule.
            sql.Append(" , SWITCH(LEN([T1].[YOTOCODE2]) = '2', MID([T1].[YOTOCODE2],1,1),LEN([T1].[YOTOCODE2]) <> '2','') AS [YOTOCODE_2]")
            sql.Append(" , SWITCH(LEN([T1].[YOTOCODE2]) = '2', MID([T1].[YOTOCODE2],2,1),LEN([T1].[YOTOCODE2]) <> '2',[T1].[YOTOCODE2]) AS [YOTOCODE_3]")
            sql.Append(" , [T1].[URAGAKI] AS [URAGAKI]")
            sql.Append(" , [T1].[SANKO] AS [SANKO]")
            sql.Append(" , [T1].[ZEN_KAJISSEKI] AS [ZEN_KAIJISSEKI]")
            sql.Append(" , [T1].[ZEN_MOHOUHOU] AS [ZEN_MOHOUHOU]")
            sql.Append(" , [T1].[ZEN_UKENO] AS [ZEN_UKENO]")
            sql.Append(" , [T1].[ZEN_KAKUNIN] AS [ZEN_KAKUNIN]")
            sql.Append(" , [T1].[ZEN_JISSEKI] AS [ZEN_JISSEKI]")
            sql.Append(" , [T1].[SOSHINFLG] AS [SOSHINFLG]")
            ' The send-state label is built from the status constants, while SelectMoshideData
            ' writes the same three labels against literal codes.
            sql.Append(" , SWITCH(")
            sql.Append("   [T1].[SOSHINFLG] = '").Append(Constants.KBN_05_UNSENT).Append("', '未送信'")
            sql.Append(" , [T1].[SOSHINFLG] = '").Append(Constants.KBN_05_SENT).Append("', '送信済み'")
            sql.Append(" , [T1].[SOSHINFLG] = '").Append(Constants.KBN_05_MODIFICATION).Append("', '修正依頼'")
            sql.Append(" ) AS [MOU_STATUS] ")
            ' KASRYO is returned under the alias KAKUNIN.
            sql.Append(" , [T1].[KASRYO] AS [KAKUNIN] ")
            sql.Append(" , [T1].[UKENO] AS [UKENO] ")
            sql.Append(" , [T1].[POLYMER] AS [POLYMER] ")
            sql.Append(" , [T1].[PRINCIPAL] AS [PRINCIPAL] ")
            sql.Append(" , [T1].[MATERIAL] AS [MATERIAL] ")
            sql.Append(" , [T1].[PROCESSNO] AS [PROCESSNO] ")
            sql.Append(" , [T1].[ZEN_KANKYO_KAKUNIN] AS [ZEN_KANKYO_KAKUNIN] ")
            sql.Append(" , [T1].[ZEN_KANKYO_JISSEKI] AS [ZEN_KANKYO_JISSEKI] ")
            sql.Append(" , [T1].[MOLFILE] AS [MOLFILE] ")
            sql.Append(" , [T1].[SUBFILE] AS [SUBFILE] ")
            sql.Append(" , [T1].[YOTOPROOF] AS [YOTOPROOF] ")
            sql.Append(" , [T1].[KANKYO_KAKUNIN] AS [KANKYO_KAKUNIN] ")
            sql.Append(" , [T1].[YOTOADD_UKENO] AS [YOTOADD_UKENO] ")
            ' VERSION is read back as stored. The writers in this class store either the model's
            ' value or the fixed value given in UpdMoshidesyo and InsMoshidesyo.
            sql.Append(" , [T1].[VERSION] AS [VERSION]")
        Else
            ' Count mode counts the joined rows, which include any extra rows the T3 join adds.
            sql.Append(" COUNT([T1].[NENGETSU]) AS [CNT] ")
        End If
        sql.Append(" FROM ")
        ' Parenthesized for Jet, because a second join follows.
        sql.Append(" ( ")
        sql.Append(" T1_MOSHIDESYO AS [T1]")
        sql.Append(" LEFT JOIN")
        sql.Append(" M1_MOSHIDESYA AS [M1]")
        sql.Append(" ON")
        ' T1 and M1 are joined on whichever company column was chosen above.
        sql.Append(" [T1].[").Append(columnName).Append("] = [M1].[").Append(columnName).Append("]")
        sql.Append(" ) ")
        '''Ⅰ.2.物質情報蓄積の効率化 20210416 --------------------START
        sql.Append(" LEFT JOIN ")
        ' The same grouped T3 derived table as in the list search, but keyed on the chosen company
        ' column.
        sql.Append(" ( ")
        sql.Append(" SELECT ")
        sql.Append(" [SUB].[MOSHIDENO] AS [MOSHIDENO] ")
        sql.Append(" , [SUB].[").Append(columnName).Append("] AS [").Append(columnName).Append("] ")
        sql.Append(" , [SUB].[NENGETSUDO] AS [NENGETSUDO] ")
        ''正常に作成されない文書があった 20220627 ---------------------------------START
        ''場所変更 20231127Ⅰ.2.(2-13)
        sql.Append(" , MAX([SUB].[SOSHINSU]) AS [SOSHINSU] ")
        ''場所変更 20231127Ⅰ.2.(2-13)
        ''正常に作成されない文書があった 20220627 ---------------------------------END
        sql.Append(" , [SUB].[UKENO] AS [UKENO] ")
        sql.Append(" FROM ")
        sql.Append(" T3_JYURI_INFO AS [SUB] ")
        ' Grouping includes UKENO, so one T1 row can match several grouped T3 rows.
        sql.Append(" GROUP BY ")
        sql.Append(" [MOSHIDENO] ")
        ' The grouping column follows the isOldData choice so that the join below can use it.
        sql.Append(" , [").Append(columnName).Append("] ")
        sql.Append(" , [NENGETSUDO] ")
        sql.Append(" , [UKENO] ")
        sql.Append(" ) AS [T3] ")
        sql.Append(" ON ")
        sql.Append(" [T1].[MOSHIDENO] = [T3].[MOSHIDENO] ")
        sql.Append(" AND ")
        ' The join uses the same switched column name on both sides.
        sql.Append(" [T1].[").Append(columnName).Append("] = [T3].[").Append(columnName).Append("] ")
        sql.Append(" AND ")
        sql.Append(" [T1].[NENGETSU] = [T3].[NENGETSUDO] ")
        '''Ⅰ.2.物質情報蓄積の効率化 20210416 --------------------END
        sql.Append(" WHERE")
        ' Deletion flags are only checked when loading data, so the count includes logically
        ' deleted T1 rows and ignores M1's flag.
        If isSelect Then
            sql.Append(" [T1].[DELFLG] = '").Append(Constants.KBN_07_NOT_DELETE).Append("'")
            sql.Append(" AND")
        End If
        ' Key placeholders appear in the order MOSHIDENO, company, NENGETSU, and the parameters
        ' below are added in that order.
        sql.Append(" [T1].[MOSHIDENO] = ").Append(dba.GetParametersSqlItem("MOSHIDENO"))
        sql.Append(" AND")
        ' The placeholder is named HOJINNO even when the column is KAICODE; its value is
        ' model.KaiCode in both cases.
        sql.Append(" [T1].[").Append(columnName).Append("] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(" AND")
        sql.Append(" [T1].[NENGETSU] = ").Append(dba.GetParametersSqlItem("NENGETSU"))
        If isSelect Then
            sql.Append(" AND")
            ' Requiring a non-deleted M1 row also drops T1 rows that have no company match.
            sql.Append(" [M1].[DELFLG] = '").Append(Constants.KBN_07_NOT_DELETE).Append("'")
        End If

        ' The adapter is created with the finished text before its parameters are bound.
        dba.SqlAdapterNew(sql.ToString)

        dba.AdpCommandParametersAdd("MOSHIDENO", OleDbType.VarWChar, model.MoshideNo, -1)
        dba.AdpCommandParametersAdd("HOJINNO", OleDbType.VarWChar, model.KaiCode, -1)
        dba.AdpCommandParametersAdd("NENGETSU", OleDbType.VarWChar, model.Nengetsu, -1)

        dt = dba.SqlAdapterFill(True).Tables(0)

        Return dt
    End Function
#End Region

#Region "申出書貯蔵データ更新"
    ''' <summary>
    ''' Saves the edit screen's values into the T1 row found by NENGETSU, HOJINNO and MOSHIDENO;
    ''' MOSHIDEKIND is written, not matched. It returns whatever SqlCommandExecuteNonQuery returns.
    ''' Person and contact columns are not touched. UKENO is only written for the supervisor
    ''' authority.
    ''' </summary>
    Public Function UpdMoshidesyo(model As MoshidesyoModel,
                                  Optional ByVal isFile As Boolean = False) As Integer
        Dim sql As New StringBuilder

        ' Each SET term comes from GetParametersSql, and the parameters below are added in the
        ' same order as the terms.
        sql.Append("UPDATE ")
        sql.Append("T1_MOSHIDESYO ")
        sql.Append("SET ")
        sql.Append(dba.GetParametersSql("SYANAINO"))
        sql.Append(" , ").Append(dba.GetParametersSql("MOHOUHOU"))
        sql.Append(" , ").Append(dba.GetParametersSql("SHANAINAME"))
        sql.Append(" , ").Append(dba.GetParametersSql("JIGNAME"))
        sql.Append(" , ").Append(dba.GetParametersSql("JIGADDRESS"))
        sql.Append(" , ").Append(dba.GetParametersSql("BUTSUNAME"))
        sql.Append(" , ").Append(dba.GetParametersSql("KOUZOFILE"))
        sql.Append(" , ").Append(dba.GetParametersSql("URAGAKI"))
        sql.Append(" , ").Append(dba.GetParametersSql("SEIJYO"))
        sql.Append(" , ").Append(dba.GetParametersSql("SOSEI"))
        sql.Append(" , ").Append(dba.GetParametersSql("MOSRYO"))
        sql.Append(" , ").Append(dba.GetParametersSql("NENDO"))
        sql.Append(" , ").Append(dba.GetParametersSql("LOCNAME"))
        sql.Append(" , ").Append(dba.GetParametersSql("SANKO"))
        sql.Append(" , ").Append(dba.GetParametersSql("ZEN_MOHOUHOU"))
        sql.Append(" , ").Append(dba.GetParametersSql("ZEN_UKENO"))
        sql.Append(" , ").Append(dba.GetParametersSql("ZEN_KAKUNIN"))
        sql.Append(" , ").Append(dba.GetParametersSql("ZEN_JISSEKI"))
        sql.Append(" , ").Append(dba.GetParametersSql("ZEN_KAJISSEKI"))
        ' The state flag comes from the model, so the caller decides between temporary save and
        ' registration.
        sql.Append(" , ").Append(dba.GetParametersSql("JOTAIFLG"))

        ' Update audit columns are refreshed, while the registration audit columns keep their
        ' values.
        sql.Append(" , ").Append(dba.GetParametersSql("UPDID"))
        sql.Append(" , ").Append(dba.GetParametersSql("UPDDATE"))
        sql.Append(" , ").Append(dba.GetParametersSql("UPDPCID"))
        sql.Append(" , ").Append(dba.GetParametersSql("UPDPGID"))
        ' Only a supervisor session can change the receipt number. For other users the column
        ' keeps its stored value.
        If AppStorage.kengen = Constants.KBN_01_SUPERVISOR Then
            ' Its placeholder sits after UPDPGID. The parameter is added under the same test at
            ' the same position, so binding stays aligned.
            sql.Append(" , ").Append(dba.GetParametersSql("UKENO"))
        End If

        sql.Append(" , ").Append(dba.GetParametersSql("ZEN_KANKYO_KAKUNIN"))
        sql.Append(" , ").Append(dba.GetParametersSql("ZEN_KANKYO_JISSEKI"))
        sql.Append(" , ").Append(dba.GetParametersSql("MOLFILE"))
        ' MOSHIDEKIND is overwritten from the model, since it is not part of this WHERE clause.
        sql.Append(" , ").Append(dba.GetParametersSql("MOSHIDEKIND"))
        sql.Append(" , ").Append(dba.GetParametersSql("POLYMER"))
        sql.Append(" , ").Append(dba.GetParametersSql("PRINCIPAL"))
        sql.Append(" , ").Append(dba.GetParametersSql("MATERIAL"))
        sql.Append(" , ").Append(dba.GetParametersSql("PROCESSNO"))
        sql.Append(" , ").Append(dba.GetParametersSql("VERSION"))
        sql.Append(" , ").Append(dba.GetParametersSql("SUBFILE"))
        sql.Append(" , ").Append(dba.GetParametersSql("YOTOPROOF"))
        sql.Append(" , ").Append(dba.GetParametersSql("YOTOADD_UKENO"))

        ' The row is located by three columns, one fewer than in FM6UpdMoshidesyo.
        sql.Append("WHERE ")
        sql.Append(dba.GetParametersSql("NENGETSU"))
        sql.Append("AND ")
        sql.Append(dba.GetParametersSql("HOJINNO"))
        sql.Append("AND ")
        sql.Append(dba.GetParametersSql("MOSHIDENO"))

        ' Command created before parameters are bound.
        dba.SqlCommandNew(sql.ToString)

        dba.SqlCommandParametersAdd("SYANAINO", OleDbType.VarWChar, model.ShanaiNo, -1)
        dba.SqlCommandParametersAdd("MOHOUHOU", OleDbType.VarWChar, model.Mohouhou, -1)
        dba.SqlCommandParametersAdd("SHANAINAME", OleDbType.VarWChar, model.ShanaiName, -1)
        dba.SqlCommandParametersAdd("JIGNAME", OleDbType.VarWChar, model.JigName, -1)
        dba.SqlCommandParametersAdd("JIGADDRESS", OleDbType.VarWChar, model.JigAddress, -1)
        dba.SqlCommandParametersAdd("BUTSUNAME", OleDbType.LongVarWChar, model.ButsuName, -1)
        ' Both file columns are bound as binary from the model's file properties.
        dba.SqlCommandParametersAdd("KOUZOFILE", OleDbType.LongVarBinary, model.KozoFile, -1)
        dba.SqlCommandParametersAdd("URAGAKI", OleDbType.LongVarBinary, model.UragakiFile, -1)
        dba.SqlCommandParametersAdd("SEIJYO", OleDbType.LongVarWChar, model.Seijyo, -1)
        dba.SqlCommandParametersAdd("SOSEI", OleDbType.VarWChar, model.Sosei, -1)
        dba.SqlCommandParametersAdd("MOSRYO", OleDbType.Decimal, model.Mosryo, -1)
        dba.SqlCommandParametersAdd("NENDO", OleDbType.VarWChar, model.Nendo, -1)
        dba.SqlCommandParametersAdd("LOCNAME", OleDbType.VarWChar, model.LocName, -1)
        dba.SqlCommandParametersAdd("SANKO", OleDbType.LongVarWChar, model.Sanko, -1)
        dba.SqlCommandParametersAdd("ZEN_MOHOUHOU", OleDbType.VarWChar, model.ZenMohouhou, -1)
        dba.SqlCommandParametersAdd("ZEN_UKENO", OleDbType.VarWChar, model.ZenUkeNo, -1)
        dba.SqlCommandParametersAdd("ZEN_KAKUNIN", OleDbType.Decimal, model.ZenKakunin, -1)
        dba.SqlCommandParametersAdd("ZEN_JISSEKI", OleDbType.Decimal, model.ZenJisseki, -1)
        dba.SqlCommandParametersAdd("ZEN_KAJISSEKI", OleDbType.VarWChar, model.ZenKajisseki, -1)
        dba.SqlCommandParametersAdd("JOTAIFLG", OleDbType.VarWChar, model.JotaiFlg, -1)
        dba.SqlCommandParametersAdd("UPDID", OleDbType.VarWChar, AppStorage.tantocode, -1)
        ' A fresh timestamp from dba.GetDate.
        dba.SqlCommandParametersAdd("UPDDATE", OleDbType.DBTimeStamp, dba.GetDate(), -1)
        dba.SqlCommandParametersAdd("UPDPCID", OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd("UPDPGID", OleDbType.VarWChar, AppStorage.pgid, -1)
        ' The same authority test as for the SQL text, which keeps the parameter count equal to
        ' the placeholder count.
        If AppStorage.kengen = Constants.KBN_01_SUPERVISOR Then
            dba.SqlCommandParametersAdd("UKENO", OleDbType.VarWChar, model.UkeNo, -1)
        End If
        dba.SqlCommandParametersAdd("ZEN_KANKYO_KAKUNIN", OleDbType.Decimal, model.ZenKankyoKakunin, -1)
        dba.SqlCommandParametersAdd("ZEN_KANKYO_JISSEKI", OleDbType.Decimal, model.ZenKankyoJisseki, -1)

        ' An empty MolFile string stores Null. Any other value, including Nothing, stores the
        ' bytes in MolFileBynary, because String.Empty.Equals(Nothing) is False.
        If String.Empty.Equals(model.MolFile) Then
            dba.SqlCommandParametersAdd("MOLFILE", OleDbType.LongVarBinary, DBNull.Value, -1)
        Else
            dba.SqlCommandParametersAdd("MOLFILE", OleDbType.LongVarBinary, model.MolFileBynary, -1)
        End If

        dba.SqlCommandParametersAdd("MOSHIDEKIND", OleDbType.VarWChar, model.MoshideKind, -1)
        dba.SqlCommandParametersAdd("POLYMER", OleDbType.VarWChar, model.Polymer, -1)
        dba.SqlCommandParametersAdd("PRINCIPAL", OleDbType.VarWChar, model.Principal, -1)
        dba.SqlCommandParametersAdd("MATERIAL", OleDbType.VarWChar, model.Material, -1)
        dba.SqlCommandParametersAdd("PROCESSNO", OleDbType.VarWChar, model.ProcessNo, -1)
        ' VERSION is always written as this fixed literal, whatever the model holds.
        dba.SqlCommandParametersAdd("VERSION", OleDbType.VarWChar, "7.02.00", -1)
        dba.SqlCommandParametersAdd("SUBFILE", OleDbType.LongVarBinary, model.SubFileBynary, -1)
        dba.SqlCommandParametersAdd("YOTOPROOF", OleDbType.LongVarBinary, model.YotoProofBynary, -1)
        dba.SqlCommandParametersAdd("YOTOADD_UKENO", OleDbType.VarWChar, model.YotoAddUkeNo, -1)

        ''キー項目
        dba.SqlCommandParametersAdd("NENGETSU", OleDbType.VarWChar, model.Nengetsu, -1)
        dba.SqlCommandParametersAdd("HOJINNO", OleDbType.VarWChar, model.KaiCode, -1)
        dba.SqlCommandParametersAdd("MOSHIDENO", OleDbType.VarWChar, model.MoshideNo, -1)

        ' Returns the result of the execute call directly, unlike the FM6 update, which returns a
        ' fixed 1.
        Return dba.SqlCommandExecuteNonQuery(True)
    End Function
#End Region

#Region "申出書貯蔵データ登録"
    ''' <summary>
    ''' insert処理
    ''' </summary>
    Public Sub InsMoshidesyo(model As MoshidesyoModel, Optional ByVal isMg017 As Boolean = False)
        ' Inserts a new T1 row from the edit screen. The state flag comes from the model, while
        ' the send, error and deletion flags start as unsent, no error and not deleted. KASRYO and
        ' KANKYO_KAKUNIN start as Null. Nothing is returned, so callers cannot learn the
        ' affected-row count.
        Dim sql As New StringBuilder

        ' Column and placeholder lists run in the same order. This is the only insert here that
        ' writes KANKYO_KAKUNIN.
        sql.Append("insert into ")
        sql.Append("  T1_MOSHIDESYO ")
        sql.Append("( ")
        sql.Append("  [NENGETSU]")
        sql.Append(", [MOSHIDENO]")
        sql.Append(", [TANTOCODE]")
        sql.Append(", [SYANAINO]")
        sql.Append(", [MOHOUHOU]")
        sql.Append(", [BUSHO]")
        sql.Append(", [SHIMEI]")
        sql.Append(", [MAIL]")
        sql.Append(", [TEL]")
        sql.Append(", [FAXNO]")
        sql.Append(", [SHANAINAME]")
        sql.Append(", [JIGNAME]")
        sql.Append(", [JIGADDRESS]")
        sql.Append(", [BUTSUNAME]")
        sql.Append(", [SEIJYO]")
        sql.Append(", [MOSRYO]")
        sql.Append(", [NENDO]")
        sql.Append(", [YOTO]")
        sql.Append(", [LOCNAME]")
        sql.Append(", [SANKO]")
        sql.Append(", [ZEN_MOHOUHOU]")
        sql.Append(", [ZEN_UKENO]")
        sql.Append(", [ZEN_KAKUNIN]")
        sql.Append(", [ZEN_JISSEKI]")
        sql.Append(", [ZEN_KAJISSEKI]")
        sql.Append(", [KASRYO]")
        sql.Append(", [JOTAIFLG]")
        sql.Append(", [SOSHINFLG]")
        sql.Append(", [ERRFLG]")
        sql.Append(", [URAGAKI]")
        sql.Append(", [DELFLG]")
        sql.Append(", [TOROKUID]")
        sql.Append(", [TOROKUDATE]")
        sql.Append(", [TOROKUPCID]")
        sql.Append(", [TOROKUPGID]")
        sql.Append(", [UPDID]")
        sql.Append(", [UPDDATE]")
        sql.Append(", [UPDPCID]")
        sql.Append(", [UPDPGID]")
        sql.Append(", [HOJINNO]")
        sql.Append(", [UKENO]")
        sql.Append(", [ZEN_KANKYO_KAKUNIN]")
        sql.Append(", [ZEN_KANKYO_JISSEKI]")
        sql.Append(", [MOLFILE]")
        sql.Append(", [MOSHIDEKIND]")
        sql.Append(", [POLYMER]")
        sql.Append(", [PRINCIPAL]")
        sql.Append(", [MATERIAL]")
        sql.Append(", [PROCESSNO]")
        sql.Append(", [VERSION]")
        sql.Append(", [SUBFILE]")
        sql.Append(", [YOTOPROOF]")
        sql.Append(", [KANKYO_KAKUNIN]")
        sql.Append(", [YOTOADD_UKENO]")
        sql.Append(") ")
        sql.Append("values ")
        sql.Append("( ")
        sql.Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MOSHIDENO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TANTOCODE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("SYANAINO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MOHOUHOU"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("BUSHO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("SHIMEI"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MAIL"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TEL"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("FAXNO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("SHANAINAME"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("JIGNAME"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("JIGADDRESS"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("BUTSUNAME"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("SEIJYO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MOSRYO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("NENDO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("YOTO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("LOCNAME"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("SANKO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("ZEN_MOHOUHOU"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("ZEN_UKENO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("ZEN_KAKUNIN"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("ZEN_JISSEKI"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("ZEN_KAJISSEKI"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KASRYO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("JOTAIFLG"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("SOSHINFLG"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("ERRFLG"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("URAGAKI"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("DELFLG"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUDATE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUPCID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUPGID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDDATE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDPCID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDPGID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UKENO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("ZEN_KANKYO_KAKUNIN"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("ZEN_KANKYO_JISSEKI"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MOLFILE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MOSHIDEKIND"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("POLYMER"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("PRINCIPAL"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MATERIAL"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("PROCESSNO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("VERSION"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("SUBFILE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("YOTOPROOF"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KANKYO_KAKUNIN"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("YOTOADD_UKENO"))
        sql.Append(")")

        ' Command created before parameters are bound.
        dba.SqlCommandNew(sql.ToString)

        dba.SqlCommandParametersAdd("NENGETSU", OleDbType.VarWChar, model.Nengetsu, -1)
        dba.SqlCommandParametersAdd("MOSHIDENO", OleDbType.VarWChar, model.MoshideNo, -1)
        ' With isMg017 the person code is taken from the model; otherwise the logged-in user
        ' becomes the person in charge.
        If isMg017 Then
            dba.SqlCommandParametersAdd("TANTOCODE", OleDbType.VarWChar, model.TantoCode, -1)
        Else
            dba.SqlCommandParametersAdd("TANTOCODE", OleDbType.VarWChar, AppStorage.tantocode, -1)
        End If

        dba.SqlCommandParametersAdd("SYANAINO", OleDbType.VarWChar, model.ShanaiNo, -1)
        dba.SqlCommandParametersAdd("MOHOUHOU", OleDbType.VarWChar, model.Mohouhou, -1)
        dba.SqlCommandParametersAdd("BUSHO", OleDbType.LongVarWChar, model.Busho, -1)
        dba.SqlCommandParametersAdd("SHIMEI", OleDbType.VarWChar, model.Shimei, -1)
        dba.SqlCommandParametersAdd("MAIL", OleDbType.VarWChar, model.Mail, -1)
        dba.SqlCommandParametersAdd("TEL", OleDbType.VarWChar, model.Tel, -1)
        dba.SqlCommandParametersAdd("FAXNO", OleDbType.VarWChar, model.FaxNo, -1)
        dba.SqlCommandParametersAdd("SHANAINAME", OleDbType.VarWChar, model.ShanaiName, -1)
        dba.SqlCommandParametersAdd("JIGNAME", OleDbType.VarWChar, model.JigName, -1)
        dba.SqlCommandParametersAdd("JIGADDRESS", OleDbType.VarWChar, model.JigAddress, -1)
        dba.SqlCommandParametersAdd("BUTSUNAME", OleDbType.LongVarWChar, model.ButsuName, -1)
        dba.SqlCommandParametersAdd("SEIJYO", OleDbType.LongVarWChar, model.Seijyo, -1)
        dba.SqlCommandParametersAdd("MOSRYO", OleDbType.Decimal, model.Mosryo, -1)
        dba.SqlCommandParametersAdd("NENDO", OleDbType.VarWChar, model.Nendo, -1)
        dba.SqlCommandParametersAdd("YOTO", OleDbType.VarWChar, model.Yoto, -1)
        dba.SqlCommandParametersAdd("LOCNAME", OleDbType.VarWChar, model.LocName, -1)
        dba.SqlCommandParametersAdd("SANKO", OleDbType.LongVarWChar, model.Sanko, -1)
        dba.SqlCommandParametersAdd("ZEN_MOHOUHOU", OleDbType.VarWChar, model.ZenMohouhou, -1)
        dba.SqlCommandParametersAdd("ZEN_UKENO", OleDbType.VarWChar, model.ZenUkeNo, -1)
        dba.SqlCommandParametersAdd("ZEN_KAKUNIN", OleDbType.Decimal, model.ZenKakunin, -1)
        dba.SqlCommandParametersAdd("ZEN_JISSEKI", OleDbType.Decimal, model.ZenJisseki, -1)
        dba.SqlCommandParametersAdd("ZEN_KAJISSEKI", OleDbType.VarWChar, model.ZenKajisseki, -1)
        ' Quantity confirmation starts empty for a new row.
        dba.SqlCommandParametersAdd("KASRYO", OleDbType.Decimal, DBNull.Value, -1)
        dba.SqlCommandParametersAdd("JOTAIFLG", OleDbType.VarWChar, model.JotaiFlg, -1)
        ' Unlike the FM6 insert, these fixed flags are bound as parameters, not written as
        ' literals.
        dba.SqlCommandParametersAdd("SOSHINFLG", OleDbType.VarWChar, Constants.KBN_05_UNSENT, -1)
        dba.SqlCommandParametersAdd("ERRFLG", OleDbType.VarWChar, Constants.KBN_06_NOT_ERROR, -1)
        dba.SqlCommandParametersAdd("URAGAKI", OleDbType.LongVarBinary, model.UragakiFile, -1)
        dba.SqlCommandParametersAdd("DELFLG", OleDbType.VarWChar, Constants.KBN_07_NOT_DELETE, -1)
        ' Registration and update audit values both come from the session.
        dba.SqlCommandParametersAdd("TOROKUID", OleDbType.VarWChar, AppStorage.tantocode, -1)
        dba.SqlCommandParametersAdd("TOROKUDATE", OleDbType.DBTimeStamp, dba.GetDate(), -1)
        dba.SqlCommandParametersAdd("TOROKUPCID", OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd("TOROKUPGID", OleDbType.VarWChar, AppStorage.pgid, -1)
        dba.SqlCommandParametersAdd("UPDID", OleDbType.VarWChar, AppStorage.tantocode, -1)
        dba.SqlCommandParametersAdd("UPDDATE", OleDbType.DBTimeStamp, dba.GetDate(), -1)
        dba.SqlCommandParametersAdd("UPDPCID", OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd("UPDPGID", OleDbType.VarWChar, AppStorage.pgid, -1)
        ' The company key is filled from model.KaiCode.
        dba.SqlCommandParametersAdd("HOJINNO", OleDbType.VarWChar, model.KaiCode, -1)
        dba.SqlCommandParametersAdd("UKENO", OleDbType.VarWChar, model.UkeNo, -1)
        dba.SqlCommandParametersAdd("ZEN_KANKYO_KAKUNIN", OleDbType.Decimal, model.ZenKankyoKakunin, -1)
        dba.SqlCommandParametersAdd("ZEN_KANKYO_JISSEKI", OleDbType.Decimal, model.ZenKankyoJisseki, -1)

        ' Same MolFile rule as in UpdMoshidesyo: an empty string stores Null, anything else stores
        ' MolFileBynary.
        If String.Empty.Equals(model.MolFile) Then
            dba.SqlCommandParametersAdd("MOLFILE", OleDbType.LongVarBinary, DBNull.Value, -1)
        Else
            dba.SqlCommandParametersAdd("MOLFILE", OleDbType.LongVarBinary, model.MolFileBynary, -1)
        End If

        dba.SqlCommandParametersAdd("MOSHIDEKIND", OleDbType.VarWChar, model.MoshideKind, -1)
        dba.SqlCommandParametersAdd("POLYMER", OleDbType.VarWChar, model.Polymer, -1)
        dba.SqlCommandParametersAdd("PRINCIPAL", OleDbType.VarWChar, model.Principal, -1)
        dba.SqlCommandParametersAdd("MATERIAL", OleDbType.VarWChar, model.Material, -1)
        dba.SqlCommandParametersAdd("PROCESSNO", OleDbType.VarWChar, model.ProcessNo, -1)
        ' VERSION is fixed to the same literal that UpdMoshidesyo writes.
        dba.SqlCommandParametersAdd("VERSION", OleDbType.VarWChar, "7.02.00", -1)
        dba.SqlCommandParametersAdd("SUBFILE", OleDbType.LongVarBinary, model.SubFileBynary, -1)
        dba.SqlCommandParametersAdd("YOTOPROOF", OleDbType.LongVarBinary, model.YotoProofBynary, -1)
        ' KANKYO_KAKUNIN starts as Null.
        dba.SqlCommandParametersAdd("KANKYO_KAKUNIN", OleDbType.Decimal, DBNull.Value, -1)
        dba.SqlCommandParametersAdd("YOTOADD_UKENO", OleDbType.VarWChar, model.YotoAddUkeNo, -1)

        ' Any database error propagates to the caller.
        dba.SqlCommandExecuteNonQuery(True)
    End Sub
#End Region

#Region "申出書編集情報データ取得(申出書種類2)"
    ''' <summary>
    ''' 申出書編集情報データ取得処理（申出書種類2用）
    ''' </summary>
    ''' <remarks>－
    ''' 作成／更新 2017/03/31　Ⅹ.2.1.SQL変更
    ''' ［履歴］
    '''   起案提案対応 2017/09/21　Ⅰ.2.
    '''   起案提案対応 2017/11/14　Ⅰ.2.(追加対応)
    ''' </remarks>
    Public Function GetMoshideSeiData(model As MoshidesyoModel) As DataTable
        ' Reads every component line of one submission. There is no MOSHIDEKIND filter, so lines
        ' of every kind under the same number, company and month are returned.
        Dim sql As New StringBuilder
        Dim dt As DataTable

        ' Every column keeps its source name as its alias.
        sql.Append("SELECT")
        sql.Append(" [T7].[NENGETSU] AS [NENGETSU]")
        sql.Append(" , [T7].[MOSHIDENO] AS [MOSHIDENO]")
        sql.Append(" , [T7].[HOJINNO] AS [HOJINNO]")
        sql.Append(" , [T7].[MOSHIDEKIND] AS [MOSHIDEKIND]")
        sql.Append(" , [T7].[RNBN] AS [RNBN]")
        sql.Append(" , [T7].[KASHINNO] AS [KASHINNO]")
        sql.Append(" , [T7].[KASHINNAME] AS [KASHINNAME]")
        sql.Append(" , [T7].[MINCONTENT] AS [MINCONTENT]")
        sql.Append(" , [T7].[MAXCONTENT] AS [MAXCONTENT]")
        sql.Append(" FROM ")
        sql.Append(" T7_MOSHIDESEIBUN AS [T7]")
        sql.Append(" WHERE")
        ' The filter is three columns: number, company and month.
        sql.Append(" [T7].[MOSHIDENO] = ").Append(dba.GetParametersSqlItem("MOSHIDENO"))
        sql.Append(" AND")
        sql.Append(" [T7].[HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(" AND")
        sql.Append(" [T7].[NENGETSU] = ").Append(dba.GetParametersSqlItem("NENGETSU"))

        ' The adapter is created with the finished text, then parameters are bound in placeholder
        ' order.
        dba.SqlAdapterNew(sql.ToString)
        dba.AdpCommandParametersAdd("MOSHIDENO", OleDbType.VarWChar, model.MoshideNo, -1)
        dba.AdpCommandParametersAdd("HOJINNO", OleDbType.VarWChar, model.KaiCode, -1)
        dba.AdpCommandParametersAdd("NENGETSU", OleDbType.VarWChar, model.Nengetsu, -1)

        ' Returns the first table; it is empty when the submission has no component lines.
        dt = dba.SqlAdapterFill(True).Tables(0)

        Return dt
    End Function
#End Region

#Region "申出書成分情報削除"
    ''' <summary>
    ''' 申出書成分情報の物理削除処理（DELETE）
    ''' </summary>
    ''' <remarks>－
    ''' 作成／更新 2017/03/31　Ⅹ.2.1.SQL変更
    ''' </remarks>
    Public Sub DelMoshideSeiData(ByVal model As MoshidesyoModel)
        ' Physically removes all component lines of one submission and kind. Rows are deleted, not
        ' flagged. Lines of other kinds under the same number stay.
        Dim sql As New StringBuilder

        ' Jet accepts a table alias in DELETE FROM, and the WHERE clause below uses it.
        sql.Append("DELETE FROM ")
        sql.Append("  T7_MOSHIDESEIBUN AS [T7]")
        sql.Append(" WHERE")
        sql.Append(" [T7].[MOSHIDENO] = ").Append(dba.GetParametersSqlItem("MOSHIDENO"))
        sql.Append(" AND")
        sql.Append(" [T7].[HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(" AND")
        sql.Append(" [T7].[NENGETSU] = ").Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(" AND")
        ' Including MOSHIDEKIND narrows the delete to one kind, unlike GetMoshideSeiData, which
        ' reads every kind.
        sql.Append(" [T7].[MOSHIDEKIND] = ").Append(dba.GetParametersSqlItem("MOSHIDEKIND"))

        ' Command created first; the four key parameters follow in placeholder order.
        dba.SqlCommandNew(sql.ToString)
        dba.SqlCommandParametersAdd("MOSHIDENO", OleDbType.VarWChar, model.MoshideNo, -1)
        dba.SqlCommandParametersAdd("HOJINNO", OleDbType.VarWChar, model.KaiCode, -1)
        dba.SqlCommandParametersAdd("NENGETSU", OleDbType.VarWChar, model.Nengetsu, -1)
        dba.SqlCommandParametersAdd("MOSHIDEKIND", OleDbType.VarWChar, model.MoshideKind, -1)
        ' The number of rows deleted is not returned.
        dba.SqlCommandExecuteNonQuery(True)

    End Sub
#End Region

#Region "申出書成分情報登録"
    ''' <summary>
    ''' 申出書成分情報登録処理（INSERT）
    ''' </summary>
    Public Sub InsMoshidesyoSei(item As MoshidesyoSeiModel)
        ' A third overload of the component insert, taking MoshidesyoSeiModel. It writes the same
        ' columns and audit values as the FM9Model version but returns nothing.
        Dim sql As New StringBuilder

        ' Column list and placeholder list keep the same order.
        sql.Append("insert into ")
        sql.Append("  T7_MOSHIDESEIBUN ")
        sql.Append("( ")
        sql.Append("   [NENGETSU]")
        sql.Append(" , [MOSHIDENO]")
        sql.Append(" , [HOJINNO]")
        sql.Append(" , [MOSHIDEKIND]")
        sql.Append(" , [RNBN]")
        sql.Append(" , [KASHINNO]")
        sql.Append(" , [KASHINNAME]")
        sql.Append(" , [MINCONTENT]")
        sql.Append(" , [MAXCONTENT]")
        sql.Append(" , [TOROKUID]")
        sql.Append(" , [TOROKUDATE]")
        sql.Append(" , [TOROKUPCID]")
        sql.Append(" , [TOROKUPGID]")
        sql.Append(" , [UPDID]")
        sql.Append(" , [UPDDATE]")
        sql.Append(" , [UPDPCID]")
        sql.Append(" , [UPDPGID]")
        sql.Append(") ")
        sql.Append("values ")
        sql.Append("( ")
        sql.Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MOSHIDENO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MOSHIDEKIND"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("RNBN"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KASHINNO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("KASHINNAME"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MINCONTENT"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MAXCONTENT"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUDATE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUPCID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUPGID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDDATE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDPCID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDPGID"))
        sql.Append(")")

        ' Command created before binding.
        dba.SqlCommandNew(sql.ToString)

        ' Parameters follow the placeholder order; the audit values come from the session.
        dba.SqlCommandParametersAdd("NENGETSU", OleDbType.VarWChar, item.Nengetsu, -1)
        dba.SqlCommandParametersAdd("MOSHIDENO", OleDbType.VarWChar, item.MoshideNo, -1)
        dba.SqlCommandParametersAdd("HOJINNO", OleDbType.VarWChar, item.HojinNo, -1)
        dba.SqlCommandParametersAdd("MOSHIDEKIND", OleDbType.VarWChar, item.Moshidekind, -1)
        dba.SqlCommandParametersAdd("RNBN", OleDbType.Decimal, item.Rnbn, -1)
        dba.SqlCommandParametersAdd("KASHINNO", OleDbType.VarWChar, item.Kashinno, -1)
        dba.SqlCommandParametersAdd("KASHINNAME", OleDbType.LongVarWChar, item.Kashinname, -1)
        dba.SqlCommandParametersAdd("MINCONTENT", OleDbType.Decimal, item.Mincontent, -1)
        dba.SqlCommandParametersAdd("MAXCONTENT", OleDbType.Decimal, item.Maxcontent, -1)
        dba.SqlCommandParametersAdd("TOROKUID", OleDbType.VarWChar, AppStorage.tantocode, -1)
        dba.SqlCommandParametersAdd("TOROKUDATE", OleDbType.DBTimeStamp, dba.GetDate(), -1)
        dba.SqlCommandParametersAdd("TOROKUPCID", OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd("TOROKUPGID", OleDbType.VarWChar, AppStorage.pgid, -1)
        dba.SqlCommandParametersAdd("UPDID", OleDbType.VarWChar, AppStorage.tantocode, -1)
        dba.SqlCommandParametersAdd("UPDDATE", OleDbType.DBTimeStamp, dba.GetDate(), -1)
        dba.SqlCommandParametersAdd("UPDPCID", OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd("UPDPGID", OleDbType.VarWChar, AppStorage.pgid, -1)

        ' Any error propagates to the caller.
        dba.SqlCommandExecuteNonQuery(True)

    End Sub
#End Region

#Region "申出書用途情報データ取得"
    ''' <summary>
    ''' Reads the use rows of one submission for a single OLDFLG value. zen True reads the '1' set
    ''' and False reads the '0' set. There is no MOSHIDEKIND filter.
    ''' </summary>
    Public Function GetMoshideYotoData(ByVal model As MoshidesyoModel, zen As Boolean) As DataTable
        Dim sql As New StringBuilder
        Dim dt As DataTable

        ' Columns keep their source names.
        sql.Append("SELECT")
        sql.Append(" [T8].[NENGETSU] AS [NENGETSU]")
        sql.Append(" , [T8].[MOSHIDENO] AS [MOSHIDENO]")
        sql.Append(" , [T8].[HOJINNO] AS [HOJINNO]")
        sql.Append(" , [T8].[MOSHIDEKIND] AS [MOSHIDEKIND]")
        sql.Append(" , [T8].[RNBN] AS [RNBN]")
        sql.Append(" , [T8].[YOTOCODE] AS [YOTOCODE]")
        sql.Append(" , [T8].[OLDFLG] AS [OLDFLG]")
        sql.Append(" FROM ")
        sql.Append(" T8_MOSHIDEYOTO AS [T8]")
        sql.Append(" WHERE")
        ' The key is number, company and month, with OLDFLG added after them.
        sql.Append(" [T8].[MOSHIDENO] = ").Append(dba.GetParametersSqlItem("MOSHIDENO"))
        sql.Append(" AND")
        sql.Append(" [T8].[HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(" AND")
        sql.Append(" [T8].[NENGETSU] = ").Append(dba.GetParametersSqlItem("NENGETSU"))
        'ISの決裁待ち対応 20171128--------------Start
        sql.Append(" AND")
        ' OLDFLG has to be the last placeholder, because its parameter is added last below.
        sql.Append(" [T8].[OLDFLG] = ").Append(dba.GetParametersSqlItem("OLDFLG"))
        'ISの決裁待ち対応 20171128--------------End

        dba.SqlAdapterNew(sql.ToString)
        ' Parameters are bound in the same order as the WHERE placeholders.
        dba.AdpCommandParametersAdd("MOSHIDENO", OleDbType.VarWChar, model.MoshideNo, -1)
        dba.AdpCommandParametersAdd("HOJINNO", OleDbType.VarWChar, model.KaiCode, -1)
        dba.AdpCommandParametersAdd("NENGETSU", OleDbType.VarWChar, model.Nengetsu, -1)
        'ISの決裁待ち対応 20171128--------------Start
        If zen Then
            ' zen True selects the rows flagged '1'.
            dba.AdpCommandParametersAdd("OLDFLG", OleDbType.VarWChar, "1", -1)
        Else
            ' zen False selects the rows flagged '0'.
            dba.AdpCommandParametersAdd("OLDFLG", OleDbType.VarWChar, "0", -1)
        End If
        'ISの決裁待ち対応 20171128--------------End

        dt = dba.SqlAdapterFill(True).Tables(0)

        ' An empty table means no use rows exist in the chosen set.
        Return dt
    End Function
#End Region

#Region "申出書用途情報削除"
    ''' <summary>
    ''' Physically deletes the use rows of one submission and kind, in both OLDFLG sets, and returns
    ''' the execute call's result.
    ''' </summary>
    Public Function DelMoshidesyoYoto(model As MoshidesyoModel) As Integer
        Dim sql As New StringBuilder

        ' The alias in DELETE FROM matches the prefix used in the WHERE clause.
        sql.Append("DELETE FROM ")
        sql.Append("  T8_MOSHIDEYOTO AS [T8]")
        sql.Append(" WHERE")
        sql.Append(" [T8].[MOSHIDENO] = ").Append(dba.GetParametersSqlItem("MOSHIDENO"))
        sql.Append(" AND")
        sql.Append(" [T8].[HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(" AND")
        sql.Append(" [T8].[NENGETSU] = ").Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(" AND")
        sql.Append(" [T8].[MOSHIDEKIND] = ").Append(dba.GetParametersSqlItem("MOSHIDEKIND"))

        ' Command created before the four key parameters.
        dba.SqlCommandNew(sql.ToString)
        dba.SqlCommandParametersAdd("MOSHIDENO", OleDbType.VarWChar, model.MoshideNo, -1)
        dba.SqlCommandParametersAdd("HOJINNO", OleDbType.VarWChar, model.KaiCode, -1)
        dba.SqlCommandParametersAdd("NENGETSU", OleDbType.VarWChar, model.Nengetsu, -1)
        dba.SqlCommandParametersAdd("MOSHIDEKIND", OleDbType.VarWChar, model.MoshideKind, -1)
        ' The execute call's result is returned to the caller unchanged.
        Return dba.SqlCommandExecuteNonQuery(True)

    End Function
#End Region

#Region "申出書用途情報登録"
    ''' <summary>
    ''' Inserts one T8 use row from a MoshidesyoYotoModel with its own OLDFLG. Audit columns are
    ''' stamped from the session. Nothing is returned.
    ''' </summary>
    Public Sub InsMoshidesyoYoto(item As MoshidesyoYotoModel)
        Dim sql As New StringBuilder

        ' Column and placeholder lists keep the same order.
        sql.Append("insert into ")
        sql.Append("  T8_MOSHIDEYOTO ")
        sql.Append("( ")
        sql.Append("   [NENGETSU]")
        sql.Append("   ,[MOSHIDENO]")
        sql.Append("   ,[HOJINNO]")
        sql.Append("   ,[MOSHIDEKIND]")
        sql.Append("   ,[RNBN]")
        sql.Append("   ,[YOTOCODE]")
        sql.Append("   ,[OLDFLG]")
        sql.Append("   ,[TOROKUID]")
        sql.Append("   ,[TOROKUDATE]")
        sql.Append("   ,[TOROKUPCID]")
        sql.Append("   ,[TOROKUPGID]")
        sql.Append("   ,[UPDID]")
        sql.Append("   ,[UPDDATE]")
        sql.Append("   ,[UPDPCID]")
        sql.Append("   ,[UPDPGID]")
        sql.Append(") ")
        sql.Append("values ")
        sql.Append("( ")
        sql.Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MOSHIDENO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("MOSHIDEKIND"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("RNBN"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("YOTOCODE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("OLDFLG"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUDATE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUPCID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUPGID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDDATE"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDPCID"))
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDPGID"))
        sql.Append(")")

        ' Command created before binding.
        dba.SqlCommandNew(sql.ToString)

        ' Parameters are bound in placeholder order.
        dba.SqlCommandParametersAdd("NENGETSU", OleDbType.VarWChar, item.Nengetsu, -1)
        dba.SqlCommandParametersAdd("MOSHIDENO", OleDbType.VarWChar, item.Moshideno, -1)
        dba.SqlCommandParametersAdd("HOJINNO", OleDbType.VarWChar, item.Hojinno, -1)
        dba.SqlCommandParametersAdd("MOSHIDEKIND", OleDbType.VarWChar, item.Moshidekind, -1)
        dba.SqlCommandParametersAdd("RNBN", OleDbType.Decimal, item.Rnbn, -1)
        dba.SqlCommandParametersAdd("YOTOCODE", OleDbType.VarWChar, item.Yotocode, -1)
        dba.SqlCommandParametersAdd("OLDFLG", OleDbType.VarWChar, item.Oldflg, -1)
        dba.SqlCommandParametersAdd("TOROKUID", OleDbType.VarWChar, AppStorage.tantocode, -1)
        dba.SqlCommandParametersAdd("TOROKUDATE", OleDbType.DBTimeStamp, dba.GetDate(), -1)
        dba.SqlCommandParametersAdd("TOROKUPCID", OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd("TOROKUPGID", OleDbType.VarWChar, AppStorage.pgid, -1)
        dba.SqlCommandParametersAdd("UPDID", OleDbType.VarWChar, AppStorage.tantocode, -1)
        dba.SqlCommandParametersAdd("UPDDATE", OleDbType.DBTimeStamp, dba.GetDate(), -1)
        dba.SqlCommandParametersAdd("UPDPCID", OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd("UPDPGID", OleDbType.VarWChar, AppStorage.pgid, -1)

        ' Any database error propagates to the caller.
        dba.SqlCommandExecuteNonQuery(True)

    End Sub
#End Region

#Region "受付番号取得"
    ''' <summary>
    ''' 受付番号取得
    ''' </summary>
    Public Function GetUkenoList(model As T1Model) As DataTable
        ' Lists the four-character part of each receipt number used for one year and company. The
        ' T1Model overload is chosen by argument type over the MoshidesyoModel one further down.
        Dim sql As New StringBuilder
        Dim dt As DataTable

        sql.Append("SELECT ")
        ' Characters 16 to 19 of UKENO are returned under the UKENO alias, so callers never see
        ' the full number from this query.
        sql.Append("Mid([UKENO], 16, 4)  AS [UKENO] ")
        sql.Append("FROM ")
        sql.Append("T1_MOSHIDESYO ")
        sql.Append("WHERE ")
        sql.Append(" [NENDO] = ").Append(dba.GetParametersSqlItem("NENDO"))
        sql.Append(" AND")
        sql.Append(" [HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(" AND")
        ' Null and empty receipt numbers are both excluded, so only assigned numbers appear.
        sql.Append(" [UKENO] IS NOT NULL ")
        sql.Append(" AND")
        sql.Append(" [UKENO] <> '' ")
        ' Rows are sorted by the full stored number, not by the extracted part.
        sql.Append(" ORDER BY ")
        sql.Append("[UKENO]")

        ' Adapter built from the finished text, then parameters bound.
        dba.SqlAdapterNew(sql.ToString)

        ' Year and company come from the T1Model.
        dba.AdpCommandParametersAdd("NENDO", OleDbType.VarWChar, model.nendo, -1)
        dba.AdpCommandParametersAdd("HOJINNO", OleDbType.VarWChar, model.hojinno, -1)

        dt = dba.SqlAdapterFill(True).Tables(0)

        Return dt
    End Function
#End Region

#Region "最大受付番号取得"
    ''' <summary>
    ''' 最大受付番号取得
    ''' </summary>
    Public Function GetMaxUkeno(model As MoshidesyoModel) As DataTable
        ' Returns the highest four-character part of the receipt numbers for one year and company.
        ' With no assigned numbers the table has no rows, unlike GetSerialNo, because of the GROUP
        ' BY.
        Dim sql As New StringBuilder
        Dim dt As DataTable

        sql.Append("SELECT ")
        ' The MAX compares strings, so it only agrees with numeric order when every part has the
        ' same zero-padded length.
        sql.Append("MAX(Mid([UKENO], 16, 4))  AS [UKENO]")
        sql.Append("FROM ")
        sql.Append("T1_MOSHIDESYO ")
        sql.Append("WHERE ")
        sql.Append(" [NENDO] = ").Append(dba.GetParametersSqlItem("NENDO"))
        sql.Append(" AND")
        sql.Append(" [HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(" AND")
        ' Null and empty numbers are excluded before the MAX is taken.
        sql.Append(" [UKENO] IS NOT NULL ")
        sql.Append(" AND")
        sql.Append(" [UKENO] <> '' ")
        ' The WHERE clause fixes both grouped columns, so at most one row is returned.
        sql.Append(" GROUP BY ")
        sql.Append("[NENDO]")
        sql.Append(",").Append("[HOJINNO]")

        ' Adapter built from the finished text.
        dba.SqlAdapterNew(sql.ToString)

        ' Year and company come from the model; KaiCode fills HOJINNO.
        dba.AdpCommandParametersAdd("NENDO", OleDbType.VarWChar, model.Nendo, -1)
        dba.AdpCommandParametersAdd("HOJINNO", OleDbType.VarWChar, model.KaiCode, -1)

        dt = dba.SqlAdapterFill(True).Tables(0)

        Return dt
    End Function
#End Region

#Region "受付番号取得"
    ''' <summary>
    ''' 受付番号取得
    ''' </summary>
    Public Function GetUkenoList(model As MoshidesyoModel) As DataTable
        ' Lists full receipt numbers for one year and company. Only Nulls are excluded, so empty
        ' strings can appear, unlike the T1Model overload above.
        Dim sql As New StringBuilder
        Dim dt As DataTable

        sql.Append("SELECT ")
        ' The whole UKENO value is returned, not a substring.
        sql.Append("[UKENO] ")
        sql.Append("FROM ")
        sql.Append("T1_MOSHIDESYO ")
        sql.Append("WHERE ")
        sql.Append(" [NENDO] = ").Append(dba.GetParametersSqlItem("NENDO"))
        sql.Append(" AND")
        sql.Append(" [HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(" AND")
        ' Only Null is filtered here; rows holding an empty string stay in the result.
        sql.Append(" [UKENO] IS NOT NULL ")
        ' Sorted by the full number.
        sql.Append(" ORDER BY ")
        sql.Append("[UKENO]")

        ' Adapter built from the finished text, then parameters bound.
        dba.SqlAdapterNew(sql.ToString)

        ' Year and company come from the MoshidesyoModel; KaiCode fills HOJINNO.
        dba.AdpCommandParametersAdd("NENDO", OleDbType.VarWChar, model.Nendo, -1)
        dba.AdpCommandParametersAdd("HOJINNO", OleDbType.VarWChar, model.KaiCode, -1)

        dt = dba.SqlAdapterFill(True).Tables(0)

        Return dt
    End Function
#End Region

End Class
