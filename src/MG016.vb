' Lists offer records for one corporation, processing year/month and kind, filters them with
' screen criteria, exports the checked rows to a folder the user picks, and opens a detail form
' for a clicked row. The write-only properties must be set before the form loads, because the load
' handler builds the title, the year-month label and the search criteria from them. Each control
' event handler passes a Proc_ delegate and its own method name to DoProc, and the Proc_ method
' does the work. A search validates the inputs, copies them into the shared MG016Model through
' SetModel, lets MG016Business fill the model's result, and binds that result to DGV_MOU_INFO.
Imports Common
Imports System.Text

Public Class MG016
    Inherits OfferBaseLargeForm

#Region "メンバー変数"
    ''' <summary>
    ''' The business object and the model live as long as the form, so the criteria and results of
    ''' the last search stay in the model and later calls such as the post-export re-search reuse
    ''' them.
    ''' </summary>
    Private businessMG016 As New MG016Business
    Private modelMG016 As New MG016Model
    Private util As New Utils
    ''' <summary>
    ''' Filled with _hojinno and AppStorage.tantocode in the run handler; for example "123" and
    ''' "A01" give "renraku_123_A01".
    ''' </summary>
    Dim saveFileNameTemplate As String = "renraku_{0}_{1}"
#End Region

#Region "コンストラクタ"
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region "プロパティ"

    ''' <summary>
    ''' 法人Noを型にセット
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property HojinNo As String
        Set(value As String)
            ' No getter exists, so the value is only read inside the form through _hojinno, which
            ' becomes both KaiCode and HojinNo in the model.
            _hojinno = value
        End Set
    End Property

    ''' <summary>
    ''' 年を型にセット
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property Year As String
        Set(value As String)
            _year = value
        End Set
    End Property

    ''' <summary>
    ''' 月を型にセット
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property Month As String
        Set(value As String)
            _month = value
        End Set
    End Property

    ''' <summary>
    ''' 種類を型にセット
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property Kind As String
        Set(value As String)
            _kind = value
        End Set
    End Property
#End Region

#Region "フィールド"
    ''' <summary>
    ''' These hold the values passed in through the properties and are only read after that, in
    ''' InitControl, SetModel, the export file name and the MG011 call.
    ''' </summary>
    Private _hojinno As String
    Private _year As String
    Private _month As String
    Private _kind As String

    ''' <summary>
    ''' True only while Proc_MG016_Load runs; SearchProcess reads it so that the first row is not
    ''' checked automatically on the initial search.
    ''' </summary>
    Private loadFlg As Boolean
#End Region

#Region "イベント"
    ''' <summary>
    ''' ロードイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MG016_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim proc As ProcDelegate = AddressOf Proc_MG016_Load
        ' The current method name is passed along with the delegate, and every event handler below
        ' follows the same pattern.
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' 検索ボタンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SEARCH_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SEARCH_BTN.Click
        Dim proc As ProcDelegate = AddressOf Proc_SEARCH_BTN_Click
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' クリアボタンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CLEAR_BTN_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CLEAR_BTN.Click
        Dim proc As ProcDelegate = AddressOf Proc_CLEAR_BTN_Click
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' 全選択ボタンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ALL_SELECT_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ALL_SELECT_BTN.Click
        Dim proc As ProcDelegate = AddressOf Proc_ALL_SELECT_BTN_Click
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' 実行ボタンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DO_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DO_BTN.Click
        Dim proc As ProcDelegate = AddressOf Proc_DO_BTN_Click
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' 戻るボタンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RTN_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RTN_BTN.Click
        Dim proc As ProcDelegate = AddressOf Proc_RTN_BTN_Click
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' グリッドビュー描画イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DGV_MOU_INFO_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles DGV_MOU_INFO.CellPainting
        ' CellPainting is raised for each cell that is painted, so this path runs often during
        ' redraws.
        Dim proc As ProcDataGridViewCellPaintingDelegate = AddressOf Proc_DGV_MOU_INFO_CellPainting
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' グリッドビューのセルクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DGV_MOU_INFO_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_MOU_INFO.CellContentClick
        Dim proc As ProcDataGridViewCellDelegate = AddressOf Proc_DGV_MOU_INFO_CellContentClick
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

#End Region

#Region "プライベートメソッド"

#Region "イベントメソッド"

    ''' <summary>
    ''' ロードイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_MG016_Load(ByVal sender As Object, ByVal e As EventArgs)
        ' Set before the first search so that SearchProcess skips checking the first row on load.
        loadFlg = True
        'ヘッダーに表示する画面IDを設定
        AppStorage.pgid = "MG016"

        ' The title is built from the designer title and the kind passed in before load.
        Text = util.TitleOfMoshideKind(Text, _kind)

        ' Turning off auto-generation keeps the grid to its designer columns (M_SELECT,
        ' M_MOSHIDENO and others) when SearchResult is bound.
        DGV_MOU_INFO.AutoGenerateColumns = False

        '画面初期化
        InitControl()

        '検索を行う
        SearchProcess()

        ' Cleared after the first search so that later searches check the first row.
        loadFlg = False
    End Sub

    ''' <summary>
    ''' 検索ボタンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_SEARCH_BTN_Click(ByVal sender As Object, ByVal e As EventArgs)
        '検索を行う
        SearchProcess()

        '検索結果が0件の場合エラー表示
        If modelMG016.SearchResultCount = 0 Then
            ' The search has already run and bound its empty result before this error, so the grid
            ' and count show zero rows; the load path does not raise this error.
            Throw New BusinessException(util.GetMessage("MGE016"))
        End If
    End Sub

    ''' <summary>
    ''' 条件クリアボタンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_CLEAR_BTN_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Only the input controls are reset; the grid and the model keep the last results until
        ' the next search.
        InitControl()
    End Sub

    ''' <summary>
    ''' 全選択イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_ALL_SELECT_BTN_Click(ByVal sender As Object, ByVal e As EventArgs)
        '明細の全選択
        businessMG016.AllCheckOrAllCancel(DGV_MOU_INFO, Me.M_SELECT.Index, modelMG016)

        '全選択ボタンの文字列を反転
        ALL_SELECT_BTN.Text = modelMG016.AllSelectBtnText
    End Sub

    ''' <summary>
    ''' 実行ボタンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_DO_BTN_Click(ByVal sender As Object, ByVal e As EventArgs)

        ' DataGridViewのコントロールがチェックを選択されているか確認
        If Not businessMG016.SelectedCheck(DGV_MOU_INFO, Me.M_SELECT.Index) Then
            'チェックされていない場合、メッセージボックス表示（続行せず）
            Throw New BusinessException(util.GetMessage("MGE013", "申出書"))
        End If

        'メッセージ表示
        If util.ShowPopupInfoMessageYesNo("MGC008") = False Then
            ' The user declined the confirmation, so nothing is exported.
            Exit Sub
        End If

        '保存フォルダパスのダイアログを表示
        Dim SaveFileName As String = String.Format(saveFileNameTemplate, _hojinno, AppStorage.tantocode)
        ' An empty path means no folder was chosen, and the next check ends the export.
        Dim folderPath As String = DialogUtils.ShowSelectFolderDialog(Constants.DIALOG_INITIAL_DIRECTORY_PATH)
        '空文字の場合、処理を終了する
        If String.IsNullOrEmpty(folderPath) Then
            Exit Sub
        End If

        'ボタンを押せないようにする
        Me.Enabled = False

        ' 処理開始のメッセージ表示を行う
        Dim procForm As New ProcessForm
        ' The form is shown before the window is disabled is undone, so the user sees a processing
        ' notice.
        procForm.Show()
        ' Refresh paints the notice at once, because the UI thread stays busy until the export
        ' ends.
        procForm.Refresh()

        ' Finally closes the processing form and re-enables the window on success and on failure;
        ' Catch only rethrows the exception to the caller.
        Try
            'データ出力
            modelMG016.MoshideNodes = GetNodes(DGV_MOU_INFO, M_SELECT.Index, M_MOSHIDENO.Index)
            ' The file name and folder are stored in the model so the business output methods can
            ' read them.
            modelMG016.SaveFileName = SaveFileName
            modelMG016.SaveFolderPath = folderPath
            ' OutputInitialData has to succeed before OutputData runs; if it returns False, the
            ' error message names the file.
            If businessMG016.OutputInitialData(modelMG016) = False Then
                Throw New BusinessException(util.GetMessage("MFE009", SaveFileName))
            End If
            ' The count feeds the footer message with two values, for example 5 rows give "5" and
            ' "6". The re-search then calls SearchProcess(False), which reuses the criteria stored
            ' by the last search, so input edits made since then are ignored.
            Dim rowCount As Integer = businessMG016.OutputData(modelMG016)

            '出力件数メッセージ
            MessageDispFooter(util.GetMessage("MFI001", rowCount.ToString, (rowCount + 1).ToString))

            '再検索
            SearchProcess(False)

        Catch ex As Exception
            ' Rethrowing keeps the exception for the caller, and Finally still runs first.
            Throw
        Finally
            '処理中フォームを閉じる
            procForm.Close()
            'ボタンを押せるようにする
            Me.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' 戻るボタンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_RTN_BTN_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Close ends this form; when it was opened modally, control goes back to the caller.
        Close()
    End Sub

    ''' <summary>
    ''' グリッドビュー描画イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_DGV_MOU_INFO_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
        'DataGridViewの行ヘッダーに行Noを設定
        util.SetDataGridViewRowHeaderNo(e)
    End Sub

#End Region

#Region "画面制御"

    ''' <summary>
    ''' 画面初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitControl()

        '処理年月
        NENGETSU.Text = _year + "年" + _month + "月度"

        '登録種類"登録・保存"は未チェック
        TOUROKU_SAVE.Checked = False
        '登録種類"登録・登録"はチェック
        TOUROKU_TOUROKU.Checked = True

        '社内番号
        SHANAINO.Text = String.Empty
        '社内登録名称
        SHANAINAME.Text = String.Empty
        '申出番号
        MOSHIDENO.Text = String.Empty
        '受付番号
        UKENO.Text = String.Empty
        '物質名称
        BUTSUNAME.Text = String.Empty

        '自データのみ検索
        ONLY_MY_DATA.Checked = False
        '未提出項目をチェック
        SUBMIT_YET.Checked = True
        '提出済のみ項目を未チェック
        SUBMIT_ALREADY.Checked = False

    End Sub
#End Region

#Region "業務処理メソッド"

    ''' <summary>
    ''' 検索処理
    ''' </summary>
    ''' <param name="isSet">モデルに設定するかどうか</param>
    ''' <returns>True</returns>
    ''' <remarks></remarks>
    Private Function SearchProcess(Optional isSet As Boolean = True) As Boolean
        ' With isSet False, validation and model copying are skipped, and the query uses whatever
        ' criteria the model already holds.
        If isSet Then
            'Validateチェック
            ValidateCheck()

            'modelに値を設定
            SetModel()
        End If


        '検索結果取得
        businessMG016.GetSearchResult(modelMG016)

        'グリッドにデータを設定
        DGV_MOU_INFO.DataSource = modelMG016.SearchResult

        '件数を設定
        COUNT.Text = modelMG016.SearchResultCount.ToString("#,###")

        ' After any search except the one on load, the first row is checked if rows exist; this
        ' includes the Search button and the post-export re-search.
        If Not loadFlg AndAlso modelMG016.SearchResultCount <> 0 Then
            DGV_MOU_INFO.Rows(0).Cells(Me.M_SELECT.Index).Value = True
        End If

        ' The result is always True; invalid input or failures surface as exceptions instead.
        Return True
    End Function

    ''' <summary>
    ''' Validateチェック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ValidateCheck()
        'メッセージを表示するためのインスタンスを生成
        Dim sbErrorMessage As New StringBuilder

        '社内番号Validate
        util.CheckEngString(SHANAINO.Text, "社内番号", sbErrorMessage)

        '申出番号Validate
        util.CheckEngString(MOSHIDENO.Text, "申出番号", sbErrorMessage)

        '受付番号Validate
        util.CheckEngString(UKENO.Text, "受付番号", sbErrorMessage)

        ' Each CheckEngString call can append to the builder, so all three fields are checked
        ' before one combined message is raised; a builder holding only whitespace raises nothing.
        If Not String.IsNullOrEmpty(sbErrorMessage.ToString.Trim) Then
            Throw New BusinessException(sbErrorMessage.ToString)
        End If
    End Sub

    ''' <summary>
    ''' チェックされているDataGridViewNodeを取得
    ''' </summary>
    ''' <param name="dgv"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetNodes(ByVal dgv As DataGridView, ByVal selectColumn As Integer, ByVal noColumn As Integer) As List(Of String)
        '結果を格納するリストを作成
        Dim results As New List(Of String)
        ' The rows and the selection and number columns are read directly from DGV_MOU_INFO,
        ' M_SELECT and M_MOSHIDENO, and the offer numbers are collected in grid order.
        For Each dgvRow As DataGridViewRow In DGV_MOU_INFO.Rows
            'チェックが入っているものをリストに追加
            If dgvRow.Cells(Me.M_SELECT.Index).Value Then
                results.Add(dgvRow.Cells(Me.M_MOSHIDENO.Index).Value.ToString())
            End If
        Next

        '結果を返す
        Return results
    End Function

    ''' <summary>
    ''' 画面項目をModelに設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetModel()
        ' The current screen values and the stored properties overwrite the model's criteria, so a
        ' search always uses what the screen shows at that moment.
        With modelMG016

            '処理年月
            .SyoriYear = _year
            .SyoriMonth = _month

            '会社コード
            .KaiCode = _hojinno

            '登録・保存
            .TourokuSave = TOUROKU_SAVE.Checked
            '登録・登録
            .TourokuTouroku = TOUROKU_TOUROKU.Checked
            '社内番号
            .ShanaiNo = SHANAINO.Text
            '社内登録名称
            .ShanaiName = SHANAINAME.Text
            '申出番号
            .MoshideNo = MOSHIDENO.Text
            '受付番号
            .UkeNo = UKENO.Text
            '物質名称
            .ButsuName = BUTSUNAME.Text

            '自データのみ検索
            .OnlyMyData = ONLY_MY_DATA.Checked
            '未提出
            .SubmitYet = SUBMIT_YET.Checked
            '提出済み
            .SubmitAlready = SUBMIT_ALREADY.Checked

            '法人
            .HojinNo = _hojinno
            '申出種類
            .MoshideKind = _kind

            ' The model's all-select label goes back to "全選択" on each validated search; the
            ' all-select handler copies the label from the model onto the button after toggling.
            .AllSelectBtnText = "全選択"
        End With
    End Sub

    ''' <summary>
    ''' グリッドビューのセルクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_DGV_MOU_INFO_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)

        '参照列の場合
        If Me.M_SANSYO.Index = e.ColumnIndex AndAlso e.RowIndex >= 0 Then
            ' The row's M_VERSION value is compared with "7.02.00" by IsOldVersion; True opens
            ' MG022 and False opens MG011, both for the clicked row's year-month and offer number.
            ' Clicks on the header row (RowIndex -1) or other columns are ignored by the check
            ' above.
            If util.IsOldVersion(DGV_MOU_INFO.Rows(e.RowIndex).Cells(M_VERSION.Index).Value, "7.02.00") Then
                ' Using disposes the detail form once its modal ShowDialog returns, and this form
                ' is hidden until then.
                Using frmMG022 As MG022 = New MG022
                    '画面非表示
                    MyBase.Hide()

                    '年月
                    frmMG022.Year = util.GetSyoriNengetsuSubstring(DGV_MOU_INFO.Rows(e.RowIndex).Cells(Me.M_NENGETSU.Index).Value.ToString, True)
                    ' The same year-month cell is split twice, with True for Year and False for
                    ' Month; for MG022 the company code comes from the row's M_KAICODE cell.
                    frmMG022.Month = util.GetSyoriNengetsuSubstring(DGV_MOU_INFO.Rows(e.RowIndex).Cells(Me.M_NENGETSU.Index).Value.ToString, False)
                    '会社コード
                    frmMG022.KaishaCode = DGV_MOU_INFO.Rows(e.RowIndex).Cells(M_KAICODE.Index).Value.ToString
                    '申出番号
                    frmMG022.MoshideNoParam = DGV_MOU_INFO.Rows(e.RowIndex).Cells(Me.M_MOSHIDENO.Index).Value.ToString

                    'ヘッダーの画面表示を設定
                    OfferHeaderModule.setGamen(AppStorage.pgid)

                    '明細画面表示
                    frmMG022.ShowDialog()

                    'ヘッダーに表示する画面IDを設定
                    AppStorage.pgid = "MG016"

                    '非表示にしていたら表示
                    Me.Visible = True
                End Using
            Else
                ' This branch opens MG011 instead when IsOldVersion returns False.
                Using frmMG011 As MG011 = New MG011
                    '画面非表示
                    MyBase.Hide()

                    '年月
                    frmMG011.Year = util.GetSyoriNengetsuSubstring(DGV_MOU_INFO.Rows(e.RowIndex).Cells(Me.M_NENGETSU.Index).Value.ToString, True)
                    ' Unlike MG022, MG011 gets its kind and company code from this form's own
                    ' fields, not from the row.
                    frmMG011.Month = util.GetSyoriNengetsuSubstring(DGV_MOU_INFO.Rows(e.RowIndex).Cells(Me.M_NENGETSU.Index).Value.ToString, False)
                    '申出種類
                    frmMG011.Kind = _kind
                    '会社コード
                    frmMG011.KaishaCode = _hojinno
                    '申出番号
                    frmMG011.MoshideNoParam = DGV_MOU_INFO.Rows(e.RowIndex).Cells(Me.M_MOSHIDENO.Index).Value.ToString

                    'ヘッダーの画面表示を設定
                    OfferHeaderModule.setGamen(AppStorage.pgid)

                    '明細画面表示
                    frmMG011.ShowDialog()

                    'ヘッダーに表示する画面IDを設定
                    AppStorage.pgid = "MG016"

                    '非表示にしていたら表示
                    Me.Visible = True
                End Using
            End If
        End If

    End Sub

#End Region

#End Region
End Class
