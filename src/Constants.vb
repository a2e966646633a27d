''' <summary>
''' Gathers the application's fixed values in one shared place: working folder names, CSV file names
''' together with the column count and header text for each CSV format, screen-mode keys, attachment
''' and flag codes, and the maximum field widths of each table. Because the class inherits
''' Common.Constants, callers reach both the inherited members and these through the single name
''' Constants. Most members are Const and are fixed at compile time. The KBN_ properties and
''' DIALOG_INITIAL_DIRECTORY_PATH are instead shared, writable state that exists once per process.
''' The KBN_ properties hold Nothing until some code assigns them, so they must be loaded before any
''' comparison relies on them.
''' </summary>
Public Class Constants
    Inherits Common.Constants

    ''----------------------------------------
    '' 共通定数
    ''----------------------------------------
    Public Const TMP_FOLDER As String = "TMP"
    ''' <summary>
    ''' Like TMP_FOLDER, this is a bare folder name with no separator or drive, so it only becomes a
    ''' real location once it is combined with a base path.
    ''' </summary>
    Public Const MOL_FOLDER As String = "mol"
    ''' <summary>
    ''' The KBN_ members are auto-implemented Shared properties rather than Const, so their values
    ''' are supplied at run time and can be changed by any code. Each one is Nothing until it is
    ''' set, and VB's = operator treats Nothing as equal to an empty string, so a comparison made
    ''' before loading can match a blank value without any error.
    ''' </summary>
    Public Shared Property KBN_01_SUPERVISOR As String
    Public Shared Property KBN_01_PERSON As String
    ''' <summary>
    ''' The KBN_02 group has three members, one of which (BOTH) sits beside MANUFACTURE and IMPORT,
    ''' so a check against only one of those two values does not cover every member of the group.
    ''' </summary>
    Public Shared Property KBN_02_MANUFACTURE As String
    Public Shared Property KBN_02_IMPORT As String
    Public Shared Property KBN_02_BOTH As String
    ''' <summary>
    ''' KBN_03 and KBN_08 declare the same three member names, REGISTED, TEMPORARILY and SUBMITTED.
    ''' They are still separate properties with separate values, so the group number must match the
    ''' field that is being compared.
    ''' </summary>
    Public Shared Property KBN_03_REGISTED As String
    Public Shared Property KBN_03_TEMPORARILY As String
    Public Shared Property KBN_03_SUBMITTED As String
    Public Shared Property KBN_04_YES As String
    Public Shared Property KBN_04_NO As String
    Public Shared Property KBN_05_UNSENT As String
    Public Shared Property KBN_05_SENT As String
    Public Shared Property KBN_05_MODIFICATION As String
    Public Shared Property KBN_06_NOT_ERROR As String
    Public Shared Property KBN_06_ERROR As String
    Public Shared Property KBN_07_NOT_DELETE As String
    Public Shared Property KBN_07_DELETE As String
    Public Shared Property KBN_08_REGISTED As String
    Public Shared Property KBN_08_TEMPORARILY As String
    Public Shared Property KBN_08_SUBMITTED As String
    ''' <summary>
    ''' KBN_09 is the largest group, with six members. Code that branches on this group has to
    ''' account for each of them.
    ''' </summary>
    Public Shared Property KBN_09_PROVISIONAL As String
    Public Shared Property KBN_09_REMAND As String
    Public Shared Property KBN_09_ACCEPT As String
    Public Shared Property KBN_09_CONFIRMED As String
    Public Shared Property KBN_09_UNCONFIRMED As String
    Public Shared Property KBN_09_WITHDRAWAL As String
    Public Shared Property KBN_10_NOT_SUBMITTED As String
    Public Shared Property KBN_10_SUBMITTED As String
    ''' <summary>
    ''' These are the last of the KBN_ properties. Like the others, they have no value of their own
    ''' until run time.
    ''' </summary>
    Public Shared Property KBN_11_SYORYO As String
    Public Shared Property KBN_11_TEISEISAN As String

    ''------------------------------------
    '' メッセージ
    '' -----------------------------------
    Public Const INIT_FILE_NAME As String = "initialData"
    ''' <summary>
    ''' Like INIT_FILE_NAME, this value is fixed at compile time, so changing it requires a rebuild
    ''' rather than a configuration edit.
    ''' </summary>
    Public Const INIT_LOGIN_ID As String = "init"
    Public Const INIT_LOGIN_PASS As String = "0000"
    ''' <summary>
    ''' The extension includes its leading dot, so it can be appended directly to a name:
    ''' INIT_FILE_NAME &amp; EXT_ZIP gives "initialData.zip".
    ''' </summary>
    Public Const EXT_ZIP As String = ".zip"
    ''' <summary>
    ''' This is user-facing message text and not a file or key, unlike its neighbours.
    ''' MSG_INIT_FILE_NAME below is likewise display text naming the initial-settings file in
    ''' messages.
    ''' </summary>
    Public Const NO_TANTO_INFO As String = "担当者情報が取得できません。（担当者コード）"
    Public Const MSG_INIT_FILE_NAME As String = "初期設定情報ファイル"

    ''----------------------------------------
    '' 用途番号の符号
    ''----------------------------------------
    Public Const YOTOCODE_PLUS As String = "+"
    Public Const YOTOCODE_MINUS As String = "-"
    ''' <summary>
    ''' Each stored value is one character long, which fits a one-character column.
    ''' </summary>
    Public Const YOTOCODE_PLUS_VALUE As String = "1"
    Public Const YOTOCODE_MINUS_VALUE As String = "0"

    ''----------------------------------------
    '' CSVファイル名
    ''----------------------------------------
    Public Const CSV_NAME_FM1 As String = "moushidesya.csv"
    Public Const CSV_NAME_FM2 As String = "tanto.csv"
    Public Const CSV_NAME_FM3 As String = "tantomoushide.csv"
    ''' <summary>
    ''' FM4 and FM5 share the identical name "Receipt.csv". Code cannot tell the two formats apart
    ''' by file name alone, and writing both into one folder would make the second write the same
    ''' file as the first.
    ''' </summary>
    Public Const CSV_NAME_FM4 As String = "Receipt.csv"
    Public Const CSV_NAME_FM5 As String = "Receipt.csv"
    Public Const CSV_NAME_FM6 As String = "統括責任者提出用データファイル.csv"
    ''' <summary>
    ''' The {0} is a composite-format placeholder meant for String.Format. For example,
    ''' String.Format(CSV_NAME_FM7, "01") yields "moushide_arc01.csv". Using the constant as a name
    ''' without formatting it leaves the literal braces in the file name.
    ''' </summary>
    Public Const CSV_NAME_FM7 As String = "moushide_arc{0}.csv"
    Public Const CSV_NAME_FM8 As String = "moushidedata.csv"
    Public Const CSV_NAME_FM9 As String = "moushide_sosei.csv"
    ''' <summary>
    ''' The _EGV variants share the {0} placeholder pattern with FM7, while the plain FM9 and FM10
    ''' names have no placeholder and are used as they stand.
    ''' </summary>
    Public Const CSV_NAME_FM9_EGV As String = "moushide_sosei_arc{0}.csv"
    Public Const CSV_NAME_FM10 As String = "moushide_yoto.csv"
    ''' <summary>
    ''' This formats the same way as FM7: for example, "7" gives "moushide_yoto_arc7.csv".
    ''' </summary>
    Public Const CSV_NAME_FM10_EGV As String = "moushide_yoto_arc{0}.csv"

    ''----------------------------------------
    '' CSV列数
    ''----------------------------------------
    Public Const CSV_COL_COUNT_FM1 As Integer = 12
    Public Const CSV_COL_COUNT_FM2 As Integer = 8
    Public Const CSV_COL_COUNT_FM3 As Integer = 3
    ''' <summary>
    ''' There is no count for FM4, FM5 or FM7. Only the formats with header constants below have
    ''' one.
    ''' </summary>
    Public Const CSV_COL_COUNT_FM6 As Integer = 39
    ''' <summary>
    ''' FM8 is the widest format. Its 68 headers run from HEADER_NAME_FM8_NENGETSU through
    ''' HEADER_NAME_FM8_YOTOADD_UKENO.
    ''' </summary>
    Public Const CSV_COL_COUNT_FM8 As Integer = 68
    Public Const CSV_COL_COUNT_FM9 As Integer = 9
    Public Const CSV_COL_COUNT_FM10 As Integer = 7

    ''----------------------------------------
    '' CSVヘッダ名
    ''----------------------------------------
    Public Const HEADER_NAME_FM1_KAICODE As String = "会社コード"
    Public Const HEADER_NAME_FM1_HOJINNAME As String = "法人名"
    Public Const HEADER_NAME_FM1_DAISHIMEI As String = "代表者氏名"
    Public Const HEADER_NAME_FM1_YAKUSYOKU As String = "役職"
    Public Const HEADER_NAME_FM1_ADDRESS As String = "住所"
    Public Const HEADER_NAME_FM1_HEN_YUBINNO As String = "返送先郵便番号"
    Public Const HEADER_NAME_FM1_HEN_ADDRESS As String = "返送先住所"
    Public Const HEADER_NAME_FM1_HEN_BUKKEN As String = "返送先建物（物件名）"
    Public Const HEADER_NAME_FM1_HEN_HOJINNAME As String = "返送先企業名"
    Public Const HEADER_NAME_FM1_HEN_BUSHO As String = "返送先部署"
    Public Const HEADER_NAME_FM1_HEN_TANTO As String = "返送先担当者"
    Public Const HEADER_NAME_FM1_HOJINNO As String = "法人番号"
    ''' <summary>
    ''' The FM2 fax header is "ファックス", while FM6 and FM8 use "ＦＡＸ番号". The same item therefore has
    ''' different header text in different formats, so each format must use its own constant.
    ''' </summary>
    Public Const HEADER_NAME_FM2_TANTOCODE As String = "担当者コード"
    Public Const HEADER_NAME_FM2_PASSWORD As String = "パスワード"
    Public Const HEADER_NAME_FM2_BUSHO As String = "部署"
    Public Const HEADER_NAME_FM2_SHIMEI As String = "氏名"
    Public Const HEADER_NAME_FM2_TEL As String = "電話番号"
    Public Const HEADER_NAME_FM2_FAX As String = "ファックス"
    Public Const HEADER_NAME_FM2_MAIL As String = "メールアドレス"
    Public Const HEADER_NAME_FM2_KENGEN As String = "権限"
    Public Const HEADER_NAME_FM3_KAICODE As String = "会社コード"
    Public Const HEADER_NAME_FM3_TANTOCODE As String = "担当者コード"
    Public Const HEADER_NAME_FM3_HOJINNO As String = "法人番号"
    ''' <summary>
    ''' The FM6 headers, 39 in total, follow here, beginning with the processing year-month. Their
    ''' order in the source is not enforced by anything shown, so a consumer that needs column order
    ''' must define it separately.
    ''' </summary>
    Public Const HEADER_NAME_FM6_NENGETSU As String = "処理年月"
    Public Const HEADER_NAME_FM6_MOSBANGOU As String = "申出番号"
    Public Const HEADER_NAME_FM6_KAICODE As String = "会社コード"
    Public Const HEADER_NAME_FM6_SYANAINO As String = "社内番号"
    Public Const HEADER_NAME_FM6_SHANAINAME As String = "社内登録名称"
    Public Const HEADER_NAME_FM6_MOHOUHOU As String = "申出方法"
    Public Const HEADER_NAME_FM6_VERSION As String = "バージョン"
    Public Const HEADER_NAME_FM6_JIGNAME As String = "事業場の名称"
    Public Const HEADER_NAME_FM6_JIGADDRESS As String = "所在地"
    Public Const HEADER_NAME_FM6_BUTSUNAME As String = "新規化学物質の名称"
    Public Const HEADER_NAME_FM6_SEIJYO As String = "物理化学的性状"
    Public Const HEADER_NAME_FM6_NENDO As String = "年度"
    Public Const HEADER_NAME_FM6_MOSRYO As String = "申出数量"
    Public Const HEADER_NAME_FM6_LOCNAME As String = "国名または地域名"
    Public Const HEADER_NAME_FM6_ZEN_KAJISSEKI As String = "過去の確認実績"
    Public Const HEADER_NAME_FM6_ZEN_KAKUNIN As String = "前年度の確認数量"
    Public Const HEADER_NAME_FM6_ZEN_JISSEKI As String = "前年度の実績数量"
    Public Const HEADER_NAME_FM6_ZEN_MOHOUHOU As String = "前年度の申出方法"
    Public Const HEADER_NAME_FM6_ZEN_UKENO As String = "前年度受付番号"
    Public Const HEADER_NAME_FM6_SANKO As String = "参考事項"
    Public Const HEADER_NAME_FM6_TANTOCODE As String = "担当者コード"
    Public Const HEADER_NAME_FM6_BUSHO As String = "部署"
    Public Const HEADER_NAME_FM6_SHIMEI As String = "氏名"
    Public Const HEADER_NAME_FM6_TEL As String = "電話番号"
    Public Const HEADER_NAME_FM6_FAXNO As String = "ＦＡＸ番号"
    Public Const HEADER_NAME_FM6_MAIL As String = "メールアドレス"
    ''' <summary>
    ''' FM6 uses "裏ガキ" for this column, while FM8 uses "裏ガキファイル名". The texts differ, so the
    ''' constants cannot be swapped between the two formats.
    ''' </summary>
    Public Const HEADER_NAME_FM6_URAGAKI As String = "裏ガキ"
    Public Const HEADER_NAME_FM6_HOJINNO As String = "法人番号"
    ''' <summary>
    ''' FM6 ends these two headers with "数量", while the matching FM8 headers end with "量". Even such
    ''' near-duplicates are different strings for header matching.
    ''' </summary>
    Public Const HEADER_NAME_FM6_ZEN_KANKYO_KAKUNIN As String = "前年度の確認環境排出数量"
    Public Const HEADER_NAME_FM6_ZEN_KANKYO_JISSEKI As String = "前年度の実績環境排出数量"
    Public Const HEADER_NAME_FM6_MOLFILE As String = "molファイル"
    Public Const HEADER_NAME_FM6_MOSHIDEKIND As String = "申出種別"
    Public Const HEADER_NAME_FM6_POLYMER As String = "高分子化合物の記載"
    Public Const HEADER_NAME_FM6_PRINCIPAL As String = "主成分を記載"
    Public Const HEADER_NAME_FM6_MATERIAL As String = "原料の記載"
    Public Const HEADER_NAME_FM6_PROCESSNO As String = "処理番号"
    Public Const HEADER_NAME_FM6_SUBFILE As String = "構造の参考となるファイル"
    Public Const HEADER_NAME_FM6_YOTOPROOF As String = "用途証明書"
    Public Const HEADER_NAME_FM6_YOTOADD_UKENO As String = "用途追加受付番号"
    ''' <summary>
    ''' The FM8 headers begin here and include every column in the FM6 list plus the code, flag and
    ''' confirmed-quantity columns, for 68 in total.
    ''' </summary>
    Public Const HEADER_NAME_FM8_NENGETSU As String = "処理年月"
    Public Const HEADER_NAME_FM8_MOSHIDENO As String = "申出番号"
    Public Const HEADER_NAME_FM8_TANTOCODE As String = "担当者コード"
    Public Const HEADER_NAME_FM8_SYANAINO As String = "社内番号"
    Public Const HEADER_NAME_FM8_KAICODE As String = "会社コード"
    Public Const HEADER_NAME_FM8_MOHOUHOU As String = "申出方法"
    Public Const HEADER_NAME_FM8_BUSHO As String = "部署"
    Public Const HEADER_NAME_FM8_SHIMEI As String = "氏名"
    Public Const HEADER_NAME_FM8_MAIL As String = "メールアドレス"
    Public Const HEADER_NAME_FM8_TEL As String = "電話番号"
    Public Const HEADER_NAME_FM8_FAXNO As String = "ＦＡＸ番号"
    Public Const HEADER_NAME_FM8_SHANAINAME As String = "社内登録名称"
    Public Const HEADER_NAME_FM8_JIGNAME As String = "事業場の名称"
    Public Const HEADER_NAME_FM8_JIGADDRESS As String = "所在地"
    Public Const HEADER_NAME_FM8_BUTSUNAME As String = "新規化学物質の名称"
    Public Const HEADER_NAME_FM8_KOUZOSHIKI As String = "構造式ファイル名"
    Public Const HEADER_NAME_FM8_SEIJYO As String = "物理化学的性状"
    Public Const HEADER_NAME_FM8_SOSEI As String = "成分組成"
    Public Const HEADER_NAME_FM8_MOSRYO As String = "申出数量"
    Public Const HEADER_NAME_FM8_NENDO As String = "年度"
    Public Const HEADER_NAME_FM8_YOTO As String = "用途"
    Public Const HEADER_NAME_FM8_LOCNAME As String = "国名または地域名"
    ''' <summary>
    ''' KOZOCODE1 through KOZOCODE19 pair up by number with T1_KOZOCODE1_LENGTH through
    ''' T1_KOZOCODE19_LENGTH below, which give each column's width.
    ''' </summary>
    Public Const HEADER_NAME_FM8_KOZOCODE1 As String = "構造分類"
    Public Const HEADER_NAME_FM8_KOZOCODE2 As String = "分子式Ｃ"
    Public Const HEADER_NAME_FM8_KOZOCODE3 As String = "鎖状第三・四Ｃ"
    Public Const HEADER_NAME_FM8_KOZOCODE4 As String = "分子式Ｈ"
    Public Const HEADER_NAME_FM8_KOZOCODE5 As String = "分子式Ｏ"
    Public Const HEADER_NAME_FM8_KOZOCODE6 As String = "分子式Ｎ"
    Public Const HEADER_NAME_FM8_KOZOCODE7 As String = "分子式Ｓ"
    Public Const HEADER_NAME_FM8_KOZOCODE8 As String = "分子式Ｆ"
    Public Const HEADER_NAME_FM8_KOZOCODE9 As String = "分子式Ｃｌ"
    Public Const HEADER_NAME_FM8_KOZOCODE10 As String = "その他元素１原子番号"
    Public Const HEADER_NAME_FM8_KOZOCODE11 As String = "その他元素１数"
    Public Const HEADER_NAME_FM8_KOZOCODE12 As String = "その他元素２原子番号"
    Public Const HEADER_NAME_FM8_KOZOCODE13 As String = "その他元素２数"
    Public Const HEADER_NAME_FM8_KOZOCODE14 As String = "メチレン鎖数"
    Public Const HEADER_NAME_FM8_KOZOCODE15 As String = "環"
    Public Const HEADER_NAME_FM8_KOZOCODE16 As String = "環の最多Ｃ開始鎖"
    Public Const HEADER_NAME_FM8_KOZOCODE17 As String = "Ｃ直結ＯＨ含ＣＯＯＨ"
    Public Const HEADER_NAME_FM8_KOZOCODE18 As String = "その他の原子団"
    Public Const HEADER_NAME_FM8_KOZOCODE19 As String = "異性体"
    ''' <summary>
    ''' YOTOCODE1 and YOTOCODE2 correspond to T1_YOTOCODE1_LENGTH (1) and T1_YOTOCODE2_LENGTH (2).
    ''' </summary>
    Public Const HEADER_NAME_FM8_YOTOCODE1 As String = "中間物の有無"
    Public Const HEADER_NAME_FM8_YOTOCODE2 As String = "用途番号"
    Public Const HEADER_NAME_FM8_SANKO As String = "参考事項"
    Public Const HEADER_NAME_FM8_ZEN_MOHOUHOU As String = "前年度の申出方法"
    Public Const HEADER_NAME_FM8_ZEN_UKENO As String = "前年度受付番号"
    Public Const HEADER_NAME_FM8_ZEN_KAKUNIN As String = "前年度の確認数量"
    Public Const HEADER_NAME_FM8_ZEN_JISSEKI As String = "前年度の実績数量"
    Public Const HEADER_NAME_FM8_ZEN_KAJISSEKI As String = "過去の確認実績"
    Public Const HEADER_NAME_FM8_KASRYO As String = "確認数量"
    ''' <summary>
    ''' These four flag columns each have a width of 1 in the T1_ lengths, so each holds a single
    ''' character.
    ''' </summary>
    Public Const HEADER_NAME_FM8_JOTAIFLG As String = "状態フラグ"
    Public Const HEADER_NAME_FM8_SOSHINFLG As String = "送信フラグ"
    Public Const HEADER_NAME_FM8_ERRFLG As String = "エラーフラグ"
    Public Const HEADER_NAME_FM8_URAGAKI As String = "裏ガキファイル名"
    Public Const HEADER_NAME_FM8_DELFLG As String = "削除フラグ"
    Public Const HEADER_NAME_FM8_HOJINNO As String = "法人番号"
    Public Const HEADER_NAME_FM8_ZEN_KANKYO_KAKUNIN As String = "前年度の確認環境排出量"
    Public Const HEADER_NAME_FM8_ZEN_KANKYO_JISSEKI As String = "前年度の実績環境排出量"
    Public Const HEADER_NAME_FM8_MOLFILE As String = "molファイル"
    Public Const HEADER_NAME_FM8_MOSHIDEKIND As String = "申出種別"
    Public Const HEADER_NAME_FM8_POLYMER As String = "高分子化合物の記載"
    Public Const HEADER_NAME_FM8_PRINCIPAL As String = "主成分を記載"
    Public Const HEADER_NAME_FM8_MATERIAL As String = "原料の記載"
    Public Const HEADER_NAME_FM8_PROCESSNO As String = "処理番号"
    Public Const HEADER_NAME_FM8_VERSION As String = "バージョン"
    Public Const HEADER_NAME_FM8_SUBFILE As String = "構造の参考となるファイル"
    Public Const HEADER_NAME_FM8_YOTOPROOF As String = "用途証明書"
    Public Const HEADER_NAME_FM8_YOTOADD_UKENO As String = "用途追加受付番号"
    ''' <summary>
    ''' The FM9 headers (9) come next, followed by the FM10 headers (7). Both formats begin with the
    ''' same four key columns: year-month, number, corporate number and kind.
    ''' </summary>
    Public Const HEADER_NAME_FM9_NENGETSU As String = "処理年月"
    Public Const HEADER_NAME_FM9_MOSHIDENO As String = "申出番号"
    Public Const HEADER_NAME_FM9_HOJINNO As String = "法人番号"
    Public Const HEADER_NAME_FM9_MOSHIDEKIND As String = "申出種別"
    Public Const HEADER_NAME_FM9_RNBN As String = "連番"
    Public Const HEADER_NAME_FM9_KASHINNO As String = "官法公示整理番号"
    Public Const HEADER_NAME_FM9_KASHINNAME As String = "官法公示名称"
    Public Const HEADER_NAME_FM9_MINCONTENT As String = "最小含有率"
    Public Const HEADER_NAME_FM9_MAXCONTENT As String = "最大含有率"
    Public Const HEADER_NAME_FM10_NENGETSU As String = "処理年月"
    Public Const HEADER_NAME_FM10_MOSHIDENO As String = "申出番号"
    Public Const HEADER_NAME_FM10_HOJINNO As String = "法人番号"
    Public Const HEADER_NAME_FM10_MOSHIDEKIND As String = "申出種別"
    Public Const HEADER_NAME_FM10_RNBN As String = "連番"
    ''' <summary>
    ''' This column's values are OLDFLG_NOW and OLDFLG_PAST, defined below; T8_OLDFLG_LENGTH keeps
    ''' it to one character.
    ''' </summary>
    Public Const HEADER_NAME_FM10_OLDFLG As String = "過去フラグ"
    Public Const HEADER_NAME_FM10_YOTOCODE As String = "用途番号"

    ''----------------------------------------
    '' コントロール制御に使用する定数
    ''----------------------------------------
    Public Const ALL_SELECT_BTN_TEXT As String = "全選択"
    Public Const ALL_SELECT_CANCEL_BTN_TEXT As String = "全選択解除"
    ''' <summary>
    ''' Screen-mode keys are plain strings, so any comparison must use exactly the same case. "NEW"
    ''' and "new" are not equal under the default binary comparison.
    ''' </summary>
    Public Const DISP_MODE_TOUROKU As String = "TOUROKU"
    Public Const DISP_MODE_MODIFY As String = "MODIFY"
    Public Const DISP_MODE_DELETE As String = "DELETE"
    Public Const DISP_MODE_NEW As String = "NEW"
    Public Const DISP_MODE_DIVERT As String = "DIVERT"
    Public Const DISP_MODE_CONTINUE As String = "CONTINUE"

    ''----------------------------------------
    '' ダイアログ表示開始個所用定数
    ''----------------------------------------
    Public Const DIALOG_ROOT_FOLDER As System.Environment.SpecialFolder = _
        System.Environment.SpecialFolder.MyComputer
    ''' <summary>
    ''' This is a Shared field rather than a Const because GetFolderPath is a run-time call. It is
    ''' evaluated once when the class is first used and is not ReadOnly, so any code can reassign it
    ''' for the rest of the process.
    ''' </summary>
    Public Shared DIALOG_INITIAL_DIRECTORY_PATH As String = _
        System.Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop)

    ''----------------------------------------
    '' 添付ファイルのファイル名判別用定数
    ''----------------------------------------
    Public Const FILE_INITIAL_KOUZOFILE As String = "k"
    Public Const FILE_INITIAL_URAGAKI As String = "u"
    Public Const FILE_INITIAL_MOL As String = "m"
    Public Const FILE_INITIAL_SUB As String = "s"
    ''' <summary>
    ''' "y" pairs with the FILE_YOTO kind below, and "s" pairs with FILE_SUB.
    ''' </summary>
    Public Const FILE_INITIAL_YOTO As String = "y"

    ''----------------------------------------
    '' 過去フラグ
    ''----------------------------------------
    Public Const OLDFLG_NOW As String = "0"
    Public Const OLDFLG_PAST As String = "1"

    ''----------------------------------------
    '' 添付ファイル種別判定
    ''----------------------------------------
    Public Const FILE_SUB As String = "0"
    Public Const FILE_YOTO As String = "1"
    ''----------------------------------------
    '' 裏書設定フラグ判定
    ''----------------------------------------
    Public Const FILE_URAGAKI As String = "2"

    ''----------------------------------------
    '' PDFBox設定
    ''----------------------------------------
    Public Const PDFBOX_FILE_PATH As String = ".\pdfBox.cmd"

    ''----------------------------------------
    '' 桁数
    ''----------------------------------------

    ''桁数_会社マスタ
    Public Const M1_KAICODE_LENGTH As Integer = 5 ''会社コード
    Public Const M1_HOJINNAME_LENGTH As Integer = 150 ''法人名
    Public Const M1_DAISHIMEI_LENGTH As Integer = 50 ''代表者氏名
    Public Const M1_YAKUSYOKU_LENGTH As Integer = 20 ''役職
    Public Const M1_ADDRESS_LENGTH As Integer = 100 ''住所
    Public Const M1_HEN_YUBINNO_LENGTH As Integer = 8 ''返送先郵便番号
    Public Const M1_HEN_ADDRESS_LENGTH As Integer = 100 ''返送先住所
    Public Const M1_HEN_BUKKEN_LENGTH As Integer = 50 ''返送先建物（物件名）
    Public Const M1_HEN_HOJINNAME_LENGTH As Integer = 150 ''返送先法人名
    Public Const M1_HEN_BUSHO_LENGTH As Integer = 100 ''返送先部署
    Public Const M1_HEN_TANTO_LENGTH As Integer = 50 ''返送先担当者
    Public Const M1_HOJINNO_LENGTH As Integer = 13 ''法人番号

    ''桁数_担当者マスタ
    Public Const M2_TANTOCODE_LENGTH As Integer = 4 ''担当者コード
    ''' <summary>
    ''' This is the widest field in this master. Its width is simply fixed at 64 characters.
    ''' </summary>
    Public Const M2_PASSWORD_LENGTH As Integer = 64 ''パスワード
    Public Const M2_BUSHO_LENGTH As Integer = 100 ''部署
    Public Const M2_SHIMEI_LENGTH As Integer = 50 ''氏名
    Public Const M2_TEL_LENGTH As Integer = 21 ''電話番号
    Public Const M2_FAXNO_LENGTH As Integer = 15 ''ＦＡＸ
    Public Const M2_MAIL_LENGTH As Integer = 80 ''メールアドレス
    Public Const M2_KENGEN_LENGTH As Integer = 1 ''権限

    ''桁数_担当者会社紐付けマスタ
    Public Const M3_TANTOCODE_LENGTH As Integer = 4 ''担当者コード
    Public Const M3_KAICODE_LENGTH As Integer = 5 ''会社コード
    Public Const M3_HOJINNO_LENGTH As Integer = 13 ''法人番号

    ''桁数_統括責任者提出用データファイル
    '' ※提出物作成に使用するテーブルなので桁数必要なし

    ''桁数_申出内容テーブル
    Public Const T1_NENGETSU_LENGTH As Integer = 6 ''処理年月
    Public Const T1_MOSHIDENO_LENGTH As Integer = 8 ''申出番号
    Public Const T1_TANTOCODE_LENGTH As Integer = 4 ''担当者コード
    Public Const T1_SYANAINO_LENGTH As Integer = 8 ''社内番号
    Public Const T1_KAICODE_LENGTH As Integer = 5 ''会社コード
    Public Const T1_MOHOUHOU_LENGTH As Integer = 1 ''申出方法
    Public Const T1_BUSHO_LENGTH As Integer = 100 ''部署
    Public Const T1_SHIMEI_LENGTH As Integer = 50 ''氏名
    Public Const T1_MAIL_LENGTH As Integer = 80 ''メールアドレス
    Public Const T1_TEL_LENGTH As Integer = 21 ''電話番号
    Public Const T1_FAXNO_LENGTH As Integer = 15 ''ＦＡＸ
    Public Const T1_SHANAINAME_LENGTH As Integer = 60 ''社内登録名称
    Public Const T1_JIGNAME_LENGTH As Integer = 25 ''事業場の名称
    Public Const T1_JIGADDRESS_LENGTH As Integer = 50 ''所在地
    ''' <summary>
    ''' The old width of 1500 is kept alongside the current width of 1333. Nothing in this class
    ''' ties the two together.
    ''' </summary>
    Public Const T1_OLD_BUTSUNAME_LENGTH As Integer = 1500 ''新規化学物質の名称(未使用だが定義のみ残す)
    Public Const T1_BUTSUNAME_LENGTH As Integer = 1333 ''新規化学物質の名称
    Public Const T1_SEIJYO_LENGTH As Integer = 200 ''物理化学的性状
    Public Const T1_SOSEI_LENGTH As Integer = 1500 ''成分組成
    ''' <summary>
    ''' Quantities are split into an integer width and a decimal width: 5 and 3 allow values such as
    ''' 12345.678. The _INT/_DEC pairs below for confirmed, actual and emission quantities use the
    ''' same 5/3 split.
    ''' </summary>
    Public Const T1_MOSRYO_INT_LENGTH As Integer = 5 ''整数部分
    Public Const T1_MOSRYO_DEC_LENGTH As Integer = 3 ''小数部分
    Public Const T1_MOSRYO_MIN_VALUE As Double = 0 ''最小値
    ''' <summary>
    ''' Both maximums fit the 5-digit integer width: 1000 has 4 digits and 10000 has 5. Raising
    ''' MAX_VALUE_TEI to 100000 would need 6 digits and would no longer fit T1_MOSRYO_INT_LENGTH.
    ''' </summary>
    Public Const T1_MOSRYO_MAX_VALUE As Double = 1000 ''最大値
    Public Const T1_MOSRYO_MAX_VALUE_TEI As Double = 10000 ''総量とする為の最大値
    Public Const T1_NENDO_LENGTH As Integer = 4 ''年度
    ''' <summary>
    ''' The comment marks this as the width used in the table. The 50 here is a storage limit only.
    ''' </summary>
    Public Const T1_YOTO_LENGTH As Integer = 50 ''用途(テーブル上の桁数)
    Public Const T1_LOCNAME_LENGTH As Integer = 50 ''国名または地域名
    ''' <summary>
    ''' Most structure-code widths are 1, and codes 2, 4, 5, 10 and 12 are 2. These match the
    ''' KOZOCODE headers of the same number.
    ''' </summary>
    Public Const T1_KOZOCODE1_LENGTH As Integer = 1 ''構造分類
    Public Const T1_KOZOCODE2_LENGTH As Integer = 2 ''分子式Ｃ
    Public Const T1_KOZOCODE3_LENGTH As Integer = 1 ''鎖状第三・四Ｃ
    Public Const T1_KOZOCODE4_LENGTH As Integer = 2 ''分子式Ｈ
    Public Const T1_KOZOCODE5_LENGTH As Integer = 2 ''分子式Ｏ
    Public Const T1_KOZOCODE6_LENGTH As Integer = 1 ''分子式Ｎ
    Public Const T1_KOZOCODE7_LENGTH As Integer = 1 ''分子式Ｓ
    Public Const T1_KOZOCODE8_LENGTH As Integer = 1 ''分子式Ｆ
    Public Const T1_KOZOCODE9_LENGTH As Integer = 1 ''分子式Ｃｌ
    Public Const T1_KOZOCODE10_LENGTH As Integer = 2 ''その他元素1 原子番号
    Public Const T1_KOZOCODE11_LENGTH As Integer = 1 ''その他元素1 数
    Public Const T1_KOZOCODE12_LENGTH As Integer = 2 ''その他元素2 原子番号
    Public Const T1_KOZOCODE13_LENGTH As Integer = 1 ''その他元素2 数
    Public Const T1_KOZOCODE14_LENGTH As Integer = 1 ''メチレン鎖数
    Public Const T1_KOZOCODE15_LENGTH As Integer = 1 ''環
    Public Const T1_KOZOCODE16_LENGTH As Integer = 1 ''環の最多C開始鎖
    Public Const T1_KOZOCODE17_LENGTH As Integer = 1 ''C直結OH含COOH
    Public Const T1_KOZOCODE18_LENGTH As Integer = 1 ''その他の原子団
    Public Const T1_KOZOCODE19_LENGTH As Integer = 1 ''異性体
    Public Const T1_YOTOCODE1_LENGTH As Integer = 1 ''中間物の有無
    ''' <summary>
    ''' The use number is 2 wide here, while T8_YOTOCODE_LENGTH below is 3 wide. Values copied from
    ''' T8 into this field must fit the narrower width.
    ''' </summary>
    Public Const T1_YOTOCODE2_LENGTH As Integer = 2 ''用途番号
    Public Const T1_SANKO_LENGTH As Integer = 200 ''参考事項
    Public Const T1_ZEN_MOHOUHOU_LENGTH As Integer = 1 ''前年度の申出方法
    ''' <summary>
    ''' The receipt-number widths are all 19: ZEN_UKENO, UKENO, YOTOADD_UKENO and T3_UKENO.
    ''' </summary>
    Public Const T1_ZEN_UKENO_LENGTH As Integer = 19 ''前年度の受付番号
    Public Const T1_ZEN_KAKUNIN_INT_LENGTH As Integer = 5 ''前年度の確認数量(整数部分)
    Public Const T1_ZEN_KAKUNIN_DEC_LENGTH As Integer = 3 ''前年度の確認数量(小数部分)
    Public Const T1_ZEN_JISSEKI_INT_LENGTH As Integer = 5 ''前年度の実績数量(整数部分)
    Public Const T1_ZEN_JISSEKI_DEC_LENGTH As Integer = 3 ''前年度の実績数量(小数部分)
    Public Const T1_ZEN_KAJISSEKI_LENGTH As Integer = 1 ''過去の確認実績
    Public Const T1_KASRYO_INT_LENGTH As Integer = 5 ''確認数量(整数部分)
    Public Const T1_KASRYO_DEC_LENGTH As Integer = 3 ''確認数量(小数部分)
    Public Const T1_JOTAIFLG_LENGTH As Integer = 1 ''状態フラグ
    Public Const T1_SOSHINFLG_LENGTH As Integer = 1 ''送信フラグ
    Public Const T1_ERRFLG_LENGTH As Integer = 1 ''エラーフラグ
    Public Const T1_DELFLG_LENGTH As Integer = 1 ''削除フラグ
    ''' <summary>
    ''' The two file-name columns are 50 wide each.
    ''' </summary>
    Public Const T1_KOZOFILE_NAME_LENGTH As Integer = 50 ''構造式ファイル名
    Public Const T1_URAGAKIFILE_NAME_LENGTH As Integer = 50 ''裏ガキファイル名
    Public Const T1_HOJINNO_LENGTH As Integer = 13 ''法人番号
    Public Const T1_UKENO_LENGTH As Integer = 19 ''受付番号
    Public Const T1_ZEN_KANKYO_KAKUNIN_INT_LENGTH As Integer = 5 ''前年度の確認環境排出数量(整数部分)
    Public Const T1_ZEN_KANKYO_KAKUNIN_DEC_LENGTH As Integer = 3 ''前年度の確認環境排出数量(小数部分)
    Public Const T1_ZEN_KANKYO_JISSEKI_INT_LENGTH As Integer = 5 ''前年度の実績環境排出数量(整数部分)
    Public Const T1_ZEN_KANKYO_JISSEKI_DEC_LENGTH As Integer = 3 ''前年度の実績環境排出数量(小数部分)
    Public Const T1_MOSHIDEKIND_LENGTH As Integer = 1 ''申出種別
    Public Const T1_POLYMER_LENGTH As Integer = 1 ''高分子化合物記載
    Public Const T1_PRINCIPAL_LENGTH As Integer = 1 ''主成分記載
    Public Const T1_MATERIAL_LENGTH As Integer = 1 ''原料の記載
    ''' <summary>
    ''' The processing-number and version widths are both 7.
    ''' </summary>
    Public Const T1_PROCESSNO_LENGTH As Integer = 7 ''処理番号
    Public Const T1_VERSION_LENGTH As Integer = 7 ''バージョン
    Public Const T1_KANKYO_KAKUNIN_INT_LENGTH As Integer = 5 ''確認環境排出数量(整数部分)
    Public Const T1_KANKYO_KAKUNIN_DEC_LENGTH As Integer = 3 ''確認環境排出数量(小数部分)
    Public Const T1_YOTOADD_UKENO_LENGTH As Integer = 19 ''用途追加受付番号

    ''桁数_受信通知
    Public Const T2_KAICODE_LENGTH As Integer = 5 ''会社コード
    Public Const T2_NENGETSUDO_LENGTH As Integer = 6 ''処理年月度
    Public Const T2_SOSHINSU_LENGTH As Integer = 3 ''送信数
    Public Const T2_MOSHIDESU_LENGTH As Integer = 4 ''申出件数
    Public Const T2_JYUSINTIME_LENGTH As Integer = 17 ''受信時刻
    Public Const T2_HOJINNO_LENGTH As Integer = 13 ''法人番号

    ''桁数_申出結果通知
    Public Const T3_MOSHIDENO_LENGTH As Integer = 8 ''申出番号
    Public Const T3_KAICODE_LENGTH As Integer = 5 ''会社コード
    Public Const T3_NENGETSUDO_LENGTH As Integer = 6 ''処理年月度
    Public Const T3_SOSHINSU_LENGTH As Integer = 3 ''送信数
    Public Const T3_SYORIKEKKA_LENGTH As Integer = 1 ''処理結果
    Public Const T3_UKENO_LENGTH As Integer = 19 ''受付番号
    Public Const T3_SEKOU_LENGTH As Integer = 300 ''エラー内容
    Public Const T3_MOSHIDEKIND_LENGTH As Integer = 1 ''申出種別
    Public Const T3_HOJINNO_LENGTH As Integer = 13 ''法人番号

    ''桁数_操作履歴テーブル
    Public Const T4_TANTOCODE_LENGTH As Integer = 4 ''担当者コード
    Public Const T4_LOGONTIME_LENGTH As Integer = 17 ''ログオン時刻
    Public Const T4_KAICODE_LENGTH As Integer = 5 ''会社コード
    Public Const T4_NEN_LENGTH As Integer = 4 ''年
    Public Const T4_TSUKI_LENGTH As Integer = 2 ''月

    ''桁数_汎用区分マスタ
    Public Const T5_KBNID_LENGTH As Integer = 2 ''区分
    Public Const T5_KBNNAME_LENGTH As Integer = 20 ''区分名称
    Public Const T5_CODE_LENGTH As Integer = 8 ''コード
    Public Const T5_HANYOUNAME_LENGTH As Integer = 200 ''汎用名称

    ''桁数_申出情報記録用統括データ
    Public Const T7_NENGETSU_LENGTH As Integer = 6 ''処理年月
    Public Const T7_MOSHIDENO_LENGTH As Integer = 8 ''申出番号
    Public Const T7_HOJINNO_LENGTH As Integer = 13 ''法人番号
    Public Const T7_MOSHIDEKIND_LENGTH As Integer = 1 ''申出種別
    Public Const T7_RNBN_LENGTH As Integer = 2 ''連番
    Public Const T7_KASHINNO_LENGTH As Integer = 8 ''官報公示整理番号
    ''' <summary>
    ''' Unlike its neighbours, this trailing comment uses a single apostrophe. Either form is a
    ''' comment in VB, so the value is unaffected.
    ''' </summary>
    Public Const T7_KASHINNAME_LENGTH As Integer = 1333 '官報公示名称
    Public Const T7_MINCONTENT_INT_LENGTH As Integer = 3 ''最小含有率
    Public Const T7_MINCONTENT_DEC_LENGTH As Integer = 2 ''最小含有率
    Public Const T7_MAXCONTENT_INT_LENGTH As Integer = 3 ''最大含有率
    Public Const T7_MAXCONTENT_DEC_LENGTH As Integer = 2 ''最大含有率

    ''桁数_申出用途情報記録用データ
    Public Const T8_NENGETSU_LENGTH As Integer = 6 ''処理年月
    Public Const T8_MOSHIDENO_LENGTH As Integer = 8 ''申出番号
    Public Const T8_HOJINNO_LENGTH As Integer = 13 ''法人番号
    Public Const T8_MOSHIDEKIND_LENGTH As Integer = 1 ''申出 種別
    Public Const T8_RNBN_LENGTH As Integer = 1 ''連番
    ''' <summary>
    ''' This width of 3 is one wider than T1_YOTOCODE2_LENGTH.
    ''' </summary>
    Public Const T8_YOTOCODE_LENGTH As Integer = 3 ''用途番号
    Public Const T8_OLDFLG_LENGTH As Integer = 1 ''過去フラグ

    ''桁数_共通部
    Public Const T_COMMON_DELFLG_LENGTH As Integer = 1 ''削除フラグ
    Public Const T_COMMON_CREATEUSER_LENGTH As Integer = 10 ''登録ユーザー
    Public Const T_COMMON_CREATETERMID_LENGTH As Integer = 20 ''登録端末名
    Public Const T_COMMON_CREATEPROGID_LENGTH As Integer = 20 ''登録プログラムＩＤ
    Public Const T_COMMON_UPDUSER_LENGTH As Integer = 10 ''更新ユーザー
    Public Const T_COMMON_UPDTERMID_LENGTH As Integer = 20 ''更新端末名
    Public Const T_COMMON_UPDPROGID_LENGTH As Integer = 20 ''更新プログラムＩＤ

    ''文字定数
    Public Const DESCRIBED_EXIST As String = "1" ''ある
    ''' <summary>
    ''' The "not described" value is "2" and not "0", so a test for an empty or zero value will not
    ''' detect it.
    ''' </summary>
    Public Const DESCRIBED_NOTHING As String = "2" ''無し

End Class
