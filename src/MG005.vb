' Maintains applicant (business operator) records on one form. In TOUROKU mode the entered
' applicant and return-address fields are inserted as a new record. In MODIFY mode a grid lists
' existing records, checking a row loads it into the fields, and the edits are saved back to it.
' Every event handler forwards to the base class DoProc with a matching Proc_ routine that does
' the work, and input flows through SetModel into modelMG005, then ValidateCheck, then
' MG005Business. The shared _mode must be set through Mode before the form loads, because InitForm
' and ValidateCheck branch on it.
Imports System.Text
Imports Common
Imports Common.FileUtility
Imports log4net

Public Class MG005
    Inherits OfferBaseLargeForm

#Region "クラス変数定義"
    ''' <summary>
    ''' Holds the input copied by SetModel and, in MODIFY mode, the list bound to the grid.
    ''' </summary>
    Private modelMG005 As New MG005Model
    Private businessMG005 As New MG005Business
    Private util As New Utils
    ''' <summary>
    ''' Set by SetModel when any grid row's check cell is True; ValidateCheck reads it, so SetModel
    ''' must run first.
    ''' </summary>
    Private isMoshidesyaFlg As Boolean = False
    ''' <summary>
    ''' Index of the grid row last copied into the fields by SetMoshidesya; the modify path reads
    ''' that row's loaded corporate number as the update key.
    ''' </summary>
    Private selectedRowIndex As Integer = 0
    ''' <summary>
    ''' Shared, so one value serves every instance of this form; the last Mode set before loading
    ''' decides the layout.
    ''' </summary>
    Private Shared _mode As String
    ''' <summary>
    ''' Number of rows treated as the visible window when NEXT decides whether to scroll; with the
    ''' top row at 2, moving to row 8 (2+6) scrolls the top to 3.
    ''' </summary>
    Private Const MOSHIDESYA_DISP_ROW As Integer = 6
#End Region

    Public WriteOnly Property Mode() As String
        Set(ByVal value As String)
            _mode = value
        End Set
    End Property

    Private Sub MG005_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.DoProc(AddressOf Proc_MG005_Load, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    Private Sub TOUROKU_BTN_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TOUROKU_BTN.Click
        Me.DoProc(AddressOf Proc_TOUROKU_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    Private Sub MODIFY_BTN_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MODIFY_BTN.Click
        Me.DoProc(AddressOf Proc_MODIFY_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    Private Sub RTN_BTN_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RTN_BTN.Click
        Me.DoProc(AddressOf Proc_RTN_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    Private Sub DGV_MOU_INFO_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_MOU_INFO.CellClick
        Me.DoProc(AddressOf Proc_DGV_MOU_INFO_CellContentClick, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    Private Sub MOVE_BTN_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FIRST_BTN.Click, PRE_BTN.Click, NEXT_BTN.Click, LAST_BTN.Click
        Me.DoProc(AddressOf Proc_MOVE_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    Private Sub DGV_MOU_INFO_CellPainting(ByVal sender As Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DGV_MOU_INFO.CellPainting
        Me.DoProc(AddressOf Proc_DGV_MOU_INFO_CellPainting, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    Private Sub HOJININFO_BTN_Click(sender As Object, e As EventArgs) Handles HOJININFO_BTN.Click
        Me.DoProc(AddressOf Proc_HOJININFO_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    Private Sub MOU_HOJINNAME_CHANGE(sender As Object, e As EventArgs) Handles MOU_HOJINNAME.TextChanged
        Me.DoProc(AddressOf Proc_MOU_HOJINNAME_CHANGE, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    Private Sub Proc_MG005_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AppStorage.pgid = "MG005"
        ' Without this the DataSource bound in SetModeModify would add a column for every model
        ' property instead of using only the designer's M_ columns, which the code reads by index.
        DGV_MOU_INFO.AutoGenerateColumns = False

        InitForm()

    End Sub

    ''' <summary>
    ''' Validation failures leave ValidateCheck as a BusinessException, so the confirmation and
    ''' insert run only for valid input; the form closes only when InsMoshidesya returns True.
    ''' </summary>
    Private Sub Proc_TOUROKU_BTN_Click(sender As Object, e As EventArgs)
        '入力データセット
        SetModel()
        'チェック
        ValidateCheck()
        '確認出力
        If Not util.ShowPopupInfoMessageYesNo("MGC003") Then Return

        '登録処理
        If businessMG005.InsMoshidesya(modelMG005) Then
            '完了出力
            util.ShowPopupInfoMessage(util.GetMessage("MGI004"))

            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' The conflict check, the update key and the duplicate-number check all read the row at
    ''' selectedRowIndex; ValidateCheck raises MGE013 first when no row is checked, so these lines
    ''' run only with a checked row.
    ''' </summary>
    Private Sub Proc_MODIFY_BTN_Click(sender As Object, e As EventArgs)
        '入力データセット
        SetModel()
        'チェック
        ValidateCheck()

        '排他チェック
        If businessMG005.CheckUpdate(DGV_MOU_INFO.Rows(selectedRowIndex).Cells(M_HOJINNO.Index).Value.ToString) Then
            '排他エラー
            util.ShowPopupWarnigMessage(util.GetMessage("MGE019"), System.Reflection.MethodBase.GetCurrentMethod().Name)

            'グリッド再表示
            InitForm()
            ' After a conflict InitForm clears the fields and rebinds the grid, so the user must
            ' pick the row again.
            Return
        End If

        '確認出力
        If Not util.ShowPopupInfoMessageYesNo("MGC001") Then Return
        '更新処理
        modelMG005.keyKaicode = DGV_MOU_INFO.Rows(selectedRowIndex).Cells(M_HOJINNO.Index).Value.ToString
        If businessMG005.UpdMoshidesya(modelMG005) Then
            '完了メッセージ
            util.ShowPopupInfoMessage(util.GetMessage("MGI005"))

            'グリッド再表示
            InitForm()
        End If

    End Sub

    Private Sub Proc_RTN_BTN_Click(sender As Object, e As EventArgs)
        '確認出力
        If Not util.ShowPopupInfoMessageYesNo("MGC010") Then Return
        '戻る処理
        Me.Close()
    End Sub

    Private Sub Proc_DGV_MOU_INFO_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)
        'ラジオボタン押下時
        If (e.RowIndex >= 0) Then
            ' Row index -1 is the header row; only clicks in the M_SELECT column load a record,
            ' and MoveGridRow makes the same two calls after a button move.
            If (e.ColumnIndex = M_SELECT.Index) Then
                '申出者(事業者)情報表示
                SetMoshidesya(e.RowIndex)
                '移動ボタンの制御
                SetMoveButton(e.RowIndex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Always clears the fields first; a _mode other than TOUROKU or MODIFY gets only that
    ''' clearing, with buttons left as designed.
    ''' </summary>
    Private Sub InitForm()

        '共通画面設定 
        SetModeCommon()

        'モード別 +画面設定
        If "TOUROKU".Equals(_mode) Then
            SetModeTouroku()
        ElseIf "MODIFY".Equals(_mode) Then
            SetModeModify()
        End If
    End Sub

    Private Sub SetModel()
        '申出者(事業者)
        modelMG005.kaicode = MOU_HOJINNO.Text
        ' Only the four applicant text fields are converted to full-width; the return-address
        ' fields are stored as typed.
        modelMG005.hojinname = util.ConvertHalfwidthToFullwidth(MOU_HOJINNAME.Text)
        modelMG005.daishimei = util.ConvertHalfwidthToFullwidth(MOU_DAISHIMEI.Text)
        modelMG005.yakusyoku = util.ConvertHalfwidthToFullwidth(MOU_YAKUSYOKU.Text)
        modelMG005.address = util.ConvertHalfwidthToFullwidth(MOU_ADDRESS.Text)
        '返送先担当者
        modelMG005.henYubinno = HEN_YUBINNO.Text
        modelMG005.henAddress = HEN_ADDRESS.Text
        modelMG005.henBukken = HEN_BUKKEN.Text
        modelMG005.henHojinname = HEN_HOJINNAME.Text
        modelMG005.henBusho = HEN_BUSHO.Text
        modelMG005.henTanto = HEN_TANTO.Text

        ' Reset on each call so a check cleared since the last save is not remembered; untouched
        ' check cells hold Nothing, hence the IsNothing test before Equals.
        isMoshidesyaFlg = False
        '申出者にチェックが入っているか確認
        For Each row As DataGridViewRow In DGV_MOU_INFO.Rows()
            If Not IsNothing(row.Cells(M_SELECT.Index).Value) Then
                If row.Cells(M_SELECT.Index).Value.Equals(True) Then
                    isMoshidesyaFlg = True
                    Exit For
                End If
            End If
        Next
    End Sub

    Private Sub SetModeCommon()

        '申出者(事業者)
        MOU_HOJINNO.Text = ""
        MOU_HOJINNAME.Text = ""
        MOU_DAISHIMEI.Text = ""
        MOU_YAKUSYOKU.Text = ""
        MOU_ADDRESS.Text = ""
        '返送先担当者
        HEN_YUBINNO.Text = ""
        HEN_ADDRESS.Text = ""
        HEN_BUKKEN.Text = ""
        HEN_HOJINNAME.Text = ""
        HEN_BUSHO.Text = ""
        HEN_TANTO.Text = ""
    End Sub

    Private Sub SetModeTouroku()

        TOUROKU_BTN.Visible = True
        MODIFY_BTN.Visible = False
        '移動ボタン：'非活性化
        FIRST_BTN.Enabled = False
        PRE_BTN.Enabled = False
        NEXT_BTN.Enabled = False
        LAST_BTN.Enabled = False

    End Sub

    Private Sub SetModeModify()

        TOUROKU_BTN.Visible = False
        MODIFY_BTN.Visible = True
        '移動ボタン：'非活性化
        FIRST_BTN.Enabled = False
        PRE_BTN.Enabled = False
        NEXT_BTN.Enabled = False
        LAST_BTN.Enabled = False

        '申出者(事業者)リスト取得 & データバインディング
        modelMG005.MoshidesyaList = businessMG005.GetMoshidesyaList()
        ' The list is fetched again on every InitForm in MODIFY mode, so the grid is refreshed
        ' after an update or a conflict.
        DGV_MOU_INFO.DataSource = modelMG005.MoshidesyaList
    End Sub

    Private Sub Proc_MOVE_BTN_Click(sender As Object, e As EventArgs)
        MoveGridRow(CType(sender, Button).Name)
    End Sub

    Private Sub MoveGridRow(pushBtn As String)
        ' Both indexes start at 0, so if no row is checked the move is computed as if row 0 were
        ' selected.
        Dim selectedIndex As Integer = 0
        Dim nextSelectedIndex As Integer = 0
        Dim nextFirstDisplayedScrollingRowIndex As Integer = DGV_MOU_INFO.FirstDisplayedScrollingRowIndex

        '選択されている行取得
        For i As Integer = 0 To DGV_MOU_INFO.Rows.Count - 1
            ' The scan keeps the last checked row it finds, not the first.
            If Not IsNothing(DGV_MOU_INFO.Rows(i).Cells(M_SELECT.Index).Value) Then
                If DGV_MOU_INFO.Rows(i).Cells(M_SELECT.Index).Value.Equals(True) Then
                    selectedIndex = i
                End If
            End If
        Next

        '移動先インデックス取得
        If pushBtn.Equals(FIRST_BTN.Name) Then
            nextSelectedIndex = 0
            nextFirstDisplayedScrollingRowIndex = 0
        ElseIf pushBtn.Equals(PRE_BTN.Name) Then
            ' Example: with rows 3 to 8 visible and row 3 selected, PRE selects 2, which is above
            ' the top row, so the top moves to 2.
            nextSelectedIndex = selectedIndex - 1
            If nextSelectedIndex < nextFirstDisplayedScrollingRowIndex Then
                nextFirstDisplayedScrollingRowIndex = nextFirstDisplayedScrollingRowIndex - 1
            End If

        ElseIf pushBtn.Equals(NEXT_BTN.Name) Then
            nextSelectedIndex = selectedIndex + 1
            ' Example: with the top at 0 and row 5 selected, NEXT selects 6, and 6 >= 0 + 6, so
            ' the top moves to 1 to keep the new row in view.
            If nextSelectedIndex >= nextFirstDisplayedScrollingRowIndex + MOSHIDESYA_DISP_ROW Then
                nextFirstDisplayedScrollingRowIndex = nextFirstDisplayedScrollingRowIndex + 1
            End If

        ElseIf pushBtn.Equals(LAST_BTN.Name) Then
            ' LAST selects the final row and asks for it as the top row; after the branches the
            ' old check is set to False, the new one to True, the grid scrolls, and the buttons
            ' and fields are refreshed for the new row.
            nextSelectedIndex = DGV_MOU_INFO.Rows.Count - 1
            nextFirstDisplayedScrollingRowIndex = DGV_MOU_INFO.RowCount - 1
        End If

        '選択解除
        DGV_MOU_INFO.Rows(selectedIndex).Cells(M_SELECT.Index).Value = False
        '選択
        DGV_MOU_INFO.Rows(nextSelectedIndex).Cells(M_SELECT.Index).Value = True
        'スクロール
        DGV_MOU_INFO.FirstDisplayedScrollingRowIndex = nextFirstDisplayedScrollingRowIndex
        '移動ボタンの制御
        SetMoveButton(nextSelectedIndex)

        '申出者(事業者)情報表示
        SetMoshidesya(nextSelectedIndex)
    End Sub

    ''' <summary>
    ''' Enables only moves that lead somewhere: in a 5-row grid, row 0 enables NEXT and LAST, row 4
    ''' enables FIRST and PRE, and rows 1 to 3 enable all four.
    ''' </summary>
    Private Sub SetMoveButton(rowIndex As Integer)
        Dim firstIndex As Integer = 0
        Dim lastIndex As Integer = DGV_MOU_INFO.RowCount - 1
        ' A single row leaves nowhere to move, so all four buttons are disabled.
        If firstIndex = lastIndex Then
            FIRST_BTN.Enabled = False
            PRE_BTN.Enabled = False
            NEXT_BTN.Enabled = False
            LAST_BTN.Enabled = False
            Return
        End If

        If rowIndex = firstIndex Then
            FIRST_BTN.Enabled = False
            PRE_BTN.Enabled = False
            NEXT_BTN.Enabled = True
            LAST_BTN.Enabled = True
        ElseIf rowIndex = lastIndex Then
            FIRST_BTN.Enabled = True
            PRE_BTN.Enabled = True
            NEXT_BTN.Enabled = False
            LAST_BTN.Enabled = False
        Else
            FIRST_BTN.Enabled = True
            PRE_BTN.Enabled = True
            NEXT_BTN.Enabled = True
            LAST_BTN.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Gathers every failing check into one message so the user sees all problems together, then
    ''' throws a BusinessException if anything was collected; callers rely on the throw to stop
    ''' before saving.
    ''' </summary>
    Public Sub ValidateCheck()
        Dim message As New StringBuilder

        ' The corporate number must be present, digits only and exactly 13 characters; each check
        ' is handed message to add its text to.
        util.CheckRequired(MOU_HOJINNO.Text, "法人番号", message)

        util.CheckNumberOnly(MOU_HOJINNO.Text, "法人番号", message)

        util.CheckDigitFixed(MOU_HOJINNO.Text, 13, "法人番号", message)

        util.CheckRequired(MOU_HOJINNAME.Text, "法人名", message)

        util.CheckConvUnicodeToEuc(MOU_HOJINNAME.Text, "法人名", message)

        util.CheckRequired(MOU_DAISHIMEI.Text, "代表者氏名", message)

        util.CheckConvUnicodeToEuc(MOU_DAISHIMEI.Text, "代表者氏名", message)

        util.CheckRequired(MOU_YAKUSYOKU.Text, "役職", message)

        util.CheckConvUnicodeToEuc(MOU_YAKUSYOKU.Text, "役職", message)

        util.CheckRequired(MOU_ADDRESS.Text, "住所", message)

        util.CheckConvUnicodeToEuc(MOU_ADDRESS.Text, "住所", message)

        util.CheckRequired(HEN_YUBINNO.Text, "返送先）郵便番号", message)

        util.CheckTelString(HEN_YUBINNO.Text, "返送先）郵便番号", message)

        util.CheckRequired(HEN_ADDRESS.Text, "返送先）住所", message)

        util.CheckConvUnicodeToEuc(HEN_ADDRESS.Text, "返送先）住所", message)

        util.CheckConvUnicodeToEuc(HEN_BUKKEN.Text, "返送先）建物(物件名)", message)

        util.CheckRequired(HEN_HOJINNAME.Text, "返送先）法人名", message)

        util.CheckConvUnicodeToEuc(HEN_HOJINNAME.Text, "返送先）法人名", message)

        util.CheckRequired(HEN_BUSHO.Text, "返送先）部署", message)

        util.CheckConvUnicodeToEuc(HEN_BUSHO.Text, "返送先）部署", message)

        util.CheckRequired(HEN_TANTO.Text, "返送先）担当者", message)


        util.CheckConvUnicodeToEuc(HEN_TANTO.Text, "返送先）担当者", message)

        '登録時の既存チェック
        If "TOUROKU".Equals(_mode) Then
            ' In TOUROKU mode the number must not already exist; in MODIFY mode the same lookup
            ' runs only when a row is checked and the number differs from that row's loaded value,
            ' so a record saved under its own number passes.
            If businessMG005.CheckExistData(MOU_HOJINNO.Text, _mode) Then
                message.AppendLine(util.GetMessage("MGE011", "法人番号"))
            End If
            '更新時のデータチェック
        ElseIf "MODIFY".Equals(_mode) And isMoshidesyaFlg Then
            '更新時の対象データの変更 法人番号が変更された場合のみ存在チェック
            If MOU_HOJINNO.Text <> DGV_MOU_INFO.Rows(selectedRowIndex).Cells(M_HOJINNO.Index).Value.ToString Then
                If businessMG005.CheckExistData(MOU_HOJINNO.Text, _mode) Then
                    message.AppendLine(util.GetMessage("MGE011", "法人番号"))
                End If
            End If
        End If

        '申出者にチェックがない場合
        If Not "TOUROKU".Equals(_mode) Then
            ' Outside TOUROKU mode a checked grid row is required.
            If Not isMoshidesyaFlg Then
                message.AppendLine(util.GetMessage("MGE013", "申出者(事業者)"))
            End If
        End If

        ' Trim keeps a message made only of blank lines from counting as an error.
        If Not String.IsNullOrEmpty(message.ToString.Trim()) Then
            Throw New BusinessException(message.ToString())
        End If
    End Sub

    ''' <summary>
    ''' Setting MOU_HOJINNAME fires its TextChanged copy into HEN_HOJINNAME, but HEN_HOJINNAME is
    ''' set from the row afterwards, so the row's own return name is what remains.
    ''' </summary>
    Private Sub SetMoshidesya(rowIndex As Integer)
        MOU_HOJINNO.Text = DGV_MOU_INFO.Rows(rowIndex).Cells(M_HOJINNO.Index).Value.ToString
        MOU_HOJINNAME.Text = DGV_MOU_INFO.Rows(rowIndex).Cells(M_HOJINNAME.Index).Value.ToString
        MOU_DAISHIMEI.Text = DGV_MOU_INFO.Rows(rowIndex).Cells(M_DAISHIMEI.Index).Value.ToString
        MOU_YAKUSYOKU.Text = DGV_MOU_INFO.Rows(rowIndex).Cells(M_YAKUSYOKU.Index).Value.ToString
        MOU_ADDRESS.Text = DGV_MOU_INFO.Rows(rowIndex).Cells(M_ADDRESS.Index).Value.ToString
        '返送先担当者
        HEN_YUBINNO.Text = DGV_MOU_INFO.Rows(rowIndex).Cells(M_HEN_YUBINNO.Index).Value.ToString
        HEN_ADDRESS.Text = DGV_MOU_INFO.Rows(rowIndex).Cells(M_HEN_ADDRESS.Index).Value.ToString
        HEN_BUKKEN.Text = DGV_MOU_INFO.Rows(rowIndex).Cells(M_HEN_BUKKEN.Index).Value.ToString
        HEN_HOJINNAME.Text = DGV_MOU_INFO.Rows(rowIndex).Cells(M_HEN_HOJINNAME.Index).Value.ToString
        HEN_BUSHO.Text = DGV_MOU_INFO.Rows(rowIndex).Cells(M_HEN_BUSHO.Index).Value.ToString
        HEN_TANTO.Text = DGV_MOU_INFO.Rows(rowIndex).Cells(M_HEN_TANTO.Index).Value.ToString

        selectedRowIndex = rowIndex
    End Sub

    Private Sub Proc_DGV_MOU_INFO_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
        '行ヘッダーへの連番表示
        util.SetDataGridViewRowHeaderNo(e)
    End Sub

    ''' <summary>
    ''' Sortedイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' Sorted時には移動ボタン非活性
    ''' </remarks>
    Private Sub DGV_MOU_INFO_Sorted(sender As Object, e As System.EventArgs) Handles DGV_MOU_INFO.Sorted
        '移動ボタン：'非活性化
        FIRST_BTN.Enabled = False
        ' Sorting reorders rows under the stored indexes, so the move buttons stay disabled until
        ' a row's check cell is clicked again, which calls SetMoveButton.
        PRE_BTN.Enabled = False
        NEXT_BTN.Enabled = False
        LAST_BTN.Enabled = False
    End Sub

    Private Sub Proc_HOJININFO_BTN_Click(sender As Object, e As EventArgs)
        Dim hojinInfoModel As New HojinInfoModel

        '法人番号が入力されていなかったらエラー
        If String.IsNullOrEmpty(MOU_HOJINNO.Text) Then
            util.ShowPopupErrorMessage(util.GetMessage("MGE001", "法人番号"))
            Return
        End If

        ' Only SUCCESS copies values; results not named in the Select Case show no message and
        ' change nothing. Setting MOU_HOJINNAME here also copies it to HEN_HOJINNAME through its
        ' TextChanged handler.
        Dim getRes As HojinInfo.GET_INFO_RESULT = HojinInfo.GetHonjinInfo(MOU_HOJINNO.Text, hojinInfoModel, True)
        Select Case getRes
            Case HojinInfo.GET_INFO_RESULT.HOJIN_INFO_NO
                '法人インフォ未登録エラー
                util.ShowPopupErrorMessage(util.GetMessage("MGE029"))
            Case HojinInfo.GET_INFO_RESULT.HOJIN_INFO_FORM
                util.ShowPopupErrorMessage(util.GetMessage("MGE030"))
            Case HojinInfo.GET_INFO_RESULT.SUCCESS
                '法人名
                MOU_HOJINNAME.Text = hojinInfoModel.HojinName
                '住所                                         
                MOU_ADDRESS.Text = hojinInfoModel.Address
                '役職
                MOU_YAKUSYOKU.Text = hojinInfoModel.Yakusyoku
                '代表者氏名
                MOU_DAISHIMEI.Text = hojinInfoModel.DaiShimei
        End Select
    End Sub

    ''' <summary>
    ''' Each change to the applicant's corporate name overwrites the return-address corporate name,
    ''' including when SetModeCommon clears the field.
    ''' </summary>
    Private Sub Proc_MOU_HOJINNAME_CHANGE(sender As Object, e As EventArgs)
        '返送先法人名
        HEN_HOJINNAME.Text = MOU_HOJINNAME.Text
    End Sub
End Class
