' Backs the offer-form list screen by loading the list and by reading and toggling the grid's
' check column. It exports data in two ways: as a state update that returns a row count, or as a
' zip of three CSV files. OutputInitialData builds paths under a TMP folder beside the executable.
' CreateCsvFiles clears that folder and writes the three CSVs, then the folder is zipped and
' MoveZipFolder moves the zip to the chosen folder. TMP is removed afterwards whether or not these
' steps succeed, and a failure in them is reported as MFE009.
Option Strict On
Imports OfferSystem.Utils
Imports OfferSystem.Common
''' <summary>
''' 申出票データ取込ビジネスロジック
''' </summary>
''' <remarks></remarks>
Public Class MG016Business
#Region "member"
    ''' <summary>
    ''' Replaced with a new DBAccess by each CSV-writing method before its query, so nothing carries
    ''' over between calls.
    ''' </summary>
    Dim dba As DBAccess
    Dim util As New Utils()
    Dim csv As New CsvManager()
#End Region

    Public Sub New()

    End Sub

#Region "検索"

    ''' <summary>
    ''' 申出票一覧表示
    ''' </summary>
    ''' <param name="model">模型</param>
    ''' <remarks></remarks>
    Public Sub GetSearchResult(model As MG016Model)

        Dim ds As New DataSet
        Dim dtMouResult As New DataTable

        Using dba As New MoshidesyoDataAccess(New DBAccess(OfferModule.accessDbPath))
            ds = dba.SelectMoshideData(model, False)
        End Using
        ' Only the first table of the set is used, and the model's previous result is replaced.
        dtMouResult = ds.Tables(0)
        model.SearchResult = dtMouResult
    End Sub

    ''' <summary>
    ''' 一覧で選択されて一つでもある場合はTrue、一つもない場合はFalse
    ''' </summary>
    ''' <param name="dgv">一覧</param>
    ''' <param name="columnNo">選択されているかを特定する為の列番号</param>
    ''' <remarks></remarks>
    Public Function SelectedCheck(dgv As DataGridView, columnNo As Integer) As Boolean

        ' Stops at the first checked row; CBool of an unset cell (Nothing) is False, so such a row
        ' counts as unchecked.
        For Each Row As DataGridViewRow In dgv.Rows
            If CBool(Row.Cells(columnNo).Value) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' 一覧の全てを選択、全てを未選択にする
    ''' </summary>
    ''' <param name="dgv">一覧</param>
    ''' <param name="checkColumn">チェックボックスの列番号</param>
    ''' <param name="model">模型</param>
    ''' <remarks></remarks>
    Public Sub AllCheckOrAllCancel(dgv As DataGridView, checkColumn As Integer, model As MG016Model)
        Dim selectFlg As Boolean = True

        ' The button text is the toggle state. When it reads 全選択, every row is checked and the
        ' text flips; any other text clears every row and sets the text back, so repeated calls
        ' alternate.
        If "全選択".Equals(model.AllSelectBtnText) Then
            selectFlg = True
            model.AllSelectBtnText = "全選択解除"
        Else
            selectFlg = False
            model.AllSelectBtnText = "全選択"
        End If

        For Each Row As DataGridViewRow In dgv.Rows
            Row.Cells(checkColumn).Value = selectFlg
        Next
    End Sub
#End Region

#Region "CSV出力"
    ''' <summary>
    ''' CSV出力
    ''' </summary>
    ''' <returns>出力件数</returns>
    ''' <remarks></remarks>
    Public Function OutputData(model As MG016Model) As Integer
        ' The returned count is the number of rows the FM6 query read before the transaction, not
        ' after UpdateJotaiFlg.
        Dim dba As New DBAccess(OfferModule.accessDbPath)
        Using dataAccess As New MG016DataAccess(dba)
            Dim dtFM6Data As New DataTable
            dtFM6Data = dataAccess.GetFM6Data(model)
            Try
                '処理
                dba.BeginTran()
                ' Only the state update is inside the transaction; a failure rolls it back and
                ' rethrows the original exception.
                dataAccess.UpdateJotaiFlg(model)
                dba.Commit()
                '正常終了
                Return dtFM6Data.Rows.Count
            Catch ex As Exception
                '異常終了
                dba.Rollback()
                Throw
            End Try
        End Using
    End Function
    ''' <summary>
    ''' 初期出力
    ''' </summary>
    ''' <returns>True:成功、False:失敗</returns>
    ''' <remarks></remarks>
    Public Function OutputInitialData(model As MG016Model) As Boolean
        ' Files go into TMP\SaveFileName and the zip is created as TMP\SaveFileName.zip, outside
        ' the zipped folder so it cannot include itself.
        Dim result As Boolean = False

        '圧縮対象フォルダパス
        model.CompressPath = Application.StartupPath & System.IO.Path.DirectorySeparatorChar & "TMP"
        '圧縮対象フォルダー内、保存フォルダーパス
        model.TmpPath = model.CompressPath & System.IO.Path.DirectorySeparatorChar & model.SaveFileName
        'zipファイルパス
        model.ZipPath = model.TmpPath & ".zip"

        ' Any exception from the CSV, zip or move steps is replaced by MFE009 naming SaveFileName,
        ' dropping the original message.
        Try
            'CSV作成
            CreateCsvFiles(model)
            '圧縮
            IO.Compression.ZipFile.CreateFromDirectory(model.TmpPath, model.ZipPath)

            'Zipファイルの移動
            MoveZipFolder(model)
        Catch ex As Exception
            'エラーの場合
            Throw New BusinessException(util.GetMessage("MFE009", model.SaveFileName))
        Finally

            '一時フォルダー削除
            If System.IO.Directory.Exists(model.CompressPath) Then
                ' Deleted recursively, which also removes a zip that was not moved.
                System.IO.Directory.Delete(model.CompressPath, True)
            End If

        End Try

        ' Reached only when nothing was thrown, so the function either returns True or throws and
        ' never returns False.
        result = True
        Return result
    End Function

    ''' <summary>
    ''' CSVファイル作成
    ''' </summary>
    ''' <param name="model">Model</param>
    ''' <remarks></remarks>
    Private Sub CreateCsvFiles(model As MG016Model)
        '一時フォルダー作成
        CreateTmpFolder(model)
        'FM6形式
        CreateCsvFM6(model)
        'FM9形式
        CreateCsvFM9(model)
        'FM10形式
        CreateCsvFM10(model)
    End Sub

    ''' <summary>
    ''' 一時フォルダー作成
    ''' </summary>
    ''' <param name="model">Model</param>
    ''' <remarks></remarks>
    Private Sub CreateTmpFolder(model As MG016Model)
        ' Clearing all of TMP first leaves only this run's files and no stale zip, since
        ' ZipFile.CreateFromDirectory fails when its target file already exists.
        Try
            'フォルダーは既に存在する場合、フォルダーを削除
            If System.IO.Directory.Exists(model.CompressPath) Then
                System.IO.Directory.Delete(model.CompressPath, True)
            End If

            'フォルダーを作成
            System.IO.Directory.CreateDirectory(model.TmpPath)
        Catch ex As Exception
            ' The failure is logged with method name, message and stack trace, then reported as
            ' MFE009.
            LogManager._logger.ErrorFormat("{0} Message：{1}" & vbCrLf & "StackTrace：" & vbCrLf & "{2}",
                                                System.Reflection.MethodBase.GetCurrentMethod().Name,
                                                ex.Message,
                                                ex.StackTrace)
            Throw New BusinessException(util.GetMessage("MFE009", "initialData"))
        End Try
    End Sub

    ''' <summary>
    ''' 受理一覧、受理結果情報、申出票CSV作成
    ''' </summary>
    ''' <param name="model">Model</param>
    ''' <remarks></remarks>
    Private Sub CreateCsvFM6(model As MG016Model)
        ' Each CSV method uses its own connection; the query finishes and its access object is
        ' disposed before the file is written.
        dba = New DBAccess(OfferModule.accessDbPath)
        Dim dtFM6Data As DataTable
        Using dataAccess As New MG016DataAccess(dba)
            dtFM6Data = dataAccess.GetFM6Data(model)
        End Using

        ' This CSV is named after SaveFileName while the other two use fixed names; all three land
        ' in TmpPath and are zipped together.
        If Not csv.CreateCsv(dtFM6Data, model.TmpPath & System.IO.Path.DirectorySeparatorChar & model.SaveFileName & ".csv", False) Then
            Throw New BusinessException(util.GetMessage("MFE009", "initialData"))
        End If
    End Sub

    ''' <summary>
    ''' 申出票審査CSV作成
    ''' </summary>
    ''' <param name="model">Model</param>
    ''' <remarks></remarks>
    Private Sub CreateCsvFM9(model As MG016Model)
        dba = New DBAccess(OfferModule.accessDbPath)
        Dim dtFM9Data As DataTable
        Using dataAccess As New MG016DataAccess(dba)
            dtFM9Data = dataAccess.GetFM9Data(model)
        End Using

        If Not csv.CreateCsv(dtFM9Data, model.TmpPath & System.IO.Path.DirectorySeparatorChar & "moushide_sosei.csv", False) Then
            Throw New BusinessException(util.GetMessage("MFE009", "initialData"))
        End If
    End Sub

    ''' <summary>
    ''' 移動票（様式6－1）CSV作成
    ''' </summary>
    ''' <param name="model">Model</param>
    ''' <remarks></remarks>
    Private Sub CreateCsvFM10(model As MG016Model)
        dba = New DBAccess(OfferModule.accessDbPath)
        Dim dtFM10Data As DataTable
        Using dataAccess As New MG016DataAccess(dba)
            dtFM10Data = dataAccess.GetFM10Data(model)
        End Using

        If Not csv.CreateCsv(dtFM10Data, model.TmpPath & System.IO.Path.DirectorySeparatorChar & "moushide_yoto.csv", False) Then
            Throw New BusinessException(util.GetMessage("MFE009", "initialData"))
        End If
    End Sub

    ''' <summary>
    ''' 作成したzipファイルを移動
    ''' </summary>
    ''' <param name="model">Model</param>
    ''' <remarks></remarks>
    Private Sub MoveZipFolder(model As MG016Model)
        Try
            ' When no zip exists, nothing is moved and no error is raised.
            If System.IO.File.Exists(model.ZipPath) Then
                'ファイル名を設定
                Dim moveToPath = model.SaveFolderPath & "\" & model.SaveFileName & ".zip"

                'zipファイルは既に存在する場合、ファイルを削除
                If System.IO.File.Exists(moveToPath) Then
                    ' An existing file at the destination is deleted first, because File.Move
                    ' throws when its target already exists.
                    System.IO.File.Delete(moveToPath)
                End If

                'zipファイルの移動
                System.IO.File.Move(model.ZipPath, moveToPath)
            End If
        Catch ex As Exception
            '例外をログファイルに記録
            LogManager._logger.ErrorFormat("{0} Message：{1}" & vbCrLf & "StackTrace：" & vbCrLf & "{2}",
                                                System.Reflection.MethodBase.GetCurrentMethod().Name,
                                                ex.Message,
                                                ex.StackTrace)

            Throw New BusinessException(util.GetMessage("MFE009", "initialData"))
        End Try
    End Sub
#End Region

End Class
