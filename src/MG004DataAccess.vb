''' <summary>
''' Declares an empty class with no members or base type.
''' </summary>
Public Class MG004DataAccess

End Class
