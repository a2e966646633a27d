' Shows records for one corporate number and year-month, filtered by processing result, and lets
' the user export them to CSV, import a CSV, and open the correction screen for a chosen row. The
' caller sets the write-only properties, and the load step copies them into one shared MG015Model.
' Every later handler reads and updates that model and hands it to MG015Business for the data
' work. Each event handler only forwards its Proc_ counterpart and its own name to the inherited
' DoProc. A change on the result combo reruns the search that fills the grid, and a click in the
' select column fills the detail labels and the error-correction button.
Option Strict On
Imports Common
Public Class MG015
    Inherits OfferBaseLargeForm

    Private businessMG015 As MG015Business = New MG015Business()
    ''' <summary>
    ''' One model instance shared by all handlers; it holds the search keys set at load and also the
    ''' results and selection that MG015Business writes back.
    ''' </summary>
    Private modelMG015 As MG015Model = New MG015Model()
    Private util As Utils = New Utils

    ''' <summary>
    ''' This field and the year, month and kind fields are read only in Proc_MG015_Load, so the
    ''' caller must set them before the form loads; setting them later does not reach the model.
    ''' </summary>
    Private _hojinnum As String

    Private _year As String

    Private _month As String

    Private _kind As String

    Private _kaishacode As String

    ' 法人番号格納用
    Public WriteOnly Property HojinNum As String
        Set
            _hojinnum = Value
        End Set
    End Property

    ' 申出年月の年格納用
    Public WriteOnly Property Year As String
        Set
            _year = Value
        End Set
    End Property

    ' 申出年月の月格納用
    Public WriteOnly Property Month As String
        Set
            _month = Value
        End Set
    End Property

    ' 申出種類格納用
    Public WriteOnly Property Kind As String
        Set
            _kind = Value
        End Set
    End Property

    ' 会社コード格納用
    Public WriteOnly Property KaishaCode As String
        Set
            _kaishacode = Value
        End Set
    End Property

    ''' <summary>
    ''' フォームロード時処理
    ''' </summary>
    ''' <param name="sender">this</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>フォームロード時に行う処理</remarks>
    Private Sub MG015_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Every handler below follows this pattern, passing the matching Proc_ method and its own
        ' name from reflection to DoProc; the screen logic lives in the Proc_ methods.
        DoProc(AddressOf Proc_MG015_Load, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)

    End Sub

    ''' <summary>
    ''' 処理結果変更時処理
    ''' </summary>
    ''' <param name="sender">処理結果</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>処理結果を変更した場合に行う処理</remarks>
    Private Sub SYORIKEKKA_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SYORIKEKKA.SelectedIndexChanged

        DoProc(AddressOf Proc_SYORIKEKKA_SelectedIndexChanged, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)

    End Sub

    ''' <summary>
    ''' ファイル出力ボタン押下時処理
    ''' </summary>
    ''' <param name="sender">ファイル出力ボタン</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>ファイル出力ボタンを押下した場合に行う処理</remarks>
    Private Sub FILE_OUT_BTN_Click(sender As Object, e As EventArgs) Handles FILE_OUT_BTN.Click

        DoProc(AddressOf Proc_FILE_OUT_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)

    End Sub

    ''' <summary>
    ''' 取込ボタン押下時処理
    ''' </summary>
    ''' <param name="sender">取込ボタン</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>取込ボタンを押下した場合に行う処理</remarks>
    Private Sub INPUT_BTN_Click(sender As Object, e As EventArgs) Handles INPUT_BTN.Click

        DoProc(AddressOf Proc_INPUT_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)

    End Sub

    ''' <summary>
    ''' エラー修正ボタン押下時処理
    ''' </summary>
    ''' <param name="sender">エラー修正ボタン</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>エラー修正ボタンを押下した場合に行う処理</remarks>
    Private Sub ERR_MODIFY_BTN_Click(sender As Object, e As EventArgs) Handles ERR_MODIFY_BTN.Click

        DoProc(AddressOf Proc_ERR_MODIFY_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)

    End Sub

    ''' <summary>
    ''' 戻るボタン押下時処理
    ''' </summary>
    ''' <param name="sender">戻るボタン</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>戻るボタンを押下した場合に行う処理</remarks>
    Private Sub RTN_BTN_Click(sender As Object, e As EventArgs) Handles RTN_BTN.Click

        DoProc(AddressOf Proc_RTN_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)

    End Sub

    ''' <summary>
    ''' 選択ボタン押下時処理
    ''' </summary>
    ''' <param name="sender">DataGridView</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>選択ボタンを押下した場合に行う処理</remarks>
    Private Sub DGV_MOU_INFO_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_MOU_INFO.CellClick
        ' Wired to CellClick, so it runs for a click anywhere in any cell; the Proc_ method
        ' filters by row and column.
        DoProc(AddressOf Proc_DGV_MOU_INFO_CellContentClick, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' DataGrid再描画イベント
    ''' </summary>
    ''' <param name="sender">DataGridView</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>DataGridフォーカス移動時に行う処理　行ヘッダーの描画を行う</remarks>
    Private Sub DGV_MOU_INFO_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) _
        Handles DGV_MOU_INFO.CellPainting

        DoProc(AddressOf Proc_DGV_MOU_INFO_CellPainting, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)

    End Sub

    ''' <summary>
    ''' フォームロード時処理
    ''' </summary>
    ''' <param name="sender">this</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>フォームロード時に行う処理</remarks>
    Private Sub Proc_MG015_Load(sender As Object, e As EventArgs)
        ' Set again after the correction dialog closes, so the id names this screen whenever it is
        ' active.
        AppStorage.pgid = "MG015"

        '申出種類によりタイトルを切り替える
        Text = util.TitleOfMoshideKind(Text, _kind)

        modelMG015.HojinNo = _hojinnum
        modelMG015.SyoriYear = _year
        modelMG015.SyoriMonth = _month
        ' The key pads the month to two digits, so a month of "4" gives the year followed by "04";
        ' the NENGETSU label below uses the unpadded month.
        modelMG015.Nengetsu = _year + _month.PadLeft(2, "0"c)
        modelMG015.MoshideKind = _kind

        ' Fills modelMG015.HojinName, which is copied to the label a few lines down, so this call
        ' must come before that line.
        businessMG015.GetHojinName(modelMG015)
        SetJyuriHeadData()

        NENGETSU.Text = _year + "年" + _month + "月度"
        HOJINNO.Text = _hojinnum
        HOJINNAME.Text = modelMG015.HojinName

        ' Stays disabled until a grid selection sets ErrModifyBtnEnableFlg.
        ERR_MODIFY_BTN.Enabled = False

        ' Called after the model keys are set because a selection change on the combo runs a
        ' search that reads those keys.
        SetCombo()
    End Sub

    ''' <summary>
    ''' 処理結果変更時処理
    ''' </summary>
    ''' <param name="sender">処理結果</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>処理結果を変更した場合に行う処理</remarks>
    Private Sub Proc_SYORIKEKKA_SelectedIndexChanged(sender As Object, e As EventArgs)
        'グリッドに表示するデータを取得
        modelMG015.SyoriKekka = SYORIKEKKA.SelectedValue.ToString()
        ' The search combines the load-time keys with SyoriKekka and leaves SearchResult in the
        ' model, which is bound on the next line.
        businessMG015.GetSearchResult(modelMG015)

        '一覧を更新
        DGV_MOU_INFO.DataSource = modelMG015.SearchResult

        '描画クリア
        SEKOU.Text = ""
        ' The detail labels and the button belong to a row of the old list, so they are reset
        ' after rebinding.
        SHANAINAME.Text = ""
        ERR_MODIFY_BTN.Enabled = False
    End Sub

    ''' <summary>
    ''' ファイル出力ボタン押下時処理
    ''' </summary>
    ''' <param name="sender">ファイル出力ボタン</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>ファイル出力ボタンを押下した場合に行う処理</remarks>
    Private Sub Proc_FILE_OUT_BTN_Click(sender As Object, e As EventArgs)

        ' 出力対象のデータが存在しない場合、存在しない旨のエラー表示
        If Not businessMG015.CheckOutputData(modelMG015) Then
            ' Thrown before any dialog opens, so no file is chosen or written when CheckOutputData
            ' reports nothing to output.
            Throw New BusinessException(util.GetMessage("MGI003"))
        End If

        ' ファイル名を決める
        Dim dialog As SaveFileDialog = New SaveFileDialog
        dialog.InitialDirectory = Constants.DIALOG_INITIAL_DIRECTORY_PATH
        ' 既定のファイル名を設定する
        dialog.FileName = "Receipt.csv"

        ' 保存するファイルの形式
        dialog.Filter = "CSV|*.csv"

        ' ファイルがすでに存在している場合は、警告メッセージを表示する
        dialog.OverwritePrompt = True
        ' FileName is read before Dispose so the path stays usable after the dialog is released.
        Dim result As DialogResult = dialog.ShowDialog()
        Dim fileName As String = dialog.FileName
        dialog.Dispose()

        'パスが指定されたら
        If result = DialogResult.OK Then

            ' The form is disabled and the progress form is painted with Refresh before OutputCSV
            ' runs synchronously on this thread, so the window is visible while input is blocked.
            Enabled = False
            Dim processForm = New ProcessForm()
            processForm.Show()
            processForm.Refresh()

            Try

                ' CSVファイルに出力する
                businessMG015.OutputCSV(modelMG015, fileName)

            Catch ex As Exception
                ' Rethrown unchanged; Finally still closes the progress form and re-enables this
                ' form, and the completion message below is skipped.
                Throw

            Finally
                processForm.Close()
                Enabled = True
            End Try

            ' Reports two counts read from the model after OutputCSV: the row count of
            ' JyuriInfoData and OutputRowCount.
            util.ShowPopupInfoMessage(util.GetMessage("MFI001",
                modelMG015.JyuriInfoData.Rows.Count.ToString,
                modelMG015.OutputRowCount.ToString))

        End If

    End Sub

    ''' <summary>
    ''' 取込ボタン押下時処理
    ''' </summary>
    ''' <param name="sender">取込ボタン</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>取込ボタンを押下した場合に行う処理</remarks>
    Private Sub Proc_INPUT_BTN_Click(sender As Object, e As EventArgs)

        ' フィールド変数(InputKekka)の初期化
        modelMG015.InputKekka = String.Empty

        ' OpenFileDialogクラスのインスタンスを作成
        Using ofd As OpenFileDialog = New OpenFileDialog()

            ' はじめのフォルダを指定する
            ofd.InitialDirectory = "C:\"

            ' [ファイルの種類]に表示される選択肢を指定する
            ofd.Filter = "CSV|*.csv"

            ' タイトルを設定する
            ofd.Title = "開くファイルを選択してください"

            ' ダイアログを表示する
            If ofd.ShowDialog() = DialogResult.OK Then
                ' Stored in the model before the pre-check, since CheckError receives only the
                ' model.
                modelMG015.InputFilePath = ofd.FileName

                ' 事前チェック
                If businessMG015.CheckError(modelMG015) Then

                    Enabled = False
                    Dim processForm = New ProcessForm()
                    processForm.Show()
                    processForm.Refresh()

                    Try

                        ' 取込を行う
                        businessMG015.InputCsv(ofd.FileName, modelMG015)

                        ' Header data is reread after the import so the receive time label
                        ' reflects what InputCsv changed.
                        SetJyuriHeadData()

                        'グリッドに表示するデータを取得
                        businessMG015.GetSearchResult(modelMG015)

                        '一覧を更新
                        DGV_MOU_INFO.DataSource = modelMG015.SearchResult
                        ' Update repaints the grid's invalidated areas at once, while the progress
                        ' form is still open.
                        DGV_MOU_INFO.Update()

                        '描画クリア
                        SEKOU.Text = ""
                        SHANAINAME.Text = ""
                        ERR_MODIFY_BTN.Enabled = False

                        ' Shows the text InputCsv left in InputKekka; because it was cleared at
                        ' the start, text from an earlier import cannot reappear.
                        INPUTKEKKA.Text = modelMG015.InputKekka

                    Catch ex As Exception
                        ' On failure, controls keep whatever was assigned before the exception,
                        ' and Finally still restores the form.
                        Throw

                    Finally
                        processForm.Close()
                        Enabled = True
                    End Try

                Else
                    ' When the pre-check fails, the label shows whatever CheckError left in
                    ' InputKekka, or the empty string set at the start if it set nothing.
                    INPUTKEKKA.Text = modelMG015.InputKekka
                End If
            End If
        End Using

    End Sub

    ''' <summary>
    ''' エラー修正ボタン押下時処理
    ''' </summary>
    ''' <param name="sender">エラー修正ボタン</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>エラー修正ボタンを押下した場合に行う処理</remarks>
    Private Sub Proc_ERR_MODIFY_BTN_Click(sender As Object, e As EventArgs)

        '登録修正画面を表示する
        Using mg013 As MG013 = New MG013()
            ' The selected number comes from the last SelectedData call; the other values are the
            ' keys copied into the model at load.
            mg013.MoshideNoParam = modelMG015.SelectedMoshideNo                     '申出番号
            mg013.Year = modelMG015.SyoriYear                                       '処理年
            mg013.Month = modelMG015.SyoriMonth                                     '処理月
            mg013.KaiCode = modelMG015.HojinNo                                      '法人番号
            mg013.Kind = modelMG015.MoshideKind                                     '申出種類
            ' This form is hidden while the modal correction screen runs and shown again when it
            ' returns; the grid is left as it was before.
            Hide()
            mg013.ShowDialog()

            ' Restores this screen's id in case it changed while MG013 was open.
            AppStorage.pgid = "MG015"
            Visible = True
        End Using

    End Sub

    ''' <summary>
    ''' 戻るボタン押下時処理
    ''' </summary>
    ''' <param name="sender">戻るボタン</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>戻るボタンを押下した場合に行う処理</remarks>
    Private Sub Proc_RTN_BTN_Click(sender As Object, e As EventArgs)
        Close()
    End Sub

    ''' <summary>
    ''' 選択ボタン押下時処理
    ''' </summary>
    ''' <param name="sender">DataGridView</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>選択ボタンを押下した場合に行う処理</remarks>
    Private Sub Proc_DGV_MOU_INFO_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)
        ' RowIndex is -1 for the column header row, so header clicks are ignored, and only clicks
        ' in the M_SELECT column select a row.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = M_SELECT.Index Then
            ' The detail values copied below are read from the model after SelectedData has
            ' processed the clicked row.
            businessMG015.SelectedData(modelMG015, DGV_MOU_INFO, e.RowIndex)
            SHANAINAME.Text = modelMG015.ShanaiName
            SEKOU.Text = modelMG015.Sekou
            ERR_MODIFY_BTN.Enabled = modelMG015.ErrModifyBtnEnableFlg
        End If
    End Sub

    ''' <summary>
    ''' DataGrid再描画イベント
    ''' </summary>
    ''' <param name="sender">DataGridView</param>
    ''' <param name="e">イベント</param>
    ''' <remarks>DataGridフォーカス移動時に行う処理　行ヘッダーの描画を行う</remarks>
    Private Sub Proc_DGV_MOU_INFO_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
        ' Runs for every painted cell; row-header numbering is left to the shared Utils helper.
        util.SetDataGridViewRowHeaderNo(e)
    End Sub

    ''' <summary>
    ''' ヘッダー部分のデータ設定処理
    ''' </summary>
    Private Sub SetJyuriHeadData()
        '最新の受理ヘッダー情報を取得
        businessMG015.GetJyuriHeadData(modelMG015)

        '受信時刻書式設定
        If modelMG015.JyushinTime IsNot Nothing AndAlso modelMG015.JyushinTime.Length = 17 Then
            ' Inserts go from right to left so each earlier index still counts original
            ' characters: a 17-character value split into 4, 2, 2, 2, 2, 2 and 3 characters
            ' becomes "4/2/2 2:2:2:3".
            JYUSINTIME.Text = modelMG015.JyushinTime.Insert(14, ":").Insert(12, ":").Insert(10, ":").Insert(8, " ") _
                .Insert(6, "/").Insert(4, "/")
        Else
            ' Any other length, including Nothing, is shown without formatting.
            JYUSINTIME.Text = modelMG015.JyushinTime
        End If

    End Sub

    ''' <summary>
    ''' コンボボックス設定
    ''' </summary>
    Private Sub SetCombo()
        Dim syorikekkaTable As DataTable = New DataTable
        syorikekkaTable.Columns.Add("ID", GetType(String))
        syorikekkaTable.Columns.Add("NAME", GetType(String))

        ' The 全て row has an empty ID and comes first, so it is the selection once binding
        ' completes.
        Dim syorikekkaData As String(,) = {
            {String.Empty, "全て"},
            {Constants.KBN_09_PROVISIONAL, "仮受理"},
            {Constants.KBN_09_REMAND, "差戻し"},
            {Constants.KBN_09_ACCEPT, "受理"},
            {Constants.KBN_09_CONFIRMED, "審査完了(確認)"},
            {Constants.KBN_09_UNCONFIRMED, "審査完了(不確認)"},
            {Constants.KBN_09_WITHDRAWAL, "取下げ"}
        }
        For i As Integer = 0 To syorikekkaData.GetLength(0) - 1
            Dim syorikekkaRow As DataRow = syorikekkaTable.NewRow
            syorikekkaRow("ID") = syorikekkaData(i, 0)
            syorikekkaRow("NAME") = syorikekkaData(i, 1)
            syorikekkaTable.Rows.Add(syorikekkaRow)
        Next

        ' DisplayMember and ValueMember are set before DataSource, so the selection handler's
        ' SelectedValue yields the ID column rather than the whole row.
        SYORIKEKKA.DisplayMember = "NAME"
        SYORIKEKKA.ValueMember = "ID"
        SYORIKEKKA.DataSource = syorikekkaTable
    End Sub

End Class
