' Lists registered offer data that matches search conditions (processing year and month,
' registration state, several numbers, company and substance name) and passes the row the user
' picks on to another screen. The caller sets the write-only parameters before showing the form;
' on load they preselect the filter controls, and a first search runs. Every search runs
' ValidateCheck, then SetModel, then businessMG010.GetSearchResult(modelMG010), then binds the
' grid, so the one shared model carries both the criteria and the results. The select button opens
' MG008, and the reference button opens MG022 or MG011 depending on the row's version. In each
' case this form hides, waits on ShowDialog, then sets AppStorage.pgid back to MG010 and shows
' itself again.
Option Explicit On

Imports Common
Imports System.Reflection
Imports System.Text

Public Class MG010
    Inherits OfferBaseLargeForm

    ''' <summary>
    ''' A single business object and a single model live for the life of the form, so every search
    ''' overwrites the same model fields and result set.
    ''' </summary>
    Private businessMG010 As MG010Business = New MG010Business()
    Private modelMG010 As MG010Model = New MG010Model()
    ''' <summary>
    ''' Shared helper for combo setup, validation, messages, version checks and splitting the grid's
    ''' year-month value.
    ''' </summary>
    Private util As Utils = New Utils()

    ' 下位の画面へ引き渡す変数
    Private _kaishaCode As String

    ' パラメータの会社コード
    Public WriteOnly Property KaishaCode() As String
        Set(value As String)
            ' Stored only; InitControl does not use it, and Proc_SELECT_BTN_Click passes it to
            ' MG008 as KaiCode.
            _kaishaCode = value
        End Set
    End Property

    ''' <summary>
    ''' Preselects the year combo on load and is passed unchanged to MG008 as its Year, unlike
    ''' ZenYear, which comes from the selected row.
    ''' </summary>
    Private _year As String

    ' パラメータの年
    Public WriteOnly Property Year() As String
        Set(value As String)
            _year = value
        End Set
    End Property

    ' パラメータの月
    Private _month As String

    Public WriteOnly Property Month() As String
        Set(value As String)
            ' Preselects the month combo and is passed to MG008 as Month.
            _month = value
        End Set
    End Property

    ' パラメータの申出書種類
    Private _kind As String

    Public WriteOnly Property Kind() As String
        Set(value As String)
            ' Appended to the window title, copied into the model as MoshideKind, and forwarded to
            ' MG008 and MG011.
            _kind = value
        End Set
    End Property

    ' 継続モード判定
    Private _isContinuation As Boolean

    Public WriteOnly Property IsContinuation() As Boolean
        Set(value As Boolean)
            ' Picks the window title on load and the MG008 mode, CONTINUE when True and DIVERT
            ' when False.
            _isContinuation = value
        End Set
    End Property

    ' パラメータの法人番号
    Private _hojinNo As String

    Public WriteOnly Property HojinNo() As String
        Set(value As String)
            ' Preselects the company/corporation combo; SetModel then stores that combo's value as
            ' the model's KaiCode.
            _hojinNo = value
        End Set
    End Property

    ''' <summary>
    ''' ロードイベント
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MG010_Load(sender As Object, e As EventArgs) Handles Me.Load
        'Proc_MG010_Loadにてのロード時の処理を移譲
        DoProc(AddressOf Proc_MG010_Load, sender, e, MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' 戻るボタン押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RTN_BTN_Click(sender As Object, e As EventArgs) Handles RTN_BTN.Click
        ' As with the other handlers, the work is in the Proc_ method, which is handed to the
        ' inherited DoProc together with this handler's name.
        DoProc(AddressOf Proc_RTN_BTN_Click, sender, e, MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' 条件クリアボタン押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CLEAR_BTN_Click(sender As Object, e As EventArgs) Handles CLEAR_BTN.Click
        DoProc(AddressOf Proc_CLEAR_BTN_Click, sender, e, MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' 検索ボタン押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SEARCH_BTN_Click(sender As Object, e As EventArgs) Handles SEARCH_BTN.Click
        DoProc(AddressOf Proc_SEARCH_BTN_Click, sender, e, MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' 選択ボタン押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SELECT_BTN_Click(sender As Object, e As EventArgs) Handles SELECT_BTN.Click
        DoProc(AddressOf Proc_SELECT_BTN_Click, sender, e, MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' 参照ボタン押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SANSYO_BTN_Click(sender As Object, e As EventArgs) Handles SANSYO_BTN.Click
        DoProc(AddressOf Proc_SANSYO_BTN_Click, sender, e, MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' Fires for every cell the grid paints, and is used to draw row numbers in the row headers.
    ''' </summary>
    Private Sub DGV_MOU_INFO_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles DGV_MOU_INFO.CellPainting
        'Proc_DGV_MOU_INFO_CellPaintingにてのセル描画時の処理を移譲
        DoProc(AddressOf Proc_DGV_MOU_INFO_CellPainting, sender, e, MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' True only while Proc_MG010_Load runs, so the first search leaves the grid's select column
    ''' unchecked.
    ''' </summary>
    Dim loadFlg As Boolean

    ''' <summary>
    ''' ロードイベント処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Proc_MG010_Load(sender As Object, e As EventArgs)

        ' ロード中フラグをON
        loadFlg = True

        ' 起動中の画面を識別するため、pgid をセット
        AppStorage.pgid = "MG010"

        ' When not in continuation mode the designer title is replaced; the kind suffix is added
        ' after either way.
        If _isContinuation = False Then
            Text = "登録済申出書データ選択（転用）"
        End If

        ' タイトルに申出書種類を付与
        Text = util.TitleOfMoshideKind(Me.Text, _kind)

        ' グリッドの定義体自動作成を禁止する
        DGV_MOU_INFO.AutoGenerateColumns = False

        ' コントロール初期化
        InitControl()

        ' 検索処理
        Try
            ' Unlike the search button, a search at load does not raise an error on zero results,
            ' but ValidateCheck can still throw; the Finally clears loadFlg in either case so
            ' later searches behave normally.
            SearchProcess()
        Finally
            ' ロード中フラグをOFF
            loadFlg = False
        End Try

    End Sub

    ''' <summary>
    ''' 初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitControl()

        ' 処理年月（年）コンボボックス設定
        util.SetSyoriYearComboBox(SYORI_YEAR)
        ' Setting SelectedValue picks the item whose value equals the parameter; the clear button
        ' calls InitControl too, so it restores these parameter values rather than blanking them.
        SYORI_YEAR.SelectedValue = _year

        ' 処理年月（月）コンボボックス設定
        util.SetSyoriMonthComboBox(SYORI_MONTH)
        SYORI_MONTH.SelectedValue = _month

        ' 登録状態（一時保存）チェック
        TOUROKU_SAVE.Checked = True

        ' 登録状態（登録済み）チェック
        TOUROKU_TOUROKU.Checked = True

        ' 社内番号テキスト初期化
        SHANAINO.Text = String.Empty

        ' 社内登録名称テキスト初期化
        SHANAINAME.Text = String.Empty

        ' 申出番号テキスト初期化
        MOSHIDENO.Text = String.Empty

        ' 受付番号テキスト初期化
        UKENO.Text = String.Empty

        ' 会社コード、法人名コンボボックス設定
        util.SetKaiCodeAndHojinNameCombBox(KAICODE_HOJINNAME)
        ' Preselected from the hojin number parameter, not from _kaishaCode.
        KAICODE_HOJINNAME.SelectedValue = _hojinNo

        ' 新規化学物質名称テキスト初期化
        BUTSUNAME.Text = String.Empty

        ' 自データのみ検索チェック
        ONLY_MY_DATA.Checked = False

    End Sub

    ''' <summary>
    ''' 戻るボタン押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Proc_RTN_BTN_Click(sender As Object, e As EventArgs)

        ' 処理を抜ける
        Me.Close()

    End Sub

    ''' <summary>
    ''' 条件クリアボタン押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Proc_CLEAR_BTN_Click(sender As Object, e As EventArgs)
        'フィールドの初期化
        InitControl()
    End Sub

    ''' <summary>
    ''' Modelにテキスト値をセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetModel()

        ' Copies every criterion from the controls into the shared model on each search, so
        ' nothing from a previous search is left in it.
        With modelMG010

            ' 処理年（年）
            .SyoriYear = SYORI_YEAR.SelectedValue.ToString()
            ' 処理年（月）
            .SyoriMonth = SYORI_MONTH.SelectedValue.ToString()
            ' 登録状態（一時保存）フラグ
            .TourokuSave = TOUROKU_SAVE.Checked
            ' 登録状態（登録済み）フラグ
            .TourokuTouroku = TOUROKU_TOUROKU.Checked
            ' 社内番号
            .ShanaiNo = SHANAINO.Text
            ' 社内登録名称
            .ShanaiName = SHANAINAME.Text
            ' 申出番号
            .MoshideNo = MOSHIDENO.Text
            ' 受付番号
            .UkeNo = UKENO.Text

            ' 会社コード、法人名コードコンボボックス
            If KAICODE_HOJINNAME.SelectedValue Is Nothing Then
                ' With no company selected, KaiCode becomes an empty string rather than Nothing.
                .KaiCode = String.Empty
            Else
                .KaiCode = KAICODE_HOJINNAME.SelectedValue.ToString()
            End If

            ' 新規化学物質名称
            .ButsuName = BUTSUNAME.Text
            ' 自データのみ検索
            .OnlyMyData = ONLY_MY_DATA.Checked
            ' 引き継いできた申出書種類の保持
            .MoshideKind = _kind

        End With

    End Sub

    ''' <summary>
    ''' 検索ボタン押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Proc_SEARCH_BTN_Click(sender As Object, e As EventArgs)

        '検索処理
        SearchProcess()

        ' 検索結果件数が0件の場合にエラーメッセージ表示
        If modelMG010.SearchResultCount = 0 Then
            ' The grid and count label already show the empty result when this is raised.
            Throw New BusinessException(util.GetMessage("MGE016"))
        End If

    End Sub

    ''' <summary>
    ''' 検索処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SearchProcess()

        '入力チェック
        ValidateCheck()

        '検索項目取得
        SetModel()

        '検索処理
        businessMG010.GetSearchResult(modelMG010)

        ' 検索結果のグリッドバインド
        DGV_MOU_INFO.DataSource = modelMG010.SearchResult

        ' 検索結果件数表示
        COUNT.Text = modelMG010.SearchResultCount.ToString("#,###")

        ' ロード時にグリッドの「選択」列にチェックをつけない
        If loadFlg Then
            ' Load stops here, so the initial list starts with no row checked.
            Exit Sub
        End If

        ' 検索結果がなければチェックボックスの設定を行わない
        If modelMG010.SearchResultCount = 0 Then
            ' Rows(0) needs at least one row, so an empty result returns here. The count label is
            ' already written by then: with "#,###" a count of 1234 shows as 1,234, while 0 leaves
            ' the label blank.
            Exit Sub
        End If

        ' 選択チェックboxにチェックをon
        DGV_MOU_INFO.Rows(0).Cells(M_SELECT.Index).Value = True

    End Sub

    ''' <summary>
    ''' 選択ボタン押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Proc_SELECT_BTN_Click(sender As Object, e As EventArgs)


        ' グリッドの選択チェックbox
        Dim selectedRowIndex As Integer = businessMG010.SelectedCheck(DGV_MOU_INFO, M_SELECT.Index)

        ' 選択チェックがない場合専用メッセージ表示
        If selectedRowIndex = -1 Then
            ' SelectedCheck returns -1 when no row in the M_SELECT column is checked; any other
            ' value is used as the row index for the reads below.
            Throw New BusinessException(util.GetMessage("MGE013", "申出書"))
        End If

        ' MG008画面へ遷移 
        Using frmMG008 As New MG008()

            ' 現在表示中の画面を非表示に
            Me.Hide()

            ' 遷移先の画面にて、呼び出し元の画面をセット
            Common.OfferHeaderModule.setGamen("MG010")

            ' 年と月をパラメータに設定
            frmMG008.Year = _year
            ' The target's own year and month are this form's parameters, while the previous year
            ' and month (ZenYear, ZenMonth) are split from the selected row's year-month cell.
            frmMG008.Month = _month

            ' 申出書種類
            frmMG008.Kind = _kind

            '処理年月
            frmMG008.ZenYear = util.GetSyoriNengetsuSubstring(DGV_MOU_INFO.Rows(selectedRowIndex).Cells(M_NENGETSU.Index).Value.ToString, True)
            ' The same cell is split twice: True gives the year part and False gives the month
            ' part.
            frmMG008.ZenMonth = util.GetSyoriNengetsuSubstring(DGV_MOU_INFO.Rows(selectedRowIndex).Cells(M_NENGETSU.Index).Value.ToString, False)

            ' 会社コードの設定
            frmMG008.KaiCode = _kaishaCode

            ' 法人番号の設定
            frmMG008.ZenKaiCode = DGV_MOU_INFO.Rows(selectedRowIndex).Cells(M_HOJINNO.Index).Value.ToString

            ' 申出番号
            frmMG008.MoshideNoParam = DGV_MOU_INFO.Rows(selectedRowIndex).Cells(M_MOSHIDENO.Index).Value.ToString

            ' 画面遷移モード
            If _isContinuation Then
                ' The mode follows the same _isContinuation flag that set this form's title.
                frmMG008.Mode = "CONTINUE"
            Else
                frmMG008.Mode = "DIVERT"
            End If

            ' MG008へ遷移
            frmMG008.ShowDialog()

            ' 起動中の画面を識別するため、pgid をセット
            AppStorage.pgid = "MG010"

            '画面表示
            Me.Visible = True
        End Using

    End Sub

    ''' <summary>
    ''' 参照ボタン押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Proc_SANSYO_BTN_Click(sender As Object, e As EventArgs)

        ' グリッドの選択チェックbox
        Dim selectedRowIndex As Integer = businessMG010.SelectedCheck(DGV_MOU_INFO, M_SELECT.Index)

        ' 選択チェックがない場合専用メッセージ表示
        If selectedRowIndex = -1 Then
            Throw New BusinessException(util.GetMessage("MGE013", "申出書"))
        End If

        ' The selected row's version cell is checked against "7.02.00" with util.IsOldVersion;
        ' when it reports old, MG022 is opened with the row's KAICODE column and no kind,
        ' otherwise MG011 is opened.
        If util.IsOldVersion(DGV_MOU_INFO.Rows(selectedRowIndex).Cells(M_VERSION.Index).Value, "7.02.00") Then

            ' The Using block disposes the child form once its dialog closes, and only after that
            ' is this hidden form made visible again.
            Using frmMG022 As New MG022()

                ' 現在表示中の画面を非表示に
                Me.Hide()

                ' 遷移先の画面にて、呼び出し元の画面をセット
                Common.OfferHeaderModule.setGamen("MG010")

                ' 処理年
                frmMG022.Year = util.GetSyoriNengetsuSubstring(DGV_MOU_INFO.Rows(selectedRowIndex).Cells(M_NENGETSU.Index).Value.ToString, True)
                ' 処理月
                frmMG022.Month = util.GetSyoriNengetsuSubstring(DGV_MOU_INFO.Rows(selectedRowIndex).Cells(M_NENGETSU.Index).Value.ToString, False)
                ' 会社コード
                frmMG022.KaishaCode = DGV_MOU_INFO.Rows(selectedRowIndex).Cells(M_KAICODE.Index).Value.ToString
                ' 申出番号
                frmMG022.MoshideNoParam = DGV_MOU_INFO.Rows(selectedRowIndex).Cells(M_MOSHIDENO.Index).Value.ToString

                ' MG022へ遷移 
                frmMG022.ShowDialog()

                ' 起動中の画面を識別するため、pgid をセット
                AppStorage.pgid = "MG010"

                '画面表示
                Me.Visible = True
            End Using

        Else

            'MG011へ遷移 
            Using frmMG011 As New MG011()

                ' 現在表示中の画面を非表示に
                Me.Hide()

                ' 遷移先の画面にて、呼び出し元の画面をセット
                Common.OfferHeaderModule.setGamen("MG010")

                ' 処理年
                frmMG011.Year = util.GetSyoriNengetsuSubstring(DGV_MOU_INFO.Rows(selectedRowIndex).Cells(M_NENGETSU.Index).Value.ToString, True)
                ' 処理月
                frmMG011.Month = util.GetSyoriNengetsuSubstring(DGV_MOU_INFO.Rows(selectedRowIndex).Cells(M_NENGETSU.Index).Value.ToString, False)
                ' 申出書種類
                frmMG011.Kind = _kind

                ' 法人番号
                If util.IsOldVersion(DGV_MOU_INFO.Rows(selectedRowIndex).Cells(M_VERSION.Index).Value, "7.02.00") Then
                    frmMG011.KaishaCode = DGV_MOU_INFO.Rows(selectedRowIndex).Cells(M_KAICODE.Index).Value.ToString
                Else
                    frmMG011.KaishaCode = DGV_MOU_INFO.Rows(selectedRowIndex).Cells(M_HOJINNO.Index).Value.ToString
                End If

                ' 申出番号
                frmMG011.MoshideNoParam = DGV_MOU_INFO.Rows(selectedRowIndex).Cells(M_MOSHIDENO.Index).Value.ToString

                ' MG011へ遷移 
                frmMG011.ShowDialog()

                ' 起動中の画面を識別するため、pgid をセット
                AppStorage.pgid = "MG010"

                '画面表示
                Me.Visible = True
            End Using
        End If

    End Sub

    ''' <summary>
    ''' グリッドのセル描画時イベント処理
    ''' </summary>
    Private Sub Proc_DGV_MOU_INFO_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs)

        '行ヘッダに行番号を表示
        util.SetDataGridViewRowHeaderNo(e)

    End Sub

    ''' <summary>
    ''' 検索時入力チェック
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ValidateCheck()

        'エラーメッセージ用
        Dim sb As StringBuilder = New StringBuilder

        '検索－年必須チェック
        util.CheckRequired(SYORI_YEAR.SelectedValue.ToString, "申出年月（年）", sb)

        '検索－社内番号英数字チェック
        util.CheckEngString(SHANAINO.Text, "社内番号", sb)

        '検索－申出番号英数字チェック
        util.CheckEngString(MOSHIDENO.Text, "申出番号", sb)

        '検索－受付番号英数字チェック
        util.CheckEngString(UKENO.Text, "受付番号", sb)

        ' Every check appends to sb instead of throwing, so the user sees all failures in one
        ' message; a result that is empty or only whitespace counts as passing.
        If Not String.IsNullOrEmpty(sb.ToString().Trim) Then
            Throw New Common.BusinessException(sb.ToString)
        End If

    End Sub

End Class
