' Imports zipped CSV archives from a user-chosen folder. Each archive is extracted under a TMP
' folder beside the executable. Its three CSV files are read and checked through MG017Business,
' and the data is inserted only if every check passes. Archives that were imported are then moved
' into a DATA folder. Each button handler routes its work through DoProc, and the run handler
' keeps the buttons disabled and cleans up TMP in a Finally block.
Imports Common
Imports System.IO
Imports System.IO.Compression
Imports System.Text
Imports System.Reflection

Public Class MG017

    Private businessMG017 As MG017Business = New MG017Business()
    Private modelMG017 As MG017Model = New MG017Model
    Private util As New Utils
    ''' <summary>
    ''' Filled with the processed count and the total, e.g. "3 / 10" after the third of ten
    ''' archives.
    ''' </summary>
    Private fileCountTemplate As String = "{0} / {1}"
    ''' <summary>
    ''' Destination for archives that were imported; it is created on demand before the loop starts.
    ''' </summary>
    Private compFolder As String = Application.StartupPath & "\DATA"
    ''' <summary>
    ''' Scratch root where each archive gets a subfolder named after the zip without its extension;
    ''' the whole tree is deleted when a run ends.
    ''' </summary>
    Private expandToDir As String = Application.StartupPath & IO.Path.DirectorySeparatorChar & "TMP"

    ''' <summary>
    ''' 会社一覧コード
    ''' </summary>
    Public WriteOnly Property KaishaCode() As String
        Set(ByVal value As String)
            _kaishacode = value
        End Set
    End Property

    Private _kaishacode As String

    ''' <summary>
    ''' 年度
    ''' </summary>
    Public WriteOnly Property Year() As String
        Set(ByVal value As String)
            _year = value
        End Set
    End Property

    Private _year As String

    ''' <summary>
    ''' 申込期別
    ''' </summary>
    Public WriteOnly Property Month() As String
        Set(ByVal value As String)
            _month = value
        End Set
    End Property

    Private _month As String

    ''' <summary>
    ''' 法人データ
    ''' </summary>
    Public WriteOnly Property HojinNum() As String
        Set(ByVal value As String)
            _hojinnum = value
        End Set
    End Property

    Private _hojinnum As String

    ''' <summary>
    ''' フォーム読み込み時に発生するイベント
    ''' </summary>
    Private Sub MG017_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each event handler passes its Proc_ counterpart, along with its own method name, to
        ' DoProc.
        Me.DoProc(AddressOf Me.Proc_MG017_Load, sender, e, MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' 参照ボタン押下時処理
    ''' </summary>
    Private Sub SANSYO_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SANSYO_BTN.Click
        Me.DoProc(AddressOf Me.Proc_SANSYO_BTN_Click, sender, e, MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' 実行ボタン押下時処理
    ''' </summary>
    Private Sub DO_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DO_BTN.Click
        Me.DoProc(AddressOf Me.Proc_DO_BTN_Click, sender, e, MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' 戻るボタン押下時処理
    ''' </summary>
    Private Sub RTN_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RTN_BTN.Click
        Me.DoProc(AddressOf Me.Proc_RTN_BTN_Click, sender, e, MethodBase.GetCurrentMethod().Name)
    End Sub

    ''' <summary>
    ''' フォーム読み込み時処理
    ''' </summary>
    Private Sub Proc_MG017_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

        AppStorage.pgid = "MG017"

        ' Prefills the folder box with the folder saved by the previous run.
        modelMG017.folder = GetPreInportFolder()
        FOLDER.Text = modelMG017.folder

    End Sub

    ''' <summary>
    ''' 参照ボタン押下時処理
    ''' </summary>
    Private Sub Proc_SANSYO_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The dialog opens at the current folder; an empty result leaves the text unchanged.
        Dim result As String = DialogUtils.ShowSelectFolderDialog(FOLDER.Text)

        If Not String.IsNullOrEmpty(result) Then
            FOLDER.Text = result
        End If

    End Sub

    ''' <summary>
    ''' The archive list from ExistFile drives the loop, and modelMG017.fileCount is used as the
    ''' progress total; an empty list aborts the run with MFE010 before any UI state changes.
    ''' </summary>
    Private Sub Proc_DO_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Throws on an invalid folder, so nothing below runs and no folder is saved.
        ValidateCheck()

        modelMG017.folder = FOLDER.Text
        ' Saved before the archive check, so even a folder without archives is remembered for the
        ' next load.
        SetPreInportFolder(modelMG017.folder)

        Dim fileNames As List(Of String) = businessMG017.ExistFile(modelMG017)
        If fileNames.Count = 0 Then
            Throw New Common.BusinessException(util.GetMessage("MFE010"))
        End If

        Dim insCount As Integer = 0
        Dim importedFileCount As Integer = 0

        ' Disabled for the whole run; the Finally block re-enables them even when an exception
        ' escapes.
        Me.SANSYO_BTN.Enabled = False
        Me.DO_BTN.Enabled = False
        Me.RTN_BTN.Enabled = False

        Try
            Me.FILE_COUNT.Text = String.Format(fileCountTemplate, 0, modelMG017.fileCount.ToString)
            Me.Refresh()
            DO_STATUS_BAR.Value = 0
            DO_STATUS_BAR.Maximum = modelMG017.fileCount
            DO_STATUS.Text = String.Empty

            If Not Directory.Exists(compFolder) Then
                Directory.CreateDirectory(compFolder)
            End If

            Dim afterFiles As New List(Of String)


            For Each fileName As String In fileNames

                Dim errorMsg As New StringBuilder
                Dim startImportedFileCount As Integer = importedFileCount

                Dim tmpDir As String = expandToDir & IO.Path.DirectorySeparatorChar & Path.GetFileNameWithoutExtension(fileName)
                ' ExtractToDirectory fails when a target file already exists, so any leftover
                ' folder for this archive is removed first.
                If Directory.Exists(tmpDir) Then
                    Directory.Delete(tmpDir, True)
                End If

                Dim folderName As String = Path.GetFileNameWithoutExtension(fileName)

                Dim expandDir As String = expandToDir & IO.Path.DirectorySeparatorChar & folderName

                ZipFile.ExtractToDirectory(fileName, expandDir)
                Dim csvName As String = folderName & ".csv"
                Dim yotoSeiCsv As String = folderName & "_moushide_sosei.csv"
                Dim yotoYotoCsv As String = folderName & "_moushide_yoto.csv"
                ' For "ABC.zip" the reads use TMP\ABC\ABC.csv, TMP\ABC\moushide_sosei.csv and
                ' TMP\ABC\moushide_yoto.csv; the name passed alongside differs, e.g.
                ' "ABC_moushide_sosei.csv".
                Dim afterFile As String = expandDir & IO.Path.DirectorySeparatorChar & Path.GetFileNameWithoutExtension(fileName) & ".csv"          '申請書_概要
                ' All three reads append to the same errorMsg, so any single failure is caught by
                ' one length test.
                Dim dataList As List(Of ExFM6Model) = businessMG017.getSettingRenraku(afterFile, csvName, errorMsg)
                Dim afterFileSeikyu As String = expandDir & IO.Path.DirectorySeparatorChar & "moushide_sosei.csv"
                Dim dataListSeikyu As List(Of FM9Model) = businessMG017.getSettingRenrakuSei(afterFileSeikyu, yotoSeiCsv, errorMsg)
                Dim afterFileYoto As String = expandDir & IO.Path.DirectorySeparatorChar & "moushide_yoto.csv"
                Dim dataListYoto As List(Of FM10Model) = businessMG017.getSettingRenrakuYoto(afterFileYoto, yotoYotoCsv, errorMsg)

                ' Read errors skip the checks and the insert for this archive, and the loop moves
                ' on to the next one.
                If errorMsg.Length > 0 Then
                    Me.DO_STATUS.Text += errorMsg.ToString
                Else
                    ' データチェック
                    businessMG017.CheckSettingRenraku(csvName, dataList, errorMsg)
                    ' The sosei and yoto checks also receive the summary rows in dataList to
                    ' validate against.
                    businessMG017.CheckSettingRenrakuSei(yotoSeiCsv, dataListSeikyu, dataList, errorMsg)
                    businessMG017.CheckSettingRenrakuYoto(yotoYotoCsv, dataListYoto, dataList, errorMsg)

                    If (errorMsg.Length > 0) Then
                        Me.DO_STATUS.Text += errorMsg.ToString
                    Else
                        ' ファイル名の担当者コードと、CSVの担当者コードが一致するかチェック
                        If businessMG017.CheckTantoCode(dataList, errorMsg) = False Then
                            Me.DO_STATUS.Text += folderName & "：" & util.GetMessage("MGE034", errorMsg.ToString) & vbCrLf
                        Else
                            ' Reached only after every read and check passes; insCount and
                            ' importedFileCount are handed in and later feed the final message.
                            businessMG017.InsDataForSetting(dataList, dataListSeikyu, dataListYoto, insCount, importedFileCount, errorMsg)
                            If (errorMsg.Length > 0) Then
                                Me.DO_STATUS.Text += errorMsg.ToString
                            End If
                        End If
                    End If

                End If

                ' Advances once for each archive, whether it was rejected or imported.
                Me.DO_STATUS_BAR.Value += 1
                Me.FILE_COUNT.Text = String.Format(fileCountTemplate, Me.DO_STATUS_BAR.Value, modelMG017.fileCount.ToString)

                ' Only archives that were imported and committed, raising importedFileCount, are
                ' queued for the move to the DATA folder. Files rejected at the read, check or
                ' person-code stage leave importedFileCount unchanged and stay in place.
                If importedFileCount > startImportedFileCount Then
                    afterFiles.Add(fileName)
                End If

                Me.Refresh()

            Next

            ' Moves happen only after the whole loop, so an exception mid-loop leaves every
            ' archive in place; an existing file with the same name in DATA is overwritten.
            For Each afterFile As String In afterFiles

                My.Computer.FileSystem.MoveFile(afterFile, compFolder & "\" & IO.Path.GetFileName(afterFile), True)

            Next

        Catch ex As Exception
            ' Rethrows with the original stack trace; the Finally block still runs, and the
            ' summary message is skipped.
            Throw
        Finally
            Me.SANSYO_BTN.Enabled = True
            Me.DO_BTN.Enabled = True
            Me.RTN_BTN.Enabled = True

            '解凍フォルダ削除
            If Directory.Exists(expandToDir) Then
                ' Removes the entire TMP root, including the subfolders of every archive extracted
                ' in this run.
                Directory.Delete(expandToDir, True)
            End If
        End Try

        'メッセージ
        util.ShowPopupInfoMessage(util.GetMessage("MFI002", importedFileCount.ToString(), insCount.ToString()))

    End Sub

    ''' <summary>
    ''' 戻るボタン押下時処理
    ''' </summary>
    Private Sub Proc_RTN_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Closing the form is the only action of the return button.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Collects every problem with the folder into one message and throws it as a single
    ''' BusinessException.
    ''' </summary>
    Private Sub ValidateCheck()

        Dim errorMsg As StringBuilder = New StringBuilder

        ' 必須項目チェック
        util.CheckRequired(FOLDER.Text, "指定先フォルダ", errorMsg)
        ' The existence check is skipped for empty text, so a blank folder reports only the
        ' required-field error.
        If Not String.IsNullOrEmpty(FOLDER.Text) _
            AndAlso Not Directory.Exists(FOLDER.Text) Then
            ' フォルダが存在しません。
            errorMsg.AppendLine(util.GetMessage("MGE021"))

        End If

        ' Trimming means a builder holding only whitespace or line breaks does not throw.
        If Not String.IsNullOrEmpty(errorMsg.ToString.Trim) Then
            Throw New BusinessException(errorMsg.ToString)
        End If

    End Sub


End Class
