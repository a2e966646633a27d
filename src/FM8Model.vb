''' <summary>
''' ファイル指定20件１画面
''' </summary>
''' <remarks></remarks>
Public Class FM8Model
    ''' <summary>
    ''' Every property is an auto-implemented String with no checks, so each one starts as Nothing
    ''' and accepts any text; even the year-month value is stored unparsed, which leaves format
    ''' checks to callers.
    ''' </summary>
    Public Property nengetsu As String                  '年月
    Public Property moshideno As String                 '申込NO
    Public Property tantocode As String                 '担当者コード
    Public Property syanaino As String                  '社内NO
    Public Property kaicode As String                   '法人コード
    Public Property mohouhou As String                  '申込方法
    Public Property busho As String                     '部署
    Public Property shimei As String                    '氏名
    Public Property mail As String                      'メール
    Public Property tel As String                       'TEL
    Public Property faxno As String                     'FAX
    Public Property shanainame As String                '社内名
    Public Property jigname As String                   '事業所名
    Public Property jigaddress As String                '事業所住所
    Public Property butsuname As String                 '物件名
    Public Property seijyo As String                    '清浄
    ''' <summary>
    ''' Quantities such as mosryo here and kasryo further down are kept as text, so arithmetic or
    ''' comparisons need an explicit conversion first, and callers must handle an empty or Nothing
    ''' value themselves.
    ''' </summary>
    Public Property mosryo As String                    '申込量
    Public Property nendo As String                     '年度
    Public Property locname As String                   '地区名
    Public Property sanko As String                     '参考
    Public Property zenMohouhou As String               '前回申込方法
    Public Property zenUkeno As String                  '前回受付NO
    Public Property zenKakunin As String                '前回確認事項
    Public Property zenJisseki As String                '前回実績実態
    Public Property zenKajisseki As String              '前回過年度実績実態
    Public Property kasryo As String                    '過年度量
    ''' <summary>
    ''' The state code and the sent, error and delete flags are strings rather than Boolean or
    ''' numeric types, so whatever encoding a caller writes is stored unchanged.
    ''' </summary>
    Public Property jotaiflg As String                  '状態コード
    Public Property soshinflg As String                 '送信済みbit
    Public Property errflg As String                    'エラーbit
    Public Property uragaki As String                   '裏書
    Public Property delflg As String                    '削除フラグ
    Public Property hojinno As String                   '法人番号
    Public Property zenKankyokakunin As String          '前回環境確認事項
    Public Property zenKankyojisseki As String          '前回環境実績実態
    ''' <summary>
    ''' molfile and subfile hold file names only; ExFM8Model adds separate image path properties
    ''' alongside them.
    ''' </summary>
    Public Property molfile As String                   'MOLファイル名
    Public Property moshidekind As String               '申込書区分
    Public Property polymer As String                   '高分子
    Public Property principal As String                 '主剤
    Public Property material As String                  '材質
    Public Property processno As String                 '工程記号
    Public Property version As String                   'バージョン
    Public Property subfile As String                   'Sub構造式ファイル名
    Public Property yotoproof As String                 '用途証明
    Public Property yotoaddUkeno As String              '用途追加受付NO
    ''' <summary>
    ''' kouzoshiki, sosei and yoto are free text, separate from the numbered kozocode and yotocode
    ''' properties below, so each one must be set on its own.
    ''' </summary>
    Public Property kouzoshiki As String                '構造式
    Public Property sosei As String                     '組成
    Public Property yoto As String                      '用途
    '20180612 構造コード切り離し　Add Start
    Public Property kozocode1 As String                 '構造コード１
    Public Property kozocode2 As String                 '構造コード２
    Public Property kozocode3 As String                 '構造コード３
    Public Property kozocode4 As String                 '構造コード４
    Public Property kozocode5 As String                 '構造コード５
    Public Property kozocode6 As String                 '構造コード６
    Public Property kozocode7 As String                 '構造コード７
    Public Property kozocode8 As String                 '構造コード８
    Public Property kozocode9 As String                 '構造コード９
    Public Property kozocode10 As String                '構造コード１０
    Public Property kozocode11 As String                '構造コード１１
    Public Property kozocode12 As String                '構造コード１２
    Public Property kozocode13 As String                '構造コード１3
    Public Property kozocode14 As String                '構造コード１4
    Public Property kozocode15 As String                '構造コード１5
    Public Property kozocode16 As String                '構造コード１6
    Public Property kozocode17 As String                '構造コード１7
    Public Property kozocode18 As String                '構造コード１8
    Public Property kozocode19 As String                '構造コード1９
    '20180612 構造コード切り離し　Add End
    Public Property yotocode1 As String                '用途コード１
    Public Property yotocode2 As String                '用途コード２
End Class
