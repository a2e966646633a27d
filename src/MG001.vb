' Runs the start screen, which handles login, staff-info change and first-time import of setup
' data. Every event handler passes its matching Proc_ method, sender, e and its own name to the
' inherited DoProc. Load resets the shared AppStorage values, and CheckSetting then shows either
' the import button or the staff-info button, depending on whether setup data already exists.
' Login and staff-info change both run Validation and DoLogin before opening MG003 or MG002
' modally, then set AppStorage.pgid back to "MG001". Import unzips a chosen file into a TMP
' folder, reads and checks six CSV files, saves them in one call, and then deletes TMP.
Imports System.Text
Imports System.IO.Compression
Imports System.Reflection
Imports Common
Imports System.IO

Public Class MG001
    Inherits Common.OfferBaseForm

    Private businessMG001 As MG001Business = New MG001Business
    Private utils As Utils = New Utils

    ''' <summary>
    ''' 画面ロード
    ''' </summary>
    Private Sub MG001_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The real work sits in the Proc_ methods, and these handlers only route to them through
        ' DoProc.
        DoProc(AddressOf Proc_MG001_Load, sender, e, MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' クリック時_ログイン
    ''' </summary>
    Private Sub LOGIN_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LOGIN_BTN.Click
        DoProc(AddressOf Proc_LOGIN_BTN_Click, sender, e, MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' クリック時_初期設定ファイル取込
    ''' </summary>
    Private Sub IMPORT_SETTING_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles IMPORT_SETTING_BTN.Click
        DoProc(AddressOf Proc_IMPORT_SETTING_BTN_Click, sender, e, MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' クリック時_担当者情報変更
    ''' </summary>
    Private Sub TAN_INFO_MODIFY_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAN_INFO_MODIFY_BTN.Click
        DoProc(AddressOf Proc_TAN_INFO_MODIFY_BTN_Click, sender, e, MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' クリック時_終了
    ''' </summary>
    Private Sub CLOSE_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CLOSE_BTN.Click
        DoProc(AddressOf Proc_CLOSE_BTN_Click, sender, e, MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' 画面ロード処理
    ''' </summary>
    Private Sub Proc_MG001_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Clears the logged-in staff code and marks this screen as current before the other setup
        ' calls.
        AppStorage.tantocode = String.Empty
        AppStorage.pgid = "MG001"
        AppStorage.pcid = utils.GetPcId()
        OfferModule.SetAccessDbPath()
        utils.GetKbnCode()

        ' Runs after the other setup calls, so the buttons shown reflect the state those calls
        ' prepared.
        CheckSetting()
    End Sub

    ''' <summary>
    ''' ログインボタン押下時処理
    ''' </summary>
    Private Sub Proc_LOGIN_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' バリデーションチェック
        Validation()
        ' Validation throws a BusinessException on bad input, so DoLogin only sees a non-blank
        ' code and password. Its result is not used, so the menu opens unless DoLogin throws.
        businessMG001.DoLogin(TANTOCODE.Text.ToString(), PASSWORD.Text.ToString())
        Using frmMG003 As New MG003()
            ' The login screen stays hidden while MG003 is open. ShowDialog blocks until MG003
            ' closes, and then pgid is set back so the shared value names this screen again.
            Me.Hide()
            frmMG003.ShowDialog()
            AppStorage.pgid = "MG001"
            Me.Visible = True
        End Using
        TANTOCODE.Focus()
        ' Clears the password so each new login needs it typed again, while the staff code is
        ' kept.
        PASSWORD.Text = String.Empty
    End Sub


    ''' <summary>
    ''' 初期情報取込ボタン押下処理
    ''' </summary>
    Private Sub Proc_IMPORT_SETTING_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' 登録結果
        Dim countAdded As Integer = 0
        Dim countModified As Integer = 0

        ' テンポラリフォルダ
        Dim tmpDir As String = Application.StartupPath + IO.Path.DirectorySeparatorChar + "TMP"

        ' zipファイル選択ダイアログを表示
        Dim zipFilePath As String = DialogUtils.ShowSelectZipDialog()

        ' キャンセルの場合、終了
        If String.IsNullOrEmpty(zipFilePath) Then
            Exit Sub
        End If

        ' zipファイルの存在を確認
        If Not File.Exists(zipFilePath) Then
            ' A path from the dialog that no longer exists stops the import before anything is
            ' unpacked.
            Throw New BusinessException(utils.GetMessage("MFE010"))
        End If

        ' テンポラリ領域にzipファイルを展開
        utils.ChangeButtonTextBoxEnabled(Me, False)
        ' Controls are disabled before the Try and always re-enabled in the Finally, so a failed
        ' import does not leave the form locked.
        Try
            ' 既存のフォルダがある場合、削除
            Dim directoryPath As String = tmpDir + IO.Path.DirectorySeparatorChar + Path.GetFileNameWithoutExtension(zipFilePath)
            ' Removes a folder left by an earlier run, so entries from this zip do not collide
            ' with old files. For example, C:\data\setup.zip clears TMP\setup.
            If Directory.Exists(directoryPath) Then
                Directory.Delete(directoryPath, True)
            End If

            ' 展開先にフォルダを作成して展開
            ZipFile.ExtractToDirectory(zipFilePath, tmpDir)

            ' Files are always read from an initialData folder at the top of the zip, whatever the
            ' zip file is called.
            Dim initialDataDir As String = tmpDir + IO.Path.DirectorySeparatorChar + "initialData"
            ' テンポラリでファイル読込
            Dim pathBase As String = initialDataDir + Path.DirectorySeparatorChar
            Dim filePath As String = pathBase + "moushidesya.csv"
            ' All six lists are read before any check runs, and every check runs before the single
            ' insert.
            Dim mousideamList As List(Of FM1Model) = businessMG001.getSettingMoushidesya(filePath)
            filePath = pathBase + "tanto.csv"
            Dim tantoList As List(Of FM2Model) = businessMG001.getSettingTanto(filePath)
            filePath = pathBase + "tantomoushide.csv"
            Dim tantoMoushideList As List(Of FM3Model) = businessMG001.getSettingTantomoushide(filePath)
            filePath = pathBase + "moushidedata.csv"
            Dim renrakuList As List(Of ExFM8Model) = businessMG001.getSettingRenraku(filePath)
            filePath = pathBase + "moushide_sosei.csv"
            Dim renrakuSeiList As List(Of FM9Model) = businessMG001.getSettingRenrakuSei(filePath)
            filePath = pathBase + "moushide_yoto.csv"
            Dim renrakuYotoList As List(Of FM10Model) = businessMG001.getSettingRenrakuYoto(filePath)

            ' 取込データがチェック基準に適合していない場合エラー
            businessMG001.CheckSettingMoushidesya("moushidesya.csv", mousideamList)
            businessMG001.CheckSettingTanto("tanto.csv", tantoList)
            businessMG001.CheckSettingTantomoushide("tantomoushide.csv", tantoMoushideList)
            businessMG001.CheckSettingRenraku("moushidedata.csv", renrakuList)
            ' The sosei and yoto checks also receive renrakuList, so their rows are checked
            ' against moushidedata.csv.
            businessMG001.CheckSettingRenrakuSei("moushide_sosei.csv", renrakuSeiList, renrakuList)
            businessMG001.CheckSettingRenrakuYoto("moushide_yoto.csv", renrakuYotoList, renrakuList)

            ' DB処理
            businessMG001.InsDataForSetting(mousideamList, tantoList, tantoMoushideList, renrakuList, renrakuSeiList,
                                            renrakuYotoList, countAdded, countModified)

        Finally
            utils.ChangeButtonTextBoxEnabled(Me, True)
            ' ディレクトリ・ファイルを削除する
            If Directory.Exists(tmpDir) Then
                ' Deletes the whole TMP folder, including any other content, whether the import
                ' succeeded or failed.
                Directory.Delete(tmpDir, True)
            End If
        End Try

        ' Only reached when nothing threw, because an exception passes through the Finally and out
        ' of the method.
        utils.ShowPopupInfoMessage(utils.GetMessage("MFI004", "初期設定情報ファイル"))

        ' Re-checks setup state, so a successful import swaps the import button for the staff-info
        ' button.
        CheckSetting()

        TANTOCODE.Focus()

    End Sub

    ''' <summary>
    ''' 担当者情報変更ボタン押下時処理_
    ''' </summary>
    Private Sub Proc_TAN_INFO_MODIFY_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' バリデーションチェック
        Validation()
        businessMG001.DoLogin(TANTOCODE.Text.ToString(), PASSWORD.Text.ToString())
        Using frmMG002 As New MG002()
            ' Passes the staff code typed on this screen, which DoLogin has just accepted.
            frmMG002.TantoCd = TANTOCODE.Text
            frmMG002.ShowDialog()
            AppStorage.pgid = "MG001"
        End Using
        TANTOCODE.Focus()
    End Sub

    ''' <summary>
    ''' 終了ボタン押下時処理
    ''' </summary>
    Private Sub Proc_CLOSE_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Closing this start screen ends the session for the user.
        Me.Close()
    End Sub

    ''' <summary>
    ''' 初回セットアップ済かをチェックする
    ''' </summary>
    Private Sub CheckSetting()
        ' Exactly one of the two buttons is visible at any time.
        If businessMG001.HasImportedSetting() Then
            TAN_INFO_MODIFY_BTN.Visible = True
            IMPORT_SETTING_BTN.Visible = False
        Else
            TAN_INFO_MODIFY_BTN.Visible = False
            IMPORT_SETTING_BTN.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' ログインデータのバリデーションチェック
    ''' </summary>
    Private Sub Validation()
        Dim sb As StringBuilder = New StringBuilder
        ' 担当者コード
        utils.CheckRequired(TANTOCODE.Text.ToString(), "担当者コード", sb)
        ' パスワード
        utils.CheckRequired(PASSWORD.Text.ToString(), "パスワード", sb)

        utils.CheckEngString(TANTOCODE.Text.ToString(), "担当者コード", sb)

        ' All three checks append to the same builder, so the user sees every message at once.
        ' Trim means text made only of whitespace does not count as an error.
        If Not String.IsNullOrEmpty(sb.ToString.Trim) Then
            Throw New BusinessException(sb.ToString)
        End If
    End Sub

End Class
