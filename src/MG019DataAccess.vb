''' <summary>
''' An empty class with only a parameterless constructor and no members.
''' </summary>
Public Class MG019DataAccess

    Public Sub New()
    End Sub

End Class
