''' <summary>
''' Adds only one string, AllSelectBtnText, to MoshidesyoModel.
''' </summary>
Public Class MG019Model
    Inherits MoshidesyoModel

    Public Property AllSelectBtnText As String
End Class
