' Imports a batch of contact-setting data from three Shift_JIS CSV files: a 39-column
' header-record file, a 9-column component file and a 7-column use file. Each file is read into
' model lists, the lists are validated, and the data is written to the database in one
' transaction. The readers never throw on bad content: they append MFE006, MFE007 or MFE008
' messages to a caller-owned StringBuilder and skip bad rows. The Check... methods add per-field
' messages to the same kind of builder. The component check needs the header list that was read
' first, because it verifies component counts per header record of kind KBN_11_SYORYO.
' InsDataForSetting takes all three lists together: it numbers and stores each header record,
' deletes that record's old components and uses, and only then inserts the new ones, so a
' re-import replaces them.
Imports Common
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Text
Imports OfferSystem.Constants
Imports OfferSystem.StringUtils
Imports OfferSystem.MG017Model
Imports OfferSystem.MoshidesyoSeiModel
Imports OfferSystem.MoshidesyoYotoModel

''' <summary>
''' MG017_連絡-設定取込のビジネスロジッククラス
''' </summary>
Public Class MG017Business
    ''' <summary>
    ''' Shared helper for messages, escaping, width conversion and every per-field file check below;
    ''' each check reports into the caller's StringBuilder instead of returning a result.
    ''' </summary>
    Private util As Utils = New Utils
    ''' <summary>
    ''' Used only by CheckSettingRenrakuSei, to gather the component rows of each header record and
    ''' check how many there are.
    ''' </summary>
    Private seibunSoseiUtils As New SeibunSoseiUtils
    'zipファイルの命名規則
    Private Const REGEXP As String = "^renraku_[0-9a-zA-Z]{13}_[0-9a-zA-Z]{4}.zip$"

    ''' <summary>
    ''' 命名規則に沿ったファイルがあるかとファイル数をモデルに
    ''' </summary>
    ''' <param name="model"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ExistFile(model As MG017Model) As List(Of String)
        ' GetFiles lists only the folder's top level, so archives in subfolders are never
        ' considered. Each bare file name is matched against REGEXP: 'renraku_', then 13 letters
        ' or digits, '_', 4 letters or digits, and the zip suffix.
        Dim allFiles() As String = Directory.GetFiles(model.folder)

        Dim fileList As New List(Of String)
        For Each targetFile As String In allFiles
            'ファイル名を取得
            Dim filePath As String = Path.GetFileName(targetFile)
            If Regex.IsMatch(filePath, REGEXP) Then
                ' The full path is kept, not the bare name that was matched, so callers can open
                ' the file directly.
                fileList.Add(targetFile)
            End If
        Next
        ' As a side effect, the match count is stored on the model, so callers can show it without
        ' counting again; an empty folder gives 0 and an empty list.
        model.fileCount = fileList.Count
        Return fileList
    End Function

    ''' <summary>
    ''' Reads a whole CSV into memory as one string array per record, header included, using code
    ''' page 932 (Shift_JIS). TextFieldParser keeps a quoted comma inside its field, so each array's
    ''' length is the real column count that the getSetting... readers check. A malformed line makes
    ''' ReadFields throw, and the Finally block still closes the file.
    ''' </summary>
    Private Function getCsvRecordList(filePath As String) As List(Of String())
        Dim returnList As New List(Of String())
        'TextFieldParserオブジェクトを作成
        Dim tfp As New Microsoft.VisualBasic.FileIO.TextFieldParser(
            filePath, System.Text.Encoding.GetEncoding(932))
        'フィールドが文字で区切られているとする
        tfp.Delimiters = New String() {","}
        'フィールドの前後にあるスペースは削除しない
        tfp.TrimWhiteSpace = False
        Try
            'データを読み込む
            While tfp.EndOfData = False
                '現在の行を読み込む
                Dim strList As String() = tfp.ReadFields()
                ' Records stay in file order, so index 0 is the header that each reader checks
                ' before removing it.
                returnList.Add(strList)
            End While
        Finally
            '後始末
            tfp.Close()
        End Try
        tfp = Nothing
        Return returnList
    End Function
    ''' <summary>
    ''' Reads the header-record file into ExFM6Model objects, one per 39-column row. A header
    ''' mismatch adds MFE006 and returns an empty list. Each row with the wrong column count adds
    ''' MFE008 with its line number and is skipped, while later rows are still read. The list
    ''' therefore holds only well-shaped rows, and CheckSettingRenraku validates their content
    ''' afterwards.
    ''' </summary>
    Public Function getSettingRenraku(filePath As String, ByVal zipFolderPath As String, ByRef resultMessage As StringBuilder) As List(Of ExFM6Model)
        Dim returnList As New List(Of ExFM6Model)
        ' A missing or empty header file returns an empty list without a message, unlike the
        ' component and use files, which report MFE007.
        If Not File.Exists(filePath) Then
            Return returnList
        End If
        Dim dataList As List(Of String()) = getCsvRecordList(filePath)
        If dataList.Count = 0 Then
            Return returnList
        End If
        ' Header names are compared exactly and in order, so one renamed, reordered or extra
        ' column rejects the whole file rather than single rows.
        If Not CheckHeaderSettingRenraku(dataList(0)) Then
            resultMessage.AppendLine(util.GetMessage("MFE006", zipFolderPath))
            Return returnList
        End If
        ' The header is removed before the loop, so every remaining entry is a data row.
        dataList.RemoveAt(0)
        Dim fileFolderPath As String = Path.GetDirectoryName(filePath)
        Dim dataNo As Integer = 0
        dataNo = dataNo + 1
        For Each data As String() In dataList
            dataNo = dataNo + 1
            ' A row must have exactly the header's 39 fields. A row with 38 or 40 fields is
            ' reported and left out, so a shifted column never fills the wrong property.
            If data.Count <> 39 Then
                resultMessage.AppendLine(util.GetMessage("MFE008", {dataNo.ToString, zipFolderPath}))
                Continue For
            End If
            Dim model As New ExFM6Model
            model.nengetsu = getCsvValue(data(0))
            model.mosbangou = getCsvValue(data(1))
            model.kaicode = getCsvValue(data(2))
            model.syanaino = getCsvValue(data(3))
            model.shanainame = getCsvValue(data(4))
            model.mohouhou = getCsvValue(data(5))
            model.version = getCsvValue(data(6))
            model.jigname = getCsvValue(data(7))
            model.jigaddress = getCsvValue(data(8))
            ' The substance name is unescaped, converted from half-width to full-width characters,
            ' then escaped again. Both the stored value and its 1333-length check in
            ' CheckSettingRenraku therefore see the full-width form.
            model.butsuname = util.EscapeString(util.ConvertHalfwidthToFullwidth((util.UnEscapeString(getCsvValue(data(9))))))
            model.seijyo = getCsvValue(data(10))
            model.nendo = getCsvValue(data(11))
            model.mosryo = getCsvValue(data(12))
            model.locname = getCsvValue(data(13))
            model.zenKajisseki = getCsvValue(data(14))
            model.zenKakunin = getCsvValue(data(15))
            model.zenJisseki = getCsvValue(data(16))
            model.zenMohouhou = getCsvValue(data(17))
            model.zenUkeno = getCsvValue(data(18))
            model.sanko = getCsvValue(data(19))
            model.tantocode = getCsvValue(data(20))
            model.busho = getCsvValue(data(21))
            model.shimei = getCsvValue(data(22))
            model.tel = getCsvValue(data(23))
            model.faxno = getCsvValue(data(24))
            model.mail = getCsvValue(data(25))
            ' uragaki, molfile, subfile and yotoproof are kept as raw text here;
            ' GetT1ModelListForExFM6Model later decodes them from hex pairs into byte arrays.
            model.uragaki = getCsvValue(data(26))
            model.hojinno = getCsvValue(data(27))
            model.zenKankyokakunin = getCsvValue(data(28))
            model.zenKankyojisseki = getCsvValue(data(29))
            model.molfile = getCsvValue(data(30))
            model.moshidekind = getCsvValue(data(31))
            model.polymer = getCsvValue(data(32))
            model.principal = getCsvValue(data(33))
            model.material = getCsvValue(data(34))
            model.processno = getCsvValue(data(35))
            model.subfile = getCsvValue(data(36))
            model.yotoproof = getCsvValue(data(37))
            model.yotoaddUkeno = getCsvValue(data(38))
            returnList.Add(model)
        Next

        Return returnList
    End Function

    ''' <summary>
    ''' Reads the component file into FM9Model objects, one per 9-column row, with the same line
    ''' numbering and MFE008 skipping as getSettingRenraku. Unlike the header file, a missing
    ''' component file is reported with MFE007. A file holding only its header, or nothing at all,
    ''' returns an empty list before the header is examined.
    ''' </summary>
    Public Function getSettingRenrakuSei(filePath As String, ByVal zipFolderPath As String, ByRef resultMessage As StringBuilder) As List(Of FM9Model)
        Dim returnList As New List(Of FM9Model)
        If Not File.Exists(filePath) Then
            resultMessage.AppendLine(util.GetMessage("MFE007", zipFolderPath))
            Return returnList
        End If
        Dim dataList As List(Of String()) = getCsvRecordList(filePath)
        If dataList.Count <= 1 Then
            Return returnList
        End If
        If Not CheckHeaderSettingrenrakuSei(dataList(0)) Then
            resultMessage.AppendLine(util.GetMessage("MFE006", zipFolderPath))
            Return returnList
        End If
        dataList.RemoveAt(0)
        Dim dataNo As Integer = 0
        dataNo = dataNo + 1

        For Each data As String() In dataList
            dataNo = dataNo + 1
            If data.Count <> 9 Then
                resultMessage.AppendLine(util.GetMessage("MFE008", {dataNo.ToString, zipFolderPath}))
                Continue For
            End If
            Dim model As New FM9Model
            model.Nengetsu = getCsvValue(data(0))
            model.MoshideNo = getCsvValue(data(1))
            model.HojinNo = getCsvValue(data(2))
            model.Moshidekind = getCsvValue(data(3))
            model.Rnbn = getCsvValue(data(4))
            model.Kashinno = getCsvValue(data(5))
            model.Kashinname = getCsvValue(data(6))
            model.Mincontent = getCsvValue(data(7))
            model.Maxcontent = getCsvValue(data(8))
            returnList.Add(model)
        Next

        Return returnList
    End Function

    ''' <summary>
    ''' Reads the use file into FM10Model objects, one per 7-column row. A missing file reports
    ''' MFE007, a header-only file returns an empty list, and rows are numbered from 2 as in the
    ''' other readers.
    ''' </summary>
    Public Function getSettingRenrakuYoto(filePath As String, ByVal zipFolderPath As String, ByRef resultMessage As StringBuilder) As List(Of FM10Model)
        Dim returnList As New List(Of FM10Model)
        If Not File.Exists(filePath) Then
            resultMessage.AppendLine(util.GetMessage("MFE007", zipFolderPath))
            Return returnList
        End If
        Dim dataList As List(Of String()) = getCsvRecordList(filePath)
        If dataList.Count <= 1 Then
            Return returnList
        End If
        If Not CheckHeaderSettingrenrakuYoto(dataList(0)) Then
            resultMessage.AppendLine(util.GetMessage("MFE006", zipFolderPath))
        End If
        dataList.RemoveAt(0)
        Dim dataNo As Integer = 0
        dataNo = dataNo + 1

        For Each data As String() In dataList
            dataNo = dataNo + 1
            ' Seven fields per row; CheckSettingRenrakuYoto relies on the properties filled from
            ' these positions.
            If data.Count <> 7 Then
                resultMessage.AppendLine(util.GetMessage("MFE008", {dataNo.ToString, zipFolderPath}))
                Continue For
            End If
            Dim model As New FM10Model
            model.Nengetsu = getCsvValue(data(0))
            model.Moshideno = getCsvValue(data(1))
            model.Hojinno = getCsvValue(data(2))
            model.Moshidekind = getCsvValue(data(3))
            model.Rnbn = getCsvValue(data(4))
            model.Oldflg = getCsvValue(data(5))
            model.Yotocode = getCsvValue(data(6))
            returnList.Add(model)
        Next
        Return returnList
    End Function

    ''' <summary>
    ''' ヘッダーのチェック
    ''' </summary>
    ''' <param name="header"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckHeaderSettingRenraku(header() As String) As Boolean
        ' The column count is checked first, so the indexed comparisons below never run past the
        ' array. Each name must then match exactly, including full-width characters such as those
        ' in the ＦＡＸ label. Because the parser does not trim, a stray space before a name also
        ' fails the check.
        If header.Count <> 39 Then
            Return False
        End If
        If Not "処理年月".Equals(header(0)) Then
            Return False
        End If
        If Not "申出番号".Equals(header(1)) Then
            Return False
        End If
        If Not "会社コード".Equals(header(2)) Then
            Return False
        End If
        If Not "社内番号".Equals(header(3)) Then
            Return False
        End If
        If Not "社内登録名称".Equals(header(4)) Then
            Return False
        End If
        If Not "申出方法".Equals(header(5)) Then
            Return False
        End If
        If Not "バージョン".Equals(header(6)) Then
            Return False
        End If
        If Not "事業場の名称".Equals(header(7)) Then
            Return False
        End If
        If Not "所在地".Equals(header(8)) Then
            Return False
        End If
        If Not "新規化学物質の名称".Equals(header(9)) Then
            Return False
        End If
        If Not "物理化学的性状".Equals(header(10)) Then
            Return False
        End If
        If Not "年度".Equals(header(11)) Then
            Return False
        End If
        If Not "申出数量".Equals(header(12)) Then
            Return False
        End If
        If Not "国名または地域名".Equals(header(13)) Then
            Return False
        End If
        If Not "過去の確認実績".Equals(header(14)) Then
            Return False
        End If
        If Not "前年度の確認数量".Equals(header(15)) Then
            Return False
        End If
        If Not "前年度の実績数量".Equals(header(16)) Then
            Return False
        End If
        If Not "前年度の申出方法".Equals(header(17)) Then
            Return False
        End If
        If Not "前年度受付番号".Equals(header(18)) Then
            Return False
        End If
        If Not "参考事項".Equals(header(19)) Then
            Return False
        End If
        If Not "担当者コード".Equals(header(20)) Then
            Return False
        End If
        If Not "部署".Equals(header(21)) Then
            Return False
        End If
        If Not "氏名".Equals(header(22)) Then
            Return False
        End If
        If Not "電話番号".Equals(header(23)) Then
            Return False
        End If
        If Not "ＦＡＸ番号".Equals(header(24)) Then
            Return False
        End If
        If Not "メールアドレス".Equals(header(25)) Then
            Return False
        End If
        If Not "裏ガキ".Equals(header(26)) Then
            Return False
        End If
        If Not "法人番号".Equals(header(27)) Then
            Return False
        End If
        If Not "前年度の確認環境排出数量".Equals(header(28)) Then
            Return False
        End If
        If Not "前年度の実績環境排出数量".Equals(header(29)) Then
            Return False
        End If
        If Not "molファイル".Equals(header(30)) Then
            Return False
        End If
        If Not "申出種別".Equals(header(31)) Then
            Return False
        End If
        If Not "高分子化合物の記載".Equals(header(32)) Then
            Return False
        End If
        If Not "主成分を記載".Equals(header(33)) Then
            Return False
        End If
        If Not "原料の記載".Equals(header(34)) Then
            Return False
        End If
        If Not "処理番号".Equals(header(35)) Then
            Return False
        End If
        If Not "構造の参考となるファイル".Equals(header(36)) Then
            Return False
        End If
        If Not "用途証明書".Equals(header(37)) Then
            Return False
        End If
        If Not "用途追加受付番号".Equals(header(38)) Then
            Return False
        End If

        ' Reached only when all 39 names match in order.
        Return True
    End Function

    ''' <summary>
    ''' ヘッダーのチェック
    ''' </summary>
    ''' <param name="header"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckHeaderSettingrenrakuSei(header() As String) As Boolean
        ' The same exact-match rule is applied to the 9 component columns, and the count check
        ' guards the indexes below.
        If header.Count <> 9 Then
            Return False
        End If
        If Not "処理年月".Equals(header(0)) Then
            Return False
        End If
        If Not "申出番号".Equals(header(1)) Then
            Return False
        End If
        If Not "法人番号".Equals(header(2)) Then
            Return False
        End If
        If Not "申出種別".Equals(header(3)) Then
            Return False
        End If
        If Not "連番".Equals(header(4)) Then
            Return False
        End If
        If Not "官法公示整理番号".Equals(header(5)) Then
            Return False
        End If
        If Not "官法公示名称".Equals(header(6)) Then
            Return False
        End If
        If Not "最小含有率".Equals(header(7)) Then
            Return False
        End If
        If Not "最大含有率".Equals(header(8)) Then
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' ヘッダーのチェック
    ''' </summary>
    ''' <param name="header"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckHeaderSettingrenrakuYoto(header() As String) As Boolean
        ' The same exact-match rule is applied to the 7 use columns.
        If header.Count <> 7 Then
            Return False
        End If
        If Not "処理年月".Equals(header(0)) Then
            Return False
        End If
        If Not "申出番号".Equals(header(1)) Then
            Return False
        End If
        If Not "法人番号".Equals(header(2)) Then
            Return False
        End If
        If Not "申出種別".Equals(header(3)) Then
            Return False
        End If
        If Not "連番".Equals(header(4)) Then
            Return False
        End If
        If Not "過去フラグ".Equals(header(5)) Then
            Return False
        End If
        If Not "用途番号".Equals(header(6)) Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' 連絡送信ファイルのチェック
    ''' </summary>
    ''' <param name="fileName"></param>
    ''' <param name="modelList"></param>
    ''' <param name="resultMessage"></param>
    Public Sub CheckSettingRenraku(fileName As String, modelList As List(Of ExFM6Model), ByRef resultMessage As StringBuilder)

        Dim lineNo As Integer = 1

        For Each model As ExFM6Model In modelList
            lineNo = lineNo + 1
            '必須チェック
            util.FileCheckRequired(model.nengetsu, "処理年月", lineNo, fileName, resultMessage)
            util.FileCheckRequired(model.mosbangou, "申出番号", lineNo, fileName, resultMessage)
            util.FileCheckRequired(model.syanaino, "社内番号", lineNo, fileName, resultMessage)
            util.FileCheckRequired(model.shanainame, "社内登録名称", lineNo, fileName, resultMessage)
            util.FileCheckRequired(model.mohouhou, "申出方法", lineNo, fileName, resultMessage)
            util.FileCheckRequired(model.version, "バージョン", lineNo, fileName, resultMessage)
            '申し出方法01 ※申出方法=02（持ち込み）の場合は必須としない
            If KBN_11_SYORYO.Equals(model.moshidekind) Then
                ' The office name and address are required only for kind KBN_11_SYORYO, and within
                ' that kind only when mohouhou is not KBN_02_IMPORT; other kinds skip both.
                If Not KBN_02_IMPORT.Equals(model.mohouhou) Then
                    util.FileCheckRequired(model.jigname, "事業所の名称", lineNo, fileName, resultMessage)
                    util.FileCheckRequired(model.jigaddress, "所在地", lineNo, fileName, resultMessage)
                End If
            End If
            util.FileCheckRequired(model.butsuname, "新規化学物質の名称", lineNo, fileName, resultMessage)
            util.FileCheckRequired(model.nendo, "年度", lineNo, fileName, resultMessage)
            util.FileCheckRequired(model.mosryo, "申し出数量", lineNo, fileName, resultMessage)
            '過去の確認実績02 ※「04：有」である場合に必須
            util.FileCheckRequired(model.zenKajisseki, "過去の確認実績", lineNo, fileName, resultMessage)
            ' zenMohouhou becomes required only when zenKajisseki equals KBN_04_YES. Its number
            ' and length checks further down still run for every row.
            If KBN_04_YES.Equals(model.zenKajisseki) Then
                util.FileCheckRequired(model.zenMohouhou, "前年度の申出方法", lineNo, fileName, resultMessage)
            End If
            util.FileCheckRequired(model.tantocode, "担当者コード", lineNo, fileName, resultMessage)
            util.FileCheckRequired(model.busho, "部署", lineNo, fileName, resultMessage)
            util.FileCheckRequired(model.shimei, "氏名", lineNo, fileName, resultMessage)
            util.FileCheckRequired(model.tel, "電話番号", lineNo, fileName, resultMessage)
            util.FileCheckRequired(model.hojinno, "法人番号", lineNo, fileName, resultMessage)
            util.FileCheckRequired(model.moshidekind, "申出種別", lineNo, fileName, resultMessage)
            '届出：01 の場合必須
            If KBN_11_SYORYO.Equals(model.moshidekind) Then
                '申出方法=02:届出（製造）の場合、品目数量の国名または地域は必須としない
                If Not KBN_02_MANUFACTURE.Equals(model.mohouhou) Then
                    ' For KBN_11_SYORYO rows, the country or region is required unless mohouhou
                    ' equals KBN_02_MANUFACTURE.
                    util.FileCheckRequired(model.locname, "国名または地域名", lineNo, fileName, resultMessage)
                End If
                ' molfile and subfile are checked together through FileCheckXor, and only for
                ' KBN_11_SYORYO rows. Rows of other kinds, including KBN_11_TEISEISAN, also skip
                ' the polymer, principal and material checks.
                util.FileCheckXor(model.molfile, model.subfile, "molファイル", "構造の参考となるファイル", lineNo, fileName, resultMessage)
                util.FileCheckRequired(model.polymer, "高分子化合物の記載", lineNo, fileName, resultMessage)
                util.FileCheckRequired(model.principal, "主成分を記載", lineNo, fileName, resultMessage)
                util.FileCheckRequired(model.material, "原料の記載", lineNo, fileName, resultMessage)
            ElseIf KBN_11_TEISEISAN.Equals(model.moshidekind) Then
                '届出：05 の場合必須
                util.FileCheckRequired(model.processno, "処理番号", lineNo, fileName, resultMessage)
            End If

            '空白チェック・必須ではないもの
            util.FileCheckNumber(model.nengetsu, "処理年月", lineNo, fileName, resultMessage)
            ' Format checks run on every row, whether or not the field was required for this row's
            ' kind.
            util.FileCheckNumber(model.mosbangou, "申出番号", lineNo, fileName, resultMessage)
            util.FileCheckNumber(model.kaicode, "会社コード", lineNo, fileName, resultMessage)
            util.FileCheckEngString(model.syanaino, "社内番号", lineNo, fileName, resultMessage)
            util.FileCheckNumber(model.mohouhou, "申出方法", lineNo, fileName, resultMessage)
            util.FileCheckNumber(model.nendo, "年度", lineNo, fileName, resultMessage)
            util.FileCheckNumber(model.mosryo, "申出数量", lineNo, fileName, resultMessage)
            util.FileCheckTelString(model.tel, "電話番号", lineNo, fileName, resultMessage)
            util.FileCheckTelString(model.faxno, "FAX番号", lineNo, fileName, resultMessage)
            util.FileCheckNumber(model.zenKankyojisseki, "過去の確認実績", lineNo, fileName, resultMessage)
            util.FileCheckNumber(model.zenKakunin, "前年度の確認数量", lineNo, fileName, resultMessage)
            util.FileCheckNumber(model.zenJisseki, "前年度の実績数量", lineNo, fileName, resultMessage)
            util.FileCheckNumber(model.zenMohouhou, "前年度の申出方法", lineNo, fileName, resultMessage)
            util.FileCheckNumber(model.zenUkeno, "前年度受付番号", lineNo, fileName, resultMessage)
            util.FileCheckNumber(model.tantocode, "担当者コード", lineNo, fileName, resultMessage)
            util.FileCheckNumber(model.zenKankyokakunin, "前年度の確認環境排出数量", lineNo, fileName, resultMessage)
            util.FileCheckNumber(model.zenKankyojisseki, "前年度の実績環境排出数量", lineNo, fileName, resultMessage)
            util.FileCheckNumber(model.yotoaddUkeno, "用途追加受付番号", lineNo, fileName, resultMessage)

            '桁数チェック
            util.FileCheckDigit(model.nengetsu, 6, "処理年月", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.mosbangou, 8, "申出番号", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.syanaino, 8, "社内番号", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.shanainame, 60, "社内登録名称", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.mohouhou, 1, "申出方法", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.version, 7, "バージョン", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.jigname, 25, "事業場の名称", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.jigaddress, 50, "所在地", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.butsuname, 1333, "新規化学物質の名称", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.seijyo, 200, "物理化学的性状", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.nendo, 4, "年度", lineNo, fileName, resultMessage)
            ' mosryo and the other quantity fields use the overload that takes two limits, 5 and
            ' 3; all other fields pass a single maximum length.
            util.FileCheckDigit(model.mosryo, 5, 3, "申出数量", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.locname, 50, "国名または地域名", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.zenKajisseki, 1, "過去の確認実績", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.zenKakunin, 5, 3, "前年度の確認数量", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.zenJisseki, 5, 3, "前年度の実績数量", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.zenMohouhou, 1, "前年度の申出方法", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.zenUkeno, 19, "前年度受付番号", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.sanko, 200, "参考事項", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.busho, 100, "部署", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.shimei, 50, "氏名", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.tel, 21, "電話番号", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.faxno, 15, "ＦＡＸ番号", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.mail, 80, "メールアドレス", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.hojinno, 13, "法人番号", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.zenKankyokakunin, 5, 3, "前年度の確認環境排出数量", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.zenKankyojisseki, 5, 3, "前年度の実績環境排出数量", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.moshidekind, 1, "申出種別", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.polymer, 1, "高分子化合物の記載", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.principal, 1, "主成分を記載", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.material, 1, "原料の記載", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.processno, 7, "処理番号", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.yotoaddUkeno, 19, "用途追加受付番号", lineNo, fileName, resultMessage)
            ' hojinno is checked against 13 twice: once as a maximum above and once through
            ' FileCheckDigitFixed.
            util.FileCheckDigitFixed(model.hojinno, 13, "法人番号 ", lineNo, fileName, resultMessage)
        Next

    End Sub

    ''' <summary>
    ''' 連絡-成分送信ファイルのチェック
    ''' </summary>
    ''' <param name="fileName"></param>
    ''' <param name="modelList"></param>
    ''' <param name="FM6List"></param>
    ''' <param name="resultMessage"></param>
    Public Sub CheckSettingRenrakuSei(fileName As String, modelList As List(Of FM9Model), FM6List As List(Of ExFM6Model), ByRef resultMessage As StringBuilder)

        ' Component rows are numbered as in CheckSettingRenraku. Rnbn must pass
        ' FileCheckValueRange with the bounds 1 to 10, compared with 1 to 6 for use rows.
        Dim lineNo As Integer = 1

        For Each model As FM9Model In modelList
            lineNo = lineNo + 1
            '必須チェック
            util.FileCheckRequired(model.Nengetsu, "処理年月", lineNo, fileName, resultMessage)
            util.FileCheckRequired(model.MoshideNo, "申出番号", lineNo, fileName, resultMessage)
            util.FileCheckRequired(model.HojinNo, "法人番号", lineNo, fileName, resultMessage)
            util.FileCheckRequired(model.Moshidekind, "申出種別", lineNo, fileName, resultMessage)
            util.FileCheckRequired(model.Rnbn, "連番", lineNo, fileName, resultMessage)

            '桁数チェック
            util.FileCheckDigit(model.Nengetsu, 6, "処理年月", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.MoshideNo, 8, "申出番号", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.Moshidekind, 1, "申出種別", lineNo, fileName, resultMessage)
            util.FileCheckDigitFixed(model.HojinNo, 13, "法人番号 ", lineNo, fileName, resultMessage)
            util.FileCheckValueRange(model.Rnbn, 1, 10, "連番", lineNo, fileName, resultMessage)
        Next

        '届出：01 の場合の成分の個数をチェックする
        For Each FM6Model As ExFM6Model In FM6List
            ' After the row checks, component counts are verified per header record. For each
            ' KBN_11_SYORYO record in FM6List, GetFileCheckList gathers the rows that belong to
            ' it, and FileCheckSeibunSosei checks them under that record's mosbangou. Header
            ' records of other kinds get no count check, and FM6List must already have been read
            ' from the header file.
            If FM6Model.moshidekind = KBN_11_SYORYO Then
                Dim FM9List As List(Of MoshidesyoSeiModel) = seibunSoseiUtils.GetFileCheckList(modelList, FM6Model)
                seibunSoseiUtils.FileCheckSeibunSosei(FM9List, FM6Model.mosbangou, fileName, resultMessage)
            End If
        Next
    End Sub

    ''' <summary>
    ''' 連絡用途送信ファイルのチェック
    ''' </summary>
    ''' <param name="fileName"></param>
    ''' <param name="modelList"></param>
    ''' <param name="FM6List"></param>
    ''' <param name="resultMessage"></param>
    Public Sub CheckSettingRenrakuYoto(fileName As String, modelList As List(Of FM10Model), FM6List As List(Of ExFM6Model), ByRef resultMessage As StringBuilder)

        ' Use rows get required, numeric and length checks in the same style: Yotocode is numeric
        ' with at most 3 characters, and Rnbn must be within 1 to 6. Unlike component rows, use
        ' rows are not checked against the header records here.
        Dim lineNo As Integer = 1

        For Each model As FM10Model In modelList
            lineNo = lineNo + 1
            '必須チェック
            util.FileCheckRequired(model.Nengetsu, "処理年月", lineNo, fileName, resultMessage)
            util.FileCheckRequired(model.Moshideno, "申出番号", lineNo, fileName, resultMessage)
            util.FileCheckRequired(model.Hojinno, "法人番号", lineNo, fileName, resultMessage)
            util.FileCheckRequired(model.Moshidekind, "申出種別", lineNo, fileName, resultMessage)
            util.FileCheckRequired(model.Rnbn, "連番", lineNo, fileName, resultMessage)
            util.FileCheckRequired(model.Oldflg, "過去フラグ", lineNo, fileName, resultMessage)
            util.FileCheckRequired(model.Yotocode, "用途番号", lineNo, fileName, resultMessage)

            '空白チェック
            util.FileCheckNumber(model.Nengetsu, "処理年月", lineNo, fileName, resultMessage)
            util.FileCheckNumber(model.Moshideno, "申出番号", lineNo, fileName, resultMessage)
            util.FileCheckNumber(model.Hojinno, "法人番号", lineNo, fileName, resultMessage)
            util.FileCheckNumber(model.Moshidekind, "申出種別", lineNo, fileName, resultMessage)
            util.FileCheckNumber(model.Yotocode, "用途番号", lineNo, fileName, resultMessage)

            '桁数チェック
            util.FileCheckDigit(model.Nengetsu, 6, "処理年月", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.Moshideno, 8, "申出番号", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.Moshidekind, 1, "申出種別", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.Oldflg, 1, "過去フラグ", lineNo, fileName, resultMessage)
            util.FileCheckDigit(model.Yotocode, 3, "用途番号", lineNo, fileName, resultMessage)
            util.FileCheckDigitFixed(model.Hojinno, 13, "法人番号 ", lineNo, fileName, resultMessage)
            util.FileCheckValueRange(model.Rnbn, 1, 6, "連番", lineNo, fileName, resultMessage)
        Next
    End Sub

    ''' <summary>
    ''' Writes everything in one transaction on a single DBAccess. Either all header records,
    ''' deletions, components and uses are stored and fileCount rises by 1, or the transaction is
    ''' rolled back and the exception is rethrown. dataCount accumulates the values returned by each
    ''' data-access write.
    ''' </summary>
    Public Sub InsDataForSetting(renrakuList As List(Of ExFM6Model), renrakuSeiList As List(Of FM9Model), renrakuYotoList As List(Of FM10Model), ByRef dataCount As Integer, ByRef fileCount As Integer, errorMessage As StringBuilder)
        Dim dbAccess As New DBAccess(accessDbPath)
        Using dataAccess As New MoshidesyoDataAccess(dbAccess)
            dbAccess.BeginTran()
            Try
                If renrakuList.Count > 0 Then
                    '申出書追加と申出種別届出01依頼書追加,承認の更新
                    Dim t1ModelList As List(Of T1Model) = GetT1ModelListForExFM6Model(renrakuList)
                    ' Both dictionaries are copied so the loop can write the advanced counter and
                    ' the grown table back under the same nendo key.
                    Dim maxUkenoList = New Dictionary(Of String, Integer)(GetMAXUkeno(t1ModelList))
                    Dim ukeList = New Dictionary(Of String, DataTable)(GetUkeList(t1ModelList))

                    For Each t1Model As T1Model In t1ModelList
                        Dim ukeno As Integer = maxUkenoList.Item(t1Model.nendo)
                        Dim dt As DataTable = ukeList.Item(t1Model.nendo)
                        ' A nendo whose table already holds 9999 or more rows has no free
                        ' four-digit number, so ukeno becomes -1. GetToshi then returns -1 and no
                        ' ukeno is assigned for that record.
                        If dt.Rows.Count >= 9999 Then
                            ukeno = -1
                        End If
                        Dim dt_check = dataAccess.GetT1Mos(t1Model)
                        ' A matching record already in the database means an update rather than an
                        ' insert. MFW001 warns with nengetsu, tantocode and moshideno. A new ukeno
                        ' is issued only when column 1 of the found row is empty, so a record that
                        ' already has a value there keeps it.
                        If dt_check.Rows.Count > 0 Then
                            errorMessage.AppendLine(util.GetMessage("MFW001", _
                                                                {t1Model.nengetsu, _
                                                                t1Model.tantocode, _
                                                                t1Model.moshideno}))
                            If String.IsNullOrEmpty(dt_check.Rows(0)(1).ToString) Then
                                ukeno = GetToshi(dt, ukeno)
                                If ukeno <> -1 Then
                                    ' ukeno is built from hojinno, then the third and fourth
                                    ' characters of nendo, then the number padded to four digits;
                                    ' number 37 ends the value with '0037'. nendo needs at least
                                    ' four characters, or Substring throws inside the transaction.
                                    t1Model.ukeno = t1Model.hojinno & _
                                                    t1Model.nendo.Substring(2, 2) & _
                                                    ukeno.ToString.PadLeft(4, "0"c)
                                    ' Moves past the number just used. GetToshi has also recorded
                                    ' that number in dt, so the next record of this nendo searches
                                    ' above it.
                                    ukeno = ukeno + 1
                                End If
                            End If
                            dataCount = dataCount + dataAccess.FM6UpdMoshidesyo(t1Model)
                        Else
                            ukeno = GetToshi(dt, ukeno)
                            If ukeno <> -1 Then
                                t1Model.ukeno = t1Model.hojinno & _
                                                    t1Model.nendo.Substring(2, 2) & _
                                                    ukeno.ToString.PadLeft(4, "0"c)
                                ukeno = ukeno + 1
                            End If
                            dataCount = dataCount + dataAccess.FM6InsMoshidesyo(t1Model)
                        End If
                        ' Writing back keeps a separate counter and table per nendo, so records of
                        ' different years in one import are numbered independently. A -1 stored
                        ' here stays in force for the rest of that nendo.
                        maxUkenoList.Item(t1Model.nendo) = ukeno
                        ukeList.Item(t1Model.nendo) = dt
                        ' This record's existing components and uses are deleted inside the same
                        ' transaction, before the new lists are inserted below, so re-importing a
                        ' record replaces its lists. Doing the inserts first would let these
                        ' deletes remove the rows just added.
                        DelSoseiYoto(t1Model, dataAccess)
                    Next
                End If

                ' Component and use lists are inserted as whole lists after all header records
                ' have been written; a component or use list may be non-empty even when
                ' renrakuList is empty.
                If renrakuSeiList.Count > 0 Then
                    '申出書成分の追加
                    dataCount = dataCount + dataAccess.InsMoshidesyoSei(renrakuSeiList)
                End If

                If renrakuYotoList.Count > 0 Then
                    '申出書用途の追加
                    dataCount = dataCount + dataAccess.InsMoshidesyoYoto(renrakuYotoList)
                End If
                ' fileCount counts committed imports; it is not raised when an exception leads to
                ' the rollback.
                dbAccess.Commit()
                fileCount = fileCount + 1
            Catch ex As Exception
                ' Rollback undoes every insert, update and delete made by this call before the
                ' exception propagates to the caller.
                dbAccess.Rollback()
                Throw
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 連絡modelからt1modelクラスを作成
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetT1ModelListForExFM6Model(exFM6ModelList As List(Of ExFM6Model)) As List(Of T1Model)
        ' Converts each imported row into a T1Model, keeping list order. Text fields go through
        ' StringUtils.setValue, quantity fields through setValueDec, and the four file-like fields
        ' through Data. Only mosbangou changes name, becoming moshideno.
        Dim t1ModelList As New List(Of T1Model)
        For Each exFM6Model As ExFM6Model In exFM6ModelList
            Dim t1Model As New T1Model

            t1Model.nengetsu = StringUtils.setValue(exFM6Model.nengetsu)
            t1Model.moshideno = StringUtils.setValue(exFM6Model.mosbangou)
            t1Model.kaicode = StringUtils.setValue(exFM6Model.kaicode)
            t1Model.syanaino = StringUtils.setValue(exFM6Model.syanaino)
            t1Model.shanainame = StringUtils.setValue(exFM6Model.shanainame)
            t1Model.mohouhou = StringUtils.setValue(exFM6Model.mohouhou)
            t1Model.version = StringUtils.setValue(exFM6Model.version)
            t1Model.jigname = StringUtils.setValue(exFM6Model.jigname)
            t1Model.jigaddress = StringUtils.setValue(exFM6Model.jigaddress)
            t1Model.butsuname = StringUtils.setValue(exFM6Model.butsuname)
            t1Model.seijyo = StringUtils.setValue(exFM6Model.seijyo)
            t1Model.nendo = StringUtils.setValue(exFM6Model.nendo)
            t1Model.mosryo = StringUtils.setValueDec(exFM6Model.mosryo)
            t1Model.locname = StringUtils.setValue(exFM6Model.locname)
            t1Model.zenKajisseki = StringUtils.setValue(exFM6Model.zenKajisseki)
            t1Model.zenKakunin = StringUtils.setValueDec(exFM6Model.zenKakunin)
            t1Model.zenJisseki = StringUtils.setValueDec(exFM6Model.zenJisseki)
            t1Model.zenMohouhou = StringUtils.setValue(exFM6Model.zenMohouhou)
            t1Model.zenUkeno = StringUtils.setValue(exFM6Model.zenUkeno)
            t1Model.sanko = StringUtils.setValue(exFM6Model.sanko)
            t1Model.tantocode = StringUtils.setValue(exFM6Model.tantocode)
            t1Model.busho = StringUtils.setValue(exFM6Model.busho)
            t1Model.shimei = StringUtils.setValue(exFM6Model.shimei)
            t1Model.tel = StringUtils.setValue(exFM6Model.tel)
            t1Model.faxno = StringUtils.setValue(exFM6Model.faxno)
            t1Model.mail = StringUtils.setValue(exFM6Model.mail)
            ' uragaki, molfile, subfile and yotoproof arrive as hex text and are stored as byte
            ' arrays.
            t1Model.uragaki = Data(exFM6Model.uragaki)
            t1Model.hojinno = StringUtils.setValue(exFM6Model.hojinno)
            t1Model.zenKankyokakunin = StringUtils.setValueDec(exFM6Model.zenKankyokakunin)
            t1Model.zenKankyojisseki = StringUtils.setValueDec(exFM6Model.zenKankyojisseki)
            t1Model.molfile = Data(exFM6Model.molfile)
            t1Model.moshidekind = StringUtils.setValue(exFM6Model.moshidekind)
            t1Model.polymer = StringUtils.setValue(exFM6Model.polymer)
            t1Model.principal = StringUtils.setValue(exFM6Model.principal)
            t1Model.material = StringUtils.setValue(exFM6Model.material)
            t1Model.processno = StringUtils.setValue(exFM6Model.processno)
            t1Model.subfile = Data(exFM6Model.subfile)
            t1Model.yotoproof = Data(exFM6Model.yotoproof)
            t1Model.yotoaddUkeno = StringUtils.setValue(exFM6Model.yotoaddUkeno)

            t1ModelList.Add(t1Model)
        Next
        Return t1ModelList
    End Function

    ''' <summary>
    ''' Decodes hex text two characters at a time: '0A1F' gives {10, 31}, and an empty string gives
    ''' an empty array. A pair that is not valid hexadecimal makes Convert.ToByte throw, and because
    ''' this runs inside InsDataForSetting's Try block, the import is rolled back.
    ''' </summary>
    Private Function Data(value As String) As Byte()
        Dim dataList As New List(Of Byte)
        For i As Integer = 0 To CInt(value.Length / 2) - 1
            dataList.Add(Convert.ToByte(value.Substring(i * 2, 2), 16))
        Next
        Return dataList.ToArray
    End Function

    '受付全件を年度毎に取得
    Private Function GetUkeList(t1ModelList As List(Of T1Model)) As Dictionary(Of String, DataTable)
        ' GetUkenoList runs once per distinct nendo, so 50 records spread over two years cause two
        ' queries. Only the first record of each nendo is passed to the query, and its table is
        ' then shared by every record of that nendo.
        Dim ukeList As New Dictionary(Of String, DataTable)
        For Each t1Model In t1ModelList
            If Not ukeList.ContainsKey(t1Model.nendo) Then
                Dim dbAccess As New DBAccess(accessDbPath)
                Dim dt As DataTable
                Using dataAccess As New MoshidesyoDataAccess(dbAccess)
                    dt = dataAccess.GetUkenoList(t1Model)
                End Using
                ukeList.Add(t1Model.nendo, dt)
            End If
        Next
        Return ukeList
    End Function

    '年度ごとの最大受付番号を取得
    Private Function GetMAXUkeno(t1ModelList As List(Of T1Model)) As Dictionary(Of String, Integer)
        ' Gives the starting number for each nendo. It is the value returned by GetMaxUkeno for
        ' that nendo and hojinno, or 1 when no row comes back. A stored maximum of 9999 or more
        ' wraps to 1, and GetToshi then skips numbers that are still taken.
        Dim ukenoList As New Dictionary(Of String, Integer)
        For Each t1Model In t1ModelList
            If Not ukenoList.ContainsKey(t1Model.nendo) Then
                Dim maxUkeno As Integer = 1
                Dim maxModel As New MoshidesyoModel
                maxModel.Nendo = t1Model.nendo

                maxModel.KaiCode = t1Model.hojinno
                Dim dbAccess As New DBAccess(accessDbPath)
                Dim dt As New DataTable
                Using dataAccess As New MoshidesyoDataAccess(dbAccess)
                    dt = dataAccess.GetMaxUkeno(maxModel)
                End Using
                If dt.Rows.Count <> 0 Then
                    ' The first column of the first row is parsed as an integer; a non-numeric or
                    ' empty value throws.
                    maxUkeno = Integer.Parse(dt.Rows(0)(0).ToString)
                    If maxUkeno >= 9999 Then
                        maxUkeno = 1
                    End If
                End If
                ukenoList.Add(t1Model.nendo, maxUkeno)
            End If
        Next
        Return ukenoList
    End Function

    'DBに登録する受付番号を設定
    Private Function GetToshi(ByRef dt As DataTable, ukeno As Integer) As Integer
        ' Finds the lowest free receipt number at or above ukeno in dt; the scan assumes dt's rows
        ' are sorted ascending by column 0. It returns -1 at once when the table holds more than
        ' 9999 rows or the caller passed -1, and wraps a start of 9999 or more to 1.
        If dt.Rows.Count > 9999 Or ukeno = -1 Then
            Return -1
        End If
        If ukeno >= 9999 Then
            ukeno = 1
        End If
        ' Example: rows 0001, 0002 and 0004 with ukeno 1. Rows 1 and 2 match and push ukeno to 3;
        ' row 4 is greater, so the scan stops, '0003' is added and 3 is returned. Rows below ukeno
        ' are skipped, and an empty value ends the scan at once, returning ukeno without adding a
        ' row.
        For Each dRow As DataRow In dt.Rows
            If String.IsNullOrEmpty(dRow(0).ToString) Then
                Return ukeno
            End If
            Dim currentUkeno As Integer = Integer.Parse(dRow(0).ToString)
            If currentUkeno < ukeno Then
                Continue For
            End If
            If currentUkeno > ukeno Then
                Exit For
            End If
            ukeno = ukeno + 1
        Next
        ' Adding the chosen number to the ByRef table marks it as used for later records of the
        ' same nendo. A number above 9999 is still added as a row, but -1 is returned.
        dt.Rows.Add(ukeno.ToString.PadLeft(4, "0"c))
        If ukeno > 9999 Then
            Return -1
        Else
            Return ukeno
        End If
    End Function

    ''' <summary>
    ''' Deletes the record's component rows and use rows, keyed by moshideno, hojinno (passed as
    ''' KaiCode), nengetsu and moshidekind. It works through the caller's dataAccess, whose DBAccess
    ''' has the transaction open.
    ''' </summary>
    Private Sub DelSoseiYoto(t1Model As T1Model, dataAccess As MoshidesyoDataAccess)
        Dim moshidesyoModel As New MoshidesyoModel
        moshidesyoModel.MoshideNo = t1Model.moshideno
        moshidesyoModel.KaiCode = t1Model.hojinno
        moshidesyoModel.Nengetsu = t1Model.nengetsu
        moshidesyoModel.MoshideKind = t1Model.moshidekind
        dataAccess.DelMoshideSeiData(moshidesyoModel)
        dataAccess.DelMoshidesyoYoto(moshidesyoModel)
    End Sub

    ''' <summary>
    ''' データの総数を求める
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CountAllData(pathList As List(Of String)) As Integer
        ' Totals the data rows over all files. Each file first subtracts 1 for its header, then
        ' adds 1 per line read, so a file with a header and 3 rows adds 3, and an empty file adds
        ' -1.
        Dim allDataCount As Integer = 0
        For Each filePath As String In pathList
            'ファイル名を取得
            Dim fileName As String = Path.GetFileName(filePath)
            'TextFieldParserオブジェクトを作成
            Dim tfp As New Microsoft.VisualBasic.FileIO.TextFieldParser(
                filePath, System.Text.Encoding.GetEncoding(932))
            Try
                'ヘッダー行があるため-1
                allDataCount = allDataCount - 1

                '終端まで読み込む
                While tfp.EndOfData = False
                    '現在の行を読み込む
                    Dim line As String = tfp.ReadLine()
                    allDataCount = allDataCount + 1
                End While
            Catch ex As Exception
                '不正な形式のファイルだった場合
                Throw
            Finally
                ' Dispose runs even when reading fails, and the exception is rethrown unchanged to
                ' the caller.
                tfp.Dispose()
            End Try
        Next
        Return allDataCount
    End Function

    Public Function CheckTantoCode(modelList As List(Of ExFM6Model), ByRef resultMessage As StringBuilder) As Boolean
        ' Looks up each distinct tantocode once through GetTanto. Codes with no row are appended
        ' to resultMessage separated by ', ', so two unknown codes give 'first, second', and a
        ' repeated unknown code appears only once.
        Dim checkedList As New List(Of String)
        For Each model As ExFM6Model In modelList
            Dim dbAccess As New DBAccess(accessDbPath)
            Dim dt As New DataTable
            If Not checkedList.Contains(model.tantocode) Then
                checkedList.Add(model.tantocode)
                Using dataAccess As New MG017DataAccess(dbAccess)
                    dt = dataAccess.GetTanto(model.tantocode)
                End Using
                If dt.Rows.Count = 0 Then
                    If resultMessage.Length > 0 Then resultMessage.Append(", ")
                    resultMessage.Append(model.tantocode)
                End If
            End If
        Next
        ' The result is False whenever resultMessage is non-empty, so text already in the builder
        ' on entry also yields False.
        If resultMessage.Length > 0 Then
            Return False
        Else
            Return True
        End If
    End Function

End Class
