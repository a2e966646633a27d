''' <summary>
''' Plain data record with auto-implemented properties and no checks, so any length, empty string or
''' Nothing is stored as given. A new instance holds Nothing in every String and Byte() property and
''' 0 in every Decimal one, so an unset quantity such as mosryo cannot be told apart from a real
''' zero. Dates and flags are kept as String, so their format and allowed values are not enforced
''' here. The Byte() properties hand out the stored array itself, so changing a returned array also
''' changes the record's content.
''' </summary>
Public Class T1Model

    '年月
    Property nengetsu As String
    '申請書番号
    Property moshideno As String
    '担当者コード
    Property tantocode As String
    '社内番号
    Property syanaino As String
    '機器コード
    Property kaicode As String
    '申請方法
    Property mohouhou As String
    '部署
    Property busho As String
    '氏名
    Property shimei As String
    'メール
    Property mail As String
    '電話
    Property tel As String
    'FaxNo
    Property faxno As String
    '社内名
    Property shanainame As String
    '事業所名
    Property jigname As String
    '事業所住所
    Property jigaddress As String
    '物質名
    Property butsuname As String
    '構造式ファイル
    Property kouzofile As Byte()
    '製造の有無
    Property seijyo As String
    '外部委託の有無
    Property sosei As String
    '使用及び運搬等最大取扱量
    Property mosryo As Decimal
    '年度
    Property nendo As String
    '用途
    Property yoto As String
    'LOC
    Property locname As String
    '構造コード1
    Property kozocode1 As String
    '構造コード2
    Property kozocode2 As String
    '構造コード3
    Property kozocode3 As String
    '構造コード4
    Property kozocode4 As String
    '構造コード5
    Property kozocode5 As String
    '構造コード6
    Property kozocode6 As String
    '構造コード7
    Property kozocode7 As String
    '構造コード8
    Property kozocode8 As String
    '構造コード9
    Property kozocode9 As String
    '構造コード10
    Property kozocode10 As String
    '構造コード11
    Property kozocode11 As String
    '構造コード12
    Property kozocode12 As String
    '構造コード13
    Property kozocode13 As String
    '構造コード14
    Property kozocode14 As String
    '構造コード15
    Property kozocode15 As String
    '構造コード16
    Property kozocode16 As String
    '構造コード17
    Property kozocode17 As String
    '構造コード18
    Property kozocode18 As String
    '構造コード19
    Property kozocode19 As String
    '用途コード1
    Property yotocode1 As String
    '用途コード2
    Property yotocode2 As String
    '参考用
    Property sanko As String
    '前）申請方法
    Property zenMohouhou As String
    '前）受注番号
    Property zenUkeno As String
    '前）化審法確認使用年間数量
    Property zenKakunin As Decimal
    '前）化審法実績数量
    Property zenJisseki As Decimal
    '前）化審法確認実績計算方法
    Property zenKajisseki As String
    '仮計算量
    Property kasryo As Decimal
    '状態フラグ
    Property jotaiflg As String
    '送信済みフラグ
    Property soshinflg As String
    'エラーフラグ
    Property errflg As String
    '裏書き
    Property uragaki As Byte()
    '削除フラグ
    Property delflg As String
    '登録ID
    Property torokuid As String
    '登録日
    Property torokudate As String
    '登録PCID
    Property torokupcid As String
    '登録PGID
    Property torokupgid As String
    '更新ID
    Property updid As String
    '更新日
    Property upddate As String
    '更新PCID
    Property updpcid As String
    '更新PGID
    Property updpgid As String
    '法人番号
    Property hojinno As String
    '受注番号
    Property ukeno As String
    '前）环境素检测确认使用年间数量
    Property zenKankyokakunin As Decimal
    '前）环境素检测实绩数量
    Property zenKankyojisseki As Decimal
    'Molfile
    Property molfile As Byte()
    '試案種類
    Property moshidekind As String
    'ポリマー
    Property polymer As String
    '主材料
    Property principal As String
    '材料
    Property material As String
    '工程No
    Property processno As String
    'バージョン
    Property version As String
    'サブファイル
    Property subfile As Byte()
    '用途証明書
    Property yotoproof As Byte()
    '化審法確認実績計算方法
    Property kankyokakunin As String
    '用途追加時の受注番号
    Property yotoaddUkeno As String
End Class
