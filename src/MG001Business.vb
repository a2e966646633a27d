' Runs first-time setup and login: it reads six comma-separated import files, validates their
' headers, field counts and field values, and writes the accepted rows to the database at
' accessDbPath in one transaction. Each file goes through a getSetting reader (parse plus header
' check), then a CheckSetting routine (field rules), and finally InsDataForSetting. The FM9 and
' FM10 checks take the parsed FM8 list, so FM8 has to be read first. Row-level messages are
' gathered in a StringBuilder and thrown together as one BusinessException, while a header
' mismatch throws at once. DoLogin and HasImportedSetting query the same database, and both login
' and import write to the shared AppStorage.
Imports OfferSystem.Common
Imports OfferSystem.StringUtils
Imports System.IO
Imports System.Text
Imports Microsoft.VisualBasic.FileIO

Public Class MG001Business

    ''' <summary>
    ''' Shared helper for message lookup (GetMessage) and for every FileCheck validator, so all
    ''' readers and checkers in this class format their errors through one instance.
    ''' </summary>
    Dim util As Utils = New Utils()
    ''' <summary>
    ''' Used only by CheckSettingRenrakuSei, to build and check the composition lists for each FM8
    ''' submission against the FM9 rows.
    ''' </summary>
    Dim soseiUtils As SeibunSoseiUtils = New SeibunSoseiUtils()
    '**************************************************
    ' ログイン
    '**************************************************
    Public Sub DoLogin(ByVal tantoCd As String, ByVal password As String)

        ' DoLogin opens a fresh DBAccess on each call. The data access object wraps it and is
        ' disposed by the Using block. The logoninfo transaction further down is begun and ended
        ' on db itself, not on dao.
        Dim db As DBAccess = New DBAccess(accessDbPath)

        Using dao As MG001DataAccess = New MG001DataAccess(db)

            With dao

                ' Check Tanto
                Dim listTanto As DataTable

                ' The literal pair "init"/"0000" is a bootstrap account that is never looked up in
                ' the tanto table and grants supervisor authority so the initial import can run.
                ' Both values must match exactly, including case, because String.Equals compares
                ' ordinally.
                If "init".Equals(tantoCd) AndAlso "0000".Equals(password) Then
                    ' Check init.xls is imported
                    If .GetCountTantoSupervisor() > 0 Then
                        ' Once any supervisor tanto row exists, the bootstrap login is refused
                        ' with MGE018. It therefore works only until an import has loaded users.
                        Throw New BusinessException(util.GetMessage("MGE018"))
                    End If

                    ' The same refusal applies once company rows exist: both counts must be zero
                    ' for init to proceed.
                    If .GetCountMoshidesya() > 0 Then
                        Throw New BusinessException(util.GetMessage("MGE018"))
                    End If

                    ' Session values for the bootstrap user: its code, no display name and
                    ' supervisor authority. They are written before SetTantosha and the logoninfo
                    ' update, which both use them.
                    AppStorage.tantocode = tantoCd
                    AppStorage.shimei = String.Empty
                    AppStorage.kengen = Constants.KBN_01_SUPERVISOR
                Else
                    ' Normal path: the user is looked up by code. An unknown code and a wrong
                    ' password both raise MGE006, so the caller cannot tell which check failed.
                    listTanto = .GetTanto(tantoCd)
                    If listTanto.Rows.Count = 0 Then
                        Throw New BusinessException(util.GetMessage("MGE006"))
                    End If

                    ' Check Pasword
                    Dim passwordHash As String = Utils.GetSha256(password)
                    ' If the lookup returns several rows, only the first is used.
                    Dim tanto As DataRow = listTanto.Rows(0)
                    ' Only the stored side is upper-cased before the ordinal compare. A login
                    ' succeeds only when GetSha256 yields the hash in uppercase text, and a stored
                    ' hash written in lowercase still matches because of ToUpper.
                    If Not passwordHash.Equals(tanto.Item("PASSWORD").ToString().ToUpper()) Then
                        Throw New BusinessException(util.GetMessage("MGE006"))
                    End If

                    ' Session state is taken from the stored row rather than from the typed
                    ' arguments, so AppStorage holds the code exactly as stored.
                    AppStorage.tantocode = tanto.Item("TANTOCODE").ToString()
                    AppStorage.shimei = tanto.Item("SHIMEI").ToString()
                    AppStorage.kengen = tanto.Item("KENGEN").ToString()
                End If

                ' Reached by both paths after AppStorage is filled, and fed the values just stored
                ' there.
                SetTantosha(AppStorage.tantocode, AppStorage.shimei)

                ' Update or Insert Logoninfo
                db.BeginTran()
                ' Records the login: a logoninfo row is inserted on a user's first login and
                ' updated on later ones, keyed by the code as typed. The read and the write share
                ' one transaction.
                Try
                    listTanto = .GetLogoninfo(tantoCd)
                    If listTanto.Rows.Count = 0 Then
                        .InsLogoninfo(tantoCd)
                    Else
                        .UpdLogoninfo(tantoCd)
                    End If

                    db.Commit()
                Catch ex As Exception
                    ' Any failure undoes the logoninfo change, and the original exception is
                    ' rethrown unchanged.
                    db.Rollback()
                    Throw
                End Try

            End With

        End Using

    End Sub

    '**************************************************
    ' 初期インポート情報
    '**************************************************
    Public Sub InsDataForSetting(ByVal moushidesyaList As List(Of FM1Model), _
                                 ByVal tantoList As List(Of FM2Model), _
                                 ByVal tantomoushideList As List(Of FM3Model), _
                                 ByVal renrakuList As List(Of ExFM8Model), _
                                 ByVal renrakuSeiList As List(Of FM9Model), _
                                 ByVal renrakuYotoList As List(Of FM10Model), _
                                 ByRef dataCount As Integer, _
                                 ByRef fileCount As Integer)

        ' All six inserts use this one DBAccess and the transaction begun on it below. Either
        ' every non-empty list is stored or, on any exception, none is.
        Dim db As DBAccess = New DBAccess(accessDbPath)

        Using dao As MG001DataAccess = New MG001DataAccess(db)
            With dao

                db.BeginTran()
                Try

                    ' The inserts run while AppStorage.tantocode holds "init", and it is reset to
                    ' an empty string just before commit.
                    AppStorage.tantocode = "init"

                    ' Each block runs only for a non-empty list, adds the value its insert call
                    ' returns to dataCount and counts one file. Example: if InsMoshidesya returns
                    ' 5, InsTanto returns 3 and the other four lists are empty, dataCount grows by
                    ' 8 and fileCount by 2.
                    If moushidesyaList.Count > 0 Then
                        dataCount = dataCount + .InsMoshidesya(moushidesyaList)
                        fileCount = fileCount + 1
                    End If

                    If tantoList.Count > 0 Then
                        dataCount = dataCount + .InsTanto(tantoList)
                        fileCount = fileCount + 1
                    End If

                    If tantomoushideList.Count > 0 Then
                        dataCount = dataCount + .InsTantomoushide(tantomoushideList)
                        fileCount = fileCount + 1
                    End If

                    ' FM8 rows are converted to T1Model before insertion. This is where the
                    ' attachment paths resolved by getFilePath reach setValueBinaryForFile.
                    If renrakuList.Count > 0 Then
                        Dim t1modelList As List(Of T1Model) = GetT1ModelListForExFM8Model(renrakuList)

                        ' Each list gets its own MoshidesyoDataAccess built on the shared db, so
                        ' its insert takes part in the transaction already open on that object.
                        Dim moshidesyoDao As MoshidesyoDataAccess = New MoshidesyoDataAccess(db)
                        dataCount = dataCount + moshidesyoDao.FM8InsMoshidesyo(t1modelList)
                        fileCount = fileCount + 1
                    End If

                    ' The FM9 and FM10 rows are inserted after the FM8 rows within the same
                    ' transaction.
                    If renrakuSeiList.Count > 0 Then
                        Dim moshidesyoDao As MoshidesyoDataAccess = New MoshidesyoDataAccess(db)
                        dataCount = dataCount + moshidesyoDao.InsMoshidesyoSei(renrakuSeiList)
                        fileCount = fileCount + 1
                    End If

                    If renrakuYotoList.Count > 0 Then
                        Dim moshidesyoDao As MoshidesyoDataAccess = New MoshidesyoDataAccess(db)
                        dataCount = dataCount + moshidesyoDao.InsMoshidesyoYoto(renrakuYotoList)
                        fileCount = fileCount + 1
                    End If

                    ' Cleared only on the success path, just before commit.
                    AppStorage.tantocode = String.Empty
                    db.Commit()
                Catch ex As Exception
                    ' dataCount and fileCount are ByRef and updated as each list is handled, so
                    ' after a rollback they still hold what was added before the failure.
                    db.Rollback()
                    Throw
                End Try
            End With
        End Using
    End Sub

    '**************************************************
    ' 全ファイルインポート完了している判定
    '**************************************************
    Public Function HasImportedSetting() As Boolean
        ' Returns True only when the tanto, tantomoushide and moshidesya tables each hold at least
        ' one row, and the first empty table ends the check with False. The FM8 to FM10 tables are
        ' not counted, which fits those files being optional on import.
        Dim result As Boolean = False

        Dim db As DBAccess = New DBAccess(accessDbPath)

        Using dao As MG001DataAccess = New MG001DataAccess(db)
            With dao

                ' Returning from inside the Using block still disposes dao.
                If .GetCountTanto = 0 Then
                    Return result
                End If

                If .GetCountTantomoushide = 0 Then
                    Return result
                End If

                If .GetCountMoshidesya = 0 Then
                    Return result
                End If

            End With
        End Using

        ' すべてのファイルインポートが完了している
        result = True

        Return result
    End Function

    '**************************************************
    ' 既存の連絡確認票モデルから連絡確認票モデルのリストを取得
    ' PARAM     : exFM8Modelのリスト
    ' RETURN    : T1Modelのリスト
    '**************************************************
    Private Function GetT1ModelListForExFM8Model(ByVal exFM8ModelList As List(Of ExFM8Model)) As List(Of T1Model)
        ' Builds one T1Model for each ExFM8Model, in the same order, copying each column through
        ' setValue unless noted below. An empty input gives an empty list.
        Dim result As List(Of T1Model) = New List(Of T1Model)

        For Each exModel In exFM8ModelList
            Dim model As T1Model = New T1Model
            model.nengetsu = setValue(exModel.nengetsu)
            model.moshideno = setValue(exModel.moshideno)
            model.tantocode = setValue(exModel.tantocode)
            model.syanaino = setValue(exModel.syanaino)
            model.kaicode = setValue(exModel.kaicode)
            model.mohouhou = setValue(exModel.mohouhou)
            model.busho = setValue(exModel.busho)
            model.shimei = setValue(exModel.shimei)
            model.mail = setValue(exModel.mail)
            model.tel = setValue(exModel.tel)
            model.faxno = setValue(exModel.faxno)
            model.shanainame = setValue(exModel.shanainame)
            model.jigname = setValue(exModel.jigname)
            model.jigaddress = setValue(exModel.jigaddress)
            model.butsuname = setValue(exModel.butsuname)
            ' The structure file comes from kouzoImagePath, the full path built by getFilePath,
            ' not from the bare name in kouzoshiki, which is not copied. The same holds for the
            ' uragaki, mol, sub and yoto attachments below.
            model.kouzofile = setValueBinaryForFile(exModel.kouzoImagePath)
            model.seijyo = setValue(exModel.seijyo)
            model.sosei = setValue(exModel.sosei)
            ' The six quantity columns (mosryo, zenKakunin, zenJisseki, kasryo, zenKankyokakunin,
            ' zenKankyojisseki) go through setValueDec instead of setValue. All six were checked
            ' with FileCheckNumber and FileCheckDigit(5, 3) when the file was read.
            model.mosryo = setValueDec(exModel.mosryo)
            model.nendo = setValue(exModel.nendo)
            model.yoto = setValue(exModel.yoto)
            model.locname = setValue(exModel.locname)
            model.kozocode1 = setValue(exModel.kozocode1)
            model.kozocode2 = setValue(exModel.kozocode2)
            model.kozocode3 = setValue(exModel.kozocode3)
            model.kozocode4 = setValue(exModel.kozocode4)
            model.kozocode5 = setValue(exModel.kozocode5)
            model.kozocode6 = setValue(exModel.kozocode6)
            model.kozocode7 = setValue(exModel.kozocode7)
            model.kozocode8 = setValue(exModel.kozocode8)
            model.kozocode9 = setValue(exModel.kozocode9)
            model.kozocode10 = setValue(exModel.kozocode10)
            model.kozocode11 = setValue(exModel.kozocode11)
            model.kozocode12 = setValue(exModel.kozocode12)
            model.kozocode13 = setValue(exModel.kozocode13)
            model.kozocode14 = setValue(exModel.kozocode14)
            model.kozocode15 = setValue(exModel.kozocode15)
            model.kozocode16 = setValue(exModel.kozocode16)
            model.kozocode17 = setValue(exModel.kozocode17)
            model.kozocode18 = setValue(exModel.kozocode18)
            model.kozocode19 = setValue(exModel.kozocode19)
            model.yotocode1 = setValue(exModel.yotocode1)
            model.yotocode2 = setValue(exModel.yotocode2)
            model.sanko = setValue(exModel.sanko)
            model.zenMohouhou = setValue(exModel.zenMohouhou)
            model.zenUkeno = setValue(exModel.zenUkeno)
            model.zenKakunin = setValueDec(exModel.zenKakunin)
            model.zenJisseki = setValueDec(exModel.zenJisseki)
            model.zenKajisseki = setValue(exModel.zenKajisseki)
            model.kasryo = setValueDec(exModel.kasryo)
            model.jotaiflg = setValue(exModel.jotaiflg)
            model.soshinflg = setValue(exModel.soshinflg)
            model.errflg = setValue(exModel.errflg)
            ' T1Model.uragaki receives the result for the resolved path, while ExFM8Model.uragaki
            ' keeps the plain file name read from the CSV.
            model.uragaki = setValueBinaryForFile(exModel.uragakiImagePath)
            model.delflg = setValue(exModel.delflg)
            model.hojinno = setValue(exModel.hojinno)
            model.zenKankyokakunin = setValueDec(exModel.zenKankyokakunin)
            model.zenKankyojisseki = setValueDec(exModel.zenKankyojisseki)
            model.molfile = setValueBinaryForFile(exModel.molImagePath)
            model.moshidekind = setValue(exModel.moshidekind)
            model.polymer = setValue(exModel.polymer)
            model.principal = setValue(exModel.principal)
            model.material = setValue(exModel.material)
            model.processno = setValue(exModel.processno)
            model.version = setValue(exModel.version)
            model.subfile = setValueBinaryForFile(exModel.subImagePath)
            model.yotoaddUkeno = setValue(exModel.yotoaddUkeno)
            model.yotoproof = setValueBinaryForFile(exModel.yotoImagePath)
            result.Add(model)
        Next

        Return result
    End Function
    '**************************************************
    ' レイアウト取得
    '**************************************************
    Private Function getCsvRecordList(ByVal filePath As String) As List(Of String())
        ' Loads the whole file into memory as one string array per record, with the header at
        ' index 0. Records may have different field counts, so every caller checks the count
        ' before indexing.
        Dim result As List(Of String()) = New List(Of String())
        ' The file is decoded with code page 932. Text saved in another encoding decodes
        ' differently, so its header names fail the exact header comparisons.
        Dim tf As TextFieldParser = New TextFieldParser(filePath, System.Text.Encoding.GetEncoding(932))

        ' Plain comma delimiting. TextFieldParser also honours double-quoted fields by default, so
        ' a quoted value may itself contain commas.
        tf.Delimiters = New String() {","}
        ' Spaces are kept. A header cell with a stray leading or trailing space therefore no
        ' longer equals the expected name and fails the header check.
        tf.TrimWhiteSpace = False
        Try
            While Not tf.EndOfData
                Dim fieldList As String() = tf.ReadFields
                result.Add(fieldList)
            End While
        Finally
            ' Closing in Finally releases the file even when ReadFields throws on a malformed
            ' line. That exception then propagates to the caller unchanged.
            tf.Close()
        End Try
        tf = Nothing

        Return result
    End Function

    '**************************************************
    '会社マスタファイル(FM1)を読込む
    '**************************************************
    Public Function getSettingMoushidesya(ByVal filePath As String) As List(Of FM1Model)
        ' Parses the FM1 file, which is mandatory: a missing file and a file holding nothing but
        ' the header both throw MFE007 with the file name.
        Dim result As List(Of FM1Model) = New List(Of FM1Model)
        Dim count As Integer
        Dim errMsgList As StringBuilder = New StringBuilder

        ' ファイルの存在チェック
        If Not File.Exists(filePath) Then
            Throw New BusinessException(util.GetMessage("MFE007", Path.GetFileName(filePath)))
        End If

        'ファイル読込み処理
        Dim recordList As List(Of String()) = getCsvRecordList(filePath)
        ' A count of 0 (empty file) or 1 (header only) fails here, before any header check runs.
        If recordList.Count <= 1 Then
            Throw New BusinessException(util.GetMessage("MFE007", Path.GetFileName(filePath)))
        Else
            ' ヘッダチェック
            CheckHeaderSettingMoushidesya(Path.GetFileName(filePath), recordList(0))

            ' ヘッダ部削除
            recordList.RemoveAt(0)

            ' レコード処理
            count = count + 1
            For Each fields As String() In recordList
                count = count + 1
                ' カラム数判定
                If fields.Count <> 12 Then
                    ' 項目数エラー
                    errMsgList.AppendLine(util.GetMessage("MFE008", count.ToString, Path.GetFileName(filePath)))
                    ' Skipping keeps the indexing below from running past a short row.
                    Continue For
                End If

                Dim moushidesya As FM1Model = New FM1Model
                moushidesya.kaicode = getCsvValue(fields(0))
                ' The name, representative, title and address columns pass through
                ' ConvertHalfwidthToFullwidth. The return-address columns and hojinno are kept as
                ' getCsvValue returns them.
                moushidesya.hojinname = util.ConvertHalfwidthToFullwidth(getCsvValue(fields(1)))
                moushidesya.daishimei = util.ConvertHalfwidthToFullwidth(getCsvValue(fields(2)))
                moushidesya.yakusyoku = util.ConvertHalfwidthToFullwidth(getCsvValue(fields(3)))
                moushidesya.address = util.ConvertHalfwidthToFullwidth(getCsvValue(fields(4)))
                moushidesya.henYubinno = getCsvValue(fields(5))
                moushidesya.henAddress = getCsvValue(fields(6))
                moushidesya.henBukken = getCsvValue(fields(7))
                moushidesya.henHojinname = getCsvValue(fields(8))
                moushidesya.henBusho = getCsvValue(fields(9))
                moushidesya.henTanto = getCsvValue(fields(10))
                moushidesya.hojinno = getCsvValue(fields(11))

                result.Add(moushidesya)
            Next
        End If

        ' Any field-count error discards the whole parse. The collected messages, one per line,
        ' are thrown together, so no partial list is ever returned.
        If errMsgList.Length > 0 Then
            Throw New BusinessException(errMsgList.ToString())
        End If

        Return result
    End Function

    '**************************************************
    '担当者マスタファイル(FM2)を読込む
    '**************************************************
    Public Function getSettingTanto(ByVal filePath As String) As List(Of FM2Model)
        ' Same flow as the FM1 reader but with eight columns. The password column is copied as
        ' read, with no hashing in this method.
        Dim result As List(Of FM2Model) = New List(Of FM2Model)
        Dim count As Integer
        Dim errMsgList As StringBuilder = New StringBuilder

        ' ファイルの存在チェック
        If Not File.Exists(filePath) Then
            Throw New BusinessException(util.GetMessage("MFE007", Path.GetFileName(filePath)))
        End If

        'ファイル読込み処理
        Dim recordList As List(Of String()) = getCsvRecordList(filePath)
        ' A missing file, an empty file and a header-only file all raise MFE007, because the tanto
        ' master is mandatory.
        If recordList.Count <= 1 Then
            Throw New BusinessException(util.GetMessage("MFE007", Path.GetFileName(filePath)))
        Else
            ' ヘッダチェック
            CheckHeaderSettingTanto(Path.GetFileName(filePath), recordList(0))

            ' ヘッダ部
            recordList.RemoveAt(0)

            ' レコード処理
            count = count + 1
            ' Row numbering follows the FM1 reader: data row k (counted from 1) is reported as
            ' file line k+1.
            For Each fields As String() In recordList
                count = count + 1
                ' カラム数判定
                If fields.Count <> 8 Then
                    ' 項目数エラー
                    errMsgList.AppendLine(util.GetMessage("MFE008", count.ToString, Path.GetFileName(filePath)))
                    Continue For
                End If

                Dim moushidesya As FM2Model = New FM2Model
                moushidesya.tantocode = getCsvValue(fields(0))
                moushidesya.password = getCsvValue(fields(1))
                moushidesya.busho = getCsvValue(fields(2))
                moushidesya.shimei = getCsvValue(fields(3))
                moushidesya.tel = getCsvValue(fields(4))
                moushidesya.fax = getCsvValue(fields(5))
                moushidesya.mail = getCsvValue(fields(6))
                moushidesya.kengen = getCsvValue(fields(7))

                result.Add(moushidesya)
            Next
        End If

        ' If any row had a wrong field count, the method throws instead of returning the rows that
        ' did parse.
        If errMsgList.Length > 0 Then
            Throw New BusinessException(errMsgList.ToString())
        End If

        Return result
    End Function
    '**************************************************
    '担当者申出マスタファイル(FM3)を読込む
    '**************************************************
    Public Function getSettingTantomoushide(ByVal filePath As String) As List(Of FM3Model)
        ' Three-column FM3 reader with the same mandatory-file rules and row numbering as the FM1
        ' and FM2 readers.
        Dim result As List(Of FM3Model) = New List(Of FM3Model)
        Dim count As Integer
        Dim errMsgList As StringBuilder = New StringBuilder

        ' ファイルの存在チェック
        If Not File.Exists(filePath) Then
            Throw New BusinessException(util.GetMessage("MFE007", Path.GetFileName(filePath)))
        End If

        'ファイル読込み処理
        Dim recordList As List(Of String()) = getCsvRecordList(filePath)
        If recordList.Count <= 1 Then
            ' ファイルが空だった場合エラーとする
            Throw New BusinessException(util.GetMessage("MFE007", Path.GetFileName(filePath)))
        Else
            ' ヘッダチェック
            CheckHeaderSettingTantomoushide(Path.GetFileName(filePath), recordList(0))

            ' ヘッダ部
            recordList.RemoveAt(0)

            ' レコード処理
            count = count + 1
            ' Each record must have exactly three fields, in the order tantocode, kaicode,
            ' hojinno.
            For Each fields As String() In recordList
                count = count + 1
                ' カラム数判定
                If fields.Count <> 3 Then
                    ' 項目数エラー
                    errMsgList.AppendLine(util.GetMessage("MFE008", count.ToString, Path.GetFileName(filePath)))
                    Continue For
                End If

                Dim tantomoushide As FM3Model = New FM3Model
                tantomoushide.tantocode = getCsvValue(fields(0))
                tantomoushide.kaicode = getCsvValue(fields(1))
                tantomoushide.hojinno = getCsvValue(fields(2))

                result.Add(tantomoushide)
            Next
        End If

        ' All mis-sized rows are reported in one exception.
        If errMsgList.Length > 0 Then
            Throw New BusinessException(errMsgList.ToString())
        End If

        Return result
    End Function

    '**************************************************
    'Excel 連絡確認票(Ⅰ-1)(FM8)を読込み
    '**************************************************
    Public Function getSettingRenraku(ByVal filePath As String) As List(Of ExFM8Model)
        ' Reads the FM8 file, which is optional: a missing file returns an empty list rather than
        ' throwing.
        Dim result As List(Of ExFM8Model) = New List(Of ExFM8Model)
        Dim count As Integer
        Dim errMsgList As StringBuilder = New StringBuilder

        ' ファイルの存在チェック
        If Not File.Exists(filePath) Then
            ' 連絡確認票(Ⅰ-1)ファイルが無い
            Return result
        End If

        'ファイル読込み処理
        Dim recordList As List(Of String()) = getCsvRecordList(filePath)
        ' Unlike the other readers, only a file with no records returns early. A header-only file
        ' still has its header validated and then yields an empty list.
        If recordList.Count = 0 Then
            ' ファイルが空だった場合は空のリストを返す
            Return result
        End If

        ' ヘッダチェック
        CheckHeaderSettingRenraku(Path.GetFileName(filePath), recordList(0))

        ' ヘッダ部
        recordList.RemoveAt(0)

        ' 親フォルダを取得
        Dim parentPath As String = Path.GetDirectoryName(filePath)
        ' レコード処理
        count = count + 1
        ' Each record needs exactly 68 fields. A short or long row is reported and skipped before
        ' any index below is read, which keeps fields(67) in range.
        For Each fields As String() In recordList
            count = count + 1
            ' カラム数判定
            If fields.Count <> 68 Then
                ' 項目数エラー
                errMsgList.AppendLine(util.GetMessage("MFE008", count.ToString, Path.GetFileName(filePath)))
                Continue For
            End If

            ' 申出数量
            util.FileCheckNumber(fields(18), "申出数量", count, Path.GetFileName(filePath), errMsgList)
            ' 申出数量の桁数チェック
            util.FileCheckDigit(fields(18), 5, 3, "申出数量", count, Path.GetFileName(filePath), errMsgList)
            ' 前年度の確認数量
            util.FileCheckNumber(fields(46), "前年度の確認数量", count, Path.GetFileName(filePath), errMsgList)
            ' The six quantity columns (18, 46, 47, 49, 56, 57) are checked on the raw field text,
            ' with FileCheckNumber and with FileCheckDigit given the limits 5 and 3. A failure is
            ' appended but the row is still built, since any message makes the method throw at the
            ' end.
            util.FileCheckDigit(fields(46), 5, 3, "前年度の確認数量", count, Path.GetFileName(filePath), errMsgList)
            ' 前年度の実績数量
            util.FileCheckNumber(fields(47), "前年度の実績数量", count, Path.GetFileName(filePath), errMsgList)
            util.FileCheckDigit(fields(47), 5, 3, "前年度の実績数量", count, Path.GetFileName(filePath), errMsgList)
            ' 確認数量
            util.FileCheckNumber(fields(49), "確認数量", count, Path.GetFileName(filePath), errMsgList)
            util.FileCheckDigit(fields(49), 5, 3, "確認数量", count, Path.GetFileName(filePath), errMsgList)
            ' 前年度の確認環境排出量
            util.FileCheckNumber(fields(56), "前年度の確認環境排出量", count, Path.GetFileName(filePath), errMsgList)
            util.FileCheckDigit(fields(56), 5, 3, "前年度の確認環境排出量", count, Path.GetFileName(filePath), errMsgList)
            ' 前年度の実績環境排出量
            util.FileCheckNumber(fields(57), "前年度の実績環境排出量", count, Path.GetFileName(filePath), errMsgList)
            util.FileCheckDigit(fields(57), 5, 3, "前年度の実績環境排出量", count, Path.GetFileName(filePath), errMsgList)

            ' Columns are taken by position, matching the 68 names checked in
            ' CheckHeaderSettingRenraku. Reordering here needs the same change in that header
            ' check and in the 68-field test.
            Dim moushidesya As ExFM8Model = New ExFM8Model

            moushidesya.nengetsu = getCsvValue(fields(0))
            moushidesya.moshideno = getCsvValue(fields(1))
            moushidesya.tantocode = getCsvValue(fields(2))
            moushidesya.syanaino = getCsvValue(fields(3))
            moushidesya.kaicode = getCsvValue(fields(4))
            moushidesya.mohouhou = getCsvValue(fields(5))
            moushidesya.busho = getCsvValue(fields(6))
            moushidesya.shimei = getCsvValue(fields(7))
            moushidesya.mail = getCsvValue(fields(8))
            moushidesya.tel = getCsvValue(fields(9))
            moushidesya.faxno = getCsvValue(fields(10))
            moushidesya.shanainame = getCsvValue(fields(11))
            moushidesya.jigname = getCsvValue(fields(12))
            moushidesya.jigaddress = getCsvValue(fields(13))
            ' The substance name is unescaped, converted to full width, then escaped again. The
            ' conversion therefore sees plain text, and the stored value stays in escaped form.
            moushidesya.butsuname = util.EscapeString(util.ConvertHalfwidthToFullwidth(util.UnEscapeString(getCsvValue(fields(14)))))
            moushidesya.kouzoshiki = getCsvValue(fields(15))
            moushidesya.seijyo = getCsvValue(fields(16))
            moushidesya.sosei = getCsvValue(fields(17))
            moushidesya.mosryo = getCsvValue(fields(18))
            moushidesya.nendo = getCsvValue(fields(19))
            moushidesya.yoto = getCsvValue(fields(20))
            moushidesya.locname = getCsvValue(fields(21))
            moushidesya.kozocode1 = getCsvValue(fields(22))
            moushidesya.kozocode2 = getCsvValue(fields(23))
            moushidesya.kozocode3 = getCsvValue(fields(24))
            moushidesya.kozocode4 = getCsvValue(fields(25))
            moushidesya.kozocode5 = getCsvValue(fields(26))
            moushidesya.kozocode6 = getCsvValue(fields(27))
            moushidesya.kozocode7 = getCsvValue(fields(28))
            moushidesya.kozocode8 = getCsvValue(fields(29))
            moushidesya.kozocode9 = getCsvValue(fields(30))
            moushidesya.kozocode10 = getCsvValue(fields(31))
            moushidesya.kozocode11 = getCsvValue(fields(32))
            moushidesya.kozocode12 = getCsvValue(fields(33))
            moushidesya.kozocode13 = getCsvValue(fields(34))
            moushidesya.kozocode14 = getCsvValue(fields(35))
            moushidesya.kozocode15 = getCsvValue(fields(36))
            moushidesya.kozocode16 = getCsvValue(fields(37))
            moushidesya.kozocode17 = getCsvValue(fields(38))
            moushidesya.kozocode18 = getCsvValue(fields(39))
            moushidesya.kozocode19 = getCsvValue(fields(40))
            moushidesya.yotocode1 = getCsvValue(fields(41))
            moushidesya.yotocode2 = getCsvValue(fields(42))
            moushidesya.sanko = getCsvValue(fields(43))
            moushidesya.zenMohouhou = getCsvValue(fields(44))
            moushidesya.zenUkeno = getCsvValue(fields(45))
            moushidesya.zenKakunin = getCsvValue(fields(46))
            moushidesya.zenJisseki = getCsvValue(fields(47))
            moushidesya.zenKajisseki = getCsvValue(fields(48))
            moushidesya.kasryo = getCsvValue(fields(49))
            moushidesya.jotaiflg = getCsvValue(fields(50))
            moushidesya.soshinflg = getCsvValue(fields(51))
            moushidesya.errflg = getCsvValue(fields(52))
            moushidesya.uragaki = getCsvValue(fields(53))
            moushidesya.delflg = getCsvValue(fields(54))
            moushidesya.hojinno = getCsvValue(fields(55))
            moushidesya.zenKankyokakunin = getCsvValue(fields(56))
            moushidesya.zenKankyojisseki = getCsvValue(fields(57))
            moushidesya.molfile = getCsvValue(fields(58))
            moushidesya.moshidekind = getCsvValue(fields(59))
            moushidesya.polymer = getCsvValue(fields(60))
            moushidesya.principal = getCsvValue(fields(61))
            moushidesya.material = getCsvValue(fields(62))
            moushidesya.processno = getCsvValue(fields(63))
            moushidesya.version = getCsvValue(fields(64))
            moushidesya.subfile = getCsvValue(fields(65))
            moushidesya.yotoproof = getCsvValue(fields(66))
            moushidesya.yotoaddUkeno = getCsvValue(fields(67))
            ' These five lines must stay after hojinno and nengetsu are assigned, because
            ' getFilePath builds each attachment path from them. An empty file-name column leaves
            ' the path as Nothing.
            moushidesya.kouzoImagePath = getFilePath(moushidesya.kouzoshiki, parentPath, moushidesya)
            moushidesya.uragakiImagePath = getFilePath(moushidesya.uragaki, parentPath, moushidesya)
            moushidesya.molImagePath = getFilePath(moushidesya.molfile, parentPath, moushidesya)
            moushidesya.subImagePath = getFilePath(moushidesya.subfile, parentPath, moushidesya)
            moushidesya.yotoImagePath = getFilePath(moushidesya.yotoproof, parentPath, moushidesya)

            result.Add(moushidesya)
        Next

        ' Thrown only after every row has been checked, so one run lists all field-count and
        ' numeric errors of the file.
        If errMsgList.Length > 0 Then
            Throw New BusinessException(errMsgList.ToString())
        End If

        Return result
    End Function

    '**************************************************
    'ファイル名から、フルパスを取得
    'PARAM      : (i)filename 添付ファイル名、(i)parentPath 連絡確認票ファイルの親パス,(i)ExFM8Model
    '**************************************************
    Public Function getFilePath(ByVal filename As String, ByVal parentPath As String, ByVal model As ExFM8Model) As String
        ' Builds parentPath, hojinno, nengetsu and filename joined by the platform separator.
        ' Example: parentPath "imp", hojinno "H1", nengetsu "N1" and filename "a.mol" give
        ' imp\H1\N1\a.mol on Windows. The file's existence is not checked here.
        Dim filePath As String

        ' Nothing, not an empty string, marks "no attachment". An empty hojinno or nengetsu is not
        ' caught and simply yields two separators in a row.
        If String.IsNullOrEmpty(filename) Then
            filePath = Nothing
        Else
            filePath = parentPath + Path.DirectorySeparatorChar + model.hojinno + Path.DirectorySeparatorChar + model.nengetsu + Path.DirectorySeparatorChar + filename
        End If

        Return filePath
    End Function

    '**************************************************
    'Excel 連絡確認票(Ⅰ-5)をimportする(FM9)
    '**************************************************
    Public Function getSettingRenrakuSei(ByVal filePath As String) As List(Of FM9Model)
        ' Reads the optional FM9 file. A missing file, or one holding at most the header, returns
        ' an empty list, so here the header is validated only when at least one data row exists.
        Dim result As List(Of FM9Model) = New List(Of FM9Model)
        Dim count As Integer
        Dim errMsgList As StringBuilder = New StringBuilder

        ' ファイルの存在チェック
        If Not File.Exists(filePath) Then
            ' 処理区分確認、整理予告入力ファイルが無い
            Return result
        End If

        'ファイル読込み処理
        Dim recordList As List(Of String()) = getCsvRecordList(filePath)
        If recordList.Count <= 1 Then
            ' ファイルが空だった場合は空のリストを返す
            Return result
        Else

            ' ヘッダチェック
            CheckHeaderSettingrenrakuSei(Path.GetFileName(filePath), recordList(0))

            ' ヘッダ部
            recordList.RemoveAt(0)

            ' レコード処理
            count = count + 1
            ' Nine fields per row. Mis-sized rows are listed with their file line and skipped, and
            ' the method throws at the end if any were found.
            For Each fields As String() In recordList
                count = count + 1
                ' カラム数判定
                If fields.Count <> 9 Then
                    ' 項目数エラー
                    errMsgList.AppendLine(util.GetMessage("MFE008", count.ToString, Path.GetFileName(filePath)))
                    Continue For
                End If

                Dim moshidesyoseimodel As FM9Model = New FM9Model
                moshidesyoseimodel.Nengetsu = getCsvValue(fields(0))            '処理年月
                moshidesyoseimodel.MoshideNo = getCsvValue(fields(1))           '申出番号
                moshidesyoseimodel.HojinNo = getCsvValue(fields(2))            '法人番号
                moshidesyoseimodel.Moshidekind = getCsvValue(fields(3))         '申出者区分
                moshidesyoseimodel.Rnbn = getCsvValue(fields(4))             '連番
                moshidesyoseimodel.Kashinno = getCsvValue(fields(5))              '官法公示整理番号
                moshidesyoseimodel.Kashinname = getCsvValue(fields(6))              '官法公示名称
                moshidesyoseimodel.Mincontent = getCsvValue(fields(7))              '最小含有率
                moshidesyoseimodel.Maxcontent = getCsvValue(fields(8))              '最大含有率
                result.Add(moshidesyoseimodel)
            Next

        End If
        ' Only field-count errors are collected here; value rules are applied later by
        ' CheckSettingRenrakuSei.
        If errMsgList.Length > 0 Then
            Throw New BusinessException(errMsgList.ToString())
        End If

        Return result
    End Function

    '**************************************************
    'Excel 連絡確認票(Ⅰ-6)(FM10)を読込み
    '**************************************************
    Public Function getSettingRenrakuYoto(ByVal filePath As String) As List(Of FM10Model)
        ' Same optional-file rules as the FM9 reader, with seven fields per row.
        Dim result As List(Of FM10Model) = New List(Of FM10Model)
        Dim count As Integer
        Dim errMsgList As StringBuilder = New StringBuilder

        ' ファイルの存在チェック
        If Not File.Exists(filePath) Then
            ' 処理区分確認、整理予告入力(Ⅰ-6)ファイルが無い
            Return result
        End If

        'ファイル読込み処理
        Dim recordList As List(Of String()) = getCsvRecordList(filePath)
        If recordList.Count <= 1 Then
            ' ファイルが空だった場合は空のリストを返す
            Return result
        Else

            ' ヘッダチェック
            CheckHeaderSettingrenrakuYoto(Path.GetFileName(filePath), recordList(0))

            ' ヘッダ部
            recordList.RemoveAt(0)
            ' レコード処理
            count = count + 1
            For Each fields As String() In recordList
                count = count + 1
                ' カラム数判定
                If fields.Count <> 7 Then
                    ' 項目数エラー
                    errMsgList.AppendLine(util.GetMessage("MFE008", count.ToString, Path.GetFileName(filePath)))
                    Continue For
                End If

                Dim moshidesyoyotomodel As FM10Model = New FM10Model
                moshidesyoyotomodel.Nengetsu = getCsvValue(fields(0))            '処理年月
                moshidesyoyotomodel.Moshideno = getCsvValue(fields(1))           '申出番号
                moshidesyoyotomodel.Hojinno = getCsvValue(fields(2))            '法人番号
                moshidesyoyotomodel.Moshidekind = getCsvValue(fields(3))         '申出者区分
                moshidesyoyotomodel.Rnbn = getCsvValue(fields(4))             '連番
                moshidesyoyotomodel.Oldflg = getCsvValue(fields(5))              '過去フラグ
                moshidesyoyotomodel.Yotocode = getCsvValue(fields(6))              '用途番号

                result.Add(moshidesyoyotomodel)
            Next

        End If
        ' Rows with a wrong field count make the whole file fail, as in the other readers.
        If errMsgList.Length > 0 Then
            Throw New BusinessException(errMsgList.ToString())
        End If

        Return result
    End Function

    '**************************************************
    '会社マスタファイル(FM1)項目チェック
    '**************************************************
    Public Sub CheckSettingMoushidesya(ByVal fileName As String, ByVal modelList As List(Of FM1Model))
        ' 件数
        Dim count As Integer = 1
        ' エラーメッセージ
        Dim errMsgList As StringBuilder = New StringBuilder

        For Each model As FM1Model In modelList

            ' Required checks cover every column except kaicode and henBukken. Length checks then
            ' cover all twelve, with hojinno held to the fixed-length rule with 13.
            count = count + 1

            '会社ごと処理
            '法人名
            util.FileCheckRequired(model.hojinname, "法人名", count, fileName, errMsgList)
            '代表者氏名
            util.FileCheckRequired(model.daishimei, "代表者氏名", count, fileName, errMsgList)
            '役職
            util.FileCheckRequired(model.yakusyoku, "役職", count, fileName, errMsgList)
            '住所
            util.FileCheckRequired(model.address, "住所", count, fileName, errMsgList)
            ' 返送先郵便番号
            util.FileCheckRequired(model.henYubinno, "返送先郵便番号", count, fileName, errMsgList)
            '返送先住所
            util.FileCheckRequired(model.henAddress, "返送先住所", count, fileName, errMsgList)
            '返送先企業名
            util.FileCheckRequired(model.henHojinname, "返送先企業名", count, fileName, errMsgList)
            '返送先部署
            util.FileCheckRequired(model.henBusho, "返送先部署", count, fileName, errMsgList)
            '返送先担当者
            util.FileCheckRequired(model.henTanto, "返送先担当者", count, fileName, errMsgList)
            '法人番号
            util.FileCheckRequired(model.hojinno, "法人番号", count, fileName, errMsgList)

            ' Fix length
            '会社コード
            util.FileCheckDigit(model.kaicode, 5, "会社コード", count, fileName, errMsgList)
            '法人名
            util.FileCheckDigit(model.hojinname, 150, "法人名", count, fileName, errMsgList)
            '代表者氏名
            util.FileCheckDigit(model.daishimei, 50, "代表者氏名", count, fileName, errMsgList)
            '役職
            util.FileCheckDigit(model.yakusyoku, 20, "役職", count, fileName, errMsgList)
            '住所
            util.FileCheckDigit(model.address, 100, "住所", count, fileName, errMsgList)
            ' 返送先郵便番号
            util.FileCheckDigit(model.henYubinno, 8, "返送先郵便番号", count, fileName, errMsgList)
            '返送先住所
            util.FileCheckDigit(model.henAddress, 100, "返送先住所", count, fileName, errMsgList)
            '返送先建物（物件名）
            util.FileCheckDigit(model.henBukken, 50, "返送先建物（物件名）", count, fileName, errMsgList)
            '返送先企業名
            util.FileCheckDigit(model.henHojinname, 150, "返送先企業名", count, fileName, errMsgList)
            '返送先部署
            util.FileCheckDigit(model.henBusho, 100, "返送先部署", count, fileName, errMsgList)
            '返送先担当者
            util.FileCheckDigit(model.henTanto, 50, "返送先担当者", count, fileName, errMsgList)
            '法人番号
            util.FileCheckDigitFixed(model.hojinno, 13, "法人番号 ", count, fileName, errMsgList)

        Next
        ' A non-empty buffer becomes one BusinessException listing every message. An empty
        ' modelList passes without error.
        If errMsgList.Length > 0 Then
            'エラーメッセージがある場合
            Throw New BusinessException(errMsgList.ToString())
        End If

    End Sub

    '**************************************************
    '担当者マスタファイル(FM2)項目チェック
    '**************************************************
    Public Sub CheckSettingTanto(ByVal fileName As String, ByVal modelList As List(Of FM2Model))
        ' 件数
        Dim count As Integer = 1
        ' エラーメッセージ
        Dim errMsgList As StringBuilder = New StringBuilder

        ' Same numbering and error gathering as the FM1 check. fax and mail get only length
        ' checks, so they may be empty, and the limit passed for password is 64.
        For Each model As FM2Model In modelList

            count = count + 1

            ' 担当者コード
            util.FileCheckRequired(model.tantocode, "担当者コード", count, fileName, errMsgList)
            ' パスワード
            util.FileCheckRequired(model.password, "パスワード", count, fileName, errMsgList)
            ' 部署
            util.FileCheckRequired(model.busho, "部署", count, fileName, errMsgList)
            '氏名
            util.FileCheckRequired(model.shimei, "氏名", count, fileName, errMsgList)
            ' 電話番号
            util.FileCheckRequired(model.tel, "電話番号", count, fileName, errMsgList)
            ' 権限
            util.FileCheckRequired(model.kengen, "権限", count, fileName, errMsgList)

            'Fix length
            ' 担当者コード
            util.FileCheckDigit(model.tantocode, 4, "担当者コード", count, fileName, errMsgList)
            ' パスワード
            util.FileCheckDigit(model.password, 64, "パスワード", count, fileName, errMsgList)
            ' 部署
            util.FileCheckDigit(model.busho, 100, "部署", count, fileName, errMsgList)
            '氏名
            util.FileCheckDigit(model.shimei, 50, "氏名", count, fileName, errMsgList)
            ' 電話番号
            util.FileCheckDigit(model.tel, 21, "電話番号", count, fileName, errMsgList)
            '  ファックス
            util.FileCheckDigit(model.fax, 15, "ファックス", count, fileName, errMsgList)
            ' メールアドレス
            util.FileCheckDigit(model.mail, 80, "メールアドレス", count, fileName, errMsgList)
            ' 権限
            util.FileCheckDigit(model.kengen, 1, "権限", count, fileName, errMsgList)

        Next
        ' All messages for all rows are thrown together.
        If errMsgList.Length > 0 Then
            'エラーメッセージがある場合
            Throw New BusinessException(errMsgList.ToString())
        End If

    End Sub
    '**************************************************
    '申出者マスタファイル(FM3)項目チェック
    '**************************************************
    Public Sub CheckSettingTantomoushide(ByVal fileName As String, ByVal modelList As List(Of FM3Model))
        ' 件数
        Dim count As Integer = 1
        ' エラーメッセージ
        Dim errMsgList As StringBuilder = New StringBuilder

        ' tantocode and hojinno are required, with hojinno held to the fixed length 13. kaicode
        ' only has the length limit of 5, so it may be empty.
        For Each model As FM3Model In modelList

            count = count + 1
            ' 担当者コード
            util.FileCheckRequired(model.tantocode, "担当者コード", count, fileName, errMsgList)
            ' 法人番号
            util.FileCheckRequired(model.hojinno, "法人番号", count, fileName, errMsgList)

            'Fix length
            ' 担当者コード
            util.FileCheckDigit(model.tantocode, 4, "担当者コード", count, fileName, errMsgList)
            ' 会社コード
            util.FileCheckDigit(model.kaicode, 5, "会社コード", count, fileName, errMsgList)
            '法人番号
            util.FileCheckDigitFixed(model.hojinno, 13, "法人番号 ", count, fileName, errMsgList)

        Next
        ' Thrown once after every row is checked.
        If errMsgList.Length > 0 Then
            'エラーメッセージがある場合
            Throw New BusinessException(errMsgList.ToString())
        End If

    End Sub

    '**************************************************
    '連絡確認票(Ⅰ-1)(FM8)項目チェック
    '**************************************************
    Public Sub CheckSettingRenraku(ByVal fileName As String, ByVal modelList As List(Of ExFM8Model))

        ' 件数
        Dim count As Integer = 1
        ' エラーメッセージ
        Dim errMsgList As StringBuilder = New StringBuilder

        ' For each FM8 row, the checks run in this order: required identifiers, then extra rules
        ' for KBN_11_SYORYO submissions, then number checks on the quantity and yotoaddUkeno
        ' columns, then per-column length limits. All results go into errMsgList.
        For Each model As ExFM8Model In modelList

            ' Same numbering as the reader, so each message points at the row's file line.
            count = count + 1

            ' 処理年月
            util.FileCheckRequired(model.nengetsu, "処理年月", count, fileName, errMsgList)
            ' 申出番号
            util.FileCheckRequired(model.moshideno, "申出番号", count, fileName, errMsgList)
            ' 担当者コード
            util.FileCheckRequired(model.tantocode, "担当者コード", count, fileName, errMsgList)
            ' 社内番号
            util.FileCheckRequired(model.syanaino, "社内番号", count, fileName, errMsgList)
            '法人番号
            util.FileCheckRequired(model.hojinno, "法人番号", count, fileName, errMsgList)
            '申出種別
            util.FileCheckRequired(model.moshidekind, "申出種別", count, fileName, errMsgList)

            ' The extra rules apply only when moshidekind equals Constants.KBN_11_SYORYO. Inside
            ' them, the attachment pair check is skipped when version is "6" or jotaiflg is "1":
            ' version "5" with jotaiflg "0" is checked, version "6" is not. A missing version or
            ' jotaiflg counts as not equal under VB string comparison, so the check runs.
            If Constants.KBN_11_SYORYO.Equals(model.moshidekind) Then

                ' （申出種別：１；処理区分確認の場合）申出者による構造の入力がある場合
                If model.version <> "6" AndAlso model.jotaiflg <> "1" Then
                    ' バージョンが'6'でない場合、且、状態フラグが'1'でない場合
                    '添付ファイルの「molファイル」又は「構造の参考となるファイル」のいずれかは入力必須
                    util.FileCheckXor(model.molfile, model.subfile, "molファイル", "構造の参考となるファイル", count, fileName, errMsgList)
                End If

                ' 前年度から高分子化合物となる場合高分子化合物の記載は必須
                util.FileCheckRequired(model.polymer, "高分子化合物の記載", count, fileName, errMsgList)
                ' 前年度から主成分である場合主成分を記載は必須
                util.FileCheckRequired(model.principal, "主成分を記載", count, fileName, errMsgList)
                ' 前年度から原料である場合原料の記載は必須
                util.FileCheckRequired(model.material, "原料の記載", count, fileName, errMsgList)
            End If
            ' 申出数量
            util.FileCheckNumber(model.mosryo, "申出数量", count, fileName, errMsgList)
            ' 前年度の確認数量
            util.FileCheckNumber(model.zenKakunin, "前年度の確認数量", count, fileName, errMsgList)
            ' 前年度の実績数量
            util.FileCheckNumber(model.zenJisseki, "前年度の実績数量", count, fileName, errMsgList)
            ' 確認数量
            util.FileCheckNumber(model.kasryo, "確認数量", count, fileName, errMsgList)
            '前年度の確認環境排出数量
            util.FileCheckNumber(model.zenKankyokakunin, "前年度の確認環境排出数量", count, fileName, errMsgList)
            '前年度の実績環境排出数量
            util.FileCheckNumber(model.zenKankyojisseki, "前年度の実績環境排出数量", count, fileName, errMsgList)
            '用途追加受付番号
            util.FileCheckNumber(model.yotoaddUkeno, "用途追加受付番号", count, fileName, errMsgList)

            'Fix length
            ' 処理年月
            util.FileCheckDigit(model.nengetsu, 6, "処理年月", count, fileName, errMsgList)
            ' 申出番号
            util.FileCheckDigit(model.moshideno, 8, "申出番号", count, fileName, errMsgList)
            ' 担当者コード
            util.FileCheckDigit(model.tantocode, 4, "担当者コード", count, fileName, errMsgList)
            ' 社内番号
            util.FileCheckDigit(model.syanaino, 8, "社内番号", count, fileName, errMsgList)
            '会社コード
            util.FileCheckDigit(model.kaicode, 5, "会社コード", count, fileName, errMsgList)
            '申出方法
            util.FileCheckDigit(model.mohouhou, 1, "申出方法", count, fileName, errMsgList)
            ' 部署
            util.FileCheckDigit(model.busho, 100, "部署", count, fileName, errMsgList)
            '氏名
            util.FileCheckDigit(model.shimei, 50, "氏名", count, fileName, errMsgList)
            ' メールアドレス
            util.FileCheckDigit(model.mail, 80, "メールアドレス", count, fileName, errMsgList)
            ' 電話番号
            util.FileCheckDigit(model.tel, 21, "電話番号", count, fileName, errMsgList)
            ' ＦＡＸ番号
            util.FileCheckDigit(model.faxno, 15, "ＦＡＸ番号", count, fileName, errMsgList)
            '社内登録名称
            util.FileCheckDigit(model.shanainame, 60, "社内登録名称", count, fileName, errMsgList)
            ' 事業場の名称
            util.FileCheckDigit(model.jigname, 25, "事業場の名称", count, fileName, errMsgList)
            ' 所在地
            util.FileCheckDigit(model.jigaddress, 50, "所在地", count, fileName, errMsgList)
            '新規化学物質の名称
            util.FileCheckDigit(model.butsuname, 1500, "新規化学物質の名称", count, fileName, errMsgList)
            '構造式ファイル名
            util.FileCheckDigit(model.kouzoshiki, 50, "構造式ファイル名", count, fileName, errMsgList)
            '物理化学的性状
            util.FileCheckDigit(model.seijyo, 200, "物理化学的性状", count, fileName, errMsgList)
            '成分組成
            util.FileCheckDigit(model.sosei, 1500, "成分組成", count, fileName, errMsgList)
            '申出数量
            util.FileCheckDigit(model.mosryo, 5, 3, "申出数量", count, fileName, errMsgList)
            '年度
            util.FileCheckDigit(model.nendo, 4, "年度", count, fileName, errMsgList)
            '用途
            util.FileCheckDigit(model.yoto, 50, "用途", count, fileName, errMsgList)
            '国名または地域名
            util.FileCheckDigit(model.locname, 50, "国名または地域名", count, fileName, errMsgList)
            '構造分類
            util.FileCheckDigit(model.kozocode1, 1, "構造分類", count, fileName, errMsgList)
            '分子式Ｃ
            util.FileCheckDigit(model.kozocode2, 2, "分子式Ｃ", count, fileName, errMsgList)
            '鎖状第三・四Ｃ
            util.FileCheckDigit(model.kozocode3, 1, "鎖状第三・四Ｃ", count, fileName, errMsgList)
            '分子式Ｈ
            util.FileCheckDigit(model.kozocode4, 2, "分子式Ｈ", count, fileName, errMsgList)
            '分子式Ｏ
            util.FileCheckDigit(model.kozocode5, 2, "分子式Ｏ", count, fileName, errMsgList)
            '分子式Ｎ
            util.FileCheckDigit(model.kozocode6, 1, "分子式Ｎ", count, fileName, errMsgList)
            '分子式Ｓ
            util.FileCheckDigit(model.kozocode7, 1, "分子式Ｓ", count, fileName, errMsgList)
            '分子式Ｆ
            util.FileCheckDigit(model.kozocode8, 1, "分子式Ｆ", count, fileName, errMsgList)
            '分子式Ｃｌ
            util.FileCheckDigit(model.kozocode9, 1, "分子式Ｃｌ", count, fileName, errMsgList)
            'その他元素１原子番号
            util.FileCheckDigit(model.kozocode10, 2, "その他元素１原子番号", count, fileName, errMsgList)
            'その他元素１数
            util.FileCheckDigit(model.kozocode11, 1, "その他元素１数", count, fileName, errMsgList)
            'その他元素２原子番号
            util.FileCheckDigit(model.kozocode12, 2, "その他元素２原子番号", count, fileName, errMsgList)
            'その他元素２数
            util.FileCheckDigit(model.kozocode13, 1, "その他元素２数", count, fileName, errMsgList)
            'メチレン鎖数
            util.FileCheckDigit(model.kozocode14, 1, "メチレン鎖数", count, fileName, errMsgList)
            '環
            util.FileCheckDigit(model.kozocode15, 1, "環", count, fileName, errMsgList)
            '環の最多Ｃ開始鎖
            util.FileCheckDigit(model.kozocode16, 1, "環の最多Ｃ開始鎖", count, fileName, errMsgList)
            'Ｃ直結ＯＨ含ＣＯＯＨ
            util.FileCheckDigit(model.kozocode17, 1, "Ｃ直結ＯＨ含ＣＯＯＨ", count, fileName, errMsgList)
            'その他の原子団
            util.FileCheckDigit(model.kozocode18, 1, "その他の原子団", count, fileName, errMsgList)
            '異性体
            util.FileCheckDigit(model.kozocode19, 1, "異性体", count, fileName, errMsgList)
            '中間物の有無
            util.FileCheckDigit(model.yotocode1, 1, "中間物の有無", count, fileName, errMsgList)
            '用途番号
            util.FileCheckDigit(model.yotocode2, 2, "用途番号", count, fileName, errMsgList)
            ' 参考事項
            util.FileCheckDigit(model.sanko, 200, "参考事項", count, fileName, errMsgList)
            ' 前年度の申出方法
            util.FileCheckDigit(model.zenMohouhou, 1, "前年度の申出方法", count, fileName, errMsgList)
            ' 前年度受付番号
            util.FileCheckDigit(model.zenUkeno, 19, "前年度受付番号", count, fileName, errMsgList)
            ' 前年度の確認数量
            util.FileCheckDigit(model.zenKakunin, 5, 3, "前年度の確認数量", count, fileName, errMsgList)
            ' 前年度の実績数量
            util.FileCheckDigit(model.zenJisseki, 5, 3, "前年度の実績数量", count, fileName, errMsgList)
            ' 過去の確認実績
            util.FileCheckDigit(model.zenKajisseki, 1, "過去の確認実績", count, fileName, errMsgList)
            ' 確認数量
            util.FileCheckDigit(model.kasryo, 5, 3, "確認数量", count, fileName, errMsgList)
            ' 状態フラグ
            util.FileCheckDigit(model.jotaiflg, 1, "状態フラグ", count, fileName, errMsgList)
            ' 送信フラグ
            util.FileCheckDigit(model.soshinflg, 1, "送信フラグ", count, fileName, errMsgList)
            ' エラーフラグ
            util.FileCheckDigit(model.errflg, 1, "エラーフラグ", count, fileName, errMsgList)
            ' 裏ガキファイル名
            util.FileCheckDigit(model.uragaki, 50, "裏ガキファイル名", count, fileName, errMsgList)
            ' 削除フラグ
            util.FileCheckDigit(model.delflg, 1, "削除フラグ", count, fileName, errMsgList)
            '前年度の確認環境排出数量
            util.FileCheckDigit(model.zenKankyokakunin, 5, 3, "前年度の確認環境排出数量", count, fileName, errMsgList)
            '前年度の実績環境排出数量
            util.FileCheckDigit(model.zenKankyojisseki, 5, 3, "前年度の実績環境排出数量", count, fileName, errMsgList)
            ' 申出種別
            util.FileCheckDigit(model.moshidekind, 1, "申出種別", count, fileName, errMsgList)
            ' 高分子化合物の記載
            util.FileCheckDigit(model.polymer, 1, "高分子化合物の記載", count, fileName, errMsgList)
            ' 主成分を記載
            util.FileCheckDigit(model.principal, 1, "主成分を記載", count, fileName, errMsgList)
            ' 原料の記載
            util.FileCheckDigit(model.material, 1, "原料の記載", count, fileName, errMsgList)
            ' 処理番号
            util.FileCheckDigit(model.processno, 7, "処理番号", count, fileName, errMsgList)
            ' 用途追加受付番号
            util.FileCheckDigit(model.yotoaddUkeno, 19, "用途追加受付番号", count, fileName, errMsgList)

            '法人番号
            util.FileCheckDigitFixed(model.hojinno, 13, "法人番号 ", count, fileName, errMsgList)

        Next
        ' Thrown after all rows, so one import attempt reports every FM8 problem at once.
        If errMsgList.Length > 0 Then
            'エラーメッセージがある場合
            Throw New BusinessException(errMsgList.ToString())
        End If

    End Sub


    '**************************************************
    '連絡確認票(Ⅰ-5)(FM9)項目チェック
    '**************************************************

    Public Sub CheckSettingRenrakuSei(ByVal fileName As String, ByVal modelList As List(Of FM9Model), ByVal FM8List As List(Of ExFM8Model))

        ' 件数
        Dim count As Integer = 1
        ' エラーメッセージ
        Dim errMsgList As StringBuilder = New StringBuilder

        ' The first pass checks each FM9 row on its own: required keys, length limits, the
        ' fixed-length hojinno and the Rnbn range.
        For Each model As FM9Model In modelList

            count = count + 1

            '処理年月
            util.FileCheckRequired(model.Nengetsu, "処理年月", count, fileName, errMsgList)
            '申出番号
            util.FileCheckRequired(model.MoshideNo, "申出番号", count, fileName, errMsgList)
            '法人番号
            util.FileCheckRequired(model.HojinNo, "法人番号", count, fileName, errMsgList)
            '申出種別
            util.FileCheckRequired(model.Moshidekind, "申出種別", count, fileName, errMsgList)
            '連番
            util.FileCheckRequired(model.Rnbn, "連番", count, fileName, errMsgList)

            '処理年月
            util.FileCheckDigit(model.Nengetsu, 6, "処理年月", count, fileName, errMsgList)
            '申出番号
            util.FileCheckDigit(model.MoshideNo, 8, "申出番号", count, fileName, errMsgList)
            '申出種別
            util.FileCheckDigit(model.Moshidekind, 1, "申出種別", count, fileName, errMsgList)
            '法人番号
            util.FileCheckDigitFixed(model.HojinNo, 13, "法人番号 ", count, fileName, errMsgList)

            ' Rnbn has to lie in the range 1 to 10 given here.
            util.FileCheckValueRange(model.Rnbn, 1, 10, "連番", count, fileName, errMsgList)
        Next

        '連絡確認票-1(FM8)の各申出について成分組成をチェックする
        For Each exModel As ExFM8Model In FM8List
            ' The second pass works per FM8 submission. Only KBN_11_SYORYO rows whose jotaiflg is
            ' not "1" get a composition check, on a list GetFileCheckList builds from the FM9 rows
            ' and that submission. moshideno is passed instead of a line number, and this pass
            ' needs the parsed FM8 list, so FM8 must be read before FM9 is checked.
            If exModel.moshidekind = Constants.KBN_11_SYORYO AndAlso exModel.jotaiflg <> "1" Then
                Dim exfm9reDyncList As List(Of MoshidesyoSeiModel) = soseiUtils.GetFileCheckList(modelList, exModel)
                soseiUtils.FileCheckSeibunSosei(exfm9reDyncList, exModel.moshideno, fileName, errMsgList)
            End If
        Next

        ' Row-level and composition messages are thrown together.
        If errMsgList.Length > 0 Then
            'エラーメッセージがある場合
            Throw New BusinessException(errMsgList.ToString())
        End If

    End Sub

    '**************************************************
    '連絡確認票(Ⅰ-6)(FM10)項目チェック
    '**************************************************

    Public Sub CheckSettingRenrakuYoto(ByVal fileName As String, ByVal modelList As List(Of FM10Model), ByVal FM8List As List(Of ExFM8Model))

        ' 件数
        Dim count As Integer = 1
        ' エラーメッセージ
        Dim errMsgList As StringBuilder = New StringBuilder

        ' Every FM10 column is required. Nengetsu, Moshideno, Hojinno, Moshidekind and Yotocode
        ' are also checked as numbers, and Rnbn gets the length limit 1 and the range 1 to 6.
        For Each model As FM10Model In modelList

            count = count + 1

            '処理年月
            util.FileCheckRequired(model.Nengetsu, "処理年月", count, fileName, errMsgList)
            '申出番号
            util.FileCheckRequired(model.Moshideno, "申出番号", count, fileName, errMsgList)
            '法人番号
            util.FileCheckRequired(model.Hojinno, "法人番号", count, fileName, errMsgList)
            '申出種別
            util.FileCheckRequired(model.Moshidekind, "申出種別", count, fileName, errMsgList)
            '連番
            util.FileCheckRequired(model.Rnbn, "連番", count, fileName, errMsgList)
            '過去フラグ
            util.FileCheckRequired(model.Oldflg, "過去フラグ", count, fileName, errMsgList)
            '用途番号
            util.FileCheckRequired(model.Yotocode, "用途番号", count, fileName, errMsgList)

            ' Rnbn and Oldflg get no number check. Rnbn is bounded by the range check below
            ' instead.
            util.FileCheckNumber(model.Nengetsu, "処理年月", count, fileName, errMsgList)              '処理年月
            util.FileCheckNumber(model.Moshideno, "申出番号", count, fileName, errMsgList)            '申出番号
            util.FileCheckNumber(model.Hojinno, "法人番号", count, fileName, errMsgList)          '法人番号
            util.FileCheckNumber(model.Moshidekind, "申出種別", count, fileName, errMsgList)          '申出種別
            util.FileCheckNumber(model.Yotocode, "用途番号", count, fileName, errMsgList)          '用途番号
            '処理年月
            util.FileCheckDigit(model.Nengetsu, 6, "処理年月", count, fileName, errMsgList)
            '申出番号
            util.FileCheckDigit(model.Moshideno, 8, "申出番号", count, fileName, errMsgList)
            '申出種別
            util.FileCheckDigit(model.Moshidekind, 1, "申出種別", count, fileName, errMsgList)
            '連番
            util.FileCheckDigit(model.Rnbn, 1, "連番", count, fileName, errMsgList)
            '過去フラグ
            util.FileCheckDigit(model.Oldflg, 1, "過去フラグ", count, fileName, errMsgList)
            '用途番号
            util.FileCheckDigit(model.Yotocode, 3, "用途番号", count, fileName, errMsgList)
            '法人番号
            util.FileCheckDigitFixed(model.Hojinno, 13, "法人番号 ", count, fileName, errMsgList)
            '連番2
            util.FileCheckValueRange(model.Rnbn, 1, 6, "連番", count, fileName, errMsgList)

        Next

        ' All FM10 messages are thrown in one exception.
        If errMsgList.Length > 0 Then
            'エラーメッセージがある場合
            Throw New BusinessException(errMsgList.ToString())
        End If
    End Sub

    '**************************************************
    '会社マスタファイル(FM1)のヘッダチェック
    '**************************************************
    Private Sub CheckHeaderSettingMoushidesya(ByVal fileName As String, ByVal header As String())
        ' The count test comes first, so the indexed reads below stay within the array. Each name
        ' must match exactly and in order, and the first difference throws MFE006 with the file
        ' name.
        If header.Count <> 12 Then
            ' 項目数エラー
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If

        ' 会社コード
        If Not "会社コード".Equals(header(0)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '法人名
        If Not "法人名".Equals(header(1)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 代表者氏名
        If Not "代表者氏名".Equals(header(2)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '役職 
        If Not "役職".Equals(header(3)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '住所
        If Not "住所".Equals(header(4)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '返送先郵便番号 
        If Not "返送先郵便番号".Equals(header(5)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '返送先住所 
        If Not "返送先住所".Equals(header(6)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '返送先建物（物件名）
        If Not "返送先建物（物件名）".Equals(header(7)) Then
            ' The parentheses in this name are full-width; a half-width variant in the file does
            ' not match.
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '返送先企業名
        If Not "返送先企業名".Equals(header(8)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '返送先部署
        If Not "返送先部署".Equals(header(9)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '返送先担当者
        If Not "返送先担当者".Equals(header(10)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '法人番号
        If Not "法人番号".Equals(header(11)) Then
            ' Twelve names, in the order getSettingMoushidesya assigns fields.
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If


    End Sub

    '**************************************************
    '担当者マスタファイル(FM2)のヘッダチェック
    '**************************************************
    Private Sub CheckHeaderSettingTanto(ByVal fileName As String, ByVal header As String())
        ' FM2 header: eight names in the order the FM2 reader assigns fields. Any mismatch stops
        ' the import of this file at once.
        If header.Count <> 8 Then
            ' 項目数エラー
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 担当者コード
        If Not "担当者コード".Equals(header(0)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' パスワード
        If Not "パスワード".Equals(header(1)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 部署
        If Not "部署".Equals(header(2)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '氏名
        If Not "氏名".Equals(header(3)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If

        '電話番号
        If Not "電話番号".Equals(header(4)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '  ファックス
        If Not "ファックス".Equals(header(5)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' メールアドレス
        If Not "メールアドレス".Equals(header(6)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 権限
        If Not "権限".Equals(header(7)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If

    End Sub
    '**************************************************
    '申出者マスタファイル(FM3)のヘッダチェック
    '**************************************************
    Private Sub CheckHeaderSettingTantomoushide(ByVal fileName As String, ByVal header As String())
        ' FM3 header: three names, in the order tantocode, kaicode, hojinno.
        If header.Count <> 3 Then
            ' 項目数エラー
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 担当者コード
        If Not "担当者コード".Equals(header(0)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 会社コード
        If Not "会社コード".Equals(header(1)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '法人番号
        If Not "法人番号".Equals(header(2)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If


    End Sub

    '**************************************************
    '連絡確認票(Ⅰ-1)のヘッダチェック
    '**************************************************
    Private Sub CheckHeaderSettingRenraku(ByVal fileName As String, ByVal header As String())
        ' FM8 header: 68 names that must line up with the positional assignments in
        ' getSettingRenraku. Adding a column means raising this count and the reader's field
        ' count, and adding a comparison here.
        If header.Count <> 68 Then
            ' 項目数エラー
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 処理年月
        If Not "処理年月".Equals(header(0)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 申出番号
        If Not "申出番号".Equals(header(1)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 担当者コード
        If Not "担当者コード".Equals(header(2)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 社内番号
        If Not "社内番号".Equals(header(3)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 会社コード
        If Not "会社コード".Equals(header(4)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '申出方法
        If Not "申出方法".Equals(header(5)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 部署
        If Not "部署".Equals(header(6)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '氏名
        If Not "氏名".Equals(header(7)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' メールアドレス
        If Not "メールアドレス".Equals(header(8)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 電話番号
        If Not "電話番号".Equals(header(9)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' ＦＡＸ番号
        If Not "ＦＡＸ番号".Equals(header(10)) Then
            ' The letters in ＦＡＸ番号 are full-width and must be written that way in the file.
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '社内登録名称
        If Not "社内登録名称".Equals(header(11)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 事業場の名称
        If Not "事業場の名称".Equals(header(12)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 所在地
        If Not "所在地".Equals(header(13)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '新規化学物質の名称
        If Not "新規化学物質の名称".Equals(header(14)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '構造式ファイル名
        If Not "構造式ファイル名".Equals(header(15)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '物理化学的性状
        If Not "物理化学的性状".Equals(header(16)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '成分組成
        If Not "成分組成".Equals(header(17)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '申出数量
        If Not "申出数量".Equals(header(18)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '年度
        If Not "年度".Equals(header(19)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '用途
        If Not "用途".Equals(header(20)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '国名または地域名
        If Not "国名または地域名".Equals(header(21)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '構造分類
        If Not "構造分類".Equals(header(22)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '分子式Ｃ
        If Not "分子式Ｃ".Equals(header(23)) Then
            ' The letters in these structure-code names are full-width, such as the Ｃ in 分子式Ｃ, and
            ' an ordinal compare treats half-width letters as different.
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '鎖状第三・四Ｃ
        If Not "鎖状第三・四Ｃ".Equals(header(24)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '分子式Ｈ
        If Not "分子式Ｈ".Equals(header(25)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '分子式Ｏ
        If Not "分子式Ｏ".Equals(header(26)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '分子式Ｎ
        If Not "分子式Ｎ".Equals(header(27)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '分子式Ｓ
        If Not "分子式Ｓ".Equals(header(28)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '分子式Ｆ
        If Not "分子式Ｆ".Equals(header(29)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '分子式Ｃｌ
        If Not "分子式Ｃｌ".Equals(header(30)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        'その他元素１原子番号
        If Not "その他元素１原子番号".Equals(header(31)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        'その他元素１数
        If Not "その他元素１数".Equals(header(32)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        'その他元素２原子番号
        If Not "その他元素２原子番号".Equals(header(33)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        'その他元素２数
        If Not "その他元素２数".Equals(header(34)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        'メチレン鎖数
        If Not "メチレン鎖数".Equals(header(35)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '環
        If Not "環".Equals(header(36)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '環の最多Ｃ開始鎖
        If Not "環の最多Ｃ開始鎖".Equals(header(37)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        'Ｃ直結ＯＨ含ＣＯＯＨ
        If Not "Ｃ直結ＯＨ含ＣＯＯＨ".Equals(header(38)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        'その他の原子団
        If Not "その他の原子団".Equals(header(39)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '異性体
        If Not "異性体".Equals(header(40)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '中間物の有無
        If Not "中間物の有無".Equals(header(41)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '用途番号
        If Not "用途番号".Equals(header(42)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 参考事項
        If Not "参考事項".Equals(header(43)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 前年度の申出方法
        If Not "前年度の申出方法".Equals(header(44)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 前年度受付番号
        If Not "前年度受付番号".Equals(header(45)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 前年度の確認数量
        If Not "前年度の確認数量".Equals(header(46)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 前年度の実績数量
        If Not "前年度の実績数量".Equals(header(47)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 過去の確認実績
        If Not "過去の確認実績".Equals(header(48)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 確認数量
        If Not "確認数量".Equals(header(49)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 状態フラグ
        If Not "状態フラグ".Equals(header(50)) Then
            ' Column 50 is read into jotaiflg. A value of "1" skips both the attachment pair check
            ' and the composition check.
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 送信フラグ
        If Not "送信フラグ".Equals(header(51)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' エラーフラグ
        If Not "エラーフラグ".Equals(header(52)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 裏ガキファイル名
        If Not "裏ガキファイル名".Equals(header(53)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 削除フラグ
        If Not "削除フラグ".Equals(header(54)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '法人番号
        If Not "法人番号".Equals(header(55)) Then
            ' Column 55 is hojinno, which getFilePath also uses as a folder name.
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '前年度の確認環境排出量
        If Not "前年度の確認環境排出量".Equals(header(56)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        '前年度の実績環境排出量
        If Not "前年度の実績環境排出量".Equals(header(57)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' molファイル
        If Not "molファイル".Equals(header(58)) Then
            ' This name starts with half-width mol, unlike the full-width letters in the
            ' structure-code names.
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 申出種別
        If Not "申出種別".Equals(header(59)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 高分子化合物の記載
        If Not "高分子化合物の記載".Equals(header(60)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 主成分を記載
        If Not "主成分を記載".Equals(header(61)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 原料の記載
        If Not "原料の記載".Equals(header(62)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 処理番号
        If Not "処理番号".Equals(header(63)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' バージョン
        If Not "バージョン".Equals(header(64)) Then
            ' Column 64 is read into version. The value "6" turns off the attachment pair check in
            ' CheckSettingRenraku.
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 構造の参考となるファイル
        If Not "構造の参考となるファイル".Equals(header(65)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 用途証明書
        If Not "用途証明書".Equals(header(66)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 用途追加受付番号
        If Not "用途追加受付番号".Equals(header(67)) Then
            ' Column 67 is yotoaddUkeno, which CheckSettingRenraku checks as a number with a
            ' length limit of 19.
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If


    End Sub

    '**************************************************
    '連絡確認(Ⅰ-5)(FM9)の項目チェック
    '**************************************************
    Private Sub CheckHeaderSettingrenrakuSei(ByVal fileName As String, ByVal header As String())
        ' FM9 header: nine names. It is checked only when the FM9 reader found at least one data
        ' row.
        If header.Count <> 9 Then
            '項目数エラー
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 処理年月
        If Not "処理年月".Equals(header(0)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 申出番号
        If Not "申出番号".Equals(header(1)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If

        ' 法人番号
        If Not "法人番号".Equals(header(2)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 申出種別
        If Not "申出種別".Equals(header(3)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 連番
        If Not "連番".Equals(header(4)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If

        ' 官法公示整理番号
        If Not "官法公示整理番号".Equals(header(5)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If

        ' 官法公示名称
        If Not "官法公示名称".Equals(header(6)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 最小含有率
        If Not "最小含有率".Equals(header(7)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If

        ' 最大含有率
        If Not "最大含有率".Equals(header(8)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
    End Sub

    '**************************************************
    '連絡確認票(Ⅰ-6) (FM10)の項目チェック
    '**************************************************
    Private Sub CheckHeaderSettingrenrakuYoto(ByVal fileName As String, ByVal header As String())
        ' FM10 header: seven names. Like the FM9 header, it is checked only when the file has at
        ' least one data row.
        If header.Count <> 7 Then
            '項目数エラー
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 処理年月
        If Not "処理年月".Equals(header(0)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 申出番号
        If Not "申出番号".Equals(header(1)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If

        ' 法人番号
        If Not "法人番号".Equals(header(2)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 申出種別
        If Not "申出種別".Equals(header(3)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 連番
        If Not "連番".Equals(header(4)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 過去フラグ
        If Not "過去フラグ".Equals(header(5)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If
        ' 用途番号
        If Not "用途番号".Equals(header(6)) Then
            Throw New BusinessException(util.GetMessage("MFE006", fileName))
        End If

    End Sub

End Class
