' Counts application rows matching an application number, HOJINNO and year-month whose TANTOCODE
' joins an M2_TANTO row flagged not deleted. TantoExist builds parameterized SQL on the stored
' DBAccess, fills a DataSet and parses the count.
Imports OfferSystem.Offer.DataAccess
Imports System.Text

Public Class MG020DataAccess
    Inherits BaseDataAccess

    Public Sub New(ByRef rdba As OfferSystem.DBAccess)
        Me.dba = rdba
    End Sub

    Public Function TantoExist(moshideNo As String, kaiCode As String, _
         Nengetsu As String) As Integer

        Dim sql As New StringBuilder
        sql.Append(" SELECT ")
        sql.Append(" COUNT([T1].[MOSHIDENO]) AS [CNT] ")
        sql.Append(" FROM ")
        sql.Append(" [T1_MOSHIDESYO] AS [T1] ")
        sql.Append(" INNER JOIN ")
        sql.Append(" [M2_TANTO] AS [M2] ")
        sql.Append(" ON [T1].[TANTOCODE] = [M2].[TANTOCODE] ")
        sql.Append(" WHERE ")
        sql.Append(" [T1].[MOSHIDENO] = " + dba.GetParametersSqlItem("MOSHIDENO"))
        ' kaiCode is matched against HOJINNO; parameters below follow this placeholder order, so
        ' keep both aligned.
        sql.Append(" AND [T1].[HOJINNO] = " + dba.GetParametersSqlItem("KAICODE"))
        sql.Append(" AND [T1].[NENGETSU] = " + dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(" AND [M2].[DELFLG] = " + dba.GetParametersSqlItem("DELFLG"))

        dba.SqlAdapterNew(sql.ToString)
        dba.AdpCommandParametersAdd("MOSHIDENO", OleDb.OleDbType.VarWChar, moshideNo, -1)
        dba.AdpCommandParametersAdd("KAICODE", OleDb.OleDbType.VarWChar, kaiCode, -1)
        dba.AdpCommandParametersAdd("NENGETSU", OleDb.OleDbType.VarWChar, Nengetsu, -1)
        dba.AdpCommandParametersAdd("DELFLG", OleDb.OleDbType.VarWChar, Constants.KBN_07_NOT_DELETE, -1)

        Dim ds As DataSet = dba.SqlAdapterFill(True)

        ' COUNT always returns one row, so Rows(0) exists; zero means no matching live record.
        Return Integer.Parse(ds.Tables(0).Rows(0)("CNT").ToString())
    End Function
End Class
