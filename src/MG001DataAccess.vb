Imports System.Data.OleDb
Imports OfferSystem.Offer.DataAccess

''' <summary>MG001のDAクラス</summary>
Public Class MG001DataAccess
    Inherits BaseDataAccess

    ''' <summary>インスタンス生成処理</summary>
    Sub New(ByRef rdba As DBAccess)
        ' Stores the caller's DBAccess in the inherited dba field. Every method below prepares and
        ' runs its statement through this one object, so each call replaces the adapter or command
        ' that the previous call left on it.
        dba = rdba
    End Sub

    ' *************************************************
    ' Function : GetTanto
    ' Overview : 担当者情報取得処理
    ' *************************************************
    Public Function GetTanto(tantoCd As String) As DataTable
        ' Despite its name, JOUKEN_SUB_OR holds an AND. A row is returned only when its code
        ' matches and its DELFLG shows it is not deleted.
        Const JOUKEN_PREFIX As String = "where "
        Const JOUKEN_SUB_OR As String = "  and "

        Dim sb As New System.Text.StringBuilder

        sb.Append("select ")
        sb.Append("  [TANTOCODE] ")
        sb.Append(" ,[PASSWORD] ")
        sb.Append(" ,[SHIMEI] ")
        sb.Append(" ,[KENGEN] ")
        sb.Append("from ")
        sb.Append("  M2_TANTO ")
        ' GetParametersSql supplies each condition's placeholder text. Conditions are appended in
        ' the same order as the parameters added below, which matters because OleDb binds
        ' parameters by position, not by name.
        sb.Append(JOUKEN_PREFIX).Append(dba.GetParametersSql("TANTOCODE"))
        sb.Append(JOUKEN_SUB_OR).Append(dba.GetParametersSql("DELFLG"))

        ' The adapter is created from the finished SQL before any parameter is added, because the
        ' parameters attach to the command it holds.
        dba.SqlAdapterNew(sb.ToString)
        ' The code travels as a parameter rather than as SQL text. The size argument is -1 for
        ' every parameter in this file.
        dba.AdpCommandParametersAdd("TANTOCODE", OleDbType.VarWChar, tantoCd, -1)
        dba.AdpCommandParametersAdd("DELFLG", OleDbType.VarWChar, Constants.KBN_07_NOT_DELETE, -1)
        ' Returns the first table of the fill, including PASSWORD and KENGEN. It has zero rows
        ' when the code is unknown or the row is flagged deleted, so callers should test
        ' Rows.Count.
        Return dba.SqlAdapterFill(True).Tables(0)
    End Function

    ' *************************************************
    ' Function : GetCountTanto
    ' Overview : 担当者数を取得する処理
    ' *************************************************
    Public Function GetCountTanto() As Integer
        ' Counts only rows whose DELFLG equals the not-deleted constant, so soft-deleted staff are
        ' left out.
        Const JOUKEN_PREFIX As String = "where "

        Dim sb As New System.Text.StringBuilder

        sb.Append("select ")
        sb.Append("  count([TANTOCODE]) as [DATA_COUNT] ")
        sb.Append("from ")
        sb.Append("  M2_TANTO ")
        sb.Append(JOUKEN_PREFIX).Append(dba.GetParametersSql("DELFLG"))

        dba.SqlAdapterNew(sb.ToString)
        dba.AdpCommandParametersAdd("DELFLG", OleDbType.VarWChar, Constants.KBN_07_NOT_DELETE, -1)
        ' COUNT without GROUP BY always yields exactly one row, so Rows(0) exists even when the
        ' table is empty. The value is turned into text and parsed back; for example, no active
        ' rows gives DATA_COUNT 0 and the method returns 0.
        Return Integer.Parse(dba.SqlAdapterFill(True).Tables(0).Rows(0)("DATA_COUNT").ToString)
    End Function

    ' *************************************************
    ' Function : GetCountTantomoushide
    ' Overview : 担当者他申し出数を取得する処理
    ' *************************************************
    Public Function GetCountTantomoushide() As Integer
        ' Same pattern against M3_TANTOMOUSHIDE. COUNT of a column skips rows where TANTOCODE is
        ' null, so such rows are not counted even when they are active.
        Const JOUKEN_PREFIX As String = "where "

        Dim sb As New System.Text.StringBuilder

        sb.Append("select ")
        sb.Append("  count([TANTOCODE]) as [DATA_COUNT] ")
        sb.Append("from ")
        sb.Append("  M3_TANTOMOUSHIDE ")
        sb.Append(JOUKEN_PREFIX).Append(dba.GetParametersSql("DELFLG"))

        dba.SqlAdapterNew(sb.ToString)
        dba.AdpCommandParametersAdd("DELFLG", OleDbType.VarWChar, Constants.KBN_07_NOT_DELETE, -1)
        ' Same single-row parse as GetCountTanto: zero matching rows returns 0, never an error
        ' from a missing row.
        Return Integer.Parse(dba.SqlAdapterFill(True).Tables(0).Rows(0)("DATA_COUNT").ToString)
    End Function

    ' *************************************************
    ' Function : GetCountTantoSupervisor
    ' Overview : 担当者（管理者）情報数を取得する処理
    ' *************************************************
    Public Function GetCountTantoSupervisor() As Integer
        ' Both conditions must hold: KENGEN equal to the supervisor constant, and the row not
        ' deleted.
        Const JOUKEN_PREFIX As String = "where "
        Const JOUKEN_SUB_OR As String = "  and "

        Dim sb As New System.Text.StringBuilder

        sb.Append("select ")
        sb.Append("  count([TANTOCODE]) as [DATA_COUNT] ")
        sb.Append("from ")
        sb.Append("  M2_TANTO ")
        sb.Append(JOUKEN_PREFIX).Append(dba.GetParametersSql("KENGEN"))
        sb.Append(JOUKEN_SUB_OR).Append(dba.GetParametersSql("DELFLG"))

        dba.SqlAdapterNew(sb.ToString)
        ' KENGEN is bound before DELFLG to match the order of the placeholders in the WHERE
        ' clause.
        dba.AdpCommandParametersAdd("KENGEN", OleDbType.VarWChar, Constants.KBN_01_SUPERVISOR, -1)
        dba.AdpCommandParametersAdd("DELFLG", OleDbType.VarWChar, Constants.KBN_07_NOT_DELETE, -1)
        ' Returns 0 when there is no active row with supervisor authority.
        Return Integer.Parse(dba.SqlAdapterFill(True).Tables(0).Rows(0)("DATA_COUNT").ToString)
    End Function

    ' *************************************************
    ' Function : GetCountMoshidesya
    ' Overview : 申込店舗数を取得する処理
    ' *************************************************
    Public Function GetCountMoshidesya() As Integer
        ' Counts HOJINNO in M1_MOSHIDESYA for active rows. Rows whose HOJINNO is null are not
        ' included in the count.
        Const JOUKEN_PREFIX As String = "where "

        Dim sb As New System.Text.StringBuilder

        sb.Append("select ")
        sb.Append("  count([HOJINNO]) as [DATA_COUNT] ")
        sb.Append("from ")
        sb.Append("  M1_MOSHIDESYA ")
        sb.Append(JOUKEN_PREFIX).Append(dba.GetParametersSql("DELFLG"))

        dba.SqlAdapterNew(sb.ToString)
        dba.AdpCommandParametersAdd("DELFLG", OleDbType.VarWChar, Constants.KBN_07_NOT_DELETE, -1)
        Return Integer.Parse(dba.SqlAdapterFill(True).Tables(0).Rows(0)("DATA_COUNT").ToString)
    End Function

    ' *************************************************
    ' Function : InsMoshidesya
    ' Overview : 申し出特約店データ登録処理
    ' *************************************************
    Public Function InsMoshidesya(modelList As List(Of FM1Model)) As Integer
        ' ret starts at 0 and counts the inserts that were run. An empty list executes nothing and
        ' returns 0.
        Dim ret As Integer

        '-------------------
        ' INSERT文の生成
        '-------------------
        Dim sb As New System.Text.StringBuilder
        ' The column list and the VALUES list must keep the same order. HOJINNO is last in both,
        ' and its parameter is likewise added last.
        sb.Append("insert into ")
        sb.Append("  M1_MOSHIDESYA ")
        sb.Append("( ")
        sb.Append("  [KAICODE]")
        sb.Append(",  [HOJINNAME]")
        sb.Append(", [DAISHIMEI]")
        sb.Append(", [YAKUSYOKU]")
        sb.Append(", [ADDRESS]")
        sb.Append(", [HEN_YUBINNO]")
        sb.Append(", [HEN_ADDRESS]")
        sb.Append(", [HEN_BUKKEN]")
        sb.Append(", [HEN_HOJINNAME]")
        sb.Append(", [HEN_BUSHO]")
        sb.Append(", [HEN_TANTO]")
        sb.Append(", [DELFLG]")
        sb.Append(", [TOROKUID]")
        sb.Append(", [TOROKUDATE]")
        sb.Append(", [TOROKUPCID]")
        sb.Append(", [TOROKUPGID]")
        sb.Append(", [UPDID]")
        sb.Append(", [UPDDATE]")
        sb.Append(", [UPDPCID]")
        sb.Append(", [UPDPGID]")
        sb.Append(", [HOJINNO]")
        sb.Append(") ")
        sb.Append("values ")
        sb.Append("( ").Append(dba.GetParametersSqlItem("KAICODE"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("HOJINNAME"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("DAISHIMEI"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("YAKUSYOKU"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("ADDRESS"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("HEN_YUBINNO"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("HEN_ADDRESS"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("HEN_BUKKEN"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("HEN_HOJINNAME"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("HEN_BUSHO"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("HEN_TANTO"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("DELFLG"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("TOROKUID"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("TOROKUDATE"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("TOROKUPCID"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("TOROKUPGID"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("UPDID"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("UPDDATE"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("UPDPCID"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("UPDPGID"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sb.Append(")")

        ' The command is built once and reused for every model; only the parameter values change
        ' from row to row.
        dba.SqlCommandNew(sb.ToString())

        For Each model As FM1Model In modelList
            ' Clearing is required because the same command is reused. Without it, the previous
            ' row's parameters would stay ahead of the new ones, and positional binding would pick
            ' up old values.
            dba.SqlCommandParametersClear()
            ' Each model value passes through StringUtils.setValue before binding, so its handling
            ' of empty or Nothing values decides what is stored. Name and address columns are
            ' bound as LongVarWChar and the rest as VarWChar; keep each column's type when
            ' reordering.
            dba.SqlCommandParametersAdd("KAICODE", OleDbType.VarWChar, StringUtils.setValue(model.kaicode), -1)
            dba.SqlCommandParametersAdd("HOJINNAME", OleDbType.LongVarWChar, StringUtils.setValue(model.hojinname), -1)
            dba.SqlCommandParametersAdd("DAISHIMEI", OleDbType.VarWChar, StringUtils.setValue(model.daishimei), -1)
            dba.SqlCommandParametersAdd("YAKUSYOKU", OleDbType.VarWChar, StringUtils.setValue(model.yakusyoku), -1)
            dba.SqlCommandParametersAdd("ADDRESS", OleDbType.LongVarWChar, StringUtils.setValue(model.address), -1)
            dba.SqlCommandParametersAdd("HEN_YUBINNO", OleDbType.VarWChar, StringUtils.setValue(model.henYubinno), -1)
            dba.SqlCommandParametersAdd("HEN_ADDRESS", OleDbType.LongVarWChar, StringUtils.setValue(model.henAddress), -1)
            dba.SqlCommandParametersAdd("HEN_BUKKEN", OleDbType.VarWChar, StringUtils.setValue(model.henBukken), -1)
            dba.SqlCommandParametersAdd("HEN_HOJINNAME", OleDbType.LongVarWChar, StringUtils.setValue(model.henHojinname), -1)
            dba.SqlCommandParametersAdd("HEN_BUSHO", OleDbType.LongVarWChar, StringUtils.setValue(model.henBusho), -1)
            dba.SqlCommandParametersAdd("HEN_TANTO", OleDbType.VarWChar, StringUtils.setValue(model.henTanto), -1)
            ' Every inserted row starts active. The registering and updating user, PC and program
            ' IDs both come from AppStorage, so they are equal at creation.
            dba.SqlCommandParametersAdd("DELFLG", OleDbType.VarWChar, Constants.KBN_07_NOT_DELETE, -1)
            dba.SqlCommandParametersAdd("TOROKUID", OleDbType.VarWChar, AppStorage.tantocode, -1)
            ' GetDate is called separately for TOROKUDATE and UPDDATE, so the two timestamps come
            ' from two calls.
            dba.SqlCommandParametersAdd("TOROKUDATE", OleDbType.DBTimeStamp, dba.GetDate(), -1)
            dba.SqlCommandParametersAdd("TOROKUPCID", OleDbType.VarWChar, AppStorage.pcid, -1)
            dba.SqlCommandParametersAdd("TOROKUPGID", OleDbType.VarWChar, AppStorage.pgid, -1)
            dba.SqlCommandParametersAdd("UPDID", OleDbType.VarWChar, AppStorage.tantocode, -1)
            dba.SqlCommandParametersAdd("UPDDATE", OleDbType.DBTimeStamp, dba.GetDate(), -1)
            dba.SqlCommandParametersAdd("UPDPCID", OleDbType.VarWChar, AppStorage.pcid, -1)
            dba.SqlCommandParametersAdd("UPDPGID", OleDbType.VarWChar, AppStorage.pgid, -1)
            dba.SqlCommandParametersAdd("HOJINNO", OleDbType.VarWChar, StringUtils.setValue(model.hojinno), -1)
            ' ret increments only after the call returns, so it counts statements run, not the
            ' rows the database reports as affected.
            dba.SqlCommandExecuteNonQuery(True)
            ret += 1
        Next

        Return ret
    End Function

    ' *************************************************
    ' Function : InsTanto
    ' Overview : 担当者データ登録処理
    ' *************************************************
    Public Function InsTanto(modelList As List(Of FM2Model)) As Integer
        ' Same build-once, rebind-per-model pattern as InsMoshidesya, here for M2_TANTO. It
        ' returns the number of models processed.
        Dim ret As Integer

        '-------------------
        ' INSERT文の生成
        '-------------------
        Dim sb As New System.Text.StringBuilder
        sb.Append("insert into ")
        sb.Append("  M2_TANTO ")
        sb.Append("( ")
        sb.Append("  [TANTOCODE]")
        sb.Append(", [PASSWORD]")
        sb.Append(", [BUSHO]")
        sb.Append(", [SHIMEI]")
        sb.Append(", [TEL]")
        sb.Append(", [FAXNO]")
        sb.Append(", [MAIL]")
        sb.Append(", [KENGEN]")
        sb.Append(", [DELFLG]")
        sb.Append(", [TOROKUID]")
        sb.Append(", [TOROKUDATE]")
        sb.Append(", [TOROKUPCID]")
        sb.Append(", [TOROKUPGID]")
        sb.Append(", [UPDID]")
        sb.Append(", [UPDDATE]")
        sb.Append(", [UPDPCID]")
        sb.Append(", [UPDPGID]")
        sb.Append(") ")
        sb.Append("values ")
        sb.Append("( ").Append(dba.GetParametersSqlItem("TANTOCODE"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("PASSWORD"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("BUSHO"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("SHIMEI"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("TEL"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("FAXNO"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("MAIL"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("KENGEN"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("DELFLG"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("TOROKUID"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("TOROKUDATE"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("TOROKUPCID"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("TOROKUPGID"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("UPDID"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("UPDDATE"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("UPDPCID"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("UPDPGID"))
        sb.Append(")")

        dba.SqlCommandNew(sb.ToString())

        For Each Model As FM2Model In modelList
            dba.SqlCommandParametersClear()
            dba.SqlCommandParametersAdd("TANTOCODE", OleDbType.VarWChar, StringUtils.setValue(Model.tantocode), -1)
            ' The password is bound as it comes from the model after setValue; no other
            ' transformation happens here.
            dba.SqlCommandParametersAdd("PASSWORD", OleDbType.VarWChar, StringUtils.setValue(Model.password), -1)
            dba.SqlCommandParametersAdd("BUSHO", OleDbType.LongVarWChar, StringUtils.setValue(Model.busho), -1)
            dba.SqlCommandParametersAdd("SHIMEI", OleDbType.VarWChar, StringUtils.setValue(Model.shimei), -1)
            dba.SqlCommandParametersAdd("TEL", OleDbType.VarWChar, StringUtils.setValue(Model.tel), -1)
            ' The model's fax property feeds the FAXNO column.
            dba.SqlCommandParametersAdd("FAXNO", OleDbType.VarWChar, StringUtils.setValue(Model.fax), -1)
            dba.SqlCommandParametersAdd("MAIL", OleDbType.VarWChar, StringUtils.setValue(Model.mail), -1)
            ' KENGEN comes from the model; this is the column GetCountTantoSupervisor compares
            ' with KBN_01_SUPERVISOR.
            dba.SqlCommandParametersAdd("KENGEN", OleDbType.VarWChar, StringUtils.setValue(Model.kengen), -1)
            ' New staff rows are active, so GetTanto and the count methods see them at once.
            dba.SqlCommandParametersAdd("DELFLG", OleDbType.VarWChar, Constants.KBN_07_NOT_DELETE, -1)
            dba.SqlCommandParametersAdd("TOROKUID", OleDbType.VarWChar, AppStorage.tantocode, -1)
            dba.SqlCommandParametersAdd("TOROKUDATE", OleDbType.DBTimeStamp, dba.GetDate(), -1)
            dba.SqlCommandParametersAdd("TOROKUPCID", OleDbType.VarWChar, AppStorage.pcid, -1)
            dba.SqlCommandParametersAdd("TOROKUPGID", OleDbType.VarWChar, AppStorage.pgid, -1)
            dba.SqlCommandParametersAdd("UPDID", OleDbType.VarWChar, AppStorage.tantocode, -1)
            dba.SqlCommandParametersAdd("UPDDATE", OleDbType.DBTimeStamp, dba.GetDate(), -1)
            dba.SqlCommandParametersAdd("UPDPCID", OleDbType.VarWChar, AppStorage.pcid, -1)
            dba.SqlCommandParametersAdd("UPDPGID", OleDbType.VarWChar, AppStorage.pgid, -1)
            dba.SqlCommandExecuteNonQuery(True)
            ret += 1
        Next

        Return ret
    End Function

    ' *************************************************
    ' Function : InsTantomoushide
    ' Overview : 担当者他申し出データ登録処理
    ' *************************************************
    Public Function InsTantomoushide(modelList As List(Of FM3Model)) As Integer
        ' Inserts M3_TANTOMOUSHIDE rows linking a TANTOCODE to a KAICODE and HOJINNO, reusing one
        ' command as in the other insert methods.
        Dim ret As Integer

        '-------------------
        ' INSERT文の生成
        '-------------------
        Dim sb As New System.Text.StringBuilder
        sb.Append("insert into ")
        sb.Append("  M3_TANTOMOUSHIDE ")
        sb.Append("( ")
        sb.Append("  [TANTOCODE]")
        sb.Append(", [KAICODE]")
        sb.Append(", [DELFLG]")
        sb.Append(", [TOROKUID]")
        sb.Append(", [TOROKUDATE]")
        sb.Append(", [TOROKUPCID]")
        sb.Append(", [TOROKUPGID]")
        sb.Append(", [UPDID]")
        sb.Append(", [UPDDATE]")
        sb.Append(", [UPDPCID]")
        sb.Append(", [UPDPGID]")
        sb.Append(", [HOJINNO]")
        sb.Append(") ")
        sb.Append("values ")
        sb.Append("( ").Append(dba.GetParametersSqlItem("TANTOCODE"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("KAICODE"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("DELFLG"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("TOROKUID"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("TOROKUDATE"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("TOROKUPCID"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("TOROKUPGID"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("UPDID"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("UPDDATE"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("UPDPCID"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("UPDPGID"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sb.Append(")")

        dba.SqlCommandNew(sb.ToString())

        For Each model As FM3Model In modelList
            ' Cleared for each model for the same positional-binding reason as in InsMoshidesya.
            dba.SqlCommandParametersClear()
            dba.SqlCommandParametersAdd("TANTOCODE", OleDbType.VarWChar, StringUtils.setValue(model.tantocode), -1)
            dba.SqlCommandParametersAdd("KAICODE", OleDbType.VarWChar, StringUtils.setValue(model.kaicode), -1)
            dba.SqlCommandParametersAdd("DELFLG", OleDbType.VarWChar, Constants.KBN_07_NOT_DELETE, -1)
            dba.SqlCommandParametersAdd("TOROKUID", OleDbType.VarWChar, AppStorage.tantocode, -1)
            dba.SqlCommandParametersAdd("TOROKUDATE", OleDbType.DBTimeStamp, dba.GetDate(), -1)
            dba.SqlCommandParametersAdd("TOROKUPCID", OleDbType.VarWChar, AppStorage.pcid, -1)
            dba.SqlCommandParametersAdd("TOROKUPGID", OleDbType.VarWChar, AppStorage.pgid, -1)
            dba.SqlCommandParametersAdd("UPDID", OleDbType.VarWChar, AppStorage.tantocode, -1)
            dba.SqlCommandParametersAdd("UPDDATE", OleDbType.DBTimeStamp, dba.GetDate(), -1)
            dba.SqlCommandParametersAdd("UPDPCID", OleDbType.VarWChar, AppStorage.pcid, -1)
            dba.SqlCommandParametersAdd("UPDPGID", OleDbType.VarWChar, AppStorage.pgid, -1)
            ' HOJINNO is bound last to match its last placeholder in the VALUES list.
            dba.SqlCommandParametersAdd("HOJINNO", OleDbType.VarWChar, StringUtils.setValue(model.hojinno), -1)
            dba.SqlCommandExecuteNonQuery(True)
            ret += 1
        Next

        Return ret
    End Function

    ' *************************************************
    ' Function : GetLogoninfo
    ' Overview : ログオン情報を取得する処理
    ' *************************************************
    Public Function GetLogoninfo(tantoCd As String) As DataTable
        ' There is no DELFLG condition here. Every T4_LOGONINFO row for the code is returned, and
        ' an empty table means none exists.
        Const JOUKEN_PREFIX As String = "where "

        Dim sb As New System.Text.StringBuilder

        sb.Append("select ")
        sb.Append("  [TANTOCODE] ")
        sb.Append("from ")
        sb.Append("  T4_LOGONINFO ")
        sb.Append(JOUKEN_PREFIX).Append(dba.GetParametersSql("TANTOCODE"))

        dba.SqlAdapterNew(sb.ToString)
        ' The code is bound without StringUtils.setValue, unlike in InsLogoninfo and UpdLogoninfo.
        dba.AdpCommandParametersAdd("TANTOCODE", OleDbType.VarWChar, tantoCd, -1)
        Return dba.SqlAdapterFill(True).Tables(0)
    End Function

    ' *************************************************
    ' Procedure : InsLogoninfo
    ' Overview : ログオン臨時テーブルに登録する処理
    ' *************************************************
    Public Sub InsLogoninfo(tantoCd As String)
        ' Inserts one row per call and returns nothing, so a failure surfaces only through
        ' whatever SqlCommandExecuteNonQuery does.
        Dim sb As New System.Text.StringBuilder
        sb.Append("insert into ")
        sb.Append("  T4_LOGONINFO ")
        sb.Append("( ")
        sb.Append("  [TANTOCODE]")
        sb.Append(", [LOGONTIME]")
        sb.Append(", [KAICODE]")
        sb.Append(", [NEN]")
        sb.Append(", [TSUKI]")
        sb.Append(") ")
        sb.Append("values ")
        sb.Append("( ").Append(dba.GetParametersSqlItem("TANTOCODE"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("LOGONTIME"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("KAICODE"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("NEN"))
        sb.Append(", ").Append(dba.GetParametersSqlItem("TSUKI"))
        sb.Append(")")

        dba.SqlCommandNew(sb.ToString())
        dba.SqlCommandParametersAdd("TANTOCODE", OleDbType.VarWChar, StringUtils.setValue(tantoCd), -1)
        ' LOGONTIME is stored as text in yyyyMMddHHmmssfff form: 4+2+2+2+2+2+3 = 17 zero-padded
        ' digits. Because the width is fixed, string order matches time order.
        dba.SqlCommandParametersAdd("LOGONTIME", OleDbType.VarWChar, dba.GetDate.ToString("yyyyMMddHHmmssfff"), -1)
        ' KAICODE, NEN and TSUKI are inserted as DBNull; only the code and logon time are filled
        ' by this method.
        dba.SqlCommandParametersAdd("KAICODE", OleDbType.VarWChar, DBNull.Value, -1)
        dba.SqlCommandParametersAdd("NEN", OleDbType.VarWChar, DBNull.Value, -1)
        dba.SqlCommandParametersAdd("TSUKI", OleDbType.VarWChar, DBNull.Value, -1)

        dba.SqlCommandExecuteNonQuery(True)
    End Sub

    ' *************************************************
    ' Procedure : UpdLogoninfo
    ' Overview : ログオン臨時テーブルを更新する処理
    ' *************************************************
    Public Sub UpdLogoninfo(tantoCd As String)
        ' Only LOGONTIME changes, on every row with the given code. If no row exists, nothing
        ' changes, so the row must first be created by InsLogoninfo.
        Dim sb As New System.Text.StringBuilder
        sb.Append("update ")
        sb.Append("  [T4_LOGONINFO] ")
        ' The SET placeholder comes before the WHERE placeholder, so LOGONTIME is bound before
        ' TANTOCODE below.
        sb.Append("set ").Append(dba.GetParametersSql("LOGONTIME"))
        sb.Append("where ").Append(dba.GetParametersSql("TANTOCODE"))

        dba.SqlCommandNew(sb.ToString())
        dba.SqlCommandParametersAdd("LOGONTIME", OleDbType.VarWChar, dba.GetDate.ToString("yyyyMMddHHmmssfff"), -1)
        dba.SqlCommandParametersAdd("TANTOCODE", OleDbType.VarWChar, StringUtils.setValue(tantoCd), -1)

        ' The ExecuteNonQuery result is discarded, so the caller cannot tell whether any row
        ' matched.
        dba.SqlCommandExecuteNonQuery(True)
    End Sub

End Class
