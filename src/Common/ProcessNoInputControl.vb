Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace Global.Common

    ''' <summary>
    ''' 処理番号入力コントロール。7桁の処理番号を1文字ずつ入力する7つのテキストボックス。
    ''' </summary>
    ''' <remarks>
    ''' ProcessNoは7文字の全体で、空の桁は半角スペースになる（例："123 4567"）。
    ''' ProcessNo1～ProcessNo7は各桁。MG008・MG011・MG013が使う。
    ''' </remarks>
    Public Class ProcessNoInputControl
        Inherits UserControl

        ''' <summary>
        ''' The number of single-character boxes; it drives both the AddRow call and the control
        ''' width, while ProcessNo1–ProcessNo7 stay fixed at box indices 0–6.
        ''' </summary>
        Private Const DIGITS As Integer = 7
        Private Const BOX_GAP As Integer = 4
        Private Const BOX_TOP As Integer = 4

        ''' <summary>
        ''' One CharBoxes instance backs ProcessNo and all seven per-digit properties, so a value
        ''' written through either kind of property is seen by the other.
        ''' </summary>
        Private ReadOnly _boxes As New CharBoxes("PROCESSNO", spaceIsEmpty:=True, moveNext:=True)

        Public Sub New()
            ' Layout is suspended while AddRow adds the row at x 0, y BOX_TOP with BOX_GAP between
            ' boxes, then resumed with False so no layout pass is forced afterwards.
            Me.SuspendLayout()
            _boxes.AddRow(Me, DIGITS, 0, BOX_TOP, BOX_GAP)
            Me.Name = "ProcessNoInputControl"
            ' The width reserves BOX_WIDTH + BOX_GAP for each of the seven boxes, i.e. 7 ×
            ' BOX_WIDTH + 28 px; the height is a fixed 47 px.
            Me.Size = New Size(DIGITS * (CharBoxes.BOX_WIDTH + BOX_GAP), 47)
            Me.ResumeLayout(False)
        End Sub

        ''' <summary>
        ''' 処理番号（7文字。空の桁は半角スペース）
        ''' </summary>
        <Category("処理番号")>
        Public Property ProcessNo As String
            Get
                Return _boxes.JoinText()
            End Get
            Set(value As String)
                ' 8文字目以降は捨て、足りない桁とスペースの桁は空にする
                _boxes.SplitText(value)
            End Set
        End Property

        <Category("処理番号")>
        Public Property ProcessNo1 As String
            Get
                ' The per-digit getters read the box Text directly, so an empty digit comes back
                ' here as an empty string, while ProcessNo represents it as a half-width space.
                Return _boxes(0).Text
            End Get
            Set(value As String)
                ' Writes go through SetText with the zero-based index, ProcessNoN using index N-1.
                _boxes.SetText(0, value)
            End Set
        End Property

        <Category("処理番号")>
        Public Property ProcessNo2 As String
            Get
                Return _boxes(1).Text
            End Get
            Set(value As String)
                _boxes.SetText(1, value)
            End Set
        End Property

        <Category("処理番号")>
        Public Property ProcessNo3 As String
            Get
                Return _boxes(2).Text
            End Get
            Set(value As String)
                _boxes.SetText(2, value)
            End Set
        End Property

        <Category("処理番号")>
        Public Property ProcessNo4 As String
            Get
                Return _boxes(3).Text
            End Get
            Set(value As String)
                _boxes.SetText(3, value)
            End Set
        End Property

        <Category("処理番号")>
        Public Property ProcessNo5 As String
            Get
                Return _boxes(4).Text
            End Get
            Set(value As String)
                _boxes.SetText(4, value)
            End Set
        End Property

        <Category("処理番号")>
        Public Property ProcessNo6 As String
            Get
                Return _boxes(5).Text
            End Get
            Set(value As String)
                _boxes.SetText(5, value)
            End Set
        End Property

        <Category("処理番号")>
        Public Property ProcessNo7 As String
            Get
                Return _boxes(6).Text
            End Get
            Set(value As String)
                _boxes.SetText(6, value)
            End Set
        End Property

    End Class

End Namespace
