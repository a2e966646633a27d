''' <summary>
''' 物件検索情報_Model4
''' </summary>
''' <remarks></remarks>
Public Class MG003Model
    Public Property SyoriYear As String                 '作成年
    Public Property SyoriMonth As String                '作成月
    Public Property KaiCode As String                   '法人コード
    Public ReadOnly Property Nengetsu As String         '年月　ReadOnly
        Get
            ' The month is padded to two digits, so 2018 and 6 give 201806. A Nothing SyoriMonth
            ' throws here.
            Return SyoriYear + SyoriMonth.PadLeft(2, "0"c)
        End Get
    End Property
    Public Property MoshideKind As String               '物件区分1群

End Class
