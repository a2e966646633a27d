''' <summary>
''' Shows a person's details, looked up by a code supplied before the form loads, and lets the user
''' edit them and optionally set a new password. On load, the stored values are copied into the text
''' boxes. The modify button then validates the input, copies the boxes back into the model, asks
''' for confirmation, and saves through one of two update calls, chosen by whether either password
''' box holds text. Each event handler runs through the base form's DoProc, and validation problems
''' are thrown together as one BusinessException. Because the code sits in a Shared field, it must
''' be set before load and is shared by every instance of this form.
''' </summary>
Public Class MG002
    Inherits Common.OfferBaseForm

#Region " 宣言 "
    ''' <summary>
    ''' One model instance is filled on load and refilled by SetModel before each update, so the
    ''' update calls always see the latest box values.
    ''' </summary>
    Private modelMG002 As New MG002Model
    Private businessMG002 As New MG002Business
    Private util As New Utils
    ''' <summary>
    ''' Shared, so setting TantoCd on any instance changes the value that every later load reads.
    ''' </summary>
    Private Shared _tantoCd As String

#End Region

#Region " プロパティ "
    Public WriteOnly Property TantoCd As String
        Set(value As String)
            _tantoCd = value
        End Set
    End Property
#End Region

#Region " コントロールイベント "
    Private Sub MG002_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        DoProc(AddressOf Proc_MG002_Load, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub
    Private Sub MODIFIY_BTN_Click(sender As System.Object, e As System.EventArgs) Handles MODIFIY_BTN.Click
        DoProc(AddressOf Proc_MODIFIY_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub
    Private Sub CLOSE_BTN_Click(sender As System.Object, e As System.EventArgs) Handles CLOSE_BTN.Click
        DoProc(AddressOf Proc_CLOSE_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub
#End Region

#Region " 処理 "
    ''' <summary>
    ''' [コントロールイベント]フォームロード時
    ''' </summary>
    ''' <param name="sender">イベント生成元</param>
    ''' <param name="e">イベント発生時の引数</param>
    ''' <remarks></remarks>
    Private Sub Proc_MG002_Load(sender As System.Object, e As System.EventArgs)
        ' This toggles rather than sets the control box, so the result depends on its state before
        ' load.
        Me.ControlBox = Not Me.ControlBox
        'ログ出力用に画面IDをセットする
        AppStorage.pgid = "MG002"

        '初期処理
        modelMG002.TantoCode = _tantoCd
        ' Fills the model from the code. The boxes below are loaded from the model, and both
        ' password boxes always start empty.
        businessMG002.GetTantoReseveInfo(modelMG002)

        TANTOCODE.Text = modelMG002.TantoCode
        BUSHO.Text = modelMG002.Busho
        SHIMEI.Text = modelMG002.Shimei
        TEL.Text = modelMG002.Tel
        MAIL.Text = modelMG002.Mail
        NEWPASSWORD.Text = String.Empty
        PASS_KAKUNIN.Text = String.Empty

    End Sub

    ''' <summary>
    ''' [コントロールイベント] 修正ボタンクリック時
    ''' </summary>
    ''' <param name="sender">イベント生成元</param>
    ''' <param name="e">イベント発生時の引数</param>
    ''' <remarks></remarks>
    Private Sub Proc_MODIFIY_BTN_Click(sender As System.Object, e As System.EventArgs)
        Dim IsSucessful As Boolean = False
        '入力チェックを行う
        ValidateCheck()
        'modelに値をセットする
        SetModel()
        'はいを選択した場合
        If util.ShowPopupInfoMessageYesNo("MGC001") Then
            ' The password path is taken when either box has text; validation has already ensured
            ' the two match. For example, if both boxes are empty, UpdTantoInfo runs.
            If String.IsNullOrEmpty(NEWPASSWORD.Text) And String.IsNullOrEmpty(PASS_KAKUNIN.Text) Then
                'パスワード変更無し
                IsSucessful = businessMG002.UpdTantoInfo(modelMG002)
            Else
                'パスワード変更有り
                IsSucessful = businessMG002.UpdPasswordInfo(modelMG002)
            End If

            'DB更新に成功場合
            If (IsSucessful = True) Then
                util.ShowPopupInfoMessage(util.GetMessage("MGI005"))
                'パスワード欄をクリアする
                NEWPASSWORD.Text = String.Empty
                ' After the boxes are cleared, a second click without retyping takes the
                ' no-password path.
                PASS_KAKUNIN.Text = String.Empty
            Else
                'DB更新に失敗場合
                util.ShowPopupWarnigMessage(util.GetMessage("MGE009"), System.Reflection.MethodBase.GetCurrentMethod.Name)
            End If
        Else
            ' Choosing No leaves the model filled by SetModel but saves nothing.
            Return
        End If

    End Sub

    ''' <summary>
    ''' [コントロールイベント]閉じるボタンクリック時
    ''' </summary>
    ''' <param name="sender">イベント生成元</param>
    ''' <param name="e">イベント発生時の引数</param>
    ''' <remarks></remarks>
    Private Sub Proc_CLOSE_BTN_Click(sender As System.Object, e As System.EventArgs)
        '画面を閉じる
        Me.Close()

        Exit Sub

    End Sub

    ''' <summary>
    ''' 画面par→Modelにセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetModel()
        ' Every box is copied, including the code, so the model mirrors the screen exactly.
        modelMG002.TantoCode = TANTOCODE.Text
        modelMG002.Busho = BUSHO.Text
        modelMG002.Shimei = SHIMEI.Text
        modelMG002.Tel = TEL.Text
        modelMG002.Mail = MAIL.Text
        modelMG002.NewPassword = NEWPASSWORD.Text
        modelMG002.PasswordKakunin = PASS_KAKUNIN.Text
    End Sub

    Private Sub ValidateCheck()
        ' Every check appends to this one builder instead of stopping, so a single exception
        ' reports all problems at once.
        Dim errmessage As New System.Text.StringBuilder
        '部署
        util.CheckRequired(BUSHO.Text, "部署", errmessage)

        '氏名
        util.CheckRequired(SHIMEI.Text, "氏名", errmessage)

        '電話番号
        util.CheckRequired(TEL.Text, "電話番号", errmessage)
        util.CheckTelString(TEL.Text, "電話番号", errmessage)

        '電子ﾒｰﾙｱﾄﾞﾚｽ
        util.CheckMailString(MAIL.Text, "電子ﾒｰﾙｱﾄﾞﾚｽ", errmessage)

        'パスワード
        '両方入力がない場合ならば、不一致でもOK
        If (Not String.IsNullOrEmpty(NEWPASSWORD.Text) Or Not String.IsNullOrEmpty(PASS_KAKUNIN.Text)) AndAlso Not NEWPASSWORD.Text.Equals(PASS_KAKUNIN.Text) Then
            ' This is an error only when at least one box has text and the two differ. For
            ' example, "abc" with "" fails, while "" with "" passes.
            errmessage.AppendLine(util.GetMessage("MGE012"))
        End If
        ' Trimming first means a builder holding only whitespace raises no exception.
        If Not String.IsNullOrEmpty(errmessage.ToString.Trim) Then
            Throw New Common.BusinessException(errmessage.ToString)
        End If
    End Sub

#End Region

End Class
