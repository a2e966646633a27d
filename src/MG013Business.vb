' Loads one application record (申込書), with its 性状 and 用途 rows, from the Access database at
' OfferModule.accessDbPath into an MG013Model, and writes edits back. GetMoshidesyo fills the
' model, and UpdMoshidesyo saves the main record and rebuilds the child rows in one transaction.
' InputFile puts the chosen PDF bytes into the same binary properties that GetMoshidesyo fills
' from the record. The other methods run single reads for the sent-status check, the
' receipt-number conflict check and the receipt-number list. Each public method opens its own
' DBAccess, and only UpdMoshidesyo uses a transaction.
Imports System.IO
Imports System.Windows.Forms

Public Class MG013Business

    ''' <summary>
    ''' Utils
    ''' </summary>
    Private utils As New Utils

    ''' <summary>
    ''' 申込書データの取得
    ''' </summary>
    ''' <param name="model"></param>
    ''' <returns></returns>
    Public Function GetMoshidesyo(ByVal model As MG013Model) As Boolean

        Dim cmnDt As New DataTable
        Dim cmnDr As DataRow

        Dim seiDt As New DataTable
        Dim yotoIkouDt As New DataTable
        Dim yotoZenDt As New DataTable

        ' The four reads share one data-access object, which is disposed before any row is mapped.
        ' GetMoshideYotoData with False feeds MoshidesyoModelYoto, and with True it feeds
        ' ZenMoshidesyoModelYoto.
        Using moshideDa As MoshidesyoDataAccess = New MoshidesyoDataAccess(New DBAccess(OfferModule.accessDbPath))
            cmnDt = moshideDa.GetMoshideData(model, True, False)
            seiDt = moshideDa.GetMoshideSeiData(model)
            yotoIkouDt = moshideDa.GetMoshideYotoData(model, False)
            yotoZenDt = moshideDa.GetMoshideYotoData(model, True)
        End Using

        ' An empty main result returns False before any property is set, so the model keeps its
        ' earlier values and the related tables are ignored.
        If cmnDt.Rows.Count = 0 Then
            Return False
        End If

        ' Only the first row is used; any further rows are ignored.
        cmnDr = cmnDt.Rows(0)

        ' Each column goes through ToString, so a DBNull value becomes an empty string instead of
        ' raising an error.
        model.HojinName = cmnDr("HOJINNAME").ToString            '法人名
        model.Busho = cmnDr("BUSHO").ToString       '部署
        model.Shimei = cmnDr("SHIMEI").ToString      '氏名
        model.Mail = cmnDr("MAIL").ToString        'メール
        model.Tel = cmnDr("TEL").ToString 'TEL
        model.FaxNo = cmnDr("FAXNO").ToString          'FAX番号
        model.MoshideNo = cmnDr("MOSHIDENO").ToString        '申込書番号
        model.MouStatus = cmnDr("MOU_STATUS").ToString '申込書ステータス 
        model.ShanaiNo = cmnDr("SHANAINO").ToString        '社内番号
        model.Mohouhou = cmnDr("MOHOUHOU").ToString          '無包袋番号
        model.ShanaiName = cmnDr("SHANAINAME").ToString       '依頼者（社名）
        model.JigName = cmnDr("JIGNAME").ToString        '実施場所（事業名）
        model.JigAddress = cmnDr("JIGADDRESS").ToString        '実施場所（住所）
        model.ButsuName = cmnDr("BUSTUNAME").ToString        '物質名
        model.Seijyo = cmnDr("SEIJYO").ToString       '性状
        model.Mosryo = cmnDr("MOSRYO").ToString       '試験量
        model.Nendo = cmnDr("NENDO").ToString        '年度
        model.LocName = cmnDr("LOCNAME").ToString        '開示場所
        model.Sanko = cmnDr("SANKO").ToString       '★貼付資料
        model.ZenKajisseki = cmnDr("ZEN_KAIJISSEKI").ToString      '従前　解示実績
        model.ZenMohouhou = cmnDr("ZEN_MOHOUHOU").ToString         '従前　無包袋
        model.ZenUkeNo = cmnDr("ZEN_UKENO").ToString      '従前　受付番号
        model.ZenKakunin = cmnDr("ZEN_KAKUNIN").ToString    '従前　貯蔵庫開示確認番号
        model.ZenJisseki = cmnDr("ZEN_JISSEKI").ToString  '従前　貯蔵庫実績番号
        model.ZenKankyoKakunin = cmnDr("ZEN_KANKYO_KAKUNIN").ToString      '従前　環境事業団開示確認番号
        model.ZenKankyoJisseki = cmnDr("ZEN_KANKYO_JISSEKI").ToString      '従前　環境事業団実績番号
        model.UkeNo = cmnDr("UKENO").ToString            '受付番号

        ' Binary columns are copied only when they are non-null and non-empty. Otherwise the
        ' property keeps its previous value: a zero-length URAGAKI, for example, leaves
        ' UragakiFile as it was.
        If Not IsDBNull(cmnDr("URAGAKI")) Then
            If CType(cmnDr("URAGAKI"), Byte()).Length > 0 Then
                model.UragakiFile = CType(cmnDr("URAGAKI"), Byte())
            End If
        End If

        If Not IsDBNull(cmnDr("YOTOPROOF")) Then
            If CType(cmnDr("YOTOPROOF"), Byte()).Length > 0 Then
                model.YotoProofBynary = CType(cmnDr("YOTOPROOF"), Byte())
            End If
        End If

        model.YotoAddUkeNo = cmnDr("YOTOADD_UKENO").ToString

        ' The 用途 list is assigned only when rows exist. With zero rows the property keeps its
        ' earlier value. Each entry carries only YOTOCODE.
        If Not yotoIkouDt.Rows.Count = 0 Then
            Dim Yotolist As New List(Of MoshidesyoYotoModel)
            For Each yotoIkouDr As DataRow In yotoIkouDt.Rows
                Dim yotoData As New MoshidesyoYotoModel
                yotoData.Yotocode = yotoIkouDr("YOTOCODE").ToString
                Yotolist.Add(yotoData)
            Next

            model.MoshidesyoModelYoto = Yotolist
        End If

        If Not yotoZenDt.Rows.Count = 0 Then
            Dim ZenYotolist As New List(Of MoshidesyoYotoModel)
            For Each yotoIkouDr As DataRow In yotoZenDt.Rows
                Dim yotoData As New MoshidesyoYotoModel
                yotoData.Yotocode = yotoIkouDr("YOTOCODE").ToString
                ZenYotolist.Add(yotoData)
            Next

            model.ZenMoshidesyoModelYoto = ZenYotolist
        End If

        ' For KBN_11_SYORYO the structure file, 性状 rows and supplement fields are read and
        ' ProcessNo is cleared. For any other kind those fields are blanked and only PROCESSNO is
        ' read.
        If model.MoshideKind = Constants.KBN_11_SYORYO Then
            ' MolFile is reset first, so it stays empty when neither file column holds data.
            model.MolFile = String.Empty
            ' MOLFILE takes precedence: SUBFILE is read only when MOLFILE is null or empty. A
            ' record with both sets the MolFile fields and leaves SubFileBynary unchanged.
            If Not IsDBNull(cmnDr("MOLFILE")) AndAlso CType(cmnDr("MOLFILE"), Byte()).Length > 0 Then
                Dim ut As New Utils

                Dim molFileByte As Byte() = CType(cmnDr("MOLFILE"), Byte())
                model.MolFilePict = String.Empty
                ' Both text properties are reset to empty strings before CreateMolFile receives
                ' them along with the raw bytes.
                ut.CreateMolFile(model.MolFile, model.MolFilePict, molFileByte)

            ElseIf Not IsDBNull(cmnDr("SUBFILE")) AndAlso CType(cmnDr("SUBFILE"), Byte()).Length > 0 Then
                model.SubFileBynary = CType(cmnDr("SUBFILE"), Byte())
            End If

            ' This reads the same SEIJYO value again; the other branch clears it instead.
            model.Seijyo = cmnDr("SEIJYO").ToString           '性状

            ' The 性状 rows are mapped only for this kind. Each row becomes one MoshidesyoSeiModel
            ' holding four string columns, and with zero rows the list is not reassigned.
            If Not seiDt.Rows.Count = 0 Then
                Dim Seilist As New List(Of MoshidesyoSeiModel)
                For Each seiDr As DataRow In seiDt.Rows
                    Dim seiData As New MoshidesyoSeiModel
                    seiData.Kashinno = seiDr("KASHINNO").ToString
                    seiData.Kashinname = seiDr("KASHINNAME").ToString
                    seiData.Mincontent = seiDr("MINCONTENT").ToString
                    seiData.Maxcontent = seiDr("MAXCONTENT").ToString

                    Seilist.Add(seiData)
                Next

                model.MoshidesyoModelSei = Seilist
            End If

            model.LocName = cmnDr("LOCNAME").ToString        '開示場所

            model.Polymer = cmnDr("POLYMER").ToString        '性状補充
            model.Principal = cmnDr("PRINCIPAL").ToString        '用法補充
            model.Material = cmnDr("MATERIAL").ToString        '物的補充
            model.ProcessNo = String.Empty       '工程番号

        Else
            model.MolFile = String.Empty
            model.Seijyo = String.Empty           '性状
            ' Sosei is changed only in this branch; the other branch leaves it as it was.
            model.Sosei = Nothing  '官報看過
            model.LocName = String.Empty          '開示場所
            model.Polymer = String.Empty         '性状補充
            model.Principal = String.Empty        '用法補充
            model.Material = String.Empty        '物的補充
            ' PROCESSNO is read only for kinds other than KBN_11_SYORYO.
            model.ProcessNo = cmnDr("PROCESSNO").ToString     '工程番号
        End If

        Return True

    End Function

    ''' <summary>
    ''' 申込書データの更新
    ''' </summary>
    ''' <param name="model"></param>
    Public Sub UpdMoshidesyo(ByVal model As MG013Model)
        ' The same DBAccess instance goes to the data-access object and to BeginTran/Commit, so
        ' the update, deletes and inserts share one transaction.
        Dim dba As DBAccess = New DBAccess(OfferModule.accessDbPath)

        Using moshideDa As MoshidesyoDataAccess = New MoshidesyoDataAccess(dba)
            ' The order is: update the main record, delete and reinsert the 性状 rows, then delete
            ' and reinsert the 用途 rows. The Catch rethrows unchanged, so any failure before Commit
            ' reaches the caller.
            Try

                '開始
                dba.BeginTran()

                '更新処理を実行します
                moshideDa.UpdMoshidesyo(model, False)

                '既存の性状データを削除
                moshideDa.DelMoshideSeiData(model)

                ' If the 性状 list is Nothing, no 性状 rows are inserted after the delete.
                If Not model.MoshidesyoModelSei Is Nothing Then
                    '性状入力欄を行毎にテーブル追加
                    For Each seiModel As MoshidesyoSeiModel In model.MoshidesyoModelSei
                        moshideDa.InsMoshidesyoSei(seiModel)
                    Next
                End If

                '既存の遷移用途を削除
                moshideDa.DelMoshidesyoYoto(model)

                '遷移用途を入力欄を行毎にテーブル追加
                For Each yotoModel As MoshidesyoYotoModel In model.MoshidesyoModelYoto
                    ' Each 用途 entry in the model becomes one inserted row.
                    moshideDa.InsMoshidesyoYoto(yotoModel)
                Next

                'コミット
                dba.Commit()
            Catch ex As Exception
                'error
                Throw
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 送信済みかどうかのチェック
    ''' </summary>
    ''' <param name="model"></param>
    ''' <returns></returns>
    Public Function CheckSentMoshidesyo(ByVal model As MG013Model) As Boolean
        Dim cmnDt As New DataTable
        ' The same main-record query as GetMoshidesyo is reused here, but only SOSHINFLG is read.
        Using moshideDa As MoshidesyoDataAccess = New MoshidesyoDataAccess(New DBAccess(OfferModule.accessDbPath))
            cmnDt = moshideDa.GetMoshideData(model, True, False)
        End Using

        If cmnDt.Rows.Count > 0 Then

            ' The method returns False only when the first row's SOSHINFLG equals KBN_05_SENT. A
            ' missing record or any other flag returns True.
            If cmnDt.Rows(0)("SOSHINFLG").ToString.Equals(Constants.KBN_05_SENT) Then
                Return False
            End If

        End If

        Return True
    End Function

    ''' <summary>
    ''' Cancel in the PDF dialog returns False and leaves the model unchanged. On OK the whole file
    ''' is read and stored in the property picked by fileCategory. Any category other than "0", "1"
    ''' or "2" stores nothing but still returns True.
    ''' </summary>
    Public Function InputFile(ByRef model As MG013Model, fileCategory As String) As Boolean
        Using fileDialog As OpenFileDialog = New OpenFileDialog
            Dim fs As FileStream

            fileDialog.InitialDirectory = Constants.DIALOG_INITIAL_DIRECTORY_PATH
            fileDialog.Filter = "PDF|*.pdf"

            If fileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Try
                    fs = New FileStream(fileDialog.FileName, FileMode.Open, FileAccess.Read)
                    ' The upper bound is Length - 1, so a 1000-byte file gives 1000 elements. A
                    ' length beyond Integer range makes CInt throw, which lands in the Catch.
                    Dim readByte(CInt(fs.Length) - 1) As Byte
                    fs.Read(readByte, 0, readByte.Length)
                    fs.Close()

                    Select Case fileCategory
                        '第3種用添付
                        Case "0"
                            model.SubFileBynary = readByte
                        '用途説明書
                        Case "1"
                            model.YotoProofBynary = readByte
                        '裏書き
                        Case "2"
                            model.UragakiFile = readByte
                    End Select

                Catch ex As Exception
                    ' Any exception during the read is replaced by a BusinessException carrying
                    ' message MGE007, so the original exception is not passed on.
                    Throw New Common.BusinessException(utils.GetMessage("MGE007"))
                End Try
            Else
                Return False
            End If
        End Using

        Return True

    End Function

    ''' <summary>
    ''' 受付番号の重複チェック
    ''' </summary>
    ''' <param name="ukeNo"></param>
    ''' <param name="moshideNo"></param>
    ''' <returns></returns>
    Public Function CheckUkeNo(ByVal ukeNo As String, ByVal moshideNo As String) As Boolean
        Dim cmnDt As New DataTable
        Using MG013DA As MG013DataAccess = New MG013DataAccess(New DBAccess(OfferModule.accessDbPath))
            ' CheckUkenoConflict gets both the receipt number and the application number.
            cmnDt = MG013DA.CheckUkenoConflict(ukeNo, moshideNo)
        End Using

        ' Any returned row makes the result True, meaning a conflict; zero rows gives False.
        If cmnDt.Rows.Count > 0 Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' 受付番号一覧の取得
    ''' </summary>
    ''' <param name="model"></param>
    Public Sub GetUkeNo(ByVal model As MG013Model)
        Dim cmnDt As DataTable
        Using moshideDa As MoshidesyoDataAccess = New MoshidesyoDataAccess(New DBAccess(OfferModule.accessDbPath))
            cmnDt = moshideDa.GetUkenoList(model)
        End Using

        ' The data access is closed before Utils.GetUkeNo maps the table into the model.
        utils.GetUkeNo(cmnDt, model)

    End Sub

End Class
