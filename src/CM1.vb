' Fills an Excel application-form template for each application number from database rows, exports
' it to PDF, and queues stored attachment files behind it. At the end all outputs are joined into
' one print PDF by an external script. MakeReports calls MakeReport once per number. MakeReport
' copies the template, loads three datasets and lets SetReportDataCM1 fill the main sheet; through
' ByRef flags, SetReportDataCM1 decides whether the name or composition moves to separate sheets.
' MakeReport then fills or deletes the optional sheets and saves the PDF. The shared worksheet
' field holds the sheet being written, so ButsuNameConvert writes to whichever sheet the caller
' fetched last. Excel is released and the TMP folder removed whether or not generation succeeded.
Option Infer On

Imports System.Globalization
Imports Common
Imports Common.Utils
Imports Microsoft.Office.Core
Imports OfferSystem.Offer.DataAccess
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Drawing
Imports System.Text

Public Class CM1
    Inherits ExcelManager
#Region "変数宣言"
#Region "private"
    ''' <summary>
    ''' Helper instance used here for unescaping stored text, converting the year field and writing
    ''' the molecule picture file.
    ''' </summary>
    Dim util As New Utils
    ''' <summary>
    ''' Sheet positions in the template. Position 3 is filled by SetReportDataCM2 and position 2 by
    ''' SetReportDataCM3, so the numbers do not follow the name order.
    ''' </summary>
    Private Const CM1_SHEET As Integer = 1
    Private Const CM2_SHEET As Integer = 3
    Private Const CM3_SHEET As Integer = 2
    Private Const CM5_SHEET As Integer = 4
    ''' <summary>
    ''' Written into a main-sheet cell in place of content that goes onto a separate sheet. This
    ''' happens by checkbox choice, or when the name exceeds 50 characters or the composition list
    ''' exceeds 200.
    ''' </summary>
    Private Const OTHER_PAGE_STR As String = "別紙参照"
    Private Const NEW_ERA_YEAR As Integer = 2019
    Private Const NEW_ERA_MONTH As Integer = 5

    ''' <summary>
    ''' Single cells on the main sheet, each receiving one database field.
    ''' </summary>
    Private Const HOJIN_NAME1 As String = "M3"
    Private Const JIG_NAME As String = "M4"
    Private Const JIG_ADDRESS As String = "M5"
    Private Const BUTSU_NAME As String = "M6"
    Private Const KOUZO_FILE As String = "M7"
    ''' <summary>
    ''' Merged range that covers the structure cell; its width and height define the box the
    ''' structure picture is scaled into.
    ''' </summary>
    Private Const KOUZO_FILE_RANGE As String = "M7:AV7"
    Private Const SEIJYO As String = "M8"
    Private Const SOSEI As String = "M9"
    Private Const NENDO As String = "O10"
    Private Const GENGO_TEMPLATE As String = "M10"
    Private Const NENDO_TEMPLATE As String = "Q10"
    Private Const MOSRYO As String = "M11"
    Private Const YOTONO As String = "M12"
    Private Const LOC_NAME As String = "M13"
    Private Const SANKO As String = "M14"

    Private Const HOJIN_NAME2 As String = "X29"
    Private Const YAKUSYOKU As String = "X30"
    Private Const ADDRESS As String = "X31"
    Private Const POLYMER As String = "C41"
    Private Const PRINCIPAL As String = "G41"
    Private Const MATERIAL As String = "K41"
    '用途登録場所のキーとセル名のディクショナリ
    Private dic As New Dictionary(Of String, String) From {{"YOTONO1_1", "O41"}, {"YOTONO1_2", "P41"}, {"YOTONO1_3", "Q41"}, {"YOTONO2_1", "S41"}, {"YOTONO2_2", "T41"}, {"YOTONO2_3", "U41"}, {"YOTONO3_1", "W41"}, {"YOTONO3_2", "X41"}, {"YOTONO3_3", "Y41"}, {"YOTONO4_1", "AA41"}, {"YOTONO4_2", "AB41"}, {"YOTONO4_3", "AC41"}, {"YOTONO5_1", "AE41"}, {"YOTONO5_2", "AF41"}, {"YOTONO5_3", "AG41"}, {"YOTONO6_1", "AI41"}, {"YOTONO6_2", "AJ41"}, {"YOTONO6_3", "AK41"}}
    ''' <summary>
    ''' Seven one-character boxes for the quantity. They take the 8th, 7th, 6th, 5th, 3rd, 2nd and
    ''' 1st characters from the end. AQ41 is not among the addresses, and the 4th character from the
    ''' end is never written.
    ''' </summary>
    Private Const MOSRYO_1 As String = "AM41"
    Private Const MOSRYO_2 As String = "AN41"
    Private Const MOSRYO_3 As String = "AO41"
    Private Const MOSRYO_4 As String = "AP41"
    Private Const MOSRYO_5 As String = "AR41"
    Private Const MOSRYO_6 As String = "AS41"
    Private Const MOSRYO_7 As String = "AT41"
    ''' <summary>
    ''' Row-45 box groups for earlier quantities, seven boxes each, using the same character
    ''' positions as the MOSRYO boxes.
    ''' </summary>
    Private Const ZEN_KAJISSEKI As String = "C45"
    Private Const ZEN_KAKUNIN_1 As String = "I45"
    Private Const ZEN_KAKUNIN_2 As String = "J45"
    Private Const ZEN_KAKUNIN_3 As String = "K45"
    Private Const ZEN_KAKUNIN_4 As String = "L45"
    Private Const ZEN_KAKUNIN_5 As String = "N45"
    Private Const ZEN_KAKUNIN_6 As String = "O45"
    Private Const ZEN_KAKUNIN_7 As String = "P45"
    Private Const ZEN_JISSEKI_1 As String = "S45"
    Private Const ZEN_JISSEKI_2 As String = "T45"
    Private Const ZEN_JISSEKI_3 As String = "U45"
    Private Const ZEN_JISSEKI_4 As String = "V45"
    Private Const ZEN_JISSEKI_5 As String = "X45"
    Private Const ZEN_JISSEKI_6 As String = "Y45"
    Private Const ZEN_JISSEKI_7 As String = "Z45"
    Private Const ZEN_KAKUNINKAN_1 As String = "AC45"
    Private Const ZEN_KAKUNINKAN_2 As String = "AD45"
    Private Const ZEN_KAKUNINKAN_3 As String = "AE45"
    Private Const ZEN_KAKUNINKAN_4 As String = "AF45"
    Private Const ZEN_KAKUNINKAN_5 As String = "AH45"
    Private Const ZEN_KAKUNINKAN_6 As String = "AI45"
    Private Const ZEN_KAKUNINKAN_7 As String = "AJ45"
    Private Const ZEN_JISSEKIKAN_1 As String = "AM45"
    Private Const ZEN_JISSEKIKAN_2 As String = "AN45"
    Private Const ZEN_JISSEKIKAN_3 As String = "AO45"
    Private Const ZEN_JISSEKIKAN_4 As String = "AP45"
    Private Const ZEN_JISSEKIKAN_5 As String = "AR45"
    Private Const ZEN_JISSEKIKAN_6 As String = "AS45"
    Private Const ZEN_JISSEKIKAN_7 As String = "AT45"

    ''' <summary>
    ''' Nineteen one-character boxes, filled right-aligned: box 1 takes the 19th character from the
    ''' end and box 19 takes the last.
    ''' </summary>
    Private Const ZEN_UKE_NO_1 As String = "C49"
    Private Const ZEN_UKE_NO_2 As String = "D49"
    Private Const ZEN_UKE_NO_3 As String = "E49"
    Private Const ZEN_UKE_NO_4 As String = "F49"
    Private Const ZEN_UKE_NO_5 As String = "G49"
    Private Const ZEN_UKE_NO_6 As String = "H49"
    Private Const ZEN_UKE_NO_7 As String = "I49"
    Private Const ZEN_UKE_NO_8 As String = "J49"
    Private Const ZEN_UKE_NO_9 As String = "K49"
    Private Const ZEN_UKE_NO_10 As String = "L49"
    Private Const ZEN_UKE_NO_11 As String = "M49"
    Private Const ZEN_UKE_NO_12 As String = "N49"
    Private Const ZEN_UKE_NO_13 As String = "O49"
    Private Const ZEN_UKE_NO_14 As String = "P49"
    Private Const ZEN_UKE_NO_15 As String = "Q49"
    Private Const ZEN_UKE_NO_16 As String = "R49"
    Private Const ZEN_UKE_NO_17 As String = "S49"
    Private Const ZEN_UKE_NO_18 As String = "T49"
    Private Const ZEN_UKE_NO_19 As String = "U49"

    ''' <summary>
    ''' Same 19-box layout for the current receipt number.
    ''' </summary>
    Private Const UKE_NO_1 As String = "AA49"
    Private Const UKE_NO_2 As String = "AB49"
    Private Const UKE_NO_3 As String = "AC49"
    Private Const UKE_NO_4 As String = "AD49"
    Private Const UKE_NO_5 As String = "AE49"
    Private Const UKE_NO_6 As String = "AF49"
    Private Const UKE_NO_7 As String = "AG49"
    Private Const UKE_NO_8 As String = "AH49"
    Private Const UKE_NO_9 As String = "AI49"
    Private Const UKE_NO_10 As String = "AJ49"
    Private Const UKE_NO_11 As String = "AK49"
    Private Const UKE_NO_12 As String = "AL49"
    Private Const UKE_NO_13 As String = "AM49"
    Private Const UKE_NO_14 As String = "AN49"
    Private Const UKE_NO_15 As String = "AO49"
    Private Const UKE_NO_16 As String = "AP49"
    Private Const UKE_NO_17 As String = "AQ49"
    Private Const UKE_NO_18 As String = "AR49"
    Private Const UKE_NO_19 As String = "AS49"

    Private Const BUSHO As String = "L53"
    Private Const SHIMEI As String = "L54"
    Private Const ADDRESS2 As String = "Y53"
    Private Const TEL As String = "Y54"
    Private Const MAIL As String = "P55"

    Private Const CM2_MOSHIDE_NO As String = "D3"
    Private Const CM2_KOUZO_FILE As String = "B6"

    Private Const CM3_MOSHIDE_NO As String = "D3"
    Private Const CM3_BUTSU_NAME As String = "B6"

    Private Const CM5_MOSHIDE_NO As String = "D3"
    ''' <summary>
    ''' Each CM5 page block is 76 rows tall, so the number and name cells of page n lie 76*(n-1)
    ''' rows below those of page 1.
    ''' </summary>
    Private Const CM5_MOSHIDE_NO_2 As String = "D79"
    Private Const CM5_MOSHIDE_NO_3 As String = "D155"
    Private Const CM5_MOSHIDE_NO_4 As String = "D231"
    Private Const CM5_MOSHIDE_NO_5 As String = "D307"
    Private Const CM5_BUTSU_NAME As String = "B6"
    Private Const CM5_BUTSU_NAME_2 As String = "B82"
    Private Const CM5_BUTSU_NAME_3 As String = "B158"
    Private Const CM5_BUTSU_NAME_4 As String = "B234"
    Private Const CM5_BUTSU_NAME_5 As String = "B310"
    ''' <summary>
    ''' The "{0}" is replaced with a CM5_PRINT_ROW value using String.Replace; with 2 pages the
    ''' print area becomes A1:L152.
    ''' </summary>
    Private Const CM5_PRINT_AREA As String = "A1:L{0}"
    ''' <summary>
    ''' Last row of page n, which is 76*n; GetNextCell mode 3 returns these.
    ''' </summary>
    Private Const CM5_PRINT_ROW As String = "76"
    Private Const CM5_PRINT_ROW_2 As String = "152"
    Private Const CM5_PRINT_ROW_3 As String = "228"
    Private Const CM5_PRINT_ROW_4 As String = "304"
    Private Const CM5_PRINT_ROW_5 As String = "380"
    ''' <summary>
    ''' Sheet currently being written. Each SetReportData method reassigns it through GetSheet, and
    ''' ButsuNameConvert and the sheet deletions act on whatever it holds at that moment.
    ''' </summary>
    Private worksheet As Object
    Private fileName As String
    ''' <summary>
    ''' Holds the per-number workbook copies, PDFs and attachments; MakeReports deletes the whole
    ''' folder at the end.
    ''' </summary>
    Private copyFilePath As String
    Private attachmentFilePath As String
    ''' <summary>
    ''' Folder for the final print file; it is not deleted, and print.pdf is overwritten by each
    ''' batch.
    ''' </summary>
    Private printFilePath As String
    Private printFileName As String


#Region "印刷位置クラス"
    ''' <summary>
    ''' One formatted span: a 1-based start and a length within the written cell text, in the form
    ''' Characters(Start, Length) takes.
    ''' </summary>
    Private Class StartAndLength
        Public Property start As Integer
        Public Property length As Integer
    End Class
#End Region
#End Region
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' Builds all paths under the startup folder. attachmentFilePath equals copyFilePath, so
    ''' attachment files disappear together with the TMP folder.
    ''' </summary>
    Public Sub New()
        fileName = Application.StartupPath & Path.DirectorySeparatorChar & "Excel" & Path.DirectorySeparatorChar & "CM1.xlsx"
        copyFilePath = Application.StartupPath & Path.DirectorySeparatorChar & "TMP" & Path.DirectorySeparatorChar
        attachmentFilePath = copyFilePath
        printFilePath = Application.StartupPath & Path.DirectorySeparatorChar & "printData" & Path.DirectorySeparatorChar
        printFileName = "print.pdf"
    End Sub
#End Region

#Region "レポート作成"
    ''' <summary>
    ''' Creates the work folders, builds every report, then produces the single print file and
    ''' returns its path. Output pages follow the order of moshideNos. A number whose main query
    ''' returns no rows adds no files, because MakeReport returns False for it.
    ''' </summary>
    Public Function MakeReports(ByVal moshideNos As List(Of String), ByVal kaiCode As String, ByVal Nengetsu As String, ByVal MoshideKind As String, ByVal chkBtsuName As Boolean, ByVal chkKouzouShiki As Boolean, ByVal chkUragaki As Boolean) As String
        Dim filePathList As New List(Of String)
        ' TMP is deleted in full at the end, so nothing that must survive may be placed there.
        If Not Directory.Exists(copyFilePath) Then
            Directory.CreateDirectory(copyFilePath)
        End If
        If Not Directory.Exists(printFilePath) Then
            Directory.CreateDirectory(printFilePath)
        End If
        Dim proc As Process
        Dim psi As ProcessStartInfo

        Try
            ' Each MakeReport call appends its files to filePathList in print order. An exception
            ' from any report ends the loop and skips the merge step, and the Finally block still
            ' runs.
            For Each moshideNo In moshideNos
                MakeReport(moshideNo, kaiCode, Nengetsu, MoshideKind, chkBtsuName, chkKouzouShiki, chkUragaki, filePathList)
            Next

            proc = New Process()
            psi = New ProcessStartInfo
            ' This path resolves against Application.StartupPath like the other paths.
            psi.FileName = Application.StartupPath & Path.DirectorySeparatorChar & "pdfBox.cmd"
            psi.CreateNoWindow = True
            psi.UseShellExecute = False
            ' Quoted form for the argument string; the unquoted outputFilePath is used by
            ' File.Copy.
            Dim out As String = """" & printFilePath & printFileName & """"
            Dim outputFilePath As String = printFilePath & printFileName
            Dim argFiles As New StringBuilder()
            Dim fileCount As Integer = 1
            ' fileCount is one more than the number of files added since the last run, and the
            ' script runs when it reaches 3. The first run receives two files plus the output
            ' path. After that, argFiles starts with the output file itself, so each later run
            ' joins the previous output with up to two more files. With 3 files: run 1 joins f1
            ' and f2 into print.pdf, and run 2 joins print.pdf and f3.
            If filePathList.Count > 1 Then
                For Each file In filePathList
                    argFiles.Append(""""c).Append(file).Append(""""c).Append(" ")
                    fileCount += 1
                    If fileCount >= 3 Then
                        psi.Arguments = argFiles.ToString() & out
                        Process.Start(psi).WaitForExit()
                        fileCount = 1
                        argFiles = New StringBuilder()
                        argFiles.Append(out).Append(" ")
                    End If
                Next
                ' Runs the last batch when the loop ended with files still pending, that is the
                ' prepended output plus one file.
                If fileCount <> 1 Then
                    psi.Arguments = argFiles.ToString() & out
                    Process.Start(psi).WaitForExit()
                End If
            Else
                ' A single file needs no joining and is copied over any existing print.pdf. With
                ' an empty list, filePathList(0) throws ArgumentOutOfRangeException.
                File.Copy(filePathList(0), outputFilePath, True)
            End If
        Finally
            ' Excel is released before the TMP folder is deleted, so the workbooks that were open
            ' there can be removed.
            ReleaseExcel()
            If Directory.Exists(copyFilePath) Then
                Directory.Delete(copyFilePath, True)
            End If
        End Try
        ' Reached only when no exception escaped; the caller always receives the fixed printData
        ' path.
        Return printFilePath & printFileName
    End Function
    ''' <summary>
    ''' Builds one application's PDF and attachments in TMP and appends their paths in print order:
    ''' the filled report, the sub-file, the use proof, then the optional endorsement. Returns False
    ''' and adds nothing when the main query gives no table or no rows. Any exception is rethrown to
    ''' MakeReports.
    ''' </summary>
    Private Function MakeReport(ByVal moshideNo As String, ByVal kaiCode As String, ByVal Nengetsu As String, ByVal MoshideKind As String, ByVal chkButsuName As Boolean, ByVal chkKouzoushiki As Boolean, ByVal chkUragaki As Boolean, ByVal filePathList As List(Of String)) As Boolean
        '該当データの取得
        Dim pageCount As Integer = 4
        ' All work files are keyed by the number, with single-letter prefixes, so several numbers
        ' can share TMP within one batch.
        Dim copyFile As String = copyFilePath & moshideNo
        Dim attachmentMol As String = attachmentFilePath & "k" & moshideNo & ".gif"
        Dim attachmentButu As String = attachmentFilePath & "u" & moshideNo & ".pdf"
        Dim attachmentSos As String = attachmentFilePath & "s" & moshideNo & ".gif"
        Dim attachmentSosPdf As String = attachmentFilePath & "s" & moshideNo & ".pdf"
        Dim attachmentYot As String = attachmentFilePath & "y" & moshideNo & ".gif"
        Dim attachmentYotPdf As String = attachmentFilePath & "y" & moshideNo & ".pdf"
        Try
            'Excelファイル取得
            If (IO.File.Exists(fileName)) Then
                ' The template is copied over any earlier copy so that CM1.xlsx itself stays
                ' unchanged; all edits and sheet deletions happen on the copy.
                File.Copy(fileName, copyFile & ".xlsx", True)
            Else
                Throw New Exception("テンプレートファイルが存在しません")
            End If

            ' Excelファイルを開く
            If Not Open(copyFile & ".xlsx") Then
                Throw New Exception("コピーファイルが存在しません")
            End If

            Dim ds As New DataSet
            Dim dba As New DBAccess(OfferModule.accessDbPath)
            Using dam As New CM1DataAccess(dba)
                ds = dam.SelectMoshidesyoData(moshideNo, kaiCode, Nengetsu)
            End Using
            ' Without a main row there is no report, and nothing is added to filePathList.
            If ds.Tables.Count = 0 Then
                Return False
            End If
            If ds.Tables(0).Rows.Count = 0 Then
                Return False
            End If

            ' Use-code rows and composition rows come through separate connections, each disposed
            ' by its Using block. Their tables may be empty, which SetReportDataCM1 checks.
            Dim ds2 As New DataSet
            Dim dba2 As New DBAccess(OfferModule.accessDbPath)
            Using dam2 As New CM1DataAccess(dba2)
                ds2 = dam2.SelectMoshidesyoDataYoto(moshideNo, kaiCode, Nengetsu, MoshideKind)
            End Using
            Dim ds3 As New DataSet
            Dim dba3 As New DBAccess(OfferModule.accessDbPath)
            Using dam2 As New CM1DataAccess(dba3)
                ds3 = dam2.SelectMoshidesyoDataSosei(moshideNo, kaiCode, Nengetsu, MoshideKind)
            End Using

            Dim conv As New ImageConverter()
            '分子はバイト配列で取得する
            If IsDBNull(ds.Tables(0).Rows(0)("MOLFILE")) OrElse CType(ds.Tables(0).Rows(0)("MOLFILE"), Byte()).Length = 0 Then
                attachmentMol = String.Empty
            Else
                Dim molfile() As Byte = ds.Tables(0).Rows(0)("MOLFILE")
                Dim keap As String = String.Empty
                ' The stored bytes are handed to util.CreateMolFile together with the gif path,
                ' and the picture inserted later is read from that path.
                util.CreateMolFile(keap, attachmentMol, molfile)
            End If

            'CM1基礎情報の設定
            Dim isForceOtherPage As Boolean = False
            Dim isSoseiOtherPage As Boolean = False

            ' forceOtherPage is set when the name exceeds 50 characters; soseiOtherPage is set
            ' when the composition text exceeds 200. Both flags decide which optional sheets are
            ' kept below.
            SetReportDataCM1(CM1_SHEET, ds, ds2, ds3, chkButsuName, chkKouzoushiki, attachmentMol, isForceOtherPage, isSoseiOtherPage)

            ' The name sheet is filled when the user asked for it or when the name did not fit on
            ' the main sheet.
            If chkButsuName Or isForceOtherPage Then
                SetReportDataCM3(CM3_SHEET, ds)
            End If

            If chkKouzoushiki Then
                SetReportDataCM2(CM2_SHEET, ds, attachmentMol)
            End If

            If isSoseiOtherPage Then
                Dim ukeno As String = ""
                If Not IsDBNull(ds.Tables(0).Rows(0)("UKENO")) OrElse Not String.IsNullOrEmpty(ds.Tables(0).Rows(0)("UKENO").ToString()) Then
                    ukeno = ds.Tables(0).Rows(0)("UKENO").ToString()
                End If
                ' Reached only when composition rows exist, because soseiOtherPage is set only
                ' inside the loop over ds3 rows.
                SetReportDataCM5(CM5_SHEET, ds3, ukeno)
            End If

            If Not isSoseiOtherPage Then
                ' Unneeded sheets are deleted from the highest position down (4, then 3, then 2).
                ' A deletion therefore cannot move a sheet that is still to be checked to a
                ' different position number.
                worksheet = GetSheet(CM5_SHEET)
                worksheet.Delete()
                pageCount -= 1
            End If

            If Not (chkKouzoushiki) Then
                worksheet = GetSheet(CM2_SHEET)
                worksheet.Delete()
                pageCount -= 1
            End If

            If Not (chkButsuName) And Not (isForceOtherPage) Then
                worksheet = GetSheet(CM3_SHEET)
                worksheet.Delete()
                pageCount -= 1
            End If

            ' Saved after the deletions, so only the sheets that remain appear in the PDF.
            SavePdf(copyFile & ".pdf")
            filePathList.Add(copyFile & ".pdf")
            ' SUBFILE bytes are written unchanged to s<number>.pdf and queued directly after the
            ' report. The same field makes SetReportDataCM1 show the marker in the structure cell.
            If Not (IsDBNull(ds.Tables(0).Rows(0)("SUBFILE"))) AndAlso CType(ds.Tables(0).Rows(0)("SUBFILE"), Byte()).Length <> 0 Then
                Dim sosSubByte() As Byte = ds.Tables(0).Rows(0)("SUBFILE")
                Using sosfs As New FileStream(attachmentSosPdf, FileMode.Create, FileAccess.ReadWrite, FileShare.ReadWrite)
                    sosfs.Write(sosSubByte, 0, sosSubByte.Length)
                    System.Threading.Thread.Sleep(1000)
                End Using
                filePathList.Add(attachmentSosPdf)
            End If
            '用途根拠資料が正常に取得できた場合再度PDFを結合して保存する
            If Not IsDBNull(ds.Tables(0).Rows(0)("YOTOPROOF")) AndAlso CType(ds.Tables(0).Rows(0)("YOTOPROOF"), Byte()).Length <> 0 Then
                ' YOTOPROOF bytes are written to the y<number>.gif path and queued next for
                ' joining.
                Dim yotoproofByte() As Byte = ds.Tables(0).Rows(0)("YOTOPROOF")
                Using yoefs As New FileStream(attachmentYot, FileMode.Create, FileAccess.ReadWrite, FileShare.ReadWrite)
                    yoefs.Write(yotoproofByte, 0, yotoproofByte.Length)
                    System.Threading.Thread.Sleep(1000)
                End Using
                filePathList.Add(attachmentYot)
            End If
            '裏書有りチェックの場合、保存する
            If chkUragaki AndAlso Not (IsDBNull(ds.Tables(0).Rows(0)("URAGAKI"))) AndAlso CType(ds.Tables(0).Rows(0)("URAGAKI"), Byte()).Length <> 0 Then
                '再度PDFを結合して保存する
                Dim uraByte() As Byte = ds.Tables(0).Rows(0)("URAGAKI")
                Using youfs As New FileStream(attachmentButu, FileMode.Create, FileAccess.ReadWrite, FileShare.ReadWrite)
                    youfs.Write(uraByte, 0, uraByte.Length)
                    System.Threading.Thread.Sleep(1000)
                End Using
                filePathList.Add(attachmentButu)
            End If
        Catch ex As Exception
            Throw
        End Try
        Return True
    End Function

#Region "申請書出力用シートCM1"
    ''' <summary>
    ''' CM1レポートの編集
    ''' </summary>
    ''' <param name="sheetNo">レポートのシート番号</param>
    ''' <param name="data">レポートの出力データ</param>
    Private Sub SetReportDataCM1(ByVal sheetNo As Integer, ByVal data As DataSet, ByVal data2 As DataSet, ByVal data3 As DataSet, ByVal chkButsuName As Boolean, ByVal chkKouzoushiki As Boolean, ByVal attachmentFileName As String, ByRef forceOtherPage As Boolean, ByRef soseiOtherPage As Boolean)
        ' Reused three times: it first collects the joined use codes, is read again for the
        ' reference text, then is reset and collects the composition list.
        Dim retDate As String
        Try
            Dim cal As Calendar = New JapaneseCalendar()
            Dim dtfi As DateTimeFormatInfo = New CultureInfo("ja-JP", False).DateTimeFormat
            dtfi.Calendar = cal

            ' The main sheet becomes the current worksheet, which ButsuNameConvert below writes
            ' into.
            worksheet = GetSheet(sheetNo)

            Dim dr As DataRow = data.Tables(0).Rows(0)
            ' M3 is filled only when MOHOUHOU differs from Constants.KBN_02_IMPORT; otherwise the
            ' template value stays.
            If dr("MOHOUHOU").ToString <> Constants.KBN_02_IMPORT Then
                worksheet.Range(HOJIN_NAME1).Value2 = dr("HOJINNAME").ToString
            End If
            worksheet.Range(JIG_NAME).Value2 = dr("JIGNAME").ToString
            worksheet.Range(JIG_ADDRESS).Value2 = dr("JIGADDRESS").ToString
            If chkButsuName Then
                worksheet.Range(BUTSU_NAME).Value2 = OTHER_PAGE_STR
            Else
                ' Writes the formatted name, or the marker when it exceeds 50 characters, in which
                ' case it sets forceOtherPage.
                ButsuNameConvert(dr, BUTSU_NAME, forceOtherPage)
            End If

            ' AndAlso binds tighter than Or, so the marker appears when the structure sheet was
            ' chosen or SUBFILE holds bytes. AndAlso keeps the cast from running on DBNull.
            If chkKouzoushiki Or Not IsDBNull(dr("SUBFILE")) AndAlso CType(dr("SUBFILE"), Byte()).Length <> 0 Then
                worksheet.Range(KOUZO_FILE).Value2 = OTHER_PAGE_STR
            Else
                '添付ファイルを図と代えず設定
                If String.Empty.Equals(attachmentFileName) Then
                    worksheet.Range(KOUZO_FILE).Value2 = String.Empty
                Else
                    worksheet.Range(KOUZO_FILE).Value2 = String.Empty
                    '添付ファイルイメージを図として貼り付け
                    '  1. セル範囲に対して大きさを合わせる
                    '  2. 画像の大きさを元に貼り付け
                    '  3. グループ化してから位置・大きさを調整する

                    '1
                    '  1. セルを結合しているため、結合しているセル範囲を取得
                    '  2. セルの結合を行っていない場合はRangeを指定すればOK
                    Dim kObj As Object = worksheet.Range(KOUZO_FILE_RANGE)
                    ' Aspect ratio of the merged range, compared below with the image's ratio to
                    ' choose which side to fit.
                    Dim cellRatio As Double = CType(kObj.Width.ToString(), Single) / CType(kObj.Height.ToString(), Single)

                    '2
                    Dim kImg As Image = Image.FromFile(attachmentFileName)
                    ' Example: range 400x100 gives cellRatio 4. An 800x100 image has ratio 8,
                    ' which is above 4, so the width is fitted: 398.2 wide by 48.2 high. A 200x100
                    ' image has ratio 2, so the height is fitted: 198.2 wide by 98.2 high. Both
                    ' are offset 1.8 from the left and 1.0 from the top.
                    Dim gazouRatio As Double = kImg.Width / kImg.Height
                    ' Disposed straight after reading its size, because Image.FromFile keeps the
                    ' file open until disposal and AddPicture reads the same file.
                    kImg.Dispose()

                    '3.1
                    If gazouRatio > cellRatio Then
                        '横を合わせて縦適用
                        worksheet.Shapes.AddPicture(attachmentFileName, MsoTriState.msoCTrue, MsoTriState.msoCTrue, worksheet.Range(KOUZO_FILE).Left + 1.8, worksheet.Range(KOUZO_FILE).Top + 1.0, CType(kObj.Width.ToString(), Single) - 1.8, CType(kObj.Width.ToString(), Single) / gazouRatio - 1.8).ZOrder(MsoZOrderCmd.msoSendToBack)
                    Else
                        '縦を合わせて横適用
                        worksheet.Shapes.AddPicture(attachmentFileName, MsoTriState.msoCTrue, MsoTriState.msoCTrue, worksheet.Range(KOUZO_FILE).Left + 1.8, worksheet.Range(KOUZO_FILE).Top + 1.0, CType(kObj.Height.ToString(), Single) * gazouRatio - 1.8, CType(kObj.Height.ToString(), Single) - 1.8).ZOrder(MsoZOrderCmd.msoSendToBack)
                    End If
                End If
            End If

            ' Stored text is unescaped and line breaks are turned into spaces so the value stays
            ' on one cell line.
            worksheet.Range(SEIJYO).Value2 = util.UnEscapeString(dr("SEIJYO").ToString).Replace(vbNewLine, " ")

            ' With no year, O10 and both template cells M10 and Q10 are blanked. Otherwise only
            ' O10 receives the converted year and the template cells keep their content.
            If String.IsNullOrEmpty(dr("NENDO").ToString) Then
                worksheet.Range(NENDO).Value2 = String.Empty
                worksheet.Range(GENGO_TEMPLATE).Value2 = String.Empty
                worksheet.Range(NENDO_TEMPLATE).Value2 = String.Empty
            Else
                worksheet.Range(NENDO).Value2 = util.changeEraYear(dr("NENDO").ToString)
            End If
            ' An empty quantity leaves M11 as the template has it; otherwise the value gets a
            ' full-width space and "kg".
            If dr("MOSRYO").ToString.Length > 0 Then
                worksheet.Range(MOSRYO).Value2 = dr("MOSRYO").ToString & "　kg"
            End If
            retDate = ""
            Dim inputList As New List(Of String)
            ' Row j fills box group j+1 with the last three characters of YOTOCODE. "12345" gives
            ' "3", "4" and "5"; a one-character code "7" gives "", "" and "7". dic has six groups,
            ' so a seventh row finds no key.
            If Not data2.Tables.Count <= 0 AndAlso Not data2.Tables(0).Rows.Count <= 0 Then
                Dim dt As DataTable = data2.Tables(0)
                For j As Integer = 0 To dt.Rows.Count - 1
                    Dim drYoto As DataRow = dt.Rows(j)
                    Dim first As String
                    worksheet.Range(dic("YOTONO" & j + 1 & "_1")).Value2 = ReturnOneString(drYoto("YOTOCODE"), 3)
                    first = ReturnOneString(drYoto("YOTOCODE"), 3)
                    Dim second As String
                    worksheet.Range(dic("YOTONO" & j + 1 & "_2")).Value2 = ReturnOneString(drYoto("YOTOCODE"), 2)
                    second = ReturnOneString(drYoto("YOTOCODE"), 2)
                    Dim third As String
                    worksheet.Range(dic("YOTONO" & j + 1 & "_3")).Value2 = ReturnOneString(drYoto("YOTOCODE"), 1)
                    third = ReturnOneString(drYoto("YOTOCODE"), 1)
                    retDate = retDate & first & second & third
                    ' The codes are joined with "、", for example "345、678", and the result goes
                    ' into M12; M12 stays unchanged when there are no rows.
                    If j <> dt.Rows.Count - 1 Then
                        retDate = retDate & "、"
                    End If
                Next
                worksheet.Range(YOTONO).Value2 = retDate
            End If
            worksheet.Range(LOC_NAME).Value2 = dr("LOCNAME").ToString

            '参考情報10の設定
            Dim sanko As New StringBuilder

            ' Builds the reference text: the free text on its own line, then labelled quantities,
            ' use codes and the previous receipt number. Each part is skipped when its source is
            ' empty.
            If dr("SANKO").ToString.Length > 0 Then
                sanko.AppendLine(dr("SANKO").ToString)
            End If
            If dr("ZEN_KAKUNIN").ToString.Length > 0 Then
                sanko.Append("確認数量:").Append(dr("ZEN_KAKUNIN").ToString).Append("kg、")
            End If
            If dr("ZEN_KANKYO_KAKUNIN").ToString.Length > 0 Then
                sanko.Append("確認環境排出数量:").Append(dr("ZEN_KANKYO_KAKUNIN").ToString).Append("kg、")
            End If
            If dr("ZEN_JISSEKI").ToString.Length > 0 Then
                sanko.Append("実績数量:").Append(dr("ZEN_JISSEKI").ToString).Append("kg、")
            End If
            If dr("ZEN_KANKYO_JISSEKI").ToString.Length > 0 Then
                sanko.Append("実績環境排出数量:").Append(dr("ZEN_KANKYO_JISSEKI").ToString).Append("kg、")
            End If
            If retDate.Length > 0 Then
                sanko.Append("用途番号:").Append(retDate).Append("、")
            End If
            If dr("ZEN_UKENO").ToString.Length > 0 Then
                sanko.Append("受付番号:").Append(dr("ZEN_UKENO").ToString)
            End If
            ' Only one trailing "、" is removed. The receipt-number part adds none, so the text
            ' ends cleanly whether or not that part is present.
            If sanko.ToString.EndsWith("、") Then
                sanko.Remove(sanko.Length - 1, 1)
            End If
            worksheet.Range(Me.SANKO).Value2 = sanko.ToString

            retDate = ""
            ' Each composition row becomes "number name range". Equal min and max give "5%";
            ' otherwise they give "3%－5%". Entries are joined with "、", and SOSEI is untouched
            ' when there are no rows.
            If Not data3.Tables.Count <= 0 AndAlso Not data3.Tables(0).Rows.Count <= 0 Then
                Dim dt As DataTable = data3.Tables(0)
                For j As Integer = 0 To dt.Rows.Count - 1
                    Dim drSosei As DataRow = dt.Rows(j)
                    Dim no As String = drSosei("KASHINNO").ToString
                    Dim name As String = drSosei("KASHINNAME").ToString
                    Dim min As String = drSosei("MINCONTENT").ToString
                    Dim max As String = drSosei("MAXCONTENT").ToString
                    Dim val As String = ""
                    If min = max Then
                        val = max & "%"
                    Else
                        val = min & "%－" & max & "%"
                    End If

                    retDate = retDate & no & "　" & name & "　" & val
                    If j <> dt.Rows.Count - 1 Then
                        retDate = retDate & "、"
                    End If
                Next

                '200文字を超えている場合は、別紙対応とする
                If 200 < retDate.Length Then
                    ' soseiOtherPage tells MakeReport to fill and keep the CM5 sheet; this method
                    ' never sets it back to False.
                    worksheet.Range(SOSEI).Value2 = OTHER_PAGE_STR
                    soseiOtherPage = True
                Else
                    worksheet.Range(SOSEI).Value2 = retDate
                End If
            End If

            'CM1事業者情報
            worksheet.Range(HOJIN_NAME2).Value2 = dr("HOJINNAME").ToString
            worksheet.Range(YAKUSYOKU).Value2 = dr("YAKUSYOKU").ToString & " " & dr("DAISHIMEI").ToString
            worksheet.Range(ADDRESS).Value2 = dr("ADDRESS").ToString
            ' Digit boxes with zero padding. MOSRYO "1234567" gives "0", "1", "2", "3", "5", "6",
            ' "7"; the "4" is never written. DBNull fills every box with "0".
            worksheet.Range(MOSRYO_1).Value2 = ReturnOneStringPadZero(dr("MOSRYO"), 8)
            worksheet.Range(MOSRYO_2).Value2 = ReturnOneStringPadZero(dr("MOSRYO"), 7)
            worksheet.Range(MOSRYO_3).Value2 = ReturnOneStringPadZero(dr("MOSRYO"), 6)
            worksheet.Range(MOSRYO_4).Value2 = ReturnOneStringPadZero(dr("MOSRYO"), 5)
            worksheet.Range(MOSRYO_5).Value2 = ReturnOneStringPadZero(dr("MOSRYO"), 3)
            worksheet.Range(MOSRYO_6).Value2 = ReturnOneStringPadZero(dr("MOSRYO"), 2)
            worksheet.Range(MOSRYO_7).Value2 = ReturnOneStringPadZero(dr("MOSRYO"), 1)
            worksheet.Range(ZEN_KAJISSEKI).Value2 = dr("ZEN_KAJISSEKI").ToString
            worksheet.Range(POLYMER).Value2 = dr("POLYMER").ToString
            worksheet.Range(PRINCIPAL).Value2 = dr("PRINCIPAL").ToString
            worksheet.Range(MATERIAL).Value2 = dr("MATERIAL").ToString

            worksheet.Range(ZEN_KAKUNIN_1).Value2 = ReturnOneStringPadZero(dr("ZEN_KAKUNIN"), 8)
            worksheet.Range(ZEN_KAKUNIN_2).Value2 = ReturnOneStringPadZero(dr("ZEN_KAKUNIN"), 7)
            worksheet.Range(ZEN_KAKUNIN_3).Value2 = ReturnOneStringPadZero(dr("ZEN_KAKUNIN"), 6)
            worksheet.Range(ZEN_KAKUNIN_4).Value2 = ReturnOneStringPadZero(dr("ZEN_KAKUNIN"), 5)
            worksheet.Range(ZEN_KAKUNIN_5).Value2 = ReturnOneStringPadZero(dr("ZEN_KAKUNIN"), 3)
            worksheet.Range(ZEN_KAKUNIN_6).Value2 = ReturnOneStringPadZero(dr("ZEN_KAKUNIN"), 2)
            worksheet.Range(ZEN_KAKUNIN_7).Value2 = ReturnOneStringPadZero(dr("ZEN_KAKUNIN"), 1)
            worksheet.Range(ZEN_JISSEKI_1).Value2 = ReturnOneStringPadZero(dr("ZEN_JISSEKI"), 8)
            worksheet.Range(ZEN_JISSEKI_2).Value2 = ReturnOneStringPadZero(dr("ZEN_JISSEKI"), 7)
            worksheet.Range(ZEN_JISSEKI_3).Value2 = ReturnOneStringPadZero(dr("ZEN_JISSEKI"), 6)
            worksheet.Range(ZEN_JISSEKI_4).Value2 = ReturnOneStringPadZero(dr("ZEN_JISSEKI"), 5)
            worksheet.Range(ZEN_JISSEKI_5).Value2 = ReturnOneStringPadZero(dr("ZEN_JISSEKI"), 3)
            worksheet.Range(ZEN_JISSEKI_6).Value2 = ReturnOneStringPadZero(dr("ZEN_JISSEKI"), 2)
            worksheet.Range(ZEN_JISSEKI_7).Value2 = ReturnOneStringPadZero(dr("ZEN_JISSEKI"), 1)
            worksheet.Range(ZEN_KAKUNINKAN_1).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_KAKUNIN"), 8)
            worksheet.Range(ZEN_KAKUNINKAN_2).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_KAKUNIN"), 7)
            worksheet.Range(ZEN_KAKUNINKAN_3).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_KAKUNIN"), 6)
            worksheet.Range(ZEN_KAKUNINKAN_4).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_KAKUNIN"), 5)
            worksheet.Range(ZEN_KAKUNINKAN_5).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_KAKUNIN"), 3)
            worksheet.Range(ZEN_KAKUNINKAN_6).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_KAKUNIN"), 2)
            worksheet.Range(ZEN_KAKUNINKAN_7).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_KAKUNIN"), 1)
            worksheet.Range(ZEN_JISSEKIKAN_1).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_JISSEKI"), 8)
            worksheet.Range(ZEN_JISSEKIKAN_2).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_JISSEKI"), 7)
            worksheet.Range(ZEN_JISSEKIKAN_3).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_JISSEKI"), 6)
            worksheet.Range(ZEN_JISSEKIKAN_4).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_JISSEKI"), 5)
            worksheet.Range(ZEN_JISSEKIKAN_5).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_JISSEKI"), 3)
            worksheet.Range(ZEN_JISSEKIKAN_6).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_JISSEKI"), 2)
            worksheet.Range(ZEN_JISSEKIKAN_7).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_JISSEKI"), 1)

            ' Right-aligned receipt-number boxes. "ABC" leaves boxes 1 to 16 empty and puts A, B
            ' and C into boxes 17 to 19; DBNull leaves all boxes empty.
            worksheet.Range(ZEN_UKE_NO_1).Value2 = ReturnOneString(dr("ZEN_UKENO"), 19)
            worksheet.Range(ZEN_UKE_NO_2).Value2 = ReturnOneString(dr("ZEN_UKENO"), 18)
            worksheet.Range(ZEN_UKE_NO_3).Value2 = ReturnOneString(dr("ZEN_UKENO"), 17)
            worksheet.Range(ZEN_UKE_NO_4).Value2 = ReturnOneString(dr("ZEN_UKENO"), 16)
            worksheet.Range(ZEN_UKE_NO_5).Value2 = ReturnOneString(dr("ZEN_UKENO"), 15)
            worksheet.Range(ZEN_UKE_NO_6).Value2 = ReturnOneString(dr("ZEN_UKENO"), 14)
            worksheet.Range(ZEN_UKE_NO_7).Value2 = ReturnOneString(dr("ZEN_UKENO"), 13)
            worksheet.Range(ZEN_UKE_NO_8).Value2 = ReturnOneString(dr("ZEN_UKENO"), 12)
            worksheet.Range(ZEN_UKE_NO_9).Value2 = ReturnOneString(dr("ZEN_UKENO"), 11)
            worksheet.Range(ZEN_UKE_NO_10).Value2 = ReturnOneString(dr("ZEN_UKENO"), 10)
            worksheet.Range(ZEN_UKE_NO_11).Value2 = ReturnOneString(dr("ZEN_UKENO"), 9)
            worksheet.Range(ZEN_UKE_NO_12).Value2 = ReturnOneString(dr("ZEN_UKENO"), 8)
            worksheet.Range(ZEN_UKE_NO_13).Value2 = ReturnOneString(dr("ZEN_UKENO"), 7)
            worksheet.Range(ZEN_UKE_NO_14).Value2 = ReturnOneString(dr("ZEN_UKENO"), 6)
            worksheet.Range(ZEN_UKE_NO_15).Value2 = ReturnOneString(dr("ZEN_UKENO"), 5)
            worksheet.Range(ZEN_UKE_NO_16).Value2 = ReturnOneString(dr("ZEN_UKENO"), 4)
            worksheet.Range(ZEN_UKE_NO_17).Value2 = ReturnOneString(dr("ZEN_UKENO"), 3)
            worksheet.Range(ZEN_UKE_NO_18).Value2 = ReturnOneString(dr("ZEN_UKENO"), 2)
            worksheet.Range(ZEN_UKE_NO_19).Value2 = ReturnOneString(dr("ZEN_UKENO"), 1)
            worksheet.Range(UKE_NO_1).Value2 = ReturnOneString(dr("UKENO"), 19)
            worksheet.Range(UKE_NO_2).Value2 = ReturnOneString(dr("UKENO"), 18)
            worksheet.Range(UKE_NO_3).Value2 = ReturnOneString(dr("UKENO"), 17)
            worksheet.Range(UKE_NO_4).Value2 = ReturnOneString(dr("UKENO"), 16)
            worksheet.Range(UKE_NO_5).Value2 = ReturnOneString(dr("UKENO"), 15)
            worksheet.Range(UKE_NO_6).Value2 = ReturnOneString(dr("UKENO"), 14)
            worksheet.Range(UKE_NO_7).Value2 = ReturnOneString(dr("UKENO"), 13)
            worksheet.Range(UKE_NO_8).Value2 = ReturnOneString(dr("UKENO"), 12)
            worksheet.Range(UKE_NO_9).Value2 = ReturnOneString(dr("UKENO"), 11)
            worksheet.Range(UKE_NO_10).Value2 = ReturnOneString(dr("UKENO"), 10)
            worksheet.Range(UKE_NO_11).Value2 = ReturnOneString(dr("UKENO"), 9)
            worksheet.Range(UKE_NO_12).Value2 = ReturnOneString(dr("UKENO"), 8)
            worksheet.Range(UKE_NO_13).Value2 = ReturnOneString(dr("UKENO"), 7)
            worksheet.Range(UKE_NO_14).Value2 = ReturnOneString(dr("UKENO"), 6)
            worksheet.Range(UKE_NO_15).Value2 = ReturnOneString(dr("UKENO"), 5)
            worksheet.Range(UKE_NO_16).Value2 = ReturnOneString(dr("UKENO"), 4)
            worksheet.Range(UKE_NO_17).Value2 = ReturnOneString(dr("UKENO"), 3)
            worksheet.Range(UKE_NO_18).Value2 = ReturnOneString(dr("UKENO"), 2)
            worksheet.Range(UKE_NO_19).Value2 = ReturnOneString(dr("UKENO"), 1)

            '問い合わせ先
            worksheet.Range(BUSHO).Value2 = dr("BUSHO").ToString
            worksheet.Range(SHIMEI).Value2 = dr("SHIMEI").ToString
            worksheet.Range(TEL).Value2 = dr("TEL").ToString
            worksheet.Range(ADDRESS2).Value2 = dr("HEN_ADDRESS").ToString
            worksheet.Range(MAIL).Value2 = dr("MAIL").ToString
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "申請書出力用シートCM2"
    ''' <summary>
    ''' CM2レポートの編集
    ''' </summary>
    ''' <param name="sheetNo">レポートのシート番号</param>
    ''' <param name="data">レポートの出力データ</param>
    Private Sub SetReportDataCM2(ByVal sheetNo As Integer, ByVal data As DataSet, ByVal attachmentFileName As String)
        Try
            ' Fills the structure sheet: the receipt number, the picture at its original size
            ' (width and height -1), and the whole sheet scaled to one page.
            worksheet = GetSheet(sheetNo)

            Dim dr As DataRow = data.Tables(0).Rows(0)
            worksheet.Range(CM2_MOSHIDE_NO).Value2 = dr("UKENO")

            '添付ファイルを図と代えず設定
            If String.Empty.Equals(attachmentFileName) Then
                worksheet.Range(CM2_KOUZO_FILE).Value2 = String.Empty
            Else
                worksheet.Range(CM2_KOUZO_FILE).Value2 = String.Empty

                '添付ファイルイメージを図として貼り付け
                worksheet.Shapes.AddPicture(attachmentFileName, MsoTriState.msoCTrue, MsoTriState.msoCTrue, _
                                    worksheet.Range(CM2_KOUZO_FILE).Left + 1.0, worksheet.Range(CM2_KOUZO_FILE).Top + 1.0, _
                                    -1, -1).ZOrder(MsoZOrderCmd.msoSendToBack)
            End If
            ' Zoom = False makes Excel use the FitToPages settings, so a large picture is shrunk
            ' onto a single page instead of spreading across pages.
            With worksheet.PageSetup
                .Zoom = False
                .FitToPagesTall = 1
                .FitToPagesWide = 1
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "申請書出力用シートCM3"
    ''' <summary>
    ''' CM3レポートの編集
    ''' </summary>
    ''' <param name="sheetNo">レポートのシート番号</param>
    ''' <param name="data">レポートの出力データ</param>
    Private Sub SetReportDataCM3(ByVal sheetNo As Integer, ByVal data As DataSet)
        Try
            worksheet = GetSheet(sheetNo)

            Dim dr As DataRow = data.Tables(0).Rows(0)
            worksheet.Range(CM3_MOSHIDE_NO).Value2 = dr("UKENO")

            ' isCM1 is False, so the full formatted name is written at any length and no marker is
            ' used. The literal passed for forceOtherPage has no effect here.
            ButsuNameConvert(dr, CM3_BUTSU_NAME, True, False)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "申請書出力用シートCM5"
    ''' <summary>
    ''' CM5レポートの編集
    ''' </summary>
    ''' <param name="sheetNo">レポートのシート番号</param>
    ''' <param name="data">レポートの出力データ</param>
    Private Sub SetReportDataCM5(ByVal sheetNo As Integer, ByVal data3 As DataSet, ByVal ukeno As String)
        Try
            ' Splits the composition list across up to five 76-row page blocks. Each block gets
            ' the receipt number and as much of the "、"-joined list as fits within 3220
            ' characters. The print area is then set to end at the last page used.
            worksheet = GetSheet(sheetNo)

            Dim dt As DataTable = data3.Tables(0)
            Dim pageCount As Integer = 1
            Dim moshideNoCell As String = CM5_MOSHIDE_NO
            Dim buttuCell As String = CM5_BUTSU_NAME
            Dim outputValue As String = ""
            For dtIdx = 0 To dt.Rows.Count - 1
                Dim dr As DataRow = dt.Rows(dtIdx)
                Dim kashinNo As String = dr("KASHINNO").ToString
                Dim kashinName As String = dr("KASHINNAME").ToString
                Dim minContent As String = dr("MINCONTENT").ToString
                Dim maxContent As String = dr("MAXCONTENT").ToString
                Dim contentString As String = ""
                Dim contentValue As String = ""
                If minContent = maxContent Then
                    contentValue = maxContent & "%"
                Else
                    contentValue = minContent & "%－" & maxContent & "%"
                End If
                contentString = kashinNo & "　" & kashinName & "　" & contentValue

                ' Adding this entry would pass 3220 characters, so the text collected so far,
                ' ending in "、", is written to the current page. The entry then opens the next
                ' page. On the first break pageCount becomes 2 and the cells move to D79 and B82.
                If (outputValue.Length + contentString.Length) > 3220 Then
                    '改ページ処理にて終端文字（"、"）が入る場合次ページへ、それ以外の場合は次のセルへ
                    pageCount += 1
                    worksheet.Range(moshideNoCell).Value2 = ukeno
                    worksheet.Range(buttuCell).Value2 = outputValue

                    ' GetNextCell returns Nothing for pages above 5.
                    moshideNoCell = GetNextCell(pageCount, 1)
                    buttuCell = GetNextCell(pageCount, 2)
                    outputValue = contentString
                Else
                    outputValue += contentString
                End If
                ' The separator follows every entry except the last, including one that ends up
                ' last on a page.
                If Not dtIdx = dt.Rows.Count - 1 Then
                    outputValue += "、"
                End If
            Next

            worksheet.Range(moshideNoCell).Value2 = ukeno
            worksheet.Range(buttuCell).Value2 = outputValue

            ' With pageCount 3 the print area becomes A1:L228, so blocks that remain empty are not
            ' printed.
            worksheet.PageSetup.PrintArea = CM5_PRINT_AREA.Replace("{0}", GetNextCell(pageCount, 3))

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#End Region

#Region "ユーティリティ"

    ''' <summary>
    ''' Returns the character at position digit, counted from the end (1 means the last). "2024"
    ''' gives "4" for digit 1 and "2" for digit 4. DBNull, or a value shorter than digit, gives an
    ''' empty string.
    ''' </summary>
    Private Function ReturnOneString(ByVal obj As Object, ByVal digit As Integer) As String
        If DBNull.Value.Equals(obj) Then
            ReturnOneString = String.Empty
        Else
            If obj.ToString.Length < digit Then
                ReturnOneString = String.Empty
            Else
                ReturnOneString = obj.ToString().Substring(obj.ToString.Length - digit, 1)
            End If
        End If
    End Function

    ''' <summary>
    ''' Same selection as ReturnOneString, but DBNull or a too-short value gives "0", which fills
    ''' the leading quantity boxes with zeros.
    ''' </summary>
    Private Function ReturnOneStringPadZero(ByVal obj As Object, ByVal digit As Integer) As String
        If DBNull.Value.Equals(obj) Then
            ReturnOneStringPadZero = "0"
        Else
            If obj.ToString.Length < digit Then
                ReturnOneStringPadZero = "0"
            Else
                ReturnOneStringPadZero = obj.ToString().Substring(obj.ToString.Length - digit, 1)
            End If
        End If
    End Function

    ''' <summary>
    ''' Converts stored name markup into plain text and writes it with character formatting. ↑…↓ is
    ''' superscript, ↓…↑ is subscript, ▲…▼ is italic, and inside △…▽ digits 1 to 9 go through
    ''' ConvertNumberToRomen. On a main-sheet cell (isCM1), a result over 50 characters writes the
    ''' marker instead and sets forceOtherPage.
    ''' </summary>
    Private Sub ButsuNameConvert(ByVal dr As DataRow, ByVal cell As String, ByRef forceOtherPage As Boolean, Optional ByVal isCM1 As Boolean = True)
        Dim retStr As String = String.Empty
        ' 1-based position of the next output character. Marker characters skip the increment, so
        ' recorded spans match the written text. "H↓2↑O" gives "H2O" with a subscript span at
        ' start 2, length 1.
        Dim cnt As Integer = 1
        Dim SuperScriptFlg As Boolean = False
        Dim superscriptSAL As New StartAndLength
        Dim superScriptAre As New List(Of StartAndLength)
        Dim subScriptFlg As Boolean = False
        Dim subscriptSAL As New StartAndLength
        Dim subScriptAre As New List(Of StartAndLength)
        Dim kakomiFlg As Boolean = False
        Dim italicFlg As Boolean = False
        Dim kakomiSAL As New StartAndLength
        Dim kakomiAre As New List(Of StartAndLength)

        For Each cha As Char In util.UnEscapeString(dr("BUTSUNAME").ToString).Replace(vbNewLine, " ").ToArray
            Select Case cha
                ' Closes an open subscript; otherwise it opens a superscript span at the current
                ' position. "↓" below mirrors this, so the same pair of arrows serves both
                ' formats.
                Case "↑"
                    If subScriptFlg Then
                        subScriptFlg = False
                        subScriptAre.Add(subscriptSAL)
                    Else
                        SuperScriptFlg = True
                        superscriptSAL = New StartAndLength With {.start = cnt, .length = 0}
                    End If
                    Continue For
                Case "↓"
                    If SuperScriptFlg Then
                        SuperScriptFlg = False
                        superScriptAre.Add(superscriptSAL)
                    Else
                        subScriptFlg = True
                        subscriptSAL = New StartAndLength With {.start = cnt, .length = 0}
                    End If
                    Continue For
                ' Inside the enclosed span, only digits are replaced; other characters are kept as
                ' they are.
                Case "△"
                    kakomiFlg = True
                    Continue For
                Case "▽"
                    kakomiFlg = False
                    Continue For
                ' Italic span; its start and length are tracked in kakomiSAL and kakomiAre.
                Case "▲"
                    italicFlg = True
                    kakomiSAL = New StartAndLength With {.start = cnt, .length = 0}
                    Continue For
                Case "▼"
                    italicFlg = False
                    kakomiAre.Add(kakomiSAL)
                    Continue For
                Case Else

            End Select

            ' c is what is written, so only c changes in the enclosed case; the span lengths count
            ' the output character.
            Dim c As Char = cha
            If SuperScriptFlg Then
                superscriptSAL.length += 1
            End If
            If subScriptFlg Then
                subscriptSAL.length += 1
            End If
            If kakomiFlg Then
                ' Full-width digits １ to ９ are narrowed first so Integer.TryParse can read them.
                If Regex.IsMatch(cha, "[１-９]") Then
                    cha = StrConv(cha, VbStrConv.Narrow)
                End If
                Dim cahi As Integer
                ' A failed parse leaves cahi at 0, so non-digits and 0 are kept unchanged.
                Integer.TryParse(cha, cahi)
                If cahi = 0 Then
                    c = cha
                Else
                    c = ConvertNumberToRomen(cahi)
                End If
            End If
            If italicFlg Then
                kakomiSAL.length += 1
            End If

            retStr = retStr & c
            cnt += 1
        Next
        ' The 50-character limit counts the converted text without markers. On CM3 (isCM1 False)
        ' it is ignored.
        If retStr.Length > 50 Then
            'エントリーするセルがCM1ならば別紙対応を行う
            If isCM1 Then
                worksheet.Range(cell).Value2 = OTHER_PAGE_STR
                forceOtherPage = True
                Exit Sub
            End If
        End If
        ' Text is written before formatting, because Characters addresses positions within the
        ' cell's current value.
        worksheet.Range(cell).Value2 = retStr
        For Each sal In superScriptAre
            worksheet.Range(cell).Characters(Start:=sal.start, Length:=sal.length).Font.Superscript = True
        Next
        For Each sal In subScriptAre
            worksheet.Range(cell).Characters(Start:=sal.start, Length:=sal.length).Font.Subscript = True
        Next
        For Each sal In kakomiAre
            worksheet.Range(cell).Characters(Start:=sal.start, Length:=sal.length).Font.FontStyle = "斜体"
        Next

    End Sub

    ''' <summary>
    ''' CM5の出力先セルを取得する
    ''' </summary>
    ''' <param name="pageCount">ページカウント</param>
    ''' <param name="mode">出力モード 1:申出番号 2:物資名 3:印刷位置</param>
    ''' <returns></returns>
    Private Function GetNextCell(ByVal pageCount As Integer, ByVal mode As Integer) As String
        ' Maps a page number (1 to 5) and mode (1 receipt-number cell, 2 name cell, 3 last print
        ' row) to a constant; any other combination returns Nothing.
        GetNextCell = Nothing

        '申出番号
        If mode = 1 Then
            Select Case pageCount
                Case 1
                    Return CM5_MOSHIDE_NO
                Case 2
                    Return CM5_MOSHIDE_NO_2
                Case 3
                    Return CM5_MOSHIDE_NO_3
                Case 4
                    Return CM5_MOSHIDE_NO_4
                Case 5
                    Return CM5_MOSHIDE_NO_5
            End Select
            Exit Function
        End If
        '物資名
        If mode = 2 Then
            Select Case pageCount
                Case 1
                    Return CM5_BUTSU_NAME
                Case 2
                    Return CM5_BUTSU_NAME_2
                Case 3
                    Return CM5_BUTSU_NAME_3
                Case 4
                    Return CM5_BUTSU_NAME_4
                Case 5
                    Return CM5_BUTSU_NAME_5
            End Select
            Exit Function
        End If
        '印刷位置
        If mode = 3 Then
            Select Case pageCount
                Case 1
                    Return CM5_PRINT_ROW
                Case 2
                    Return CM5_PRINT_ROW_2
                Case 3
                    Return CM5_PRINT_ROW_3
                Case 4
                    Return CM5_PRINT_ROW_4
                Case 5
                    Return CM5_PRINT_ROW_5
            End Select
            Exit Function
        End If
    End Function

#End Region

End Class
