' Checks through the shared DBAccess whether a UKENO value is already used by a T1_MOSHIDESYO
' record with a different MOSHIDENO.
Imports OfferSystem.Offer.DataAccess
Imports OfferSystem.DBAccess
Imports System.Text

''' <summary>
''' MG013   中間ファイル取込
''' </summary>
Public Class MG013DataAccess
    Inherits BaseDataAccess

    Public Sub New(ByRef rdba As DBAccess)
        dba = rdba
    End Sub

    ''' <summary>
    ''' 受付番号重複チェック
    ''' </summary>
    Public Function CheckUkenoConflict(ukeNo As String, moshideNo As String) As DataTable

        ' Selects rows where UKENO equals ukeNo but MOSHIDENO differs from moshideNo, and an empty
        ' table means no conflict; for example, a UKENO held only by moshideNo itself returns no
        ' rows. Deleted rows are not filtered out, so they count as conflicts.
        Dim sql As New StringBuilder

        sql.Append("SELECT ")
        sql.Append("[UKENO] ")

        sql.Append("FROM ")
        sql.Append("T1_MOSHIDESYO ")

        sql.Append("WHERE ")
        sql.Append(" [UKENO] = ").Append(dba.GetParametersSqlItem("UKENO"))
        sql.Append(" AND")
        sql.Append(" [MOSHIDENO] <> ").Append(dba.GetParametersSqlItem("MOSHIDENO"))

        dba.SqlAdapterNew(sql.ToString())

        dba.AdpCommandParametersAdd("UKENO", OleDb.OleDbType.VarWChar, ukeNo, -1)
        dba.AdpCommandParametersAdd("MOSHIDENO", OleDb.OleDbType.VarWChar, moshideNo, -1)

        Return dba.SqlAdapterFill(True).Tables(0)

    End Function

End Class
