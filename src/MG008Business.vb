' Loads and saves one application record (申請書) through an MG008Model, and reads PDF attachments
' into it. Each database method opens a new DBAccess on OfferModule.accessDbPath, wraps it in a
' MoshidesyoDataAccess inside Using, and then copies the first returned row into model properties.
' GetMoshidesyo fills the model from the stored master row, its 用途 rows and, for some versions,
' its 添加物 rows. InsMoshidesyo writes those same parts back inside a single transaction. InputFile
' puts a chosen PDF's bytes into one of the model's three binary properties.
Imports System.Windows.Forms
Imports System.Drawing.Imaging
Imports System.IO
Imports System
Imports System.Data
Imports System.Drawing.Bitmap
Imports Common
Public Class MG008Business

    ''' <summary>
    ''' Utils instance used by GetUkeNo and by InputFile for its error message; GetMoshidesyo
    ''' declares its own local Utils instead of this one.
    ''' </summary>
    Private utils As Utils

    ' コンストラクタ.
    Public Sub New()
        utils = New Utils
    End Sub


    ''' <summary>
    ''' Copies contact details from the first row returned by GetTantoData; when no row comes back,
    ''' the model's existing values stay as they were.
    ''' </summary>
    Public Sub GetTantoData(model As MG008Model)

        Dim dt As DataTable = New DataTable

        'DB処理
        'DBAccess
        Dim dba As New DBAccess(OfferModule.accessDbPath)
        Using da As New MoshidesyoDataAccess(dba)
            dt = da.GetTantoData(model)
        End Using


        ' Only the first row is read, and any further rows are ignored.
        If dt.Rows.Count > 0 Then
            Dim dr As DataRow
            dr = dt.Rows(0)
            model.Busho = dr("BUSHO").ToString
            model.Shimei = dr("SHIMEI").ToString
            model.Mail = dr("MAIL").ToString
            model.Tel = dr("TEL").ToString
            model.FaxNo = dr("FAXNO").ToString

            model.HojinName = dr("HOJINNAME").ToString

        End If

    End Sub

    ''' <summary>
    ''' 申請書番号取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetSerialMoshideNo(model As MG008Model)

        ' The number is AppStorage.tantocode followed by the SERIAL_NO text, e.g. "A01" and "0005"
        ' give "A010005".
        Dim moshideNo As String = String.Empty
        Dim dt As DataTable = New DataTable

        'DB処理
        'DBAccess
        Dim dba As New DBAccess(OfferModule.accessDbPath)
        Using da As New MoshidesyoDataAccess(dba)
            dt = da.GetSerialNo(model)
        End Using

        Dim dr As DataRow
        ' Requires GetSerialNo to return at least one row, since Rows(0) on an empty table throws.
        dr = dt.Rows(0)

        moshideNo = AppStorage.tantocode + dr("SERIAL_NO").ToString


        ' The same generated number is stored as both MoshideNo and ShanaiNo.
        model.MoshideNo = moshideNo
        model.ShanaiNo = moshideNo


    End Sub

    ''' <summary>
    ''' Returns False and leaves the model unchanged when no master row exists; otherwise it fills
    ''' the model from the first row and its related tables and returns True.
    ''' </summary>
    Public Function GetMoshidesyo(model As MG008Model) As Boolean

        Dim dt As DataTable = New DataTable
        Dim dtSei As DataTable = New DataTable
        Dim dtYoto As DataTable = New DataTable

        'DB処理
        'DBAccess
        Dim dba As New DBAccess(OfferModule.accessDbPath)

        Using da As New MoshidesyoDataAccess(dba)
            ' All three queries run on the same data access object before Using disposes it.
            dt = da.GetMoshideData(model, True, False)
            dtSei = da.GetMoshideSeiData(model)
            dtYoto = da.GetMoshideYotoData(model, False)
        End Using

        If dt.Rows.Count = 0 Then
            '施設書データが存在しません。
            Return False
        Else
            Dim dr As DataRow

            dr = dt.Rows(0)

            model.HojinName = dr("HOJINNAME").ToString
            model.Mohouhou = dr("MOHOUHOU").ToString
            model.ShanaiName = dr("SHANAINAME").ToString
            model.JigName = dr("JIGNAME").ToString
            model.JigAddress = dr("JIGADDRESS").ToString
            model.ButsuName = dr("BUSTUNAME").ToString
            model.Seijyo = dr("SEIJYO").ToString
            model.Nendo = dr("NENDO").ToString
            model.Sanko = dr("SANKO").ToString

            '前処理依頼
            model.ZenKajisseki = Constants.KBN_04_YES
            model.ZenMohouhou = dr("MOHOUHOU").ToString
            model.ZenUkeNo = dr("UKENO").ToString
            model.ZenKakunin = dr("KAKUNIN").ToString
            model.ZenKankyoKakunin = dr("KANKYO_KAKUNIN").ToString

            '裏書ファイルがある場合セットする
            If (Not IsDBNull(dr("URAGAKI"))) AndAlso (CType(dr("URAGAKI"), Byte()).Length > 0) Then
                model.UragakiFile = CType(dr("URAGAKI"), Byte())
            End If

            '用徒証明ファイルがある場合セットする
            If (Not IsDBNull(dr("YOTOPROOF"))) AndAlso (CType(dr("YOTOPROOF"), Byte()).Length > 0) Then
                model.YotoProofBynary = CType(dr("YOTOPROOF"), Byte())
            End If

            '用途データがある場合
            If dtYoto.Rows.Count <> 0 Then
                Dim moshidesyoYotoModel As List(Of MoshidesyoYotoModel) = New List(Of MoshidesyoYotoModel)
                For Each drYoto As DataRow In dtYoto.Rows

                    Dim mishidesyoYoto As MoshidesyoYotoModel = New MoshidesyoYotoModel
                    mishidesyoYoto.Yotocode = drYoto("YOTOCODE").ToString

                    moshidesyoYotoModel.Add(mishidesyoYoto)

                Next
                model.MoshidesyoModelYoto = moshidesyoYotoModel
            End If

            '処理の場合のみ
            If model.MoshideKind = Constants.KBN_11_SYORYO Then

                'mol_File
                model.MolFile = String.Empty
                ' MOLFILE wins over SUBFILE: SUBFILE is read only when MOLFILE is null or empty.
                If (Not IsDBNull(dr("MOLFILE"))) AndAlso (CType(dr("MOLFILE"), Byte()).Length > 0) Then

                    Dim utils = New Utils
                    Dim filebyte As Byte() = CType(dr("MOLFILE"), Byte())

                    '施設書モデルの変換
                    model.MolFilePict = String.Empty
                    ' MolFile and MolFilePict are both reset to empty just before, so
                    ' CreateMolFile starts from blank values.
                    utils.CreateMolFile(model.MolFile, model.MolFilePict, filebyte)

                ElseIf (Not IsDBNull(dr("SUBFILE"))) AndAlso (CType(dr("SUBFILE"), Byte()).Length > 0) Then
                    model.SubFileBynary = CType(dr("SUBFILE"), Byte())
                End If

                '性状
                model.Seijyo = dr("SEIJYO").ToString
                ' 添加物 rows are loaded only when VERSION is not the text "6"; for "6",
                ' MoshidesyoModelSei keeps its earlier value.
                If Not ("6".Equals(dr("VERSION").ToString)) Then
                    '添加物のデータがある場合
                    If dtSei.Rows.Count <> 0 Then

                        Dim moshidesyoSeiModel As List(Of MoshidesyoSeiModel) = New List(Of MoshidesyoSeiModel)
                        For Each drSei As DataRow In dtSei.Rows

                            Dim mishidesyoSei As MoshidesyoSeiModel = New MoshidesyoSeiModel
                            mishidesyoSei.Kashinno = drSei("KASHINNO").ToString
                            mishidesyoSei.Kashinname = drSei("KASHINNAME").ToString
                            mishidesyoSei.Mincontent = drSei("MINCONTENT").ToString
                            mishidesyoSei.Maxcontent = drSei("MAXCONTENT").ToString

                            moshidesyoSeiModel.Add(mishidesyoSei)

                        Next
                        model.MoshidesyoModelSei = moshidesyoSeiModel
                    End If
                End If

                '場所
                model.LocName = dr("LOCNAME").ToString
                'ポリマー
                model.Polymer = dr("POLYMER").ToString
                '主成分
                model.Principal = dr("PRINCIPAL").ToString
                '材質
                model.Material = dr("MATERIAL").ToString

                '処理案件番号
                model.ProcessNo = String.Empty


            Else
                model.MolFile = String.Empty
                model.Seijyo = String.Empty
                model.Sosei = Nothing
                model.LocName = String.Empty
                model.Polymer = String.Empty
                model.Polymer = String.Empty
                model.Polymer = String.Empty
                '処理案件番号
                model.ProcessNo = dr("PROCESSNO").ToString
            End If



            Return True
        End If

    End Function

    ''' <summary>
    ''' 申請書登録
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InsMoshidesyo(model As MG008Model)

        'DBAccess
        Dim dba As New DBAccess(OfferModule.accessDbPath)
        ' BeginTran is called on the DBAccess that this data access object wraps, so the master,
        ' 添加物 and 用途 inserts become visible together at Commit.
        Using da As New MoshidesyoDataAccess(dba)
            Try

                dba.BeginTran()

                '申請書マスタに登録
                Call da.InsMoshidesyo(model, False)

                ' The 添加物 list may be Nothing and is then skipped; the 用途 loop below has no such
                ' check, so MoshidesyoModelYoto must be set before calling.
                If Not IsNothing(model.MoshidesyoModelSei) Then
                    For Each insMoshidesyoSei As MoshidesyoSeiModel In model.MoshidesyoModelSei
                        da.InsMoshidesyoSei(insMoshidesyoSei)
                    Next
                End If

                For Each insMoshidesyoYoto As MoshidesyoYotoModel In model.MoshidesyoModelYoto
                    da.InsMoshidesyoYoto(insMoshidesyoYoto)
                Next

                dba.Commit()


            Catch ex As Exception
                ' A bare Throw passes the original exception up with its stack trace intact.
                Throw
            End Try
        End Using

    End Sub

    ''' <summary>
    ''' 受付番号一覧検索
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetUkeNo(model As MG008Model)
        Dim dt As DataTable
        'DBアクセス
        Dim dba As New DBAccess(OfferModule.accessDbPath)
        Using da As New MoshidesyoDataAccess(dba)
            dt = da.GetUkenoList(model)
        End Using
        ' The raw table from GetUkenoList is passed with the model to utils.GetUkeNo.
        utils.GetUkeNo(dt, model)
    End Sub

    ''' <summary>
    ''' Returns False when the dialog is cancelled and True after a file has been read; a category
    ''' other than "0", "1" or "2" reads the file but stores nothing.
    ''' </summary>
    Public Function InputFile(ByRef model As MG008Model, fileCategory As String) As Boolean

        Using openFileDialog As New OpenFileDialog()

            openFileDialog.InitialDirectory = Constants.DIALOG_INITIAL_DIRECTORY_PATH
            openFileDialog.Filter = "PDF|*.pdf"
            If openFileDialog.ShowDialog() = DialogResult.OK Then

                Try
                    'fsにオープンするPDFフォルダを指定
                    Dim fs As New System.IO.FileStream(openFileDialog.FileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)

                    'ファイルサイズをバイナリに変換(空のバイナリを作成)
                    Dim Pdf(CInt(fs.Length) - 1) As Byte

                    'fsのデータ全部をバイナリに読み込み
                    fs.Read(Pdf, 0, Pdf.Length)

                    'クローズ
                    fs.Close()


                    '画面の区分{ 0:案内、1:用徒証明、2:裏書 }
                    Select Case fileCategory
                        '案内図
                        Case "0"
                            model.SubFileBynary = Pdf

                            '用徒証明図
                        Case "1"
                            model.YotoProofBynary = Pdf

                            '裏書
                        Case "2"
                            model.UragakiFile = Pdf

                    End Select

                Catch ex As Exception
                    ' Any failure while opening or reading, whatever its type, is replaced by a
                    ' BusinessException carrying the MGE007 message.
                    Throw New BusinessException(utils.GetMessage("MGE007"))
                End Try

            Else
                Return False
            End If
        End Using

        Return True
    End Function

End Class
