Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace Global.Common

    ''' <summary>
    ''' ラジオボタン列。セルの値はBoolean（Trueが選択行）で、列の中で選択できるのは1行だけ。
    ''' </summary>
    ''' <remarks>
    ''' MG005・MG006・MG010・MG012・MG015の選択列（M_SELECT）。行をクリックした画面側はセルの値を
    ''' 設定しないので、セルをクリック（またはスペースキー）したときにこの列が選択を切り替える。
    ''' </remarks>
    Public Class DataGridViewRadioButtonColumn
        Inherits DataGridViewColumn

        ''' <summary>
        ''' The cell template makes new rows use the radio cell. _sortMode starts as the base
        ''' default, so the requested mode has a value before anyone sets it.
        ''' </summary>
        Public Sub New()
            MyBase.New(New DataGridViewRadioButtonCell())
            _sortMode = MyBase.SortMode
        End Sub

        ''' <summary>
        ''' グループ名。画面は常にNothingを設定する。選択は列ごとに1行なので、値は保持するだけ。
        ''' </summary>
        <Category("動作"), DefaultValue(CType(Nothing, String))>
        Public Property GroupName As String

        ''' <summary>指定された並べ替えモード</summary>
        Private _sortMode As DataGridViewColumnSortMode
        ''' <summary>イベントを受けているDataGridView</summary>
        Private _grid As DataGridView

        ''' <summary>
        ''' 並べ替えモード。実際に使うモードはApplySortModeが決める。
        ''' </summary>
        Public Shadows Property SortMode As DataGridViewColumnSortMode
            Get
                ' This returns the mode in effect, which can differ from the one set. For example,
                ' setting Automatic on an unbound column of a bound grid still reads back
                ' NotSortable.
                Return MyBase.SortMode
            End Get
            Set(value As DataGridViewColumnSortMode)
                ' The requested mode is kept separately, so it can be applied again whenever the
                ' grid's binding changes.
                _sortMode = value
                ApplySortMode()
            End Set
        End Property

        ''' <summary>
        ''' 指定の並べ替えモードを基底に設定する。ただし次の場合はNotSortableにする。
        ''' ・DataGridViewがデータソースに連結され、この列は連結されていない（画面の選択列はすべてこれ）。
        ''' 　行の並びはデータソースが決めるので、この列では並べ替えられない。Monoは見出しのクリックで
        ''' 　この列の値だけを並べ替え、選択が別の行に移ってしまう。
        ''' ・基底が例外にする組合せ（選択モードがFullColumnSelect・ColumnHeaderSelectのときなど）。
        ''' </summary>
        Private Sub ApplySortMode()
            Dim mode As DataGridViewColumnSortMode = _sortMode
            ' Only an unbound column in a bound grid is forced to NotSortable. With no grid or no
            ' data source, the requested mode is used.
            If _grid IsNot Nothing AndAlso _grid.DataSource IsNot Nothing AndAlso Not Me.IsDataBound Then
                mode = DataGridViewColumnSortMode.NotSortable
            End If
            ' When the mode is unchanged, the base setter is not called at all.
            If MyBase.SortMode = mode Then
                Return
            End If
            Try
                MyBase.SortMode = mode
            Catch ex As InvalidOperationException
                ' If the base rejects the mode, NotSortable is used instead, so the SortMode
                ' setter does not pass the exception on.
                MyBase.SortMode = DataGridViewColumnSortMode.NotSortable
            End Try
        End Sub

        Protected Overrides Sub OnDataGridViewChanged()
            ' Handlers move from the old grid to the new one, so a column that is removed or moved
            ' to another grid stops reacting to the old grid's binding.
            If _grid IsNot Nothing Then
                RemoveHandler _grid.DataSourceChanged, AddressOf Grid_DataSourceChanged
                RemoveHandler _grid.DataBindingComplete, AddressOf Grid_DataBindingComplete
            End If
            _grid = Me.DataGridView
            If _grid IsNot Nothing Then
                AddHandler _grid.DataSourceChanged, AddressOf Grid_DataSourceChanged
                AddHandler _grid.DataBindingComplete, AddressOf Grid_DataBindingComplete
            End If
            ' The mode is applied at once, because the new grid may already be bound.
            ApplySortMode()
            MyBase.OnDataGridViewChanged()
        End Sub

        Private Sub Grid_DataSourceChanged(sender As Object, e As EventArgs)
            ' Setting or clearing the data source changes whether the unbound-column rule applies.
            ApplySortMode()
        End Sub

        Private Sub Grid_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs)
            ' Binding may change IsDataBound, so the mode is applied again after each bind
            ' completes.
            ApplySortMode()
        End Sub

        Public Overrides Function Clone() As Object
            ' These members are copied onto the base clone by hand. _grid is not copied; it is set
            ' when the clone joins a grid.
            Dim column As DataGridViewRadioButtonColumn = DirectCast(MyBase.Clone(), DataGridViewRadioButtonColumn)
            column.GroupName = Me.GroupName
            column._sortMode = Me._sortMode
            Return column
        End Function

    End Class

    ''' <summary>
    ''' ラジオボタンセル。チェックボックスセルの値の扱い（Boolean）をそのまま使い、描画と選択の切替えだけを変える。
    ''' </summary>
    Public Class DataGridViewRadioButtonCell
        Inherits DataGridViewCheckBoxCell

        ''' <summary>
        ''' Side of the glyph in pixels, used to center the radio button in the cell.
        ''' </summary>
        Private Const RADIO_SIZE As Integer = 13

        ''' <summary>
        ''' 値がTrueとみなせるか（Nothing・DBNull・変換できない値はFalse）
        ''' </summary>
        Private Shared Function IsChecked(value As Object) As Boolean
            ' For example, "True" converts to True, while 0 gives False, and a value like "abc"
            ' fails to convert and gives False through the catch.
            If value Is Nothing OrElse IsDBNull(value) Then
                Return False
            End If
            If TypeOf value Is Boolean Then
                Return DirectCast(value, Boolean)
            End If
            If TypeOf value Is CheckState Then
                Return DirectCast(value, CheckState) = CheckState.Checked
            End If
            Try
                Return Convert.ToBoolean(value)
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' この行を選択し、同じ列の他の行の選択を外す
        ''' </summary>
        Private Sub SelectThisRow(rowIndex As Integer)
            Dim grid As DataGridView = Me.DataGridView
            ' Stops on a cell that is not in a grid and on row indexes outside the rows, such as
            ' -1 for the header.
            If grid Is Nothing OrElse rowIndex < 0 OrElse rowIndex >= grid.Rows.Count Then
                Return
            End If
            Dim columnIndex As Integer = Me.ColumnIndex
            Dim target As DataGridViewCell = grid.Rows(rowIndex).Cells(columnIndex)
            ' A read-only target leaves the whole column unchanged, other rows included.
            If target.ReadOnly Then
                Return
            End If
            ' 編集中の値が後から書き戻されないよう、先に編集を終える
            If grid.IsCurrentCellInEditMode Then
                ' Ending the edit first keeps a pending edit from overwriting the values set below
                ' when it commits.
                grid.EndEdit()
            End If
            For Each row As DataGridViewRow In grid.Rows
                ' The new-row placeholder is skipped along with the target row.
                If row.IsNewRow OrElse row.Index = rowIndex Then
                    Continue For
                End If
                Dim cell As DataGridViewCell = row.Cells(columnIndex)
                If IsChecked(cell.Value) Then
                    ' Only checked cells are written, so rows that are already False get no value
                    ' change.
                    cell.Value = False
                End If
            Next
            ' Clicking the row that is already selected changes nothing. The user can move the
            ' selection but cannot clear it.
            If Not IsChecked(target.Value) Then
                target.Value = True
            End If
        End Sub

        ''' <summary>
        ''' セル内のどこをクリックしても選択する
        ''' </summary>
        Protected Overrides Sub OnClick(e As DataGridViewCellEventArgs)
            ' Base OnClick is not called, and the selection is made for a click anywhere in the
            ' cell, not only on the glyph.
            If e IsNot Nothing Then
                SelectThisRow(e.RowIndex)
            End If
        End Sub

        ' チェックボックスとしての切替え（オン・オフの反転）はしない
        Protected Overrides Sub OnContentClick(e As DataGridViewCellEventArgs)
        End Sub

        ''' <summary>
        ''' Double clicks are ignored too, so a quick second click cannot flip the value back.
        ''' </summary>
        Protected Overrides Sub OnContentDoubleClick(e As DataGridViewCellEventArgs)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs, rowIndex As Integer)
            ' Space with no modifiers is consumed on key down so the base checkbox handling does
            ' not act on it, and selection happens on key up instead. Space with Alt, Ctrl or
            ' Shift goes to the base.
            If e IsNot Nothing AndAlso e.KeyCode = Keys.Space AndAlso Not e.Alt AndAlso Not e.Control AndAlso Not e.Shift Then
                e.Handled = True
                Return
            End If
            MyBase.OnKeyDown(e, rowIndex)
        End Sub

        ''' <summary>
        ''' スペースキーで選択する
        ''' </summary>
        Protected Overrides Sub OnKeyUp(e As KeyEventArgs, rowIndex As Integer)
            If e IsNot Nothing AndAlso e.KeyCode = Keys.Space AndAlso Not e.Alt AndAlso Not e.Control AndAlso Not e.Shift Then
                ' Selection uses the same path as a click, including the read-only and edit-mode
                ' rules.
                SelectThisRow(rowIndex)
                e.Handled = True
                Return
            End If
            MyBase.OnKeyUp(e, rowIndex)
        End Sub

        ''' <summary>
        ''' No key starts edit mode, so the value changes only through SelectThisRow.
        ''' </summary>
        Public Overrides Function KeyEntersEditMode(e As KeyEventArgs) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' 背景・枠・選択色は基底の描画を使い、チェックボックスの代わりにラジオボタンを描く
        ''' </summary>
        Protected Overrides Sub Paint(graphics As Graphics, clipBounds As Rectangle, cellBounds As Rectangle,
                                      rowIndex As Integer, elementState As DataGridViewElementStates,
                                      value As Object, formattedValue As Object, errorText As String,
                                      cellStyle As DataGridViewCellStyle,
                                      advancedBorderStyle As DataGridViewAdvancedBorderStyle,
                                      paintParts As DataGridViewPaintParts)
            ' The base paints the background, border and selection colors, with the checkbox glyph
            ' part masked out.
            MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, elementState, value, formattedValue, errorText,
                         cellStyle, advancedBorderStyle, paintParts And Not DataGridViewPaintParts.ContentForeground)

            ' If the caller did not ask for content, nothing more is drawn.
            If (paintParts And DataGridViewPaintParts.ContentForeground) = 0 Then
                Return
            End If

            Dim isOn As Boolean = IsChecked(value)
            ' When formattedValue is present, it decides the state over the raw value.
            If formattedValue IsNot Nothing Then
                isOn = IsChecked(formattedValue)
            End If

            ' Centers the glyph in the cell. For example, a 60 × 22 cell puts it at X + 23, Y + 4
            ' using integer division.
            Dim glyph As New Rectangle(cellBounds.X + (cellBounds.Width - RADIO_SIZE) \ 2,
                                       cellBounds.Y + (cellBounds.Height - RADIO_SIZE) \ 2,
                                       RADIO_SIZE, RADIO_SIZE)
            Dim state As ButtonState = If(isOn, ButtonState.Checked, ButtonState.Normal)
            ' When the grid is disabled, the radio button is drawn grayed.
            If Me.DataGridView IsNot Nothing AndAlso Not Me.DataGridView.Enabled Then
                state = state Or ButtonState.Inactive
            End If
            ControlPaint.DrawRadioButton(graphics, glyph, state)
        End Sub

    End Class

End Namespace
