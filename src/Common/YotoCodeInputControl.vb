Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace Global.Common

    ''' <summary>
    ''' 用途コード入力コントロール。用途番号の百の位・十の位・一の位を1桁ずつ入力する3つのテキストボックス。
    ''' </summary>
    ''' <remarks>
    ''' MG008・MG011・MG013が6つずつ（今回分・前年度分）並べて使う。並びの間隔は81ピクセルで、
    ''' Designerのサイズ（84～102×46～54）はそれより広いため、入力欄は左上の78ピクセル以内に置く。
    ''' 無効化はUserControlのEnabledで子のテキストボックスごと行う。
    ''' </remarks>
    Public Class YotoCodeInputControl
        Inherits UserControl

        Private Const BOX_GAP As Integer = 2
        Private Const BOX_TOP As Integer = 4

        ''' <summary>
        ''' One CharBoxes group owns the three boxes; the properties read and write them by index 0
        ''' to 2.
        ''' </summary>
        Private ReadOnly _boxes As New CharBoxes("YOTOCODE", spaceIsEmpty:=False, moveNext:=True)

        Public Sub New()
            Me.SuspendLayout()
            ' Adds a row of three boxes at x 0 and y BOX_TOP, BOX_GAP pixels apart, while layout
            ' is suspended so the sizing below is applied once.
            _boxes.AddRow(Me, 3, 0, BOX_TOP, BOX_GAP)
            Me.Name = "YotoCodeInputControl"
            ' The width is exactly three boxes and two gaps, keeping the input inside the area
            ' described above; the height is the smallest designer height.
            Me.Size = New Size(3 * CharBoxes.BOX_WIDTH + 2 * BOX_GAP, 46)
            Me.ResumeLayout(False)
        End Sub

        ''' <summary>用途番号　百の位</summary>
        <Category("用途コード")>
        Public Property YotoCode1 As String
            Get
                ' MG008 joins YotoCode1, YotoCode2 and YotoCode3 in that order into the
                ' three-digit code, so their index order matters.
                Return _boxes(0).Text
            End Get
            Set(value As String)
                ' Writes go through SetText instead of assigning the box's Text directly.
                _boxes.SetText(0, value)
            End Set
        End Property

        ''' <summary>用途番号　十の位</summary>
        <Category("用途コード")>
        Public Property YotoCode2 As String
            Get
                Return _boxes(1).Text
            End Get
            Set(value As String)
                _boxes.SetText(1, value)
            End Set
        End Property

        ''' <summary>用途番号　一の位</summary>
        <Category("用途コード")>
        Public Property YotoCode3 As String
            Get
                Return _boxes(2).Text
            End Get
            Set(value As String)
                _boxes.SetText(2, value)
            End Set
        End Property

    End Class

End Namespace
