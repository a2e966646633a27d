''' <summary>
''' Adds strings for save, compress, temp and zip paths, plus MoshideNodes, which is created empty
''' with each instance, so callers can add to it without a null check.
''' </summary>
Public Class MG016Model
    Inherits MoshidesyoModel

    Public Property AllSelectBtnText As String
    Public Property SaveFileName As String
    Public Property SaveFolderPath As String
    Public Property CompressPath As String
    Public Property TmpPath As String
    Public Property ZipPath As String
    Public Property MoshideNodes As New List(Of String)


End Class
