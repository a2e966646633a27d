' Holds part of a designer-generated form class derived from Common.OfferBaseLargeForm: its
' WithEvents controls, its model, business and utility objects, and the carried-over parameters.
' The parameters are Shared, so every MG011 instance reads the same values until they are
' reassigned.
Imports System.Drawing.Printing
Imports Common.Util
Imports Common
Imports Common.OfferDB
Imports MolFileCheckCommon
Imports Common.Logger
Imports Common.CommonConst

''' <summary>
''' MG011:申込書入力フォームクラス
''' </summary>
''' <remarks></remarks>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MG011
    Inherits Common.OfferBaseLargeForm

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these controls are declared WithEvents, assigning a new control to any of these
    ''' fields moves Handles-clause event handlers onto the new control and detaches them from the
    ''' old one.
    ''' </summary>
    Friend WithEvents UKENO As System.Windows.Forms.Label
    Friend WithEvents UPPER_UKENO As System.Windows.Forms.TextBox
    Friend WithEvents LOWER_UKENO As System.Windows.Forms.TextBox
    Friend WithEvents YOTOADD_UKENO As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents YOTOADD_CHK As System.Windows.Forms.CheckBox
    Friend WithEvents YOTOUNKNOWN_CHK As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents S_JIGYOBA_LBL As System.Windows.Forms.Label
    Friend WithEvents S_SYOZAICHI_LBL As System.Windows.Forms.Label

#Region "メンバー変数"
    ''' <summary>モデルクラス</summary>
    Private modelMG011 As New MG011Model
    ''' <summary>ビジネスクラス</summary>
    Private businessMG011 As New MG011Business
    ''' <summary>ユーティリティクラス</summary>
    Private util As New Utils
    ''' <summary>引き継ぎパラメータ(一覧からダブルクリックされたときの申込書No)</summary>
    Private Shared _moshideNoParam As String
    ''' <summary>引き継ぎパラメータ(年度)</summary>
    Private Shared _year As String
    ''' <summary>引き継ぎパラメータ(月)</summary>
    Private Shared _month As String
    ''' <summary>引き継ぎパラメータ(会社コード)</summary>
    Private Shared _kaishaCode As String

    ''' <summary>
    ''' Unlike the Shared parameter fields above, this field belongs to each instance, so each open
    ''' form keeps its own value.
    ''' </summary>
    Private __kind As String

#End Region

End Class
