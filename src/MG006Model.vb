''' <summary>
''' Holds nine strings, TantoCode through Kengen, plus two DataTables and a List(Of String), each in
''' a private backing field behind a read-write property. Setters store values as given. Unset
''' strings, tables and the list are Nothing, so indexing Rows or items before assignment raises a
''' null reference. Password and PasswordKakunin are separate fields that this type never compares.
''' TantoCode, Busho, Shimei, Tel, Mail and PasswordKakunin repeat MG002Model's properties, yet the
''' two types share no base class and nothing here copies values between them.
''' </summary>
Public Class MG006Model

    Private _TantoCode As String
    Property TantoCode As String
        Get
            Return _TantoCode
        End Get
        Set(value As String)
            _TantoCode = value
        End Set
    End Property

    Private _Password As String
    Property Password As String
        Get
            Return _Password
        End Get
        Set(value As String)
            _Password = value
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

    Private _FaxNo As String
    Property FaxNo As String
        Get
            Return _FaxNo
        End Get
        Set(value As String)
            _FaxNo = value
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

    Private _Kengen As String
    Property Kengen As String
        Get
            Return _Kengen
        End Get
        Set(value As String)
            _Kengen = value
        End Set
    End Property

    ''' <summary>
    ''' Moshidesya, Tantosya and SelectMoshidesya keep the reference passed in, not a copy. Rows or
    ''' items changed through the original table or list therefore show up here too, and the reverse
    ''' also holds.
    ''' </summary>
    Private _Moshidesya As DataTable
    Property Moshidesya As DataTable
        Get
            Return _Moshidesya
        End Get
        Set(value As DataTable)
            _Moshidesya = value
        End Set
    End Property

    Private _Tantosya As DataTable
    Property Tantosya As DataTable
        Get
            Return _Tantosya
        End Get
        Set(value As DataTable)
            _Tantosya = value
        End Set
    End Property

    Private _SelectMoshidesya As List(Of String)
    Property SelectMoshidesya As List(Of String)
        Get
            Return _SelectMoshidesya
        End Get
        Set(value As List(Of String))
            _SelectMoshidesya = value
        End Set
    End Property

End Class
