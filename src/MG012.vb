''' <summary>
''' Lists offer records for a company, year, month and offer kind, which are handed in through
''' write-only properties before the form is shown, and opens the chosen record in a follow-up form.
''' On load and on the search button, SearchProcess runs ValidateCheck, copies the filter controls
''' and stored parameters into the shared model through SetModel, and asks the business object to
''' fill the model's result list and count, which are then bound to the grid. The select button
''' finds the checked row and opens MG022, MG011 or MG013 modally, depending on the row's version
''' and send flag. Each event handler passes its Proc_ counterpart and its own method name to
''' DoProc.
''' </summary>
Public Class MG012
    Inherits Common.OfferBaseLargeForm

    '初期表示情報
    Private businessMG012 As New MG012Business  'MG012ビジネスクラス
    Private modelMG012 As New MG012Model        'MG012モデルクラス

    Private util As Utils = New Utils()         ''共通クラス

    ''' <summary>
    ''' Used by InitControl and SetModel and passed to MG011 and MG013. MG022 instead gets the
    ''' company code read from the selected row.
    ''' </summary>
    Private _kaishacode As String               '会社コード
    Private _year As String                     '対象申出年
    Private _month As String                    '対象申出月
    Private _kind As String                     '申出書の種類コード

    ''' <summary>
    ''' True only while Proc_MG012_Load runs, so the search on first display does not pre-check the
    ''' first row.
    ''' </summary>
    Private loadFlg As Boolean = False

    ''' <summary>
    ''' The setters must be called before the form loads, because Proc_MG012_Load reads all four
    ''' backing fields to build the title, the period label and the first search.
    ''' </summary>
    Public WriteOnly Property KaishaCode() As String
        Set(ByVal value As String)
            Me._kaishacode = value
        End Set
    End Property

    Public WriteOnly Property Year() As String
        Set(value As String)
            _year = value
        End Set
    End Property

    Public WriteOnly Property Month() As String
        Set(value As String)
            _month = value
        End Set
    End Property

    '申出書の種類
    Public WriteOnly Property Kind() As String
        Set(value As String)
            _kind = value
        End Set
    End Property

#Region "フォームイベント"
    ''' <summary>
    ''' フォーム初期表示処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MG012_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        DoProc(AddressOf Proc_MG012_Load, sender, e, System.Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    '「条件クリア」ボタンクリック
    Private Sub CLEAR_BTN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CLEAR_BTN.Click
        DoProc(AddressOf Proc_CLEAR_BTN_Click, sender, e, System.Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    '「検索」ボタンクリック
    Private Sub SEARCH_BTN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SEARCH_BTN.Click
        DoProc(AddressOf Proc_SEARCH_BTN_Click, sender, e, System.Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    '「選択」ボタンクリック
    Private Sub SELECT_BTN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SELECT_BTN.Click
        DoProc(AddressOf Proc_SELECT_BTN_Click, sender, e, System.Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    '「戻る」ボタンクリック
    Private Sub RTN_BTN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RTN_BTN.Click
        DoProc(AddressOf Proc_RTN_BTN_Click, sender, e, System.Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    'DGV_MOU_INFO_CellPainting
    Private Sub DGV_MOU_INFO_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DGV_MOU_INFO.CellPainting
        DoProc(AddressOf Proc_DGV_MOU_INFO_CellPainting, sender, e, System.Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

#End Region

#Region " プロセス処理"

    ''' <summary>
    ''' フォーム初期表示処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_MG012_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

        loadFlg = True

        '遷移する画面IDを記録
        AppStorage.pgid = "MG012"

        '帳票タイトル設定
        Me.Text = util.TitleOfMoshideKind(Me.Text, _kind)

        ' With auto-generation off, only the columns defined on the grid (M_SELECT, M_MOSHIDENO,
        ' M_NENGETSU and the others) appear when DataSource is assigned.
        DGV_MOU_INFO.AutoGenerateColumns = False

        'コントロールの初期設定
        InitControl()

        'データグリッドに検索結果を表示する
        SearchProcess()

        loadFlg = False

    End Sub

    ''' <summary>
    ''' フォーム初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitControl()

        '処理年月
        NENGETSU.Text = _year + "年" + _month + "月度"
        ' Both status boxes start checked so the default search covers temporarily saved and
        ' registered records alike.
        TOUROKU_SAVE.Checked = True
        TOUROKU_TOUROKU.Checked = True
        '申出主情報
        SHANAINO.Text = String.Empty
        SHANAINAME.Text = String.Empty
        MOSHIDENO.Text = String.Empty
        UKENO.Text = String.Empty
        '管理対象化学物質
        BUTSUNAME.Text = String.Empty
        '自データのみを検索する
        ONLY_MY_DATA.Checked = False

        ' The clear button reuses this method, so clearing resets only the filters and the model's
        ' company code. The grid keeps its rows until the next search.
        modelMG012.KaiCode = _kaishacode

    End Sub

    ''' <summary>
    ''' モデルへ設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetModel()

        ' Every filter field is overwritten on each search, so the model always mirrors the
        ' current controls. The same instance then receives the results from GetSearchResult.
        With modelMG012
            .SyoriYear = _year                          '処理年
            .SyoriMonth = _month                        '処理月
            .TourokuSave = TOUROKU_SAVE.Checked         '登録状態 一時保存
            .TourokuTouroku = TOUROKU_TOUROKU.Checked   '登録状態 登録済み
            .ShanaiNo = SHANAINO.Text                   '社内番号
            .ShanaiName = SHANAINAME.Text               '社内登録名称
            .MoshideNo = MOSHIDENO.Text                 '申出番号
            .UkeNo = UKENO.Text                         '受付番号
            .ButsuName = BUTSUNAME.Text                 '物質名称
            .OnlyMyData = ONLY_MY_DATA.Checked          '自データのみを検索する
            .KaiCode = _kaishacode                      '会社コード
            .MoshideKind = _kind                        '申出書の種類

        End With

    End Sub

    ''' <summary>
    ''' 検索処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SearchProcess() As Boolean

        '入力チェック
        ValidateCheck()

        'コンソールに入力された検索条件をモデルに設定する
        SetModel()

        '検索
        businessMG012.GetSearchResult(modelMG012)

        '一覧に設定
        DGV_MOU_INFO.DataSource = modelMG012.SearchResult
        ' With this format 1234 shows as 1,234, while a count of zero shows as an empty string
        ' because # placeholders drop a lone zero.
        COUNT.Text = modelMG012.SearchResultCount.ToString("#,###")

        '検索結果が０件以外の場合デフォルトで１行目を選択する
        If Not loadFlg AndAlso Not modelMG012.SearchResultCount = 0 Then
            ' The count check guards the access to row 0. The value set is the select checkbox
            ' that SelectedCheck later looks for.
            With DGV_MOU_INFO.Rows(0)
                .Cells(M_SELECT.Index).Value = True       '１行目
            End With
        End If

        ' The only return value is True. Invalid input surfaces as the BusinessException thrown by
        ' ValidateCheck rather than as False.
        Return True

    End Function


    ''' <summary>
    '''　「条件クリア」ボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_CLEAR_BTN_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        'コントロールの初期設定
        InitControl()

    End Sub

    ''' <summary>
    '''　「検索」ボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_SEARCH_BTN_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' When nothing matches, the grid is already bound to the empty result before the message
        ' is raised.
        If SearchProcess() Then
            If modelMG012.SearchResultCount = 0 Then
                '対象データが無い場合メッセージを表示
                Throw New Common.BusinessException(util.GetMessage("MGE016"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' 「選択」ボタンクリック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_SELECT_BTN_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        '選択行を取得
        Dim index As Integer = businessMG012.SelectedCheck(DGV_MOU_INFO, M_SELECT.Index)

        '選択がない場合はエラー
        If index = -1 Then
            ' SelectedCheck returns -1 when no row's select cell is checked.
            Throw New Common.BusinessException(util.GetMessage("MGE013", "申出書"))
        Else
            'ヘッダーへの表示を行う（帳票が表示されている間は上書き）
            Common.OfferHeaderModule.setGamen("MG012")

            '選択行の申出番号を取得する
            Dim rowData As DataGridViewRow = DGV_MOU_INFO.Rows(index)
            ' The offer number is passed as MoshideNoParam to whichever form is opened below.
            Dim subWork As String = rowData.Cells(M_MOSHIDENO.Index).Value.ToString
            Dim syoriNengetsu As String = rowData.Cells(M_NENGETSU.Index).Value.ToString
            ' Year and month come from the row's period column (True for the year part, False for
            ' the month), not from this form's _year and _month, so the follow-up form works on
            ' the record's own period.
            Dim syoriYear As String = util.GetSyoriNengetsuSubstring(syoriNengetsu, True)
            Dim syoriMonth As String = util.GetSyoriNengetsuSubstring(syoriNengetsu, False)

            'データが暗号化リリースver7.02より前に作成されたものかチェック
            If util.IsOldVersion(DGV_MOU_INFO.Rows(index).Cells(M_VERSION.Index).Value, "7.02.00") Then

                '申出データ登録遷移
                Using frm As New MG022
                    ' The form is hidden while the child runs modally. After it closes, pgid is
                    ' written back, because the child may have replaced it, and the form is shown
                    ' again. Using disposes the child.
                    Me.Hide()
                    frm.Year = syoriYear
                    frm.Month = syoriMonth
                    ' Unlike the other two branches, this form gets no Kind, and it takes its
                    ' company code from the row.
                    frm.KaishaCode = rowData.Cells(M_KAICODE.Index).Value.ToString
                    frm.MoshideNoParam = subWork

                    frm.ShowDialog()
                    '遷移する画面IDを記録
                    AppStorage.pgid = "MG012"
                    Me.Visible = True
                End Using

            Else

                'ステータスが送信済みの場合申出内容照会に遷移
                If Constants.KBN_05_SENT.Equals(rowData.Cells(M_SOSHINFLG.Index).Value) Then

                    '申出内容照会遷移
                    Using frm As New MG011
                        Me.Hide()
                        frm.Year = syoriYear
                        frm.Month = syoriMonth
                        frm.Kind = _kind
                        frm.KaishaCode = _kaishacode
                        frm.MoshideNoParam = subWork

                        frm.ShowDialog()
                        '遷移する画面IDを記録
                        AppStorage.pgid = "MG012"
                        Me.Visible = True
                    End Using

                Else
                    '化審法申出書データ登録（修正）画面へ
                    Using frm As New MG013

                        Me.Hide()
                        frm.Year = syoriYear
                        frm.Month = syoriMonth
                        frm.Kind = _kind
                        frm.KaiCode = _kaishacode
                        frm.MoshideNoParam = subWork

                        frm.ShowDialog()
                        '遷移する画面IDを記録
                        AppStorage.pgid = "MG012"
                        Me.Visible = True
                    End Using

                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' 「戻る」ボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_RTN_BTN_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Closing ends this form, and control returns to whatever code showed it.
        Me.Close()

    End Sub

    ''' <summary>
    ''' 物質データグリッドへの行描画
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_DGV_MOU_INFO_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
        ' Called for every cell paint so the row header can show the row number.
        util.SetDataGridViewRowHeaderNo(e)
    End Sub

#End Region

#Region "入力チェック"
    ''' <summary>
    ''' 入力チェック
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ValidateCheck()

        ' All three field checks append to one builder, so every invalid field is reported in a
        ' single message.
        Dim sb As New Text.StringBuilder()

        '検索条件チェック

        '社内番号の値が半角英数文字以外の時サーバサイドチェックを掛ける
        util.CheckEngString(SHANAINO.Text, "社内番号", sb)
        '申出番号の値が半角英数文字以外の時サーバサイドチェックを掛ける
        util.CheckEngString(MOSHIDENO.Text, "申出番号", sb)
        '受付番号の値が半角英数文字以外の時サーバサイドチェックを掛ける
        util.CheckEngString(UKENO.Text, "受付番号", sb)

        'メッセージがあれば表示し処理を終了する
        If Not String.IsNullOrEmpty(sb.ToString().Trim()) Then
            ' The test trims the text, so whitespace-only content raises nothing. The thrown
            ' message is the untrimmed text.
            Throw New Common.BusinessException(sb.ToString())
        End If

    End Sub

#End Region

End Class
