''' <summary>
''' Plain data holders for several form screens, built only from auto-implemented String properties
''' with no logic. FM1Model holds corporate details next to a block of hen-prefixed change fields,
''' and FM6Model carries the fields of one application. ExFM6Model adds uragakiImagePath to
''' FM6Model, and ExFM8Model adds that path and four more image paths to FM8Model. FM9Model and
''' FM10Model declare nothing beyond MoshidesyoSeiModel and MoshidesyoYotoModel, so each is its base
''' under its own type name.
''' </summary>
Public Class FM1Model
    '甲情報
    Public Property kaicode As String
    Public Property hojinname As String
    Public Property daishimei As String
    Public Property yakusyoku As String
    Public Property address As String
    '変更点
    Public Property henYubinno As String
    Public Property henAddress As String
    Public Property henBukken As String
    Public Property henHojinname As String
    Public Property henBusho As String
    Public Property henTanto As String
    ''' <summary>
    ''' hojinno sits after the change fields but has no hen-prefixed counterpart, so only one value
    ''' of it is held.
    ''' </summary>
    Public Property hojinno As String

End Class

Public Class FM6Model


    Public Property nengetsu As String '年月
    Public Property mosbangou As String '申込書番号
    Public Property kaicode As String '会社コード
    Public Property syanaino As String '社内番号
    Public Property shanainame As String '社内名
    Public Property mohouhou As String '申込方法
    Public Property version As String 'バージョン
    Public Property jigname As String '事業所名
    Public Property jigaddress As String '事業所住所
    Public Property butsuname As String '物件名
    Public Property seijyo As String '性状
    Public Property nendo As String '年度
    Public Property mosryo As String '申込量
    Public Property locname As String 'ロケーション
    Public Property zenKajisseki As String '前回の加中実績
    Public Property zenKakunin As String '前回の加中確認
    Public Property zenJisseki As String '前回実績
    Public Property zenMohouhou As String '前回申込方法
    Public Property zenUkeno As String '前回受付番号
    Public Property sanko As String '参考
    Public Property tantocode As String '担当者コード
    Public Property busho As String '部署
    Public Property shimei As String '氏名
    Public Property tel As String 'tel
    Public Property faxno As String 'fax番号
    Public Property mail As String 'メール
    Public Property uragaki As String '裏書き
    Public Property hojinno As String '法人番号
    Public Property zenKankyokakunin As String '前回環境確認
    Public Property zenKankyojisseki As String '前回環境実績
    Public Property molfile As String
    Public Property moshidekind As String

    Public Property polymer As String
    Public Property principal As String
    Public Property material As String
    Public Property processno As String
    Public Property subfile As String

    Public Property yotoproof As String
    Public Property yotoaddUkeno As String

End Class

''' <summary>
''' With no members of its own it behaves exactly like its base type, yet stays a separate type that
''' a type check can tell apart.
''' </summary>
Public Class FM10Model
    Inherits MoshidesyoYotoModel
End Class
Public Class ExFM6Model
    Inherits FM6Model


    Public Property uragakiImagePath As String

End Class
Public Class ExFM8Model
    Inherits FM8Model


    ''' <summary>
    ''' These are only path strings; nothing here loads or checks the files, so any of them may be
    ''' Nothing or name a file that does not exist.
    ''' </summary>
    Public Property uragakiImagePath As String

    Public Property molImagePath As String
    Public Property subImagePath As String
    Public Property yotoImagePath As String
    Public Property kouzoImagePath As String


End Class
Public Class FM9Model
    Inherits MoshidesyoSeiModel
End Class
