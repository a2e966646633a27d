' Reads application records (T1_MOSHIDESYO) for one corporation, one processing month and one
' application kind, and writes the related bookkeeping back to the database. GetCsvData,
' GetKouUra, GetFM9Data and GetFM10Data all select by the same keys plus a list of application
' numbers taken from model.MoshideNodes. GetKouUra's rows supply the binary columns that
' GetTmpFileData writes out, using the same file names that GetCsvData puts in its file-name
' columns. UpdSendFlg marks the selected applications as sent. GetSoshinSu, InsertSoshinKanri and
' UpdateSoshinKanri keep a per-corporation, per-month send count in T6_SOSHINKANRI. Every method
' builds its SQL through the shared dba object and runs it there.
Imports System.IO
Imports System.Text
Imports OfferSystem.Offer.Common
Imports OfferSystem.Offer.DataAccess
Imports OfferSystem.Offer.Model
''' <summary>
''' MG018のデータアクセス処理を集約したクラス
''' </summary>
''' <remarks></remarks>
Public Class MG018DataAccess
    Inherits BaseDataAccess

    'ファイルデータオフセットサイズ
    Private Const FILE_OFFSET As Integer = 20
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="rdba">データベースアクセス</param>
    ''' <remarks></remarks>
    Public Sub New(ByRef rdba As DBAccess)
        ' Keeps the caller's DBAccess in the inherited dba field. Every method in this class
        ' builds and runs its statement through this one object, so its adapter or command is
        ' replaced on each call.
        dba = rdba

    End Sub
    ''' <summary>
    '''　CSVファイルデータの取得
    ''' </summary>
    ''' <param name="model">型MG018Mのインスタンス</param>
    ''' <remarks></remarks>
    Public Function GetCsvData(ByVal model As MG018Model) As DataSet
        'SQL文生成
        Dim sql As New StringBuilder
        ' The adapter is created before the IN-list loop because that loop adds parameters to it
        ' while the SQL text is still being built. The text is attached later by
        ' SqlAdapterSetCommandText.
        dba.SqlAdapterNew("")
        '宣言
        Dim cnt As Integer
        Dim pcnt As Integer
        ' cnt is the number of selected application numbers. The SELECT repeats it on every row as
        ' the header's application count.
        cnt = model.MoshideNodes.Count()
        ' The parameter names for the IN list are numbered from 1, so the first one is MOSHIDENO1
        ' and the comma check below tests for 1.
        pcnt = 1

        'SQL発行
        sql.Append(" SELECT ")
        ' The columns prefixed H_ form a header block that is repeated on every row. Some header
        ' columns are constant empty strings that the query does not fill.
        sql.Append(" [M1].[HOJINNO] AS [H_法人番号] ")                'H_法人番号
        ' """" in VB becomes "" in the SQL, which gives an empty-string column in Access SQL.
        sql.Append(" ,"""" AS [H_送信回数] ")
        sql.Append(" ,[M1].[HOJINNAME] AS [H_法人名] ")
        sql.Append(" ,"""" AS [H_担当者名] ")
        sql.Append(" ,"""" AS [H_部署] ")
        sql.Append(" ,"""" AS [H_電話番号] ")
        sql.Append(" ,"""" AS [H_FAX] ")
        sql.Append(" ,"""" AS [H_E_MAIL] ")
        ' The month is placed in the SQL as a quoted literal, not as a parameter. Single quotes
        ' inside it are doubled so they cannot end the literal early.
        sql.Append(" ,'").Append(Replace(model.Nengetsu, "'", "''")).Append("' AS [H_処理年月]")
        ' Builds a six-character yyMMdd string from the client clock at the moment the query is
        ' built, not from the database time.
        sql.Append(" ,'").Append(DateTime.Now.ToString("yy")).Append(DateTime.Now.ToString("MM")).Append(DateTime.Now.ToString("dd")).Append("' AS [H_提出日]")
        ' Quoted, so the count arrives as text. For example, three selected numbers give '3' on
        ' every row.
        sql.Append(" ,'").Append(cnt).Append("' As [H_申出数]")
        ' The application number column is the corporation number joined directly to MOSHIDENO,
        ' with no separator in between.
        sql.Append(" ,[T1].[HOJINNO]").Append(" + ").Append("[T1].[MOSHIDENO] AS [申出番号] ")
        sql.Append(" ,[T1].[NENGETSU] As [処理年月] ")
        sql.Append(" ,"""" As [送信回数] ")
        sql.Append(" ,'").Append("7.02.00").Append("' AS [バージョン]")
        sql.Append(" ,[T1].[MOHOUHOU] AS [製造・輸入] ")
        sql.Append(" ,[T1].[JIGNAME] AS [事業場の名称] ")
        sql.Append(" ,[T1].[JIGADDRESS] AS [所在地] ")
        sql.Append(" ,[T1].[BUTSUNAME] AS [新規化学物質の名称] ")
        sql.Append(" ,[T1].[SEIJYO] AS [物理化学的性状] ")
        sql.Append(" ,[T1].[NENDO] AS [年度] ")
        sql.Append(" ,[T1].[MOSRYO] AS [申出数量] ")
        sql.Append(" ,[T1].[LOCNAME] AS [国名または地域名] ")
        sql.Append(" ,[T1].[ZEN_KAKUNIN] AS [前年度確認数量] ")
        sql.Append(" ,[T1].[ZEN_JISSEKI] AS [前年度実績数量] ")
        sql.Append(" ,[T1].[ZEN_MOHOUHOU] AS [前年度製造・輸入] ")
        sql.Append(" ,[T1].[ZEN_UKENO] AS [前年度受付番号] ")
        sql.Append(" ,[T1].[SANKO] AS [参考事項] ")
        sql.Append(" ,[M1].[HOJINNAME] AS [法人名] ")
        sql.Append(" ,[M1].[DAISHIMEI] AS [代表者氏名] ")
        sql.Append(" ,[M1].[YAKUSYOKU] AS [役職] ")
        sql.Append(" ,[M1].[ADDRESS] AS [住所] ")
        sql.Append(" ,[M2].[BUSHO] AS [部署] ")
        sql.Append(" ,[M2].[SHIMEI] AS [氏名] ")
        sql.Append(" ,[M2].[TEL] AS [電話番号] ")
        sql.Append(" ,[M2].[FAXNO] AS [FAX] ")
        sql.Append(" ,[M2].[MAIL] AS [E_MAIL] ")
        sql.Append(" ,[T1].[ZEN_KAJISSEKI] AS [過去の確認実績] ")
        sql.Append(" ,[M1].[HEN_YUBINNO] AS [返送先担当者(郵便番号)] ")
        sql.Append(" ,[M1].[HEN_ADDRESS] AS [返送先担当者(住所)] ")
        sql.Append(" ,[M1].[HEN_BUKKEN] AS [返送先担当者(住所(建物名))] ")
        sql.Append(" ,[M1].[HEN_HOJINNAME] AS [返送先担当者(法人名)] ")
        sql.Append(" ,[M1].[HEN_BUSHO] AS [返送先担当者(部署名)] ")
        sql.Append(" ,[M1].[HEN_TANTO] AS [返送先担当者(担当者)] ")
        ' Access SWITCH returns u<MOSHIDENO>.pdf when the URAGAKI data is not empty, and an empty
        ' string otherwise. This is the same name GetTmpFileData uses for mode "u", so the CSV
        ' refers to the file that method writes.
        sql.Append(" ,SWITCH(LEN([T1].[URAGAKI]) <> 0, ""u""+[T1].[MOSHIDENO]+"".pdf"" ," & _
                              " LEN([T1].[URAGAKI]) = 0 , """") AS [裏ガキファイル名] ")
        sql.Append(" ,[T1].[HOJINNO] AS [法人番号] ")
        sql.Append(" ,[T1].[ZEN_KANKYO_KAKUNIN] AS [前年度の確認環境排出量] ")
        sql.Append(" ,[T1].[ZEN_KANKYO_JISSEKI] AS [前年度の実績環境排出量] ")
        ' The mol file is named by the receipt number UKENO, not by MOSHIDENO, matching
        ' GetTmpFileData's mode "m" path.
        sql.Append(" ,SWITCH(LEN([T1].[MOLFILE]) <> 0, [T1].[UKENO]+"".mol"" ," & _
                             " LEN([T1].[MOLFILE]) = 0 , """") AS [molファイル名] ")
        sql.Append(" ,[T1].[MOSHIDEKIND] AS [申出種別] ")
        sql.Append(" ,[T1].[POLYMER] AS [高分子化合物の記載] ")
        sql.Append(" ,[T1].[PRINCIPAL] AS [主成分を記載] ")
        sql.Append(" ,[T1].[MATERIAL] AS [原料の記載] ")
        sql.Append(" ,[T1].[PROCESSNO] AS [処理番号] ")
        sql.Append(" ,[T1].[UKENO] AS [受付番号] ")
        ' Uses the prefix s, matching GetTmpFileData's mode "s" path. The YOTOPROOF column below
        ' does the same with prefix y.
        sql.Append(" ,SWITCH(LEN([T1].[SUBFILE]) <> 0, ""s""+[T1].[MOSHIDENO]+"".pdf"" " & _
                              ", LEN([T1].[SUBFILE]) = 0 , """") AS [構造の参考となるファイル名] ")
        sql.Append(" ,SWITCH(LEN([T1].[YOTOPROOF]) <> 0, ""y""+[T1].[MOSHIDENO]+"".pdf""" & _
                              " , LEN([T1].[YOTOPROOF]) = 0 , """") AS [用途証明書ファイル名] ")
        sql.Append(" ,[T1].[YOTOADD_UKENO] AS [用途追加受付番号] ")
        ' Access needs parentheses around each join when it chains more than one. Both joins are
        ' INNER, so an application with no matching M1 corporation or M2 staff row is left out of
        ' the result.
        sql.Append(" FROM ")
        sql.Append(" ( ")
        sql.Append(" ( ")
        sql.Append(" T1_MOSHIDESYO AS [T1] ")
        sql.Append(" INNER JOIN   ")
        sql.Append(" M1_MOSHIDESYA As [M1] ")
        sql.Append(" On ")
        sql.Append(" T1.[HOJINNO] = M1.[HOJINNO] ")
        sql.Append(" ) ")
        sql.Append(" INNER JOIN ")
        sql.Append(" M2_TANTO As [M2] ")
        sql.Append(" On ")
        sql.Append(" T1.[TANTOCODE] = M2.[TANTOCODE] ")
        sql.Append(" ) ")
        'WHERE句
        sql.Append(" WHERE ")
        ' MoshideNodes must hold at least one entry, because with none the statement would end up
        ' with an empty IN ( ).
        sql.Append(" [T1].[MOSHIDENO] In ( ")
        'In句をつける
        For Each str As String In model.MoshideNodes
            ' Each list entry gets its own numbered parameter, so the same count of placeholders
            ' and parameters is produced. For example, three nodes give MOSHIDENO1, MOSHIDENO2 and
            ' MOSHIDENO3.
            Dim moshideNo As String = "MOSHIDENO" + pcnt.ToString()
            If Not pcnt = 1 Then
                sql.Append(" ,")
            End If
            sql.Append(dba.GetParametersSqlItem(moshideNo))
            ' The parameter is added in the same loop pass that writes its placeholder. This keeps
            ' the parameter order the same as the placeholder order, which OleDb binds by
            ' position.
            dba.AdpCommandParametersAdd(moshideNo, OleDb.OleDbType.VarWChar, str, -1)
            pcnt = pcnt + 1
        Next
        sql.Append(" ) ")
        sql.Append(" And ")
        ' These key parameters come after the IN list in the SQL text. They are therefore added
        ' after the loop, in this same order.
        sql.Append(" [T1].[NENGETSU] = ").Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(" And ")
        sql.Append(" [T1].[HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(" And ")
        sql.Append(" [T1].[MOSHIDEKIND] = ").Append(dba.GetParametersSqlItem("MOSHIDEKIND"))
        sql.Append(" And ")
        sql.Append(" [T1].[DELFLG] = ").Append(dba.GetParametersSqlItem("DELFLG"))
        '順序を定義
        sql.Append(" ORDER BY [T1].[MOSHIDENO] ")

        ' The finished text is attached only now, after the loop has already put the MOSHIDENO
        ' parameters on the adapter.
        dba.SqlAdapterSetCommandText(sql.ToString())
        'パラメータ指定
        dba.AdpCommandParametersAdd("NENGETSU", OleDb.OleDbType.VarWChar, model.Nengetsu, -1)
        dba.AdpCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, model.HojinNo, -1)
        dba.AdpCommandParametersAdd("MOSHIDEKIND", OleDb.OleDbType.VarWChar, model.MoshideKind, -1)
        ' Only rows whose DELFLG equals the not-deleted constant are returned.
        dba.AdpCommandParametersAdd("DELFLG", OleDb.OleDbType.VarWChar, Constants.KBN_07_NOT_DELETE, -1)
        'データ取得
        Return dba.SqlAdapterFill(True)
    End Function
    ''' <summary>
    ''' 送信済フラグと送信済日付を更新
    ''' </summary>
    ''' <param name="model">画面モデル</param>
    ''' <remarks></remarks>
    Public Sub UpdSendFlg(ByVal model As MG018Model)
        'SQL発行
        Dim sql As New StringBuilder
        ' This method numbers its parameters from 0 (MOSHIDENO0, MOSHIDENO1 and so on), unlike the
        ' SELECT methods. Both loops below must use the same numbering.
        Dim pcnt As Integer = 0
        sql.Append(" UPDATE ")
        sql.Append(" [T1_MOSHIDESYO] ")
        'SET句
        sql.Append(" Set ")
        ' GetParametersSql writes a column-and-parameter pair for the SET list. The five values
        ' are added first among the parameters because they come first in the text.
        sql.Append(dba.GetParametersSql("SOSHINFLG"))
        sql.Append(" ,").Append(dba.GetParametersSql("UPDID"))
        sql.Append(" ,").Append(dba.GetParametersSql("UPDDATE"))
        sql.Append(" ,").Append(dba.GetParametersSql("UPDPCID"))
        sql.Append(" ,").Append(dba.GetParametersSql("UPDPGID"))
        'WHERE句
        sql.Append(" WHERE ")
        'キー項目はIn句設定
        sql.Append(" [NENGETSU] = ").Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(" And [HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(" And ")
        sql.Append(" [MOSHIDEKIND] = ").Append(dba.GetParametersSqlItem("MOSHIDEKIND"))
        ' An empty MoshideNodes would leave an empty IN ( ), so at least one number is needed here
        ' too.
        sql.Append(" And [MOSHIDENO] In ( ")
        'In句をつける
        For Each str As String In model.MoshideNodes
            Dim moshideNo As String = "MOSHIDENO" + pcnt.ToString()
            If Not pcnt = 0 Then
                sql.Append(" ,")
            End If
            sql.Append(dba.GetParametersSqlItem(moshideNo))
            pcnt = pcnt + 1
        Next
        sql.Append(" ) ")
        ' The command is created only after the whole text is built. Its parameters are then added
        ' in placeholder order: SET values, then the three keys, then the IN list.
        dba.SqlCommandNew(sql.ToString())
        'パラメータ指定
        dba.SqlCommandParametersAdd("SOSHINFLG", OleDb.OleDbType.VarWChar, Constants.KBN_05_SENT, -1)      '送信済フラグ
        ' The updater ID, PC ID and program ID come from the shared AppStorage values. The update
        ' time comes from dba.GetDate.
        dba.SqlCommandParametersAdd("UPDID", OleDb.OleDbType.VarWChar, AppStorage.tantocode, -1) '更新者ＩＤ
        dba.SqlCommandParametersAdd("UPDDATE", OleDb.OleDbType.DBTimeStamp, dba.GetDate, -1) '更新日付
        dba.SqlCommandParametersAdd("UPDPCID", OleDb.OleDbType.VarWChar, AppStorage.pcid, -1) 'ＰＣＩＤ
        dba.SqlCommandParametersAdd("UPDPGID", OleDb.OleDbType.VarWChar, AppStorage.pgid, -1) 'ＰＧＩＤ
        ' The key values follow the SET values because the WHERE clause comes after SET in the
        ' text.
        dba.SqlCommandParametersAdd("NENGETSU", OleDb.OleDbType.VarWChar, model.Nengetsu, -1) '処理年月
        dba.SqlCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, model.HojinNo, -1) '法人番号
        dba.SqlCommandParametersAdd("MOSHIDEKIND", OleDb.OleDbType.VarWChar, model.MoshideKind, -1) '申出種別

        '申出番号追加
        pcnt = 0
        ' The numbering restarts at 0 so each name matches a placeholder written by the first
        ' loop, now adding the values last to follow the text's order.
        For Each str As String In model.MoshideNodes
            Dim moshideNo As String = "MOSHIDENO" + pcnt.ToString()
            dba.SqlCommandParametersAdd(moshideNo, OleDb.OleDbType.VarWChar, str, -1)
            pcnt = pcnt + 1
        Next
        'クエリの実行
        dba.SqlCommandExecuteNonQuery(True)
    End Sub
    ''' <summary>
    '''　一時ファイルの作成
    ''' </summary>
    ''' <param name="mode" >モード</param>
    Public Function GetTmpFileData(ByVal tmpPath As String, _
                                    ByVal mode As String, _
                                    ByVal row As DataRow) As Boolean

        '一時ファイルパスを組み立て
        Dim uraPath As String = tmpPath + "\" + "u" + _
                        row("MOSHIDENO").ToString + ".pdf"
        '一時ファイルパスを組み立て
        Dim molPath As String = tmpPath + "\" + _
                        row("UKENO").ToString + ".mol"
        '一時ファイルパスを組み立て
        Dim subPath As String = tmpPath + "\" + "s" + _
                row("MOSHIDENO").ToString + ".pdf"
        '一時ファイルパスを組み立て
        Dim yotoPath As String = tmpPath + "\" + "y" + _
        row("MOSHIDENO").ToString + ".pdf"

        ' Only the file for the given mode is written, even though all four paths were built
        ' above. Any other mode writes nothing and still returns True.
        If "u".Equals(mode) Then
            '裏書用途証明書データ(BLOB)
            If Not IsDBNull(row("URAGAKI")) Then
                ' The column must hold a byte array. A DBNull or zero-length value writes no file,
                ' and an existing file at the path is overwritten.
                Dim frontArray() As Byte = CType(row("URAGAKI"), Byte())
                '裏書用途証明書データ がnullまたは0バイトの場合は無視
                If frontArray.Length > 0 Then
                    '一時ファイルオープン
                    Using fs As New FileStream(uraPath, _
                                            FileMode.Create, FileAccess.ReadWrite, FileShare.ReadWrite)
                        '用途証明書出力
                        fs.Write(frontArray, 0, frontArray.Length)

                    End Using
                End If
            End If
        ElseIf "m".Equals(mode) Then
            'molデータ(BLOB)
            If Not IsDBNull(row("MOLFILE")) Then
                ' The mol data is written to <UKENO>.mol, which is the name GetCsvData reports in
                ' the mol file name column.
                Dim frontArray() As Byte = CType(row("MOLFILE"), Byte())
                'molファイルデータがnullまたは0バイトの場合は無視
                If frontArray.Length > 0 Then
                    '一時ファイルオープン
                    Using fs As New FileStream(molPath, _
                                            FileMode.Create, FileAccess.ReadWrite, FileShare.ReadWrite)
                        'molファイル出力
                        fs.Write(frontArray, 0, frontArray.Length)

                    End Using
                End If
            End If
        ElseIf "s".Equals(mode) Then
            '構造X データ (BLOB)
            If Not IsDBNull(row("SUBFILE")) Then
                ' The structure reference data goes to s<MOSHIDENO>.pdf, following the same null
                ' and zero-length rules as the other modes.
                Dim frontArray() As Byte = CType(row("SUBFILE"), Byte())
                '構造X ファイルデータ がnullまたは0バイトの場合は無視
                If frontArray.Length > 0 Then
                    '一時ファイルオープン
                    Using fs As New FileStream(subPath, _
                                            FileMode.Create, FileAccess.ReadWrite, FileShare.ReadWrite)
                        '構造Xファイル出力
                        fs.Write(frontArray, 0, frontArray.Length)

                    End Using
                End If
            End If
        ElseIf "y".Equals(mode) Then
            '用途明示データ
            If Not IsDBNull(row("YOTOPROOF")) Then
                ' The use certificate data goes to y<MOSHIDENO>.pdf.
                Dim frontArray() As Byte = CType(row("YOTOPROOF"), Byte())
                '用途明示ファイルデータ がnullまたは0バイトの場合は無視
                If frontArray.Length > 0 Then
                    '一時ファイルオープン
                    Using fs As New FileStream(yotoPath, _
                                            FileMode.Create, FileAccess.ReadWrite, FileShare.ReadWrite)
                        '用途明示ファイルファイル出力
                        fs.Write(frontArray, 0, frontArray.Length)

                    End Using
                End If
            End If
        End If

        ' The result does not show whether a file was written. Write failures come through as
        ' exceptions instead.
        Return True
    End Function

    ''' <summary>
    ''' 裏書き用途証明書と構造の参考となるファイルの取得
    ''' </summary>
    ''' <param name="model">型MG018Mのインスタンス</param>
    ''' <remarks></remarks>
    Public Function GetKouUra(ByVal model As MG018Model) As DataSet
        'SQL文生成
        Dim sql As New StringBuilder
        ' As in GetCsvData, the adapter must exist before the IN-list loop adds parameters to it.
        dba.SqlAdapterNew("")
        '初期化
        Dim pcnt As Integer
        pcnt = 1
        'SQL発行
        sql.Append(" SELECT ")
        ' These are exactly the columns GetTmpFileData reads, so a row from this result can be
        ' passed to it directly.
        sql.Append("[T1].[MOSHIDENO] AS [MOSHIDENO] ")
        sql.Append(" , [T1].[UKENO] AS [UKENO] ")
        sql.Append(" , [T1].[URAGAKI] AS [URAGAKI] ")
        sql.Append(" , [T1].[MOLFILE] AS [MOLFILE] ")
        sql.Append(" , [T1].[SUBFILE] AS [SUBFILE] ")
        sql.Append(" , [T1].[YOTOPROOF] AS [YOTOPROOF] ")
        sql.Append(" FROM ")
        sql.Append(" T1_MOSHIDESYO AS [T1] ")

        'WHERE句
        sql.Append(" WHERE ")
        ' Uses the same filter and ordering as GetCsvData, so both results list the same
        ' applications in the same order.
        sql.Append(" [T1].[MOSHIDENO] In ( ")
        'In句をつける
        For Each str As String In model.MoshideNodes
            Dim moshideNo As String = "MOSHIDENO" + pcnt.ToString()
            If Not pcnt = 1 Then
                sql.Append(" ,")
            End If
            sql.Append(dba.GetParametersSqlItem(moshideNo))
            dba.AdpCommandParametersAdd(moshideNo, OleDb.OleDbType.VarWChar, str, -1)
            pcnt = pcnt + 1
        Next
        sql.Append(" ) ")
        sql.Append(" And ")
        sql.Append(" [T1].[NENGETSU] = ").Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(" And ")
        sql.Append(" [T1].[HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(" And ")
        sql.Append(" [T1].[MOSHIDEKIND] = ").Append(dba.GetParametersSqlItem("MOSHIDEKIND"))
        sql.Append(" And ")
        sql.Append(" [T1].[DELFLG] = ").Append(dba.GetParametersSqlItem("DELFLG"))
        '順序を定義
        sql.Append(" ORDER BY [T1].[MOSHIDENO] ")

        ' The command text is set after the loop, while the MOSHIDENO parameters are already on
        ' the adapter.
        dba.SqlAdapterSetCommandText(sql.ToString())
        'パラメータ指定
        dba.AdpCommandParametersAdd("NENGETSU", OleDb.OleDbType.VarWChar, model.Nengetsu, -1)
        dba.AdpCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, model.HojinNo, -1)
        dba.AdpCommandParametersAdd("MOSHIDEKIND", OleDb.OleDbType.VarWChar, model.MoshideKind, -1)
        ' Deleted applications are excluded here just as in GetCsvData.
        dba.AdpCommandParametersAdd("DELFLG", OleDb.OleDbType.VarWChar, Constants.KBN_07_NOT_DELETE, -1)
        'データ取得
        Return dba.SqlAdapterFill(True)
    End Function
    ''' <summary>
    ''' FM9申出データの取得
    ''' </summary>
    ''' <param name="model">型MG018Mのインスタンス</param>
    ''' <remarks></remarks>
    Public Function GetFM9Data(ByVal model As MG018Model) As DataTable
        'SQL文生成
        Dim sql As New StringBuilder
        ' Same pattern: create the adapter first, add the IN-list parameters while building, then
        ' set the text.
        dba.SqlAdapterNew("")
        '初期化
        Dim pcnt As Integer
        pcnt = 1
        'SQL発行
        sql.Append(" SELECT ")
        ' The component rows from T7_MOSHIDESEIBUN are returned with Japanese column aliases.
        ' Several rows per application are possible, told apart by RNBN.
        sql.Append(" [NENGETSU] AS [処理年月]")
        sql.Append(" ,[MOSHIDENO] AS [申出番号]")
        sql.Append(" ,[HOJINNO] AS [法人番号]")
        sql.Append(" ,[MOSHIDEKIND] AS [申出種別]")
        sql.Append(" ,[RNBN] AS [連番]")
        sql.Append(" ,[KASHINNO] AS [官法公示整理番号]")
        sql.Append(" ,[KASHINNAME] AS [官法公示名称]")
        sql.Append(" ,[MINCONTENT] AS [最小含有率]")
        sql.Append(" ,[MAXCONTENT] AS [最大含有率]")
        sql.Append(" FROM ")
        sql.Append(" T7_MOSHIDESEIBUN AS [T7] ")
        'WHERE句
        sql.Append(" WHERE ")
        ' This query does not filter on DELFLG, and it has no ORDER BY, so the row order is not
        ' fixed.
        sql.Append(" [T7].[MOSHIDENO] IN ( ")
        'In句をつける
        For Each str As String In model.MoshideNodes
            Dim moshideNo As String = "MOSHIDENO" + pcnt.ToString()
            If Not pcnt = 1 Then
                sql.Append(" ,")
            End If
            sql.Append(dba.GetParametersSqlItem(moshideNo))
            dba.AdpCommandParametersAdd(moshideNo, OleDb.OleDbType.VarWChar, str, -1)
            pcnt = pcnt + 1
        Next
        sql.Append(" ) ")
        sql.Append(" and ")
        sql.Append(" [T7].[NENGETSU] = ").Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(" and ")
        sql.Append(" [T7].[HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append("and ")
        sql.Append(" [T7].[MOSHIDEKIND] = ").Append(dba.GetParametersSqlItem("MOSHIDEKIND"))

        ' Only the first table of the filled DataSet is returned.
        dba.SqlAdapterSetCommandText(sql.ToString())
        'パラメータ指定
        dba.AdpCommandParametersAdd("NENGETSU", OleDb.OleDbType.VarWChar, model.Nengetsu, -1)
        dba.AdpCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, model.HojinNo, -1)
        dba.AdpCommandParametersAdd("MOSHIDEKIND", OleDb.OleDbType.VarWChar, model.MoshideKind, -1)
        'データ取得
        Return dba.SqlAdapterFill(True).Tables(0)
    End Function
    ''' <summary>
    ''' FM10申出データの取得
    ''' </summary>
    ''' <param name="model">型MG018Mのインスタンス</param>
    ''' <remarks></remarks>
    Public Function GetFM10Data(ByVal model As MG018Model) As DataTable
        'SQL文生成
        Dim sql As New StringBuilder
        ' Creates the adapter before the IN-list loop adds parameters, the same way GetFM9Data
        ' does.
        dba.SqlAdapterNew("")
        '初期化
        Dim pcnt As Integer
        pcnt = 1
        'SQL発行
        sql.Append(" SELECT ")
        sql.Append(" [NENGETSU] AS [処理年月]")
        sql.Append(" ,[MOSHIDENO] AS [申出番号]")
        sql.Append(" ,[HOJINNO] AS [法人番号]")
        sql.Append(" ,[MOSHIDEKIND] AS [申出種別]")
        sql.Append(" ,[RNBN] AS [連番]")
        ' The use rows from T8_MOSHIDEYOTO carry a past flag and a use code for each serial
        ' number.
        sql.Append(" ,[OLDFLG] AS [過去フラグ]")
        sql.Append(" ,[YOTOCODE] AS [用途番号]")
        sql.Append(" FROM ")
        sql.Append(" T8_MOSHIDEYOTO AS [T8] ")
        'WHERE句
        sql.Append(" WHERE ")
        ' Same keys as GetFM9Data, with no DELFLG filter and no ORDER BY.
        sql.Append(" [T8].[MOSHIDENO] IN ( ")
        'In句をつける
        For Each str As String In model.MoshideNodes
            Dim moshideNo As String = "MOSHIDENO" + pcnt.ToString()
            If Not pcnt = 1 Then
                sql.Append(" ,")
            End If
            sql.Append(dba.GetParametersSqlItem(moshideNo))
            dba.AdpCommandParametersAdd(moshideNo, OleDb.OleDbType.VarWChar, str, -1)
            pcnt = pcnt + 1
        Next
        sql.Append(" ) ")
        sql.Append(" and ")
        sql.Append(" [T8].[NENGETSU] = ").Append(dba.GetParametersSqlItem("NENGETSU"))
        sql.Append(" and ")
        sql.Append(" [T8].[HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append("and ")
        sql.Append(" [T8].[MOSHIDEKIND] = ").Append(dba.GetParametersSqlItem("MOSHIDEKIND"))

        ' Sets the command text last. The key parameters are then added in the order they appear
        ' in the WHERE clause.
        dba.SqlAdapterSetCommandText(sql.ToString())
        'パラメータ指定
        dba.AdpCommandParametersAdd("NENGETSU", OleDb.OleDbType.VarWChar, model.Nengetsu, -1)
        dba.AdpCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, model.HojinNo, -1)
        dba.AdpCommandParametersAdd("MOSHIDEKIND", OleDb.OleDbType.VarWChar, model.MoshideKind, -1)
        'データ取得
        Return dba.SqlAdapterFill(True).Tables(0)
    End Function
    ''' <summary>
    ''' T6_SOSHINKANRIから送信数を取得
    ''' </summary>
    ''' <param name="model">画面モデル</param>
    ''' <remarks></remarks>
    Public Function GetSoshinSu(ByVal model As MG018Model) As Integer
        'SQL生成
        Dim sql As New System.Text.StringBuilder

        ' Reads the stored send count for one corporation and month. The month key column in this
        ' table is NENGETSUDO.
        sql.Append(" SELECT ")
        sql.Append(" [T6].[SOSHINSU] AS [SOSHINSU] ")
        sql.Append(" FROM ")
        sql.Append(" [T6_SOSHINKANRI] AS [T6] ")
        sql.Append(" WHERE ")
        sql.Append(" [T6].[HOJINNO] = ").Append(dba.GetParametersSqlItem("HOJINNO"))
        sql.Append(" And ")
        sql.Append(" [T6].[NENGETSUDO] = ").Append(dba.GetParametersSqlItem("NENGETSUDO"))

        'SQL発行
        dba.SqlAdapterNew(sql.ToString)

        'パラメータセット
        dba.AdpCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, model.HojinNo, -1)
        ' The model's Nengetsu fills the NENGETSUDO key, the same value InsertSoshinKanri and
        ' UpdateSoshinKanri use.
        dba.AdpCommandParametersAdd("NENGETSUDO", OleDb.OleDbType.VarWChar, model.Nengetsu, -1)
        'データテーブル取得
        Dim dt As DataTable = dba.SqlAdapterFill(True).Tables(0)
        ' Returns the next send number: the stored count plus 1, or 1 when no row exists yet. For
        ' example, a stored SOSHINSU of 3 gives 4.
        Dim count As Integer = 0
        If dt.Rows.Count > 0 Then
            ' Only the first row is read. The value must parse as an integer, otherwise
            ' Integer.Parse throws.
            count = Integer.Parse(dt.Rows(0).Item("SOSHINSU").ToString) + 1
        Else
            ' A count of 1 for a missing row matches the SOSHINSU of 1 that InsertSoshinKanri
            ' writes.
            count = 1
        End If
        Return count
    End Function
    ''' <summary>
    '''T6_SOSHINKANRIに送信済情報を追加する
    ''' </summary>
    ''' <param name="model">型MG018Mのインスタンス</param>
    ''' <remarks></remarks>
    Public Sub InsertSoshinKanri(ByVal model As MG018Model)
        'SQL文作成
        Dim sql As New System.Text.StringBuilder
        ' Creates the send-count row for a corporation and month. Inserting a second row for the
        ' same keys depends on the table's constraints.
        sql.Append(" INSERT INTO T6_SOSHINKANRI ")
        sql.Append(" ( ")
        sql.Append("  [NENGETSUDO] ") '処理年月
        sql.Append(" , [SOSHINSU] ") '送信数
        sql.Append(" , [TOROKUID]")       '登録用のID
        sql.Append(" , [TOROKUDATE]")     '登録用のデータタイム(Local)
        sql.Append(" , [TOROKUPCID]")     '登録用のPCID
        sql.Append(" , [TOROKUPGID]")     '登録用のPGID
        sql.Append(" , [UPDID]")       'TOROKUIDを入れる
        sql.Append(" , [UPDDATE]")     'TOROKUDATEを入れる
        sql.Append(" , [UPDPCID]")     '登録用のPCID
        sql.Append(" , [UPDPGID]")     '登録用のPGID
        sql.Append(" , [HOJINNO] ")  '法人番号
        sql.Append(" ) VALUES ( ")
        sql.Append(dba.GetParametersSqlItem("NENGETSUDO")) '処理年月
        sql.Append(", ").Append(dba.GetParametersSqlItem("SOSHINSU")) '送信数
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUID")) '登録者ID
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUDATE")) '登録日時
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUPCID")) 'PCID
        sql.Append(", ").Append(dba.GetParametersSqlItem("TOROKUPGID")) 'PGID
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDID"))  '更新者ID
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDDATE"))  '更新日時
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDPCID"))  'PCID
        sql.Append(", ").Append(dba.GetParametersSqlItem("UPDPGID"))  'PGID
        sql.Append(", ").Append(dba.GetParametersSqlItem("HOJINNO"))  '法人番号
        sql.Append(" ) ")

        'SQL発行準備
        dba.SqlCommandNew(sql.ToString)

        'パラメータ指定
        dba.SqlCommandParametersAdd("NENGETSUDO", OleDb.OleDbType.VarWChar, model.Nengetsu, -1)
        ' The first send is always stored as 1, whatever count the caller worked out.
        dba.SqlCommandParametersAdd("SOSHINSU", OleDb.OleDbType.Integer, 1, -1)
        dba.SqlCommandParametersAdd("TOROKUID", OleDb.OleDbType.VarWChar, AppStorage.tantocode, -1)
        ' The registration and update audit columns get the same user, PC and program IDs.
        ' dba.GetDate is called once for each timestamp.
        dba.SqlCommandParametersAdd("TOROKUDATE", OleDb.OleDbType.DBTimeStamp, dba.GetDate(), -1)
        dba.SqlCommandParametersAdd("TOROKUPCID", OleDb.OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd("TOROKUPGID", OleDb.OleDbType.VarWChar, AppStorage.pgid, -1)
        dba.SqlCommandParametersAdd("UPDID", OleDb.OleDbType.VarWChar, AppStorage.tantocode, -1)
        dba.SqlCommandParametersAdd("UPDDATE", OleDb.OleDbType.DBTimeStamp, dba.GetDate(), -1)
        dba.SqlCommandParametersAdd("UPDPCID", OleDb.OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd("UPDPGID", OleDb.OleDbType.VarWChar, AppStorage.pgid, -1)
        dba.SqlCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, model.HojinNo, -1)
        'SQL実行
        dba.SqlCommandExecuteNonQuery(True)
    End Sub
    ''' <summary>
    '''T6_SOSHINKANRIの送信数を更新する
    ''' </summary>
    ''' <param name="model">型MG018Mのインスタンス</param>
    ''' <remarks></remarks>
    Public Sub UpdateSoshinKanri(ByVal model As MG018Model, ByVal soshinSu As Integer)
        'SQL文作成
        Dim sql As New System.Text.StringBuilder
        ' Overwrites the stored count with the soshinSu passed in. The method does not add to the
        ' existing value, so the caller supplies the new total, for example from GetSoshinSu.
        sql.Append("UPDATE ")
        sql.Append("T6_SOSHINKANRI ")
        sql.Append("SET ")
        ' The SET list is built with GetParametersSql, and the WHERE clause reuses it for the key
        ' pairs.
        sql.Append(dba.GetParametersSql("SOSHINSU"))
        sql.Append(" , ").Append(dba.GetParametersSql("UPDID"))
        sql.Append(" , ").Append(dba.GetParametersSql("UPDDATE"))
        sql.Append(" , ").Append(dba.GetParametersSql("UPDPCID"))
        sql.Append(" , ").Append(dba.GetParametersSql("UPDPGID"))
        sql.Append("WHERE ")
        'キー項目
        sql.Append(dba.GetParametersSql("NENGETSUDO"))
        ' The two key parameters are added after the five SET parameters, following their order in
        ' the text.
        sql.Append("AND ")
        sql.Append(dba.GetParametersSql("HOJINNO"))


        'SQL発行
        dba.SqlCommandNew(sql.ToString)

        'パラメータ指定
        dba.SqlCommandParametersAdd("SOSHINSU", OleDb.OleDbType.Integer, soshinSu, -1)
        ' The audit values for this update come from AppStorage and dba.GetDate, the same sources
        ' UpdSendFlg uses.
        dba.SqlCommandParametersAdd("UPDID", OleDb.OleDbType.VarWChar, AppStorage.tantocode, -1)
        dba.SqlCommandParametersAdd("UPDDATE", OleDb.OleDbType.DBTimeStamp, dba.GetDate(), -1)
        dba.SqlCommandParametersAdd("UPDPCID", OleDb.OleDbType.VarWChar, AppStorage.pcid, -1)
        dba.SqlCommandParametersAdd("UPDPGID", OleDb.OleDbType.VarWChar, AppStorage.pgid, -1)
        '条件
        dba.SqlCommandParametersAdd("NENGETSUDO", OleDb.OleDbType.VarWChar, model.Nengetsu, -1)
        ' Only the row for this corporation and month is changed. If no such row exists, nothing
        ' is updated and no error is raised here.
        dba.SqlCommandParametersAdd("HOJINNO", OleDb.OleDbType.VarWChar, model.HojinNo, -1)

        'SQL実行
        dba.SqlCommandExecuteNonQuery(True)
    End Sub
    ''' <summary>
    '''M2_TANTOよりログインユーザの情報を取得する
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetLoginInfo() As DataTable
        'SQL生成
        Dim sql As New System.Text.StringBuilder

        ' Returns the contact fields of the signed-in staff member, looked up by
        ' AppStorage.tantocode. Deleted staff rows are not filtered out.
        sql.Append(" SELECT ")
        sql.Append(" [SHIMEI] AS [SHIMEI] ")
        sql.Append(" ,[BUSHO] AS [BUSHO] ")
        sql.Append(" ,[TEL] AS [TEL] ")
        sql.Append(" ,[FAXNO] AS [FAXNO] ")
        sql.Append(" ,[MAIL] AS [MAIL] ")
        sql.Append(" FROM ")
        sql.Append(" M2_TANTO ")
        sql.Append(" WHERE ")
        sql.Append(dba.GetParametersSql("TANTOCODE")) 'ログインユーザの職員コード

        ' Here the adapter is created with the finished text, because no parameters are added
        ' while the SQL is built.
        dba.SqlAdapterNew(sql.ToString())
        ' The staff code comes from the shared AppStorage value, not from a caller argument.
        dba.AdpCommandParametersAdd("TANTOCODE", OleDb.OleDbType.VarWChar, AppStorage.tantocode, -1)

        'データ取得
        Return dba.SqlAdapterFill(True).Tables(0)
    End Function
    ''' <summary>
    ''' 担当者が存在するか確認する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetTanto(ByVal tantoCode As String) As DataTable
        'SQL生成
        Dim sql As New StringBuilder
        ' This first adapter receives no parameters, because the adapter is created again below
        ' with the finished text.
        dba.SqlAdapterNew("")
        sql.Append(" SELECT ")
        sql.Append("  [TANTOCODE] AS [TANTOCODE] ")
        'FROM句
        sql.Append(" FROM ")
        sql.Append("  M2_TANTO ")
        'WHERE句
        sql.Append(" WHERE ")
        'キー項目
        sql.Append(dba.GetParametersSql("TANTOCODE"))
        sql.Append(" AND ")
        ' The not-deleted flag is written into the SQL as a literal. A deleted staff code
        ' therefore gives an empty table, just like a code that does not exist.
        sql.Append("  [DELFLG] = '").Append(Constants.KBN_07_NOT_DELETE).Append("' ")
        ' The parameter is added after this second creation, so it lands on the adapter that
        ' actually runs the query.
        dba.SqlAdapterNew(sql.ToString)
        'パラメータ指定
        dba.AdpCommandParametersAdd("TANTOCODE", OleDb.OleDbType.VarWChar, tantoCode, -1)

        'データ取得
        Return dba.SqlAdapterFill(True).Tables(0)
    End Function
End Class
