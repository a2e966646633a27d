''' <summary>
''' Description : ダイアログ関連
''' </summary>
''' <remarks></remarks>
Public Class DialogUtils
    ' フィルタパターン
    Public Const CSV_FILTER As String = "csvファイル(*.csv)|*.csv"

#Region "ダイアログ表示関連"
    ' Zipダイアログ表示 (Open)
    Public Shared Function ShowSelectZipDialog() As String
        ' Stays empty when the dialog is cancelled, so callers test for an empty string rather
        ' than Nothing.
        Dim retPath As String = ""
        Using openFileDialog As New OpenFileDialog()
            ' An empty filter string applies no file-type filter, so every file in the folder is
            ' listed.
            openFileDialog.Filter = ""
            openFileDialog.Title = "初期設定ファイルを選択してください"
            ' Puts the process's current directory back after the dialog closes, so browsing here
            ' does not change how relative paths resolve elsewhere.
            openFileDialog.RestoreDirectory = True

            If openFileDialog.ShowDialog() = DialogResult.OK Then
                retPath = openFileDialog.FileName
            End If
        End Using

        Return retPath
    End Function

    ' CSV出力ダイアログ表示 (Save)
    Public Shared Function ShowSaveFileDialog(fileName As String, fileFilter As String) As String
        Dim retPath As String = String.Empty
        Using saveFileDialog As New SaveFileDialog()
            ' Prefills the suggested name; the filter uses the "description|pattern" form, like
            ' CSV_FILTER.
            saveFileDialog.FileName = fileName
            saveFileDialog.Filter = fileFilter
            saveFileDialog.InitialDirectory = Constants.DIALOG_INITIAL_DIRECTORY_PATH

            If saveFileDialog.ShowDialog() = DialogResult.OK Then
                retPath = saveFileDialog.FileName
            End If

        End Using
        Return retPath
    End Function

    ''' <summary>
    ''' フォルダ選択ダイアログ表示
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ShowSelectFolderDialog(selectedPath As String) As String
        Dim retPath As String = String.Empty
        Using ofd As New FolderBrowserDialog()
            ' Opens the browser with the caller's folder preselected; cancelling returns an empty
            ' string.
            ofd.SelectedPath = selectedPath

            If ofd.ShowDialog() = DialogResult.OK Then
                retPath = ofd.SelectedPath
            End If

        End Using
        Return retPath
    End Function
#End Region

End Class
