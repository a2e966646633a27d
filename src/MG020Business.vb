' Prints a PDF through Adobe Reader, located through the registry's App Paths key, then waits for
' the Windows spooler. AdobePrint starts the reader hidden with /n /t, the file and the printer
' name. It then polls that printer's queue every 100 ms, for up to 60 seconds, for a job from the
' current user whose name matches the file. It finishes when the job is retained, completed or
' deleted, or returns to status 0 after spooling. The reader process is killed in Finally.
' TantoExist checks each number against the database before printing.
Imports Common

Imports System.Printing
Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' MG020_申込一式_PDF印刷（一括）(ビジネスロジック)
''' </summary>
Public Class MG020Business

    Private dba As DBAccess
    ''' <summary>
    ''' The default value of this App Paths key holds the reader executable's path.
    ''' </summary>
    Private Const ADOVE_PATH As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\AcroRd32.exe"
    Private Const TIMEOUT As Integer = 60000                                            'プリンターへの接続タイムアウト
    Private Const SLEEP_TIME As Integer = 100                                           'タイムアウト監視間隔
    Private Const PRINT_EXTENTION As String = "pdf"                                     'AdobeReaderから実行した場合、ドキュメント名にこの拡張子がつく
    Dim util As New Utils

    ''' <summary>
    ''' 印刷実行
    ''' </summary>
    ''' <param name="strPdfPath">PDFファイル格納パス</param>
    Public Sub AdobePrint(ByVal strPdfPath As String, ByVal model As MG020Model)

        Dim file = strPdfPath
        Dim proc As New Process()
        Dim chkKey As String = ADOVE_PATH
        ' OpenSubKey returns Nothing when the key is absent; GetValue then throws
        ' NullReferenceException, which is turned into the MGE022 ApplicationException.
        Dim regkey = Registry.LocalMachine.OpenSubKey(chkKey)
        Dim acrodExe As String

        Try
            acrodExe = CStr(regkey.GetValue(""))
        Catch ex As NullReferenceException
            Throw New ApplicationException(util.GetMessage("MGE022"))
        Finally
            If regkey IsNot Nothing Then
                regkey.Close()
            End If
        End Try

        '起動するアプリケーションやファイルパスを指定する
        proc.StartInfo.FileName = acrodExe
        '印刷コマンドを動詞に指定する
        proc.StartInfo.Verb = "open"
        '引数に"/t"とプリンター名を指定する
        proc.StartInfo.Arguments = " /n /t """ + file + """ """ + model.Printer + """"
        ' The reader window is hidden so that only the print runs.
        proc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        proc.StartInfo.CreateNoWindow = True
        '起動
        proc.Start()

        Try
            ' The queue is opened by the same printer name passed to the reader.
            Using printer As LocalPrintServer = New LocalPrintServer()
                Using printQueue As PrintQueue = New PrintQueue(printer, model.Printer)
                    Dim watch As Stopwatch = New Stopwatch()                        'タイムアウト監視用
                    Dim spoolingFlg As Boolean = False                              'プリンターに印刷ジョブが渡った事を検出するフラグ
                    Dim finishFlg As Boolean = False                                'スプール完了を検出したら立てるフラグ
                    watch.Start()
                    Dim jobNameFound As Boolean = False
                    Dim job As Printing.PrintSystemJobInfo = Nothing
                    While (Not finishFlg)
                        'アプリケーションの死活監視
                        System.Threading.Thread.Sleep(SLEEP_TIME)
                        ' Sleeping 100 ms and then calling DoEvents keeps the UI responsive; at
                        ' these constants the loop runs about 600 times before the timeout.
                        Application.DoEvents()
                        '印刷後タイムアウト処理
                        If watch.ElapsedMilliseconds > TIMEOUT Then
                            'タイムアウトした場合は読み込みかけのジョブが残骸として残るので削除する
                            'ただし、ジョブが出力されてしまっていた場合はそのまま放置
                            If jobNameFound Then
                                Try
                                    ' A job is cancelled only if it was found; a job that can no
                                    ' longer be read is treated as already printed.
                                    job.Cancel()
                                Catch ex As Exception
                                    'ジョブが取れなくなっていた場合は出力されたものとして扱う
                                End Try
                            End If
                            'ユーザーにタイムアウトを通知する
                            Throw New BusinessException("プリンターとの接続に時間がかかっています。" + ControlChars.NewLine +
                                                        "printDataフォルダに出力されているPDFファイルを直接開いて" + ControlChars.NewLine +
                                                        "再度印刷してください。")
                        End If
                        'プリンターへの接続処理
                        If Not jobNameFound Then
                            '印刷キューから自分の出したジョブ名でジョブを探し、ジョブプロパティに渡す
                            printQueue.Refresh()
                            ' The queue is re-read on each pass until a matching job appears.
                            Dim jobs As PrintJobInfoCollection = printQueue.GetPrintJobInfoCollection()
                            For Each jb As PrintSystemJobInfo In jobs
                                If Not jb Is Nothing Then
                                    ' Only jobs submitted by the current Windows user whose name ends
                                    ' in "pdf", case-insensitive, and is this file's path or file name
                                    ' are considered. The first such job is taken.
                                    If jb.Submitter = System.Environment.UserName Then
                                        'アプリケーションの違いによってドキュメント名が変わる事があるのでどちらにも対応するように
                                        If jb.Name.ToLower.EndsWith(PRINT_EXTENTION.ToLower) Then
                                            ' Names are trimmed and compared case-sensitively
                                            ' against both the full path and the bare file name.
                                            jobNameFound = jb.Name.Trim.Equals(file.Trim) OrElse jb.Name.Trim.Equals(Path.GetFileName(file.Trim))
                                        Else
                                            jobNameFound = False
                                        End If
                                        If jobNameFound Then
                                            job = jb
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next
                        End If
                        'プリンターに渡った後の処理
                        If jobNameFound Then
                            ' Status is refreshed on each pass, so the flags below reflect the
                            ' spooler's current state.
                            job.Refresh()
                            'ジョブ投入後の状態が「保留」「印刷済み」「削除済み」の場合はスプール完了なので一旦フラグを立ててループを抜ける
                            If (job.JobStatus And PrintJobStatus.Retained) = PrintJobStatus.Retained OrElse
                                (job.JobStatus And PrintJobStatus.Completed) = PrintJobStatus.Completed OrElse
                                (job.JobStatus And PrintJobStatus.Deleted) = PrintJobStatus.Deleted Then
                                ' Retained, Completed or Deleted all count as spooling finished.
                                finishFlg = True
                            Else
                                'エラー状態を検知
                                If (job.JobStatus And PrintJobStatus.Error) = PrintJobStatus.Error Then
                                    ' Error is checked only when none of the finish states is set.
                                    Throw New ApplicationException("印刷中にエラーが発生しました。")
                                End If

                                'スプール中はjobStatusがspoolingになっている
                                If (job.JobStatus And PrintJobStatus.Spooling) = PrintJobStatus.Spooling Then
                                    spoolingFlg = True
                                    'スプールが完了するとjobStatus=0になるので、初回スプール状態検出後ここにはまった場合スプール完了と判定
                                ElseIf job.JobStatus = 0 Then
                                    If spoolingFlg Then
                                        finishFlg = True
                                    End If
                                End If
                            End If
                        End If
                    End While
                End Using
            End Using
        Catch ex As Exception
            ' Rethrowing keeps the original stack trace, and Finally still kills the reader.
            Throw
        Finally
            'プレビューを落とす
            proc.Kill()
        End Try
    End Sub

    ''' <summary>
    ''' 印刷前処理　担当者の存在チェック
    ''' </summary>
    ''' <param name="moshideNos">売上伝票No</param>
    ''' <returns>True:登録されている　False:登録されていない</returns>
    Public Function TantoExist(moshideNos As List(Of String), kaiCode As String, Nengetsu As String) As Boolean
        dba = New DBAccess(OfferModule.accessDbPath)

        Using dac As MG020DataAccess = New MG020DataAccess(dba)

            For Each moshideno As String In moshideNos
                ' Stops at the first number whose count is 0; an empty list returns True.
                If dac.TantoExist(moshideno, kaiCode, Nengetsu) = 0 Then
                    Return False
                End If
            Next
        End Using
        Return True
    End Function
End Class
