''' <summary>
''' Adds MoshideNodes, created empty with each instance, and path strings for FM7, FM9 and FM10.
''' </summary>
Public Class MG018Model
    Inherits MoshidesyoModel

    Public Property AllSelectBtnText As String
    Public Property MoshideNodes As New List(Of String)
    Public Property FM7Path As String
    Public Property FM9Path As String
    Public Property FM10Path As String
End Class
