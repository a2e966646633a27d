Imports System.Collections.ObjectModel
Imports System.Drawing
Imports System.Text
Imports System.Windows.Forms

Namespace Global.Common

    ''' <summary>
    ''' 1文字ずつ入力するテキストボックスの並び。用途コード・処理番号・構造式の入力コントロールが使う。
    ''' </summary>
    Friend Class CharBoxes
        Inherits Collection(Of TextBox)

        ''' <summary>
        ''' This is the width in pixels of each one-character box, so the step from one box to the
        ''' next is BOX_WIDTH + gap.
        ''' </summary>
        Public Const BOX_WIDTH As Integer = 22

        ''' <summary>
        ''' These three settings are fixed at construction and apply to every box that AddRow adds
        ''' later.
        ''' </summary>
        Private ReadOnly _namePrefix As String
        Private ReadOnly _spaceIsEmpty As Boolean
        Private ReadOnly _moveNext As Boolean

        ''' <param name="namePrefix">テキストボックスの名前の頭（後ろに1からの番号が付く）</param>
        ''' <param name="spaceIsEmpty">Trueのとき半角スペースの設定も空にする</param>
        ''' <param name="moveNext">Trueのとき1文字入力したら次のテキストボックスへフォーカスを移す</param>
        Public Sub New(namePrefix As String, spaceIsEmpty As Boolean, moveNext As Boolean)
            _namePrefix = namePrefix
            _spaceIsEmpty = spaceIsEmpty
            _moveNext = moveNext
        End Sub

        ''' <summary>
        ''' 1文字のテキストボックスをcount個、gapの間隔で横に並べて親コントロールと並びの末尾に加える
        ''' </summary>
        Public Sub AddRow(owner As Control, count As Integer, left As Integer, top As Integer, gap As Integer)
            For i As Integer = 0 To count - 1
                Dim box As New TextBox()
                ' Numbering continues from the boxes already in the collection, so two rows of 3
                ' boxes are named prefix1 to prefix6 in order.
                box.Name = _namePrefix & (Me.Count + 1).ToString()
                box.MaxLength = 1
                box.TextAlign = HorizontalAlignment.Center
                box.ImeMode = ImeMode.Disable
                box.Font = New Font("MS UI Gothic", 11.0!)
                ' For example, left 10 and gap 2 put the third box (i = 2) at x = 10 + 2 × 24 =
                ' 58.
                box.Location = New Point(left + i * (BOX_WIDTH + gap), top)
                box.Size = New Size(BOX_WIDTH, 22)
                ' The count is taken before the box is added, so tab order follows the order in
                ' which boxes are added to the owner.
                box.TabIndex = owner.Controls.Count
                ' Without moveNext no handlers are attached, and the boxes behave as plain
                ' one-character fields.
                If _moveNext Then
                    AddHandler box.TextChanged, AddressOf Box_TextChanged
                    AddHandler box.KeyPress, AddressOf Box_KeyPress
                End If
                ' The collection order is the digit order that JoinText, SplitText and MoveNext
                ' rely on.
                Me.Add(box)
                owner.Controls.Add(box)
            Next
        End Sub

        ''' <summary>
        ''' 1文字をテキストボックスに設定する。Nothingは空（spaceIsEmptyならスペースも空）、2文字以上は先頭の1文字にする。
        ''' </summary>
        Public Sub SetText(index As Integer, value As String)
            ' For example, " " becomes empty when spaceIsEmpty is on and stays " " otherwise, and
            ' "AB" sets "A". An index past the last box throws from the collection.
            If String.IsNullOrEmpty(value) OrElse (_spaceIsEmpty AndAlso value.Substring(0, 1) = " ") Then
                Me(index).Text = String.Empty
            Else
                Me(index).Text = value.Substring(0, 1)
            End If
        End Sub

        ''' <summary>
        ''' 全体の文字列（並びの数の文字。空の桁は半角スペース）
        ''' </summary>
        Public Function JoinText() As String
            ' Every box adds exactly one character, so the result length equals Count. An empty
            ' box gives a space, which SetText turns back into an empty box when spaceIsEmpty is
            ' on.
            Dim sb As New StringBuilder(Me.Count)
            For Each box As TextBox In Me
                If box.TextLength = 0 Then
                    sb.Append(" "c)
                Else
                    sb.Append(box.Text.Substring(0, 1))
                End If
            Next
            Return sb.ToString()
        End Function

        ''' <summary>
        ''' 全体の文字列を1文字ずつ設定する。並びの数を超える文字は捨て、足りない桁は空にする。
        ''' </summary>
        Public Sub SplitText(value As String)
            ' For example, with 4 boxes "AB" gives A, B, empty, empty, and "ABCDE" drops the "E".
            ' Nothing empties every box.
            For i As Integer = 0 To Me.Count - 1
                If value IsNot Nothing AndAlso i < value.Length Then
                    SetText(i, value.Substring(i, 1))
                Else
                    SetText(i, String.Empty)
                End If
            Next
        End Sub

        ''' <summary>
        ''' 入力済みの欄に文字を打ったら、その文字で置き換える
        ''' </summary>
        Private Sub Box_KeyPress(sender As Object, e As KeyPressEventArgs)
            Dim box As TextBox = DirectCast(sender, TextBox)
            ' This applies only when a printable key hits a full box with nothing selected, where
            ' MaxLength would otherwise reject the key.
            If Not box.ReadOnly AndAlso Not Char.IsControl(e.KeyChar) AndAlso
               box.TextLength >= box.MaxLength AndAlso box.SelectionLength = 0 Then
                ' Assigning a different character raises TextChanged, which already moves focus
                ' on. The Focused check below then keeps focus from moving a second time.
                box.Text = e.KeyChar.ToString()
                box.SelectionStart = box.TextLength
                ' Handled stops the key from also being inserted after the text has been replaced.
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
            ' The Focused check keeps SetText and SplitText, which change the text from code, from
            ' moving focus.
            If box.Focused AndAlso box.TextLength >= box.MaxLength Then
                MoveNext(box)
            End If
        End Sub

        Private Sub MoveNext(box As TextBox)
            ' IndexOf returns -1 for a box that is not in this collection, and the last box has no
            ' next box; in both cases focus stays where it is.
            Dim index As Integer = Me.IndexOf(box)
            If index >= 0 AndAlso index < Me.Count - 1 Then
                Me(index + 1).Focus()
                ' Selecting the next box's text lets the next key replace it through the normal
                ' typing path.
                Me(index + 1).SelectAll()
            End If
        End Sub

    End Class

End Namespace
