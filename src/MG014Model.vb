''' <summary>
''' Inherits MoshidesyoModel and adds the caption text for the select-all button.
''' </summary>
Public Class MG014Model
    Inherits MoshidesyoModel

    Public Property AllSelectBtnText As String          'すべて指定ボタンのテキスト値
End Class
