''' <summary>
''' Holds no state or members; its parameterless constructor does nothing.
''' </summary>
Public Class MG022DataAccess

    Public Sub New()

    End Sub

End Class
