''' <summary>
''' Extends MoshidesyoModel with folder, fileCount, ukeNendo and ukeHojinNo, all plain stored
''' values. Everything else comes from the base, including the derived Nengetsu and the file-loading
''' setters. ukeHojinNo is separate from the inherited HojinNo, and setting either leaves the other
''' unchanged.
''' </summary>
Public Class MG017Model
    Inherits MoshidesyoModel

    Private _folder As String
    Property folder As String
        Get
            Return _folder
        End Get
        Set(value As String)
            _folder = value
        End Set
    End Property

    Private _fileCount As Integer
    Property fileCount As Integer
        Get
            Return _fileCount
        End Get
        Set(value As Integer)
            _fileCount = value
        End Set
    End Property

    Private _ukeNendo As String
    Property ukeNendo As String
        Get
            Return _ukeNendo
        End Get
        Set(value As String)
            _ukeNendo = value
        End Set
    End Property

    Private _ukeHojinNo As String
    Property ukeHojinNo As String
        Get
            Return _ukeHojinNo
        End Get
        Set(value As String)
            _ukeHojinNo = value
        End Set
    End Property


End Class
