' Stand-in for the PdfiumViewer package (NuGet PdfiumViewer with the native pdfium library), which
' this machine's package source does not serve. It keeps only what MG021 calls: PdfDocument.Load,
' PageCount, Render and Dispose. The work is handed on to Debian's poppler-utils: pdfinfo gives the
' page count and pdftoppm renders one page into a PNG file, which is read back as a Bitmap.
Imports System.Diagnostics
Imports System.Drawing
Imports System.Globalization
Imports System.IO
Imports System.Text

Namespace Global.PdfiumViewer

    ''' <summary>
    ''' 開いたPDF文書。Loadで開き、Renderでページを画像にし、Disposeで閉じる。
    ''' </summary>
    ''' <remarks>
    ''' Loadは元のPDFを作業フォルダに写してから使う（MONO_IOMAPの「\」区切りのパスや大文字小文字の違いを
    ''' Monoのファイル操作で吸収し、外部コマンドには実際のパスを渡すため）。作業フォルダはDisposeで消す。
    ''' </remarks>
    Public Class PdfDocument
        Implements IDisposable

        Private Const PDFINFO As String = "pdfinfo"
        Private Const PDFTOPPM As String = "pdftoppm"

        Private _workDir As String
        Private ReadOnly _pdfFile As String
        Private ReadOnly _pageCount As Integer

        Private Sub New(workDir As String, pdfFile As String, pageCount As Integer)
            _workDir = workDir
            _pdfFile = pdfFile
            _pageCount = pageCount
        End Sub

        ''' <summary>
        ''' PDFファイルを開く
        ''' </summary>
        Public Shared Function Load(path As String) As PdfDocument
            If String.IsNullOrEmpty(path) Then
                Throw New ArgumentNullException("path")
            End If
            If Not File.Exists(path) Then
                Throw New FileNotFoundException("PDFファイルが見つかりません。", path)
            End If

            Dim workDir As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "PdfiumViewer_" & Guid.NewGuid().ToString("N"))
            Directory.CreateDirectory(workDir)
            Try
                Dim pdfFile As String = System.IO.Path.Combine(workDir, "document.pdf")
                File.Copy(path, pdfFile)

                Dim info As String = RunTool(PDFINFO, Quote(pdfFile))
                Dim pageCount As Integer = -1
                For Each line As String In info.Split({ControlChars.Lf, ControlChars.Cr}, StringSplitOptions.RemoveEmptyEntries)
                    If line.StartsWith("Pages:", StringComparison.Ordinal) Then
                        Integer.TryParse(line.Substring("Pages:".Length).Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture, pageCount)
                        Exit For
                    End If
                Next
                If pageCount < 1 Then
                    Throw New IOException("PDFのページ数を取得できません: " & path)
                End If

                Return New PdfDocument(workDir, pdfFile, pageCount)
            Catch
                DeleteWorkDir(workDir)
                Throw
            End Try
        End Function

        ''' <summary>
        ''' ページ数
        ''' </summary>
        Public ReadOnly Property PageCount As Integer
            Get
                Return _pageCount
            End Get
        End Property

        ''' <summary>
        ''' ページ（0から数える）を指定の解像度で画像にする。forPrintingは使わない。
        ''' </summary>
        Public Function Render(page As Integer, dpiX As Single, dpiY As Single, forPrinting As Boolean) As Image
            If _workDir Is Nothing Then
                Throw New ObjectDisposedException("PdfDocument")
            End If
            If page < 0 OrElse page >= _pageCount Then
                Throw New ArgumentOutOfRangeException("page")
            End If
            If dpiX <= 0 OrElse dpiY <= 0 Then
                Throw New ArgumentOutOfRangeException(If(dpiX <= 0, "dpiX", "dpiY"))
            End If

            Dim pageNo As String = (page + 1).ToString(CultureInfo.InvariantCulture)
            Dim outPrefix As String = System.IO.Path.Combine(_workDir, "page" & pageNo)
            Dim pngFile As String = outPrefix & ".png"

            Dim args As New StringBuilder()
            args.Append("-png -singlefile")
            args.Append(" -f ").Append(pageNo).Append(" -l ").Append(pageNo)
            args.Append(" -rx ").Append(dpiX.ToString(CultureInfo.InvariantCulture))
            args.Append(" -ry ").Append(dpiY.ToString(CultureInfo.InvariantCulture))
            args.Append(" ").Append(Quote(_pdfFile))
            args.Append(" ").Append(Quote(outPrefix))
            RunTool(PDFTOPPM, args.ToString())

            If Not File.Exists(pngFile) Then
                Throw New IOException("PDFのページを画像にできません: " & (page + 1).ToString())
            End If
            Try
                ' ファイルを開いたままにしないよう、読み込んだ画像を複写して返す
                Using ms As New MemoryStream(File.ReadAllBytes(pngFile))
                    Using png As Image = Image.FromStream(ms)
                        Dim bmp As New Bitmap(png)
                        bmp.SetResolution(dpiX, dpiY)
                        Return bmp
                    End Using
                End Using
            Finally
                Try
                    File.Delete(pngFile)
                Catch ex As IOException
                End Try
            End Try
        End Function

        ''' <summary>
        ''' 文書を閉じ、作業フォルダを消す
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If _workDir IsNot Nothing Then
                DeleteWorkDir(_workDir)
                _workDir = Nothing
            End If
        End Sub

        ''' <summary>
        ''' 外部コマンドを実行して標準出力を返す。終了コードが0以外なら例外にする。
        ''' </summary>
        Private Shared Function RunTool(fileName As String, arguments As String) As String
            Dim psi As New ProcessStartInfo(fileName, arguments)
            psi.UseShellExecute = False
            psi.CreateNoWindow = True
            psi.RedirectStandardOutput = True
            psi.RedirectStandardError = True
            psi.StandardOutputEncoding = Encoding.UTF8
            psi.StandardErrorEncoding = Encoding.UTF8

            Dim proc As Process
            Try
                proc = Process.Start(psi)
            Catch ex As System.ComponentModel.Win32Exception
                Throw New IOException(fileName & " を実行できません（poppler-utils が必要です）。", ex)
            End Try

            Using proc
                Dim errTask = proc.StandardError.ReadToEndAsync()
                Dim output As String = proc.StandardOutput.ReadToEnd()
                proc.WaitForExit()
                Dim errText As String = errTask.Result
                If proc.ExitCode <> 0 Then
                    Throw New IOException(fileName & " が失敗しました（終了コード " & proc.ExitCode.ToString() & "）: " & errText.Trim())
                End If
                Return output
            End Using
        End Function

        ''' <summary>
        ''' コマンドライン引数として1つに渡るよう引用符で囲む
        ''' </summary>
        Private Shared Function Quote(value As String) As String
            Return """" & value.Replace("\", "\\").Replace("""", "\""") & """"
        End Function

        Private Shared Sub DeleteWorkDir(workDir As String)
            Try
                If Directory.Exists(workDir) Then
                    Directory.Delete(workDir, True)
                End If
            Catch ex As IOException
            Catch ex As UnauthorizedAccessException
            End Try
        End Sub

    End Class

End Namespace
