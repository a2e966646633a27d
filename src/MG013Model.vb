''' <summary>
''' Declares the same two extra members as MG011Model, separately on MoshidesyoModel.
''' </summary>
Public Class MG013Model
    Inherits MoshidesyoModel

    Public Property MolFilePict As String
    Public Property ZenMoshidesyoModelYoto As List(Of MoshidesyoYotoModel)

End Class
