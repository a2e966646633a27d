' Provides the main menu screen, which opens every processing screen for a chosen company,
' processing year/month and application kind. On load it fills the year, month and company combo
' boxes and preselects the first row returned by the business layer. It also decides which buttons
' show, based on `kengen`. Each event handler passes its `Proc_` counterpart and its own method
' name to the inherited `DoProc`. Most `Proc_` methods set the shared header, hide this form, show
' a child form modally with the current selections, and then reset `pgid` and show the menu again.
' The `Initialize` flag stops `btn_disable` from acting while load code changes the combos.
' `SetModel` copies the controls into `modelMG003` before the business calls for bulk delete and
' logout.
Imports Common

Public Class MG003
    '初期処理共通
    Inherits Common.OfferBaseMiddleForm

    ''' <summary>
    ''' ビジネスロジック
    ''' </summary>
    ''' <remarks></remarks>
    Private businessMG003 As New MG003Business()

    ''' <summary>
    ''' データモデル
    ''' </summary>
    ''' <remarks></remarks>
    Private modelMG003 As New MG003Model()

    ''' <summary>
    ''' Helper used to fill the combo boxes and to look up and show warning messages.
    ''' </summary>
    Private util As New Utils()

    ''' <summary>
    ''' Column names read from the first row of the table returned by `GetShoriNenGetsuList`, to
    ''' preselect the year, month and application kind.
    ''' </summary>
    Private Const YEAR_COLUMN As String = "SYORI_YEAR"

    Private Const MONTH_COLUMN As String = "SYORI_MONTH"

    Private Const MOSHIDEKIND_COLUMN As String = "MOSHIDEKIND"

    ''' <summary>
    ''' True only while `Proc_MG003_Load` runs. Setting `SelectedValue` or `SelectedIndex` during
    ''' load fires the combo change handlers, and they pass this flag to `btn_disable` so it does
    ''' nothing until loading finishes.
    ''' </summary>
    Private Initialize As Boolean

    Private Sub MG003_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Every event handler below follows this pattern: the real work is in the matching `Proc_`
        ' method, run through the inherited `DoProc` together with the handler's own name.
        DoProc(AddressOf Proc_MG003_Load, sender, e, System.Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    Private Sub SETTING_BTN_Click(sender As Object, e As EventArgs) Handles SETTING_BTN.Click
        DoProc(AddressOf Proc_SETTING_BTN_Click, sender, e, System.Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    Private Sub SHINKI_BTN_Click(sender As Object, e As EventArgs) Handles SHINKI_BTN.Click
        DoProc(AddressOf Proc_SHINKI_BTN_Click, sender, e, System.Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    Private Sub KEIZOKU_BTN_Click(sender As Object, e As EventArgs) Handles KEIZOKU_BTN.Click
        DoProc(AddressOf Proc_KEIZOKU_BTN_Click, sender, e, System.Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    Private Sub TENYO_BTN_Click(sender As Object, e As EventArgs) Handles TENYO_BTN.Click
        DoProc(AddressOf Proc_TENYO_BTN_Click, sender, e, System.Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    Private Sub MODIFY_BTN_Click(sender As Object, e As EventArgs) Handles MODIFY_BTN.Click
        DoProc(AddressOf Proc_MODIFY_BTN_Click, sender, e, System.Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    Private Sub DEL_BTN_Click(sender As Object, e As EventArgs) Handles DEL_BTN.Click
        DoProc(AddressOf Proc_DEL_BTN_Click, sender, e, System.Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    Private Sub ALL_DEL_BTN_Click(sender As Object, e As EventArgs) Handles ALL_DEL_BTN.Click
        DoProc(AddressOf Proc_ALL_DEL_BTN_Click, sender, e, System.Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    Private Sub PRINT_BTN_Click(sender As Object, e As EventArgs) Handles PRINT_BTN.Click
        DoProc(AddressOf Proc_PRINT_BTN_Click, sender, e, System.Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    Private Sub MOU_DATA_OUT_BTN_Click(sender As Object, e As EventArgs) Handles MOU_DATA_OUT_BTN.Click
        DoProc(AddressOf Proc_MOU_DATA_OUT_BTN_Click, sender, e, System.Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    Private Sub TANTOMOU_INPUT_BTN_Click(sender As Object, e As EventArgs) Handles TANTOMOU_INPUT_BTN.Click
        DoProc(AddressOf Proc_TANTOMOU_INPUT_BTN_Click, sender, e, System.Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    Private Sub E_GOV_BTN_Click(sender As Object, e As EventArgs) Handles E_GOV_BTN.Click
        DoProc(AddressOf Proc_E_GOV_BTN_Click, sender, e, System.Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    Private Sub JYURIJYOKYO_BTN_Click(sender As Object, e As EventArgs) Handles JYURIJYOKYO_BTN.Click
        DoProc(AddressOf Proc_JYURIJYOKYO_BTN_Click, sender, e, System.Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    Private Sub LOGOUTBTN_Click(sender As Object, e As EventArgs) Handles LOGOUTBTN.Click
        DoProc(AddressOf Proc_LOGOUTBTN_Click, sender, e, System.Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' Handles both `SelectedIndexChanged` and `TextChanged`, so typing in the combo re-checks
    ''' button enablement just as picking an item does.
    ''' </summary>
    Private Sub KAICODE_HOJINNAME_SelectedIndexChanged(sender As Object, e As EventArgs) Handles KAICODE_HOJINNAME.SelectedIndexChanged, KAICODE_HOJINNAME.TextChanged
        DoProc(AddressOf Proc_KAICODE_HOJINNAME_SelectedIndexChanged, sender, e, System.Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    Private Sub SYORI_YEAR_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SYORI_YEAR.SelectedIndexChanged, SYORI_YEAR.TextChanged
        DoProc(AddressOf Proc_SYORI_YEAR_SelectedIndexChanged, sender, e, System.Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    Private Sub SYORI_MONTH_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SYORI_MONTH.SelectedIndexChanged, SYORI_MONTH.TextChanged
        DoProc(AddressOf Proc_SYORI_MONTH_SelectedIndexChanged, sender, e, System.Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Proc_MG003_Load(sender As Object, e As EventArgs)
        ' Sets the inherited screen id for this form; the child-screen methods reassign it after
        ' each dialog closes.
        pgid = "MG003"
        Dim dt As DataTable
        ' Must be set before any combo is filled or selected, because those steps raise the change
        ' handlers that call `btn_disable`.
        Initialize = True 'init now

        ' Only row 0 of this table is used, as the default year, month and application kind.
        dt = businessMG003.GetShoriNenGetsuList()
        ' Both combos are filled before `SelectedValue` is assigned below, since a value can only
        ' be selected once the items exist.
        util.SetSyoriYearComboBox(SYORI_YEAR)
        util.SetSyoriMonthComboBox(SYORI_MONTH)

        ' With no rows there is no default: year and month are left blank and the first
        ' application-kind option is checked.
        If dt.Rows.Count = 0 Then
            SYORI_YEAR.SelectedValue = ""
            SYORI_MONTH.SelectedValue = ""
            MOSHIDEKIND_BTN_SYORYO.Checked = True
            MOSHIDEKIND_BTN_TEISEISAN.Checked = False
        Else
            SYORI_YEAR.SelectedValue = SYORI_YEAR.GetItemText(dt.Rows(0)(YEAR_COLUMN))
            SYORI_MONTH.SelectedValue = SYORI_YEAR.GetItemText(dt.Rows(0)(MONTH_COLUMN))

            ' Only an exact match with `KBN_11_TEISEISAN` checks the second option; any other
            ' stored kind, including `DBNull`, falls back to the first option.
            If (Constants.KBN_11_TEISEISAN.Equals(dt.Rows(0)(MOSHIDEKIND_COLUMN))) Then
                MOSHIDEKIND_BTN_SYORYO.Checked = False
                MOSHIDEKIND_BTN_TEISEISAN.Checked = True
            Else
                MOSHIDEKIND_BTN_SYORYO.Checked = True
                MOSHIDEKIND_BTN_TEISEISAN.Checked = False
            End If

        End If

        util.SetKaiCodeAndHojinNameCombBox(KAICODE_HOJINNAME)

        ' The first company is preselected only when the list is not empty; otherwise
        ' `SelectedValue` stays `Nothing` and `btn_disable` will disable the action buttons.
        If KAICODE_HOJINNAME.Items.Count <> 0 Then
            KAICODE_HOJINNAME.SelectedIndex = 0
        End If

        ' Supervisors see every button except the data-output one. Other users lose the e-Gov
        ' button, the settings group, the import button and the acceptance-status group, but get
        ' the data-output button.
        If Constants.KBN_01_SUPERVISOR.Equals(kengen) Then
            'BtnHide
            MOU_DATA_OUT_BTN.Visible = False

        Else
            'BtnHide
            E_GOV_BTN.Visible = False
            GPB_SETTING.Visible = False
            TANTOMOU_INPUT_BTN.Visible = False
            MOU_DATA_OUT_BTN.Visible = True
            GPB_JYURI_SAYS.Visible = False

        End If

        ' The flag is cleared before the explicit call below, because every change event raised
        ' during load was ignored and the final selections still need one check.
        Initialize = False '初期処理終わり

        btn_disable(Initialize)

    End Sub

    ''' <summary>
    ''' 初期設定ボタンクリック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Proc_SETTING_BTN_Click(sender As Object, e As EventArgs)

        'ヘッダ情報設定
        set_headerInfo()

        ' The `Using` block disposes the child form once `ShowDialog` returns. The menu is hidden
        ' while the modal child is open and shown again after it closes.
        Using MG004_frm As New MG004
            Hide()
            MG004_frm.ShowDialog()
            'ログオフされた場合
            pgid = "MG003"
            Visible = True
        End Using
    End Sub

    ''' <summary>
    ''' 新規作成ボタン　クリック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Proc_SHINKI_BTN_Click(sender As Object, e As EventArgs)

        ' VB `Or` does not short-circuit, so `Login_Exist` is always called even when `tantocode`
        ' is `"init"`. If neither condition holds, the warning for `MGE009` is shown and the menu
        ' closes instead of opening the new-entry screen.
        If businessMG003.Login_Exist() Or AppStorage.tantocode = "init" Then
            'ヘッダ情報設定
            set_headerInfo()
            '遷移時年月度
            Using MG008_frm As New MG008
                Hide()
                ' `SelectedValue.ToString` needs a non-`Nothing` selection. This holds when the
                ' button is clicked because `btn_disable` enables it only if all three combos have
                ' non-empty values.
                MG008_frm.KaiCode = KAICODE_HOJINNAME.SelectedValue.ToString
                MG008_frm.Year = SYORI_YEAR.SelectedValue.ToString
                MG008_frm.Month = SYORI_MONTH.SelectedValue.ToString
                ' Marks the child screen as opened for new creation.
                MG008_frm.Mode = "NEW"
                MG008_frm.Kind = GetMoshideKindCheck()
                MG008_frm.ShowDialog()
                'ログオフされた場合
                pgid = "MG003"
                Visible = True
            End Using
        Else
            util.ShowPopupWarnigMessage(util.GetMessage("MGE009"), System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' 継続作成ボタン　クリック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Proc_KEIZOKU_BTN_Click(sender As Object, e As EventArgs)

        'ヘッダ情報設定
        set_headerInfo()
        '遷移時年月度
        Using MG010_frm As New MG010
            Hide()
            MG010_frm.KaishaCode = KAICODE_HOJINNAME.SelectedValue.ToString
            ' `KaishaCode` and `HojinNo` both take the company combo's selected value.
            MG010_frm.HojinNo = KAICODE_HOJINNAME.SelectedValue.ToString
            MG010_frm.Year = SYORI_YEAR.SelectedValue.ToString
            MG010_frm.Month = SYORI_MONTH.SelectedValue.ToString
            MG010_frm.Kind = GetMoshideKindCheck()
            ' Only the continuation button sets this flag. The conversion button opens the same
            ' `MG010` form without it.
            MG010_frm.IsContinuation = True
            MG010_frm.ShowDialog()
            'ログオフされた場合
            pgid = "MG003"
            Visible = True
        End Using

    End Sub

    ''' <summary>
    ''' 転用作成ボタン　クリック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Proc_TENYO_BTN_Click(sender As Object, e As EventArgs)

        'ヘッダ情報設定
        set_headerInfo()
        '遷移時年月度
        Using MG010_frm As New MG010
            Hide()
            MG010_frm.KaishaCode = KAICODE_HOJINNAME.SelectedValue.ToString
            MG010_frm.HojinNo = KAICODE_HOJINNAME.SelectedValue.ToString
            MG010_frm.Year = SYORI_YEAR.SelectedValue.ToString
            MG010_frm.Month = SYORI_MONTH.SelectedValue.ToString
            MG010_frm.Kind = GetMoshideKindCheck()
            MG010_frm.ShowDialog()
            'ログオフされた場合
            pgid = "MG003"
            Visible = True
        End Using

    End Sub

    ''' <summary>
    ''' 一時保存・登録済みデータ修正ボタン　クリック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Proc_MODIFY_BTN_Click(sender As Object, e As EventArgs)

        'ヘッダ情報設定
        set_headerInfo()
        '遷移時年月度
        Using MG012_frm As New MG012
            Hide()
            MG012_frm.KaishaCode = KAICODE_HOJINNAME.SelectedValue.ToString
            MG012_frm.Year = SYORI_YEAR.SelectedValue.ToString
            MG012_frm.Month = SYORI_MONTH.SelectedValue.ToString
            MG012_frm.Kind = GetMoshideKindCheck()
            MG012_frm.ShowDialog()
            'ログオフされた場合
            pgid = "MG003"
            Visible = True
        End Using

    End Sub

    ''' <summary>
    ''' 削除　クリック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Proc_DEL_BTN_Click(sender As Object, e As EventArgs)

        'ヘッダ情報設定
        set_headerInfo()
        '遷移時年月度
        Using MG014_frm As New MG014
            Hide()
            MG014_frm.KaishaCode = KAICODE_HOJINNAME.SelectedValue.ToString
            MG014_frm.Year = SYORI_YEAR.SelectedValue.ToString
            MG014_frm.Month = SYORI_MONTH.SelectedValue.ToString
            MG014_frm.Kind = GetMoshideKindCheck()
            MG014_frm.ShowDialog()
            'ログオフされた場合
            pgid = "MG003"
            Visible = True
        End Using

    End Sub

    ''' <summary>
    ''' 年月度分全削除　クリック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Proc_ALL_DEL_BTN_Click(sender As Object, e As EventArgs)

        ' Unlike the other actions, this opens no child screen and sets no header; the business
        ' layer receives the model filled from the current controls.
        SetModel()
        businessMG003.ComboCheck_Del(modelMG003)

    End Sub

    ''' <summary>
    ''' 申出書出力　クリック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Proc_PRINT_BTN_Click(sender As Object, e As EventArgs)

        'ヘッダ情報設定
        set_headerInfo()
        '遷移時年月度
        Using MG019_frm As New MG019
            Hide()
            MG019_frm.KaishaCode = KAICODE_HOJINNAME.SelectedValue.ToString
            MG019_frm.Year = SYORI_YEAR.SelectedValue.ToString
            MG019_frm.Month = SYORI_MONTH.SelectedValue.ToString
            MG019_frm.Kind = GetMoshideKindCheck()
            MG019_frm.ShowDialog()
            'ログオフされた場合
            pgid = "MG003"
            Visible = True
        End Using

    End Sub

    ''' <summary>
    ''' 統括責任者提出用申出書データ出力
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Proc_MOU_DATA_OUT_BTN_Click(sender As Object, e As EventArgs)

        'ヘッダ情報設定
        set_headerInfo()
        '遷移時年月度
        Using MG016_frm As New MG016
            Hide()
            ' This screen receives the company value only as `HojinNo`, not as `KaishaCode`.
            MG016_frm.HojinNo = KAICODE_HOJINNAME.SelectedValue.ToString
            MG016_frm.Year = SYORI_YEAR.SelectedValue.ToString
            MG016_frm.Month = SYORI_MONTH.SelectedValue.ToString
            MG016_frm.Kind = GetMoshideKindCheck()
            MG016_frm.ShowDialog()
            'ログオフされた場合
            pgid = "MG003"
            Visible = True
        End Using

    End Sub

    ''' <summary>
    ''' 各連絡担当者作成申出書データ取込
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Proc_TANTOMOU_INPUT_BTN_Click(sender As Object, e As EventArgs)

        'ヘッダ情報設定
        set_headerInfo()
        '遷移時年月度
        Using MG017_frm As New MG017
            Hide()
            MG017_frm.KaishaCode = KAICODE_HOJINNAME.SelectedValue.ToString
            MG017_frm.Year = SYORI_YEAR.SelectedValue.ToString
            MG017_frm.Month = SYORI_MONTH.SelectedValue.ToString
            ' No application kind is passed to this import screen; the company value goes in as
            ' both `KaishaCode` and `HojinNum`.
            MG017_frm.HojinNum = KAICODE_HOJINNAME.SelectedValue.ToString
            MG017_frm.ShowDialog()
            'ログオフされた場合
            pgid = "MG003"
            Visible = True
        End Using

    End Sub

    ''' <summary>
    ''' e-Gov申請用データ出力
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Proc_E_GOV_BTN_Click(sender As Object, e As EventArgs)

        'ヘッダ情報設定
        set_headerInfo()
        '遷移時年月度
        Using MG018_frm As New MG018
            Hide()
            MG018_frm.KaishaCode = KAICODE_HOJINNAME.SelectedValue.ToString
            MG018_frm.Year = SYORI_YEAR.SelectedValue.ToString
            MG018_frm.Month = SYORI_MONTH.SelectedValue.ToString
            MG018_frm.Kind = GetMoshideKindCheck()
            MG018_frm.HojinNum = KAICODE_HOJINNAME.SelectedValue.ToString
            MG018_frm.ShowDialog()
            'ログオフされた場合
            pgid = "MG003"
            Visible = True
        End Using

    End Sub

    ''' <summary>
    ''' 受理状況表示ボタン　クリック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Proc_JYURIJYOKYO_BTN_Click(sender As Object, e As EventArgs)

        'ヘッダ情報設定
        set_headerInfo()
        '遷移時年月度
        Using MG015_frm As New MG015
            Hide()
            MG015_frm.KaishaCode = KAICODE_HOJINNAME.SelectedValue.ToString
            MG015_frm.Year = SYORI_YEAR.SelectedValue.ToString
            MG015_frm.Month = SYORI_MONTH.SelectedValue.ToString
            MG015_frm.Kind = GetMoshideKindCheck()
            MG015_frm.HojinNum = KAICODE_HOJINNAME.SelectedValue.ToString
            MG015_frm.ShowDialog()
            'ログオフされた場合
            pgid = "MG003"
            Visible = True
        End Using

    End Sub

    ''' <summary>
    ''' ログアウトボタン　クリック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Proc_LOGOUTBTN_Click(sender As Object, e As EventArgs)

        ' The current selections are copied into the model before `UpdLogOnInfo` uses it, and then
        ' this form is closed.
        SetModel()
        businessMG003.UpdLogOnInfo(modelMG003)

        Me.Close()
    End Sub

    ''' <summary>
    ''' 処理年月度コンボボックス "Changed" イベント
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Proc_KAICODE_HOJINNAME_SelectedIndexChanged(sender As Object, e As EventArgs)
        ' All three combo handlers pass the `Initialize` field, so changes made during load are
        ' ignored here.
        btn_disable(Initialize)
    End Sub

    Private Sub Proc_SYORI_YEAR_SelectedIndexChanged(sender As Object, e As EventArgs)
        btn_disable(Initialize)
    End Sub

    Private Sub Proc_SYORI_MONTH_SelectedIndexChanged(sender As Object, e As EventArgs)
        btn_disable(Initialize)
    End Sub

    ''' <summary>
    ''' ボタン使用制御
    ''' </summary>
    ''' <param name="Initialize">初期処理かどうか</param>
    ''' <remarks></remarks>
    Private Sub btn_disable(Initialize As Boolean)

        '初期処理で実行しない
        If Initialize.Equals(False) Then

            'ボタンを有効にする
            Dim is_enable As Boolean = True

            ' A combo with no selected item, such as an empty company list, yields `Nothing` here,
            ' which alone disables the buttons.
            Dim chk_kaicode As Boolean = IsNothing(KAICODE_HOJINNAME.SelectedValue)
            Dim chk_year As Boolean = IsNothing(SYORI_YEAR.SelectedValue)
            Dim chk_month As Boolean = IsNothing(SYORI_MONTH.SelectedValue)

            If chk_kaicode Or chk_year Or chk_month Then
                is_enable = False
            Else
                ' The `ToString` calls are reached only when all three values are non-`Nothing`;
                ' VB `Or` evaluates all three anyway. For example, a company `"001"` with year
                ' `""` gives `is_enable = False`.
                If String.IsNullOrEmpty(KAICODE_HOJINNAME.SelectedValue.ToString) Or
                String.IsNullOrEmpty(SYORI_YEAR.SelectedValue.ToString) Or
                String.IsNullOrEmpty(SYORI_MONTH.SelectedValue.ToString) Then

                    is_enable = False
                End If
            End If

            ' The same result applies to all eleven action buttons; the settings and logout
            ' buttons are never disabled here.
            SHINKI_BTN.Enabled = is_enable
            KEIZOKU_BTN.Enabled = is_enable
            TENYO_BTN.Enabled = is_enable
            MODIFY_BTN.Enabled = is_enable
            DEL_BTN.Enabled = is_enable
            ALL_DEL_BTN.Enabled = is_enable
            PRINT_BTN.Enabled = is_enable
            MOU_DATA_OUT_BTN.Enabled = is_enable
            TANTOMOU_INPUT_BTN.Enabled = is_enable
            E_GOV_BTN.Enabled = is_enable
            JYURIJYOKYO_BTN.Enabled = is_enable

        End If

    End Sub

    ''' <summary>
    ''' モデルにコントロール値を設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetModel()

        ' Each `Nothing` selection becomes an empty string, so the business layer always receives
        ' strings.
        With modelMG003

            If IsNothing(SYORI_YEAR.SelectedValue) Then
                .SyoriYear = ""
            Else
                .SyoriYear = SYORI_YEAR.SelectedValue.ToString
            End If

            If IsNothing(SYORI_MONTH.SelectedValue) Then
                .SyoriMonth = ""
            Else
                .SyoriMonth = SYORI_MONTH.SelectedValue.ToString
            End If

            If IsNothing(KAICODE_HOJINNAME.SelectedValue) Then
                .KaiCode = ""
            Else
                .KaiCode = KAICODE_HOJINNAME.SelectedValue.ToString
            End If

            ' The first option takes precedence if both are checked. If neither is checked, the
            ' kind is left empty, unlike `GetMoshideKindCheck`, which falls back to the first
            ' kind.
            If MOSHIDEKIND_BTN_SYORYO.Checked Then
                .MoshideKind = Constants.KBN_11_SYORYO
            ElseIf MOSHIDEKIND_BTN_TEISEISAN.Checked Then
                .MoshideKind = Constants.KBN_11_TEISEISAN
            Else
                .MoshideKind = ""
            End If

        End With

    End Sub

    ''' <summary>
    ''' ヘッダ情報設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub set_headerInfo()

        ' Records this screen's id in the shared header before the company and year/month are
        ' stored there for the next screen.
        Common.OfferHeaderModule.setGamen("MG003")
        Dim mKaiCode As String
        Dim myear As String
        Dim mmonth As String

        If IsNothing(KAICODE_HOJINNAME.SelectedValue) Then
            mKaiCode = ""
        Else
            mKaiCode = KAICODE_HOJINNAME.SelectedValue.ToString
        End If

        If IsNothing(SYORI_YEAR.SelectedValue) Then
            myear = ""
        Else
            myear = SYORI_YEAR.SelectedValue.ToString
        End If

        If IsNothing(SYORI_MONTH.SelectedValue) Then
            mmonth = ""
        Else
            mmonth = SYORI_MONTH.SelectedValue.ToString
        End If

        ' Passes both the selected value and the combo's displayed text, so the header gets the
        ' code and the name shown to the user.
        Common.OfferHeaderModule.SetMoshidesha(mKaiCode, KAICODE_HOJINNAME.Text)
        Common.OfferHeaderModule.SetNengetsu(myear, mmonth)

    End Sub

    ''' <summary>
    ''' 申出種別を戻す
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetMoshideKindCheck() As String

        ' A checked first option wins over the second. When neither is checked, `KBN_11_SYORYO` is
        ' returned as well, so the child screens always receive a non-empty kind.
        If MOSHIDEKIND_BTN_SYORYO.Checked Then
            Return Constants.KBN_11_SYORYO
        ElseIf MOSHIDEKIND_BTN_TEISEISAN.Checked Then
            Return Constants.KBN_11_TEISEISAN
        Else
            Return Constants.KBN_11_SYORYO
        End If

    End Function

End Class
