' Reads the KOUZOFILE and URAGAKI attachment columns of T1_MOSHIDESYO for one fixed record through
' the shared DBAccess.
Imports OfferSystem.Offer.DataAccess
Imports OfferSystem.DBAccess

Public Class MG009DataAccess
    Inherits Offer.DataAccess.BaseDataAccess

    Public Sub New(ByRef rdba As DBAccess)
        dba = rdba
    End Sub

    ''' <summary>
    ''' Three conditions are joined by AND: DELFLG bound to KBN_07_NOT_DELETE, plus fixed NENGETSU
    ''' and MOSHIDENO literals, added in placeholder order; the KAICODE sort only matters if several
    ''' rows match.
    ''' </summary>
    Public Function test() As DataTable

        Dim sql As New System.Text.StringBuilder

        sql.Append("SELECT ")
        sql.Append("[KOUZOFILE] ")
        sql.Append(",").Append("[URAGAKI] ")

        sql.Append("FROM ")
        sql.Append("T1_MOSHIDESYO ")

        sql.Append("WHERE ")
        sql.Append(dba.GetParametersSql("DELFLG"))
        sql.Append("AND ")
        sql.Append(dba.GetParametersSql("NENGETSU"))
        sql.Append("AND ")
        sql.Append(dba.GetParametersSql("MOSHIDENO"))

        sql.Append("ORDER BY ")
        sql.Append("[KAICODE]")

        dba.SqlAdapterNew(sql.ToString())

        dba.AdpCommandParametersAdd("DELFLG", OleDb.OleDbType.VarWChar, KBN_07_NOT_DELETE, -1)
        dba.AdpCommandParametersAdd("NENGETSU", OleDb.OleDbType.VarWChar, "201706", -1)
        dba.AdpCommandParametersAdd("MOSHIDENO", OleDb.OleDbType.VarWChar, "20170005", -1)

        Return dba.SqlAdapterFill(True).Tables(0)

    End Function

End Class
