''' <summary>
''' Holds a single Printer string, stored unchanged and Nothing until set.
''' </summary>
Public Class MG020Model

    Private _Printer As String
    Property Printer As String
        Get
            Return _Printer
        End Get
        Set(value As String)
            _Printer = value
        End Set
    End Property
End Class
