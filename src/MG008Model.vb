''' <summary>
''' Extends MoshidesyoModel with one extra string, MolFilePict, and nothing else.
''' </summary>
Public Class MG008Model
    Inherits MoshidesyoModel

    Public Property MolFilePict As String
End Class
