' Windows form that collects an output folder and a checkbox flag, then passes them to a business
' object that writes the initial-settings data. Each button handler wraps its real work in a
' delegate and hands it to DoProc together with the handler's own name. The model and business
' objects are fields kept for the form's lifetime, so the execute handler resets the output
' counters before every run. Validation errors are raised as BusinessException and rethrown after
' cleanup, so the completion message appears only on success.
Imports Common
Imports System.Text
Imports System.IO
Imports System.Reflection

Public Class MG007
    Private modelMG007 As New MG007Model
    Private businessMG007 As New MG007Business
    Private util As New Utils

#Region "イベント"

    ''' <summary>
    ''' 参照ボタンクリック時の処理を呼び出します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SANSYO_BTN_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles SANSYO_BTN.Click
        Dim method As ProcDelegate = AddressOf Proc_SANSYO_BTN_Click
        DoProc(method, sender, e, MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' 実行ボタンクリック時の処理を呼び出します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DO_BTN_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles DO_BTN.Click
        Dim method As ProcDelegate = AddressOf Proc_DO_BTN_Click
        DoProc(method, sender, e, MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' 戻るボタンクリック時の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RTN_BTN_Click(sender As System.Object, e As System.EventArgs) _
        Handles RTN_BTN.Click
        Dim method As ProcDelegate = AddressOf Proc_RTN_BTN_Click
        DoProc(method, sender, e, MethodBase.GetCurrentMethod.Name)
    End Sub

#End Region

#Region "処理(XXXボタンクリック時)"

    ''' <summary>
    ''' 参照ボタンがクリックされた場合の処理です。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_SANSYO_BTN_Click(ByVal sender As Object, ByVal e As EventArgs)

        Dim folderDialog As New FolderBrowserDialog
        'ダイアログを表示
        folderDialog.SelectedPath = Constants.DIALOG_INITIAL_DIRECTORY_PATH
        ' Only an OK result updates the text box; cancelling keeps whatever path was there before.
        If (folderDialog.ShowDialog() = DialogResult.OK) Then
            FOLDER.Text = folderDialog.SelectedPath
        End If
        folderDialog.Dispose()

    End Sub

    ''' <summary>
    ''' 実行ボタンが押された場合の処理です。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_DO_BTN_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The main form stays disabled while the processing form is shown, blocking repeat clicks
        ' until the Finally block re-enables it.
        Me.Enabled = False
        Dim processingForm As New Common.ProcessForm()
        processingForm.Show()
        processingForm.Refresh()

        Try
            modelMG007.Folder = FOLDER.Text
            modelMG007.ChbMouData = CHB_MOU_DATA.Checked
            ' The counters are reset on every run because the model object is reused across
            ' clicks.
            modelMG007.OutputCount = 0
            modelMG007.OutputFileCount = 0

            '必須チェック
            ValidateCheck()

            '実行
            businessMG007.OutputInitialData(modelMG007)

        Catch ex As Exception
            ' The exception is rethrown unchanged. Finally still closes the processing form first,
            ' and the completion message below is skipped.
            Throw
        Finally
            processingForm.Close()
            Me.Enabled = True
        End Try
        '完了メッセージ
        util.ShowPopupInfoMessage(util.GetMessage("MFI003", "初期設定情報ファイル"))
    End Sub

    ''' <summary>
    ''' 戻るボタンクリック時の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Proc_RTN_BTN_Click(sender As System.Object, e As System.EventArgs)
        Me.Close()
    End Sub
#End Region

#Region "メソッド"

    ''' <summary>
    ''' 必須チェック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ValidateCheck()

        Dim sb As New StringBuilder

        '指定先フォルダ
        util.CheckRequired(FOLDER.Text, "指定先フォルダ", sb)

        '指定した「指定先フォルダ」が存在しない
        If String.IsNullOrEmpty(FOLDER.Text) = False And Directory.Exists(FOLDER.Text) = False Then
            sb.AppendLine(util.GetMessage("MGE021"))
        End If

        ' All messages are collected first and then thrown together, so both checks can be
        ' reported in one exception.
        If Not String.IsNullOrEmpty(sb.ToString().Trim) Then
            Throw New BusinessException(sb.ToString)
        End If

    End Sub
#End Region

End Class
