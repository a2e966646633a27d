' Builds one printable PDF for a batch of application numbers from an Excel template. For each
' number, MakeReport copies the template into the TMP folder and loads the main row and its YOTO
' rows through CM1DataAccess. It then fills the first sheet, and also the second sheet when the
' BUTSUNAME goes to a separate page, saves the workbook as PDF and writes the YOTOPROOF and
' URAGAKI byte columns to files beside it, adding each produced path to one shared list.
' MakeReportsTeiseisan merges that list, in order, into printData\print.pdf by running pdfBox.cmd,
' then releases Excel and deletes TMP. The field worksheet carries the current sheet into
' ButsuNameConvert, so a sheet must be selected before a name is written.
Imports Common
Imports System.Text
Imports System.IO
Imports OfferSystem.Offer.DataAccess

''' <summary>
''' Drives the workbook through the ExcelManager members Open, GetSheet, SavePdf and ReleaseExcel,
''' which this class calls but does not define.
''' </summary>
Public Class CM1_1
    Inherits ExcelManager

    ''' <summary>
    ''' Supplies changeEraYear for the year cell and UnEscapeString for BUTSUNAME.
    ''' </summary>
    Private util As New Utils

    ''' <summary>
    ''' Sheet indexes passed to GetSheet; sheet 1 is always filled, while sheet 2 is filled or
    ''' deleted depending on where BUTSUNAME is printed.
    ''' </summary>
    Private Const CM1_1_SHEET As Integer = 1

    Private Const CM3_SHEET As Integer = 2

    '他ページ設定文字列
    Private Const OTHER_PAGE_STR As String = "別紙参照"
    ''' <summary>
    ''' Cell addresses in A1 notation. BUTSU_NAME receives either the converted name or
    ''' OTHER_PAGE_STR.
    ''' </summary>
    Private Const BUTSU_NAME As String = "M3"
    Private Const NENDO As String = "O4"
    ''' <summary>
    ''' GENGO_TEMPLATE and NENDO_TEMPLATE are never written with data; they are only blanked when
    ''' NENDO is empty.
    ''' </summary>
    Private Const GENGO_TEMPLATE As String = "M4"
    Private Const NENDO_TEMPLATE As String = "Q4"
    Private Const MOSRYO As String = "M5"
    ''' <summary>
    ''' Receives all YOTO codes joined with "、", built in the same loop that fills the per-digit
    ''' cells in dic.
    ''' </summary>
    Private Const YOTONO As String = "M6"
    ''' <summary>
    ''' Receives the multi-line reference text assembled from SANKO and the previous quantities.
    ''' </summary>
    Private Const SANKO As String = "M7"
    Private Const HOJIN_NAME As String = "X19"
    Private Const YAKUSYOKU As String = "X20"
    Private Const ADDRESS As String = "X21"
    ''' <summary>
    ''' Each PROCESS_NO cell takes one character, in order, from the first seven characters of
    ''' PROCESSNO.
    ''' </summary>
    Private Const PROCESS_NO_1 As String = "C31"
    Private Const PROCESS_NO_2 As String = "D31"
    Private Const PROCESS_NO_3 As String = "E31"
    Private Const PROCESS_NO_4 As String = "F31"
    Private Const PROCESS_NO_5 As String = "G31"
    Private Const PROCESS_NO_6 As String = "H31"
    Private Const PROCESS_NO_7 As String = "I31"
    ''' <summary>
    ''' Maps "YOTONO{row}_{position}" to a cell; rows 1 to 6 each get three cells, so the YOTO query
    ''' result can place at most six rows. Position 1 holds the third character from the right of
    ''' YOTOCODE, and position 3 holds the last character.
    ''' </summary>
    Private dic As Dictionary(Of String, String) = New Dictionary(Of String, String) From {
            {"YOTONO1_1", "O31"},
            {"YOTONO1_2", "P31"},
            {"YOTONO1_3", "Q31"},
            {"YOTONO2_1", "S31"},
            {"YOTONO2_2", "T31"},
            {"YOTONO2_3", "U31"},
            {"YOTONO3_1", "W31"},
            {"YOTONO3_2", "X31"},
            {"YOTONO3_3", "Y31"},
            {"YOTONO4_1", "AA31"},
            {"YOTONO4_2", "AB31"},
            {"YOTONO4_3", "AC31"},
            {"YOTONO5_1", "AE31"},
            {"YOTONO5_2", "AF31"},
            {"YOTONO5_3", "AG31"},
            {"YOTONO6_1", "AI31"},
            {"YOTONO6_2", "AJ31"},
            {"YOTONO6_3", "AK31"}
        }
    ''' <summary>
    ''' MOSRYO_1 to MOSRYO_8 take the 9th, 8th, 7th, 6th, 5th, 3rd, 2nd and 1st characters from the
    ''' right of MOSRYO. Missing positions show "0".
    ''' </summary>
    Private Const MOSRYO_1 As String = "AP31"
    Private Const MOSRYO_2 As String = "AQ31"
    Private Const MOSRYO_3 As String = "AR31"
    Private Const MOSRYO_4 As String = "AS31"
    Private Const MOSRYO_5 As String = "AT31"
    Private Const MOSRYO_6 As String = "AV31"
    Private Const MOSRYO_7 As String = "AW31"
    Private Const MOSRYO_8 As String = "AX31"
    Private Const ZEN_KAJISSEKI As String = "C35"
    ''' <summary>
    ''' The four ZEN_ quantity groups below use the same eight-position scheme as the MOSRYO cells.
    ''' </summary>
    Private Const ZEN_KAKUNIN_1 As String = "I35"
    Private Const ZEN_KAKUNIN_2 As String = "J35"
    Private Const ZEN_KAKUNIN_3 As String = "K35"
    Private Const ZEN_KAKUNIN_4 As String = "L35"
    Private Const ZEN_KAKUNIN_5 As String = "M35"
    Private Const ZEN_KAKUNIN_6 As String = "O35"
    Private Const ZEN_KAKUNIN_7 As String = "P35"
    Private Const ZEN_KAKUNIN_8 As String = "Q35"
    Private Const ZEN_JISSEKI_1 As String = "T35"
    Private Const ZEN_JISSEKI_2 As String = "U35"
    Private Const ZEN_JISSEKI_3 As String = "V35"
    Private Const ZEN_JISSEKI_4 As String = "W35"
    Private Const ZEN_JISSEKI_5 As String = "X35"
    Private Const ZEN_JISSEKI_6 As String = "Z35"
    Private Const ZEN_JISSEKI_7 As String = "AA35"
    Private Const ZEN_JISSEKI_8 As String = "AB35"
    Private Const ZEN_KAKUNINKAN_1 As String = "AE35"
    Private Const ZEN_KAKUNINKAN_2 As String = "AF35"
    Private Const ZEN_KAKUNINKAN_3 As String = "AG35"
    Private Const ZEN_KAKUNINKAN_4 As String = "AH35"
    Private Const ZEN_KAKUNINKAN_5 As String = "AI35"
    Private Const ZEN_KAKUNINKAN_6 As String = "AK35"
    Private Const ZEN_KAKUNINKAN_7 As String = "AL35"
    Private Const ZEN_KAKUNINKAN_8 As String = "AM35"
    Private Const ZEN_JISSEKIKAN_1 As String = "AP35"
    Private Const ZEN_JISSEKIKAN_2 As String = "AQ35"
    Private Const ZEN_JISSEKIKAN_3 As String = "AR35"
    Private Const ZEN_JISSEKIKAN_4 As String = "AS35"
    Private Const ZEN_JISSEKIKAN_5 As String = "AT35"
    Private Const ZEN_JISSEKIKAN_6 As String = "AV35"
    Private Const ZEN_JISSEKIKAN_7 As String = "AW35"
    Private Const ZEN_JISSEKIKAN_8 As String = "AX35"
    ''' <summary>
    ''' Nineteen cells per receipt number, right aligned: ZEN_UKE_NO_1 and UKE_NO_1 hold the 19th
    ''' character from the right, and the last cell holds the final character. Leading positions
    ''' beyond the value's length stay blank.
    ''' </summary>
    Private Const ZEN_UKE_NO_1 As String = "C39"
    Private Const ZEN_UKE_NO_2 As String = "D39"
    Private Const ZEN_UKE_NO_3 As String = "E39"
    Private Const ZEN_UKE_NO_4 As String = "F39"
    Private Const ZEN_UKE_NO_5 As String = "G39"
    Private Const ZEN_UKE_NO_6 As String = "H39"
    Private Const ZEN_UKE_NO_7 As String = "I39"
    Private Const ZEN_UKE_NO_8 As String = "J39"
    Private Const ZEN_UKE_NO_9 As String = "K39"
    Private Const ZEN_UKE_NO_10 As String = "L39"
    Private Const ZEN_UKE_NO_11 As String = "M39"
    Private Const ZEN_UKE_NO_12 As String = "N39"
    Private Const ZEN_UKE_NO_13 As String = "O39"
    Private Const ZEN_UKE_NO_14 As String = "P39"
    Private Const ZEN_UKE_NO_15 As String = "Q39"
    Private Const ZEN_UKE_NO_16 As String = "R39"
    Private Const ZEN_UKE_NO_17 As String = "S39"
    Private Const ZEN_UKE_NO_18 As String = "T39"
    Private Const ZEN_UKE_NO_19 As String = "U39"
    Private Const UKE_NO_1 As String = "AA39"
    Private Const UKE_NO_2 As String = "AB39"
    Private Const UKE_NO_3 As String = "AC39"
    Private Const UKE_NO_4 As String = "AD39"
    Private Const UKE_NO_5 As String = "AE39"
    Private Const UKE_NO_6 As String = "AF39"
    Private Const UKE_NO_7 As String = "AG39"
    Private Const UKE_NO_8 As String = "AH39"
    Private Const UKE_NO_9 As String = "AI39"
    Private Const UKE_NO_10 As String = "AJ39"
    Private Const UKE_NO_11 As String = "AK39"
    Private Const UKE_NO_12 As String = "AL39"
    Private Const UKE_NO_13 As String = "AM39"
    Private Const UKE_NO_14 As String = "AN39"
    Private Const UKE_NO_15 As String = "AO39"
    Private Const UKE_NO_16 As String = "AP39"
    Private Const UKE_NO_17 As String = "AQ39"
    Private Const UKE_NO_18 As String = "AR39"
    Private Const UKE_NO_19 As String = "AS39"

    ''' <summary>
    ''' Contact block on the first sheet; the cells are filled straight from the matching columns
    ''' with no formatting.
    ''' </summary>
    Private Const BUSHO As String = "L43"
    Private Const SHIMEI As String = "L44"
    Private Const ADDRESS2 As String = "Y43"
    Private Const TEL As String = "Y44"
    Private Const MAIL As String = "P45"

    ''' <summary>
    ''' Cells on the second sheet: the receipt number and the name, written without the 50-character
    ''' cutoff.
    ''' </summary>
    Private Const CM3_MOSHIDE_NO As String = "D3"
    Private Const CM3_BUTSU_NAME As String = "B6"

    ''' <summary>
    ''' Declared without a type, so it holds an Object and every Range call on it is late bound. It
    ''' is reassigned by GetSheet in each fill method and read by ButsuNameConvert and the sheet
    ''' deletion in MakeReport.
    ''' </summary>
    Private worksheet

    'XLSファイル
    Private fileName As String = Application.StartupPath & IO.Path.DirectorySeparatorChar _
                                & "Excel" & IO.Path.DirectorySeparatorChar & "CM1_1.xlsx"

    ''' <summary>
    ''' Working folder for the template copies, the per-application PDFs and the blob files.
    ''' MakeReportsTeiseisan deletes it with all its contents when it finishes.
    ''' </summary>
    Private copyFilePath As String = Application.StartupPath & IO.Path.DirectorySeparatorChar _
                                & "TMP" & IO.Path.DirectorySeparatorChar

    ''' <summary>
    ''' Attachments share the working folder, so they are removed along with it once the merge is
    ''' done.
    ''' </summary>
    Private attachmentFilePath As String = copyFilePath


    ''' <summary>
    ''' Output folder that survives the run; print.pdf in it is overwritten by each batch.
    ''' </summary>
    Private printFilePath As String = Application.StartupPath & IO.Path.DirectorySeparatorChar _
                                & "printData" & IO.Path.DirectorySeparatorChar

    Private printFileName As String = "print.pdf"


    ''' <summary>
    ''' Entry point for a batch: fills the shared path list through MakeReport, one call per number
    ''' in the given order, then merges the list into print.pdf. Numbers with no data add nothing to
    ''' the list. Returns the print.pdf path; an exception from any step propagates after the
    ''' Finally cleanup.
    ''' </summary>
    Public Function MakeReportsTeiseisan(ByVal moshideNos As List(Of String),
                                                ByVal kaiCode As String, ByVal Nengetsu As String, ByVal MoshideKind As String, ByVal chkBtsuName As Boolean, ByVal chkUragaki As Boolean) As String

        '一覧情報をセットするリスト
        Dim filePathList As New List(Of String)

        ' Both folders must exist before MakeReport copies the template and before pdfBox or
        ' File.Copy writes the output.
        If Not Directory.Exists(copyFilePath) Then
            Directory.CreateDirectory(copyFilePath)
        End If

        If Not Directory.Exists(printFilePath) Then
            Directory.CreateDirectory(printFilePath)
        End If

        Try
            For Each moshideNo As String In moshideNos

                '申請書毎に帳票を作成
                MakeReport(moshideNo, kaiCode, Nengetsu, MoshideKind, chkBtsuName, chkUragaki, filePathList)

            Next

            Dim cProc As New Process
            Dim cPsi As New ProcessStartInfo
            ' The command file is run with the input paths followed by the output path as its last
            ' argument.
            cPsi.FileName = Application.StartupPath & IO.Path.DirectorySeparatorChar & "pdfBox.cmd"
            cPsi.CreateNoWindow = True
            ' CreateNoWindow only takes effect when UseShellExecute is False.
            cPsi.UseShellExecute = False
            ' Quoted so that a startup path containing spaces reaches the command as one argument;
            ' pfp stays unquoted for File.Copy.
            Dim printFilePath2 As String = """" & printFilePath & printFileName & """"
            Dim pfp As String = Me.printFilePath & Me.printFileName

            'pdfBoxはそのままでは挿入順にファイルを読み込まないため、1度に挿入するファイルが1つの場合挿入せず直接ファイルを出力する
            Dim sb As New System.Text.StringBuilder
            ' cnt counts the input paths added to the current call, plus one. A call runs once two
            ' inputs are queued. Example with three files: f1 and f2 are merged into print.pdf,
            ' then print.pdf and f3 are merged into print.pdf again.
            Dim cnt As Integer = 1
            If filePathList.Count > 1 Then
                For Each filePath In filePathList
                    sb.Append(""""c).Append(filePath).Append(""""c).Append(" ")
                    cnt += 1
                    If cnt >= 3 Then
                        cPsi.Arguments = sb.ToString + printFilePath2
                        Process.Start(cPsi).WaitForExit()
                        cnt = 1
                        sb = New System.Text.StringBuilder
                        ' Seeds the next call with the partly merged output, so later files are
                        ' appended after everything merged so far and the list order is kept.
                        sb.Append(printFilePath2).Append(" ")
                    End If
                Next
                ' cnt is 2 here when one file is left over after the last full pair, and that file
                ' still has to be merged onto print.pdf.
                If cnt <> 1 Then
                    cPsi.Arguments = sb.ToString + printFilePath2
                    Process.Start(cPsi).WaitForExit()
                End If
            Else
                'filePathList(0)のファイルをpfpへコピー
                IO.File.Copy(filePathList(0), pfp, True)
            End If

        Finally
            ' Runs on success and on failure, so Excel is released and the temporary files are
            ' removed even when one application throws.
            Me.ReleaseExcel()

            If Directory.Exists(copyFilePath) Then
                Directory.Delete(copyFilePath, True)
            End If
        End Try

        ' The same path that pdfBox or File.Copy wrote, unquoted.
        Return Me.printFilePath & Me.printFileName

    End Function

    ''' <summary>
    ''' 申請書毎に帳票出力情報をセットし、Excelファイルを作成する
    ''' </summary>
    ''' <param name="moshideNo">申請書番号</param>
    ''' <param name="filePathList">帳票一覧データセットリスト</param>
    ''' <returns>作成成功時：True</returns>
    Private Function MakeReport(ByVal moshideNo As String,
                                ByVal kaiCode As String, ByVal Nengetsu As String, ByVal MoshideKind As String, ByVal chkButsuName As Boolean, ByVal chkUragaki As Boolean, ByVal filePathList As List(Of String)) As Boolean

        ' Decremented when sheet 2 is deleted; it is not read after that point.
        Dim CM3_sheetNumber As Integer = 2

        '申請書毎のファイル
        Dim copyFileName As String = copyFilePath & moshideNo

        ' Blob file names are built from a prefix letter and the number, so each application gets
        ' its own files inside the working folder.
        Dim attachmentFileName As String = attachmentFilePath & "k" & moshideNo & ".gif"
        Dim uragakiFileName As String = attachmentFilePath & "u" & moshideNo & ".pdf"
        Dim yotoProofFileName As String = attachmentFilePath & "y" & moshideNo & ".gif"
        Dim yotoUragakiFileName As String = attachmentFilePath & "y" & moshideNo & ".pdf"

        Try
            '申請書毎にXLSファイルをコピー
            If File.Exists(fileName) Then

                ' Overwrites any copy left for the same number, so repeating a number in
                ' moshideNos reuses one file name.
                File.Copy(fileName, copyFileName & ".xlsx", True)

            Else
                Throw New Exception("テンプレートファイルが存在しません")
            End If

            ' The filled copy, not the template, is what gets saved as PDF; the template stays
            ' unchanged.
            If Not Open(copyFileName & ".xlsx") Then
                Throw New Exception("コピーファイルが存在しません")
            End If

            Dim dttDate As DateTime
            Dim cldDate As Globalization.JapaneseCalendar

            Dim data As New DataSet

            'データベース接続
            Dim accessBase As New DBAccess(OfferModule.accessDbPath)

            'DB⇒データ取得
            Using daShinseiData As New CM1DataAccess(accessBase)
                data = daShinseiData.SelectMoshidesyoData(moshideNo, kaiCode, Nengetsu)
            End Using
            ' Without a main row nothing is saved or added to filePathList. The template copy
            ' stays in the working folder until the batch deletes it.
            If data.Tables.Count = 0 Then
                Return False
            Else
                If data.Tables(0).Rows.Count = 0 Then
                    Return False
                End If
            End If

            Dim data2 As New DataSet

            'データベース接続
            Dim accessBase2 As New DBAccess(OfferModule.accessDbPath)

            'DB⇒データ取得
            Using daShinseiData2 As New CM1DataAccess(accessBase2)
                ' Same connection setup again for the YOTO rows; MoshideKind is only passed to
                ' this query.
                data2 = daShinseiData2.SelectMoshidesyoDataYoto(moshideNo, kaiCode, Nengetsu, MoshideKind)
            End Using

            '排出事業場用のシートに帳票出力情報セット
            Dim cm1_1ForceOtherPage As Boolean = False
            ' Must run before the sheet decision below, because ButsuNameConvert sets
            ' cm1_1ForceOtherPage when the name is longer than 50 characters.
            SetReportDataCM1_1(Me.CM1_1_SHEET, data, data2, chkButsuName, attachmentFileName, cm1_1ForceOtherPage)


            ' Sheet 2 carries the full name whenever sheet 1 shows OTHER_PAGE_STR instead, either
            ' by the caller's choice or because the name was too long.
            If chkButsuName Or cm1_1ForceOtherPage Then

                '申請書用のシートに帳票出力情報セット
                SetReportDataCM3(Me.CM3_SHEET, data)

            End If

            If chkButsuName = False And cm1_1ForceOtherPage = False Then

                ' Deleting the unused sheet keeps it out of the saved PDF, so that PDF holds only
                ' the first sheet.
                worksheet = Me.GetSheet(CM3_sheetNumber)
                'シートを消去
                worksheet.Delete()

                CM3_sheetNumber = CM3_sheetNumber - 1

            End If

            'PDFにファイル出力
            SavePdf(copyFileName & ".pdf")
            ' The add order sets the merge order: report PDF first, then the YOTOPROOF file, then
            ' the URAGAKI file.
            filePathList.Add(copyFileName & ".pdf")

            ' A DBNull column or a zero-length array writes no file and adds no path.
            If Not IsDBNull(data.Tables(0).Rows(0)("YOTOPROOF")) Then
                Dim yotoProof As Byte() = CType(data.Tables(0).Rows(0)("YOTOPROOF"), Byte())
                If yotoProof.Length <> 0 Then
                    ' FileMode.Create truncates an existing file of the same name. The one-second
                    ' sleep runs while the stream is still open.
                    Using fs As New FileStream(yotoProofFileName, FileMode.Create, FileAccess.ReadWrite, FileShare.ReadWrite)
                        fs.Write(yotoProof, 0, yotoProof.Length)
                        'ファイルを書き込んで出力.
                        Threading.Thread.Sleep(1000)
                    End Using
                    filePathList.Add(yotoProofFileName)
                End If
            End If

            ' URAGAKI is only included when the caller asks for it; YOTOPROOF is included whenever
            ' it is present.
            If chkUragaki Then
                If Not IsDBNull(data.Tables(0).Rows(0)("URAGAKI")) Then
                    Dim uragaki As Byte() = CType(data.Tables(0).Rows(0)("URAGAKI"), Byte())
                    If uragaki.Length <> 0 Then
                        Using fs As New FileStream(uragakiFileName, FileMode.Create, FileAccess.ReadWrite, FileShare.ReadWrite)
                            fs.Write(uragaki, 0, uragaki.Length)
                            'ファイルを書き込んで出力.
                            Threading.Thread.Sleep(1000)
                        End Using
                        filePathList.Add(uragakiFileName)
                    End If
                End If
            End If

        Catch ex As Exception
            ' Rethrows unchanged, leaving cleanup to the Finally block in MakeReportsTeiseisan.
            Throw

        End Try

        ' Reached only after the report PDF has been added to filePathList.
        Return True

    End Function

    ''' <summary>
    ''' 帳票出力する情報をシートにセットする
    ''' </summary>
    ''' <param name="sheetNo">出力するシート</param>
    ''' <param name="data">申請書情報</param>
    Private Sub SetReportDataCM1_1(ByVal sheetNo As Integer, ByVal data As DataSet, ByVal data2 As DataSet, ByVal chkButsuName As Boolean, ByVal attachmentFileName As String, ByRef forceOtherPage As Boolean)

        Try

            Dim dttDate As DateTime
            Dim cldDate As Globalization.JapaneseCalendar
            cldDate = New Globalization.JapaneseCalendar()
            Dim dttCurrent As New Globalization.CultureInfo("ja-JP", False)
            dttCurrent.DateTimeFormat.Calendar = cldDate

            'ワークシート
            worksheet = Me.GetSheet(sheetNo)

            ' Only the first row of the first table is used; MakeReport has already checked that
            ' it exists.
            Dim dr As DataRow = data.Tables(0).Rows(0)

            '物名
            If chkButsuName Then
                ' When the caller sends the name to sheet 2, sheet 1 just shows the marker text
                ' and keeps no name formatting.
                worksheet.Range(Me.BUTSU_NAME).Value2 = Me.OTHER_PAGE_STR
            Else
                ' May set forceOtherPage when the converted name is over 50 characters, which
                ' makes MakeReport keep and fill sheet 2.
                Me.ButsuNameConvert(dr, Me.BUTSU_NAME, forceOtherPage)
            End If

            ' An empty year blanks the year cell and both cells around it, instead of passing an
            ' empty value to changeEraYear.
            If String.IsNullOrEmpty(dr("NENDO").ToString) Then
                worksheet.Range(Me.NENDO).Value2 = String.Empty
                worksheet.Range(Me.GENGO_TEMPLATE).Value2 = String.Empty
                worksheet.Range(Me.NENDO_TEMPLATE).Value2 = String.Empty
            Else
                '年度
                worksheet.Range(Me.NENDO).Value2 = util.changeEraYear((dr("NENDO").ToString))
            End If


            '最大数量は無ければセットしなくてもよい
            If dr("MOSRYO").ToString.Length > 0 Then
                ' The full-width space and unit are appended only when a value exists; the
                ' per-digit cells further down are filled either way.
                worksheet.Range(Me.MOSRYO).Value2 = dr("MOSRYO").ToString & "　kg"
            End If
            Dim yotoNo As String = ""
            If data2.Tables.Count > 0 Then
                If data2.Tables(0).Rows.Count > 0 Then
                    With data2.Tables(0)
                        For i As Integer = 0 To .Rows.Count - 1
                            With .Rows(i)
                                ' Each YOTOCODE is split into its last three characters. Example
                                ' "12345": position _1 gets "3", _2 gets "4" and _3 gets "5", and
                                ' "345" is added to yotoNo. A two-character code leaves position
                                ' _1 empty.
                                worksheet.Range(dic("YOTONO" + (i + 1).ToString + "_1")).Value2 = ReturnOneString(.Item("YOTOCODE"), 3)
                                Dim lvl1 = ReturnOneString(.Item("YOTOCODE"), 3)
                                worksheet.Range(dic("YOTONO" + (i + 1).ToString + "_2")).Value2 = ReturnOneString(.Item("YOTOCODE"), 2)
                                Dim lvl2 = ReturnOneString(.Item("YOTOCODE"), 2)
                                worksheet.Range(dic("YOTONO" + (i + 1).ToString + "_3")).Value2 = ReturnOneString(.Item("YOTOCODE"), 1)
                                Dim lvl3 = ReturnOneString(.Item("YOTOCODE"), 1)
                                ' The three characters are concatenated, so yotoNo holds the
                                ' trailing three characters of each code.
                                yotoNo += lvl1 & lvl2 & lvl3
                                ' The separator is skipped after the last row, so two rows give
                                ' "123、456".
                                If i <> data2.Tables(0).Rows.Count - 1 Then
                                    yotoNo += "、"
                                End If
                            End With

                        Next
                        ' Written only when the YOTO query returned rows; otherwise the cell keeps
                        ' the template content.
                        worksheet.Range(Me.YOTONO).Value2 = yotoNo
                    End With
                End If
            End If

            ' Example: SANKO "memo", ZEN_KAKUNIN "100" and yotoNo "123" give "memo" on the first
            ' line and "確認数量:100kg、用途番号:123" on the second line.
            Dim sankoSb As New StringBuilder
            If dr("SANKO").ToString.Length > 0 Then
                sankoSb.AppendLine(dr("SANKO").ToString)
            End If
            If dr("ZEN_KAKUNIN").ToString.Length > 0 Then
                sankoSb.Append("確認数量:").Append(dr("ZEN_KAKUNIN").ToString).Append("kg、")
            End If
            If dr("ZEN_KANKYO_KAKUNIN").ToString.Length > 0 Then
                sankoSb.Append("確認環境排出数量:").Append(dr("ZEN_KANKYO_KAKUNIN").ToString).Append("kg、")
            End If
            If dr("ZEN_JISSEKI").ToString.Length > 0 Then
                sankoSb.Append("実績数量:").Append(dr("ZEN_JISSEKI").ToString).Append("kg、")
            End If
            If dr("ZEN_KANKYO_JISSEKI").ToString.Length > 0 Then
                sankoSb.Append("実績環境排出数量:").Append(dr("ZEN_KANKYO_JISSEKI").ToString).Append("kg、")
            End If
            If yotoNo.Length > 0 Then
                sankoSb.Append("用途番号:").Append(yotoNo).Append("、")
            End If
            If dr("ZEN_UKENO").ToString.Length > 0 Then
                sankoSb.Append("受付番号:").Append(dr("ZEN_UKENO").ToString)
            End If
            ' Every labelled part except the receipt number ends in "、", so the last one is
            ' removed when no receipt number follows.
            If sankoSb.ToString.EndsWith("、") Then
                sankoSb.Remove(sankoSb.Length - 1, 1)
            End If
            worksheet.Range(Me.SANKO).Value2 = sankoSb.ToString
            '法人名称（１０行目）
            worksheet.Range(Me.HOJIN_NAME).Value2 = dr("HOJINNAME").ToString

            '役職・代表者氏名（１１行目）
            worksheet.Range(Me.YAKUSYOKU).Value2 = dr("YAKUSYOKU").ToString & " " & dr("DAISHIMEI").ToString

            '法人住所（１２行目）
            worksheet.Range(Me.ADDRESS).Value2 = dr("ADDRESS").ToString

            '処分番号
            worksheet.Range(Me.PROCESS_NO_1).Value2 = dr("PROCESSNO").ToString.Substring(0, 1)
            ' Together with the line above, these calls read characters 0 to 6, so PROCESSNO needs
            ' at least seven characters or Substring throws ArgumentOutOfRangeException.
            worksheet.Range(Me.PROCESS_NO_2).Value2 = dr("PROCESSNO").ToString.Substring(1, 1)
            worksheet.Range(Me.PROCESS_NO_3).Value2 = dr("PROCESSNO").ToString.Substring(2, 1)
            worksheet.Range(Me.PROCESS_NO_4).Value2 = dr("PROCESSNO").ToString.Substring(3, 1)
            worksheet.Range(Me.PROCESS_NO_5).Value2 = dr("PROCESSNO").ToString.Substring(4, 1)
            worksheet.Range(Me.PROCESS_NO_6).Value2 = dr("PROCESSNO").ToString.Substring(5, 1)
            worksheet.Range(Me.PROCESS_NO_7).Value2 = dr("PROCESSNO").ToString.Substring(6, 1)

            '_____13行目
            '推定量
            worksheet.Range(Me.MOSRYO_1).Value2 = ReturnOneStringPadZero(dr("MOSRYO"), 9)
            ' Example MOSRYO "1234": positions 9 to 5 give "0", position 3 gives "2", 2 gives "3"
            ' and 1 gives "4". DBNull makes every cell "0".
            worksheet.Range(Me.MOSRYO_2).Value2 = ReturnOneStringPadZero(dr("MOSRYO"), 8)
            worksheet.Range(Me.MOSRYO_3).Value2 = ReturnOneStringPadZero(dr("MOSRYO"), 7)
            worksheet.Range(Me.MOSRYO_4).Value2 = ReturnOneStringPadZero(dr("MOSRYO"), 6)
            worksheet.Range(Me.MOSRYO_5).Value2 = ReturnOneStringPadZero(dr("MOSRYO"), 5)
            worksheet.Range(Me.MOSRYO_6).Value2 = ReturnOneStringPadZero(dr("MOSRYO"), 3)
            worksheet.Range(Me.MOSRYO_7).Value2 = ReturnOneStringPadZero(dr("MOSRYO"), 2)
            worksheet.Range(Me.MOSRYO_8).Value2 = ReturnOneStringPadZero(dr("MOSRYO"), 1)
            '_____15行目
            '前回実績の場合のみ
            worksheet.Range(Me.ZEN_KAJISSEKI).Value2 = dr("ZEN_KAJISSEKI").ToString
            '確認
            worksheet.Range(Me.ZEN_KAKUNIN_1).Value2 = ReturnOneStringPadZero(dr("ZEN_KAKUNIN"), 9)
            ' Same right-aligned zero-padded split as MOSRYO, applied to ZEN_KAKUNIN.
            worksheet.Range(Me.ZEN_KAKUNIN_2).Value2 = ReturnOneStringPadZero(dr("ZEN_KAKUNIN"), 8)
            worksheet.Range(Me.ZEN_KAKUNIN_3).Value2 = ReturnOneStringPadZero(dr("ZEN_KAKUNIN"), 7)
            worksheet.Range(Me.ZEN_KAKUNIN_4).Value2 = ReturnOneStringPadZero(dr("ZEN_KAKUNIN"), 6)
            worksheet.Range(Me.ZEN_KAKUNIN_5).Value2 = ReturnOneStringPadZero(dr("ZEN_KAKUNIN"), 5)
            worksheet.Range(Me.ZEN_KAKUNIN_6).Value2 = ReturnOneStringPadZero(dr("ZEN_KAKUNIN"), 3)
            worksheet.Range(Me.ZEN_KAKUNIN_7).Value2 = ReturnOneStringPadZero(dr("ZEN_KAKUNIN"), 2)
            worksheet.Range(Me.ZEN_KAKUNIN_8).Value2 = ReturnOneStringPadZero(dr("ZEN_KAKUNIN"), 1)
            '実績
            worksheet.Range(Me.ZEN_JISSEKI_1).Value2 = ReturnOneStringPadZero(dr("ZEN_JISSEKI"), 9)
            worksheet.Range(Me.ZEN_JISSEKI_2).Value2 = ReturnOneStringPadZero(dr("ZEN_JISSEKI"), 8)
            worksheet.Range(Me.ZEN_JISSEKI_3).Value2 = ReturnOneStringPadZero(dr("ZEN_JISSEKI"), 7)
            worksheet.Range(Me.ZEN_JISSEKI_4).Value2 = ReturnOneStringPadZero(dr("ZEN_JISSEKI"), 6)
            worksheet.Range(Me.ZEN_JISSEKI_5).Value2 = ReturnOneStringPadZero(dr("ZEN_JISSEKI"), 5)
            worksheet.Range(Me.ZEN_JISSEKI_6).Value2 = ReturnOneStringPadZero(dr("ZEN_JISSEKI"), 3)
            worksheet.Range(Me.ZEN_JISSEKI_7).Value2 = ReturnOneStringPadZero(dr("ZEN_JISSEKI"), 2)
            worksheet.Range(Me.ZEN_JISSEKI_8).Value2 = ReturnOneStringPadZero(dr("ZEN_JISSEKI"), 1)
            '確認環境
            worksheet.Range(Me.ZEN_KAKUNINKAN_1).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_KAKUNIN"), 9)
            worksheet.Range(Me.ZEN_KAKUNINKAN_2).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_KAKUNIN"), 8)
            worksheet.Range(Me.ZEN_KAKUNINKAN_3).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_KAKUNIN"), 7)
            worksheet.Range(Me.ZEN_KAKUNINKAN_4).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_KAKUNIN"), 6)
            worksheet.Range(Me.ZEN_KAKUNINKAN_5).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_KAKUNIN"), 5)
            worksheet.Range(Me.ZEN_KAKUNINKAN_6).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_KAKUNIN"), 3)
            worksheet.Range(Me.ZEN_KAKUNINKAN_7).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_KAKUNIN"), 2)
            worksheet.Range(Me.ZEN_KAKUNINKAN_8).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_KAKUNIN"), 1)
            '実績環境
            worksheet.Range(Me.ZEN_JISSEKIKAN_1).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_JISSEKI"), 9)
            worksheet.Range(Me.ZEN_JISSEKIKAN_2).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_JISSEKI"), 8)
            worksheet.Range(Me.ZEN_JISSEKIKAN_3).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_JISSEKI"), 7)
            worksheet.Range(Me.ZEN_JISSEKIKAN_4).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_JISSEKI"), 6)
            worksheet.Range(Me.ZEN_JISSEKIKAN_5).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_JISSEKI"), 5)
            worksheet.Range(Me.ZEN_JISSEKIKAN_6).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_JISSEKI"), 3)
            worksheet.Range(Me.ZEN_JISSEKIKAN_7).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_JISSEKI"), 2)
            worksheet.Range(Me.ZEN_JISSEKIKAN_8).Value2 = ReturnOneStringPadZero(dr("ZEN_KANKYO_JISSEKI"), 1)
            '_____17行目
            '前回受付番号
            worksheet.Range(Me.ZEN_UKE_NO_1).Value2 = ReturnOneString(dr("ZEN_UKENO"), 19)
            ' Example ZEN_UKENO "12345": cells for positions 19 to 6 are blank, and positions 5 to
            ' 1 give "1" to "5" in the last five cells.
            worksheet.Range(Me.ZEN_UKE_NO_2).Value2 = ReturnOneString(dr("ZEN_UKENO"), 18)
            worksheet.Range(Me.ZEN_UKE_NO_3).Value2 = ReturnOneString(dr("ZEN_UKENO"), 17)
            worksheet.Range(Me.ZEN_UKE_NO_4).Value2 = ReturnOneString(dr("ZEN_UKENO"), 16)
            worksheet.Range(Me.ZEN_UKE_NO_5).Value2 = ReturnOneString(dr("ZEN_UKENO"), 15)
            worksheet.Range(Me.ZEN_UKE_NO_6).Value2 = ReturnOneString(dr("ZEN_UKENO"), 14)
            worksheet.Range(Me.ZEN_UKE_NO_7).Value2 = ReturnOneString(dr("ZEN_UKENO"), 13)
            worksheet.Range(Me.ZEN_UKE_NO_8).Value2 = ReturnOneString(dr("ZEN_UKENO"), 12)
            worksheet.Range(Me.ZEN_UKE_NO_9).Value2 = ReturnOneString(dr("ZEN_UKENO"), 11)
            worksheet.Range(Me.ZEN_UKE_NO_10).Value2 = ReturnOneString(dr("ZEN_UKENO"), 10)
            worksheet.Range(Me.ZEN_UKE_NO_11).Value2 = ReturnOneString(dr("ZEN_UKENO"), 9)
            worksheet.Range(Me.ZEN_UKE_NO_12).Value2 = ReturnOneString(dr("ZEN_UKENO"), 8)
            worksheet.Range(Me.ZEN_UKE_NO_13).Value2 = ReturnOneString(dr("ZEN_UKENO"), 7)
            worksheet.Range(Me.ZEN_UKE_NO_14).Value2 = ReturnOneString(dr("ZEN_UKENO"), 6)
            worksheet.Range(Me.ZEN_UKE_NO_15).Value2 = ReturnOneString(dr("ZEN_UKENO"), 5)
            worksheet.Range(Me.ZEN_UKE_NO_16).Value2 = ReturnOneString(dr("ZEN_UKENO"), 4)
            worksheet.Range(Me.ZEN_UKE_NO_17).Value2 = ReturnOneString(dr("ZEN_UKENO"), 3)
            worksheet.Range(Me.ZEN_UKE_NO_18).Value2 = ReturnOneString(dr("ZEN_UKENO"), 2)
            worksheet.Range(Me.ZEN_UKE_NO_19).Value2 = ReturnOneString(dr("ZEN_UKENO"), 1)

            '受付番号
            worksheet.Range(Me.UKE_NO_1).Value2 = ReturnOneString(dr("UKENO"), 19)
            ' Same right-aligned blank-padded split, applied to the current UKENO.
            worksheet.Range(Me.UKE_NO_2).Value2 = ReturnOneString(dr("UKENO"), 18)
            worksheet.Range(Me.UKE_NO_3).Value2 = ReturnOneString(dr("UKENO"), 17)
            worksheet.Range(Me.UKE_NO_4).Value2 = ReturnOneString(dr("UKENO"), 16)
            worksheet.Range(Me.UKE_NO_5).Value2 = ReturnOneString(dr("UKENO"), 15)
            worksheet.Range(Me.UKE_NO_6).Value2 = ReturnOneString(dr("UKENO"), 14)
            worksheet.Range(Me.UKE_NO_7).Value2 = ReturnOneString(dr("UKENO"), 13)
            worksheet.Range(Me.UKE_NO_8).Value2 = ReturnOneString(dr("UKENO"), 12)
            worksheet.Range(Me.UKE_NO_9).Value2 = ReturnOneString(dr("UKENO"), 11)
            worksheet.Range(Me.UKE_NO_10).Value2 = ReturnOneString(dr("UKENO"), 10)
            worksheet.Range(Me.UKE_NO_11).Value2 = ReturnOneString(dr("UKENO"), 9)
            worksheet.Range(Me.UKE_NO_12).Value2 = ReturnOneString(dr("UKENO"), 8)
            worksheet.Range(Me.UKE_NO_13).Value2 = ReturnOneString(dr("UKENO"), 7)
            worksheet.Range(Me.UKE_NO_14).Value2 = ReturnOneString(dr("UKENO"), 6)
            worksheet.Range(Me.UKE_NO_15).Value2 = ReturnOneString(dr("UKENO"), 5)
            worksheet.Range(Me.UKE_NO_16).Value2 = ReturnOneString(dr("UKENO"), 4)
            worksheet.Range(Me.UKE_NO_17).Value2 = ReturnOneString(dr("UKENO"), 3)
            worksheet.Range(Me.UKE_NO_18).Value2 = ReturnOneString(dr("UKENO"), 2)
            worksheet.Range(Me.UKE_NO_19).Value2 = ReturnOneString(dr("UKENO"), 1)

            '連絡先
            '担当部署
            worksheet.Range(Me.BUSHO).Value2 = dr("BUSHO").ToString
            '担当者名
            worksheet.Range(Me.SHIMEI).Value2 = dr("SHIMEI").ToString
            'TEL
            worksheet.Range(Me.TEL).Value2 = dr("TEL").ToString
            '住所
            worksheet.Range(Me.ADDRESS2).Value2 = dr("HEN_ADDRESS").ToString
            'MAIL
            worksheet.Range(Me.MAIL).Value2 = dr("MAIL").ToString

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Records a formatted run inside the final cell text: start is the 1-based character position
    ''' used by Excel Characters, and length counts output characters only.
    ''' </summary>
    Private Class StartAndLength
        Public Property start As Integer
        Public Property length As Integer
    End Class

    ''' <summary>
    ''' 物名を変換する
    ''' </summary>
    ''' <param name="forceOtherPage">物名が文字数制限が超えた場合（別紙へのチェックボックスは入れず別紙参照）By Ref</param>
    ''' <remarks>
    ''' CM1_1は上付き下付きに対応する
    ''' CM3_2は文字数15文字づつ改行してあるので対応しない
    ''' </remarks>
    Private Sub ButsuNameConvert(ByVal dr As DataRow, ByVal cell As String, ByRef forceOtherPage As Boolean, Optional ByVal isCM1 As Boolean = True)
        ' restStr gathers the output text with the markers removed; count is the 1-based position
        ' the next output character will take.
        Dim restStr As String = String.Empty
        Dim count As Integer = 1
        Dim isSuper As Boolean = False
        Dim startAndLengthSuper As New StartAndLength
        Dim superList As New List(Of StartAndLength)
        Dim isSub As Boolean = False
        Dim startAndLengthSub As New StartAndLength
        Dim subList As New List(Of StartAndLength)
        Dim isHan As Boolean = False
        Dim isItalic As Boolean = False
        Dim startAndLengthI As New StartAndLength
        Dim italicList As New List(Of StartAndLength)

        ' Line breaks become spaces before scanning, so each of them counts as one character in
        ' the positions.
        For Each c In util.UnEscapeString(dr("BUTSUNAME").ToString).Replace(vbCrLf, " ").ToArray
            Select Case True
                ' "↑" closes an open subscript, otherwise it opens a superscript; "↓" does the
                ' reverse. So "H↓2↑O" yields "H2O" with a subscript run of start 2 and length 1. A
                ' run that is never closed is never added to its list and gets no formatting.
                Case c = "↑"c
                    If isSub Then
                        isSub = False
                        subList.Add(startAndLengthSub)
                    Else
                        isSuper = True
                        startAndLengthSuper = New StartAndLength
                        startAndLengthSuper.start = count
                        startAndLengthSuper.length = 0
                    End If
                    ' Marker characters skip the counting below, so they take no position in the
                    ' output.
                    Continue For
                Case c = "↓"c
                    If isSuper Then
                        isSuper = False
                        superList.Add(startAndLengthSuper)
                    Else
                        isSub = True
                        startAndLengthSub = New StartAndLength
                        startAndLengthSub.start = count
                        startAndLengthSub.length = 0
                    End If
                    Continue For
                ' "△" and "▽" switch a mode on and off; in that mode, nonzero digits are replaced
                ' by the result of ConvertNumberToRomen.
                Case c = "△"c
                    isHan = True
                    Continue For
                Case c = "▽"c
                    isHan = False
                    Continue For
                ' Italic runs open at "▲" and are added at "▼".
                Case c = "▲"c
                    isItalic = True
                    startAndLengthI = New StartAndLength
                    startAndLengthI.start = count
                    startAndLengthI.length = 0
                    Continue For
                Case c = "▼"c
                    isItalic = False
                    italicList.Add(startAndLengthI)
                    Continue For
            End Select

            ' buff keeps the original character unless the conversion mode below replaces it.
            Dim buff As Char = c
            If isSuper Then
                startAndLengthSuper.length += 1
            End If
            If isSub Then
                startAndLengthSub.length += 1
            End If
            If isHan Then
                ' Full-width digits 1 to 9 are narrowed first so that Integer.TryParse can read
                ' them.
                If System.Text.RegularExpressions.Regex.IsMatch(c, "[\uFF11-\uFF19]") Then  '０は全角半角同じため除外
                    c = StrConv(c, VbStrConv.Narrow)
                End If
                Dim n As Integer
                Integer.TryParse(c, n)
                ' TryParse leaves n at 0 for non-digits and for "0", so those characters pass
                ' through unchanged.
                If n = 0 Then
                    buff = c
                Else
                    buff = Common.Utils.ConvertNumberToRomen(n)
                End If

            End If
            If isItalic Then
                startAndLengthI.length += 1
            End If
            ' Every kept character advances count by one, which keeps the recorded run positions
            ' in line with restStr.
            restStr = restStr + buff
            count = count + 1
        Next

        ' The limit is checked on the converted text; only the CM1 sheet swaps the name for
        ' OTHER_PAGE_STR.
        If restStr.Length > 50 Then
            If isCM1 Then   '長い場合CM1は強制別紙
                worksheet.Range(cell).Value2 = Me.OTHER_PAGE_STR
                forceOtherPage = True
                ' Returns before any formatting, because the marker text has no runs to style.
                Return
            End If
        End If
        ' The text must be in the cell before Characters can address its positions.
        worksheet.Range(cell).Value2 = restStr
        For Each sal In superList
            worksheet.Range(cell).Characters(Start:=sal.start, Length:=sal.length).Font.Superscript = True
        Next
        For Each sal In subList
            worksheet.Range(cell).Characters(Start:=sal.start, Length:=sal.length).Font.Subscript = True
        Next
        For Each sal In italicList
            ' Italic is set through the localized font style name, not through a Boolean property.
            worksheet.Range(cell).Characters(Start:=sal.start, Length:=sal.length).Font.FontStyle = "斜体"
        Next
    End Sub

    ''' <summary>
    ''' 申請書ファイル用に帳票出力する情報をシートにセットする
    ''' </summary>
    ''' <param name="sheetNo">出力するシート</param>
    ''' <param name="data">申請書情報</param>
    Private Sub SetReportDataCM3(ByVal sheetNo As Integer, ByVal data As DataSet)

        ' Selects sheet 2 before calling ButsuNameConvert, which writes to whatever sheet
        ' worksheet holds.
        Try

            'ワークシート
            worksheet = Me.GetSheet(sheetNo)

            Dim dr As DataRow = data.Tables(0).Rows(0)

            '申請書番号
            worksheet.Range(Me.CM3_MOSHIDE_NO).Value2 = dr("UKENO")
            ' isCM1 False writes the full name regardless of length, and the ByRef flag passed
            ' here is not read back.
            Me.ButsuNameConvert(dr, Me.CM3_BUTSU_NAME, True, False)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' シート用に変換した文字列
    ''' </summary>
    Private Function ReturnOneString(ByVal obj As Object, ByVal digit As Integer) As String
        ' Returns the character at position digit counted from the right. Example "ABC": digit 1
        ' gives "C", digit 3 gives "A", and digit 4 gives an empty string.
        If DBNull.Value.Equals(obj) Then
            Return String.Empty
        Else
            If obj.ToString.Length < digit Then
                Return String.Empty
            End If
            Return obj.ToString.Substring(obj.ToString.Length - digit, 1)
        End If
    End Function
    ''' <summary>
    ''' Same lookup as ReturnOneString, but DBNull and positions past the start return "0", so
    ''' numeric cells show leading zeros.
    ''' </summary>
    Private Function ReturnOneStringPadZero(ByVal obj As Object, ByVal digit As Integer) As String
        If DBNull.Value.Equals(obj) Then
            Return "0"
        Else
            If obj.ToString.Length < digit Then
                Return "0"
            End If
            Return obj.ToString.Substring(obj.ToString.Length - digit, 1)
        End If
    End Function

End Class
