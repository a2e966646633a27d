Imports System.IO
Imports System.Drawing

''' <summary>
''' This holds one application: search conditions, applicant and site data, substance data, code
''' fields and prior-year results. Assigning a file path or an image also loads the matching byte
''' array, so assigning these properties reads from disk.
''' </summary>
Public Class MoshidesyoModel

    'SearchResultプロパティ用変数
    Private _searchResult As DataTable

    '構造式図
    Private _kozoShiki As Image

    '照合結果ファイル
    Private _molFile As Object

    '分析値ファイル
    Private _subFile As Object

    ''' <summary>
    ''' This holds the path last assigned to yotoProof. The file contents are kept in
    ''' YotoProofBynary.
    ''' </summary>
    Private _yotoProof As Object


    ''' <summary>
    ''' 対象処理年
    ''' </summary>
    ''' <returns></returns>
    Public Property SyoriYear As String

    ''' <summary>
    ''' 対象処理月
    ''' </summary>
    ''' <returns></returns>
    Public Property SyoriMonth As String

    ''' <summary>
    ''' 保存
    ''' </summary>
    ''' <returns></returns>
    Public Property TourokuSave As Boolean

    ''' <summary>
    ''' 登録
    ''' </summary>
    ''' <returns></returns>
    Public Property TourokuTouroku As Boolean

    ''' <summary>
    ''' 社内NO
    ''' </summary>
    ''' <returns></returns>
    Public Property ShanaiNo As String

    ''' <summary>
    ''' 社内物質名称
    ''' </summary>
    ''' <returns></returns>
    Public Property ShanaiName As String

    ''' <summary>
    ''' 申込書NO
    ''' </summary>
    ''' <returns></returns>
    Public Property MoshideNo As String

    ''' <summary>
    ''' 受付番号
    ''' </summary>
    ''' <returns></returns>
    Public Property UkeNo As String

    ''' <summary>
    ''' 開示コード
    ''' </summary>
    ''' <returns></returns>
    Public Property KaiCode As String

    ''' <summary>
    ''' 物質名称
    ''' </summary>
    ''' <returns></returns>
    Public Property ButsuName As String

    ''' <summary>
    ''' 自部署のみ検索可能
    ''' </summary>
    ''' <returns></returns>
    Public Property OnlyMyData As Boolean

    ''' <summary>
    ''' 未提出
    ''' </summary>
    ''' <returns></returns>
    Public Property SubmitYet As Boolean

    ''' <summary>
    ''' 提出済み
    ''' </summary>
    ''' <returns></returns>
    Public Property SubmitAlready As Boolean

    ''' <summary>
    ''' 未送信
    ''' </summary>
    ''' <returns></returns>
    Public Property SendYet As Boolean

    ''' <summary>
    ''' 送信済み
    ''' </summary>
    ''' <returns></returns>
    Public Property SendAlready As Boolean

    ''' <summary>
    ''' 状態
    ''' </summary>
    ''' <returns></returns>
    Public Property MoshideStatus As ArrayList

    ''' <summary>
    ''' 修正
    ''' </summary>
    ''' <returns></returns>
    Public Property Modification As Boolean

    ''' <summary>
    ''' 状態
    ''' </summary>
    ''' <returns></returns>
    Public Property MouStatus As String

    ''' <summary>
    ''' 申込方法
    ''' </summary>
    ''' <returns></returns>
    Public Property Mohouhou As String

    ''' <summary>
    ''' 部 所
    ''' </summary>
    ''' <returns></returns>
    Public Property Busho As String

    ''' <summary>
    ''' 氏 名
    ''' </summary>
    ''' <returns></returns>
    Public Property Shimei As String

    ''' <summary>
    ''' メールアドレス
    ''' </summary>
    ''' <returns></returns>
    Public Property Mail As String

    ''' <summary>
    ''' TEL
    ''' </summary>
    ''' <returns></returns>
    Public Property Tel As String

    ''' <summary>
    ''' FAX
    ''' </summary>
    ''' <returns></returns>
    Public Property FaxNo As String

    ''' <summary>
    ''' 法人名
    ''' </summary>
    ''' <returns></returns>
    Public Property HojinName As String

    ''' <summary>
    ''' 事業所名
    ''' </summary>
    ''' <returns></returns>
    Public Property JigName As String

    Public Property TantoCode As String

    ''' <summary>
    ''' 所在地
    ''' </summary>
    ''' <returns></returns>
    Public Property JigAddress As String

    ''' <summary>
    ''' 構造式図
    ''' </summary>
    ''' <returns></returns>
    Public Property Kozoshiki As Image
        Get
            Return _kozoShiki
        End Get
        Set(ByVal value As Image)
            _kozoShiki = value
            ' KozoFile is rewritten every time the image is assigned. If KozoFile is set directly
            ' and Kozoshiki afterwards, the direct bytes are overwritten by the encoded image.
            Me.KozoFile = DirectCast(New ImageConverter().ConvertTo(CType(value, Image), GetType(Byte())), Byte())
        End Set
    End Property
    Public Property KozoFile As Byte()

    ''' <summary>
    ''' 性状
    ''' </summary>
    ''' <returns></returns>
    Public Property Seijyo As String

    ''' <summary>
    ''' 組成・各成分含有量
    ''' </summary>
    ''' <returns></returns>
    Public Property Sosei As String

    ''' <summary>
    ''' 申込量
    ''' </summary>
    ''' <returns></returns>
    Public Property Mosryo As String

    ''' <summary>
    ''' 年度別使用 見積量
    ''' </summary>
    ''' <returns></returns>
    Public Property Nendo As String

    ''' <summary>
    ''' 用途
    ''' </summary>
    ''' <returns></returns>
    Public Property Yoto As String

    ''' <summary>
    ''' 使用場所名
    ''' </summary>
    ''' <returns></returns>
    Public Property LocName As String

    ''' <summary>
    ''' 構造
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCode1 As String

    ''' <summary>
    ''' 類型コード1(class)
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCode2 As String

    ''' <summary>
    ''' 類型コード2(class)
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCode3 As String

    ''' <summary>
    ''' 属性コード1(H)
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCode4 As String

    ''' <summary>
    ''' 属性コード2(H)
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCode5 As String

    ''' <summary>
    ''' 属性コード3(H)
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCode6 As String

    ''' <summary>
    ''' 属性コード4(O)
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCode7 As String

    ''' <summary>
    ''' 属性コード5(O)
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCode8 As String

    ''' <summary>
    ''' 属性コード6(O)
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCode9 As String

    ''' <summary>
    ''' 官能基1
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCode10 As String

    ''' <summary>
    ''' 官能基2
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCode11 As String

    ''' <summary>
    ''' 官能基3
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCode12 As String

    ''' <summary>
    ''' 官能基4
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCode13 As String

    ''' <summary>
    ''' 官能基5
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCode14 As String

    ''' <summary>
    ''' 官能基6
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCode15 As String

    ''' <summary>
    ''' 構成元素
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCode16 As String

    ''' <summary>
    ''' 構成元素
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCode17 As String

    ''' <summary>
    ''' 類型用途コード 
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCode18 As String

    ''' <summary>
    ''' 類型用途コード
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCode19 As String

    ''' <summary>
    ''' 類型用途コード
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCode20 As String

    ''' <summary>
    ''' 類型用途コード
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCode21 As String

    ''' <summary>
    ''' 類型用途コード
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCode22 As String

    ''' <summary>
    ''' 類型用途コード
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCode23 As String

    ''' <summary>
    ''' 類型用途コード
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCode24 As String

    ''' <summary>
    ''' 用途区分コード1
    ''' </summary>
    ''' <returns></returns>
    Public Property YotoCode1 As String

    ''' <summary>
    ''' 用途区分コード2
    ''' </summary>
    ''' <returns></returns>
    Public Property YotoCode2 As String

    ''' <summary>
    ''' 用途区分コード3
    ''' </summary>
    ''' <returns></returns>
    Public Property YotoCode3 As String

    Public Property UragakiFile As Byte()

    ''' <summary>
    ''' 参考情報
    ''' </summary>
    ''' <returns></returns>
    Public Property Sanko As String

    ''' <summary>
    ''' 前年度以前 実績対象年
    ''' </summary>
    ''' <returns></returns>
    Public Property ZenKajisseki As String

    ''' <summary>
    ''' 前年度以前 法方法
    ''' </summary>
    ''' <returns></returns>
    Public Property ZenMohouhou As String

    ''' <summary>
    ''' 前年度以前 法受付番号
    ''' </summary>
    ''' <returns></returns>
    Public Property ZenUkeNo As String

    ''' <summary>
    ''' 前年度以前 実績確認
    ''' </summary>
    ''' <returns></returns>
    Public Property ZenKakunin As String

    ''' <summary>
    ''' 前年度以前 実績量
    ''' </summary>
    ''' <returns></returns>
    Public Property ZenJisseki As String

    ''' <summary>
    ''' 状態フラグ
    ''' </summary>
    ''' <returns></returns>
    Public Property JotaiFlg As String

    ''' <summary>
    ''' 前年度以前　実績確認
    ''' </summary>
    ''' <returns></returns>
    Public Property ZenYear As String

    ''' <summary>
    ''' 前年度以前　実績確認
    ''' </summary>
    ''' <returns></returns>
    Public Property ZenMonth As String

    ''' <summary>
    ''' 工程番号
    ''' </summary>
    ''' <returns></returns>
    Public Property ProcessNo As String

    ''' <summary>
    ''' 高分子 / モノマー
    ''' </summary>
    ''' <returns></returns>
    Public Property Polymer As String

    ''' <summary>
    ''' 元素 / 主製品
    ''' </summary>
    ''' <returns></returns>
    Public Property Principal As String

    ''' <summary>
    ''' 添加剤 / 原料
    ''' </summary>
    ''' <returns></returns>
    Public Property Material As String

    ''' <summary>
    ''' 前年度以前 環境排出量 確認
    ''' </summary>
    ''' <returns></returns>
    Public Property ZenKankyoKakunin As String

    ''' <summary>
    ''' 前年度以前 環境排出量 実績量
    ''' </summary>
    ''' <returns></returns>
    Public Property ZenKankyoJisseki As String

    ''' <summary>
    ''' 検索結果
    ''' </summary>
    ''' <returns></returns>
    Public Property SearchResult As DataTable
        Get
            Return _searchResult
        End Get
        Set(ByVal value As DataTable)
            _searchResult = value
            ' The count is taken once, when the table is assigned. Rows added to or removed from
            ' the same table later are not reflected. Assigning Nothing throws, because Rows is
            ' read immediately.
            _SearchResultCount = _searchResult.Rows.Count
        End Set
    End Property

    Private _SearchResultCount As Integer
    ''' <summary>
    ''' This only changes when SearchResult is assigned, so it can differ from the current row count
    ''' of the table.
    ''' </summary>
    Public ReadOnly Property SearchResultCount As Integer
        Get
            Return _SearchResultCount
        End Get
    End Property

    ''' <summary>
    ''' 年月
    ''' </summary>
    ''' <returns></returns>
    Public Property Nengetsu As String
        Get
            ' The month is padded to two digits, so year "2000" with month "4" gives "200004".
            ' SyoriMonth must not be Nothing here.
            Return SyoriYear & SyoriMonth.PadLeft(2, "0"c)
        End Get
        Set(ByVal value As String)
            ' The value needs at least six characters: four for the year, then two for the month.
            ' A shorter string throws ArgumentOutOfRangeException, and characters after the sixth
            ' are ignored.
            SyoriYear = value.Substring(0, 4)
            SyoriMonth = value.Substring(4, 2)
        End Set
    End Property

    ''' <summary>
    ''' 類型構造C code
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCodeC As String
        Get
            Return KozoCode2 & KozoCode3
        End Get
        Set(ByVal value As String)
            ' A two-character value fills both codes. A one-character value sets only KozoCode3
            ' and leaves KozoCode2 as it was, so the getter may then return the old first code
            ' with the new second one. Any other length changes nothing.
            If value.Length = 2 Then
                KozoCode2 = value.Substring(0, 1)
                KozoCode3 = value.Substring(1, 1)
            ElseIf value.Length = 1 Then
                KozoCode3 = value.Substring(0, 1)
            End If
        End Set
    End Property

    ''' <summary>
    ''' 属性構造H code
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCodeH As String
        Get
            Return KozoCode5 & KozoCode6
        End Get
        Set(ByVal value As String)
            ' This follows the same split rule as KozoCodeC. A one-character value sets only
            ' KozoCode6, and KozoCode5 keeps its previous value.
            If value.Length = 2 Then
                KozoCode5 = value.Substring(0, 1)
                KozoCode6 = value.Substring(1, 1)
            ElseIf value.Length = 1 Then
                KozoCode6 = value.Substring(0, 1)
            End If
        End Set
    End Property

    ''' <summary>
    ''' 属性構造O code
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCodeO As String
        Get
            Return KozoCode7 & KozoCode8
        End Get
        Set(ByVal value As String)
            ' This follows the same split rule as KozoCodeC. A one-character value sets only
            ' KozoCode8, and KozoCode7 keeps its previous value.
            If value.Length = 2 Then
                KozoCode7 = value.Substring(0, 1)
                KozoCode8 = value.Substring(1, 1)
            ElseIf value.Length = 1 Then
                KozoCode8 = value.Substring(0, 1)
            End If
        End Set
    End Property

    ''' <summary>
    ''' 構成元素 code 1
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCodeElement1 As String
        Get
            ' This reads and writes KozoCode13 and KozoCode14, so a change made through this
            ' property also appears in those two properties.
            Return KozoCode13 & KozoCode14
        End Get
        Set(ByVal value As String)
            ' This follows the same split rule as KozoCodeC. A one-character value sets only
            ' KozoCode14.
            If value.Length = 2 Then
                KozoCode13 = value.Substring(0, 1)
                KozoCode14 = value.Substring(1, 1)
            ElseIf value.Length = 1 Then
                KozoCode14 = value.Substring(0, 1)
            End If
        End Set
    End Property

    ''' <summary>
    ''' 構成元素 code 2
    ''' </summary>
    ''' <returns></returns>
    Public Property KozoCodeElement2 As String
        Get
            Return KozoCode16 & KozoCode17
        End Get
        Set(ByVal value As String)
            ' This follows the same split rule as KozoCodeC. A one-character value sets only
            ' KozoCode17, and KozoCode16 keeps its previous value.
            If value.Length = 2 Then
                KozoCode16 = value.Substring(0, 1)
                KozoCode17 = value.Substring(1, 1)
            ElseIf value.Length = 1 Then
                KozoCode17 = value.Substring(0, 1)
            End If
        End Set
    End Property

    ''' <summary>
    ''' 用途区分コードNO
    ''' </summary>
    ''' <returns></returns>
    Public Property YotoCodeNo As String
        Get
            Return YotoCode2 & YotoCode3
        End Get
        Set(ByVal value As String)
            ' This follows the same split rule as KozoCodeC. A one-character value sets only
            ' YotoCode3, and YotoCode2 keeps its previous value.
            If value.Length = 2 Then
                YotoCode2 = value.Substring(0, 1)
                YotoCode3 = value.Substring(1, 1)
            ElseIf value.Length = 1 Then
                YotoCode3 = value.Substring(0, 1)
            End If
        End Set
    End Property

    ''' <summary>
    ''' 前年度年月
    ''' </summary>
    ''' <returns></returns>
    Public Property ZenNengetsu As String
        Get
            ' As with Nengetsu, month "4" becomes "04", and ZenMonth must not be Nothing.
            Return ZenYear & ZenMonth.PadLeft(2, "0"c)
        End Get
        Set(ByVal value As String)
            ' The value needs at least six characters: four for the year, then two for the month.
            ' A shorter string throws ArgumentOutOfRangeException.
            ZenYear = value.Substring(0, 4)
            ZenMonth = value.Substring(4, 2)
        End Set
    End Property

    Public Property MoshidesyoModelSei As List(Of MoshidesyoSeiModel)

    Public Property MoshidesyoModelYoto As List(Of MoshidesyoYotoModel)

    Public Property HojinNo As String

    Public Property MoshideKind As String

    Public Property MolFile As String
        Get
            Return CStr(_molFile)
        End Get
        Set(value As String)
            ' The path is stored before the file is opened. If opening or reading fails, MolFile
            ' already returns the new path while MolFileBynary still holds the previous bytes.
            _molFile = value

            ' In VB, Nothing compares equal to String.Empty, so a Nothing path also takes the Else
            ' branch and clears MolFileBynary instead of opening a file.
            If Not value = String.Empty Then
                Using fs As New FileStream(value, FileMode.Open, FileAccess.Read)
                    ' VB array bounds are upper indexes, so a 10-byte file gives New Byte(9),
                    ' which holds 10 elements. A zero-length file gives New Byte(-1), an empty
                    ' array. CInt throws OverflowException for files larger than Integer.MaxValue
                    ' bytes.
                    Dim bin As Byte() = New Byte(CInt(fs.Length - 1)) {}
                    fs.Read(bin, 0, bin.Length)
                    fs.Close()
                    Me.MolFileBynary = bin
                End Using
            Else
                Me.MolFileBynary = New Byte() {}
            End If
        End Set
    End Property

    Public Property MolFileBynary As Byte()

    Public Property SubFile As String
        Get
            Return CStr(_subFile)
        End Get
        Set(value As String)
            _subFile = value

            ' As with MolFile, an empty or Nothing path clears SubFileBynary.
            If Not value = String.Empty Then
                Using fs As New FileStream(value, FileMode.Open, FileAccess.Read)
                    Dim bin As Byte() = New Byte(CInt(fs.Length - 1)) {}
                    fs.Read(bin, 0, bin.Length)
                    fs.Close()
                    Me.SubFileBynary = bin
                End Using
            Else
                Me.SubFileBynary = New Byte() {}
            End If
        End Set
    End Property

    Public Property SubFileBynary As Byte()

    Public Property yotoProof As String
        Get
            Return CStr(_yotoProof)
        End Get
        Set(value As String)
            _yotoProof = value

            ' As with SubFile, an empty or Nothing path clears YotoProofBynary.
            If Not value = String.Empty Then
                Using fs As New FileStream(value, FileMode.Open, FileAccess.Read)
                    Dim bin As Byte() = New Byte(CInt(fs.Length - 1)) {}
                    fs.Read(bin, 0, bin.Length)
                    fs.Close()
                    Me.YotoProofBynary = bin
                End Using
            Else
                Me.YotoProofBynary = New Byte() {}
            End If
        End Set
    End Property

    Public Property YotoProofBynary As Byte()

    Public Property YotoAddUkeNo As String

End Class
