Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace Global.Common

    ''' <summary>
    ''' 構造式（構造コード・用途コード）表示入力コントロール。MG022が使う。
    ''' </summary>
    ''' <remarks>
    ''' 構造コードはT1_MOSHIDESYOのKOZOCODE1～19（2桁の項目は2つに分けて）を1文字ずつ並べた24桁。
    ''' 並びはMoshidesyoDataAccessの別名KOZOCODE_1～24と同じで、見出しはFM8の項目名。
    ''' 用途コードはYOTOCODE1（中間物の有無）とYOTOCODE2（用途番号、2桁）の3文字。
    ''' 左の構造コード欄は2段、右端（x=679以降）が用途コード欄で、MG022の見出しラベルの位置に合わせてある。
    ''' </remarks>
    Public Class StructuralFormulaControl
        Inherits UserControl

        ''' <summary>
        ''' Each structure-code item gets a 66 px cell; with at most ten items in a row, the second
        ''' row ends at x 660, left of YOTO_LEFT (679), so the two areas never overlap.
        ''' </summary>
        Private Const CELL_WIDTH As Integer = 66
        ''' <summary>
        ''' The second row starts 72 px down; each row is a 40 px caption, 2 px of space, then the
        ''' boxes at top + 42.
        ''' </summary>
        Private Const ROW_HEIGHT As Integer = 72
        Private Const LABEL_HEIGHT As Integer = 40
        Private Const BOX_GAP As Integer = 2
        Private Const YOTO_LEFT As Integer = 679
        Private Const YOTO1_WIDTH As Integer = 76
        Private Const YOTO23_WIDTH As Integer = 62

        ''' <summary>構造コードの項目の見出しと桁数。1段目は9項目、2段目は10項目。</summary>
        Private Shared ReadOnly KOZO_ITEMS As String() = {
            "構造分類", "分子式Ｃ", "鎖状第三・四Ｃ", "分子式Ｈ", "分子式Ｏ", "分子式Ｎ", "分子式Ｓ", "分子式Ｆ", "分子式Ｃｌ",
            "その他元素１原子番号", "その他元素１数", "その他元素２原子番号", "その他元素２数", "メチレン鎖数", "環",
            "環の最多Ｃ開始鎖", "Ｃ直結ＯＨ含ＣＯＯＨ", "その他の原子団", "異性体"}
        ''' <summary>
        ''' Parallel to KOZO_ITEMS, giving the digit count of each item. The first nine sum to 12
        ''' and the remaining ten to 12, which makes the 24 boxes that KozoCode1–KozoCode24 address.
        ''' Both arrays must stay the same length, and this total must stay 24.
        ''' </summary>
        Private Shared ReadOnly KOZO_DIGITS As Integer() = {1, 2, 1, 2, 2, 1, 1, 1, 1, 2, 1, 2, 1, 1, 1, 1, 1, 1, 1}
        ''' <summary>
        ''' Items 0–8 go on row 0 and items 9–18 on row 1, so boxes 0–11 (KozoCode1–12) are in the
        ''' first row and boxes 12–23 (KozoCode13–24) in the second.
        ''' </summary>
        Private Const KOZO_FIRST_ROW_ITEMS As Integer = 9

        ''' <summary>
        ''' The 24 structure boxes and the 3 use-code boxes are separate collections, so the
        ''' KozoCode and YotoCode properties each index from 0 independently.
        ''' </summary>
        Private ReadOnly _kozoBoxes As New CharBoxes("KOZOCODE", spaceIsEmpty:=True, moveNext:=False)
        Private ReadOnly _yotoBoxes As New CharBoxes("YOTOCODE", spaceIsEmpty:=True, moveNext:=False)
        ''' <summary>
        ''' Backing value for AllReadOnly; it records the last value that was set, not the current
        ''' state of the boxes.
        ''' </summary>
        Private _allReadOnly As Boolean

        Public Sub New()
            Me.SuspendLayout()

            '構造コード欄
            For i As Integer = 0 To KOZO_ITEMS.Length - 1
                ' Row and column come from the item index. E.g. item 9 (その他元素１原子番号) becomes row 1,
                ' column 0, and is placed at x 0, y 72.
                Dim row As Integer = If(i < KOZO_FIRST_ROW_ITEMS, 0, 1)
                Dim col As Integer = If(i < KOZO_FIRST_ROW_ITEMS, i, i - KOZO_FIRST_ROW_ITEMS)
                AddItem(KOZO_ITEMS(i), KOZO_DIGITS(i), col * CELL_WIDTH, row * ROW_HEIGHT, CELL_WIDTH, _kozoBoxes)
            Next

            '用途コード欄
            AddItem("中間物の有無", 1, YOTO_LEFT, 0, YOTO1_WIDTH, _yotoBoxes)
            ' The use-code items share the top row starting at x 679. The 1-digit item sits in a
            ' 76 px cell, then the 2-digit use number sits in a 62 px cell at x 755, so _yotoBoxes
            ' holds indices 0, 1 and 2 in that order.
            AddItem("用途番号", 2, YOTO_LEFT + YOTO1_WIDTH, 0, YOTO23_WIDTH, _yotoBoxes)

            Me.Name = "StructuralFormulaControl"
            ' The size covers the right edge of the use-code area (679 + 76 + 62 = 817 px) and two
            ' rows plus 8 px, which is 152 px high.
            Me.Size = New Size(YOTO_LEFT + YOTO1_WIDTH + YOTO23_WIDTH, 2 * ROW_HEIGHT + 8)
            Me.ResumeLayout(False)
        End Sub

        ''' <summary>
        ''' 見出しと1文字ずつのテキストボックスを1項目分置く
        ''' </summary>
        Private Sub AddItem(caption As String, digits As Integer, left As Integer, top As Integer, width As Integer,
                            boxes As CharBoxes)
            Dim lbl As New Label()
            lbl.Text = caption
            lbl.Font = New Font("MS UI Gothic", 9.0!)
            lbl.TextAlign = ContentAlignment.BottomCenter
            lbl.Location = New Point(left, top)
            ' The label is 2 px narrower than its cell, leaving a gap between neighbouring
            ' captions; bottom-centre alignment puts each caption just above its boxes.
            lbl.Size = New Size(width - 2, LABEL_HEIGHT)
            Me.Controls.Add(lbl)

            ' This is the total width of the item's boxes: one box width per digit plus a 2 px gap
            ' between each pair, e.g. 2 × BOX_WIDTH + 2 for a two-digit item.
            Dim boxesWidth As Integer = digits * CharBoxes.BOX_WIDTH + (digits - 1) * BOX_GAP
            ' Centres the boxes under the label width (width - 2). Integer division drops an odd
            ' pixel to the left, and a row wider than the label would start left of its cell.
            Dim boxLeft As Integer = left + (width - 2 - boxesWidth) \ 2
            ' The boxes start 2 px below the 40 px caption.
            boxes.AddRow(Me, digits, boxLeft, top + LABEL_HEIGHT + 2, BOX_GAP)
        End Sub

        ''' <summary>
        ''' 構造コード全体（24文字。空の桁は半角スペース）
        ''' </summary>
        <Category("構造コード")>
        Public Property KozoCode As String
            Get
                ' Reads only the 24 structure boxes; the use-code boxes are not part of this
                ' value.
                Return _kozoBoxes.JoinText()
            End Get
            Set(value As String)
                ' 25文字目以降は捨て、足りない桁とスペースの桁は空にする
                _kozoBoxes.SplitText(value)
            End Set
        End Property

        ''' <summary>
        ''' Given the item order in the constructor, KozoCode1 is 構造分類, and KozoCode2/KozoCode3 are
        ''' the two digits of 分子式Ｃ; every KozoCodeN reads and writes box N-1.
        ''' </summary>
        <Category("構造コード")>
        Public Property KozoCode1 As String
            Get
                Return _kozoBoxes(0).Text
            End Get
            Set(value As String)
                _kozoBoxes.SetText(0, value)
            End Set
        End Property

        <Category("構造コード")>
        Public Property KozoCode2 As String
            Get
                Return _kozoBoxes(1).Text
            End Get
            Set(value As String)
                _kozoBoxes.SetText(1, value)
            End Set
        End Property

        <Category("構造コード")>
        Public Property KozoCode3 As String
            Get
                Return _kozoBoxes(2).Text
            End Get
            Set(value As String)
                _kozoBoxes.SetText(2, value)
            End Set
        End Property

        ''' <summary>
        ''' KozoCode4 is 鎖状第三・四Ｃ; KozoCode5–6 and KozoCode7–8 are the two-digit 分子式Ｈ and 分子式Ｏ.
        ''' </summary>
        <Category("構造コード")>
        Public Property KozoCode4 As String
            Get
                Return _kozoBoxes(3).Text
            End Get
            Set(value As String)
                _kozoBoxes.SetText(3, value)
            End Set
        End Property

        <Category("構造コード")>
        Public Property KozoCode5 As String
            Get
                Return _kozoBoxes(4).Text
            End Get
            Set(value As String)
                _kozoBoxes.SetText(4, value)
            End Set
        End Property

        <Category("構造コード")>
        Public Property KozoCode6 As String
            Get
                Return _kozoBoxes(5).Text
            End Get
            Set(value As String)
                _kozoBoxes.SetText(5, value)
            End Set
        End Property

        <Category("構造コード")>
        Public Property KozoCode7 As String
            Get
                Return _kozoBoxes(6).Text
            End Get
            Set(value As String)
                _kozoBoxes.SetText(6, value)
            End Set
        End Property

        <Category("構造コード")>
        Public Property KozoCode8 As String
            Get
                Return _kozoBoxes(7).Text
            End Get
            Set(value As String)
                _kozoBoxes.SetText(7, value)
            End Set
        End Property

        ''' <summary>
        ''' KozoCode9–12 are the single-digit Ｎ, Ｓ, Ｆ and Ｃｌ items, which end the first row.
        ''' </summary>
        <Category("構造コード")>
        Public Property KozoCode9 As String
            Get
                Return _kozoBoxes(8).Text
            End Get
            Set(value As String)
                _kozoBoxes.SetText(8, value)
            End Set
        End Property

        <Category("構造コード")>
        Public Property KozoCode10 As String
            Get
                Return _kozoBoxes(9).Text
            End Get
            Set(value As String)
                _kozoBoxes.SetText(9, value)
            End Set
        End Property

        <Category("構造コード")>
        Public Property KozoCode11 As String
            Get
                Return _kozoBoxes(10).Text
            End Get
            Set(value As String)
                _kozoBoxes.SetText(10, value)
            End Set
        End Property

        <Category("構造コード")>
        Public Property KozoCode12 As String
            Get
                Return _kozoBoxes(11).Text
            End Get
            Set(value As String)
                _kozoBoxes.SetText(11, value)
            End Set
        End Property

        ''' <summary>
        ''' KozoCode13 is the first box of the second row; together with KozoCode14 it holds
        ''' その他元素１原子番号, and KozoCode15 is その他元素１数.
        ''' </summary>
        <Category("構造コード")>
        Public Property KozoCode13 As String
            Get
                Return _kozoBoxes(12).Text
            End Get
            Set(value As String)
                _kozoBoxes.SetText(12, value)
            End Set
        End Property

        <Category("構造コード")>
        Public Property KozoCode14 As String
            Get
                Return _kozoBoxes(13).Text
            End Get
            Set(value As String)
                _kozoBoxes.SetText(13, value)
            End Set
        End Property

        <Category("構造コード")>
        Public Property KozoCode15 As String
            Get
                Return _kozoBoxes(14).Text
            End Get
            Set(value As String)
                _kozoBoxes.SetText(14, value)
            End Set
        End Property

        ''' <summary>
        ''' KozoCode16–17 hold その他元素２原子番号, and KozoCode18 holds its count.
        ''' </summary>
        <Category("構造コード")>
        Public Property KozoCode16 As String
            Get
                Return _kozoBoxes(15).Text
            End Get
            Set(value As String)
                _kozoBoxes.SetText(15, value)
            End Set
        End Property

        <Category("構造コード")>
        Public Property KozoCode17 As String
            Get
                Return _kozoBoxes(16).Text
            End Get
            Set(value As String)
                _kozoBoxes.SetText(16, value)
            End Set
        End Property

        <Category("構造コード")>
        Public Property KozoCode18 As String
            Get
                Return _kozoBoxes(17).Text
            End Get
            Set(value As String)
                _kozoBoxes.SetText(17, value)
            End Set
        End Property

        ''' <summary>
        ''' From KozoCode19 to KozoCode24 each item has one digit: メチレン鎖数, 環, 環の最多Ｃ開始鎖, Ｃ直結ＯＨ含ＣＯＯＨ,
        ''' その他の原子団 and 異性体.
        ''' </summary>
        <Category("構造コード")>
        Public Property KozoCode19 As String
            Get
                Return _kozoBoxes(18).Text
            End Get
            Set(value As String)
                _kozoBoxes.SetText(18, value)
            End Set
        End Property

        <Category("構造コード")>
        Public Property KozoCode20 As String
            Get
                Return _kozoBoxes(19).Text
            End Get
            Set(value As String)
                _kozoBoxes.SetText(19, value)
            End Set
        End Property

        <Category("構造コード")>
        Public Property KozoCode21 As String
            Get
                Return _kozoBoxes(20).Text
            End Get
            Set(value As String)
                _kozoBoxes.SetText(20, value)
            End Set
        End Property

        <Category("構造コード")>
        Public Property KozoCode22 As String
            Get
                Return _kozoBoxes(21).Text
            End Get
            Set(value As String)
                _kozoBoxes.SetText(21, value)
            End Set
        End Property

        <Category("構造コード")>
        Public Property KozoCode23 As String
            Get
                Return _kozoBoxes(22).Text
            End Get
            Set(value As String)
                _kozoBoxes.SetText(22, value)
            End Set
        End Property

        ''' <summary>
        ''' This is the last box, index 23; KOZO_DIGITS must total 24 for this index to exist.
        ''' </summary>
        <Category("構造コード")>
        Public Property KozoCode24 As String
            Get
                Return _kozoBoxes(23).Text
            End Get
            Set(value As String)
                _kozoBoxes.SetText(23, value)
            End Set
        End Property

        ''' <summary>中間物の有無（"+"、"-"または空）</summary>
        <Category("用途コード")>
        Public Property YotoCode1 As String
            Get
                Return _yotoBoxes(0).Text
            End Get
            Set(value As String)
                _yotoBoxes.SetText(0, value)
            End Set
        End Property

        ''' <summary>用途番号の1文字目</summary>
        <Category("用途コード")>
        Public Property YotoCode2 As String
            Get
                Return _yotoBoxes(1).Text
            End Get
            Set(value As String)
                ' YotoCode2 and YotoCode3 are the two boxes of the 用途番号 item, indices 1 and 2 of
                ' _yotoBoxes.
                _yotoBoxes.SetText(1, value)
            End Set
        End Property

        ''' <summary>用途番号の2文字目</summary>
        <Category("用途コード")>
        Public Property YotoCode3 As String
            Get
                Return _yotoBoxes(2).Text
            End Get
            Set(value As String)
                _yotoBoxes.SetText(2, value)
            End Set
        End Property

        ''' <summary>
        ''' Trueのとき全ての構造コード・用途コードを読取専用にする
        ''' </summary>
        <Category("動作")>
        Public Property AllReadOnly As Boolean
            Get
                ' Returns the stored flag; boxes made read-only or writable one at a time are not
                ' reflected here.
                Return _allReadOnly
            End Get
            Set(value As Boolean)
                ' Applies the value to all 27 boxes (24 structure and 3 use-code), so setting
                ' False also clears read-only on any box that was set individually.
                _allReadOnly = value
                For Each box As TextBox In _kozoBoxes
                    box.ReadOnly = value
                Next
                For Each box As TextBox In _yotoBoxes
                    box.ReadOnly = value
                Next
            End Set
        End Property

        ''' <summary>
        ''' TabStopを中のテキストボックスにも反映する（Falseでタブ移動の対象外になる）
        ''' </summary>
        Protected Overrides Sub OnTabStopChanged(e As EventArgs)
            ' Copies the new TabStop value into every box of both groups before the base call, so
            ' TabStopChanged handlers see the boxes already updated.
            For Each box As TextBox In _kozoBoxes
                box.TabStop = Me.TabStop
            Next
            For Each box As TextBox In _yotoBoxes
                box.TabStop = Me.TabStop
            Next
            MyBase.OnTabStopChanged(e)
        End Sub

    End Class

End Namespace
