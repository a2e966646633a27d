' Marks T1_MOSHIDESYO records as deleted by updating their flag and audit columns through the
' shared DBAccess, rather than removing the rows.
Imports OfferSystem.Offer.DataAccess
Imports OfferSystem.DBAccess

''' <summary>
''' MG014　中間ファイル取込  ハンディターミナル情報削除
''' </summary>
Public Class MG014DataAccess
    Inherits BaseDataAccess

    Public Sub New(ByRef rdba As DBAccess)
        dba = rdba
    End Sub

    ''' <summary>
    ''' T1_申出情報（削除フラグを「１」に設定）
    ''' </summary>
    Public Function DeleteMoshide(model As MG014Model, moshideNo As String) As Integer

        ' The SET list writes DELFLG as KBN_07_DELETE together with the updater id, timestamp, PC
        ' id and program id, and the WHERE clause limits the update to the record keyed by
        ' NENGETSU, MOSHIDENO and HOJINNO.
        Dim sql As New System.Text.StringBuilder

        sql.Append(" UPDATE ")
        sql.Append(" [T1_MOSHIDESYO] ")
        sql.Append(" SET ")
        sql.Append(dba.GetParametersSql("DELFLG"))
        sql.Append(" ,").Append(dba.GetParametersSql("UPDID"))
        sql.Append(" ,").Append(dba.GetParametersSql("UPDDATE"))
        sql.Append(" ,").Append(dba.GetParametersSql("UPDPCID"))
        sql.Append(" ,").Append(dba.GetParametersSql("UPDPGID"))

        sql.Append(" WHERE ")
        sql.Append(" [NENGETSU] = ").Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(" AND [MOSHIDENO] = ").Append(dba.GetParametersSqlItem("MOSHIDENO"))
        sql.Append(" AND [HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))

        dba.SqlCommandNew(sql.ToString())

        ' OleDb binds by position, so the adds follow the placeholder order: the five SET values
        ' first, then the three keys; UPDDATE takes dba.GetDate() as a DBTimeStamp.
        dba.SqlCommandParametersAdd("DELFLG", OleDb.OleDbType.VarWChar, KBN_07_DELETE, -1)
        dba.SqlCommandParametersAdd("UPDID", OleDb.OleDbType.VarWChar, tantocode, -1)
        dba.SqlCommandParametersAdd("UPDDATE", OleDb.OleDbType.DBTimeStamp, dba.GetDate(), -1)
        dba.SqlCommandParametersAdd("UPDPCID", OleDb.OleDbType.VarWChar, pcid, -1)
        dba.SqlCommandParametersAdd("UPDPGID", OleDb.OleDbType.VarWChar, pgid, -1)
        dba.SqlCommandParametersAdd("NENGETSU", OleDb.OleDbType.VarWChar, model.Nengetsu, -1)
        dba.SqlCommandParametersAdd("MOSHIDENO", OleDb.OleDbType.VarWChar, moshideNo, -1)
        dba.SqlCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, model.KaiCode, -1)

        ' If no record matches all three keys, nothing is changed.
        Return dba.SqlCommandExecuteNonQuery(True)

    End Function

End Class
