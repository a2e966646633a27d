Imports System.Data.OleDb
Imports OfferSystem.Offer.DataAccess

''' <summary>MG002のDAクラス</summary>
Public Class MG002DataAccess
    Inherits BaseDataAccess

    ''' <summary>ユーティリティークラス</summary>
    Private util As Utils = New Utils

    ''' <summary>インスタンス生成処理</summary>
    Public Sub New(ByRef rdba As DBAccess)
        ' Stores the caller's DBAccess in the inherited dba field. The methods below replace its
        ' adapter or command on each call.
        dba = rdba
    End Sub

    ' *************************************************
    ' Function : GetTantoReserveInfo
    ' Overview : 登録する担当者情報を取得する処理
    ' *************************************************
    Public Function GetTantoReserveInfo(ByVal model As MG002Model) As DataTable

        '-------------------
        ' Select文の生成
        '-------------------
        Dim sql As New System.Text.StringBuilder
        ' SELECT * returns every M2_TANTO column for the code. Because DELFLG must equal the
        ' not-deleted constant, a deleted code gives an empty table.
        sql.Append("SELECT ")
        sql.Append("* ")
        sql.Append("FROM ")
        sql.Append("M2_TANTO ")
        sql.Append("WHERE ")
        sql.Append(dba.GetParametersSql("TANTOCODE"))
        sql.Append("AND ")
        sql.Append(dba.GetParametersSql("DELFLG"))

        dba.SqlAdapterNew(sql.ToString)
        ' TantoCode is bound directly, without StringUtils.setValue. Parameters follow the WHERE
        ' order: code first, then DELFLG.
        dba.AdpCommandParametersAdd("TANTOCODE", OleDbType.VarWChar, model.TantoCode, -1)
        dba.AdpCommandParametersAdd("DELFLG", OleDbType.VarWChar, Constants.KBN_07_NOT_DELETE, -1)

        Return dba.SqlAdapterFill(True).Tables(0)

    End Function

    ' *************************************************
    ' Function : UpdTantoInfo
    ' Overview : 担当者情報更新処理
    ' *************************************************
    Public Function UpdTantoInfo(model As MG002Model) As Integer

        '-------------------
        ' UPDATE文の生成
        '-------------------
        Dim sql As New System.Text.StringBuilder
        ' Overwrites BUSHO, SHIMEI, TEL, MAIL and the update audit columns. PASSWORD, KENGEN and
        ' FAXNO are left as they are. The WHERE clause has no DELFLG condition, so deleted rows
        ' with the code are updated too.
        sql.Append("UPDATE ")
        sql.Append("M2_TANTO ")
        sql.Append("SET ")
        sql.Append(dba.GetParametersSql("BUSHO"))
        sql.Append(" , ").Append(dba.GetParametersSql("SHIMEI"))
        sql.Append(" , ").Append(dba.GetParametersSql("TEL"))
        sql.Append(" , ").Append(dba.GetParametersSql("MAIL"))
        sql.Append(" , ").Append(dba.GetParametersSql("UPDID"))
        sql.Append(" , ").Append(dba.GetParametersSql("UPDDATE"))
        sql.Append(" , ").Append(dba.GetParametersSql("UPDPCID"))
        sql.Append(" , ").Append(dba.GetParametersSql("UPDPGID"))
        sql.Append("WHERE ")
        sql.Append(dba.GetParametersSql("TANTOCODE"))

        dba.SqlCommandNew(sql.ToString())
        ' Parameters follow the SET list and then the WHERE code, as positional binding requires.
        ' Model values are bound as given, without setValue.
        dba.SqlCommandParametersAdd("BUSHO", OleDbType.LongVarWChar, model.Busho, -1)
        dba.SqlCommandParametersAdd("SHIMEI", OleDbType.VarWChar, model.Shimei, -1)
        dba.SqlCommandParametersAdd("TEL", OleDbType.VarWChar, model.Tel, -1)
        dba.SqlCommandParametersAdd("MAIL", OleDbType.VarWChar, model.Mail, -1)
        dba.SqlCommandParametersAdd("UPDID", OleDbType.VarWChar, AppStorage.tantocode, -1)
        dba.SqlCommandParametersAdd("UPDDATE", OleDbType.DBTimeStamp, dba.GetDate, -1)
        dba.SqlCommandParametersAdd("UPDPCID", OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd("UPDPGID", OleDbType.VarWChar, AppStorage.pgid, -1)
        dba.SqlCommandParametersAdd("TANTOCODE", OleDbType.VarWChar, model.TantoCode, -1)

        ' Passes SqlCommandExecuteNonQuery's result back unchanged.
        Return dba.SqlCommandExecuteNonQuery(True)
    End Function

    ' *************************************************
    ' Function : UpdPasswordInfo
    ' Overview : 担当者パスワード情報更新処理
    ' *************************************************
    Public Function UpdPasswordInfo(model As MG002Model) As Integer

        '-------------------
        ' UPDATE文の生成
        '-------------------
        Dim sql As New System.Text.StringBuilder
        ' Same update as UpdTantoInfo, with PASSWORD added first in the SET list; its parameter is
        ' therefore bound first.
        sql.Append("UPDATE ")
        sql.Append("M2_TANTO ")
        sql.Append("SET ")
        sql.Append(dba.GetParametersSql("PASSWORD"))
        sql.Append(" , ").Append(dba.GetParametersSql("BUSHO"))
        sql.Append(" , ").Append(dba.GetParametersSql("SHIMEI"))
        sql.Append(" , ").Append(dba.GetParametersSql("TEL"))
        sql.Append(" , ").Append(dba.GetParametersSql("MAIL"))
        sql.Append(" , ").Append(dba.GetParametersSql("UPDID"))
        sql.Append(" , ").Append(dba.GetParametersSql("UPDDATE"))
        sql.Append(" , ").Append(dba.GetParametersSql("UPDPCID"))
        sql.Append(" , ").Append(dba.GetParametersSql("UPDPGID"))
        sql.Append("WHERE ")
        sql.Append(dba.GetParametersSql("TANTOCODE"))

        dba.SqlCommandNew(sql.ToString())
        ' The new password comes from NewPassword and is stored as passed. Nothing in this method
        ' compares it with an old password.
        dba.SqlCommandParametersAdd("PASSWORD", OleDbType.VarWChar, model.NewPassword, -1)
        dba.SqlCommandParametersAdd("BUSHO", OleDbType.LongVarWChar, model.Busho, -1)
        dba.SqlCommandParametersAdd("SHIMEI", OleDbType.VarWChar, model.Shimei, -1)
        dba.SqlCommandParametersAdd("TEL", OleDbType.VarWChar, model.Tel, -1)
        dba.SqlCommandParametersAdd("MAIL", OleDbType.VarWChar, model.Mail, -1)
        dba.SqlCommandParametersAdd("UPDID", OleDbType.VarWChar, AppStorage.tantocode, -1)
        dba.SqlCommandParametersAdd("UPDDATE", OleDbType.DBTimeStamp, dba.GetDate, -1)
        dba.SqlCommandParametersAdd("UPDPCID", OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd("UPDPGID", OleDbType.VarWChar, AppStorage.pgid, -1)
        dba.SqlCommandParametersAdd("TANTOCODE", OleDbType.VarWChar, model.TantoCode, -1)

        ' Passes SqlCommandExecuteNonQuery's result back unchanged, as UpdTantoInfo does.
        Return dba.SqlCommandExecuteNonQuery(True)
    End Function

End Class
