' Runs a single-form maintenance screen for contact-person records. It works in one of three
' modes, TOUROKU, MODIFY or DELETE, set through Mode before the form loads. Each button or grid
' event goes through DoProc to a matching Proc_ method. InitForm clears the inputs and, per mode,
' loads and binds the operator grid (MOSHIDESYA) and the person grid (TANTOSYA). Every write
' action follows the same order: SetModel copies the screen into modelMG006, ValidateCheck throws
' BusinessException on any error, a confirmation popup is shown, and then the matching
' MG006Business call runs.
Imports Common
Imports System.Text
Imports System.Windows.Forms

Public Class MG006
    Inherits OfferBaseLargeForm

    ''' <summary>
    ''' Holds the screen values that SetModel collects; ValidateCheck reads this object and the
    ''' insert, update and delete calls receive it. It also holds the DataTables that the two grids
    ''' are bound to.
    ''' </summary>
    Private modelMG006 As New MG006Model
    Private businessMG006 As New MG006Business
    Private util As New Utils
    ''' <summary>
    ''' Set by SetModel when any TANTOSYA row has its select box ticked; ValidateCheck reads it and
    ''' rejects modify and delete when it is False.
    ''' </summary>
    Private isTantoFlg As Boolean = False
    ''' <summary>
    ''' Number of person rows that MoveGridRow assumes are visible at once when it decides whether
    ''' to scroll.
    ''' </summary>
    Private Const TANTOSYA_DISP_ROW As Integer = 6
    Private Shared _mode As String

    Public WriteOnly Property Mode As String
        Set(value As String)
            ' The backing field is Shared, so the mode is common to every MG006 instance. It must
            ' be set before Load, because InitForm and ValidateCheck call _mode.Equals and fail on
            ' Nothing.
            _mode = value
        End Set
    End Property

    '担当者情報設定処理
    Private Sub MG006_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Every handler passes its Proc_ method, the event arguments and its own method name to
        ' the inherited DoProc rather than doing the work directly.
        DoProc(AddressOf Proc_MG006_Load, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    '担当者登録処理
    Private Sub TOUROKU_BTN_Click(sender As System.Object, e As System.EventArgs) Handles TOUROKU_BTN.Click
        DoProc(AddressOf Proc_TOUROKU_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    '担当者更新処理
    Private Sub MODIFY_BTN_Click(sender As System.Object, e As System.EventArgs) Handles MODIFY_BTN.Click
        DoProc(AddressOf Proc_MODIFY_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    '担当者削除処理
    Private Sub DEL_BTN_Click(sender As System.Object, e As System.EventArgs) Handles DEL_BTN.Click
        DoProc(AddressOf Proc_DEL_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    '戻るボタン処理
    Private Sub RTN_BTN_Click(sender As Object, e As System.EventArgs) Handles RTN_BTN.Click
        DoProc(AddressOf Proc_RTN_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    '担当者情報一覧クリック処理
    Private Sub TANTOSYA_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles TANTOSYA.CellClick
        DoProc(AddressOf Proc_TANTOSYA_CellContentClick, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    '移動ボタンクリック処理
    Private Sub MOVE_BTN_Click(sender As Object, e As System.EventArgs) Handles FIRST_BTN.Click, PRE_BTN.Click, NEXT_BTN.Click, LAST_BTN.Click
        DoProc(AddressOf Proc_MOVE_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    '行ヘッダー対応
    Private Sub TANTOSYA_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles TANTOSYA.CellPainting
        DoProc(AddressOf Proc_TANTOSYA_CellPainting, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    '担当者情報設定処理
    Private Sub Proc_MG006_Load(sender As System.Object, e As System.EventArgs)

        ' Records this screen's id in AppStorage.pgid before the lists are loaded.
        AppStorage.pgid = "MG006"
        InitForm()

    End Sub
    '担当者登録処理
    Private Sub Proc_TOUROKU_BTN_Click(sender As System.Object, e As System.EventArgs)

        '入力チェック処理
        SetModel()
        ' SetModel must run first, because this check reads Kengen, SelectMoshidesya and
        ' isTantoFlg from the model. If it throws, no confirmation or insert is reached.
        ValidateCheck()

        '確認メッセージ出力
        If util.ShowPopupInfoMessageYesNo("MGC003") = False Then
            Exit Sub
        End If

        '該当事業者の統括責任者が存在しない場合は確認メッセージを出力する
        If Constants.KBN_01_SUPERVISOR.Equals(modelMG006.Kengen) AndAlso _
            businessMG006.GetSuperVisorCount(modelMG006, False) >= 1 _
            AndAlso util.ShowPopupInfoMessageYesNo("MGC011") = False Then
            ' The insert is abandoned only when three things hold: the chosen authority is the
            ' supervisor code, the business count returns 1 or more, and the user declines the
            ' second prompt.
            MOSHIDESYA.DefaultCellStyle.BackColor = Color.AliceBlue
            Exit Sub
        End If

        '登録処理をコール
        businessMG006.InsTantoInfo(modelMG006)

        ' After a successful insert the form closes, unlike modify and delete, which reload the
        ' screen in place.
        util.ShowPopupInfoMessage(util.GetMessage("MGI004"))

        '画面クローズ
        Me.Close()

    End Sub
    '担当者更新処理
    Private Sub Proc_MODIFY_BTN_Click(sender As System.Object, e As System.EventArgs)

        '入力チェック処理
        SetModel()
        ' The update is checked for existence against the database after the input checks. A
        ' missing code shows a warning and reloads both lists through InitForm, which also clears
        ' the selection.
        ValidateCheck()

        '存在チェック
        If businessMG006.CheckExistData(TANTOCODE.Text, _mode) = False Then
            ' Gives the warning and uses this method's name as the extra argument.
            util.ShowPopupWarnigMessage(util.GetMessage("MGE019"), System.Reflection.MethodBase.GetCurrentMethod().Name)
            InitForm()
            Exit Sub
        End If

        '確認メッセージ出力
        If util.ShowPopupInfoMessageYesNo("MGC001") = False Then
            Exit Sub
        End If

        '該当事業者の統括責任者が存在しない場合は確認メッセージを出力する
        If Constants.KBN_01_SUPERVISOR.Equals(modelMG006.Kengen) AndAlso _
                businessMG006.GetSuperVisorCount(modelMG006, True) >= 1 _
                AndAlso util.ShowPopupInfoMessageYesNo("MGC011") = False Then
            Exit Sub
        End If

        '更新処理をコール
        businessMG006.UpdTantoInfo(modelMG006)

        util.ShowPopupInfoMessage(util.GetMessage("MGI005"))

        '画面クローズ
        InitForm()

    End Sub
    '担当者削除処理
    Private Sub Proc_DEL_BTN_Click(sender As System.Object, e As System.EventArgs)

        ' In DELETE mode ValidateCheck only checks that a person row is selected, because the
        ' field checks are skipped for that mode.
        SetModel()
        ValidateCheck()

        '存在チェック
        If businessMG006.CheckExistData(TANTOCODE.Text, _mode) = False Then
            util.ShowPopupWarnigMessage(util.GetMessage("MGE019"), System.Reflection.MethodBase.GetCurrentMethod().Name)
            InitForm()
            Exit Sub
        End If

        '確認メッセージ出力
        If util.ShowPopupInfoMessageYesNo("MGC004") = False Then
            Exit Sub
        End If


        '削除処理をコール
        businessMG006.DelTantoInfo(modelMG006)

        util.ShowPopupInfoMessage(util.GetMessage("MGI006"))

        '画面クローズ
        InitForm()

    End Sub
    '戻るボタン処理
    Private Sub Proc_RTN_BTN_Click(sender As Object, e As System.EventArgs)

        '削除モードの場合は確認メッセージを出力しない
        If _mode = "DELETE" Then
            ' Delete mode closes at once, since its inputs are read-only and hold nothing to lose.
            ' The other modes ask first.
            Me.Close()
            Exit Sub
        End If

        '確認メッセージ出力
        If util.ShowPopupInfoMessageYesNo("MGC010") = False Then
            Exit Sub
        End If

        Me.Close()

    End Sub
    '担当者情報一覧クリック処理
    Private Sub Proc_TANTOSYA_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs)

        ' A RowIndex of -1 is a header click. Clicks outside the M_SELECT column are ignored, so
        ' only the select box loads a person into the inputs.
        If e.RowIndex < 0 OrElse e.ColumnIndex <> Me.M_SELECT.Index Then
            Exit Sub
        End If

        '選択された行の担当者コードをモデルオブジェクトにセットする
        SetTantoInfo(e.RowIndex)

        'それぞれのボタンを押せる/押せないのを設定する
        SetMoveButton(e.RowIndex)

    End Sub
    '移動ボタンクリック処理
    Private Sub Proc_MOVE_BTN_Click(sender As Object, e As System.EventArgs)

        ' The sender's control name tells MoveGridRow which of the four move buttons fired.
        MoveGridRow(DirectCast(sender, Button).Name)
    End Sub

    '初期表示
    Private Sub InitForm()

        '共通して表示する場所を初期化
        SetModeCommon()

        ' A mode value other than the three known ones leaves only the cleared inputs and no bound
        ' lists.
        If _mode.Equals("TOUROKU") Then
            SetModeTouroku()
        ElseIf _mode.Equals("MODIFY") Then
            SetModeModify()
        ElseIf _mode.Equals("DELETE") Then
            SetModeDelete()
        End If

    End Sub
    '画面に入力された内容をモデルオブジェクトに設定する
    Private Sub SetModel()

        ' The flag is reset first so that a selection from an earlier call cannot carry over.
        isTantoFlg = False

        modelMG006.TantoCode = TANTOCODE.Text    '担当者コード
        modelMG006.Password = PASSWORD.Text      'パスワード
        modelMG006.PasswordKakunin = PASSWORD_KAKUNIN.Text 'パスワード確認
        modelMG006.Busho = BUSHO.Text  '部署
        modelMG006.Shimei = SHIMEI.Text  '氏名
        modelMG006.Tel = TEL.Text  '電話番号
        modelMG006.FaxNo = FAXNO.Text  'FAX番号
        modelMG006.Mail = MAIL.Text  '電子メールアドレス

        ' If neither radio button is checked, Kengen is not assigned here.
        If KENGEN_1.Checked Then
            modelMG006.Kengen = Constants.KBN_01_SUPERVISOR '権限（統括責任者）
        ElseIf KENGEN_2.Checked Then
            modelMG006.Kengen = Constants.KBN_01_PERSON '権限（連絡担当者）
        End If

        '選択された紐付け事業者情報を設定する
        modelMG006.SelectMoshidesya = New List(Of String)
        ' DBNull select cells are treated as unticked. Each ticked row adds its MOU_HOJINNO value,
        ' so an empty list means no operator was chosen.
        For Each dgr As DataGridViewRow In MOSHIDESYA.Rows
            If Not IsDBNull(dgr.Cells(MOU_SELECT.Index).Value) Then
                If CBool(dgr.Cells(MOU_SELECT.Index).Value) = True Then
                    modelMG006.SelectMoshidesya.Add(dgr.Cells(MOU_HOJINNO.Index).Value.ToString)
                End If
            End If
        Next

        '選択された担当者情報を設定する
        For Each dgr As DataGridViewRow In TANTOSYA.Rows
            ' In TOUROKU mode TANTOSYA has no DataSource, so this loop finds no rows and the flag
            ' stays False.
            If Not IsDBNull(dgr.Cells(M_SELECT.Index).Value) Then
                If CBool(dgr.Cells(M_SELECT.Index).Value) = True Then
                    isTantoFlg = True
                End If
            End If
        Next

    End Sub
    '初期表示内容をすべて消去する
    Private Sub SetModeCommon()

        '入力コントロールを初期化する
        TANTOCODE.Text = ""    '担当者コード
        ' Radio buttons and text boxes are cleared in every mode, so a fresh record starts with no
        ' authority chosen.
        BUSHO.Text = ""        '部署
        SHIMEI.Text = ""       '氏名
        PASSWORD.Text = ""     'パスワード
        PASSWORD_KAKUNIN.Text = "" 'パスワード確認
        TEL.Text = ""          '電話番号
        FAXNO.Text = ""        'FAX番号
        MAIL.Text = ""         '電子メールアドレス
        KENGEN_1.Checked = False '権限（統括責任者）
        KENGEN_2.Checked = False '権限（連絡担当者）

        ' Turning off auto-generation makes the later DataSource assignments fill only the columns
        ' defined on the form.
        TANTOSYA.AutoGenerateColumns = False
        MOSHIDESYA.AutoGenerateColumns = False

    End Sub
    '登録モード時の初期表示内容をセットする
    Private Sub SetModeTouroku()
        '紐付け事業者一覧を表示する
        modelMG006.Moshidesya = businessMG006.GetMoushidesyaInfoList()

        'データグリッドビューの一列目にチェックを入れる
        SetCheckBox()

        '登録・修正・削除ボタンの表示切り替え
        TOUROKU_BTN.Visible = True
        ' Only the register button is shown. The move buttons stay disabled because there is no
        ' person list to move through in this mode.
        MODIFY_BTN.Visible = False
        DEL_BTN.Visible = False

        '担当者移動機能用ボタンを使用不可にする
        FIRST_BTN.Enabled = False
        PRE_BTN.Enabled = False
        NEXT_BTN.Enabled = False
        LAST_BTN.Enabled = False

        '事業者ID設定
        MOSHIDESYA.DataSource = modelMG006.Moshidesya
    End Sub
    '修正モード時の初期表示内容をセットする
    Private Sub SetModeModify()
        '紐付け事業者一覧を表示する
        modelMG006.Moshidesya = businessMG006.GetMoushidesyaInfoList()
        ' The check state is written into the DataTable before it is bound, so the grid shows it
        ' from the first paint.
        SetCheckBox()

        '担当者一覧を表する
        modelMG006.Tantosya = businessMG006.GetTantoInfoList()

        '登録・修正・削除ボタンの表示切り替え
        TOUROKU_BTN.Visible = False
        MODIFY_BTN.Visible = True
        DEL_BTN.Visible = False

        '担当者移動機能用ボタンを使用不可にする
        FIRST_BTN.Enabled = False
        PRE_BTN.Enabled = False
        NEXT_BTN.Enabled = False
        LAST_BTN.Enabled = False

        '入力項目を制御する
        TANTOCODE.Enabled = False

        '事業者ID設定
        MOSHIDESYA.DataSource = modelMG006.Moshidesya
        ' The code field is locked because the code identifies the record being updated; it is
        ' filled only by choosing a grid row.
        TANTOSYA.DataSource = modelMG006.Tantosya
    End Sub
    '削除モード時の初期表示内容をセットする
    Private Sub SetModeDelete()
        '所属事業者一覧を表示する
        modelMG006.Moshidesya = businessMG006.GetMoushidesyaInfoList()
        ' Operator check marks here are only a starting state. Selecting a person replaces them
        ' through SetTantoMoushideGridView.
        SetCheckBox()

        '担当者一覧を表する
        modelMG006.Tantosya = businessMG006.GetTantoInfoList()

        '登録・修正・削除ボタンの表示切り替え
        TOUROKU_BTN.Visible = False
        MODIFY_BTN.Visible = False
        DEL_BTN.Visible = True

        '担当者移動機能用ボタンを使用不可にする
        FIRST_BTN.Enabled = False
        PRE_BTN.Enabled = False
        NEXT_BTN.Enabled = False
        LAST_BTN.Enabled = False

        '入力項目を制御する
        TANTOCODE.Enabled = False
        ' Every input is disabled, so delete acts only on the row chosen in TANTOSYA.
        PASSWORD.Enabled = False
        PASSWORD_KAKUNIN.Enabled = False
        BUSHO.Enabled = False
        SHIMEI.Enabled = False
        TEL.Enabled = False
        FAXNO.Enabled = False
        MAIL.Enabled = False
        KENGEN_1.Enabled = False
        KENGEN_2.Enabled = False

        '事業者ID設定
        MOSHIDESYA.DataSource = modelMG006.Moshidesya
        TANTOSYA.DataSource = modelMG006.Tantosya
    End Sub
    'データグリッドビューの一列目チェックボックスを設定する
    Private Sub SetCheckBox()
        ' Relies on the operator table having a Boolean column named the same as the MOU_SELECT
        ' grid column. With exactly one operator it is pre-ticked; with several, all start
        ' unticked. An empty table leaves the loop unrun.
        For i As Integer = 0 To modelMG006.Moshidesya.Rows.Count - 1
            '紐付事業者が1件の場合のみチェックボックスをチェックする
            If modelMG006.Moshidesya.Rows.Count = 1 Then
                modelMG006.Moshidesya.Rows(i).SetField(Of Boolean)(MOU_SELECT.Name, True)
            Else
                modelMG006.Moshidesya.Rows(i).SetField(Of Boolean)(MOU_SELECT.Name, False)
            End If
        Next
    End Sub
    '担当者に紐づく紐付け事業者一覧にチェックをつける
    Public Sub SetTantoMoushideGridView(ByVal tantoCd As String)
        ' Re-ticks the operator grid to match the links stored for one person code. It runs after
        ' a row is chosen, so it overwrites whatever the user had ticked.
        Dim tantoMoushideSet As DataTable
        Dim isExists As Boolean = False

        tantoMoushideSet = businessMG006.GetTantoMoushideInfoList(tantoCd)

        For Each dgr As DataGridViewRow In MOSHIDESYA.Rows

            isExists = False
            For Each dr As DataRow In tantoMoushideSet.Rows
                ' Each grid row is compared with every linked HOJINNO. A match anywhere sets the
                ' flag, and rows with no match are unticked.
                If dgr.Cells(MOU_HOJINNO.Index).Value.Equals(dr("HOJINNO").ToString) Then
                    isExists = True
                End If
            Next

            '一致していればチェックをつける
            dgr.Cells(MOU_SELECT.Index).Value = isExists

        Next

    End Sub

    '複数行表示対応
    Private Sub MoveGridRow(ByVal pushBtn As String)

        ' The defaults of 0 apply when no row is ticked, so a move then starts from the first row.
        Dim selectRow As Integer = 0                               '現在選択されている行
        Dim changeToRow As Integer = 0                             '変更後選択行
        ' The current scroll position is kept, and it changes only when the new selection would
        ' leave the visible window.
        Dim scrollTopRow As Integer = TANTOSYA.FirstDisplayedScrollingRowIndex '先頭行

        '現在選択している行の取得
        For i As Integer = 0 To TANTOSYA.Rows.Count - 1
            ' If several rows are ticked, the last one found counts as the current row.
            If Convert.ToBoolean(TANTOSYA.Rows(i).Cells(M_SELECT.Index).Value) Then
                selectRow = i
            End If
        Next

        If pushBtn.Equals(FIRST_BTN.Name) Then
            '先頭を選択するには常に先頭行を表示する
            changeToRow = 0
            ' FIRST always shows row 0 at the top and selects it.
            scrollTopRow = 0

        ElseIf pushBtn.Equals(PRE_BTN.Name) Then
            '前へが押された時
            '選択行を一つ手前にする
            changeToRow = selectRow - 1

            '選択行が表示範囲より上になる場合は一行上にスクロールする
            If changeToRow < scrollTopRow Then
                ' Example: top row 3 and selected row 3. PRE gives row 2, which is above the
                ' window, so the top becomes 2.
                scrollTopRow = scrollTopRow - 1
            End If

        ElseIf pushBtn.Equals(NEXT_BTN.Name) Then
            '次へが押された時
            '選択行を一つ先にする
            changeToRow = selectRow + 1

            '選択行が先頭行に表示行数を足した行以降になる場合は一行下にスクロールする
            If changeToRow >= scrollTopRow + TANTOSYA_DISP_ROW Then
                ' Example: top row 0, selected row 5, six visible rows. NEXT gives row 6, and 6 >=
                ' 0 + 6, so the top becomes 1.
                scrollTopRow = scrollTopRow + 1
            End If

        ElseIf pushBtn.Equals(LAST_BTN.Name) Then
            '末尾へが押された時
            '選択行を最終にする
            changeToRow = TANTOSYA.Rows.Count - 1

            '先頭行は下から表示行数打ちし止めの行数
            scrollTopRow = If(TANTOSYA.RowCount - TANTOSYA_DISP_ROW < 0, _
                              0, TANTOSYA.RowCount - TANTOSYA_DISP_ROW)

        End If

        ' PRE at row 0 or NEXT at the last row would give an index outside the grid. SetMoveButton
        ' keeps those buttons disabled at the ends so this never happens.
        TANTOSYA.Rows(selectRow).Cells(M_SELECT.Index).Value = False
        TANTOSYA.Rows(changeToRow).Cells(M_SELECT.Index).Value = True
        ' Example for LAST with 10 rows: the selection is row 9 and the top is 10 - 6 = 4. With 4
        ' rows, 4 - 6 is negative, so the top is 0.
        TANTOSYA.FirstDisplayedScrollingRowIndex = scrollTopRow

        'それぞれのボタンを押せる/押せないのを設定する
        SetMoveButton(changeToRow)

        '選択した行の担当者コードをセットする
        SetTantoInfo(changeToRow)

    End Sub
    'それぞれの移動用ボタンが押せるかをセットする
    Private Sub SetMoveButton(ByVal rowIndex As Integer)

        ' The buttons are enabled from the position of the given row: row 0 disables FIRST and
        ' PRE, the last row disables NEXT and LAST, and a single-row grid disables all four.
        Dim firstRow As Integer = 0
        Dim lastRow As Integer = TANTOSYA.RowCount - 1

        '1行しかない場合、すべてのボタンが操作不可である
        If firstRow = lastRow Then
            FIRST_BTN.Enabled = False
            PRE_BTN.Enabled = False
            NEXT_BTN.Enabled = False
            LAST_BTN.Enabled = False
            Exit Sub
        End If

        'それ以降は行数の位置により制御を行う
        If rowIndex = firstRow Then
            'firstRowならば先頭と前へのボタンのみ無効化する
            FIRST_BTN.Enabled = False
            PRE_BTN.Enabled = False
            NEXT_BTN.Enabled = True
            LAST_BTN.Enabled = True
        ElseIf rowIndex = lastRow Then
            'firstrowと同様のロジック
            FIRST_BTN.Enabled = True
            PRE_BTN.Enabled = True
            NEXT_BTN.Enabled = False
            LAST_BTN.Enabled = False
        Else
            'それ以外はいずれのボタンも有効
            FIRST_BTN.Enabled = True
            PRE_BTN.Enabled = True
            NEXT_BTN.Enabled = True
            LAST_BTN.Enabled = True
        End If

    End Sub
    '変更後行のデータをセットする
    Private Sub SetTantoInfo(ByVal rowIndex As Integer)

        ' Each cell value is copied as text into the matching input, including the hidden
        ' HDN_KENGEN authority code.
        Dim tantoCode As String = TANTOSYA.Rows(rowIndex).Cells(M_TANTOCODE.Index).Value.ToString
        Dim busho As String = TANTOSYA.Rows(rowIndex).Cells(M_BUSHO.Index).Value.ToString
        Dim shimei As String = TANTOSYA.Rows(rowIndex).Cells(M_SHIMEI.Index).Value.ToString
        Dim tel As String = TANTOSYA.Rows(rowIndex).Cells(M_TEL.Index).Value.ToString
        Dim faxno As String = TANTOSYA.Rows(rowIndex).Cells(M_FAXNO.Index).Value.ToString
        Dim mail As String = TANTOSYA.Rows(rowIndex).Cells(M_MAIL.Index).Value.ToString
        Dim kengen As String = TANTOSYA.Rows(rowIndex).Cells(HDN_KENGEN.Index).Value.ToString

        Me.TANTOCODE.Text = tantoCode
        ' The password fields are cleared, so an update must re-enter both passwords because
        ' ValidateCheck requires them outside DELETE mode.
        PASSWORD.Text = String.Empty
        PASSWORD_KAKUNIN.Text = String.Empty
        Me.BUSHO.Text = busho
        Me.SHIMEI.Text = shimei
        Me.TEL.Text = tel
        Me.FAXNO.Text = faxno
        Me.MAIL.Text = mail

        ' Any authority code other than the supervisor code checks the second radio button.
        If kengen.Equals(Constants.KBN_01_SUPERVISOR) Then
            KENGEN_1.Checked = True
        Else
            KENGEN_2.Checked = True
        End If

        '紐付け事業者のデータビューを表示する
        SetTantoMoushideGridView(tantoCode)

    End Sub

    '入力チェック
    Public Sub ValidateCheck()

        ' Collects every error message in sErrMsg and throws once at the end, so the user sees all
        ' problems together.
        Dim existsPass As Boolean = False
        Dim sErrMsg As StringBuilder = New StringBuilder

        '削除モードの場合はチェックしない
        If Not _mode.Equals("DELETE") Then

            '必須入力チェック
            Call util.CheckRequired(TANTOCODE.Text, "担当者コード", sErrMsg)                  '担当者コード
            Call util.CheckNumberOnly(TANTOCODE.Text, "担当者コード", sErrMsg)                '担当者コード
            Call util.CheckDigitFixed(TANTOCODE.Text, 4, "担当者コード", sErrMsg)             '担当者コード

            ' Uses And rather than AndAlso so all four checks run and each can add its message.
            ' existsPass is True only when all four succeed.
            Dim passCheckFlg As Boolean = util.CheckRequired(PASSWORD.Text, "パスワード", sErrMsg) And _
                                          util.CheckEngString(PASSWORD.Text, "パスワード", sErrMsg) And _
                                          util.CheckRequired(PASSWORD_KAKUNIN.Text, "パスワード確認", sErrMsg) And _
                                          util.CheckEngString(PASSWORD_KAKUNIN.Text, "パスワード確認", sErrMsg)
            If passCheckFlg Then
                existsPass = True
            End If

            util.CheckRequired(BUSHO.Text, "部署", sErrMsg)                                  '部署
            util.CheckConvUnicodeToEuc(BUSHO.Text, "部署", sErrMsg)                          '部署
            util.CheckRequired(SHIMEI.Text, "氏名", sErrMsg)                                 '氏名
            util.CheckConvUnicodeToEuc(SHIMEI.Text, "氏名", sErrMsg)                         '氏名
            util.CheckRequired(TEL.Text, "電話番号", sErrMsg)                                '電話番号
            util.CheckTelString(TEL.Text, "電話番号", sErrMsg)                               '電話番号
            util.CheckTelString(FAXNO.Text, "FAX番号", sErrMsg)                              'FAX番号
            util.CheckMailString(MAIL.Text, "電子ﾒｰﾙｱﾄﾞﾚｽ", sErrMsg)                        '電子ﾒｰﾙｱﾄﾞﾚｽ
            If String.IsNullOrEmpty(modelMG006.Kengen) Then
                sErrMsg.AppendLine(util.GetMessage("MGE013", "権限"))
            End If

            ' SelectMoshidesya comes from SetModel, so SetModel must run before this method or the
            ' list may be Nothing or out of date.
            If modelMG006.SelectMoshidesya.Count = 0 Then
                sErrMsg.AppendLine(util.GetMessage("MGE013", "紐付け申出者(事業者)"))
            End If

            '重複チェック
            If _mode.Equals("TOUROKU") AndAlso
                businessMG006.CheckExistData(TANTOCODE.Text, _mode) Then
                ' Only registration treats an existing code as a duplicate. Modify and delete
                ' check for existence separately in their handlers.
                sErrMsg.AppendLine(util.GetMessage("MGE011", "担当者コード"))
            End If

        End If

        '追加でチェックする項目
        If Not _mode.Equals("TOUROKU") AndAlso Me.isTantoFlg = False Then
            ' Every mode except TOUROKU, including DELETE, needs a ticked person row; that state
            ' is read from isTantoFlg.
            sErrMsg.AppendLine(util.GetMessage("MGE013", "担当者"))
        End If

        ' The match between the two passwords is compared only when both passed their own checks,
        ' so an empty or invalid field gives one error, not two.
        If Not _mode.Equals("DELETE") And existsPass Then
            If Not PASSWORD.Text.Equals(PASSWORD_KAKUNIN.Text) Then
                sErrMsg.AppendLine(util.GetMessage("MGE012"))
            End If
        End If

        ' Messages are whitespace-only until an error is added, so the exception is thrown only
        ' when at least one message was appended.
        If Not String.IsNullOrEmpty(sErrMsg.ToString.Trim()) Then
            '出力用例外をスロー
            Throw New BusinessException(sErrMsg.ToString)
        End If

    End Sub

    '複数行表示対応
    Private Sub Proc_TANTOSYA_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
        ' The paint arguments for each TANTOSYA cell are passed to Utils for row-header numbering.
        util.SetDataGridViewRowHeaderNo(e)
    End Sub

    '複数行表示対応
    Private Sub TANTOSYA_Sorted(sender As Object, e As System.EventArgs) Handles TANTOSYA.Sorted
        '並べ替え後は移動用ボタンを使用不可にする
        FIRST_BTN.Enabled = False
        ' Sorting reorders the rows, so the earlier row position no longer matches the button
        ' states. The move buttons stay disabled until a row is selected again.
        PRE_BTN.Enabled = False
        NEXT_BTN.Enabled = False
        LAST_BTN.Enabled = False
    End Sub

End Class
