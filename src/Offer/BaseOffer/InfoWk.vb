Namespace Offer.BaseOffer

    ''' <summary>MG003 ログオン情報（T4）の列名</summary>
    Public Class MG003KaiinInfoWk
        ''' <summary>
        ''' Each value is the column name after the COL_ prefix. Code that indexes rows with these
        ''' constants finds a renamed column only at run time, so a column renamed in the database
        ''' must be renamed here too.
        ''' </summary>
        Public Const COL_DELFLG As String = "DELFLG"
        Public Const COL_HOJINNO As String = "HOJINNO"
        Public Const COL_MOSHIDEKIND As String = "MOSHIDEKIND"
        Public Const COL_NEN As String = "NEN"
        Public Const COL_NENGETSU As String = "NENGETSU"
        Public Const COL_TANTOCODE As String = "TANTOCODE"
        Public Const COL_TSUKI As String = "TSUKI"
    End Class

    ''' <summary>MG006 申出者一覧の列名</summary>
    Public Class MG006MoushidesyaInfoWk
        ''' <summary>
        ''' The MOU_ names and the plain HOJINNO and HOJINNAME names are separate column names, not
        ''' aliases. A table bound with these constants needs both sets of columns.
        ''' </summary>
        Public Const COL_DELFLG As String = "DELFLG"
        Public Const COL_HOJINNAME As String = "HOJINNAME"
        Public Const COL_HOJINNO As String = "HOJINNO"
        Public Const COL_MOU_HOJINMEI As String = "MOU_HOJINMEI"
        Public Const COL_MOU_HOJINNO As String = "MOU_HOJINNO"
        Public Const COL_MOU_SELECT As String = "MOU_SELECT"
    End Class

    ''' <summary>MG006 担当者（M2）の列名</summary>
    Public Class MG006TantoInfoWk
        ''' <summary>
        ''' The constants run through the data columns, then DELFLG, the TOROKU registration fields
        ''' and the UPD update fields. The M_ and HDN_ names follow as distinct columns.
        ''' </summary>
        Public Const COL_TANTOCODE As String = "TANTOCODE"
        Public Const COL_BUSHO As String = "BUSHO"
        Public Const COL_SHIMEI As String = "SHIMEI"
        Public Const COL_TEL As String = "TEL"
        Public Const COL_FAXNO As String = "FAXNO"
        Public Const COL_MAIL As String = "MAIL"
        Public Const COL_KENGEN As String = "KENGEN"
        Public Const COL_PASSWORD As String = "PASSWORD"
        Public Const COL_DELFLG As String = "DELFLG"
        Public Const COL_TOROKUDATE As String = "TOROKUDATE"
        Public Const COL_TOROKUID As String = "TOROKUID"
        Public Const COL_TOROKUPCID As String = "TOROKUPCID"
        Public Const COL_TOROKUPGID As String = "TOROKUPGID"
        Public Const COL_UPDDATE As String = "UPDDATE"
        Public Const COL_UPDID As String = "UPDID"
        Public Const COL_UPDPCID As String = "UPDPCID"
        Public Const COL_UPDPGID As String = "UPDPGID"
        ''' <summary>
        ''' M_TANTOCODE and the other M_ constants differ from TANTOCODE and its neighbours only by
        ''' the prefix. A grid or table must carry them as separate columns.
        ''' </summary>
        Public Const COL_M_TANTOCODE As String = "M_TANTOCODE"
        Public Const COL_M_BUSHO As String = "M_BUSHO"
        Public Const COL_M_SHIMEI As String = "M_SHIMEI"
        Public Const COL_M_TEL As String = "M_TEL"
        Public Const COL_M_FAXNO As String = "M_FAXNO"
        Public Const COL_M_MAIL As String = "M_MAIL"
        Public Const COL_HDN_KENGEN As String = "HDN_KENGEN"
    End Class

    ''' <summary>MG006 担当者申出者（M3）の列名</summary>
    Public Class MG006TantoMoushidesyaInfoWk
        ''' <summary>
        ''' TANTOCODE and HOJINNO together pair a TANTOCODE row with a HOJINNO row. The rest are the
        ''' same DELFLG and audit column names as in the M2 list.
        ''' </summary>
        Public Const COL_TANTOCODE As String = "TANTOCODE"
        Public Const COL_HOJINNO As String = "HOJINNO"
        Public Const COL_DELFLG As String = "DELFLG"
        Public Const COL_TOROKUDATE As String = "TOROKUDATE"
        Public Const COL_TOROKUID As String = "TOROKUID"
        Public Const COL_TOROKUPCID As String = "TOROKUPCID"
        Public Const COL_TOROKUPGID As String = "TOROKUPGID"
        Public Const COL_UPDDATE As String = "UPDDATE"
        Public Const COL_UPDID As String = "UPDID"
        Public Const COL_UPDPCID As String = "UPDPCID"
        Public Const COL_UPDPGID As String = "UPDPGID"
    End Class

End Namespace
