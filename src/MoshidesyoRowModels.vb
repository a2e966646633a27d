''' <summary>
''' Defines two small record classes, MoshidesyoYotoModel and MoshidesyoSeiModel, which
''' MoshidesyoModel collects in its MoshidesyoModelYoto and MoshidesyoModelSei lists. Both begin
''' with the same five string keys, Nengetsu, Moshideno or MoshideNo, Hojinno or HojinNo,
''' Moshidekind and Rnbn, and then add their own columns. All properties store values without
''' parsing. Nengetsu is therefore kept exactly as given, not split and zero-padded into year and
''' month as MoshidesyoModel.Nengetsu is.
''' </summary>
Public Class MoshidesyoYotoModel

    Private _Nengetsu As String
    Property Nengetsu As String
        Get
            Return _Nengetsu
        End Get
        Set(value As String)
            _Nengetsu = value
        End Set
    End Property

    Private _Moshideno As String
    Property Moshideno As String
        Get
            Return _Moshideno
        End Get
        Set(value As String)
            _Moshideno = value
        End Set
    End Property

    Private _Hojinno As String
    Property Hojinno As String
        Get
            Return _Hojinno
        End Get
        Set(value As String)
            _Hojinno = value
        End Set
    End Property

    Private _Moshidekind As String
    Property Moshidekind As String
        Get
            Return _Moshidekind
        End Get
        Set(value As String)
            _Moshidekind = value
        End Set
    End Property

    Private _Rnbn As String
    Property Rnbn As String
        Get
            Return _Rnbn
        End Get
        Set(value As String)
            _Rnbn = value
        End Set
    End Property

    Private _Yotocode As String
    Property Yotocode As String
        Get
            Return _Yotocode
        End Get
        Set(value As String)
            _Yotocode = value
        End Set
    End Property

    Private _Oldflg As String
    Property Oldflg As String
        Get
            Return _Oldflg
        End Get
        Set(value As String)
            _Oldflg = value
        End Set
    End Property
End Class

''' <summary>
''' Adds Kashinno, Kashinname, two content bounds and HendoFlg to the shared keys. Like the class
''' above, it stores every string exactly as assigned.
''' </summary>
Public Class MoshidesyoSeiModel

    Private _Nengetsu As String
    Property Nengetsu As String
        Get
            Return _Nengetsu
        End Get
        Set(value As String)
            _Nengetsu = value
        End Set
    End Property

    Private _MoshideNo As String
    Property MoshideNo As String
        Get
            Return _MoshideNo
        End Get
        Set(value As String)
            _MoshideNo = value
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

    Private _Moshidekind As String
    Property Moshidekind As String
        Get
            Return _Moshidekind
        End Get
        Set(value As String)
            _Moshidekind = value
        End Set
    End Property

    Private _Rnbn As String
    Property Rnbn As String
        Get
            Return _Rnbn
        End Get
        Set(value As String)
            _Rnbn = value
        End Set
    End Property

    Private _Kashinno As String
    Property Kashinno As String
        Get
            Return _Kashinno
        End Get
        Set(value As String)
            _Kashinno = value
        End Set
    End Property

    Private _Kashinname As String
    Property Kashinname As String
        Get
            Return _Kashinname
        End Get
        Set(value As String)
            _Kashinname = value
        End Set
    End Property

    ''' <summary>
    ''' Mincontent and Maxcontent are strings with no numeric check or ordering rule. For example,
    ''' "10" and "5" are accepted as minimum and maximum alike, and comparing them directly is a
    ''' text comparison unless they are parsed first.
    ''' </summary>
    Private _Mincontent As String
    Property Mincontent As String
        Get
            Return _Mincontent
        End Get
        Set(value As String)
            _Mincontent = value
        End Set
    End Property

    Private _Maxcontent As String
    Property Maxcontent As String
        Get
            Return _Maxcontent
        End Get
        Set(value As String)
            _Maxcontent = value
        End Set
    End Property

    ''' <summary>
    ''' HendoFlg is a Boolean, so it starts as False rather than Nothing and has no unset state.
    ''' </summary>
    Private _HendoFlg As Boolean
    Property HendoFlg As Boolean
        Get
            Return _HendoFlg
        End Get
        Set(value As Boolean)
            _HendoFlg = value
        End Set
    End Property
End Class
