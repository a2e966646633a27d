' Validates a received result CSV against the screen model, stores its rows in the database, and
' also serves the result list screen's lookups and CSV export. CheckError parses the file row by
' row. It sends rows 1 and 3 to header-name checks and row 2 and every later row to field checks,
' appending each message to model.InputKekka. Rows that pass are kept in the shared fields
' modelFM4head and modelFM4InfoList. InputCsv then writes those fields in one transaction, so
' CheckError must run, and should return True, before InputCsv. Lookup and export methods each
' open their own data-access scope and hand results back through the model.
Option Strict On
Imports OfferSystem.Utils
Imports OfferSystem.FileOutput
Imports OfferSystem.Common
Imports System.Text

''' <summary>
''' 受理データ取込ビジネスロジック
''' </summary>
''' <remarks></remarks>
Public Class MG015Business
    Dim dba As DBAccess
    Dim util As New Utils()
    Dim csv As New CsvManager()
    ''' <summary>
    ''' Filled from row 2 of the imported file by CheckErrorJyuriHeadContents and read by InputCsv;
    ''' CheckError replaces it with an empty model first, so a failing row 2 leaves it empty.
    ''' </summary>
    Dim modelFM4head As FM4HeadModel
    ''' <summary>
    ''' Holds one entry, in file order, for each data row from row 4 onward that passed every check;
    ''' CheckError resets it and InputCsv iterates it.
    ''' </summary>
    Dim modelFM4InfoList As New List(Of FM4InfoModel)

    '移動票一覧　列序数
    Const DGV_MOU_INFO_M_SHANAINAME As Integer = 2
    ''' <summary>
    ''' Cell indexes read by SelectedData; they must match the grid's column order, and the grid's
    ''' ordinals 4 and 5 are never read here.
    ''' </summary>
    Const DGV_MOU_INFO_M_MOSHIDENO As Integer = 3
    Const DGV_MOU_INFO_M_KAKUNINN As Integer = 6
    Const DGV_MOU_INFO_M_KAKUNINKANKYO As Integer = 7
    Const DGV_MOU_INFO_HDN_SYORIKEKKA As Integer = 8
    Const DGV_MOU_INFO_HDN_MOSRYO As Integer = 9
    Const DGV_MOU_INFO_HDN_SEKOU As Integer = 10
    '取り込みCSVファイルレイアウト
    Const CSV_LAYOUT_HEAD As Integer = 5    'ヘッダ項目数
    ''' <summary>
    ''' Row 1 and row 2 must split into 5 fields, and row 3 and every data row into 6; any other
    ''' count adds MFE008 for that row number.
    ''' </summary>
    Const CSV_LAYOUT_INFO As Integer = 6    '情報項目数
    ''' <summary>
    ''' Positions in row 2, in the same order as the names in HEADER_NAME_HEAD, so the two must
    ''' change together.
    ''' </summary>
    Const CSV_HEAD_SOSHINSU As Integer = 0      '送信数
    Const CSV_HEAD_NENGETSUDO As Integer = 1    '年月度
    Const CSV_HEAD_MOSSU As Integer = 2         '申出数
    Const CSV_HEAD_KOMSU As Integer = 3         '項目数
    Const CSV_HEAD_HOJINNO As Integer = 4       '法人秘匿番号
    ''' <summary>
    ''' Positions in each data row, in the same order as the names in HEADER_NAME_CONTENTS.
    ''' </summary>
    Const CSV_INFO_MOSBANGOU As Integer = 0     '申出番号
    Const CSV_INFO_SYORIKEKKA As Integer = 1    '処理結果
    Const CSV_INFO_UKENO As Integer = 2         '受付番号
    Const CSV_INFO_SEKOU As Integer = 3         'コメント／施行
    Const CSV_INFO_KAKUSU As Integer = 4        '確認数量
    Const CSV_INFO_KAKUKANKYOSU As Integer = 5  '確認環境排出数量
    '入力チェック用
    Const CSV_SOUSHINSU_LENGTH As Integer = 3   '送信回数は3バイト
    Const CSV_NENGETSUDO_LENGTH As Integer = 6  '処理年月度は6バイト
    Const CSV_MOSRYO_LENGTH As Integer = 3      '申出数は3バイト
    ''' <summary>
    ''' Only a number of exactly this length is converted by ModifyMosBangou; any other length
    ''' passes through unchanged.
    ''' </summary>
    Const CSV_MOSBANGOU_LENGTH As Integer = 21  '申出番号は21バイト
    Const CSV_SYORIKEKKA_LENGTH As Integer = 1  '処理結果は1バイト
    Const CSV_UKENO_LENGTH As Integer = 19      '受付番号は19バイト
    Const CSV_SEKOU_LENGTH As Integer = 300     '施行は300バイト以内
    ''' <summary>
    ''' Quantity limits are given as integer-part and decimal-part digit counts, 5 and 3, to the
    ''' FileCheckDigit overload that takes two limits.
    ''' </summary>
    Const CSV_KAKUSU_INTDIGIT_LENGTH As Integer = 5 '確認数量の整数部桁数
    Const CSV_KAKUSU_DECDIGIT_LENGTH As Integer = 3 '確認数量の小数部桁数
    ''' <summary>
    ''' Also serves as the start index of the substring kept by ModifyMosBangou.
    ''' </summary>
    Const CSV_HOJINNO_LENGTH As Integer = 13    '法人番号は13バイト
    Const CSV_KAKUKANKYOSU_INTDIGIT_LENGTH As Integer = 5 '確認環境数量の整数部桁数
    Const CSV_KAKUKANKYOSU_DECDIGIT_LENGTH As Integer = 3 '確認環境数量の小数部桁数

    'ヘッダーチェック用
    Const FM4_NAME As String = "受理状況結果ファイル"
    ''' <summary>
    ''' Compared with row 1 rejoined by commas after the parser trimmed each field, so blanks around
    ''' commas pass, but any change of name, order or count fails.
    ''' </summary>
    Const HEADER_NAME_HEAD As String = "送信回数,処理年月度,申出数,項目数,法人番号"
    Const HEADER_NAME_CONTENTS As String = "申出番号,処理結果,受付番号,コメント／施行,確認数量,確認環境排出数量"

    Public Sub New()

    End Sub

    ''' <summary>
    ''' 移動票一覧表示
    ''' </summary>
    ''' <param name="model">模型</param>
    ''' <remarks></remarks>
    Public Sub GetSearchResult(model As MG015Model)
        Dim ds As New DataSet
        Dim dtMouResult As New DataTable
        ' Each lookup opens its own DBAccess on the configured path, and the data-access object is
        ' disposed before the returned set is read.
        Using dba As New MG015DataAccess(New DBAccess(OfferModule.accessDbPath))
            ds = dba.SelectJuriData(model)
        End Using
        ' Only the first table of the set is shown, and the model's previous result is replaced on
        ' every call.
        dtMouResult = ds.Tables(0)
        model.SearchResult = dtMouResult
    End Sub

    ''' <summary>
    ''' 社内整理番号より法人名称を取得
    ''' </summary>
    ''' <param name="model">画面の項目</param>
    ''' <remarks></remarks>
    Public Sub GetHojinName(model As MG015Model)
        Dim ds As New DataSet
        Using dba As New MG015DataAccess(New DBAccess(OfferModule.accessDbPath))
            ds = dba.GetHojinData(model)
        End Using
        ' When no row matches, HojinName keeps whatever value it already had instead of being
        ' cleared.
        If ds.Tables(0).Rows.Count > 0 Then
            Dim dataRow As DataRow = ds.Tables(0).Rows(0)
            model.HojinName = dataRow("HOJINNAME").ToString
        End If
    End Sub

    ''' <summary>
    ''' 受理一覧ヘッダー情報(処理時間)取得
    ''' </summary>
    ''' <param name="model">画面の項目</param>
    ''' <remarks></remarks>
    Public Sub GetJyuriHeadData(model As MG015Model)
        Dim dt As New DataTable
        Using dba As New MG015DataAccess(New DBAccess(OfferModule.accessDbPath))
            dt = dba.GetJuriHeadData(model)
        End Using
        If dt.Rows.Count > 0 Then
            Dim dataRow As DataRow = dt.Rows(0)
            ' A Soshinsu already on the model, such as the one InputCsv sets after an import, is
            ' kept; only an empty one is filled from the stored head.
            If String.IsNullOrEmpty(model.Soshinsu) Then
                '送信数を設定
                model.Soshinsu = dataRow("SOSHINSU").ToString
            End If
            '処理時間を設定
            model.JyushinTime = dataRow("JYUSINTIME").ToString
        End If
    End Sub

    ''' <summary>
    ''' 一覧で選択されているデータをセットする
    ''' </summary>
    ''' <param name="model">画面の項目</param>
    ''' <param name="dgv">一覧</param>
    ''' <param name="rowIndex">行インデックス</param>
    ''' <remarks></remarks>
    Public Sub SelectedData(model As MG015Model, dgv As DataGridView, rowIndex As Integer)
        ' Every cell read here must hold a value, since ToString is called on each Value without a
        ' Nothing check.
        model.ShanaiName = dgv.Rows(rowIndex).Cells(DGV_MOU_INFO_M_SHANAINAME).Value.ToString
        model.SelectedMoshideNo = dgv.Rows(rowIndex).Cells(DGV_MOU_INFO_M_MOSHIDENO).Value.ToString
        model.SelectedSyorikekka = dgv.Rows(rowIndex).Cells(DGV_MOU_INFO_HDN_SYORIKEKKA).Value.ToString
        ' The KAKUNINN column fills SelectedKasryo, which GetSekouMessage later passes to MGI015
        ' together with SelectedMosryo.
        model.SelectedKasryo = dgv.Rows(rowIndex).Cells(DGV_MOU_INFO_M_KAKUNINN).Value.ToString
        model.SelectedKakuninKankyo = dgv.Rows(rowIndex).Cells(DGV_MOU_INFO_M_KAKUNINKANKYO).Value.ToString
        model.SelectedMosryo = dgv.Rows(rowIndex).Cells(DGV_MOU_INFO_HDN_MOSRYO).Value.ToString
        model.SelectedSekou = dgv.Rows(rowIndex).Cells(DGV_MOU_INFO_HDN_SEKOU).Value.ToString
        ' Built only after all Selected values are set, because GetSekouMessage reads
        ' SelectedSyorikekka, SelectedKasryo, SelectedMosryo and SelectedSekou.
        model.Sekou = GetSekouMessage(model)
        ' The error-modify button is enabled only for the remand code; every other code, including
        ' one matching no constant, disables it.
        If model.SelectedSyorikekka.Equals(KBN_09_REMAND) Then
            '処理結果が*差戻*の場合。
            model.ErrModifyBtnEnableFlg = True
        Else
            model.ErrModifyBtnEnableFlg = False
        End If
    End Sub

    ''' <summary>
    ''' 処理結果、施行メッセージを取得
    ''' </summary>
    ''' <param name="model">Model</param>
    ''' <returns>処理結果、施行メッセージ</returns>
    ''' <remarks></remarks>
    Private Function GetSekouMessage(model As MG015Model) As String
        ' The text is a status line chosen by the result code, followed by the row's comment, each
        ' ending in a line break.
        Dim sbSekou As New StringBuilder()
        ' Codes are matched with exact, case-sensitive Equals; a code matching none of the six
        ' constants adds no status line, leaving only the comment.
        If model.SelectedSyorikekka.Equals(KBN_09_PROVISIONAL) Then
            sbSekou.AppendLine(util.GetMessage("MGI012"))
        ElseIf model.SelectedSyorikekka.Equals(KBN_09_REMAND) Then
            sbSekou.AppendLine(util.GetMessage("MGI013"))
        ElseIf model.SelectedSyorikekka.Equals(KBN_09_ACCEPT) Then
            sbSekou.AppendLine(util.GetMessage("MGI014"))
        ElseIf model.SelectedSyorikekka.Equals(KBN_09_CONFIRMED) Then
            ' Only this message takes arguments: the selected row's confirmed quantity and offered
            ' quantity.
            sbSekou.AppendLine(util.GetMessage("MGI015", model.SelectedKasryo, model.SelectedMosryo))
        ElseIf model.SelectedSyorikekka.Equals(KBN_09_UNCONFIRMED) Then
            sbSekou.AppendLine(util.GetMessage("MGI016"))
        ElseIf model.SelectedSyorikekka.Equals(KBN_09_WITHDRAWAL) Then
            sbSekou.AppendLine(util.GetMessage("MGI017"))
        End If

        ' Appended for every code, so an empty comment still leaves a trailing line break.
        sbSekou.AppendLine(model.SelectedSekou)
        Return sbSekou.ToString
    End Function

    ''' <summary>
    ''' 出力対象有無チェック
    ''' </summary>
    ''' <param name="model">在庫実績模型</param>
    ''' <returns>出力データがない場合、False</returns>
    ''' <remarks></remarks>
    Public Function CheckOutputData(model As MG015Model) As Boolean
        ' Both queries must return rows. The model's export tables are replaced only when both are
        ' non-empty, so a False return leaves earlier tables on the model.
        Dim JyuriHeadResult As New DataTable
        Dim JyuriInfoResult As New DataTable
        Using dba As New MG015DataAccess(New DBAccess(OfferModule.accessDbPath))
            JyuriHeadResult = dba.GetCsvJuriHeadData(model)
            If JyuriHeadResult.Rows.Count = 0 Then
                Return False
            End If
            JyuriInfoResult = dba.GetCsvJuriInfoData(model)
            If JyuriInfoResult.Rows.Count = 0 Then
                Return False
            End If
        End Using
        model.JyuriHeadData = JyuriHeadResult
        model.JyuriInfoData = JyuriInfoResult
        Return True
    End Function

    ''' <summary>
    ''' CSV作成
    ''' </summary>
    ''' <param name="model">在庫実績模型</param>
    ''' <param name="savePath">保存パス</param>
    ''' <remarks></remarks>
    Public Sub OutputCSV(model As MG015Model, savePath As String)
        ' The head table is written first and the info table second, to the same path, differing
        ' only in the last CreateCsv flag; a failure of either throws MFE009 naming the path.
        If Not csv.CreateCsv(model.JyuriHeadData, savePath, False) Then
            Throw New BusinessException(util.GetMessage("MFE009", savePath))
        End If
        If Not csv.CreateCsv(model.JyuriInfoData, savePath, True) Then
            Throw New BusinessException(util.GetMessage("MFE009", savePath))
        End If
        ' Counts the rows of both tables plus 2; for example 1 head row and 5 info rows give 8.
        model.OutputRowCount = model.JyuriHeadData.Rows.Count + model.JyuriInfoData.Rows.Count + 2
    End Sub

    ''' <summary>
    ''' CSV取込チェック処理
    ''' </summary>
    ''' <param name="model"></param>
    ''' <returns>エラーがある場合、False</returns>
    ''' <remarks></remarks>
    Public Function CheckError(model As MG015Model) As Boolean
        ' Physical row counter starting at 1; it picks which check handles each parsed row.
        Dim rowNo As Integer = 1
        ' Resetting both shared fields here keeps rows accepted by an earlier check from reaching
        ' InputCsv.
        modelFM4head = New FM4HeadModel
        modelFM4InfoList = New List(Of FM4InfoModel)
        Try
            ' TextFieldParserを使用するために参照設定に「Microsoft.VisualBasic」を追加
            Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(model.InputFilePath, System.Text.Encoding.GetEncoding(932))
                parser.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
                ' 区切り文字を,とする
                parser.Delimiters = New String() {","}
                ' 各フィールドに含まれる空白が自動的にトリムされるようにする
                parser.TrimWhiteSpace = True
                ' Checking goes on after a failing row, so one pass reports errors from every row.
                ' An empty file runs no check, and a file shorter than 4 rows leaves
                ' modelFM4InfoList empty.
                While Not parser.EndOfData
                    Dim arr As String() = parser.ReadFields()
                    '1行目はヘッダ情報(受理一覧ヘッダ)
                    '3行目はヘッダ情報(受理結果情報ヘッダ)
                    '2,4行目以降はデータ情報

                    Select Case rowNo
                        '受理一覧ヘッダ情報ヘッダ
                        Case 1
                            CheckErrorJyuriHeadHeader(arr, rowNo, model)
                            '受理一覧ヘッダ情報コンテンツ
                        Case 2
                            CheckErrorJyuriHeadContents(arr, rowNo, model)
                            '受理結果情報ヘッダ
                        Case 3
                            CheckErrorJyuriInfoHeader(arr, rowNo, model)
                        Case Else
                            '受理結果情報コンテンツ
                            CheckErrorJyuriInfoContents(arr, rowNo, model)
                    End Select
                    rowNo += 1
                End While
            End Using

            ' MFE027 is put in front once, and only when some check added text.
            If Not String.IsNullOrEmpty(model.InputKekka) Then
                model.InputKekka = util.GetMessage("MFE027") & vbCrLf & model.InputKekka
            End If

        Catch ex As Exception
            ' Any exception, such as an unreadable file or a line the parser rejects, replaces
            ' every collected message with MFE010 alone.
            model.InputKekka = util.GetMessage("MFE010")
        End Try

        ' True only when no message is present. Text already in InputKekka before the call also
        ' makes this False, because every check appends with +=.
        Return String.IsNullOrEmpty(model.InputKekka)
    End Function

    ''' <summary>
    ''' 取込処理
    ''' </summary>
    ''' <param name="openPath">取込ファイルパス</param>
    ''' <param name="model">Model</param>
    ''' <remarks></remarks>
    Public Sub InputCsv(openPath As String, model As MG015Model)
        ' Set only after Commit, so the result message is written only for an import that
        ' completed.
        Dim isInputSuccess As Boolean = False
        Dim count As Integer = 0

        Dim dbAcc As New DBAccess(OfferModule.accessDbPath)
        ' The head and every info row are written in one transaction that is committed only after
        ' the loop ends.
        Using dataAccess As New MG015DataAccess(dbAcc)
            Try
                dbAcc.BeginTran()
                '受理一覧DB更新
                If dataAccess.UpdJyuriHead(modelFM4head) = 0 Then
                    '受理一覧DB追加
                    dataAccess.InsertJyuriHead(modelFM4head)
                End If

                ' For each row an update is tried first, and the insert runs only when the update
                ' returns 0. The offer-form update then runs for every row, whether it was updated
                ' or inserted.
                For Each modelFM4Info In modelFM4InfoList
                    '受理結果情報DB更新
                    If dataAccess.UpdyuriInfo(modelFM4head, modelFM4Info) = 0 Then
                        '受理結果情報DB追加
                        dataAccess.InsertJyuriInfo(modelFM4head, modelFM4Info)
                    End If

                    '申出票DB更新
                    dataAccess.UpdMoshidesyo(modelFM4head, modelFM4Info)
                    ' Counts processed rows; the same count fills both arguments of MFI002.
                    count += 1
                Next

                dbAcc.Commit()
                ' Puts the imported send count on the model, where GetJyuriHeadData then leaves it
                ' unchanged.
                model.Soshinsu = modelFM4head.Soshinsu
                isInputSuccess = True
            Catch ex As Exception
                ' On any failure the data access and the connection are closed and the exception
                ' goes back to the caller; no result message is set.
                dataAccess.Dispose()
                dbAcc.DisConnectDb()
                Throw
            End Try
        End Using

        If (isInputSuccess) Then
            '取込処理成功後、結果メッセージを作成
            model.InputKekka = util.GetMessage("MFI002", count.ToString, count.ToString)
        End If
    End Sub

    ''' <summary>
    ''' CSVエラーチェック処理（受理一覧ヘッダ）
    ''' </summary>
    ''' <param name="fields">チェック対象</param>
    ''' <param name="rowNo">行数</param>
    ''' <param name="model">画面の項目</param>
    ''' <remarks></remarks>
    Private Sub CheckErrorJyuriHeadHeader(fields As String(), rowNo As Integer, model As MG015Model)
        ' Names are checked before the field count, so a row with wrong names and a wrong count
        ' yields both MFE006 and MFE008.
        Dim strHead As String = String.Join(",", fields)
        Dim sbErr As New StringBuilder()

        If Not strHead.Equals(HEADER_NAME_HEAD) Then
            sbErr.AppendLine(util.GetMessage("MFE006", model.InputFileName))
        End If
        If fields.Count <> CSV_LAYOUT_HEAD Then
            sbErr.AppendLine(util.GetMessage("MFE008", rowNo.ToString, model.InputFileName))
        End If

        ' Header rows only add messages and store nothing.
        model.InputKekka += sbErr.ToString
    End Sub

    ''' <summary>
    ''' CSVエラーチェック処理（受理一覧ヘッダデータ項目）
    ''' </summary>
    ''' <param name="fields">チェック対象</param>
    ''' <param name="rowNo">行数</param>
    ''' <param name="model">画面の項目</param>
    ''' <remarks></remarks>
    Private Sub CheckErrorJyuriHeadContents(fields As String(), rowNo As Integer, model As MG015Model)
        Dim sbErr As New StringBuilder()
        ' A wrong field count skips every other check on this row, which also keeps the index
        ' reads below within bounds.
        If fields.Count <> CSV_LAYOUT_HEAD Then
            sbErr.AppendLine(util.GetMessage("MFE008", rowNo.ToString, model.InputFileName))
        Else
            ' Format checks run only after the required check passes, and the number is compared
            ' with model.HojinNo only when the fixed-length check also passes.
            If util.FileCheckRequired(fields(CSV_HEAD_HOJINNO).ToString, "法人番号", rowNo, model.InputFileName, sbErr) Then
                util.FileCheckEngString(fields(CSV_HEAD_HOJINNO).ToString, "法人番号", rowNo, model.InputFileName, sbErr)
                If util.FileCheckDigitFixed(fields(CSV_HEAD_HOJINNO).ToString, CSV_HOJINNO_LENGTH, "法人番号", rowNo, model.InputFileName, sbErr) Then
                    '法人番号
                    If Not fields(CSV_HEAD_HOJINNO).ToString.Equals(model.HojinNo) Then
                        sbErr.AppendLine(util.GetMessage("MFE011", model.InputFileName))
                    End If
                End If
            End If
            ' Unlike the corporate number, the period is compared with model.Nengetsu whatever the
            ' number and length checks report, so a malformed value gets both its format message
            ' and MFE012.
            If util.FileCheckRequired(fields(CSV_HEAD_NENGETSUDO).ToString, "処理年月度", rowNo, model.InputFileName, sbErr) Then
                util.FileCheckNumber(fields(CSV_HEAD_NENGETSUDO).ToString, "処理年月度", rowNo, model.InputFileName, sbErr)
                '　長さをチェック
                util.FileCheckDigit(fields(CSV_HEAD_NENGETSUDO).ToString, CSV_NENGETSUDO_LENGTH, "処理年月度", rowNo, model.InputFileName, sbErr)
                '　DBチェック
                If Not fields(CSV_HEAD_NENGETSUDO).ToString.Equals(model.Nengetsu) Then
                    sbErr.AppendLine(util.GetMessage("MFE012", model.InputFileName))
                End If
            End If
            ' Send count and offer count get format checks only and are not compared with stored
            ' values.
            If util.FileCheckRequired(fields(CSV_HEAD_SOSHINSU).ToString(), "送信回数", rowNo, model.InputFileName, sbErr) Then
                util.FileCheckNumber(fields(CSV_HEAD_SOSHINSU).ToString(), "送信回数", rowNo, model.InputFileName, sbErr)
                util.FileCheckDigit(fields(CSV_HEAD_SOSHINSU).ToString(), CSV_SOUSHINSU_LENGTH, "送信回数", rowNo, model.InputFileName, sbErr)
            End If
            If util.FileCheckRequired(fields(CSV_HEAD_MOSSU).ToString(), "申出数", rowNo, model.InputFileName, sbErr) Then
                util.FileCheckNumber(fields(CSV_HEAD_MOSSU).ToString(), "申出数", rowNo, model.InputFileName, sbErr)
                ' Checked with a length of CSV_MOSRYO_LENGTH.
                util.FileCheckDigit(fields(CSV_HEAD_MOSSU).ToString(), CSV_MOSRYO_LENGTH, "申出数", rowNo, model.InputFileName, sbErr)
            End If
        End If
        model.InputKekka += sbErr.ToString

        ' The head is stored only when this row added no message; otherwise modelFM4head stays the
        ' empty model created by CheckError.
        If String.IsNullOrEmpty(sbErr.ToString) Then
            modelFM4head = New FM4HeadModel
            modelFM4head.HojinNo = fields(CSV_HEAD_HOJINNO).ToString()
            modelFM4head.Soshinsu = fields(CSV_HEAD_SOSHINSU).ToString
            modelFM4head.Nengetsudo = fields(CSV_HEAD_NENGETSUDO).ToString
            modelFM4head.Mossu = fields(CSV_HEAD_MOSSU).ToString
            ' The item count is copied as it is, since no check above reads it.
            modelFM4head.Komsu = fields(CSV_HEAD_KOMSU).ToString
        End If
    End Sub

    ''' <summary>
    ''' CSVエラーチェック処理（受理結果情報ヘッダ）
    ''' </summary>
    ''' <param name="arr">チェック対象</param>
    ''' <param name="rowNo">行数</param>
    ''' <param name="model">画面の項目</param>
    ''' <remarks></remarks>
    Private Sub CheckErrorJyuriInfoHeader(arr As String(), rowNo As Integer, model As MG015Model)
        ' Same two checks as the first header row, against the six data column names.
        Dim strHead As String = String.Join(",", arr)
        Dim sbErr As New StringBuilder()

        If Not strHead.Equals(HEADER_NAME_CONTENTS) Then
            sbErr.AppendLine(util.GetMessage("MFE006", model.InputFileName))
        End If
        If arr.Count <> CSV_LAYOUT_INFO Then
            sbErr.AppendLine(util.GetMessage("MFE008", rowNo.ToString, model.InputFileName))
        End If

        model.InputKekka += sbErr.ToString
    End Sub

    ''' <summary>
    ''' CSVエラーチェック処理（受理結果情報データ項目）
    ''' </summary>
    ''' <param name="fields">チェック対象</param>
    ''' <param name="rowNo">行数</param>
    ''' <param name="model">画面の項目</param>
    ''' <remarks></remarks>
    Private Sub CheckErrorJyuriInfoContents(fields As String(), rowNo As Integer, model As MG015Model)
        Dim sbErr As New StringBuilder()
        '申出番号'確認数量'確認環境数量の変数
        Dim mosBangou As String = String.Empty
        Dim strKakuKasu As String = String.Empty
        Dim strKakuKankyoSU As String = String.Empty

        If fields.Count <> CSV_LAYOUT_INFO Then
            sbErr.AppendLine(util.GetMessage("MFE008", rowNo.ToString, model.InputFileName))
        Else
            '申出票
            mosBangou = ModifyMosBangou(fields(CSV_INFO_MOSBANGOU).ToString)
            ' The literal text null or an empty field becomes 0 before checking, so null and an
            ' empty field both become 0 while 12.5 is kept.
            strKakuKasu = CStr(IIf("null".Equals(fields(CSV_INFO_KAKUSU).ToString) Or String.Empty.Equals(fields(CSV_INFO_KAKUSU).ToString), "0", fields(CSV_INFO_KAKUSU).ToString))
            strKakuKankyoSU = CStr(IIf("null".Equals(fields(CSV_INFO_KAKUKANKYOSU).ToString) Or String.Empty.Equals(fields(CSV_INFO_KAKUKANKYOSU).ToString), "0", fields(CSV_INFO_KAKUKANKYOSU).ToString))

            ' Checks see the number after ModifyMosBangou, not the raw field, and the existence
            ' lookup and the stored row use the same converted value.
            If util.FileCheckRequired(mosBangou, "申出番号", rowNo, model.InputFileName, sbErr) Then
                util.FileCheckEngString(mosBangou, "申出番号", rowNo, model.InputFileName, sbErr)
                ' The limit 8 matches the length ModifyMosBangou returns for a 21-character value;
                ' any other length is checked unconverted.
                util.FileCheckDigit(mosBangou, 8, "申出番号", rowNo, model.InputFileName, sbErr)
                '申出番号存在チェック
                If Not CheckExistsMoushideNo(model, mosBangou) Then
                    sbErr.AppendLine(util.GetMessage("MFE013", rowNo.ToString, model.InputFileName))
                End If
            End If
            If util.FileCheckRequired(fields(CSV_INFO_SYORIKEKKA).ToString, "処理結果", rowNo, model.InputFileName, sbErr) Then
                util.FileCheckNumber(fields(CSV_INFO_SYORIKEKKA).ToString, "処理結果", rowNo, model.InputFileName, sbErr)
                util.FileCheckDigit(fields(CSV_INFO_SYORIKEKKA).ToString, CSV_SYORIKEKKA_LENGTH, "処理結果", rowNo, model.InputFileName, sbErr)
            End If
            ' Receipt number and comment are not passed through FileCheckRequired, unlike the
            ' offer number and the result code.
            util.FileCheckEngString(fields(CSV_INFO_UKENO).ToString, "受付番号", rowNo, model.InputFileName, sbErr)
            util.FileCheckDigit(fields(CSV_INFO_UKENO).ToString, CSV_UKENO_LENGTH, "受付番号", rowNo, model.InputFileName, sbErr)
            util.FileCheckDigit(fields(CSV_INFO_SEKOU).ToString, CSV_SEKOU_LENGTH, "コメント／施行", rowNo, model.InputFileName, sbErr)
            util.FileCheckNumber(strKakuKasu, "確認数量", rowNo, model.InputFileName, sbErr)
            util.FileCheckDigit(strKakuKasu, CSV_KAKUSU_INTDIGIT_LENGTH, CSV_KAKUSU_DECDIGIT_LENGTH, "確認数量", rowNo, model.InputFileName, sbErr)
            util.FileCheckNumber(strKakuKankyoSU, "確認環境排出数量", rowNo, model.InputFileName, sbErr)
            util.FileCheckDigit(strKakuKankyoSU, CSV_KAKUKANKYOSU_INTDIGIT_LENGTH, CSV_KAKUKANKYOSU_DECDIGIT_LENGTH, "確認環境排出数量", rowNo, model.InputFileName, sbErr)

        End If
        model.InputKekka += sbErr.ToString

        ' Only a row without messages is added. A skipped row still leaves its messages behind, so
        ' CheckError returns False.
        If String.IsNullOrEmpty(sbErr.ToString) Then
            Dim modelFM4Info As New FM4InfoModel
            modelFM4Info.Mosbangou = mosBangou
            modelFM4Info.Syorikekka = fields(CSV_INFO_SYORIKEKKA).ToString
            modelFM4Info.Ukeno = fields(CSV_INFO_UKENO).ToString
            modelFM4Info.Sekou = fields(CSV_INFO_SEKOU).ToString
            ' The defaulted strings are stored, so an input of null is saved as 0.
            modelFM4Info.Kakusu = strKakuKasu
            modelFM4Info.KakuKankyo = strKakuKankyoSU
            modelFM4InfoList.Add(modelFM4Info)
        End If
    End Sub

    ''' <summary>
    ''' 申出存在チェック
    ''' </summary>
    ''' <param name="model">模型</param>
    ''' <param name="moshideNo">申出番号</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckExistsMoushideNo(model As MG015Model, moshideNo As String) As Boolean
        ' True when the lookup returns at least one row for the given number.
        Dim dtMoushideNo As New DataTable
        Using dba As New MG015DataAccess(New DBAccess(OfferModule.accessDbPath))
            dtMoushideNo = dba.GetMoshideNo(model, moshideNo)
        End Using
        Return dtMoushideNo.Rows.Count > 0
    End Function

    ''' <summary>
    ''' CSV形式申出番号からDB形式申出番号に変換をする
    ''' </summary>
    ''' <param name="mosBangou">CSV形式の申出番号</param>
    ''' <returns>DB形式の申出番号</returns>
    ''' <remarks>CSV形式は21桁であり、
    ''' 数字1桁(全0)+法人番号13桁+管理番号7桁
    ''' DB形式は8桁
    ''' 許可申請システム用管理番号(6桁)+許可申請システム枝番(2桁)
    ''' </remarks>
    Private Function ModifyMosBangou(mosBangou As String) As String
        ' Any length other than 21, an empty string included, is returned unchanged and left to
        ' the later checks.
        If mosBangou.Length <> CSV_MOSBANGOU_LENGTH Then
            '処理対象外
            Return mosBangou
        End If

        ' Returns the characters at indexes 13 through 20, that is, the last 8 of the 21.
        Return mosBangou.Substring(CSV_HOJINNO_LENGTH, 8)
    End Function
End Class
