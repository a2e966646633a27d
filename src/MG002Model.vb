''' <summary>
''' Holds TantoCode plus six more strings, Busho, Shimei, Tel, Mail, NewPassword and
''' PasswordKakunin, each in a private backing field behind a read-write property. Every setter
''' stores its value unchanged and every getter returns it, so unset properties are Nothing.
''' NewPassword and PasswordKakunin are independent fields. Nothing here compares them, trims them
''' or checks their length, so agreement between the two is not enforced by this type.
''' </summary>
Public Class MG002Model

    Private _TantoCode As String
    Property TantoCode As String
        Get
            Return _TantoCode
        End Get
        Set(value As String)
            _TantoCode = value
        End Set
    End Property

    Private _Busho As String
    Property Busho As String
        Get
            Return _Busho
        End Get
        Set(value As String)
            _Busho = value
        End Set
    End Property

    Private _Shimei As String
    Property Shimei As String
        Get
            Return _Shimei
        End Get
        Set(value As String)
            _Shimei = value
        End Set
    End Property

    Private _Tel As String
    Property Tel As String
        Get
            Return _Tel
        End Get
        Set(value As String)
            _Tel = value
        End Set
    End Property

    Private _Mail As String
    Property Mail As String
        Get
            Return _Mail
        End Get
        Set(value As String)
            _Mail = value
        End Set
    End Property

    Private _NewPassword As String
    Property NewPassword As String
        Get
            Return _NewPassword
        End Get
        Set(value As String)
            _NewPassword = value
        End Set
    End Property

    Private _PasswordKakunin As String
    Property PasswordKakunin As String
        Get
            Return _PasswordKakunin
        End Get
        Set(value As String)
            _PasswordKakunin = value
        End Set
    End Property
End Class
