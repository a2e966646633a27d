Imports System.Text
Imports OfferSystem.Offer.DataAccess

Imports OfferSystem.Offer.BaseOffer

Public Class MG006DataAccess
    Inherits BaseDataAccess

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New(ByRef rdba As DBAccess)
        ' Keeps the caller's DBAccess object in the inherited dba field. Every query and command
        ' below runs through it.
        Me.dba = rdba
    End Sub

#End Region

#Region "申込書社情報一覧の取得処理"
    ''' <summary>
    ''' 申込書社情報一覧の取得処理
    ''' </summary>
    ''' <returns>申込書社情報一覧</returns>
    ''' <remarks>全ての申込書社情報を取得し返す</remarks>
    Public Function GetMoushidesyaInfoList() As DataTable

        Dim sql As New StringBuilder

        '   SQL作成
        sql.Append("SELECT ")
        ' Each column is renamed to the alias names defined in MG006MoushidesyaInfoWk. Code that
        ' reads the result must use those aliases, not the raw M1_MOSHIDESYA column names.
        sql.Append(" [" & MG006MoushidesyaInfoWk.COL_HOJINNO & "] AS [" & MG006MoushidesyaInfoWk.COL_MOU_HOJINNO & "] ")
        sql.Append(" , [" & MG006MoushidesyaInfoWk.COL_HOJINNAME & "] AS [" & MG006MoushidesyaInfoWk.COL_MOU_HOJINMEI & "] ")
        ' Adds a constant text column holding 'False' to every row. The returned table therefore
        ' starts with an unselected value in the select column for each company.
        sql.Append(" , 'False' AS [" & MG006MoushidesyaInfoWk.COL_MOU_SELECT & "] ")
        sql.Append("FROM ")
        sql.Append("M1_MOSHIDESYA ")

        sql.Append("WHERE ")
        ' Only rows whose delete flag equals KBN_07_NOT_DELETE are listed. The constant is written
        ' into the SQL text as a quoted literal rather than bound as a parameter.
        sql.Append("[" & MG006MoushidesyaInfoWk.COL_DELFLG & "] = '" & Constants.KBN_07_NOT_DELETE & "' ")

        '   ORDER句
        sql.Append("ORDER BY ")
        ' Rows come back in company-number order.
        sql.Append("[" & MG006MoushidesyaInfoWk.COL_HOJINNO & "]")

        '   SQL作成
        dba.SqlAdapterNew(sql.ToString)

        Return dba.SqlAdapterFill(True).Tables(0)

    End Function

#End Region

#Region "担当者情報一覧の取得処理"
    ''' <summary>
    ''' 担当者情報一覧の取得処理
    ''' </summary>
    ''' <returns>担当者情報一覧</returns>
    ''' <remarks>全ての担当者情報を取得し返す</remarks>
    Public Function GetTantoInfoList() As DataSet

        Dim sql As New StringBuilder

        '   SQL作成
        sql.Append("SELECT ")
        ' Each column gets an M_-prefixed alias from MG006TantoInfoWk, so callers read the aliased
        ' names.
        sql.Append(" [" & MG006TantoInfoWk.COL_TANTOCODE & "] AS [" & MG006TantoInfoWk.COL_M_TANTOCODE & "] ")
        sql.Append(" , [" & MG006TantoInfoWk.COL_BUSHO & "] AS [" & MG006TantoInfoWk.COL_M_BUSHO & "] ")
        sql.Append(" , [" & MG006TantoInfoWk.COL_SHIMEI & "] AS [" & MG006TantoInfoWk.COL_M_SHIMEI & "] ")
        sql.Append(" , [" & MG006TantoInfoWk.COL_TEL & "] AS [" & MG006TantoInfoWk.COL_M_TEL & "] ")
        sql.Append(" , [" & MG006TantoInfoWk.COL_FAXNO & "] AS [" & MG006TantoInfoWk.COL_M_FAXNO & "] ")
        sql.Append(" , [" & MG006TantoInfoWk.COL_MAIL & "] AS [" & MG006TantoInfoWk.COL_M_MAIL & "] ")
        ' SWITCH turns the stored authority code into display text: '1' becomes 統括責任者 and '2'
        ' becomes 連絡担当者. Any other value matches no pair and gives Null.
        sql.Append(" ,  SWITCH( [KENGEN] = '1', '統括責任者', [KENGEN] = '2', '連絡担当者') AS [M_KENGEN] ")
        ' The raw authority code is also kept under the COL_HDN_KENGEN alias, so the code value
        ' stays available next to the display text.
        sql.Append(" , [" & MG006TantoInfoWk.COL_KENGEN & "] AS [" & MG006TantoInfoWk.COL_HDN_KENGEN & "] ")
        sql.Append(" FROM ")
        sql.Append("M2_TANTO ")

        '   WHERE句
        sql.Append("WHERE ")
        ' Deleted persons are excluded by comparing the flag with the KBN_07_NOT_DELETE literal.
        sql.Append("[" & MG006TantoInfoWk.COL_DELFLG & "] = '" & Constants.KBN_07_NOT_DELETE & "' ")

        '   ORDER句
        sql.Append("ORDER BY ")
        sql.Append("TANTOCODE")

        '   SQL作成
        dba.SqlAdapterNew(sql.ToString)

        ' Unlike the other getters, this returns the whole DataSet from the fill rather than its
        ' first table.
        Return dba.SqlAdapterFill(True)


    End Function
#End Region

#Region "対象の担当者情報の取得処理"
    ''' <summary>
    ''' 対象の担当者情報の取得処理
    ''' </summary>
    ''' <param name="tantoCd">取得対象の担当者CD</param>
    ''' <param name="checkDelFlg">削除フラグで絞り込みを行うかを示すフラグ</param>
    ''' <returns>担当者情報</returns>
    ''' <remarks>対象の担当者情報を取得し返す</remarks>
    Public Function GetTantoInfo(ByVal tantoCd As String, Optional ByVal checkDelFlg As Boolean = True) As DataTable

        Dim sql As New StringBuilder

        '   SQL作成
        sql.Append("SELECT ")
        ' Returns every column of M2_TANTO for the matching person.
        sql.Append("* ")
        sql.Append("FROM ")
        sql.Append("M2_TANTO ")

        '   WHERE句
        sql.Append("WHERE ")
        ' The person's code is bound as a parameter below rather than concatenated into the text.
        sql.Append(dba.GetParametersSql(MG006TantoInfoWk.COL_TANTOCODE))
        ' With the default True, only rows flagged KBN_07_NOT_DELETE are returned. Passing False
        ' also returns a row whose delete flag has any other value.
        If checkDelFlg = True Then
            sql.Append("AND ")
            sql.Append("[" & MG006TantoInfoWk.COL_DELFLG & "] = '" & Constants.KBN_07_NOT_DELETE & "' ")
        End If

        '   ORDER句
        sql.Append("ORDER BY ")
        sql.Append("[" & MG006TantoInfoWk.COL_TANTOCODE & "] ")

        '   SQL作成
        dba.SqlAdapterNew(sql.ToString)
        ' This is the only parameter, so the code given in tantoCd is the sole filter besides the
        ' optional flag check.
        dba.AdpCommandParametersAdd(MG006TantoInfoWk.COL_TANTOCODE, _
                                    OleDb.OleDbType.VarWChar, _
                                    tantoCd, _
                                    -1)

        Return dba.SqlAdapterFill(True).Tables(0)

    End Function
#End Region

#Region "捜索条件の申込書社情報一覧の取得処理"
    ''' <summary>
    ''' 捜索条件の申込書社情報一覧の取得処理
    ''' </summary>
    ''' <param name="tantoCode">対象の担当者CD</param>
    ''' <returns>申込書社情報一覧</returns>
    ''' <remarks>対象の担当者CDに紐づく担当者申込書社情報を取得し返す</remarks>
    Public Function GetTantoMoushideInfoList(ByVal tantoCode As String) As DataTable

        Dim sql As New StringBuilder

        '   SQL作成
        sql.Append("SELECT ")
        ' Only the company numbers linked to the person are selected, one row per link row in
        ' M3_TANTOMOUSHIDE.
        sql.Append("[" & MG006TantoMoushidesyaInfoWk.COL_HOJINNO & "] ")
        sql.Append("FROM ")
        sql.Append("M3_TANTOMOUSHIDE ")


        '   WHERE句
        sql.Append("WHERE ")
        sql.Append(dba.GetParametersSql(MG006TantoMoushidesyaInfoWk.COL_TANTOCODE))
        sql.Append("AND ")
        ' Link rows with a delete flag other than KBN_07_NOT_DELETE are left out.
        sql.Append("[" & MG006TantoMoushidesyaInfoWk.COL_DELFLG & "] = '" & Constants.KBN_07_NOT_DELETE & "' ")

        '   ORDER句
        sql.Append("ORDER BY ")
        sql.Append("[" & MG006TantoMoushidesyaInfoWk.COL_TANTOCODE & "]")

        '   SQL作成
        dba.SqlAdapterNew(sql.ToString)

        ' The person's code is bound by parameter. An unknown code yields an empty table.
        dba.AdpCommandParametersAdd(MG006TantoMoushidesyaInfoWk.COL_TANTOCODE, _
                                    OleDb.OleDbType.VarWChar, _
                                    tantoCode, _
                                    -1)

        '   SQL実行
        Return Me.dba.SqlAdapterFill(True).Tables(0)

    End Function
#End Region

#Region "担当者情報の登録処理"
    ''' <summary>
    ''' 担当者情報の登録処理
    ''' </summary>
    ''' <param name="model">登録対象の担当者情報</param>
    ''' <returns>処理件数</returns>
    ''' <remarks>指定された担当者情報を担当者マスタに登録する</remarks>
    Public Function InsTantoInfo(ByVal model As MG006Model) As Integer

        Dim sql As New StringBuilder


        ' Inserts one person into M2_TANTO. The column list and the VALUES placeholder list below
        ' must stay in the same order.
        sql.Append("INSERT INTO ")
        sql.Append("M2_TANTO ")
        sql.Append(" ( ")
        sql.Append(" [" & MG006TantoInfoWk.COL_TANTOCODE & "]")
        sql.Append(" , [" & MG006TantoInfoWk.COL_PASSWORD & "]")
        sql.Append(" , [" & MG006TantoInfoWk.COL_BUSHO & "]")
        sql.Append(" , [" & MG006TantoInfoWk.COL_SHIMEI & "]")
        sql.Append(" , [" & MG006TantoInfoWk.COL_TEL & "]")
        sql.Append(" , [" & MG006TantoInfoWk.COL_FAXNO & "]")
        sql.Append(" , [" & MG006TantoInfoWk.COL_MAIL & "]")
        sql.Append(" , [" & MG006TantoInfoWk.COL_KENGEN & "]")
        sql.Append(" , [" & MG006TantoInfoWk.COL_DELFLG & "]")
        sql.Append(" , [" & MG006TantoInfoWk.COL_TOROKUID & "]")
        sql.Append(" , [" & MG006TantoInfoWk.COL_TOROKUDATE & "]")
        sql.Append(" , [" & MG006TantoInfoWk.COL_TOROKUPCID & "]")
        sql.Append(" , [" & MG006TantoInfoWk.COL_TOROKUPGID & "]")
        sql.Append(" , [" & MG006TantoInfoWk.COL_UPDID & "]")
        sql.Append(" , [" & MG006TantoInfoWk.COL_UPDDATE & "]")
        sql.Append(" , [" & MG006TantoInfoWk.COL_UPDPCID & "]")
        sql.Append(" , [" & MG006TantoInfoWk.COL_UPDPGID & "]")
        sql.Append(" ) ")

        sql.Append(" VALUES ")
        sql.Append(" ( ")

        sql.Append(dba.GetParametersSqlItem(MG006TantoInfoWk.COL_TANTOCODE))
        sql.Append(" , " & dba.GetParametersSqlItem(MG006TantoInfoWk.COL_PASSWORD))
        sql.Append(" , " & dba.GetParametersSqlItem(MG006TantoInfoWk.COL_BUSHO))
        sql.Append(" , " & dba.GetParametersSqlItem(MG006TantoInfoWk.COL_SHIMEI))
        sql.Append(" , " & dba.GetParametersSqlItem(MG006TantoInfoWk.COL_TEL))
        sql.Append(" , " & dba.GetParametersSqlItem(MG006TantoInfoWk.COL_FAXNO))
        sql.Append(" , " & dba.GetParametersSqlItem(MG006TantoInfoWk.COL_MAIL))
        sql.Append(" , " & dba.GetParametersSqlItem(MG006TantoInfoWk.COL_KENGEN))
        sql.Append(" , " & dba.GetParametersSqlItem(MG006TantoInfoWk.COL_DELFLG))
        sql.Append(" , " & dba.GetParametersSqlItem(MG006TantoInfoWk.COL_TOROKUID))
        sql.Append(" , " & dba.GetParametersSqlItem(MG006TantoInfoWk.COL_TOROKUDATE))
        sql.Append(" , " & dba.GetParametersSqlItem(MG006TantoInfoWk.COL_TOROKUPCID))
        sql.Append(" , " & dba.GetParametersSqlItem(MG006TantoInfoWk.COL_TOROKUPGID))
        sql.Append(" , " & dba.GetParametersSqlItem(MG006TantoInfoWk.COL_UPDID))
        sql.Append(" , " & dba.GetParametersSqlItem(MG006TantoInfoWk.COL_UPDDATE))
        sql.Append(" , " & dba.GetParametersSqlItem(MG006TantoInfoWk.COL_UPDPCID))
        sql.Append(" , " & dba.GetParametersSqlItem(MG006TantoInfoWk.COL_UPDPGID))
        sql.Append(" ) ")

        dba.SqlCommandNew(sql.ToString)

        ' OleDb binds by position, so these adds follow the column order of the INSERT list.
        ' Adding or moving a column means changing all three lists together.
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_TANTOCODE, OleDb.OleDbType.VarWChar, model.TantoCode, -1)
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_PASSWORD, OleDb.OleDbType.VarWChar, model.Password, -1)
        ' Department is bound as LongVarWChar, while the other text values use VarWChar.
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_BUSHO, OleDb.OleDbType.LongVarWChar, model.Busho, -1)
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_SHIMEI, OleDb.OleDbType.VarWChar, model.Shimei, -1)
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_TEL, OleDb.OleDbType.VarWChar, model.Tel, -1)
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_FAXNO, OleDb.OleDbType.VarWChar, model.FaxNo, -1)
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_MAIL, OleDb.OleDbType.VarWChar, model.Mail, -1)
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_KENGEN, OleDb.OleDbType.VarWChar, model.Kengen, -1)
        ' A new person always starts with the not-deleted flag, whatever the model holds.
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_DELFLG, OleDb.OleDbType.VarWChar, Constants.KBN_07_NOT_DELETE, -1)

        ' The registration stamp records the logged-on person's code, the time from dba.GetDate,
        ' and the PC and program identifiers from AppStorage.
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_TOROKUID, OleDb.OleDbType.VarWChar, AppStorage.tantocode, -1)
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_TOROKUDATE, OleDb.OleDbType.DBTimeStamp, dba.GetDate(), -1)
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_TOROKUPCID, OleDb.OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_TOROKUPGID, OleDb.OleDbType.VarWChar, AppStorage.pgid, -1)

        'UPDDATEカラムは、必須ではないが、後の処理工程で削除する処理を行う際に複数データが存在し
        'していたもののみを削除を行いたいため、処理日付をしようする。この時一レコードのみであれば
        '同様に削除を行うことが可能なためしようする。
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_UPDID, OleDb.OleDbType.VarWChar, AppStorage.tantocode, -1)
        ' The update stamp is filled at insert time with the same kinds of values. A new row
        ' therefore already carries update user, time, PC and program.
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_UPDDATE, OleDb.OleDbType.DBTimeStamp, dba.GetDate(), -1)
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_UPDPCID, OleDb.OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_UPDPGID, OleDb.OleDbType.VarWChar, AppStorage.pgid, -1)

        ' Returns the number of rows inserted, as reported by SqlCommandExecuteNonQuery.
        Return Me.dba.SqlCommandExecuteNonQuery(True)


    End Function
#End Region

#Region "担当者情報の更新処理"
    ''' <summary>
    ''' 担当者情報の更新処理
    ''' </summary>
    ''' <param name="model">更新対象の担当者情報</param>
    ''' <returns>処理件数</returns>
    ''' <remarks>指定された担当者情報を担当者マスタに更新する</remarks>
    Public Function UpdTantoInfo(ByVal model As MG006Model) As Integer

        Dim sql As New StringBuilder


        ' Overwrites the person's row in M2_TANTO with the model's values.
        sql.Append("UPDATE ")
        sql.Append("M2_TANTO ")
        sql.Append("SET ")
        ' Every editable field is written unconditionally, including the password, so the model
        ' must carry the values to keep even for fields the user did not change.
        sql.Append(dba.GetParametersSql(MG006TantoInfoWk.COL_TANTOCODE))
        sql.Append(" , " & dba.GetParametersSql(MG006TantoInfoWk.COL_PASSWORD))
        sql.Append(" , " & dba.GetParametersSql(MG006TantoInfoWk.COL_BUSHO))
        sql.Append(" , " & dba.GetParametersSql(MG006TantoInfoWk.COL_SHIMEI))
        sql.Append(" , " & dba.GetParametersSql(MG006TantoInfoWk.COL_TEL))
        sql.Append(" , " & dba.GetParametersSql(MG006TantoInfoWk.COL_FAXNO))
        sql.Append(" , " & dba.GetParametersSql(MG006TantoInfoWk.COL_MAIL))
        sql.Append(" , " & dba.GetParametersSql(MG006TantoInfoWk.COL_KENGEN))
        ' Only the update stamp columns are written here. The registration stamp set at insert is
        ' left as it was.
        sql.Append(" , " & dba.GetParametersSql(MG006TantoInfoWk.COL_UPDID))
        sql.Append(" , " & dba.GetParametersSql(MG006TantoInfoWk.COL_UPDDATE))
        sql.Append(" , " & dba.GetParametersSql(MG006TantoInfoWk.COL_UPDPCID))
        sql.Append(" , " & dba.GetParametersSql(MG006TantoInfoWk.COL_UPDPGID))
        sql.Append("WHERE ")
        sql.Append(dba.GetParametersSql(MG006TantoInfoWk.COL_TANTOCODE))

        dba.SqlCommandNew(sql.ToString)

        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_TANTOCODE, OleDb.OleDbType.VarWChar, model.TantoCode, -1)
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_PASSWORD, OleDb.OleDbType.VarWChar, model.Password, -1)
        ' Department again uses LongVarWChar, matching the insert.
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_BUSHO, OleDb.OleDbType.LongVarWChar, model.Busho, -1)
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_SHIMEI, OleDb.OleDbType.VarWChar, model.Shimei, -1)
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_TEL, OleDb.OleDbType.VarWChar, model.Tel, -1)
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_FAXNO, OleDb.OleDbType.VarWChar, model.FaxNo, -1)
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_MAIL, OleDb.OleDbType.VarWChar, model.Mail, -1)
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_KENGEN, OleDb.OleDbType.VarWChar, model.Kengen, -1)

        'UPDDATEカラムは、必須ではないが、後の処理工程で削除する処理を行う際に複数データが存在し
        'していたもののみを削除を行いたいため、処理日付をしようする。この時一レコードのみであれば
        '同様に削除を行うことが可能なためしようする。
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_UPDID, OleDb.OleDbType.VarWChar, AppStorage.tantocode, -1)
        ' The update time comes from dba.GetDate, and the user, PC and program identifiers come
        ' from AppStorage.
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_UPDDATE, OleDb.OleDbType.DBTimeStamp, dba.GetDate(), -1)
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_UPDPCID, OleDb.OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd(MG006TantoInfoWk.COL_UPDPGID, OleDb.OleDbType.VarWChar, AppStorage.pgid, -1)

        ' Returns the number of rows updated, as reported by SqlCommandExecuteNonQuery.
        Return Me.dba.SqlCommandExecuteNonQuery(True)

    End Function
#End Region

#Region "担当者申込書社情報の登録処理"
    ''' <summary>
    ''' 担当者申込書社情報の登録処理
    ''' </summary>
    ''' <param name="model">登録対象の担当者情報</param>
    ''' <returns>処理件数</returns>
    ''' <remarks>指定された申込書社情報を担当者-申込書社関連テーブルに登録する</remarks>
    Public Function InsTantoMoshideInfo(ByVal model As MG006Model, _
                                     ByVal kaiCd As String) As Integer

        Dim sql As New StringBuilder


        ' Inserts one person-to-company link row into M3_TANTOMOUSHIDE. Linking a person to
        ' several companies takes one call per company number.
        sql.Append("INSERT INTO ")
        sql.Append("M3_TANTOMOUSHIDE ")
        sql.Append(" ( ")
        sql.Append(" [" & MG006TantoMoushidesyaInfoWk.COL_TANTOCODE & "]")
        sql.Append(" , [" & MG006TantoMoushidesyaInfoWk.COL_HOJINNO & "]")
        sql.Append(" , [" & MG006TantoMoushidesyaInfoWk.COL_DELFLG & "]")
        sql.Append(" , [" & MG006TantoMoushidesyaInfoWk.COL_TOROKUID & "]")
        sql.Append(" , [" & MG006TantoMoushidesyaInfoWk.COL_TOROKUDATE & "]")
        sql.Append(" , [" & MG006TantoMoushidesyaInfoWk.COL_TOROKUPCID & "]")
        sql.Append(" , [" & MG006TantoMoushidesyaInfoWk.COL_TOROKUPGID & "]")
        sql.Append(" , [" & MG006TantoMoushidesyaInfoWk.COL_UPDID & "]")
        sql.Append(" , [" & MG006TantoMoushidesyaInfoWk.COL_UPDDATE & "]")
        sql.Append(" , [" & MG006TantoMoushidesyaInfoWk.COL_UPDPCID & "]")
        sql.Append(" , [" & MG006TantoMoushidesyaInfoWk.COL_UPDPGID & "]")
        sql.Append(" ) ")

        sql.Append("VALUES ")
        sql.Append(" ( ")
        ' The VALUES placeholders follow the same order as the column list above.
        sql.Append(dba.GetParametersSqlItem(MG006TantoMoushidesyaInfoWk.COL_TANTOCODE))
        sql.Append(" , " & dba.GetParametersSqlItem(MG006TantoMoushidesyaInfoWk.COL_HOJINNO))
        sql.Append(" , " & dba.GetParametersSqlItem(MG006TantoMoushidesyaInfoWk.COL_DELFLG))
        sql.Append(" , " & dba.GetParametersSqlItem(MG006TantoMoushidesyaInfoWk.COL_TOROKUID))
        sql.Append(" , " & dba.GetParametersSqlItem(MG006TantoMoushidesyaInfoWk.COL_TOROKUDATE))
        sql.Append(" , " & dba.GetParametersSqlItem(MG006TantoMoushidesyaInfoWk.COL_TOROKUPCID))
        sql.Append(" , " & dba.GetParametersSqlItem(MG006TantoMoushidesyaInfoWk.COL_TOROKUPGID))
        sql.Append(" , " & dba.GetParametersSqlItem(MG006TantoMoushidesyaInfoWk.COL_UPDID))
        sql.Append(" , " & dba.GetParametersSqlItem(MG006TantoMoushidesyaInfoWk.COL_UPDDATE))
        sql.Append(" , " & dba.GetParametersSqlItem(MG006TantoMoushidesyaInfoWk.COL_UPDPCID))
        sql.Append(" , " & dba.GetParametersSqlItem(MG006TantoMoushidesyaInfoWk.COL_UPDPGID))
        sql.Append(" ) ")

        dba.SqlCommandNew(sql.ToString)


        dba.SqlCommandParametersAdd(MG006TantoMoushidesyaInfoWk.COL_TANTOCODE, OleDb.OleDbType.VarWChar, model.TantoCode, -1)
        ' The company number comes from the kaiCd argument, not from the model. Only the person's
        ' code is taken from the model.
        dba.SqlCommandParametersAdd(MG006TantoMoushidesyaInfoWk.COL_HOJINNO, OleDb.OleDbType.VarWChar, kaiCd, -1)
        ' New link rows always start with the not-deleted flag.
        dba.SqlCommandParametersAdd(MG006TantoMoushidesyaInfoWk.COL_DELFLG, OleDb.OleDbType.VarWChar, Constants.KBN_07_NOT_DELETE, -1)
        ' Registration and update stamps are both filled from the logged-on person's code,
        ' dba.GetDate and AppStorage identifiers.
        dba.SqlCommandParametersAdd(MG006TantoMoushidesyaInfoWk.COL_TOROKUID, OleDb.OleDbType.VarWChar, AppStorage.tantocode, -1)
        dba.SqlCommandParametersAdd(MG006TantoMoushidesyaInfoWk.COL_TOROKUDATE, OleDb.OleDbType.DBTimeStamp, dba.GetDate(), -1)
        dba.SqlCommandParametersAdd(MG006TantoMoushidesyaInfoWk.COL_TOROKUPCID, OleDb.OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd(MG006TantoMoushidesyaInfoWk.COL_TOROKUPGID, OleDb.OleDbType.VarWChar, AppStorage.pgid, -1)
        dba.SqlCommandParametersAdd(MG006TantoMoushidesyaInfoWk.COL_UPDID, OleDb.OleDbType.VarWChar, AppStorage.tantocode, -1)
        dba.SqlCommandParametersAdd(MG006TantoMoushidesyaInfoWk.COL_UPDDATE, OleDb.OleDbType.DBTimeStamp, dba.GetDate(), -1)
        dba.SqlCommandParametersAdd(MG006TantoMoushidesyaInfoWk.COL_UPDPCID, OleDb.OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd(MG006TantoMoushidesyaInfoWk.COL_UPDPGID, OleDb.OleDbType.VarWChar, AppStorage.pgid, -1)

        ' Returns the number of rows inserted, as reported by SqlCommandExecuteNonQuery.
        Return Me.dba.SqlCommandExecuteNonQuery(True)

    End Function
#End Region

#Region "対象の担当者情報を論理削除する"
    ''' <summary>
    ''' 対象の担当者情報を論理削除する
    ''' </summary>
    ''' <param name="model">対象の担当者情報</param>
    ''' <returns>処理件数</returns>
    ''' <remarks>指定された担当者情報を論理削除する</remarks>
    Public Function DelTantoInfo(ByVal model As MG006Model) As Integer
        ' Delegates to the inherited DelTableByDelete helper with the person's code as key column
        ' and value and M2_TANTO as the table. The last argument is passed as an empty string.
        Return Me.DelTableByDelete(MG006TantoInfoWk.COL_TANTOCODE, model.TantoCode, _
                                   "M2_TANTO", "")
    End Function

#End Region

#Region "担当者申込書社情報を削除する"
    ''' <summary>
    ''' 担当者申込書社情報を削除する
    ''' </summary>
    ''' <param name="model">対象の担当者情報</param>
    ''' <returns>処理件数</returns>
    ''' <remarks> 対象の担当者CDに紐づくの担当者申込書社情報を削除する</remarks>
    Public Function DelTantoMoushideInfo(ByVal model As MG006Model) As Integer
        ' Uses the same helper on M3_TANTOMOUSHIDE keyed by the person's code, so it targets every
        ' link row of that person at once.
        Return Me.DelTableByDelete(MG006TantoMoushidesyaInfoWk.COL_TANTOCODE, model.TantoCode, _
                                   "M3_TANTOMOUSHIDE", "")
    End Function

#End Region

#Region "登録対象の社情報に設定されている申込書社の総括責任者の人数を取得する"
    ''' <summary>
    ''' 登録対象の社情報に設定されている申込書社の総括責任者の人数を取得する
    ''' </summary>
    ''' <param name="model">登録対象の担当者情報</param>
    ''' <param name="isModfy">修正モードで呼ばれたかを判断するフラグ</param>
    ''' <returns>総括責任者の人数</returns>
    ''' <remarks>総括責任者の人数を取得する処理</remarks>
    Public Function CountSupervisor(ByVal model As MG006Model, ByVal isModfy As Boolean) As DataTable


        ' Alias of the single count column the caller reads from the returned table.
        Const ALIAS_CNT As String = "CNT"

        '   パラメータ設定カウンタ
        Dim counter As Integer

        Dim sql As New StringBuilder

        '   SQL作成
        dba.SqlAdapterNew("")

        '   パラメータカウンタ初期化
        counter = 1

        sql.Append(" SELECT ")
        sql.Append(" COUNT([M3].[TANTOCODE]) AS [" & ALIAS_CNT & "] ")
        sql.Append(" FROM ")
        sql.Append(" M3_TANTOMOUSHIDE AS [M3] ")
        sql.Append(" INNER JOIN ")
        sql.Append(" M2_TANTO AS [M2] ")
        sql.Append(" ON [M3].[TANTOCODE] = [M2].[TANTOCODE] ")
        '   Where句
        sql.Append(" WHERE ")
        sql.Append(" [M3].[HOJINNO] IN (")
        ' Example: a selection of three companies adds parameters named COL_HOJINNO plus 1, 2 and
        ' 3, and produces an IN list of three placeholders separated by commas.
        For Each str As String In model.SelectMoshidesya

            Dim parameterName As String = MG003KaiinInfoWk.COL_HOJINNO & counter.ToString

            If counter <> 1 Then _
                sql.Append(" ,")

            'パラメータ
            sql.Append(Me.dba.GetParametersSqlItem(parameterName))

            'パラメータ設定
            dba.AdpCommandParametersAdd(parameterName, OleDb.OleDbType.VarWChar, str, -1)

            'パラメータ設定カウンタ加算
            counter += 1

        Next
        sql.Append(" ) ")

        ' Only link rows whose person has supervisor authority (KBN_01_SUPERVISOR) and is not
        ' deleted are counted.
        sql.Append(" AND [M2].[KENGEN] = '" & Constants.KBN_01_SUPERVISOR & "' ")
        sql.Append(" AND [M2].[DELFLG] = '" & Constants.KBN_07_NOT_DELETE & "' ")


        ' In modify mode the person being edited is excluded, so their own current rows do not
        ' count against them. For example, editing the only supervisor of a company yields 0
        ' rather than 1.
        If isModfy = True Then
            'パラメータ
            sql.Append(" AND [M3].[TANTOCODE] " _
                       & "<> " _
                       & Me.dba.GetParametersSqlItem(MG006TantoInfoWk.COL_TANTOCODE))

            'パラメータ設定
            dba.AdpCommandParametersAdd(MG006TantoInfoWk.COL_TANTOCODE, OleDb.OleDbType.VarWChar, model.TantoCode, -1)

        End If
        ' Sets the final SQL on the adapter that already holds every parameter added above, in the
        ' same order as their placeholders.
        dba.SqlAdapterSetCommandText(sql.ToString)
        ' Returns a one-row table with the CNT column. COUNT runs over joined link rows, so a
        ' supervisor linked to two selected companies is counted twice.
        Return dba.SqlAdapterFill(True).Tables(0)

    End Function
#End Region


End Class
