''' <summary>
''' Holds seven string values, from Mosbangou through MoshideKind, each in a private backing field
''' behind a read-write property. Nothing is derived or checked here: every setter stores the value
''' as given and every getter returns it, so an unset property is Nothing. Syorikekka, Ukeno, Sekou
''' and MoshideKind share names with properties of MG015Model or MoshidesyoModel, but no code here
''' copies values between these types.
''' </summary>
Public Class FM4InfoModel

    Private _Mosbangou As String
    Property Mosbangou As String
        Get
            Return _Mosbangou
        End Get
        Set(value As String)
            _Mosbangou = value
        End Set
    End Property

    Private _Syorikekka As String
    Property Syorikekka As String
        Get
            Return _Syorikekka
        End Get
        Set(value As String)
            _Syorikekka = value
        End Set
    End Property

    Private _Ukeno As String
    Property Ukeno As String
        Get
            Return _Ukeno
        End Get
        Set(value As String)
            _Ukeno = value
        End Set
    End Property

    Private _Sekou As String
    Property Sekou As String
        Get
            Return _Sekou
        End Get
        Set(value As String)
            _Sekou = value
        End Set
    End Property

    Private _Kakusu As String
    Property Kakusu As String
        Get
            Return _Kakusu
        End Get
        Set(value As String)
            _Kakusu = value
        End Set
    End Property

    Private _KakuKankyo As String
    Property KakuKankyo As String
        Get
            Return _KakuKankyo
        End Get
        Set(value As String)
            _KakuKankyo = value
        End Set
    End Property

    Private _MoshideKind As String
    Property MoshideKind As String
        Get
            Return _MoshideKind
        End Get
        Set(value As String)
            _MoshideKind = value
        End Set
    End Property

End Class
