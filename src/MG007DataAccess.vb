' Reads the master tables and the application tables through the shared DBAccess and returns each
' as a DataTable whose columns carry Japanese headings. It also exports the binary attachments
' stored in T1_MOSHIDESYO to files. Each query method builds its SQL text, calls SqlAdapterNew,
' adds any parameters, calls SqlAdapterFill and returns the first table. GetFM8Data derives
' attachment file names from the same prefix letters and extensions that GetTmpFileData uses when
' it writes the files, so the names it reports stay valid only while both keep the same rules.
' GetTmpFileData works outside dba and opens the Access file at accessDbPath through DAO.
Imports OfferSystem.Offer.DataAccess
Imports OfferSystem.DBAccess
Imports System.Drawing
Imports System.IO
Imports Microsoft.Office.Interop.Access
Imports System.Runtime.InteropServices.Marshal

''' <summary>
''' MG007 中間ファイル作成
''' </summary>
Public Class MG007DataAccess
    Inherits Offer.DataAccess.BaseDataAccess

    ''' <summary>
    ''' Number of leading bytes skipped in each stored attachment; GetTmpFileData uses it both in
    ''' the length check and in the write, so with 0 any attachment of one byte or more is written
    ''' whole and an empty one is skipped.
    ''' </summary>
    Private Const FILE_OFFSET As Integer = 0

    ''' <summary>
    ''' Keeps the caller's DBAccess in the inherited dba field; every query method below runs
    ''' through it, and nothing in this class opens or closes it.
    ''' </summary>
    Public Sub New(ByRef rdba As DBAccess)
        dba = rdba
    End Sub

    ''' <summary>
    ''' M1_申出人によって作成されたdatatableを返す。
    ''' </summary>
    ''' <returns>M1_申出人 datatable</returns>
    Public Function GetFM1Data() As DataTable

        ' Returns rows of M1_MOSHIDESYA that pass the DELFLG condition, with each column renamed
        ' to its Japanese heading and sorted by HOJINNO.
        Dim sql As New System.Text.StringBuilder

        sql.Append("SELECT ")

        sql.Append("[KAICODE] AS [会社コード] ")
        sql.Append(",").Append("[HOJINNAME] AS [法人名] ")
        sql.Append(",").Append("[DAISHIMEI] AS [代表者氏名] ")
        sql.Append(",").Append("[YAKUSYOKU] AS [役職] ")
        sql.Append(",").Append("[ADDRESS] AS [住所] ")
        sql.Append(",").Append("[HEN_YUBINNO] AS [返送先郵便番号] ")
        sql.Append(",").Append("[HEN_ADDRESS] AS [返送先住所] ")
        sql.Append(",").Append("[HEN_BUKKEN] AS [返送先建物（物件名）] ")
        sql.Append(",").Append("[HEN_HOJINNAME] AS [返送先企業名] ")
        sql.Append(",").Append("[HEN_BUSHO] AS [返送先部署] ")
        sql.Append(",").Append("[HEN_TANTO] AS [返送先担当者] ")
        sql.Append(",").Append("[HOJINNO] AS [法人番号] ")

        sql.Append("FROM ")
        sql.Append("M1_MOSHIDESYA ")

        sql.Append("WHERE ")
        ' The DELFLG condition comes from GetParametersSql and is bound below to
        ' KBN_07_NOT_DELETE, so rows carrying any other flag value are left out.
        sql.Append(dba.GetParametersSql("DELFLG"))

        sql.Append("ORDER BY ")
        sql.Append("[HOJINNO]")

        dba.SqlAdapterNew(sql.ToString())

        ' Added after SqlAdapterNew and before SqlAdapterFill; OleDb binds parameters by position,
        ' so each add must follow the order of the placeholders in the text.
        dba.AdpCommandParametersAdd("DELFLG", OleDb.OleDbType.VarWChar, KBN_07_NOT_DELETE, -1)

        Return dba.SqlAdapterFill(True).Tables(0)

    End Function

    ''' <summary>
    ''' M2_担当者によって作成されたdatatableを返す。
    ''' </summary>
    ''' <returns>M2_担当者 datatable</returns>
    Public Function GetFM2Data() As DataTable

        ' Same sequence as GetFM1Data over M2_TANTO, sorted by TANTOCODE; the PASSWORD column is
        ' selected directly from the table.
        Dim sql As New System.Text.StringBuilder

        sql.Append("SELECT ")

        sql.Append("[TANTOCODE] AS [担当者コード] ")
        sql.Append(",").Append("[PASSWORD] AS [パスワード] ")
        sql.Append(",").Append("[BUSHO] AS [部署] ")
        sql.Append(",").Append("[SHIMEI] AS [氏名] ")
        sql.Append(",").Append("[TEL] AS [電話番号] ")
        sql.Append(",").Append("[FAXNO] AS [ファックス] ")
        sql.Append(",").Append("[MAIL] AS [メールアドレス] ")
        sql.Append(",").Append("[KENGEN] AS [権限] ")

        sql.Append("FROM ")
        sql.Append("M2_TANTO ")

        sql.Append("WHERE ")
        sql.Append(dba.GetParametersSql("DELFLG"))

        sql.Append("ORDER BY ")
        sql.Append("[TANTOCODE]")

        dba.SqlAdapterNew(sql.ToString())

        dba.AdpCommandParametersAdd("DELFLG", OleDb.OleDbType.VarWChar, KBN_07_NOT_DELETE, -1)

        Return dba.SqlAdapterFill(True).Tables(0)

    End Function

    ''' <summary>
    ''' M3_担当者申出によって作成されたdatatableを返す。
    ''' </summary>
    ''' <returns>M3_担当者申出 datatable</returns>
    Public Function GetFM3Data() As DataTable

        ' Rows of M3_TANTOMOUSHIDE sorted by TANTOCODE and then HOJINNO, so all rows for one
        ' TANTOCODE come out together.
        Dim sql As New System.Text.StringBuilder

        sql.Append("SELECT ")

        sql.Append("[TANTOCODE] AS [担当者コード] ")
        sql.Append(",").Append("[KAICODE] AS [会社コード] ")
        sql.Append(",").Append("[HOJINNO] AS [法人番号] ")

        sql.Append("FROM ")
        sql.Append("M3_TANTOMOUSHIDE ")

        sql.Append("WHERE ")
        sql.Append(dba.GetParametersSql("DELFLG"))

        sql.Append("ORDER BY ")
        sql.Append("[TANTOCODE]")
        sql.Append(",").Append("[HOJINNO]")

        dba.SqlAdapterNew(sql.ToString())

        dba.AdpCommandParametersAdd("DELFLG", OleDb.OleDbType.VarWChar, KBN_07_NOT_DELETE, -1)

        Return dba.SqlAdapterFill(True).Tables(0)

    End Function

    ''' <summary>
    ''' T1_申出書によって作成されたdatatableを返す。
    ''' </summary>
    ''' <returns>T1_申出書 datatable</returns>
    Public Function GetFM8Data() As DataTable

        ' Unlike the master queries this has no WHERE clause, so rows flagged as deleted are
        ' returned too, with DELFLG exposed as a column for the consumer to read.
        Dim sql As New System.Text.StringBuilder

        sql.Append("SELECT ")

        sql.Append("[NENGETSU] AS [処理年月] ")
        sql.Append(",").Append("[MOSHIDENO] AS [申出番号] ")
        sql.Append(",").Append("[TANTOCODE] AS [担当者コード] ")
        sql.Append(",").Append("[SYANAINO] AS [社内番号] ")
        sql.Append(",").Append("[KAICODE] AS [会社コード] ")
        sql.Append(",").Append("[MOHOUHOU] AS [申出方法] ")
        sql.Append(",").Append("[BUSHO] AS [部署] ")
        sql.Append(",").Append("[SHIMEI] AS [氏名] ")
        sql.Append(",").Append("[MAIL] AS [メールアドレス] ")
        sql.Append(",").Append("[TEL] AS [電話番号] ")
        sql.Append(",").Append("[FAXNO] AS [ＦＡＸ番号] ")
        sql.Append(",").Append("[SHANAINAME]  AS [社内登録名称] ")
        sql.Append(",").Append("[JIGNAME] AS [事業場の名称] ")
        sql.Append(",").Append("[JIGADDRESS] AS [所在地] ")
        sql.Append(",").Append("[BUTSUNAME] AS [新規化学物質の名称] ")
        ' Access SWITCH returns the value paired with the first true condition: a KOUZOFILE of
        ' non-zero length yields 'k' & MOSHIDENO & '.gif', so MOSHIDENO 5 gives k5.gif, and an
        ' empty one yields ''. A Null column makes both LEN tests Null, so SWITCH returns Null.
        sql.Append(",").Append("SWITCH( ")
        sql.Append("LEN([KOUZOFILE]) <> 0")
        sql.Append(",").Append("'").Append("k").Append("' & [MOSHIDENO] & '.gif' ")
        sql.Append(",").Append("LEN([KOUZOFILE]) = 0 ")
        sql.Append(",").Append("''")
        sql.Append(") AS [構造式ファイル名] ")
        sql.Append(",").Append("[SEIJYO] AS [物理化学的性状] ")
        sql.Append(",").Append("[SOSEI] AS [成分組成] ")
        sql.Append(",").Append("[MOSRYO] AS [申出数量] ")
        sql.Append(",").Append("[NENDO] AS [年度] ")
        sql.Append(",").Append("[YOTO] AS [用途] ")
        sql.Append(",").Append("[LOCNAME] AS [国名または地域名] ")
        sql.Append(",").Append("[KOZOCODE1] AS [構造分類] ")
        sql.Append(",").Append("[KOZOCODE2] AS [分子式Ｃ] ")
        sql.Append(",").Append("[KOZOCODE3] AS [鎖状第三・四Ｃ] ")
        sql.Append(",").Append("[KOZOCODE4] AS [分子式Ｈ] ")
        sql.Append(",").Append("[KOZOCODE5] AS [分子式Ｏ] ")
        sql.Append(",").Append("[KOZOCODE6] AS [分子式Ｎ] ")
        sql.Append(",").Append("[KOZOCODE7] AS [分子式Ｓ] ")
        sql.Append(",").Append("[KOZOCODE8] AS [分子式Ｆ] ")
        sql.Append(",").Append("[KOZOCODE9] AS [分子式Ｃｌ] ")
        sql.Append(",").Append("[KOZOCODE10] AS [その他元素１原子番号] ")
        sql.Append(",").Append("[KOZOCODE11] AS [その他元素１数] ")
        sql.Append(",").Append("[KOZOCODE12] AS [その他元素２原子番号] ")
        sql.Append(",").Append("[KOZOCODE13] AS [その他元素２数] ")
        sql.Append(",").Append("[KOZOCODE14] AS [メチレン鎖数] ")
        sql.Append(",").Append("[KOZOCODE15] AS [環] ")
        sql.Append(",").Append("[KOZOCODE16] AS [環の最多Ｃ開始鎖] ")
        sql.Append(",").Append("[KOZOCODE17] AS [Ｃ直結ＯＨ含ＣＯＯＨ] ")
        sql.Append(",").Append("[KOZOCODE18] AS [その他の原子団] ")
        sql.Append(",").Append("[KOZOCODE19] AS [異性体] ")
        sql.Append(",").Append("[YOTOCODE1] AS [中間物の有無] ")
        sql.Append(",").Append("[YOTOCODE2] AS [用途番号] ")
        sql.Append(",").Append("[SANKO] AS [参考事項] ")
        sql.Append(",").Append("[ZEN_MOHOUHOU] AS [前年度の申出方法] ")
        sql.Append(",").Append("[ZEN_UKENO] AS [前年度受付番号] ")
        sql.Append(",").Append("[ZEN_KAKUNIN] AS [前年度の確認数量] ")
        sql.Append(",").Append("[ZEN_JISSEKI] AS [前年度の実績数量] ")
        sql.Append(",").Append("[ZEN_KAJISSEKI] AS [過去の確認実績] ")
        sql.Append(",").Append("[KASRYO] AS [確認数量] ")
        sql.Append(",").Append("[JOTAIFLG] AS [状態フラグ] ")
        sql.Append(",").Append("[SOSHINFLG] AS [送信フラグ] ")
        sql.Append(",").Append("[ERRFLG] AS [エラーフラグ] ")
        ' Same pattern for URAGAKI with prefix u and .pdf; these prefixes and extensions match the
        ' names GetTmpFileData writes, so the returned name identifies the exported file.
        sql.Append(",").Append("SWITCH( ")
        sql.Append("LEN([URAGAKI]) <> 0 ")
        sql.Append(",").Append("'").Append("u").Append("' & [MOSHIDENO] & '.pdf' ")
        sql.Append(",").Append("LEN([URAGAKI]) = 0 ")
        sql.Append(",").Append("''")
        sql.Append(") AS [裏ガキファイル名] ")
        sql.Append(",").Append("[DELFLG] AS [削除フラグ] ")
        sql.Append(",").Append("[HOJINNO] AS [法人番号] ")
        sql.Append(",").Append("[ZEN_KANKYO_KAKUNIN] AS [前年度の確認環境排出量] ")
        sql.Append(",").Append("[ZEN_KANKYO_JISSEKI] AS [前年度の実績環境排出量] ")
        ' MOLFILE maps to m and .mol; the last two switches give s and y with .pdf for SUBFILE and
        ' YOTOPROOF.
        sql.Append(",").Append("SWITCH( ")
        sql.Append("LEN([MOLFILE]) <> 0 ")
        sql.Append(",").Append("'").Append("m").Append("' & [MOSHIDENO] & '.mol' ")
        sql.Append(",").Append("LEN([MOLFILE]) = 0 ")
        sql.Append(",").Append("''")
        sql.Append(") AS [molファイル] ")
        sql.Append(",").Append("[MOSHIDEKIND] AS [申出種別] ")
        sql.Append(",").Append("[POLYMER] AS [高分子化合物の記載] ")
        sql.Append(",").Append("[PRINCIPAL] AS [主成分を記載] ")
        sql.Append(",").Append("[MATERIAL] AS [原料の記載] ")
        sql.Append(",").Append("[PROCESSNO] AS [処理番号] ")
        sql.Append(",").Append("[VERSION] AS [バージョン] ")
        sql.Append(",").Append("SWITCH( ")
        sql.Append("LEN([SUBFILE]) <> 0 ")
        sql.Append(",").Append("'").Append("s").Append("' & [MOSHIDENO] & '.pdf' ")
        sql.Append(",").Append("LEN([SUBFILE]) = 0 ")
        sql.Append(",").Append("''")
        sql.Append(") AS [構造の参考となるファイル] ")
        sql.Append(",").Append("SWITCH( ")
        sql.Append("LEN([YOTOPROOF]) <> 0 ")
        sql.Append(",").Append("'").Append("y").Append("' & [MOSHIDENO] & '.pdf' ")
        sql.Append(",").Append("LEN([YOTOPROOF]) = 0 ")
        sql.Append(",").Append("''")
        sql.Append(") AS [用途証明書] ")
        sql.Append(",").Append("[YOTOADD_UKENO] AS [用途追加受付番号] ")

        sql.Append("FROM ")
        sql.Append("T1_MOSHIDESYO ")

        ' Sorted by NENGETSU and then MOSHIDENO, the same keys that the orderings in GetFM9Data
        ' and GetFM10Data begin with.
        sql.Append("ORDER BY ")
        sql.Append("[NENGETSU]")
        sql.Append(",").Append("[MOSHIDENO]")

        ' No parameters are added because this text has no placeholders.
        dba.SqlAdapterNew(sql.ToString())

        Return dba.SqlAdapterFill(True).Tables(0)

    End Function

    ''' <summary>
    ''' T7_申出成分によって作成されたdatatableを返す。
    ''' </summary>
    ''' <returns>T7_申出成分 datatable</returns>
    Public Function GetFM9Data() As DataTable

        ' Component rows from T7_MOSHIDESEIBUN with no DELFLG filter, sorted so that each
        ' application's components follow one another in RNBN order.
        Dim sql As New System.Text.StringBuilder

        sql.Append("SELECT ")

        sql.Append("[NENGETSU] AS [処理年月] ")
        sql.Append(",").Append("[MOSHIDENO] AS [申出番号] ")
        sql.Append(",").Append("[HOJINNO] AS [法人番号] ")
        sql.Append(",").Append("[MOSHIDEKIND] AS [申出種別] ")
        sql.Append(",").Append("[RNBN] AS [連番] ")
        sql.Append(",").Append("[KASHINNO] AS [官法公示整理番号] ")
        sql.Append(",").Append("[KASHINNAME] AS [官法公示名称] ")
        sql.Append(",").Append("[MINCONTENT] AS [最小含有率] ")
        sql.Append(",").Append("[MAXCONTENT] AS [最大含有率] ")

        sql.Append("FROM ")
        sql.Append("T7_MOSHIDESEIBUN ")

        sql.Append("ORDER BY ")
        sql.Append("[NENGETSU]")
        sql.Append(",").Append("[MOSHIDENO]")
        sql.Append(",").Append("[RNBN]")

        dba.SqlAdapterNew(sql.ToString())

        Return dba.SqlAdapterFill(True).Tables(0)

    End Function

    ''' <summary>
    ''' T8_申出用途によって作成されたdatatableを返す。
    ''' </summary>
    ''' <returns>T8_申出用途 datatable</returns>
    Public Function GetFM10Data() As DataTable

        Dim sql As New System.Text.StringBuilder

        sql.Append("SELECT ")

        sql.Append("[NENGETSU] AS [処理年月] ")
        sql.Append(",").Append("[MOSHIDENO] AS [申出番号] ")
        sql.Append(",").Append("[HOJINNO] AS [法人番号] ")
        sql.Append(",").Append("[MOSHIDEKIND] AS [申出種別] ")
        sql.Append(",").Append("[RNBN] AS [連番] ")
        sql.Append(",").Append("[OLDFLG] AS [過去フラグ] ")
        sql.Append(",").Append("[YOTOCODE] AS [用途番号]")

        sql.Append("FROM ")
        sql.Append("T8_MOSHIDEYOTO ")

        ' OLDFLG sorts ahead of RNBN, so within one application the rows are grouped by OLDFLG
        ' first and ordered by RNBN inside each group.
        sql.Append("ORDER BY ")
        sql.Append("[NENGETSU]")
        sql.Append(",").Append("[MOSHIDENO]")
        sql.Append(",").Append("[OLDFLG]")
        sql.Append(",").Append("[RNBN]")

        dba.SqlAdapterNew(sql.ToString())

        Return dba.SqlAdapterFill(True).Tables(0)

    End Function

    ''' <summary>
    ''' Returns the raw attachment columns KOUZOFILE and URAGAKI with their key columns under their
    ''' table names, only for rows that pass the DELFLG condition, sorted by NENGETSU and MOSHIDENO.
    ''' </summary>
    Public Function GetKouzouAndUragakiData() As DataTable

        Dim sql As New System.Text.StringBuilder

        sql.Append("SELECT ")

        sql.Append("[NENGETSU] ")
        sql.Append(",").Append("[MOSHIDENO] ")
        sql.Append(",").Append("[KOUZOFILE] ")
        sql.Append(",").Append("[URAGAKI] ")

        sql.Append("FROM ")
        sql.Append("T1_MOSHIDESYO ")

        sql.Append("WHERE ")
        sql.Append(dba.GetParametersSql("DELFLG"))

        sql.Append("ORDER BY ")
        sql.Append("[NENGETSU]")
        sql.Append(",").Append("[MOSHIDENO]")

        dba.SqlAdapterNew(sql.ToString())

        dba.AdpCommandParametersAdd("DELFLG", OleDb.OleDbType.VarWChar, KBN_07_NOT_DELETE, -1)

        Return dba.SqlAdapterFill(True).Tables(0)

    End Function

    ''' <summary>
    ''' Writes one attachment column of every T1_MOSHIDESYO record to disk under tmpPath, one folder
    ''' per HOJINNO and NENGETSU, and returns True; errors are rethrown rather than reported through
    ''' the return value.
    ''' </summary>
    Public Function GetTmpFileData(tmpPath As String, mode As String) As Boolean
        Dim filePath As String = ""
        Dim colName As String = ""
        Dim fileName As String = ""
        Dim extension As String = ""

        ' mode picks the column, the file-name prefix and the extension; only k, u, m, s and y are
        ' handled, and any other value leaves colName empty.
        Select Case mode
            Case "k"
                colName = "KOUZOFILE"
                fileName = "k"
                extension = ".gif"
            Case "u"
                colName = "URAGAKI"
                fileName = "u"
                extension = ".pdf"
            Case "m"
                colName = "MOLFILE"
                fileName = "m"
                extension = ".mol"
            Case "s"
                colName = "SUBFILE"
                fileName = "s"
                extension = ".pdf"
            Case "y"
                colName = "YOTOPROOF"
                fileName = "y"
                extension = ".pdf"
        End Select

        Dim db As Dao.Database = Nothing
        Dim rs As Dao.Recordset = Nothing

        Try

            ' Opens the Access file at accessDbPath directly through DAO rather than through dba;
            ' the whole table is opened, so records flagged as deleted are exported too.
            Dim engine As New Dao.DBEngine
            db = engine.OpenDatabase(accessDbPath)
            rs = db.OpenRecordset("T1_MOSHIDESYO")

            Dim dirPath As String = ""
            Dim fileExtension As String = ""

            Dim buf() As Byte                           'Bytes
            Dim imgConv As ImageConverter               'ImageConverter Object
            Dim img As Image                            'Image

            imgConv = New ImageConverter

            ' MoveFirst on an empty DAO recordset raises an error, so it only runs when
            ' RecordCount is above zero, which holds whenever at least one record exists.
            If rs.RecordCount > 0 Then
                rs.MoveFirst()
                While Not rs.EOF
                    ' Per-record values are reset so nothing carries over from the previous
                    ' record.
                    filePath = ""
                    dirPath = ""
                    fileExtension = ""

                    ' Records without this attachment are skipped; MoveNext must come before
                    ' Continue While, or the loop would revisit the same record forever.
                    If IsDBNull(rs.Fields(colName).Value) = True Or rs.Fields(colName).Value Is Nothing Then
                        rs.MoveNext()
                        Continue While
                    End If

                    ' Builds tmpPath\HOJINNO\NENGETSU one level at a time, so HOJINNO H and
                    ' NENGETSU N give tmpPath\H\N; the folders are created even when the
                    ' attachment later turns out to be empty.
                    dirPath = tmpPath & IO.Path.DirectorySeparatorChar & rs.Fields("HOJINNO").Value.ToString()

                    If IO.Directory.Exists(dirPath) = False Then
                        IO.Directory.CreateDirectory(dirPath)
                    End If

                    dirPath = dirPath & IO.Path.DirectorySeparatorChar & rs.Fields("NENGETSU").Value.ToString()

                    If IO.Directory.Exists(dirPath) = False Then
                        IO.Directory.CreateDirectory(dirPath)
                    End If

                    ' The binary field value is taken as a byte array; the file name is prefix
                    ' plus MOSHIDENO plus extension, so mode u with MOSHIDENO 5 gives u5.pdf,
                    ' matching the name GetFM8Data reports.
                    buf = rs.Fields(colName).Value
                    fileExtension = fileName & rs.Fields("MOSHIDENO").Value.ToString() & extension

                    ' Only attachments longer than FILE_OFFSET are written; a zero-length value
                    ' leaves no file.
                    If buf.Length > FILE_OFFSET Then
                        filePath = dirPath & IO.Path.DirectorySeparatorChar & fileExtension
                        If "k".Equals(mode) Then
                            ' For mode k the bytes are decoded into an Image and saved re-encoded
                            ' as GIF; Dispose sits in Finally so the image is released even if
                            ' Save throws.
                            img = imgConv.ConvertFrom(buf)
                            Try
                                img.Save(filePath, Imaging.ImageFormat.Gif)
                            Finally
                                img.Dispose()
                            End Try
                        Else
                            ' Other modes copy the bytes unchanged; FileMode.Create overwrites an
                            ' existing file of the same name, so a rerun replaces earlier exports.
                            Using fs = New FileStream(filePath, FileMode.Create, FileAccess.ReadWrite, FileShare.ReadWrite)
                                fs.Write(buf, FILE_OFFSET, buf.Length - FILE_OFFSET)
                            End Using
                        End If
                    End If

                    rs.MoveNext()
                End While
            End If

        Catch ex As Exception
            ' Throw without an argument keeps the original stack trace for the caller.
            Throw

        Finally
            ' The recordset is closed before the database it was opened from, and each only if it
            ' was opened, so a failure in OpenDatabase or OpenRecordset still reaches the caller.
            If rs IsNot Nothing Then
                rs.Close()
            End If
            If db IsNot Nothing Then
                db.Close()
            End If

        End Try

        Return True
    End Function

End Class
