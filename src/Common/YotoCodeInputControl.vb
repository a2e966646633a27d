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

        Private Const BOX_WIDTH As Integer = 22
        Private Const BOX_GAP As Integer = 2
        Private Const BOX_TOP As Integer = 4

        Private ReadOnly _boxes(2) As TextBox

        Public Sub New()
            Me.SuspendLayout()
            For i As Integer = 0 To 2
                Dim box As New TextBox()
                box.Name = "YOTOCODE" & (i + 1).ToString()
                box.MaxLength = 1
                box.TextAlign = HorizontalAlignment.Center
                box.ImeMode = ImeMode.Disable
                box.Font = New Font("MS UI Gothic", 11.0!)
                box.Location = New Point(i * (BOX_WIDTH + BOX_GAP), BOX_TOP)
                box.Size = New Size(BOX_WIDTH, 22)
                box.TabIndex = i
                AddHandler box.TextChanged, AddressOf Box_TextChanged
                AddHandler box.KeyPress, AddressOf Box_KeyPress
                _boxes(i) = box
                Me.Controls.Add(box)
            Next
            Me.Name = "YotoCodeInputControl"
            Me.Size = New Size(3 * BOX_WIDTH + 2 * BOX_GAP, 46)
            Me.ResumeLayout(False)
        End Sub

        ''' <summary>用途番号　百の位</summary>
        <Category("用途コード")>
        Public Property YotoCode1 As String
            Get
                Return _boxes(0).Text
            End Get
            Set(value As String)
                SetBox(0, value)
            End Set
        End Property

        ''' <summary>用途番号　十の位</summary>
        <Category("用途コード")>
        Public Property YotoCode2 As String
            Get
                Return _boxes(1).Text
            End Get
            Set(value As String)
                SetBox(1, value)
            End Set
        End Property

        ''' <summary>用途番号　一の位</summary>
        <Category("用途コード")>
        Public Property YotoCode3 As String
            Get
                Return _boxes(2).Text
            End Get
            Set(value As String)
                SetBox(2, value)
            End Set
        End Property

        ''' <summary>
        ''' 1桁をテキストボックスに設定する。Nothingは空、2文字以上は先頭の1文字にする。
        ''' </summary>
        Private Sub SetBox(index As Integer, value As String)
            If String.IsNullOrEmpty(value) Then
                _boxes(index).Text = String.Empty
            Else
                _boxes(index).Text = value.Substring(0, 1)
            End If
        End Sub

        ''' <summary>
        ''' 入力済みの欄に文字を打ったら、その文字で置き換える
        ''' </summary>
        Private Sub Box_KeyPress(sender As Object, e As KeyPressEventArgs)
            Dim box As TextBox = DirectCast(sender, TextBox)
            If Not box.ReadOnly AndAlso Not Char.IsControl(e.KeyChar) AndAlso
               box.TextLength >= box.MaxLength AndAlso box.SelectionLength = 0 Then
                box.Text = e.KeyChar.ToString()
                box.SelectionStart = box.TextLength
                e.Handled = True
                ' 同じ文字で置き換えたときはTextChangedが起きないので、ここで次へ移す
                If box.Focused Then
                    MoveNext(box)
                End If
            End If
        End Sub

        ''' <summary>
        ''' 1桁入力したら次の桁へフォーカスを移す
        ''' </summary>
        Private Sub Box_TextChanged(sender As Object, e As EventArgs)
            Dim box As TextBox = DirectCast(sender, TextBox)
            If box.Focused AndAlso box.TextLength >= box.MaxLength Then
                MoveNext(box)
            End If
        End Sub

        Private Sub MoveNext(box As TextBox)
            Dim index As Integer = Array.IndexOf(_boxes, box)
            If index >= 0 AndAlso index < _boxes.Length - 1 Then
                _boxes(index + 1).Focus()
                _boxes(index + 1).SelectAll()
            End If
        End Sub

    End Class

End Namespace
