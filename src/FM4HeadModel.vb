''' <summary>
''' Holds five string values, Soshinsu, Nengetsudo, Mossu, Komsu and HojinNo, each in a private
''' backing field behind a read-write property. Every setter stores the value unchanged, with no
''' trimming, validation or conversion. Each property is Nothing until assigned and otherwise
''' returns exactly what was last set.
''' </summary>
Public Class FM4HeadModel

    Private _Soshinsu As String
    Property Soshinsu As String
        Get
            Return _Soshinsu
        End Get
        Set(value As String)
            _Soshinsu = value
        End Set
    End Property

    Private _Nengetsudo As String
    Property Nengetsudo As String
        Get
            Return _Nengetsudo
        End Get
        Set(value As String)
            _Nengetsudo = value
        End Set
    End Property

    Private _Mossu As String
    Property Mossu As String
        Get
            Return _Mossu
        End Get
        Set(value As String)
            _Mossu = value
        End Set
    End Property

    Private _Komsu As String
    Property Komsu As String
        Get
            Return _Komsu
        End Get
        Set(value As String)
            _Komsu = value
        End Set
    End Property

    Private _HojinNo As String
    Property HojinNo As String
        Get
            Return _HojinNo
        End Get
        Set(value As String)
            _HojinNo = value
        End Set
    End Property

End Class
