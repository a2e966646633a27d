''' <summary>
''' Adds no members of its own; it only inherits everything from MoshidesyoModel.
''' </summary>
Public Class MG012Model
    Inherits MoshidesyoModel
End Class
