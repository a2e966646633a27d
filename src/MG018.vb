Imports System.Text
Imports Common

Public Class MG018
    Inherits Common.OfferBaseLargeForm

    ''' <summary>
    ''' Shared helper used for window titles, message lookup, input checks, popups and grid row
    ''' numbering throughout the form.
    ''' </summary>
    Private util As Utils = New Utils()
    ''' <summary>
    ''' Model shared by this form and the business object: SetModel writes the search criteria into
    ''' it, GetSearchResult fills SearchResult and SearchResultCount, and the all-select text and
    ''' MoshideNodes also travel through it.
    ''' </summary>
    Private modelMG018 As MG018Model = New MG018Model()
    Private businessMG018 As MG018Business = New MG018Business()
    Private _kaishacode As String
    Private _year As String
    Private _month As String
    ''' <summary>
    ''' Copied by SetModel into both KaiCode and HojinNo; the latter is later handed to MG011 as its
    ''' company code.
    ''' </summary>
    Private _hojinnum As String
    Private _kind As String
    ''' <summary>
    ''' These status values carry their own single quotes, so the MoshideStatus list reaches the
    ''' business layer already quoted.
    ''' </summary>
    Private Const MOU_STATUS_YET_PARAM As String = "'0'"     '申出状況（未送信）
    Private Const MOU_STATUS_ALREADY_PARAM As String = "'1'" '申出状況（送信済）
    Private Const MOU_STATUS_MODIFY_PARAM As String = "'2'"  '申出状況（修正依頼中）

    ''' <summary>
    ''' The write-only properties must be set by the caller before the form is shown, because the
    ''' Load handler reads the stored year, month, kind and corporate number immediately.
    ''' </summary>
    Public WriteOnly Property KaishaCode As String
        Set(value As String)
            _kaishacode = value
        End Set
    End Property

    Public WriteOnly Property Year As String
        Set(value As String)
            _year = value
        End Set
    End Property

    Public WriteOnly Property Month As String
        Set(value As String)
            _month = value
        End Set
    End Property

    Public WriteOnly Property Kind As String
        Set(value As String)
            _kind = value
        End Set
    End Property

    Public WriteOnly Property HojinNum As String
        Set(value As String)
            _hojinnum = value
        End Set
    End Property

    ''' <summary>
    ''' MG018フォームロード完了時イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub MG018_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Each event handler wraps its matching Proc_ method in a delegate and passes it, with the
        ' handler's own name, to the base-class DoProc.
        Dim proc As ProcDelegate = New ProcDelegate(AddressOf Proc_MG018_Load)
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' SEARCH_BTNクリック時イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub SEARCH_BTN_Click(sender As Object, e As System.EventArgs) Handles SEARCH_BTN.Click
        Dim proc As ProcDelegate = New ProcDelegate(AddressOf Proc_SEARCH_BTN_Click)
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' CLEAR_BTNクリック時イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub CLEAR_BTN_Click(sender As Object, e As System.EventArgs) Handles CLEAR_BTN.Click
        Dim proc As ProcDelegate = New ProcDelegate(AddressOf Proc_CLEAR_BTN_Click)
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' ALL_SELECT_BTNクリック時イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ALL_SELECT_BTN_Click(sender As Object, e As System.EventArgs) Handles ALL_SELECT_BTN.Click
        Dim proc As ProcDelegate = New ProcDelegate(AddressOf Proc_ALL_SELECT_BTN_Click)
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' RTN_BTNクリック時イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub RTN_BTN_Click(sender As Object, e As System.EventArgs) Handles RTN_BTN.Click
        Dim proc As ProcDelegate = New ProcDelegate(AddressOf Proc_RTN_BTN_Click)
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' DO_BTNクリック時イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub DO_BTN_Click(sender As Object, e As System.EventArgs) Handles DO_BTN.Click
        Dim proc As ProcDelegate = New ProcDelegate(AddressOf Proc_DO_BTN_Click)
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' DGV_MOU_INFOのCellPainting時イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub DGV_MOU_INFO_CellPainting(sender As Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DGV_MOU_INFO.CellPainting
        ' Fires for every cell repaint, so its Proc_ counterpart runs very often and should stay
        ' light.
        Dim proc As ProcDataGridViewCellPaintingDelegate = New ProcDataGridViewCellPaintingDelegate(AddressOf Proc_DGV_MOU_INFO_CellPainting)
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' DGV_MOU_INFOのCellContentClick時イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub DGV_MOU_INFO_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_MOU_INFO.CellContentClick
        Dim proc As ProcDataGridViewCellDelegate = New ProcDataGridViewCellDelegate(AddressOf Proc_DGV_MOU_INFO_CellContentClick)
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' MG018フォームロード完了時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Proc_MG018_Load(sender As Object, e As System.EventArgs)
        ' 画面IDの設定
        AppStorage.pgid = "MG018"

        ' 画面タイトルの表示処理
        Me.Text = util.TitleOfMoshideKind(Me.Text, _kind)

        '自動でColumnを生成しない
        DGV_MOU_INFO.AutoGenerateColumns = False

        '初期化処理
        Me.InitControl()

        '検索処理
        Me.SearchProcess(True)

    End Sub

    ''' <summary>
    ''' SEARCH_BTNクリック時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Proc_SEARCH_BTN_Click(sender As Object, e As System.EventArgs)

        '検索処理
        Me.SearchProcess(True)

        ' The search has already rebound the grid and count label before this check, so an empty
        ' result leaves an empty grid and then raises the business error. The Load path does not
        ' do this check and opens silently with no rows.
        If modelMG018.SearchResultCount = 0 Then
            Throw New BusinessException(util.GetMessage("MGE016"))
        End If
    End Sub

    ''' <summary>
    ''' CLEAR_BTNクリック時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Proc_CLEAR_BTN_Click(sender As Object, e As System.EventArgs)
        ' Only the input controls are reset; the grid keeps the rows of the previous search until
        ' Search is pressed again.
        Me.InitControl()
    End Sub

    ''' <summary>
    ''' ALL_SELECT_BTNクリック時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Proc_ALL_SELECT_BTN_Click(sender As Object, e As System.EventArgs)
        '全選択チェックボックスを全てチェックまたは全てチェック解除
        businessMG018.AllCheckOrAllCancel(DGV_MOU_INFO, M_SELECT.Index, modelMG018)

        '全選択ボタンのテキストを設定
        ALL_SELECT_BTN.Text = modelMG018.AllSelectBtnText
    End Sub

    ''' <summary>
    ''' RTN_BTNクリック時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Proc_RTN_BTN_Click(sender As Object, e As System.EventArgs)
        ' Closing is all this does; DO_BTN output and detail screens are never triggered from
        ' here.
        Me.Close()
    End Sub

    ''' <summary>
    ''' 初期化処理を行う
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitControl()

        '申出年月
        NENGETSU.Text = _year & "年" & _month & "月度"

        '登録状態 一時保存
        TOUROKU_SAVE.Checked = False

        '登録状態 登録済み
        TOUROKU_TOUROKU.Checked = True

        '社内番号
        SHANAINO.Text = String.Empty

        '社内登録名称
        SHANAINAME.Text = String.Empty

        '申出番号
        MOSHIDENO.Text = String.Empty

        '受付番号
        UKENO.Text = String.Empty

        '新規化学物質名称
        BUTSUNAME.Text = String.Empty

        '自データのみ検索
        ONLY_MY_DATA.Checked = False

        '申出状況 未送信
        MOU_STATUS_YET.Checked = True

        '申出状況 送信済
        MOU_STATUS_ALREADY.Checked = False

        '申出状況 修正依頼
        MOU_STATUS_MODIFY.Checked = True
    End Sub

    ''' <summary>
    ''' 検索処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SearchProcess(Optional isSet As Boolean = True)

        ' With isSet False, validation and SetModel are skipped and the criteria last stored in
        ' the model are reused. The post-output re-search relies on this, so field edits made
        ' since the last search are ignored.
        If isSet Then
            '入力チェック
            Me.ValidateCheck()

            'Modelクラスに値を設定
            Me.SetModel()
        End If

        '検索結果を取得
        businessMG018.GetSearchResult(modelMG018)

        'データをバインド
        DGV_MOU_INFO.DataSource = modelMG018.SearchResult

        '検索件数を表示
        COUNT.Text = modelMG018.SearchResultCount.ToString("#,###")
    End Sub

    ''' <summary>
    ''' DO_BTNクリック時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Proc_DO_BTN_Click(sender As Object, e As System.EventArgs)

        'チェック状況チェック
        If Not businessMG018.SelectedCheck(DGV_MOU_INFO, M_SELECT.Index) Then
            ' The three checks run in this order and each one aborts with a business error before
            ' any confirmation prompt or folder dialog appears.
            Throw New BusinessException(util.GetMessage("MGE013", "申出書"))
        End If

        '受付番号チェック
        If Not businessMG018.SelectedUkeCheck(DGV_MOU_INFO, M_SELECT.Index, M_UKENO.Index) Then
            Throw New BusinessException(util.GetMessage("MGE033", "受付番号"))
        End If

        ' TantoCheck fills this builder with the text that is inserted into the MGE034 message
        ' when the check fails.
        Dim shanaiTantoMsg As StringBuilder = New StringBuilder
        'ログインユーザーの社内担当者名と選択された担当者データの社内担当者名が一致することチェック
        If Not businessMG018.TantoCheck(DGV_MOU_INFO, M_SELECT.Index, M_MOSHIDENO.Index, shanaiTantoMsg) Then
            Throw New BusinessException(util.GetMessage("MGE034", shanaiTantoMsg.ToString))
        End If

        '確認メッセージを表示する
        If util.ShowPopupInfoMessageYesNo("MGC006") Then

            ''出力先フォルダの選択ダイアログを生成する
            Dim selectedpath As String = DialogUtils.ShowSelectFolderDialog("")

            ' An empty or null path from the folder dialog ends the click with no output, no
            ' completion message and no re-search.
            If Not String.IsNullOrEmpty(selectedpath) Then
                'ボタンを操作不能にする
                Me.Enabled = False

                '処理中ダイアログを表示する
                Dim prForm As Common.ProcessForm = New Common.ProcessForm
                prForm.Show()
                ' Refresh makes the progress form paint before OutputData blocks the UI thread;
                ' without it the dialog could appear blank.
                prForm.Refresh()

                Try
                    ' A fresh list is assigned before every output, so OutputData never sees
                    ' entries left over from a previous run.
                    modelMG018.MoshideNodes = New List(Of String)
                    '各データの社内担当者名を変換して、ディレクトリパスに設定し、出力する
                    Dim resultCount As Integer = businessMG018.OutputData(DGV_MOU_INFO, M_SELECT.Index, M_MOSHIDENO.Index, selectedpath, modelMG018)
                    ' cnt is resultCount plus 2 when nothing was output and plus 3 otherwise: 0
                    ' gives 2 and 5 gives 8. Both numbers fill the MFI001 message, which goes to
                    ' the footer and to the log.
                    Dim cnt As Integer = 0
                    If resultCount = 0 Then
                        cnt = resultCount + 2
                    Else
                        cnt = resultCount + 3

                    End If
                    MessageDispFooter(util.GetMessage("MFI001", resultCount.ToString, cnt.ToString))
                    LogManager._logger.Info(util.GetMessage("MFI001", resultCount.ToString, cnt.ToString))
                Catch ex As Exception
                    ' The bare Throw keeps the original stack trace. The completion popup and
                    ' re-search below are reached only when OutputData succeeds.
                    Throw
                Finally
                    prForm.Close()
                    Me.Enabled = True
                End Try


                '完了メッセージを表示する
                util.ShowPopupInfoMessage(util.GetMessage("MGC009"))

                '再検索
                Me.SearchProcess(False)

            End If

        End If

    End Sub

    ''' <summary>
    ''' 入力チェック処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ValidateCheck()
        ' Errors from all three fields collect in one builder, so the user sees every failing
        ' field in a single message rather than one per attempt.
        Dim err As New StringBuilder

        '社内番号
        Call util.CheckEngString(SHANAINO.Text, "社内番号", err)

        '申出番号
        Call util.CheckEngString(MOSHIDENO.Text, "申出番号", err)

        '受付番号
        Call util.CheckEngString(UKENO.Text, "受付番号", err)

        ' Only a message that is non-blank after trimming counts as a failure, and then the search
        ' does not proceed.
        If Not String.IsNullOrEmpty(err.ToString.Trim) Then
            Throw New Common.BusinessException(err.ToString)
        End If

    End Sub

    ''' <summary>
    ''' MG018Modelを設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetModel()

        ' m refers to the same model object, so every assignment below updates the shared model in
        ' place.
        Dim m As MG018Model = modelMG018

        '処理年
        m.SyoriYear = _year
        '処理月
        m.SyoriMonth = _month
        '会社コード
        m.KaiCode = _hojinnum
        '一時保存チェックの状態
        m.TourokuSave = Me.TOUROKU_SAVE.Checked
        '登録済みチェックの状態
        m.TourokuTouroku = Me.TOUROKU_TOUROKU.Checked
        '社内番号
        m.ShanaiNo = Me.SHANAINO.Text
        '社内登録名称
        m.ShanaiName = Me.SHANAINAME.Text
        '申出番号
        m.MoshideNo = Me.MOSHIDENO.Text
        '受付番号
        m.UkeNo = Me.UKENO.Text
        '新規化学物質名称
        m.ButsuName = Me.BUTSUNAME.Text
        '自データのみを対象にするかのチェック値
        m.OnlyMyData = Me.ONLY_MY_DATA.Checked

        '法人番号
        m.HojinNo = _hojinnum

        '申出書種類
        m.MoshideKind = _kind

        '申出状況
        Dim statusList As New ArrayList
        ' Checked statuses are added in a fixed order: unsent, sent, then modification-requested.
        ' With the defaults from InitControl, the list holds the unsent and modification-requested
        ' values.
        If MOU_STATUS_YET.Checked Then
            statusList.Add(MOU_STATUS_YET_PARAM)
        End If

        If MOU_STATUS_ALREADY.Checked Then
            statusList.Add(MOU_STATUS_ALREADY_PARAM)
        End If

        If MOU_STATUS_MODIFY.Checked Then
            statusList.Add(MOU_STATUS_MODIFY_PARAM)
        End If

        ' The list is assigned even when no status box is checked, in which case it is empty.
        m.MoshideStatus = statusList

        '全選択ボタンのテキストを設定
        m.AllSelectBtnText = ALL_SELECT_BTN.Text

    End Sub

    ''' <summary>
    ''' DGV_MOU_INFOのCellPainting時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Proc_DGV_MOU_INFO_CellPainting(sender As Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
        ' Called for every painted cell, so the row numbers in the header stay current after
        ' rebinding or sorting.
        util.SetDataGridViewRowHeaderNo(e)
    End Sub

    ''' <summary>
    ''' DGV_MOU_INFOのCellContentClick時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Proc_DGV_MOU_INFO_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs)

        ' Only clicks on the reference button column count. A RowIndex of -1 is the column header,
        ' so the second condition keeps header clicks from indexing Rows.
        If M_SANSYO_BTN.Index = e.ColumnIndex AndAlso e.RowIndex >= 0 Then
            '【参照】ボタン押下時

            If util.IsOldVersion(Me.DGV_MOU_INFO.Rows(e.RowIndex).Cells(M_VERSION.Index).Value, "7.02.00") Then
                'バージョンアップ前

                Using subForm As MG022 = New MG022

                    '非表示
                    Me.Hide()

                    ' Year and month come from the same NENGETSU cell; the Boolean flag selects
                    ' which part GetSyoriNengetsuSubstring returns.
                    subForm.Year = util.GetSyoriNengetsuSubstring(Me.DGV_MOU_INFO.Rows(e.RowIndex).Cells(M_NENGETSU.Index).Value.ToString, True)
                    subForm.Month = util.GetSyoriNengetsuSubstring(Me.DGV_MOU_INFO.Rows(e.RowIndex).Cells(M_NENGETSU.Index).Value.ToString, False)
                    ' MG022 takes the company code from the row's KAICODE cell, while the MG011
                    ' branch uses the model's HojinNo and also passes Kind.
                    subForm.KaishaCode = Me.DGV_MOU_INFO.Rows(e.RowIndex).Cells(M_KAICODE.Index).Value.ToString
                    subForm.MoshideNoParam = Me.DGV_MOU_INFO.Rows(e.RowIndex).Cells(M_MOSHIDENO.Index).Value.ToString
                    ' setGamen receives this screen's ID before the modal opens. pgid is written
                    ' back to MG018 after ShowDialog returns, so later code reading
                    ' AppStorage.pgid sees this screen again.
                    setGamen(AppStorage.pgid)
                    '遷移先の画面を開く
                    subForm.ShowDialog()
                    ' This form stays hidden for the whole modal session and is made visible again
                    ' before Using disposes the sub-form.
                    AppStorage.pgid = "MG018"
                    '自分自身を表示
                    Me.Visible = True
                End Using

            Else
                'バージョンアップ後

                Using subForm As MG011 = New MG011

                    '非表示
                    Me.Hide()

                    subForm.Year = util.GetSyoriNengetsuSubstring(Me.DGV_MOU_INFO.Rows(e.RowIndex).Cells(M_NENGETSU.Index).Value.ToString, True)
                    subForm.Month = util.GetSyoriNengetsuSubstring(Me.DGV_MOU_INFO.Rows(e.RowIndex).Cells(M_NENGETSU.Index).Value.ToString, False)
                    ' HojinNo is set only by SetModel, so this value comes from the last search
                    ' that validated and stored criteria.
                    subForm.KaishaCode = modelMG018.HojinNo
                    subForm.Kind = _kind
                    subForm.MoshideNoParam = Me.DGV_MOU_INFO.Rows(e.RowIndex).Cells(M_MOSHIDENO.Index).Value.ToString
                    setGamen(AppStorage.pgid)
                    '遷移先の画面を開く
                    subForm.ShowDialog()
                    AppStorage.pgid = "MG018"
                    '自分自身を表示
                    Me.Visible = True
                End Using
            End If

        End If
    End Sub
End Class
