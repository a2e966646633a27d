' Partial form class carrying the designer attribute, holding the form's controls as WithEvents
' fields, helper objects for the model, business logic and utilities, two integer constants and
' four Shared strings. The helper fields are created anew with each form instance, while the
' Shared strings hold one value for the whole process, common to every MG013 instance.
Imports Common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MG013
    Inherits OfferBaseLargeForm

    'コンポーネントデザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers bind through Handles clauses, and assigning a different control to
    ''' one of these fields moves those handlers onto the new control.
    ''' </summary>
    Friend WithEvents LOWER_UKENO As System.Windows.Forms.TextBox
    Friend WithEvents YOTO_DEL_BTN As System.Windows.Forms.Button
    Friend WithEvents YOTO_INPUT_BTN As System.Windows.Forms.Button
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents YOTO_FILE As System.Windows.Forms.LinkLabel
    Friend WithEvents FILE_DELETE_BTN As System.Windows.Forms.Button
    Friend WithEvents FILE_IMPORT_BTN As System.Windows.Forms.Button
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents SUBFILE_FILE As System.Windows.Forms.LinkLabel
    Friend WithEvents YOTOADD_UKENO As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents YOTOADD_CHK As System.Windows.Forms.CheckBox
    Friend WithEvents YOTOUNKNOWN_CHK As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents TOUROKU_AND_SAIBAN_BTN As System.Windows.Forms.Button
    Friend WithEvents S_JIGYOBA_LBL As System.Windows.Forms.Label
    Friend WithEvents S_SYOZAICHI_LBL As System.Windows.Forms.Label
    Friend WithEvents COL_M_KANPOKOJI_NUM As DataGridViewTextBoxColumn
    Friend WithEvents COL_M_KANPOKOJI_NAME As DataGridViewTextBoxColumn
    Friend WithEvents COL_M_MINCONTENT As DataGridViewTextBoxColumn
    Friend WithEvents COL_M_MAXCONTENT As DataGridViewTextBoxColumn
    Friend WithEvents COL_HENDO_FLG As DataGridViewTextBoxColumn

    'モデルクラス
    Private modelMG013 As New MG013Model

    'ビジネスロジッククラス
    Private businessMG013 As New MG013Business

    'ユーティリティクラス
    Private util As New Utils

    ''' <summary>
    ''' Built by its field initializer when the form is constructed, so each form instance gets its
    ''' own copy.
    ''' </summary>
    Private soseiUtils As New SeibunSoseiUtils

    'モデルクラスをセットする時に加算する値
    Private Const FILE_OFFSET As Integer = 20

    Private Const LOWER_UKENO_LENGTH As Integer = 4

    '受付番号
    Private Shared _moshideNoParam As String

    ''' <summary>
    ''' Shared like the number above, so a value set through one form stays visible to later
    ''' instances until it is overwritten.
    ''' </summary>
    Private Shared _year As String

    Private Shared _month As String

    Private Shared _kaiCode As String

End Class
