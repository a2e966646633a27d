''' <summary>
''' Supplies lookup tables for combo boxes through the DBAccess instance handed to the constructor.
''' Each function follows the same order: build the SQL, call SqlAdapterNew, add any parameters,
''' then call SqlAdapterFill(True) and return its first table.
''' </summary>
Public Class UtilDataAccess
    Inherits Offer.DataAccess.BaseDataAccess


    ''' <summary>コンストラクタ</summary>
    ''' <param name="rdba">DBAccessクラスのインスタンス</param>
    Public Sub New(ByRef rdba As DBAccess)
        ' Every query goes through this inherited field.
        dba = rdba
    End Sub

    ''' <summary>処理年度コンボデータ取得</summary>
    ''' <param name="nowNendo">現在年度</param>
    ''' <returns></returns>
    ''' <remarks>T1_MOSHIDESYOテーブルから、現在年度より前の年度を重複なしで取得</remarks>
    Public Function GetShoriYearComboList(ByVal nowNendo As String) As DataTable
        Dim sql As New System.Text.StringBuilder

        sql.Append(" SELECT ")
        sql.Append(" DISTINCT ")
        ' Keeps only the first four characters of NENGETSU, for example 2024 from 202403, and
        ' DISTINCT leaves one row per year.
        sql.Append(" LEFT([T1].[NENGETSU],4) AS [NENGETSU] ")
        sql.Append(" FROM ")
        sql.Append(" [T1_MOSHIDESYO] AS [T1] ")
        sql.Append(" WHERE ")
        ' The comparison is on text, so 2023 < 2024 holds only while both values are four digits.
        sql.Append(" LEFT([T1].[NENGETSU],4) < " & dba.GetParametersSqlItem("NENGETSU"))

        dba.SqlAdapterNew(sql.ToString)
        dba.AdpCommandParametersAdd("NENGETSU", OleDb.OleDbType.VarWChar, nowNendo, -1)

        Return dba.SqlAdapterFill(True).Tables(0)

    End Function
    ''' <summary>法人コードコンボデータ取得</summary>
    ''' <returns>DataTable</returns>
    ''' <remarks></remarks>
    Public Function GetKaiCodeAndHojinName() As DataTable


        Dim sql As New System.Text.StringBuilder
        sql.Append(" SELECT ")
        sql.Append(" [M3].[HOJINNO] AS [KAICODE] ")
        ' KAICODE holds the bare corporation number, while HOJINNAME puts the number in front of
        ' the name for display.
        sql.Append(" ,[M3].[HOJINNO] + [M1].[HOJINNAME] AS [HOJINNAME] ")
        sql.Append(" FROM ")
        sql.Append(" [M3_TANTOMOUSHIDE] AS [M3] ")
        sql.Append(" INNER JOIN ")
        sql.Append(" [M1_MOSHIDESYA] AS [M1] ")
        sql.Append(" ON [M3].[HOJINNO] = [M1].[HOJINNO] ")
        sql.Append(" WHERE ")
        sql.Append(" [M3].[TANTOCODE] = " & dba.GetParametersSqlItem("TANTOCODE"))
        sql.Append(" ORDER BY ")
        sql.Append(" [M3].[HOJINNO] ")

        dba.SqlAdapterNew(sql.ToString())
        ' Limits the list to corporations linked to the responder code held in AppStorage.
        dba.AdpCommandParametersAdd("TANTOCODE", OleDb.OleDbType.VarWChar, AppStorage.tantocode, -1)

        Return dba.SqlAdapterFill(True).Tables(0)

    End Function

    ''' <summary>区分コード取得</summary>
    ''' <returns>汎用区分マスタの区分ID・区分名称・コード</returns>
    Public Function GetKbnCodeList() As DataTable
        ' There is no filter or ORDER BY, so every row comes back in whatever order the database
        ' returns.
        dba.SqlAdapterNew(" SELECT [KBNID], [KBNNAME], [CODE] FROM [T5_HANYOKBN] ")
        Return dba.SqlAdapterFill(True).Tables(0)
    End Function
End Class
