''' <summary>
''' Adds nothing, exposing MoshidesyoModel's properties and setter side effects under its own type.
''' </summary>
Public Class MG022Model
    Inherits MoshidesyoModel

End Class
