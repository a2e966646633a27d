' Holds the designer-side part of form MG008, derived from OfferBaseLargeForm: event-capable
' fields for link labels, buttons, check boxes, a text box, labels and grid columns, plus three
' private strings.
Imports Common
Imports System.ComponentModel
Imports System.Data.SqlClient


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MG008
    Inherits OfferBaseLargeForm

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, Handles clauses bind to whichever control each field
    ''' currently holds, so assigning a new control to a field moves its handlers to that control.
    ''' </summary>
    Friend WithEvents SUBFILE_FILE As System.Windows.Forms.LinkLabel
    Friend WithEvents YOTO_FILE As System.Windows.Forms.LinkLabel
    Friend WithEvents YOTO_DEL_BTN As System.Windows.Forms.Button
    Friend WithEvents YOTO_INPUT_BTN As System.Windows.Forms.Button
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents YOTOUNKNOWN_CHK As System.Windows.Forms.CheckBox
    Friend WithEvents YOTOADD_UKENO As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents YOTOADD_CHK As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents T_JIGYOBA_LBL As System.Windows.Forms.Label
    Friend WithEvents S_SYOZAICHI_LBL As System.Windows.Forms.Label
    ''' <summary>
    ''' These column objects show data only after they are added to a DataGridView's Columns
    ''' collection; declaring them here places nothing on screen.
    ''' </summary>
    Friend WithEvents COL_M_KANPOKOJI_NUM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents COL_M_KANPOKOJI_NAME As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents COL_M_MINCONTENT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents COL_M_MAXCONTENT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents COL_HENDO_FLG As System.Windows.Forms.DataGridViewTextBoxColumn

#Region "変数宣言"
    '共通
    ''' <summary>
    ''' These strings have no initializer, so they hold Nothing until assigned, and any read before
    ''' that must handle Nothing rather than an empty string.
    ''' </summary>
    Private _kaiCode As String
    ''' <summary>
    ''' Year and month are kept as text, so any numeric comparison or date arithmetic has to parse
    ''' them first.
    ''' </summary>
    Private _year As String
    Private _month As String

#End Region

End Class
