' Holds year, month, code, selection and result values together with several DataTables and an
' input file path, each in a private backing field behind a read-write property. Every setter
' except InputFilePath's stores its value unchanged. InputFilePath also derives InputFileName
' through Path.GetFileName, which this Imports line lets the setter call unqualified. Unlike
' MoshidesyoModel, nothing here links Nengetsu to SyoriYear and SyoriMonth or counts SearchResult
' rows, so callers must set each value themselves.
Imports System.IO.Path

Public Class MG015Model

    Private _SyoriYear As String
    Property SyoriYear As String
        Get
            Return _SyoriYear
        End Get
        Set(value As String)
            _SyoriYear = value
        End Set
    End Property

    Private _SyoriMonth As String
    Property SyoriMonth As String
        Get
            Return _SyoriMonth
        End Get
        Set(value As String)
            _SyoriMonth = value
        End Set
    End Property

    Private _JyushinTime As String
    Property JyushinTime As String
        Get
            Return _JyushinTime
        End Get
        Set(value As String)
            _JyushinTime = value
        End Set
    End Property

    ''' <summary>
    ''' Nengetsu is its own stored string here and is not built from SyoriYear and SyoriMonth.
    ''' Setting it leaves those two untouched, and setting them does not change it.
    ''' </summary>
    Private _Nengetsu As String
    Property Nengetsu As String
        Get
            Return _Nengetsu
        End Get
        Set(value As String)
            _Nengetsu = value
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

    Private _HojinName As String
    Property HojinName As String
        Get
            Return _HojinName
        End Get
        Set(value As String)
            _HojinName = value
        End Set
    End Property

    Private _SyoriKekka As String
    Property SyoriKekka As String
        Get
            Return _SyoriKekka
        End Get
        Set(value As String)
            _SyoriKekka = value
        End Set
    End Property

    ''' <summary>
    ''' Stores only the table reference. Unlike MoshidesyoModel.SearchResult, no row count is kept,
    ''' so callers read SearchResult.Rows.Count each time, and a Nothing table is accepted as is.
    ''' </summary>
    Private _SearchResult As DataTable
    Property SearchResult As DataTable
        Get
            Return _SearchResult
        End Get
        Set(value As DataTable)
            _SearchResult = value
        End Set
    End Property

    Private _ShanaiName As String
    Property ShanaiName As String
        Get
            Return _ShanaiName
        End Get
        Set(value As String)
            _ShanaiName = value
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

    Private _InputKekka As String
    Property InputKekka As String
        Get
            Return _InputKekka
        End Get
        Set(value As String)
            _InputKekka = value
        End Set
    End Property

    Private _Soshinsu As String
    Property Soshinsu As String
        Get
            Return _Soshinsu
        End Get
        Set(value As String)
            _Soshinsu = value
        End Set
    End Property

    ''' <summary>
    ''' Each Selected property is separate from any unprefixed namesake, for example SelectedSekou
    ''' and Sekou. Setting one never changes the other.
    ''' </summary>
    Private _SelectedMoshideNo As String
    Property SelectedMoshideNo As String
        Get
            Return _SelectedMoshideNo
        End Get
        Set(value As String)
            _SelectedMoshideNo = value
        End Set
    End Property

    Private _SelectedSyorikekka As String
    Property SelectedSyorikekka As String
        Get
            Return _SelectedSyorikekka
        End Get
        Set(value As String)
            _SelectedSyorikekka = value
        End Set
    End Property

    Private _SelectedKasryo As String
    Property SelectedKasryo As String
        Get
            Return _SelectedKasryo
        End Get
        Set(value As String)
            _SelectedKasryo = value
        End Set
    End Property

    Private _SelectedKakuninKankyo As String
    Property SelectedKakuninKankyo As String
        Get
            Return _SelectedKakuninKankyo
        End Get
        Set(value As String)
            _SelectedKakuninKankyo = value
        End Set
    End Property

    Private _SelectedMosryo As String
    Property SelectedMosryo As String
        Get
            Return _SelectedMosryo
        End Get
        Set(value As String)
            _SelectedMosryo = value
        End Set
    End Property

    Private _SelectedSekou As String
    Property SelectedSekou As String
        Get
            Return _SelectedSekou
        End Get
        Set(value As String)
            _SelectedSekou = value
        End Set
    End Property

    ''' <summary>
    ''' A plain flag that stays False until assigned. This class never sets it on its own.
    ''' </summary>
    Private _ErrModifyBtnEnableFlg As Boolean
    Property ErrModifyBtnEnableFlg As Boolean
        Get
            Return _ErrModifyBtnEnableFlg
        End Get
        Set(value As Boolean)
            _ErrModifyBtnEnableFlg = value
        End Set
    End Property

    ''' <summary>
    ''' JyuriHeadData and JyuriInfoData hold references to the tables passed in, so later edits to
    ''' those tables are visible through these properties.
    ''' </summary>
    Private _JyuriHeadData As DataTable
    Property JyuriHeadData As DataTable
        Get
            Return _JyuriHeadData
        End Get
        Set(value As DataTable)
            _JyuriHeadData = value
        End Set
    End Property

    Private _JyuriInfoData As DataTable
    Property JyuriInfoData As DataTable
        Get
            Return _JyuriInfoData
        End Get
        Set(value As DataTable)
            _JyuriInfoData = value
        End Set
    End Property

    ''' <summary>
    ''' Starts at 0 and is tied to no table here. It changes only when assigned.
    ''' </summary>
    Private _OutputRowCount As Integer
    Property OutputRowCount As Integer
        Get
            Return _OutputRowCount
        End Get
        Set(value As Integer)
            _OutputRowCount = value
        End Set
    End Property

    Private _inputFilePath As String
    Property InputFilePath As String
        Get
            Return _inputFilePath
        End Get
        Set(value As String)
            _inputFilePath = value
            ' Deriving the name in the setter keeps InputFileName in step with the path. For
            ' example, "C:\work\in.csv" gives "in.csv", a path ending in a separator gives an
            ' empty name, and Nothing gives Nothing. A later direct set of InputFileName overrides
            ' this until the path is set again.
            Me.InputFileName = GetFileName(value)
        End Set
    End Property

    ''' <summary>
    ''' Also written by the InputFilePath setter, so reading it after setting the path gives the
    ''' file name alone.
    ''' </summary>
    Private _InputFileName As String
    Property InputFileName As String
        Get
            Return _InputFileName
        End Get
        Set(value As String)
            _InputFileName = value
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
