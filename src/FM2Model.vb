''' <summary>
''' FMコードセットModel2  回答担当者
''' </summary>
''' <remarks></remarks>
Public Class FM2Model
    Public Property tantocode As String                 '回答担当者コード
    Public Property password As String                  'パスワード
    Public Property busho As String                     '回答部署
    Public Property shimei As String                    '回答者名
    Public Property tel As String                       'TEL
    Public Property fax As String                       'FAX
    Public Property mail As String                      'メール
    ''' <summary>
    ''' kengen is plain text, and nothing in this model limits it to a set of values.
    ''' </summary>
    Public Property kengen As String                    '権限
End Class
