' Reads and writes rows of M1_MOSHIDESYA and carries a change of HOJINNO over to M3_TANTOMOUSHIDE,
' T1_MOSHIDESYO, T7_MOSHIDESEIBUN and T8_MOSHIDEYOTO. Every method follows the same sequence on
' the shared dba object: build the SQL text in a StringBuilder, open a new adapter or command on
' dba, add the parameters, then fill or execute. Reads filter on DELFLG equal to
' Constants.KBN_07_NOT_DELETE (optional in GetMoshidesya), and the insert writes that same value,
' so newly added rows show up in the reads. The update methods find rows by model.keyKaicode and
' write model.kaicode, so one MG005Model carries both the old and the new code. They also stamp
' the UPD audit columns from AppStorage and dba.GetDate.
Imports System.Text
Namespace Offer.DataAccess
    ''' <summary>
    ''' Holds no state of its own beyond the dba reference set in the constructor, so every call
    ''' runs on whatever connection and transaction that DBAccess object currently has.
    ''' </summary>
    Public Class MG005DataAccess
        Inherits BaseDataAccess

        ''' <summary>
        ''' The caller's DBAccess object is stored, not a new connection, so these statements share
        ''' its connection with any other data-access class given the same object.
        ''' </summary>
        Public Sub New(ByRef rdba As DBAccess)
            dba = rdba
        End Sub

        ' ====================================================================================================
        ' 説明  :  申込先一覧の抽出（Function GetMoshidesyaList）
        '          申込先マスタから全件を一意にデータの抽出を行う
        '
        ' ====================================================================================================
        Public Function GetMoshidesyaList() As DataTable

            ' Lists every display column with an M_ prefix alias. Callers reading the resulting
            ' DataTable must use the aliased names such as M_HOJINNAME, not the raw column names.
            Dim sql As New StringBuilder
            sql.Append("select ")
            sql.Append("  [HOJINNO] AS [M_HOJINNO] ")
            sql.Append(" ,[HOJINNAME] AS [M_HOJINNAME] ")
            sql.Append(" ,[DAISHIMEI] AS [M_DAISHIMEI] ")
            sql.Append(" ,[YAKUSYOKU] AS [M_YAKUSYOKU] ")
            sql.Append(" ,[ADDRESS] AS [M_ADDRESS] ")
            sql.Append(" ,[HEN_YUBINNO] AS [M_HEN_YUBINNO] ")
            sql.Append(" ,[HEN_ADDRESS] AS [M_HEN_ADDRESS] ")
            sql.Append(" ,[HEN_BUKKEN] AS [M_HEN_BUKKEN] ")
            sql.Append(" ,[HEN_HOJINNAME] AS [M_HEN_HOJINNAME] ")
            sql.Append(" ,[HEN_BUSHO] AS [M_HEN_BUSHO] ")
            sql.Append(" ,[HEN_TANTO] AS [M_HEN_TANTO] ")
            sql.Append(" ,[UPDDATE] AS [M_UPDDATE] ")
            sql.Append("from ")
            sql.Append("  M1_MOSHIDESYA ")
            ' Only the DELFLG condition is applied, so the result is every row not marked deleted.
            ' An empty table yields a DataTable with the columns and zero rows.
            sql.Append("where ").Append(dba.GetParametersSql("DELFLG"))
            sql.Append("order by ")
            sql.Append("HOJINNO")

            ' The adapter must be created before its parameters are added, because the parameters
            ' attach to the adapter's command.
            dba.SqlAdapterNew(sql.ToString)
            dba.AdpCommandParametersAdd("DELFLG", OleDb.OleDbType.VarWChar, Constants.KBN_07_NOT_DELETE)
            ' Only the first table of the filled result set is returned, which is the single
            ' select above.
            Return dba.SqlAdapterFill(True).Tables(0)

        End Function

        ' ====================================================================================================
        ' 説明  :  申込先の抽出（Function GetMoshidesya）
        '          申込先マスタから1件にデータの抽出を行う
        '
        ' ArgumentList:
        '          kaiCode           String      : 貸主コード
        '
        ' ====================================================================================================
        Public Function GetMoshidesya(ByVal kaiCode As String, Optional ByVal checkDelFlg As Boolean = True) As DataTable

            ' Returns only HOJINNO and UPDDATE, enough for a caller to test whether a code exists
            ' and to read its last update time. No matching row gives zero rows.
            Dim sql As New StringBuilder
            sql.Append("select ")
            sql.Append("  [HOJINNO] ")
            sql.Append(" ,[UPDDATE] ")
            sql.Append("from ")
            sql.Append("  M1_MOSHIDESYA ")
            sql.Append("where ")
            ' Matches the code exactly, so with a unique code at most one row comes back and the
            ' order by has no visible effect.
            sql.Append(dba.GetParametersSql("HOJINNO"))
            ' The DELFLG condition and its parameter below are gated by the same flag and must
            ' stay paired. Adding the condition without the parameter, or the reverse, would leave
            ' the placeholders and parameters out of step. Passing False also finds rows marked
            ' deleted, for example to check a code before reusing it.
            If checkDelFlg Then
                sql.Append("and ")
                sql.Append(dba.GetParametersSql("DELFLG"))
            End If
            sql.Append("order by ")
            sql.Append("HOJINNO")

            ' Parameters are added in the same order as their placeholders appear in the text.
            ' OleDb binds by position, so keep the two sequences aligned.
            dba.SqlAdapterNew(sql.ToString)
            dba.AdpCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, kaiCode)
            ' With checkDelFlg = False only the HOJINNO parameter is added, matching the single
            ' condition in the text.
            If checkDelFlg Then
                dba.AdpCommandParametersAdd("DELFLG", OleDb.OleDbType.VarWChar, Constants.KBN_07_NOT_DELETE)
            End If
            ' Returns the first table of the fill. An unknown kaiCode gives an empty table, not
            ' Nothing.
            Return dba.SqlAdapterFill(True).Tables(0)

        End Function

        ' ====================================================================================================
        ' 説明  :  申込先の１件追加処理（Function InsMoshidesya）
        '          画面にて入力したレコードを申込先マスタに１件追加する。
        '
        ' ArgumentList:
        '          model       MG005Model :物件検索情報Model
        '
        ' 戻り値：無し
        '
        ' ====================================================================================================
        Public Sub InsMoshidesya(ByVal model As MG005Model)
            ' Lists all twenty columns, including both registration (TOROKU) and update (UPD)
            ' audit columns, so a new row starts with the creation and last-update stamps equal in
            ' user, PC and program.
            Dim sql As New StringBuilder
            sql.Append("insert into ")
            sql.Append("  M1_MOSHIDESYA ")
            sql.Append("( ")
            sql.Append("  [HOJINNO]")
            sql.Append(", [HOJINNAME]")
            sql.Append(", [DAISHIMEI]")
            sql.Append(", [YAKUSYOKU]")
            sql.Append(", [ADDRESS]")
            sql.Append(", [HEN_YUBINNO]")
            sql.Append(", [HEN_ADDRESS]")
            sql.Append(", [HEN_BUKKEN]")
            sql.Append(", [HEN_HOJINNAME]")
            sql.Append(", [HEN_BUSHO]")
            sql.Append(", [HEN_TANTO]")
            sql.Append(", [DELFLG]")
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
            ' The value list must hold the same twenty items, in the same order, as the column
            ' list above. Each placeholder pairs positionally with the parameter added at the same
            ' index further down.
            sql.Append(dba.GetParametersSqlItem("KAICODE"))
            sql.Append(", ").Append(dba.GetParametersSqlItem("HOJINNAME"))
            sql.Append(", ").Append(dba.GetParametersSqlItem("DAISHIMEI"))
            sql.Append(", ").Append(dba.GetParametersSqlItem("YAKUSYOKU"))
            sql.Append(", ").Append(dba.GetParametersSqlItem("ADDRESS"))
            sql.Append(", ").Append(dba.GetParametersSqlItem("HEN_YUBINNO"))
            sql.Append(", ").Append(dba.GetParametersSqlItem("HEN_ADDRESS"))
            sql.Append(", ").Append(dba.GetParametersSqlItem("HEN_BUKKEN"))
            sql.Append(", ").Append(dba.GetParametersSqlItem("HEN_HOJINNAME"))
            sql.Append(", ").Append(dba.GetParametersSqlItem("HEN_BUSHO"))
            sql.Append(", ").Append(dba.GetParametersSqlItem("HEN_TANTO"))
            sql.Append(", ").Append(dba.GetParametersSqlItem("DELFLG"))
            sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUID"))
            sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUDATE"))
            sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUPCID"))
            sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUPGID"))
            sql.Append(", ").Append(dba.GetParametersSqlItem("UPDID"))
            sql.Append(", ").Append(dba.GetParametersSqlItem("UPDDATE"))
            sql.Append(", ").Append(dba.GetParametersSqlItem("UPDPCID"))
            sql.Append(", ").Append(dba.GetParametersSqlItem("UPDPGID"))
            sql.Append(")")


            ' Parameters follow the placeholder order exactly. The first one carries model.kaicode
            ' into HOJINNO. Long text fields are typed LongVarWChar and short codes VarWChar.
            dba.SqlCommandNew(sql.ToString)
            dba.SqlCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, model.kaicode)
            dba.SqlCommandParametersAdd("HOJINNAME", OleDb.OleDbType.LongVarWChar, model.hojinname)
            dba.SqlCommandParametersAdd("DAISHIMEI", OleDb.OleDbType.VarWChar, model.daishimei)
            dba.SqlCommandParametersAdd("YAKUSYOKU", OleDb.OleDbType.VarWChar, model.yakusyoku)
            dba.SqlCommandParametersAdd("ADDRESS", OleDb.OleDbType.LongVarWChar, model.address)
            dba.SqlCommandParametersAdd("HEN_YUBINNO", OleDb.OleDbType.VarWChar, model.henYubinno)
            dba.SqlCommandParametersAdd("HEN_ADDRESS", OleDb.OleDbType.LongVarWChar, model.henAddress)
            dba.SqlCommandParametersAdd("HEN_BUKKEN", OleDb.OleDbType.VarWChar, model.henBukken)
            dba.SqlCommandParametersAdd("HEN_HOJINNAME", OleDb.OleDbType.LongVarWChar, model.henHojinname)
            dba.SqlCommandParametersAdd("HEN_BUSHO", OleDb.OleDbType.LongVarWChar, model.henBusho)
            dba.SqlCommandParametersAdd("HEN_TANTO", OleDb.OleDbType.VarWChar, model.henTanto)
            ' The new row is always written as not deleted, using the same constant the reads
            ' filter on, so it appears in GetMoshidesyaList straight away.
            dba.SqlCommandParametersAdd("DELFLG", OleDb.OleDbType.VarWChar, Constants.KBN_07_NOT_DELETE)
            ' The registering and updating user, PC and program are both taken from AppStorage, so
            ' they are identical at insert time. dba.GetDate is called separately for TOROKUDATE
            ' and UPDDATE.
            dba.SqlCommandParametersAdd("TOROKUID", OleDb.OleDbType.VarWChar, AppStorage.tantocode)
            dba.SqlCommandParametersAdd("TOROKUDATE", OleDb.OleDbType.DBTimeStamp, dba.GetDate)
            dba.SqlCommandParametersAdd("TOROKUPCID", OleDb.OleDbType.VarWChar, AppStorage.pcid)
            dba.SqlCommandParametersAdd("TOROKUPGID", OleDb.OleDbType.VarWChar, AppStorage.pgid)
            dba.SqlCommandParametersAdd("UPDID", OleDb.OleDbType.VarWChar, AppStorage.tantocode)
            dba.SqlCommandParametersAdd("UPDDATE", OleDb.OleDbType.DBTimeStamp, dba.GetDate)
            dba.SqlCommandParametersAdd("UPDPCID", OleDb.OleDbType.VarWChar, AppStorage.pcid)
            dba.SqlCommandParametersAdd("UPDPGID", OleDb.OleDbType.VarWChar, AppStorage.pgid)
            ' Runs the insert. A duplicate HOJINNO, if the table enforces uniqueness, surfaces
            ' from this call, not from any check in this method.
            dba.SqlCommandExecuteNonQuery(True)

        End Sub

        ' ====================================================================================================
        ' 説明  :  申込先の１件更新処理（Function UpdMoshidesya）
        '          画面にて入力したレコードを申込先名マスタに１件更新する。
        '
        ' ArgumentList:
        '          model       MG005Model :物件検索情報Model
        '
        ' 戻り値：無し
        '
        ' ====================================================================================================
        Public Sub UpdMoshidesya(ByVal model As MG005Model)
            ' Rewrites every editable field of one row, including the code itself. DELFLG and the
            ' TOROKU columns are left out, so the deleted state and the creation stamps survive
            ' the update.
            Dim sql As New StringBuilder

            sql.Append("update ")
            sql.Append("  M1_MOSHIDESYA ")
            sql.Append("set ")

            ' HOJINNO is in the set list so the code itself can change. The row is located by the
            ' separate KEYKAICODE value below, not by this parameter.
            sql.Append(dba.GetParametersSql("HOJINNO"))
            sql.Append(", ").Append(dba.GetParametersSql("HOJINNAME"))
            sql.Append(", ").Append(dba.GetParametersSql("DAISHIMEI"))
            sql.Append(", ").Append(dba.GetParametersSql("YAKUSYOKU"))
            sql.Append(", ").Append(dba.GetParametersSql("ADDRESS"))
            sql.Append(", ").Append(dba.GetParametersSql("HEN_YUBINNO"))
            sql.Append(", ").Append(dba.GetParametersSql("HEN_ADDRESS"))
            sql.Append(", ").Append(dba.GetParametersSql("HEN_BUKKEN"))
            sql.Append(", ").Append(dba.GetParametersSql("HEN_HOJINNAME"))
            sql.Append(", ").Append(dba.GetParametersSql("HEN_BUSHO"))
            sql.Append(", ").Append(dba.GetParametersSql("HEN_TANTO"))
            sql.Append(", ").Append(dba.GetParametersSql("UPDID"))
            sql.Append(", ").Append(dba.GetParametersSql("UPDDATE"))
            sql.Append(", ").Append(dba.GetParametersSql("UPDPCID"))
            sql.Append(", ").Append(dba.GetParametersSql("UPDPGID"))

            ' The key is compared through a differently named placeholder because the HOJINNO
            ' parameter already carries the new value. For example, keyKaicode "A01" and kaicode
            ' "B02" move the row from A01 to B02. When both are equal, the row is simply
            ' overwritten in place.
            sql.Append("where ")
            sql.Append("  [HOJINNO] = ")
            sql.Append(dba.GetParametersSqlItem("KEYKAICODE"))

            dba.SqlCommandNew(sql.ToString)

            ' Parameter order mirrors the set list and then the where clause. KEYKAICODE must stay
            ' last because its placeholder comes last in the text.
            dba.SqlCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, model.kaicode)
            dba.SqlCommandParametersAdd("HOJINNAME", OleDb.OleDbType.LongVarWChar, model.hojinname)
            dba.SqlCommandParametersAdd("DAISHIMEI", OleDb.OleDbType.VarWChar, model.daishimei)
            dba.SqlCommandParametersAdd("YAKUSYOKU", OleDb.OleDbType.VarWChar, model.yakusyoku)
            dba.SqlCommandParametersAdd("ADDRESS", OleDb.OleDbType.LongVarWChar, model.address)
            dba.SqlCommandParametersAdd("HEN_YUBINNO", OleDb.OleDbType.VarWChar, model.henYubinno)
            dba.SqlCommandParametersAdd("HEN_ADDRESS", OleDb.OleDbType.LongVarWChar, model.henAddress)
            dba.SqlCommandParametersAdd("HEN_BUKKEN", OleDb.OleDbType.VarWChar, model.henBukken)
            dba.SqlCommandParametersAdd("HEN_HOJINNAME", OleDb.OleDbType.LongVarWChar, model.henHojinname)
            dba.SqlCommandParametersAdd("HEN_BUSHO", OleDb.OleDbType.LongVarWChar, model.henBusho)
            dba.SqlCommandParametersAdd("HEN_TANTO", OleDb.OleDbType.VarWChar, model.henTanto)
            dba.SqlCommandParametersAdd("UPDID", OleDb.OleDbType.VarWChar, AppStorage.tantocode)
            dba.SqlCommandParametersAdd("UPDDATE", OleDb.OleDbType.DBTimeStamp, dba.GetDate)
            dba.SqlCommandParametersAdd("UPDPCID", OleDb.OleDbType.VarWChar, AppStorage.pcid)
            dba.SqlCommandParametersAdd("UPDPGID", OleDb.OleDbType.VarWChar, AppStorage.pgid)
            ' If no row has the old code, the update affects nothing and no error is raised by
            ' this method.
            dba.SqlCommandParametersAdd("KEYKAICODE", OleDb.OleDbType.VarWChar, model.keyKaicode)

            dba.SqlCommandExecuteNonQuery(True)
        End Sub

        ' ====================================================================================================
        ' 説明  :  担当者との申込先の１件更新処理（Function UpdTantoMoshide）
        '          画面にて入力したレコードを担当者申込先マスタに１件更新する。
        '
        ' ArgumentList:
        '          model       MG005Model :物件検索情報Model
        '
        ' 戻り値：無し
        '
        ' ====================================================================================================
        Public Sub UpdTantoMoshide(ByVal model As MG005Model)
            ' Repoints every M3_TANTOMOUSHIDE row from the old code to the new one, along with the
            ' update stamps. Unlike the master update, this can touch many rows, because the where
            ' clause is not limited to one row.
            Dim sql As New StringBuilder

            sql.Append("update ")
            sql.Append("  M3_TANTOMOUSHIDE ")
            sql.Append("set ")

            ' Only HOJINNO and the audit columns change. Any other columns of these rows keep
            ' their values.
            sql.Append(dba.GetParametersSql("HOJINNO"))
            sql.Append(", ").Append(dba.GetParametersSql("UPDID"))
            sql.Append(", ").Append(dba.GetParametersSql("UPDDATE"))
            sql.Append(", ").Append(dba.GetParametersSql("UPDPCID"))
            sql.Append(", ").Append(dba.GetParametersSql("UPDPGID"))

            sql.Append("where ")
            sql.Append("  [HOJINNO] = ")
            sql.Append(dba.GetParametersSqlItem("KEYKAICODE"))

            dba.SqlCommandNew(sql.ToString)

            dba.SqlCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, model.kaicode)
            dba.SqlCommandParametersAdd("UPDID", OleDb.OleDbType.VarWChar, AppStorage.tantocode)
            dba.SqlCommandParametersAdd("UPDDATE", OleDb.OleDbType.DBTimeStamp, dba.GetDate)
            dba.SqlCommandParametersAdd("UPDPCID", OleDb.OleDbType.VarWChar, AppStorage.pcid)
            dba.SqlCommandParametersAdd("UPDPGID", OleDb.OleDbType.VarWChar, AppStorage.pgid)
            ' The old code is bound last, matching the where clause placeholder at the end of the
            ' text.
            dba.SqlCommandParametersAdd("KEYKAICODE", OleDb.OleDbType.VarWChar, model.keyKaicode)

            dba.SqlCommandExecuteNonQuery(True)
        End Sub

        ' ====================================================================================================
        ' 説明  :  申込書更新処理（Function UpdMoshidesyo）
        '          画面にて入力したレコードを申込書を１件更新する。
        '
        ' ArgumentList:
        '          model       MG005Model :申込先Model
        '
        ' 戻り値：無し
        '
        ' ====================================================================================================
        Public Sub UpdMoshidesyo(ByVal model As MG005Model)
            ' Moves all T1_MOSHIDESYO rows from keyKaicode to kaicode. Running this without the
            ' matching master, M3, T7 and T8 updates would leave rows under different codes in
            ' different tables.
            Dim sql As New StringBuilder

            sql.Append("update ")
            sql.Append("  T1_MOSHIDESYO ")
            sql.Append("set ")

            sql.Append(dba.GetParametersSql("HOJINNO"))
            sql.Append(", ").Append(dba.GetParametersSql("UPDID"))
            sql.Append(", ").Append(dba.GetParametersSql("UPDDATE"))
            sql.Append(", ").Append(dba.GetParametersSql("UPDPCID"))
            sql.Append(", ").Append(dba.GetParametersSql("UPDPGID"))

            sql.Append("where ")
            sql.Append("  [HOJINNO] = ")
            sql.Append(dba.GetParametersSqlItem("KEYKAICODE"))

            dba.SqlCommandNew(sql.ToString)

            ' The same five set parameters and trailing key as the other propagation methods, in
            ' placeholder order.
            dba.SqlCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, model.kaicode)
            dba.SqlCommandParametersAdd("UPDID", OleDb.OleDbType.VarWChar, AppStorage.tantocode)
            dba.SqlCommandParametersAdd("UPDDATE", OleDb.OleDbType.DBTimeStamp, dba.GetDate)
            dba.SqlCommandParametersAdd("UPDPCID", OleDb.OleDbType.VarWChar, AppStorage.pcid)
            dba.SqlCommandParametersAdd("UPDPGID", OleDb.OleDbType.VarWChar, AppStorage.pgid)
            dba.SqlCommandParametersAdd("KEYKAICODE", OleDb.OleDbType.VarWChar, model.keyKaicode)
            dba.SqlCommandExecuteNonQuery(True)
        End Sub

        ' ====================================================================================================
        ' 説明  :  申込書更新処理（Function UpdMoshidesyoUkeNo）
        '          画面にて入力したレコードを申込書の受付番号を１件更新する。
        '
        ' ArgumentList:
        '          model       MG005Model :申込先Model
        '
        ' 戻り値：無し
        '
        ' ====================================================================================================
        Public Sub UpdMoshidesyoUkeNo(ByVal model As MG005Model)
            ' Rewrites the receipt number prefix on T1_MOSHIDESYO rows for the old code. It only
            ' changes UKENO and the audit columns, not HOJINNO.
            Dim sql As New StringBuilder

            sql.Append("update ")
            sql.Append("  T1_MOSHIDESYO ")
            sql.Append("set ")

            ' Keeps the last six characters of UKENO and puts the new code in front. For example,
            ' UKENO "A01000123" with kaicode "B02" becomes "B02000123". A UKENO shorter than six
            ' characters is kept whole behind the new prefix.
            sql.Append("UKENO = ").Append(dba.GetParametersSqlItem("UKENOHEAD")).Append(" + RIGHT(UKENO, 6)")
            sql.Append(", ").Append(dba.GetParametersSql("UPDID"))
            sql.Append(", ").Append(dba.GetParametersSql("UPDDATE"))
            sql.Append(", ").Append(dba.GetParametersSql("UPDPCID"))
            sql.Append(", ").Append(dba.GetParametersSql("UPDPGID"))

            sql.Append("where ")
            sql.Append("  [HOJINNO] = ")
            sql.Append(dba.GetParametersSqlItem("KEYKAICODE"))

            ' Rows whose SOSHINFLG equals Constants.KBN_05_SENT are skipped, so numbers already
            ' sent keep their old prefix. UKENO '*' rows are also skipped. Under SQL comparison
            ' rules, rows where SOSHINFLG or UKENO is NULL fail these conditions and are left
            ' unchanged too.
            sql.Append("  AND [SOSHINFLG] <> ").Append(dba.GetParametersSqlItem("SOSHINFLG"))
            sql.Append("  AND [UKENO] <> '*' ")


            dba.SqlCommandNew(sql.ToString)

            ' A Nothing kaicode becomes an empty string, so instead of passing a NULL prefix the
            ' update leaves only the last six characters. For example, "A01000123" becomes
            ' "000123".
            dba.SqlCommandParametersAdd("UKENOHEAD", OleDb.OleDbType.VarWChar, If(model.kaicode, String.Empty))
            dba.SqlCommandParametersAdd("UPDID", OleDb.OleDbType.VarWChar, AppStorage.tantocode)
            dba.SqlCommandParametersAdd("UPDDATE", OleDb.OleDbType.DBTimeStamp, dba.GetDate)
            dba.SqlCommandParametersAdd("UPDPCID", OleDb.OleDbType.VarWChar, AppStorage.pcid)
            dba.SqlCommandParametersAdd("UPDPGID", OleDb.OleDbType.VarWChar, AppStorage.pgid)
            dba.SqlCommandParametersAdd("KEYKAICODE", OleDb.OleDbType.VarWChar, model.keyKaicode)
            ' The sent flag value is bound last because its placeholder follows KEYKAICODE in the
            ' where clause.
            dba.SqlCommandParametersAdd("SOSHINFLG", OleDb.OleDbType.VarWChar, Constants.KBN_05_SENT)
            dba.SqlCommandExecuteNonQuery(True)
        End Sub

        ' ====================================================================================================
        ' 説明  :   申込先の成分の１件更新処理（Function UpdSeibun）
        '          申込先成分の申込先を１件更新する。
        '
        ' ArgumentList:
        '          model       MG005Model :物件検索情報Model
        '
        ' 戻り値：無し
        '
        ' ====================================================================================================
        Public Sub UpdSeibun(ByVal model As MG005Model)
            ' Moves every T7_MOSHIDESEIBUN row from the old code to the new one and stamps the
            ' update columns. All matching rows are changed, not just one.
            Dim sql As New StringBuilder

            sql.Append("update ")
            sql.Append("  T7_MOSHIDESEIBUN ")
            sql.Append("set ")

            sql.Append(dba.GetParametersSql("HOJINNO"))
            sql.Append(", ").Append(dba.GetParametersSql("UPDID"))
            sql.Append(", ").Append(dba.GetParametersSql("UPDDATE"))
            sql.Append(", ").Append(dba.GetParametersSql("UPDPCID"))
            sql.Append(", ").Append(dba.GetParametersSql("UPDPGID"))

            sql.Append("where ")
            sql.Append("  [HOJINNO] = ")
            sql.Append(dba.GetParametersSqlItem("KEYKAICODE"))

            dba.SqlCommandNew(sql.ToString)

            ' Bound in the order of the set list, with the old code last to match the where
            ' clause.
            dba.SqlCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, model.kaicode)
            dba.SqlCommandParametersAdd("UPDID", OleDb.OleDbType.VarWChar, AppStorage.tantocode)
            dba.SqlCommandParametersAdd("UPDDATE", OleDb.OleDbType.DBTimeStamp, dba.GetDate)
            dba.SqlCommandParametersAdd("UPDPCID", OleDb.OleDbType.VarWChar, AppStorage.pcid)
            dba.SqlCommandParametersAdd("UPDPGID", OleDb.OleDbType.VarWChar, AppStorage.pgid)
            dba.SqlCommandParametersAdd("KEYKAICODE", OleDb.OleDbType.VarWChar, model.keyKaicode)

            dba.SqlCommandExecuteNonQuery(True)
        End Sub

        ' ====================================================================================================
        ' 説明  :   申込先の用途の１件更新処理（Function UpdYoto）
        '          申込先用途の申込先を１件更新する。
        '
        ' ArgumentList:
        '          model       MG005Model :物件検索情報Model
        '
        ' 戻り値：無し
        '
        ' ====================================================================================================
        Public Sub UpdYoto(ByVal model As MG005Model)
            ' Moves every T8_MOSHIDEYOTO row from the old code to the new one and stamps the
            ' update columns. All matching rows are changed.
            Dim sql As New StringBuilder

            sql.Append("update ")
            sql.Append("  T8_MOSHIDEYOTO ")
            sql.Append("set ")

            sql.Append(dba.GetParametersSql("HOJINNO"))
            sql.Append(", ").Append(dba.GetParametersSql("UPDID"))
            sql.Append(", ").Append(dba.GetParametersSql("UPDDATE"))
            sql.Append(", ").Append(dba.GetParametersSql("UPDPCID"))
            sql.Append(", ").Append(dba.GetParametersSql("UPDPGID"))

            sql.Append("where ")
            sql.Append("  [HOJINNO] = ")
            sql.Append(dba.GetParametersSqlItem("KEYKAICODE"))

            dba.SqlCommandNew(sql.ToString)

            ' Bound in placeholder order. If keyKaicode matches no rows, the command simply
            ' affects none.
            dba.SqlCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, model.kaicode)
            dba.SqlCommandParametersAdd("UPDID", OleDb.OleDbType.VarWChar, AppStorage.tantocode)
            dba.SqlCommandParametersAdd("UPDDATE", OleDb.OleDbType.DBTimeStamp, dba.GetDate)
            dba.SqlCommandParametersAdd("UPDPCID", OleDb.OleDbType.VarWChar, AppStorage.pcid)
            dba.SqlCommandParametersAdd("UPDPGID", OleDb.OleDbType.VarWChar, AppStorage.pgid)
            dba.SqlCommandParametersAdd("KEYKAICODE", OleDb.OleDbType.VarWChar, model.keyKaicode)

            dba.SqlCommandExecuteNonQuery(True)
        End Sub
    End Class
End Namespace
