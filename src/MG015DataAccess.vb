Imports System.Text

Public Class MG015DataAccess
	Inherits Offer.DataAccess.BaseDataAccess

	''' <summary>
	''' Stores the caller's DBAccess in the inherited dba field. Each method replaces the adapter or
	''' command held on that object, so two calls on one instance must not overlap.
	''' </summary>
	Public Sub New(ByRef rdba As DBAccess)
           dba = rdba
	End Sub

	''' <summary>
	''' 受理情報一覧用データ取得
	''' </summary>
	Public Function SelectJuriData(ByVal model As MG015Model) As DataSet
		' Builds the list of requests with their receipt result for the screen. M_ columns are
		' display values, and HDN_ columns carry the raw values the comments mark as log
		' information.
		Dim sbSQL As New StringBuilder

		' The adapter is created with empty text before any parameters are added, and the finished
		' SQL is set just before the fill. The parameters must therefore go in after this call.
		dba.SqlAdapterNew("")

		'データ取得SQL
		sbSQL.Append("SELECT ")
           sbSQL.Append(" [T1].[SYANAINO] AS [M_SHANAINO] ")
           sbSQL.Append(" , [T1].[SHANAINAME] AS [M_SHANAINAME] ")
           sbSQL.Append(" , [T1].[MOSHIDENO] AS [M_MOSHIDENO] ")
           sbSQL.Append(" , [T3].[UKENO] AS [M_UKENO] ")
           '処理結果のスイッチ文
           sbSQL.Append(" , SWITCH(")
           ' SWITCH returns the label for the first condition that holds. Because the code
           ' constants are pasted into the SQL as quoted literals, a SYORIKEKKA value outside
           ' these six yields Null in M_SYORIKEKKA, and so does a missing T3 row.
           sbSQL.Append("   [T3].[SYORIKEKKA] = '" & Constants.KBN_09_PROVISIONAL & "', '仮受理' ")
           sbSQL.Append(" , [T3].[SYORIKEKKA] = '" & Constants.KBN_09_REMAND & "', '差戻し' ")
           sbSQL.Append(" , [T3].[SYORIKEKKA] = '" & Constants.KBN_09_ACCEPT & "', '受理' ")
           sbSQL.Append(" , [T3].[SYORIKEKKA] = '" & Constants.KBN_09_CONFIRMED & "', '審査完了(確認)' ")
           sbSQL.Append(" , [T3].[SYORIKEKKA] = '" & Constants.KBN_09_UNCONFIRMED & "', '審査完了(不確認)' ")
           sbSQL.Append(" , [T3].[SYORIKEKKA] = '" & Constants.KBN_09_WITHDRAWAL & "', '取り下げ' ")
           sbSQL.Append("  ) AS [M_SYORIKEKKA] ")

           '確認数量
           sbSQL.Append(" , [T1].[KASRYO] AS [M_KAKUNINN] ")
           ' KASRYO and KANKYO_KAKUNIN are taken from the request itself (T1), not from the
           ' receipt row.
           sbSQL.Append(" , [T1].[KANKYO_KAKUNIN] AS [M_KAKUNINKANKYO] ")
           '/**ログ情報**/
           sbSQL.Append(" , [T3].[SYORIKEKKA] AS [HDN_SYORIKEKKA] ")
           ' MOSRYO is exposed only as a hidden column and is not part of the visible set.
           sbSQL.Append(" , [T1].[MOSRYO] AS [HDN_MOSRYO] ")
           sbSQL.Append(" , [T3].[SEKOU] AS [HDN_SEKOU] ")
           '/**ログ情報**/

           'FROM句
           sbSQL.Append(" FROM ")
           sbSQL.Append(" T1_MOSHIDESYO AS [T1] ")
           ' The join matches on three columns, request number, company and month, where T1's
           ' month column is NENGETSU and T3's is NENGETSUDO.
           sbSQL.Append(" LEFT JOIN ")
           sbSQL.Append(" T3_JYURI_INFO AS [T3] ")
           sbSQL.Append(" ON [T1].[MOSHIDENO] = [T3].[MOSHIDENO] ")
           sbSQL.Append(" AND [T1].[HOJINNO] = [T3].[HOJINNO] ")
           sbSQL.Append(" AND [T1].[NENGETSU] = [T3].[NENGETSUDO] ")

		'WHERE句
           sbSQL.Append(" WHERE ")
           ' Only rows flagged as not deleted are kept. The flag value is bound as a parameter,
           ' while the SWITCH constants above are written into the text.
           sbSQL.Append(" [T1].[DELFLG] = " & dba.GetParametersSqlItem("DELFLG"))
		dba.AdpCommandParametersAdd("DELFLG", OleDb.OleDbType.VarWChar, Constants.KBN_07_NOT_DELETE, -1)
		sbSQL.Append(" AND ")
		' These WHERE conditions test T3 columns, and a T1 row without a matching T3 row has NULL
		' there. Such rows therefore drop out, and only requests that have a receipt row for this
		' send are listed.
		sbSQL.Append(" [T3].[NENGETSUDO] = " & dba.GetParametersSqlItem("NENGETSU"))
		dba.AdpCommandParametersAdd("NENGETSUDO", OleDb.OleDbType.VarWChar, model.Nengetsu, -1)
           sbSQL.Append(" AND ")
           sbSQL.Append(" [T3].[HOJINNO] = " & dba.GetParametersSqlItem("HOJINNO"))
		dba.AdpCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, model.HojinNo, -1)
           sbSQL.Append("AND ")
           ' SOSHINSU is bound as an Integer, so model.Soshinsu must convert to a number. It
           ' selects one send, for example the value 2 lists only the second send's results.
           sbSQL.Append(" [T3].[SOSHINSU] = " & dba.GetParametersSqlItem("SOSHINSU"))
           dba.AdpCommandParametersAdd("SOSHINSU", OleDb.OleDbType.Integer, model.Soshinsu, -1)

		'申出書種類
           sbSQL.Append("AND ")
           ' MoshideKind restricts the list to one request type, and it is always applied.
           sbSQL.Append(" [T1].[MOSHIDEKIND] = " & dba.GetParametersSqlItem("MOSHIDEKIND"))

		dba.AdpCommandParametersAdd("MOSHIDEKIND", OleDb.OleDbType.VarWChar, model.MoshideKind, -1)

		' When SyoriKekka is Nothing or empty, this filter and its parameter are both skipped and
		' every result is listed. The parameter is added only together with its placeholder, which
		' keeps the two in the same order.
		If Not String.IsNullOrEmpty(model.SyoriKekka) Then
               sbSQL.Append(" AND ")
			sbSQL.Append(" [T3].[SYORIKEKKA] = " & dba.GetParametersSqlItem("SYORIKEKKA"))
			dba.AdpCommandParametersAdd("SYORIKEKKA", OleDb.OleDbType.VarWChar, model.SyoriKekka, -1)
		End If

           'ORDER BY句
           sbSQL.Append(" ORDER BY ")
           ' The rows come back sorted by SYANAINO so the list order is stable between loads.
           sbSQL.Append(" [T1].[SYANAINO] ASC ")

		'SQL実行
		dba.SqlAdapterSetCommandText(sbSQL.ToString)
		' The whole DataSet is returned, and callers take the table themselves.
		Return dba.SqlAdapterFill(True)

	End Function

	''' <summary>
	''' 法人データ取得処理
	''' </summary>
	Public Function GetHojinData(ByVal model As MG015Model) As DataSet

		' Looks up the company name for model.HojinNo among master rows not flagged as deleted. No
		' match gives a DataSet whose table has no rows.
		Dim sbSQL As New StringBuilder

		dba.SqlAdapterNew("")

		'データ取得SQL
		sbSQL.Append("SELECT ")
		sbSQL.Append(" [HOJINNAME] ")
		sbSQL.Append(" FROM ")
		sbSQL.Append(" M1_MOSHIDESYA ")
		sbSQL.Append(" WHERE ")
		' The condition text for each column comes from dba.GetParametersSql, and its parameter is
		' added right after it in the same order.
		sbSQL.Append(dba.GetParametersSql("DELFLG"))
		dba.AdpCommandParametersAdd("DELFLG", OleDb.OleDbType.VarWChar, Constants.KBN_07_NOT_DELETE, -1)
		sbSQL.Append(" AND ")
		sbSQL.Append(dba.GetParametersSql("HOJINNO"))
		dba.AdpCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, model.HojinNo, -1)

		dba.SqlAdapterSetCommandText(sbSQL.ToString)
		Return dba.SqlAdapterFill(True)

	End Function

	''' <summary>受理情報 ヘッダーデータの取得</summary>
	Public Function GetJuriHeadData(ByVal model As MG015Model) As DataTable
		' Returns the header of the latest send for the company and month, giving its send count
		' and receipt time.
		Dim sbSQL As New StringBuilder

		dba.SqlAdapterNew("")

		'データ取得SQL
		sbSQL.Append("SELECT ")
		sbSQL.Append(" [MAIN].[SOSHINSU]  AS [SOSHINSU] ")
		sbSQL.Append(" , [MAIN].[JYUSINTIME] AS [JYUSINTIME] ")
		sbSQL.Append(" FROM ")
		sbSQL.Append(" T2_JYURI_HEAD AS [MAIN] ")
		sbSQL.Append(" INNER JOIN ")
		sbSQL.Append(" ( ")
		sbSQL.Append(" SELECT ")
		sbSQL.Append(" [HOJINNO] ")
		sbSQL.Append(" , [NENGETSUDO] ")
		' The subquery reduces the company and month to one row holding the highest SOSHINSU. For
		' example, if sends 1, 2 and 3 exist it yields 3.
		sbSQL.Append(" , MAX([SOSHINSU]) AS [MAX_SOSHINSU] ")
		sbSQL.Append(" FROM ")
		sbSQL.Append(" T2_JYURI_HEAD ")
		sbSQL.Append(" WHERE ")
		sbSQL.Append(" [HOJINNO] = " & dba.GetParametersSqlItem("HOJINNO"))
		dba.AdpCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, model.HojinNo, -1)
		sbSQL.Append(" AND ")
		sbSQL.Append(" [NENGETSUDO] = " & dba.GetParametersSqlItem("NENGETSUDO"))
		dba.AdpCommandParametersAdd("NENGETSUDO", OleDb.OleDbType.VarWChar, model.Nengetsu, -1)
		sbSQL.Append(" GROUP BY ")
		sbSQL.Append(" [HOJINNO] ")
		sbSQL.Append(" ,[NENGETSUDO] ")
		sbSQL.Append(" ) AS [SUB]")
           sbSQL.Append(" ON ")
		sbSQL.Append(" [MAIN].[HOJINNO] = [SUB].[HOJINNO] ")
		sbSQL.Append(" AND ")
           sbSQL.Append(" [MAIN].[NENGETSUDO] = [SUB].[NENGETSUDO] ")
           sbSQL.Append(" AND ")
           ' Joining back on the maximum keeps only the header row or rows with that send count.
           ' If there are no headers for the company and month, the result is an empty table.
           sbSQL.Append(" [MAIN].[SOSHINSU] = [SUB].[MAX_SOSHINSU] ")

		'SQL実行
		dba.SqlAdapterSetCommandText(sbSQL.ToString)
		' Only the first table of the filled DataSet is returned.
		Return dba.SqlAdapterFill(True).Tables(0)
	End Function

       ''' <summary>受理情報一覧 ヘッダーCSVデータの取得</summary>
       ''' <remarks>１レコード分</remarks>
       Public Function GetCsvJuriHeadData(ByVal model As MG015Model) As DataTable
           ' Reads the header of one send for the CSV export. The Japanese aliases become the
           ' column names of the returned table, so renaming an alias changes that output column
           ' name.
           Dim sbSQL As New StringBuilder

           dba.SqlAdapterNew("")

           'データ取得SQL
           sbSQL.Append("SELECT ")
           sbSQL.Append(" [NENGETSUDO]  AS [処理年月度] ")
           sbSQL.Append(" , [SOSHINSU]  AS [送信回数] ")
           sbSQL.Append(" , [MOSHIDESU]  AS [申出書枚数] ")
           sbSQL.Append(" , [JYUSINTIME] AS [受信時刻] ")
           sbSQL.Append(" , [HOJINNO]  AS [法人番号] ")
           sbSQL.Append(" FROM ")
           sbSQL.Append(" T2_JYURI_HEAD ")
           sbSQL.Append(" WHERE ")
           '共通項目
           sbSQL.Append(" [HOJINNO] = " & dba.GetParametersSqlItem("HOJINNO"))
           dba.AdpCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, model.HojinNo, -1)
           sbSQL.Append(" AND ")
           sbSQL.Append(" [NENGETSUDO] = " & dba.GetParametersSqlItem("NENGETSUDO"))
           dba.AdpCommandParametersAdd("NENGETSUDO", OleDb.OleDbType.VarWChar, model.Nengetsu, -1)
           sbSQL.Append(" AND ")
           sbSQL.Append(" [SOSHINSU] = " & dba.GetParametersSqlItem("SOSHINSU"))
           ' With company, month and send count all fixed, this identifies a single header row,
           ' which is the one record the remarks describe.
           dba.AdpCommandParametersAdd("SOSHINSU", OleDb.OleDbType.Integer, model.Soshinsu, -1)

           'SQL実行
           dba.SqlAdapterSetCommandText(sbSQL.ToString)
           Return dba.SqlAdapterFill(True).Tables(0)
       End Function

       ''' <summary>受理情報一覧 明細CSVデータの取得</summary>
       ''' <remarks>ヘッダーに対する明細のデータを取得。複数レコード取得</remarks>
       Public Function GetCsvJuriInfoData(ByVal model As MG015Model) As DataTable
		' Reads the detail rows of one send for the CSV export. It uses the same result-label
		' mapping as SelectJuriData, and its aliases become the column names.
		Dim sbSQL As New StringBuilder

		dba.SqlAdapterNew("")

		'データ取得SQL
		sbSQL.Append("SELECT ")
           ' The SWITCH below must stay in step with the one in SelectJuriData, or the screen and
           ' the CSV would label the same code differently.
           sbSQL.Append(" [T1].[MOSHIDENO] AS [申出番号] ")
           '処理結果のスイッチ文
           sbSQL.Append(" , SWITCH(")
           sbSQL.Append("   [T3].[SYORIKEKKA] = '" & Constants.KBN_09_PROVISIONAL & "', '仮受理' ")
           sbSQL.Append(" , [T3].[SYORIKEKKA] = '" & Constants.KBN_09_REMAND & "', '差戻し' ")
           sbSQL.Append(" , [T3].[SYORIKEKKA] = '" & Constants.KBN_09_ACCEPT & "', '受理' ")
           sbSQL.Append(" , [T3].[SYORIKEKKA] = '" & Constants.KBN_09_CONFIRMED & "', '審査完了(確認)' ")
           sbSQL.Append(" , [T3].[SYORIKEKKA] = '" & Constants.KBN_09_UNCONFIRMED & "', '審査完了(不確認)' ")
           sbSQL.Append(" , [T3].[SYORIKEKKA] = '" & Constants.KBN_09_WITHDRAWAL & "', '取り下げ' ")
           sbSQL.Append("  ) AS [処理結果] ")
		sbSQL.Append(" , [T3].[UKENO] AS [受付番号] ")
           sbSQL.Append(" , [T3].[SEKOU] AS [コメント／施行] ")
           '確認数量
           sbSQL.Append(" , [T1].[KASRYO] AS [確認数量] ")
           sbSQL.Append(" , [T1].[KANKYO_KAKUNIN] AS [確認環境排出数量] ")

		'FROM句
		sbSQL.Append(" FROM ")
           sbSQL.Append(" T3_JYURI_INFO AS [T3] ")
           ' Here the join starts from T3 and left-joins T1, the reverse of SelectJuriData, using
           ' the same three key pairs.
           sbSQL.Append(" LEFT JOIN ")
		sbSQL.Append(" T1_MOSHIDESYO AS [T1] ")
		sbSQL.Append(" ON ")
		sbSQL.Append(" [T3].[MOSHIDENO] = [T1].[MOSHIDENO] ")
		sbSQL.Append(" AND ")
		sbSQL.Append(" [T3].[HOJINNO] = [T1].[HOJINNO] ")
		sbSQL.Append(" AND ")
           sbSQL.Append(" [T3].[NENGETSUDO] = [T1].[NENGETSU] ")

		'WHERE句
		sbSQL.Append(" WHERE ")
           '削除フラグ
           sbSQL.Append(" [T1].[DELFLG] = " & dba.GetParametersSqlItem("DELFLG"))
           ' The WHERE tests T1.DELFLG and T1.MOSHIDEKIND, so a T3 row whose request is missing in
           ' T1 has NULLs there and is left out. The result matches the same set of joined rows as
           ' the screen list.
           dba.AdpCommandParametersAdd("DELFLG", OleDb.OleDbType.VarWChar, Constants.KBN_07_NOT_DELETE, -1)
           '年月度
           sbSQL.Append(" AND ")
		sbSQL.Append(" [T3].[NENGETSUDO] = " & dba.GetParametersSqlItem("NENGETSUDO"))
		dba.AdpCommandParametersAdd("NENGETSUDO", OleDb.OleDbType.VarWChar, model.Nengetsu, -1)
           '法人番号
           sbSQL.Append(" AND ")
           sbSQL.Append(" [T3].[HOJINNO] = " & dba.GetParametersSqlItem("HOJINNO"))
           dba.AdpCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, model.HojinNo, -1)
           '送信回数
           sbSQL.Append("AND ")
           sbSQL.Append(" [T3].[SOSHINSU] = " & dba.GetParametersSqlItem("SOSHINSU"))
           dba.AdpCommandParametersAdd("SOSHINSU", OleDb.OleDbType.Integer, model.Soshinsu, -1)
           '申出書種類
           sbSQL.Append("AND ")
           sbSQL.Append(" [T1].[MOSHIDEKIND] = " & dba.GetParametersSqlItem("MOSHIDEKIND"))
           ' Unlike SelectJuriData, this method has no optional result filter, so the CSV always
           ' carries every result in the send.
           dba.AdpCommandParametersAdd("MOSHIDEKIND", OleDb.OleDbType.VarWChar, model.MoshideKind, -1)

           'SQL実行
           dba.SqlAdapterSetCommandText(sbSQL.ToString)
		Return dba.SqlAdapterFill(True).Tables(0)

	End Function

	''' <summary>
	''' 申出書番号データの取得
	''' </summary>
	''' <param name="model">モデルデータ</param>
	''' <param name="moshideNo">申出書番号</param>
	Public Function GetMoshideNo(ByVal model As MG015Model, ByVal moshideNo As String) As DataTable

		' Checks whether a request number exists, not deleted, for the company and month. Here the
		' full SQL is built first and passed to SqlAdapterNew, and the parameters are added
		' afterwards in the same order as the four conditions.
		Dim sbSQL As New StringBuilder

		sbSQL.Append("SELECT ")
		sbSQL.Append(" [MOSHIDENO] ")
		sbSQL.Append(" FROM ")
		sbSQL.Append(" T1_MOSHIDESYO ")
           sbSQL.Append(" WHERE ")
		sbSQL.Append(dba.GetParametersSql("DELFLG"))
		sbSQL.Append(" AND ")
		sbSQL.Append(dba.GetParametersSql("NENGETSU"))
		sbSQL.Append(" AND ")
           sbSQL.Append(dba.GetParametersSql("HOJINNO"))
           sbSQL.Append(" AND ")
		sbSQL.Append(dba.GetParametersSql("MOSHIDENO"))

		dba.SqlAdapterNew(sbSQL.ToString)

		dba.AdpCommandParametersAdd("DELFLG", OleDb.OleDbType.VarWChar, Constants.KBN_07_NOT_DELETE, -1)
		dba.AdpCommandParametersAdd("NENGETSU", OleDb.OleDbType.VarWChar, model.Nengetsu, -1)
           dba.AdpCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, model.HojinNo, -1)
           dba.AdpCommandParametersAdd("MOSHIDENO", OleDb.OleDbType.VarWChar, moshideNo, -1)

		' An empty table means the number is not on file for that company and month, and a single
		' row means it is.
		Return dba.SqlAdapterFill(True).Tables(0)

	End Function

	''' <summary>受理ヘッダ情報の追加登録</summary>
	Public Function InsertJyuriHead(model As FM4HeadModel) As Integer

		' Inserts one header row for a send. The VALUES placeholders and the parameter list run in
		' the same column order, so adding a column means adding it at the same position in all
		' three lists.
		Dim sbSQL As New StringBuilder

		sbSQL.Append("INSERT INTO ")
		sbSQL.Append("T2_JYURI_HEAD ")
		sbSQL.Append("( ")
		sbSQL.Append(" [HOJINNO] ")
		sbSQL.Append(" , [NENGETSUDO] ")
		sbSQL.Append(" , [SOSHINSU] ")
		sbSQL.Append(" , [MOSHIDESU] ")
		sbSQL.Append(" , [JYUSINTIME] ")
		sbSQL.Append(" , [TOROKUID] ")
		sbSQL.Append(" , [TOROKUDATE] ")
		sbSQL.Append(" , [TOROKUPCID] ")
		sbSQL.Append(" , [TOROKUPGID] ")
		sbSQL.Append(" , [UPDID] ")
		sbSQL.Append(" , [UPDDATE] ")
		sbSQL.Append(" , [UPDPCID] ")
		sbSQL.Append(" , [UPDPGID] ")
		sbSQL.Append(" ) ")
		sbSQL.Append(" VALUES ")
		sbSQL.Append(" ( ")
		' HOJINNO, NENGETSUDO and SOSHINSU are the key that GetJuriHeadData, GetCsvJuriHeadData
		' and UpdJyuriHead use to find this row again.
		sbSQL.Append(dba.GetParametersSqlItem("HOJINNO"))
		sbSQL.Append(" , " & dba.GetParametersSqlItem("NENGETSUDO"))
		sbSQL.Append(" , " & dba.GetParametersSqlItem("SOSHINSU"))
		sbSQL.Append(" , " & dba.GetParametersSqlItem("MOSHIDESU"))
		sbSQL.Append(" , " & dba.GetParametersSqlItem("JYUSINTIME"))
		sbSQL.Append(" , " & dba.GetParametersSqlItem("TOROKUID"))
		sbSQL.Append(" , " & dba.GetParametersSqlItem("TOROKUDATE"))
		sbSQL.Append(" , " & dba.GetParametersSqlItem("TOROKUPCID"))
		sbSQL.Append(" , " & dba.GetParametersSqlItem("TOROKUPGID"))
		sbSQL.Append(" , " & dba.GetParametersSqlItem("UPDID"))
		sbSQL.Append(" , " & dba.GetParametersSqlItem("UPDDATE"))
		sbSQL.Append(" , " & dba.GetParametersSqlItem("UPDPCID"))
		sbSQL.Append(" , " & dba.GetParametersSqlItem("UPDPGID"))
           sbSQL.Append(") ")

		dba.SqlCommandNew(sbSQL.ToString)
		dba.SqlCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, model.HojinNo, -1)
		dba.SqlCommandParametersAdd("NENGETSUDO", OleDb.OleDbType.VarWChar, model.Nengetsudo, -1)
		dba.SqlCommandParametersAdd("SOSHINSU", OleDb.OleDbType.Integer, model.Soshinsu, -1)
		dba.SqlCommandParametersAdd("MOSHIDESU", OleDb.OleDbType.Integer, model.Mossu, -1)
		' The receipt time is the current local clock formatted as 17 digits: year, month, day,
		' hour, minute, second and milliseconds. It is stored as text, so sorting the strings
		' follows time order.
		dba.SqlCommandParametersAdd("JYUINTIME", OleDb.OleDbType.VarWChar, System.DateTime.Now.ToString("yyyyMMddHHmmssfff"), -1)
		dba.SqlCommandParametersAdd("TOROKUID", OleDb.OleDbType.VarWChar, AppStorage.tantocode, -1)
		' The registered and updated audit values are set to the same user, PC, program and date
		' on insert.
		dba.SqlCommandParametersAdd("TOROKUDATE", OleDb.OleDbType.DBTimeStamp, dba.GetDate, -1)
		dba.SqlCommandParametersAdd("TOROKUPCID", OleDb.OleDbType.VarWChar, AppStorage.pcid, -1)
		dba.SqlCommandParametersAdd("TOROKUPGID", OleDb.OleDbType.VarWChar, AppStorage.pgid, -1)
		dba.SqlCommandParametersAdd("UPDID", OleDb.OleDbType.VarWChar, AppStorage.tantocode, -1)
		dba.SqlCommandParametersAdd("UPDDATE", OleDb.OleDbType.DBTimeStamp, dba.GetDate, -1)
		dba.SqlCommandParametersAdd("UPDPCID", OleDb.OleDbType.VarWChar, AppStorage.pcid, -1)
		dba.SqlCommandParametersAdd("UPDPGID", OleDb.OleDbType.VarWChar, AppStorage.pgid, -1)

           ' Passes back whatever SqlCommandExecuteNonQuery returns for the insert.
           Return dba.SqlCommandExecuteNonQuery(True)

	End Function

	''' <summary>受理情報情報の追加登録</summary>
	Public Sub InsertJyuriInfo(modelHead As FM4HeadModel, modelInfo As FM4InfoModel)

		' Inserts one detail row for a request in a send. The key combines the request number from
		' modelInfo with company, month and send count from modelHead, so the header model must
		' describe the same send.
		Dim sbSQL As New StringBuilder

		sbSQL.Append("INSERT INTO ")
           sbSQL.Append("T3_JYURI_INFO ")
           sbSQL.Append("( ")
           sbSQL.Append(" [MOSHIDENO] ")
           sbSQL.Append(" , [HOJINNO] ")
           sbSQL.Append(" , [NENGETSUDO] ")
           sbSQL.Append(" , [SOSHINSU] ")
           sbSQL.Append(" , [SYORIKEKKA] ")
           sbSQL.Append(" , [UKENO] ")
           sbSQL.Append(" , [SEKOU] ")
           sbSQL.Append(" , [TOROKUID] ")
           sbSQL.Append(" , [TOROKUDATE] ")
           sbSQL.Append(" , [TOROKUPCID] ")
           sbSQL.Append(" , [TOROKUPGID] ")
           sbSQL.Append(" , [UPDID] ")
           sbSQL.Append(" , [UPDDATE] ")
           sbSQL.Append(" , [UPDPCID] ")
           sbSQL.Append(" , [UPDPGID] ")
           sbSQL.Append(" ) ")
           sbSQL.Append(" VALUES ")
           sbSQL.Append(" ( ")
           sbSQL.Append(dba.GetParametersSqlItem("MOSHIDENO"))
           sbSQL.Append(" , " & dba.GetParametersSqlItem("HOJINNO"))
           sbSQL.Append(" , " & dba.GetParametersSqlItem("NENGETSUDO"))
           sbSQL.Append(" , " & dba.GetParametersSqlItem("SOSHINSU"))
           sbSQL.Append(" , " & dba.GetParametersSqlItem("SYORIKEKKA"))
           sbSQL.Append(" , " & dba.GetParametersSqlItem("UKENO"))
           sbSQL.Append(" , " & dba.GetParametersSqlItem("SEKOU"))
           sbSQL.Append(" , " & dba.GetParametersSqlItem("TOROKUID"))
           sbSQL.Append(" , " & dba.GetParametersSqlItem("TOROKUDATE"))
           sbSQL.Append(" , " & dba.GetParametersSqlItem("TOROKUPCID"))
           sbSQL.Append(" , " & dba.GetParametersSqlItem("TOROKUPGID"))
           sbSQL.Append(" , " & dba.GetParametersSqlItem("UPDID"))
           sbSQL.Append(" , " & dba.GetParametersSqlItem("UPDDATE"))
           sbSQL.Append(" , " & dba.GetParametersSqlItem("UPDPCID"))
           sbSQL.Append(" , " & dba.GetParametersSqlItem("UPDPGID"))
           sbSQL.Append(") ")


           dba.SqlCommandNew(sbSQL.ToString)
           dba.SqlCommandParametersAdd("MOSHIDENO", OleDb.OleDbType.VarWChar, modelInfo.Mosbangou, -1)
           dba.SqlCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, modelHead.HojinNo, -1)
           dba.SqlCommandParametersAdd("NENGETSUNO", OleDb.OleDbType.VarWChar, modelHead.Nengetsudo, -1)
           ' The send count comes from the header model, so every detail row inserted with one
           ' header shares its SOSHINSU.
           dba.SqlCommandParametersAdd("SOSHINSU", OleDb.OleDbType.Integer, modelHead.Soshinsu, -1)
		dba.SqlCommandParametersAdd("SYORIKEKKA", OleDb.OleDbType.VarWChar, modelInfo.Syorikekka, -1)
		dba.SqlCommandParametersAdd("UKENO", OleDb.OleDbType.VarWChar, modelInfo.Ukeno, -1)
		' SEKOU is bound as LongVarWChar, unlike the other text columns, which lets the comment
		' text exceed the short text length.
		dba.SqlCommandParametersAdd("SEKOU", OleDb.OleDbType.LongVarWChar, modelInfo.Sekou, -1)
           dba.SqlCommandParametersAdd("TOROKUID", OleDb.OleDbType.VarWChar, AppStorage.tantocode, -1)
		dba.SqlCommandParametersAdd("TOROKUDATE", OleDb.OleDbType.DBTimeStamp, dba.GetDate, -1)
		dba.SqlCommandParametersAdd("TOROKUPCID", OleDb.OleDbType.VarWChar, AppStorage.pcid, -1)
		dba.SqlCommandParametersAdd("TOROKUPGID", OleDb.OleDbType.VarWChar, AppStorage.pgid, -1)
		dba.SqlCommandParametersAdd("UPDID", OleDb.OleDbType.VarWChar, AppStorage.tantocode, -1)
		dba.SqlCommandParametersAdd("UPDDATE", OleDb.OleDbType.DBTimeStamp, dba.GetDate, -1)
		dba.SqlCommandParametersAdd("UPDPCID", OleDb.OleDbType.VarWChar, AppStorage.pcid, -1)
		dba.SqlCommandParametersAdd("UPDPGID", OleDb.OleDbType.VarWChar, AppStorage.pgid, -1)

		' The value returned by SqlCommandExecuteNonQuery is discarded here, unlike
		' InsertJyuriHead.
		dba.SqlCommandExecuteNonQuery(True)

	End Sub

	''' <summary>申出書マスタの更新</summary>
	Public Sub UpdMoshidesyo(modelHead As FM4HeadModel, modelInfo As FM4InfoModel)

		' Writes the confirmed quantities and a send status back onto the request in T1 after a
		' receipt. The row is found by month, company and request number, with no DELFLG
		' condition.
		Dim sbSQL As New StringBuilder

		sbSQL.Append("UPDATE ")
		sbSQL.Append("T1_MOSHIDESYO ")
		sbSQL.Append("SET ")
           ' The SET list and the parameter list below follow the same order: KASRYO, the flag,
           ' the four UPD* values, then KANKYO_KAKUNIN, followed by the three WHERE keys.
           sbSQL.Append(dba.GetParametersSql("KASRYO"))
           sbSQL.Append(" , " & dba.GetParametersSql("SOSHINFLG"))
           sbSQL.Append(" , " & dba.GetParametersSql("UPDID"))
           sbSQL.Append(" , " & dba.GetParametersSql("UPDDATE"))
           sbSQL.Append(" , " & dba.GetParametersSql("UPDPCID"))
           sbSQL.Append(" , " & dba.GetParametersSql("UPDPGID"))
           sbSQL.Append(" , " & dba.GetParametersSql("KANKYO_KAKUNIN"))
           sbSQL.Append("WHERE ")
           sbSQL.Append(dba.GetParametersSql("NENGETSU"))
           sbSQL.Append("AND ")
           sbSQL.Append(dba.GetParametersSql("HOJINNO"))
           sbSQL.Append("AND ")
           sbSQL.Append(dba.GetParametersSql("MOSHIDENO"))

           dba.SqlCommandNew(sbSQL.ToString)

           ' A remanded result sets the request back to the modification status, and any other
           ' result marks it as sent. Because Equals is called on modelInfo.Syorikekka, a Nothing
           ' result throws NullReferenceException before the update runs.
           Dim stsKKJK As String
           '送信フラグ
           If modelInfo.Syorikekka.Equals(Constants.KBN_09_REMAND) Then
               stsKKJK = Constants.KBN_05_MODIFICATION
           Else
               stsKKJK = Constants.KBN_05_SENT
           End If


           '確認数量
           dba.SqlCommandParametersAdd("KASRYO", OleDb.OleDbType.Decimal, modelInfo.Kakusu, -1)
           '送信フラグ
           dba.SqlCommandParametersAdd("SYORIKEKKA", OleDb.OleDbType.VarWChar, stsKKJK, -1)
           dba.SqlCommandParametersAdd("UPDID", OleDb.OleDbType.VarWChar, AppStorage.tantocode, -1)
           dba.SqlCommandParametersAdd("UPDDATE", OleDb.OleDbType.DBTimeStamp, dba.GetDate, -1)
           dba.SqlCommandParametersAdd("UPDPCID", OleDb.OleDbType.VarWChar, AppStorage.pcid, -1)
           dba.SqlCommandParametersAdd("UPDPGID", OleDb.OleDbType.VarWChar, AppStorage.pgid, -1)

           '確認環境排出数量
           dba.SqlCommandParametersAdd("KANKYO_KAKUNIN", OleDb.OleDbType.Decimal, modelInfo.KakuKankyo, -1)
           '年月度
           dba.SqlCommandParametersAdd("NENGETSU", OleDb.OleDbType.VarWChar, modelHead.Nengetsudo, -1)
           '法人番号
           dba.SqlCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, modelHead.HojinNo, -1)
           '申出番号
           dba.SqlCommandParametersAdd("MOSHIDENO", OleDb.OleDbType.VarWChar, modelInfo.Mosbangou, -1)

           ' The value returned by SqlCommandExecuteNonQuery is not used, so a key matching no row
           ' passes silently.
           dba.SqlCommandExecuteNonQuery(True)

       End Sub

       ''' <summary>受理ヘッダ情報の更新</summary>
       Public Function UpdJyuriHead(model As FM4HeadModel) As Integer

           ' Refreshes the request count and receipt time of an existing header, found by company,
           ' month and send count.
           Dim sbSQL As New StringBuilder

           sbSQL.Append("UPDATE ")
           sbSQL.Append("T2_JYURI_HEAD ")
           sbSQL.Append("SET ")
           ' Only the count, receipt time and UPD* audit columns change, and the TOROKU* values
           ' from the insert are kept.
           sbSQL.Append(" [MOSHIDESU] = " & dba.GetParametersSqlItem("MOSHIDESU"))
           sbSQL.Append(" , [JYUSINTIME] = " & dba.GetParametersSqlItem("JYUSINTIME"))
           sbSQL.Append(" , [UPDID] = " & dba.GetParametersSqlItem("UPDID"))
           sbSQL.Append(" , [UPDDATE] = " & dba.GetParametersSqlItem("UPDDATE"))
           sbSQL.Append(" , [UPDPCID] = " & dba.GetParametersSqlItem("UPDPCID"))
           sbSQL.Append(" , [UPDPGID] = " & dba.GetParametersSqlItem("UPDPGID"))
           sbSQL.Append("WHERE ")
           sbSQL.Append(dba.GetParametersSql("HOJINNO"))
           sbSQL.Append(" AND " & dba.GetParametersSql("NENGETSUDO"))
           sbSQL.Append(" AND " & dba.GetParametersSql("SOSHINSU"))

           dba.SqlCommandNew(sbSQL.ToString)
           dba.SqlCommandParametersAdd("MOSHIDESU", OleDb.OleDbType.Integer, model.Mossu, -1)
           ' A fresh 17-digit timestamp is taken, so the header shows the time of this update
           ' rather than of the first insert.
           dba.SqlCommandParametersAdd("JYUINTIME", OleDb.OleDbType.VarWChar, System.DateTime.Now.ToString("yyyyMMddHHmmssfff"), -1)
           dba.SqlCommandParametersAdd("UPDID", OleDb.OleDbType.VarWChar, AppStorage.tantocode, -1)
           dba.SqlCommandParametersAdd("UPDDATE", OleDb.OleDbType.DBTimeStamp, dba.GetDate, -1)
           dba.SqlCommandParametersAdd("UPDPCID", OleDb.OleDbType.VarWChar, AppStorage.pcid, -1)
           dba.SqlCommandParametersAdd("UPDPGID", OleDb.OleDbType.VarWChar, AppStorage.pgid, -1)
           dba.SqlCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, model.HojinNo, -1)
           dba.SqlCommandParametersAdd("NENGETSUDO", OleDb.OleDbType.VarWChar, model.Nengetsudo, -1)
           dba.SqlCommandParametersAdd("SOSHINSU", OleDb.OleDbType.Integer, model.Soshinsu, -1)

           ' Passes back whatever SqlCommandExecuteNonQuery returns, which lets the caller act on
           ' the outcome of the update.
           Return dba.SqlCommandExecuteNonQuery(True)

       End Function

       ''' <summary>受理情報情報の更新</summary>
       Public Function UpdyuriInfo(modelHead As FM4HeadModel, modelInfo As FM4InfoModel) As Integer

		' Overwrites the result, receipt number and comment of an existing detail row. It takes
		' the same key as InsertJyuriInfo, with the request number from modelInfo and the rest
		' from modelHead.
		Dim sbSQL As New StringBuilder

		sbSQL.Append("UPDATE ")
           sbSQL.Append("T3_JYURI_INFO ")
           sbSQL.Append("SET ")
           sbSQL.Append(" [SYORIKEKKA] = " & dba.GetParametersSqlItem("SYORIKEKKA"))
		sbSQL.Append(" , [UKENO] = " & dba.GetParametersSqlItem("UKENO"))
		sbSQL.Append(" , [SEKOU] = " & dba.GetParametersSqlItem("SEKOU"))
		sbSQL.Append(" , [UPDID] = " & dba.GetParametersSqlItem("UPDID"))
		sbSQL.Append(" , [UPDDATE] = " & dba.GetParametersSqlItem("UPDDATE"))
		sbSQL.Append(" , [UPDPCID] = " & dba.GetParametersSqlItem("UPDPCID"))
		sbSQL.Append(" , [UPDPGID] = " & dba.GetParametersSqlItem("UPDPGID"))
		sbSQL.Append("WHERE ")
		' All four key columns are required, so the same request in another send (a different
		' SOSHINSU) is left unchanged.
		sbSQL.Append(dba.GetParametersSql("MOSHIDENO"))
		sbSQL.Append(" AND " & dba.GetParametersSql("HOJINNO"))
		sbSQL.Append(" AND " & dba.GetParametersSql("NENGETSUDO"))
           sbSQL.Append(" AND " & dba.GetParametersSql("SOSHINSU"))

           dba.SqlCommandNew(sbSQL.ToString)
           dba.SqlCommandParametersAdd("SYORIKEKKA", OleDb.OleDbType.VarWChar, modelInfo.Syorikekka, -1)
		dba.SqlCommandParametersAdd("UKENO", OleDb.OleDbType.VarWChar, modelInfo.Ukeno, -1)
           dba.SqlCommandParametersAdd("SEKOU", OleDb.OleDbType.LongVarWChar, modelInfo.Sekou, -1)
           dba.SqlCommandParametersAdd("UPDID", OleDb.OleDbType.VarWChar, AppStorage.tantocode, -1)
		dba.SqlCommandParametersAdd("UPDDATE", OleDb.OleDbType.DBTimeStamp, dba.GetDate, -1)
		dba.SqlCommandParametersAdd("UPDPCID", OleDb.OleDbType.VarWChar, AppStorage.pcid, -1)
		dba.SqlCommandParametersAdd("UPDPGID", OleDb.OleDbType.VarWChar, AppStorage.pgid, -1)
           dba.SqlCommandParametersAdd("MOSHIDENO", OleDb.OleDbType.VarWChar, modelInfo.Mosbangou, -1)
		dba.SqlCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, modelHead.HojinNo, -1)
           dba.SqlCommandParametersAdd("NENGETSUNO", OleDb.OleDbType.VarWChar, modelHead.Nengetsudo, -1)
           dba.SqlCommandParametersAdd("SOSHINSU", OleDb.OleDbType.Integer, modelHead.Soshinsu, -1)

           ' Passes back whatever SqlCommandExecuteNonQuery returns for the update.
           Return dba.SqlCommandExecuteNonQuery(True)

	End Function

End Class
