''' <summary>
''' Adds no members of its own; it only inherits everything from MoshidesyoModel.
''' </summary>
Public Class MG010Model
    Inherits MoshidesyoModel
End Class
