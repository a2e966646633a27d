''' <summary>
''' FMコードセットModel3  法人１件+回答担当者１件
''' </summary>
''' <remarks></remarks>
Public Class FM3Model
    ''' <summary>
    ''' GetKaiCodeAndHojinName returns HOJINNO under this KAICODE name.
    ''' </summary>
    Public Property kaicode As String                    '法人コード
    Public Property tantocode As String                  '回答担当者コード
    Public Property hojinno As String                    '法人番号

End Class
