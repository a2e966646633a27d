''' <summary>
''' Holds a Folder path string, the ChbMouData flag and two Integer counts, OutputCount and
''' OutputFileCount, behind plain read-write properties. Nothing here updates the counts or ties
''' them to Folder. Until assigned, the counts are 0, the flag is False and Folder is Nothing.
''' </summary>
Public Class MG007Model
    Private _Folder As String
    Property Folder As String
        Get
            Return _Folder
        End Get
        Set(value As String)
            _Folder = value
        End Set
    End Property

    Private _ChbMouData As Boolean
    Property ChbMouData As Boolean
        Get
            Return _ChbMouData
        End Get
        Set(value As Boolean)
            _ChbMouData = value
        End Set
    End Property

    Private _OutputCount As Integer
    Property OutputCount As Integer
        Get
            Return _OutputCount
        End Get
        Set(value As Integer)
            _OutputCount = value
        End Set
    End Property

    Private _OutputFileCount As Integer
    Property OutputFileCount As Integer
        Get
            Return _OutputFileCount
        End Get
        Set(value As Integer)
            _OutputFileCount = value
        End Set
    End Property
End Class
