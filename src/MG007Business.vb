' Exports initial setup data as a zip archive into a folder the user chose. OutputInitialData
' drives the steps: CreateCsvFiles recreates a work folder under the application's TMP directory
' and writes three CSVs, or six when ChbMouData is set. OutputTmpFile adds template files in that
' same case. The work folder is then compressed to initialData.zip beside the executable,
' MoveZipFolder moves the archive to model.Folder, and TMP is removed. The constructor's path
' fields are shared by every step, and each CSV step adds its row count and one file to the
' model's totals.
Imports System.IO
Imports System.IO.Compression
Imports System.Windows.Forms
Imports System.Reflection

Imports Common

''' <summary>
''' MG007ビジネスロジッククラス
''' </summary>
Public Class MG007Business
    'DB関連
    Private dba As DBAccess

    ''' <summary>
    ''' One CSV writer is reused for every export file.
    ''' </summary>
    Private csv As New CsvManager()

    Private util As Utils

    ''' <summary>
    ''' Root work folder, removed at the end of the export whether it succeeds or fails.
    ''' </summary>
    Private tmpFolderPath As String
    ''' <summary>
    ''' Folder passed to ZipFile.CreateFromDirectory. That overload leaves out the base folder
    ''' itself, so the CSVs appear in the archive as initialData/&lt;name&gt;.csv.
    ''' </summary>
    Private compressPath As String
    Private tmpPath As String
    Private zipPath As String

#Region "コンストラクタ"
    Public Sub New()
        util = New Utils()
        ' With a startup path of C:\App, TMP is C:\App\TMP, compressPath is
        ' C:\App\TMP\initialData, tmpPath is C:\App\TMP\initialData\initialData and zipPath is
        ' C:\App\initialData.zip. The archive therefore sits outside the folder it compresses.
        tmpFolderPath = Application.StartupPath & Path.DirectorySeparatorChar & "TMP"
        compressPath = tmpFolderPath & Path.DirectorySeparatorChar & "initialData"
        tmpPath = compressPath & Path.DirectorySeparatorChar & "initialData"
        zipPath = Application.StartupPath & Path.DirectorySeparatorChar & "initialData.zip"
    End Sub
#End Region
    ''' <summary>
    ''' 外部ファイル出力処理
    ''' </summary>
    ''' <param name="model">MG007Modelクラス</param>
    ''' <remarks></remarks>
    Public Sub OutputInitialData(model As MG007Model)

        Try
            '初期化プランデータを作成
            CreateCsvFiles(model)

            'テンプレートファイルを作成
            If model.ChbMouData Then
                ' Must follow CreateCsvFiles, which creates the tmpPath folder the templates are
                ' written into.
                OutputTmpFile()
            End If


            '初期化プランデータフォルダをZIP圧縮
            If File.Exists(zipPath) Then
                ' ZipFile.CreateFromDirectory throws if the destination file already exists, so a
                ' leftover archive from an earlier run is removed first.
                File.Delete(zipPath)
            End If
            ZipFile.CreateFromDirectory(compressPath, zipPath)

            'ZIPフォルダを移動先に移動
            MoveZipFolder(model.Folder)

            Dim YearDir As String = tmpFolderPath
            If Directory.Exists(YearDir) Then
                Directory.Delete(YearDir, True)
            End If

        Catch ex As Exception
            ' Any failure removes the whole TMP tree before rethrowing, so the next export starts
            ' from an empty work area.
            If Directory.Exists(tmpFolderPath) Then
                Directory.Delete(tmpFolderPath, True)
            End If
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' 外部データcsvの作成処理
    ''' </summary>
    ''' <param name="model">MG007Modelクラス</param>
    ''' <remarks></remarks>
    Private Sub CreateCsvFiles(ByVal model As MG007Model)

        '外部データの出力先フォルダを作成
        CreateTmpFolder()

        ' The three base files are always written; the next three only when ChbMouData is set. For
        ' example, unchecked adds 3 to OutputFileCount and checked adds 6.
        CreateCsvFM1(model)
        CreateCsvFM2(model)
        CreateCsvFM3(model)
        If model.ChbMouData Then
            CreateCsvFM8(model)
            CreateCsvFM9(model)
            CreateCsvFM10(model)
        End If

    End Sub

    ''' <summary>
    ''' 作成するcsvファイルの一時フォルダを作成する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateTmpFolder()
        Try
            ' Only compressPath is cleared. CreateDirectory then builds tmpPath along with any
            ' missing parent folders, including TMP itself.
            Dim yearDir As String = compressPath
            If Directory.Exists(yearDir) Then
                Directory.Delete(yearDir, True)
            End If

            System.IO.Directory.CreateDirectory(tmpPath)
        Catch ex As Exception
            LogManager._logger.ErrorFormat("{0} Message：{1}" & ControlChars.NewLine & "StackTrace：" & ControlChars.NewLine & "{2}", MethodBase.GetCurrentMethod().Name, ex.Message, ex.StackTrace)
            ' The underlying error is logged with its stack trace and replaced by the MFE009
            ' message shown to the user.
            Throw New BusinessException(util.GetMessage("MFE009", "initialData"))
        End Try
    End Sub

    ''' <summary>
    ''' CSVファイルの作成処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateCsvFM1(model As MG007Model)

        dba = New DBAccess(accessDbPath)

        '申込書作成者情報を取得
        Dim dt As DataTable
        Using dataAccess As New MG007DataAccess(dba)
            dt = dataAccess.GetFM1Data()
        End Using

        ' Totals accumulate on whatever the model already holds. For example, 40 rows here and 5
        ' in tanto.csv add 45 to OutputCount.
        model.OutputCount += dt.Rows.Count
        model.OutputFileCount += 1

        'csvを作成
        Dim csvOut As String
        csvOut = tmpPath & Path.DirectorySeparatorChar & "moushidesya.csv"

        ' A False return from CreateCsv aborts the export with the same MFE009 BusinessException
        ' used for folder errors.
        If Not csv.CreateCsv(dt, csvOut, False) Then
            Throw New BusinessException(util.GetMessage("MFE009", "initialData"))
        End If

    End Sub

    ''' <summary>
    ''' CSVファイルの作成処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateCsvFM2(model As MG007Model)

        dba = New DBAccess(accessDbPath)

        '営業担当者情報を取得
        Dim dt As DataTable
        Using dataAccess As New MG007DataAccess(dba)
            dt = dataAccess.GetFM2Data()
        End Using


        ' Same counting and failure rule as the other CSV steps; only the query and file name
        ' differ.
        model.OutputCount += dt.Rows.Count
        model.OutputFileCount += 1

        'csvを作成
        Dim csvOut As String
        csvOut = tmpPath & Path.DirectorySeparatorChar & "tanto.csv"

        If Not csv.CreateCsv(dt, csvOut, False) Then
            Throw New BusinessException(util.GetMessage("MFE009", "initialData"))
        End If

    End Sub

    ''' <summary>
    ''' CSVファイルの作成処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateCsvFM3(model As MG007Model)

        dba = New DBAccess(accessDbPath)

        '申込書作成者情報を取得
        Dim dt As DataTable
        Using dataAccess As New MG007DataAccess(dba)
            dt = dataAccess.GetFM3Data()
        End Using

        model.OutputCount += dt.Rows.Count
        model.OutputFileCount += 1

        'csvを作成
        Dim csvOut As String
        csvOut = tmpPath & Path.DirectorySeparatorChar & "tantomoushide.csv"

        If Not csv.CreateCsv(dt, csvOut, False) Then
            Throw New BusinessException(util.GetMessage("MFE009", "initialData"))
        End If

    End Sub

    ''' <summary>
    ''' CSVファイルの作成処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateCsvFM8(model As MG007Model)

        dba = New DBAccess(accessDbPath)

        '希望金利情報を取得
        Dim dt As DataTable
        Using dataAccess As New MG007DataAccess(dba)
            dt = dataAccess.GetFM8Data()
        End Using

        ' Written only when ChbMouData is set, as are the FM9 and FM10 files.
        model.OutputCount += dt.Rows.Count
        model.OutputFileCount += 1

        'csvを作成
        Dim csvOut As String
        csvOut = tmpPath & Path.DirectorySeparatorChar & "moushidedata.csv"

        If Not csv.CreateCsv(dt, csvOut, False) Then
            Throw New BusinessException(util.GetMessage("MFE009", "initialData"))
        End If

    End Sub

    ''' <summary>
    ''' CSVファイルの作成処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateCsvFM9(model As MG007Model)

        dba = New DBAccess(accessDbPath)

        '申込データの存在する明細書作成会社マスタ
        Dim dt As DataTable
        Using dataAccess As New MG007DataAccess(dba)
            dt = dataAccess.GetFM9Data()
        End Using

        model.OutputCount += dt.Rows.Count
        model.OutputFileCount += 1

        'csvを作成
        Dim csvOut As String
        csvOut = tmpPath & Path.DirectorySeparatorChar & "moushide_sosei.csv"

        If Not csv.CreateCsv(dt, csvOut, False) Then
            Throw New BusinessException(util.GetMessage("MFE009", "initialData"))
        End If

    End Sub

    ''' <summary>
    ''' CSVファイルの作成処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateCsvFM10(model As MG007Model)

        dba = New DBAccess(accessDbPath)

        '希望金利情報を取得
        Dim dt As DataTable
        Using dataAccess As New MG007DataAccess(dba)
            dt = dataAccess.GetFM10Data()
        End Using

        model.OutputCount += dt.Rows.Count
        model.OutputFileCount += 1

        'csvを作成
        Dim csvOut As String
        csvOut = tmpPath & Path.DirectorySeparatorChar & "moushide_yoto.csv"

        If Not csv.CreateCsv(dt, csvOut, False) Then
            Throw New BusinessException(util.GetMessage("MFE009", "initialData"))
        End If

    End Sub

    ''' <summary>
    ''' テンプレートファイル出力処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Function OutputTmpFile() As Boolean
        Dim ret As Boolean = False

        dba = New DBAccess(accessDbPath)

        Using da As New MG007DataAccess(dba)
            With da
                ' Five template kinds are written into tmpPath, one call per letter code.
                ret = .GetTmpFileData(tmpPath, "k")
                ret = .GetTmpFileData(tmpPath, "u")
                ret = .GetTmpFileData(tmpPath, "m")
                ret = .GetTmpFileData(tmpPath, "s")
                ret = .GetTmpFileData(tmpPath, "y")
            End With
        End Using

        Return ret

    End Function


    ''' <summary>
    ''' ZIPフォルダ移動処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MoveZipFolder(targetPath As String)

        Try
            Dim sourceFilePath As String = zipPath
            ' If the archive is missing, nothing is moved and no error is raised.
            If File.Exists(sourceFilePath) Then
                ' The destination is targetPath plus "\initialData" with its extension changed. An
                ' existing file of that name is deleted first because File.Move refuses to
                ' overwrite.
                Dim destinationFilePath As String = Path.ChangeExtension(targetPath & "\initialData", "")
                If File.Exists(destinationFilePath) Then
                    File.Delete(destinationFilePath)
                End If
                File.Move(sourceFilePath, destinationFilePath)
            End If

        Catch ex As Exception
            LogManager._logger.ErrorFormat("{0} Message：{1}" & ControlChars.NewLine & "StackTrace：" & ControlChars.NewLine & "{2}", MethodBase.GetCurrentMethod().Name, ex.Message, ex.StackTrace)
            ' Move or delete failures are logged and surfaced as MFE009, after which
            ' OutputInitialData's catch removes TMP.
            Throw New BusinessException(util.GetMessage("MFE009", "initialData"))
        End Try

    End Sub
End Class
