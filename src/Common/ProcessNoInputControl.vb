Imports System.ComponentModel
Imports System.Drawing
Imports System.Text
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

        Private Const DIGITS As Integer = 7
        Private Const BOX_WIDTH As Integer = 22
        Private Const BOX_GAP As Integer = 4
        Private Const BOX_TOP As Integer = 4

        Private ReadOnly _boxes(DIGITS - 1) As TextBox

        Public Sub New()
            Me.SuspendLayout()
            For i As Integer = 0 To DIGITS - 1
                Dim box As New TextBox()
                box.Name = "PROCESSNO" & (i + 1).ToString()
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
            Me.Name = "ProcessNoInputControl"
            Me.Size = New Size(DIGITS * (BOX_WIDTH + BOX_GAP), 47)
            Me.ResumeLayout(False)
        End Sub

        ''' <summary>
        ''' 処理番号（7文字。空の桁は半角スペース）
        ''' </summary>
        <Category("処理番号")>
        Public Property ProcessNo As String
            Get
                Dim sb As New StringBuilder(DIGITS)
                For Each box As TextBox In _boxes
                    If box.TextLength = 0 Then
                        sb.Append(" "c)
                    Else
                        sb.Append(box.Text.Substring(0, 1))
                    End If
                Next
                Return sb.ToString()
            End Get
            Set(value As String)
                ' 8文字目以降は捨て、足りない桁とスペースの桁は空にする
                For i As Integer = 0 To DIGITS - 1
                    If value IsNot Nothing AndAlso i < value.Length Then
                        SetBox(i, value.Substring(i, 1))
                    Else
                        SetBox(i, String.Empty)
                    End If
                Next
            End Set
        End Property

        <Category("処理番号")>
        Public Property ProcessNo1 As String
            Get
                Return _boxes(0).Text
            End Get
            Set(value As String)
                SetBox(0, value)
            End Set
        End Property

        <Category("処理番号")>
        Public Property ProcessNo2 As String
            Get
                Return _boxes(1).Text
            End Get
            Set(value As String)
                SetBox(1, value)
            End Set
        End Property

        <Category("処理番号")>
        Public Property ProcessNo3 As String
            Get
                Return _boxes(2).Text
            End Get
            Set(value As String)
                SetBox(2, value)
            End Set
        End Property

        <Category("処理番号")>
        Public Property ProcessNo4 As String
            Get
                Return _boxes(3).Text
            End Get
            Set(value As String)
                SetBox(3, value)
            End Set
        End Property

        <Category("処理番号")>
        Public Property ProcessNo5 As String
            Get
                Return _boxes(4).Text
            End Get
            Set(value As String)
                SetBox(4, value)
            End Set
        End Property

        <Category("処理番号")>
        Public Property ProcessNo6 As String
            Get
                Return _boxes(5).Text
            End Get
            Set(value As String)
                SetBox(5, value)
            End Set
        End Property

        <Category("処理番号")>
        Public Property ProcessNo7 As String
            Get
                Return _boxes(6).Text
            End Get
            Set(value As String)
                SetBox(6, value)
            End Set
        End Property

        ''' <summary>
        ''' 1桁をテキストボックスに設定する。Nothingとスペースは空、2文字以上は先頭の1文字にする。
        ''' </summary>
        Private Sub SetBox(index As Integer, value As String)
            If String.IsNullOrEmpty(value) OrElse value.Substring(0, 1) = " " Then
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
        ''' 1文字入力したら次の桁へフォーカスを移す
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
