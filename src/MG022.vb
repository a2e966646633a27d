' Shows a registered offer form (申出書) read-only, for viewing only. The caller sets four shared
' parameters through the write-only properties before showing the form. On load they are copied
' into the model, the business layer fills the model, SetGamen copies its values into the controls
' and SetControl disables editing. Each event handler only hands its Proc_ routine to the base
' class's DoProc. The attachment link saves the model's PDF bytes to a file the user picks, and
' the structure image can be opened enlarged in MG009.
Imports Common
Imports System.IO
Imports System.Windows.Forms
Imports OfferSystem.MG022Model
Public Class MG022
    Inherits OfferBaseLargeForm

    ''モデル
    Private modelMG022 As MG022Model = New MG022Model()
    ''' <summary>
    ''' Fills modelMG022 through GetMoshidesyo on load; the screen, the enlarged view and the
    ''' attachment save all read from that same model afterwards.
    ''' </summary>
    Private businessMG022 As MG022Business = New MG022Business()
    ''共通ユーティリティクラス
    Private util As Utils = New Utils()

    ''申出書番号パラメータ
    Private Shared _moshideNoParam As String
    ''処理年パラメータ
    Private Shared _year As String
    ''処理月パラメータ
    Private Shared _month As String
    ''会社コードパラメータ
    Private Shared _kaishaCode As String

    ''' <summary>
    ''' 申出書番号を設定する。
    ''' </summary>
    ''' <value>申出書番号</value>
    Public WriteOnly Property MoshideNoParam As String
        Set(ByVal value As String)
            ' The backing fields are Shared, so a value set here is seen by every MG022 instance
            ' and stays until it is set again; set all four before the form loads.
            _moshideNoParam = value
        End Set
    End Property

    ''' <summary>
    ''' 処理年を設定する。
    ''' </summary>
    ''' <value>処理年</value>
    Public WriteOnly Property Year As String
        Set(ByVal value As String)
            _year = value
        End Set
    End Property

    ''' <summary>
    ''' 処理月を設定する。
    ''' </summary>
    ''' <value>処理月</value>
    Public WriteOnly Property Month As String
        Set(ByVal value As String)
            _month = value
        End Set
    End Property

    ''' <summary>
    ''' 会社コードを設定する。
    ''' </summary>
    ''' <value>会社コード</value>
    Public WriteOnly Property KaishaCode As String
        Set(ByVal value As String)
            _kaishaCode = value
        End Set
    End Property

    ''' <summary>
    ''' フォームロードイベント
    ''' </summary>
    ''' <param name="sender">イベント発生有無</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub MG022_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every event handler follows this pattern: the real work is in the Proc_ method, and the
        ' name passed to DoProc is the handler's own name (here MG022_Load), not the Proc_ name.
        Dim proc As OfferBaseForm.ProcDelegate = AddressOf Proc_MG022_Load
        Me.DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' プレビューボタンイベント
    ''' </summary>
    ''' <param name="sender">イベント発生有無</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub PREVIEW_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
                                                                PREVIEW_BTN.Click
        Dim proc As OfferBaseForm.ProcDelegate = AddressOf Proc_PREVIEW_BTN_Click
        Me.DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' 画面全体で表示ボタンイベント
    ''' </summary>
    ''' <param name="sender">イベント発生有無</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub ALL_VIEW_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
                                                                ALL_VIEW_BTN.Click
        Dim proc As OfferBaseForm.ProcDelegate = AddressOf Proc_ALL_VIEW_BTN_Click
        Me.DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' 添付ファイルリンクイベント
    ''' </summary>
    ''' <param name="sender">イベント発生有無</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub URAGAKI_FILE_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
       URAGAKI_FILE.LinkClicked
        Dim proc As OfferBaseForm.ProcDelegate = AddressOf Proc_URAGAKI_FILE_LinkClicked
        Me.DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' 戻るボタンイベント
    ''' </summary>
    ''' <param name="sender">イベント発生有無</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub RTN_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
                                                                RTN_BTN.Click
        Dim proc As OfferBaseForm.ProcDelegate = AddressOf Proc_RTN_BTN_Click
        Me.DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' 申出書登録データの読込
    ''' </summary>
    ''' <param name="sender">イベント発生有無</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub Proc_MG022_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '画面IDを設定
        AppStorage.pgid = "MG011"

        ' Copies the shared parameters into the model as the lookup keys; any that were never set
        ' are Nothing, or still hold the values from an earlier instance.
        modelMG022.MoshideNo = _moshideNoParam
        modelMG022.SyoriYear = _year
        modelMG022.SyoriMonth = _month
        modelMG022.KaiCode = _kaishaCode

        '申出書登録情報取得
        If False = businessMG022.GetMoshidesyo(modelMG022) Then
            ' If the data cannot be read, a warning is shown and the form closes; the Return stops
            ' SetGamen from running on an unfilled model.
            util.ShowPopupWarnigMessage(util.GetMessage("MGE024"), _
                                    System.Reflection.MethodBase.GetCurrentMethod().Name)
            Me.Close()
            Return
        End If
        ' Order matters: SetGamen fills the controls first, then SetControl locks them and enables
        ' the full-view button from the loaded image, and focus goes to the internal number box
        ' last.
        SetGamen()
        SetControl()
        Me.SHANAINO.Select()

    End Sub

    ''' <summary>
    ''' プレビューボタン押下処理
    ''' </summary>
    ''' <param name="sender">イベント発生有無</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub Proc_PREVIEW_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'テキストボックスに保持されている文字列内の特殊文字を制御してプレビューに文字列を返す変換処理
        Utils.ConvertSpecialString(Me.BUTSUNAME, Me.BUTSUNAME_P)
    End Sub

    ''' <summary>
    ''' 画面全体で表示ボタン押下処理
    ''' </summary>
    ''' <param name="sender">イベント発生有無</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub Proc_ALL_VIEW_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The Using disposes MG009 once its modal dialog returns; it receives the image object
        ' from KOZOUSHIKI_PIC directly.
        Using MG009frm As MG009 = New MG009()
            MG009frm.Img = Me.KOZOUSHIKI_PIC.Image
            MG009frm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' 添付ファイルリンクのクリック処理
    ''' </summary>
    ''' <param name="sender">イベント発生有無</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub Proc_URAGAKI_FILE_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The link text (for example "u123.pdf", set in SetGamen) is offered as the default file
        ' name, and the filter is limited to PDF; an empty result means the dialog was cancelled
        ' and nothing is written.
        Dim strFilePath As String
        'ファイル保存ダイアログ呼び出し

        strFilePath = DialogUtils.ShowSaveFileDialog(Me.URAGAKI_FILE.Text, "PDF|*.pdf")

        '対象ファイルに書き込む
        If (Not String.IsNullOrEmpty(strFilePath)) Then

            Try
                ' FileMode.Create overwrites an existing file of the same name.
                Using fs As FileStream = New FileStream _
                            (strFilePath, FileMode.Create, FileAccess.ReadWrite, FileShare.ReadWrite)

                    ' Writes the whole attachment byte array held in the model in one call.
                    fs.Write(Me.modelMG022.UragakiFile, 0, Me.modelMG022.UragakiFile.Length)

                    util.ShowPopupInfoMessage(util.GetMessage("MGI001"))

                End Using
            Catch ex As Exception
                ' Any failure while opening or writing the file is replaced by a BusinessException
                ' carrying message MGE009, so the original exception is not passed on.
                Throw New BusinessException(util.GetMessage("MGE009"))
            End Try
        End If

    End Sub

    ''' <summary>
    ''' 戻るボタン押下処理
    ''' </summary>
    ''' <param name="sender">イベント発生有無</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub Proc_RTN_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' 画面に取得値をセットする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetGamen()
        MOSHIDENO.Text = Me.modelMG022.MoshideNo  '申出書番号
        SHANAINO.Text = Me.modelMG022.ShanaiNo    '社内番号
        MOU_STATUS.Text = Me.modelMG022.MouStatus '申出状況

        '申出方法
        If (Me.modelMG022.Mohouhou.Equals(Constants.KBN_02_MANUFACTURE)) Then
            ' Exactly one of the three offer-method radio buttons is checked when the value
            ' matches a constant; any other value leaves all three as the designer set them.
            Me.RDB_MOU_SEIZOU.Checked = True
        ElseIf (Me.modelMG022.Mohouhou.Equals(Constants.KBN_02_IMPORT)) Then
            Me.RDB_MOU_YUNYU.Checked = True
        ElseIf (Me.modelMG022.Mohouhou.Equals(Constants.KBN_02_BOTH)) Then
            Me.RDB_MOU_SEIYU.Checked = True
        End If

        BUSHO.Text = Me.modelMG022.Busho          '部署
        SHIMEI.Text = Me.modelMG022.Shimei        '氏名
        MAIL.Text = Me.modelMG022.Mail            '電子メールアドレス
        TEL.Text = Me.modelMG022.Tel              '電話番号
        FAXNO.Text = Me.modelMG022.FaxNo          'FAX番号
        SHANAINAME.Text = Me.modelMG022.ShanaiName '社内登録名称
        HOJINNAME.Text = Me.modelMG022.HojinName   '(法人の)名称
        JIGNAME.Text = Me.modelMG022.JigName      '（事業場の）名称
        JIGADDRESS.Text = Me.modelMG022.JigAddress  '所在地
        'テキストボックスに保持されている文字列内の特殊文字を制御してプレビューに文字列を返す変換処理
        BUTSUNAME.Text = util.UnEscapeString(Me.modelMG022.ButsuName)   '新規化学物質の名称
        ' The stored name is unescaped into BUTSUNAME, then turned into the preview text in
        ' BUTSUNAME_P, the same conversion the preview button runs.
        Utils.ConvertSpecialString(Me.BUTSUNAME, Me.BUTSUNAME_P)
        '構造式ファイル

        KOZOUSHIKI_PIC.Image = Me.modelMG022.Kozoshiki

        ' Only the name, properties and composition fields are unescaped; the other text fields
        ' are shown as stored.
        SEIJYO.Text = util.UnEscapeString(Me.modelMG022.Seijyo) '新規化学物質の物理化学的性状
        SOSEI.Text = util.UnEscapeString(Me.modelMG022.Sosei)   '新規化学物質の成分組成
        MOSRYO.Text = Me.modelMG022.Mosryo        '新規化学物質の申出数量(Kg）
        NENDO.Text = Me.modelMG022.Nendo          '年度
        YOTO.Text = Me.modelMG022.Yoto            '新規化学物質の用途
        LOCNAME.Text = Me.modelMG022.LocName      '新規化学物質を輸入する国・地域名

        '構造コード・用途コードを設定
        KOZOSHIKI.KozoCode1 = Me.modelMG022.KozoCode1
        ' All 24 structure codes are copied one by one into the matching properties of the
        ' KOZOSHIKI control.
        KOZOSHIKI.KozoCode2 = Me.modelMG022.KozoCode2
        KOZOSHIKI.KozoCode3 = Me.modelMG022.KozoCode3
        KOZOSHIKI.KozoCode4 = Me.modelMG022.KozoCode4
        KOZOSHIKI.KozoCode5 = Me.modelMG022.KozoCode5
        KOZOSHIKI.KozoCode6 = Me.modelMG022.KozoCode6
        KOZOSHIKI.KozoCode7 = Me.modelMG022.KozoCode7
        KOZOSHIKI.KozoCode8 = Me.modelMG022.KozoCode8
        KOZOSHIKI.KozoCode9 = Me.modelMG022.KozoCode9
        KOZOSHIKI.KozoCode10 = Me.modelMG022.KozoCode10
        KOZOSHIKI.KozoCode11 = Me.modelMG022.KozoCode11
        KOZOSHIKI.KozoCode12 = Me.modelMG022.KozoCode12
        KOZOSHIKI.KozoCode13 = Me.modelMG022.KozoCode13
        KOZOSHIKI.KozoCode14 = Me.modelMG022.KozoCode14
        KOZOSHIKI.KozoCode15 = Me.modelMG022.KozoCode15
        KOZOSHIKI.KozoCode16 = Me.modelMG022.KozoCode16
        KOZOSHIKI.KozoCode17 = Me.modelMG022.KozoCode17
        KOZOSHIKI.KozoCode18 = Me.modelMG022.KozoCode18
        KOZOSHIKI.KozoCode19 = Me.modelMG022.KozoCode19
        KOZOSHIKI.KozoCode20 = Me.modelMG022.KozoCode20
        KOZOSHIKI.KozoCode21 = Me.modelMG022.KozoCode21
        KOZOSHIKI.KozoCode22 = Me.modelMG022.KozoCode22
        KOZOSHIKI.KozoCode23 = Me.modelMG022.KozoCode23
        KOZOSHIKI.KozoCode24 = Me.modelMG022.KozoCode24

        ' YotoCode1 is shown as a sign: "1" becomes "+", "0" becomes "-", and any other value,
        ' including Nothing, becomes an empty string. YotoCode2 and YotoCode3 are passed as they
        ' are.
        KOZOSHIKI.YotoCode1 = If("1".Equals(Me.modelMG022.YotoCode1), "+", If("0".Equals(Me.modelMG022.YotoCode1), "-", String.Empty))
        KOZOSHIKI.YotoCode2 = Me.modelMG022.YotoCode2
        KOZOSHIKI.YotoCode3 = Me.modelMG022.YotoCode3

        ' The link text is set only when attachment bytes exist; with offer number 123 it reads
        ' "u123.pdf".
        If (Not Me.modelMG022.UragakiFile Is Nothing) Then

            '添付ファイル
            Me.URAGAKI_FILE.Text = "u" + Me.modelMG022.MoshideNo + ".pdf"
        End If

        Me.SANKO.Text = Me.modelMG022.Sanko   '参考事項

        '前年度に確認を受けようとする物質と同じものを確認を受けたか否か
        If (Me.modelMG022.ZenKajisseki.Equals(Constants.KBN_04_YES)) Then
            ' The checkbox is only ever set to True here; when the value is not the YES constant
            ' it stays in its designer state.
            Me.ZEN_KAJISSEKI.Checked = True
        End If

        '前年度の申出方法
        If (Me.modelMG022.ZenMohouhou.Equals(Constants.KBN_02_MANUFACTURE)) Then
            ' Uses the same value-to-radio-button mapping as the current offer method, applied to
            ' the previous year's method.
            Me.RDB_ZEN_MOU_SEIZOU.Checked = True
        ElseIf (Me.modelMG022.ZenMohouhou.Equals(Constants.KBN_02_IMPORT)) Then
            Me.RDB_ZEN_MOU_YUNYU.Checked = True
        ElseIf (Me.modelMG022.ZenMohouhou.Equals(Constants.KBN_02_BOTH)) Then
            Me.RDB_ZEN_MOU_SEIYU.Checked = True
        End If

        ' The previous year's receipt number and quantities are shown as plain text, with no
        ' formatting.
        Me.ZEN_UKENO.Text = Me.modelMG022.ZenUkeNo        '前年度の受付番号
        Me.ZEN_KAKUNIN.Text = Me.modelMG022.ZenKakunin    '前年度に確認を受けた数量
        Me.ZEN_JISSEKI.Text = Me.modelMG022.ZenJisseki    '前年度の製造・輸入実績数量

    End Sub

    ''' <summary>
    ''' コントロールの状態を設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetControl()

        '申出方法
        Me.RDB_MOU_SEIYU.Enabled = False
        ' The radio buttons, checkbox and formatting buttons are disabled rather than hidden, so
        ' the loaded values stay visible but cannot be changed.
        Me.RDB_MOU_SEIZOU.Enabled = False
        Me.RDB_MOU_YUNYU.Enabled = False

        '前年度の申出方法
        Me.RDB_ZEN_MOU_SEIYU.Enabled = False
        Me.RDB_ZEN_MOU_SEIZOU.Enabled = False
        Me.RDB_ZEN_MOU_YUNYU.Enabled = False

        '過去の確認内容
        Me.ZEN_KAJISSEKI.Enabled = False

        '書式ボタン
        Me.UETSUKI_BTN.Enabled = False
        Me.SHITATSHUKI_BTN.Enabled = False
        Me.ROMAN_BTN.Enabled = False
        Me.ITALIC_BTN.Enabled = False

        '構造式
        Me.KOZOSHIKI.AllReadOnly = True
        ' Besides making every code read-only, the structure control is taken out of the tab
        ' order.
        KOZOSHIKI.TabStop = False

        '構造式がある時
        If (Not Me.modelMG022.Kozoshiki Is Nothing) Then

            ' The full-view button is enabled only when an image was loaded; otherwise it keeps
            ' the state set in the designer.
            Me.ALL_VIEW_BTN.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Scrolls Panel1 when the mouse wheel turns anywhere over the form.
    ''' </summary>
    Private Sub MG008_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        ' Wheel steps smaller than 60 are ignored.
        If Math.Abs(e.Delta) < 60 Then Return

        With Me.Panel1
            Dim scroll As VScrollProperties = .VerticalScroll

            ' The highest value the scroll position can reach is 1 + Maximum - LargeChange; for
            ' example, Maximum 500 and LargeChange 101 give 400.
            Dim Max As Integer = 1 + scroll.Maximum - scroll.LargeChange
            ' One SmallChange is scrolled for every 60 units of delta, with the sign flipped so
            ' wheel-up moves the view up. With delta 120 and SmallChange 10, val is -20.
            Dim val As Integer = CInt(-(e.Delta / 60 * scroll.SmallChange))
            ' Clamps the new position to Minimum..Max; for example, Value 5 plus -20 gives -15,
            ' which is clamped up to 0.
            Dim i As Integer = Math.Min(Math.Max(scroll.Value + val, scroll.Minimum), Max)

            ' AutoScrollPosition is set with a positive y, and the panel scrolls there.
            .AutoScrollPosition = New System.Drawing.Point(0, i)

        End With

    End Sub
End Class
