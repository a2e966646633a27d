Option Strict On
Option Explicit On

Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Windows.Forms

Namespace Global.Common

    ''' <summary>
    ''' 共通ユーティリティ（構造式(molファイル)と物質名の特殊文字マークアップ）。
    ''' 物質名のマークアップは ↑…↓ が上付き、↓…↑ が下付き、△…▽ がローマ数字、▲…▼ が斜体で、
    ''' CM1/CM1_1 の帳票出力と同じ規則で解釈する。
    ''' molファイルは MDL Molfile (V2000) を読み、原子座標と結合から構造式の GIF 画像を作る。
    ''' ここでの一時ファイルは Application.StartupPath\TMP\ に置く（tmpDelete の対象）。
    ''' </summary>
    Partial Public Class Utils

#Region "物質名の特殊文字"

        ''' <summary>
        ''' 特殊文字（マークアップ）の種類
        ''' </summary>
        Public Enum SpecialStrging
            ''' <summary>上付き（↑…↓）</summary>
            UETSUKI
            ''' <summary>下付き（↓…↑）</summary>
            SHITATSUKI
            ''' <summary>ローマ数字（△…▽、範囲内の数字 1～9 をⅠ～Ⅸにする）</summary>
            ROMAN
            ''' <summary>斜体（▲…▼）</summary>
            ITALIC
        End Enum

        ''' <summary>
        ''' 文字列を指定種類の特殊文字で囲みます。
        ''' </summary>
        ''' <param name="text">囲む文字列（テキストボックスの選択文字列）</param>
        ''' <param name="kind">特殊文字の種類</param>
        ''' <returns>特殊文字で囲んだ文字列。空文字列はそのまま返す（空の範囲は作らない）</returns>
        Public Shared Function AddSpecialString(ByVal text As String, ByVal kind As SpecialStrging) As String
            ' Null or empty input is returned unchanged (Nothing stays Nothing), so an empty
            ' marker pair such as ↑↓ is never produced.
            If String.IsNullOrEmpty(text) Then
                Return text
            End If
            ' 種類（列挙の順）ごとの開始と終了の特殊文字
            Dim marks As String = {"↑↓", "↓↑", "△▽", "▲▼"}(kind)
            ' The enum value indexes the pair, so this array must stay in the order of
            ' SpecialStrging. E.g. SHITATSUKI (1) picks "↓↑", so "2" becomes "↓2↑".
            Return marks(0) & text & marks(1)
        End Function

        ' ConvertSpecialString で文字ごとに持つ書式
        Private Const MARK_SUPER As Integer = 1
        ''' <summary>
        ''' The values are powers of two, so one Integer can hold several at once, e.g. 2 Or 4 = 6
        ''' for an italic subscript.
        ''' </summary>
        Private Const MARK_SUB As Integer = 2
        Private Const MARK_ITALIC As Integer = 4
        ''' <summary>
        ''' Set when the character itself was swapped for a Unicode super/subscript glyph. It keeps
        ''' such runs at full size and separates them from runs that were not swapped.
        ''' </summary>
        Private Const MARK_REPLACED As Integer = 8

        ''' <summary>
        ''' 特殊文字入りの物質名をプレビュー用リッチテキストボックスに書式付きで表示します。
        ''' 解釈は帳票出力（CM1.ButsuNameConvert）と同じ：↑ は下付き中なら下付きを閉じ、そうでなければ上付きを開く
        ''' （↓ はその逆）。閉じられなかった範囲は書式なし。△…▽ 内の数字 1～9（全角も）はローマ数字、
        ''' ▲…▼ は斜体。特殊文字自体は表示しない。改行は帳票と同じく空白にする。
        ''' </summary>
        ''' <param name="source">特殊文字入りの物質名テキストボックス</param>
        ''' <param name="target">プレビュー先のリッチテキストボックス</param>
        Public Shared Sub ConvertSpecialString(ByVal source As TextBox, ByVal target As RichTextBox)
            ' CRLF is replaced first so a Windows line break becomes one space rather than two; a
            ' lone CR or LF is then handled separately.
            Dim text As String = source.Text.Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ")
            ' plain collects only the visible characters, and marks holds the flags for each one
            ' at the same index. Markup characters are consumed and never appended, so all
            ' positions refer to the displayed text.
            Dim plain As New StringBuilder()
            Dim marks As New List(Of Integer)
            ' 開いている範囲の開始位置（-1 は開いていない）
            Dim superStart As Integer = -1
            Dim subStart As Integer = -1
            Dim italicStart As Integer = -1
            Dim isRoman As Boolean = False
            ' Closing a range ORs its flag into every character appended since start. Formatting
            ' is applied only at the close, which is why an unclosed range stays plain, and using
            ' OR lets nested ranges combine.
            Dim close As Action(Of Integer, Integer) =
                Sub(start As Integer, mark As Integer)
                    For i As Integer = start To marks.Count - 1
                        marks(i) = marks(i) Or mark
                    Next
                End Sub

            For Each c As Char In text
                Select Case c
                    ' ↑ closes an open subscript; otherwise it starts a superscript at the current
                    ' position, and a second ↑ while one is open just moves its start. E.g.
                    ' "H↓2↑O": ↓ opens a subscript at 1 and ↑ closes it, giving "H2O" with marks
                    ' [0, 2, 0].
                    Case "↑"c
                        If subStart >= 0 Then
                            close(subStart, MARK_SUB)
                            subStart = -1
                        Else
                            superStart = plain.Length
                        End If
                    ' This mirrors ↑. E.g. "x↑2↓" opens a superscript at 1 and ↓ closes it, giving
                    ' marks [0, 1].
                    Case "↓"c
                        If superStart >= 0 Then
                            close(superStart, MARK_SUPER)
                            superStart = -1
                        Else
                            subStart = plain.Length
                        End If
                    ' Roman mode is a plain toggle applied as each character is appended, not a
                    ' range. Nested △ is not counted, so the first ▽ ends it.
                    Case "△"c
                        isRoman = True
                    Case "▽"c
                        isRoman = False
                    Case "▲"c
                        italicStart = plain.Length
                    ' A ▼ with no open ▲ is dropped silently, like every other markup character.
                    Case "▼"c
                        If italicStart >= 0 Then
                            close(italicStart, MARK_ITALIC)
                            italicStart = -1
                        End If
                    Case Else
                        ' Only 1–9 are converted; 0 is left as is. E.g. '3' gives 3 and
                        ' ConvertNumberToRomen returns Ⅲ (U+2162).
                        If isRoman AndAlso c >= "1"c AndAlso c <= "9"c Then
                            c = ConvertNumberToRomen(AscW(c) - AscW("0"c))
                        ElseIf isRoman AndAlso c >= "１"c AndAlso c <= "９"c Then
                            c = ConvertNumberToRomen(AscW(c) - AscW("０"c))
                        End If
                        plain.Append(c)
                        ' Every appended character starts with no flags; closing a range sets them
                        ' later.
                        marks.Add(0)
                End Select
            Next

            ' Mono の RichTextBox は文字の上下位置（SelectionCharOffset）を無視するので、その場合は
            ' 上付き/下付きの数字・符号・括弧を Unicode の上付き/下付き文字に置き換えて見分けられるようにする
            Const NORMAL_CHARS As String = "0123456789+-=()０１２３４５６７８９＋－＝（）"
            ' The three strings are parallel: position i of NORMAL_CHARS maps to position i here
            ' and in SUB_CHARS, with the full-width half repeating the same glyphs. All three must
            ' stay 30 characters long and in the same order.
            Const SUPER_CHARS As String = "⁰¹²³⁴⁵⁶⁷⁸⁹⁺⁻⁼⁽⁾⁰¹²³⁴⁵⁶⁷⁸⁹⁺⁻⁼⁽⁾"
            Const SUB_CHARS As String = "₀₁₂₃₄₅₆₇₈₉₊₋₌₍₎₀₁₂₃₄₅₆₇₈₉₊₋₌₍₎"
            ' Probes whether the control honours SelectionCharOffset by setting 1 on a
            ' one-character text and reading it back; the probe text is overwritten below.
            target.Text = "x"
            target.SelectAll()
            target.SelectionCharOffset = 1
            Dim offsetWorks As Boolean = (target.SelectionCharOffset = 1)
            Dim chars As Char() = plain.ToString().ToCharArray()
            For i As Integer = 0 To chars.Length - 1
                ' When the offset works, index is -1 and nothing is replaced. Otherwise only
                ' digits, signs and brackets inside a super or subscript range are swapped, and if
                ' both flags are set the superscript form wins.
                Dim index As Integer = If(offsetWorks, -1, NORMAL_CHARS.IndexOf(chars(i)))
                If index >= 0 AndAlso (marks(i) And (MARK_SUPER Or MARK_SUB)) <> 0 Then
                    chars(i) = If((marks(i) And MARK_SUPER) <> 0, SUPER_CHARS(index), SUB_CHARS(index))
                    marks(i) = marks(i) Or MARK_REPLACED
                End If
            Next

            ' The font is taken before the text is reset. The whole text then gets that font and
            ' offset 0, which also undoes the offset of 1 left by the probe.
            Dim baseFont As Font = target.Font
            target.Text = New String(chars)
            target.SelectAll()
            target.SelectionFont = baseFont
            target.SelectionCharOffset = 0

            ' 同じ書式の連続ごとに設定する（上付きと下付きが重なれば上付き）
            Dim runStart As Integer = 0
            ' Walks runs of identical flag values and formats only the non-zero runs, so each run
            ' costs one Select. E.g. marks [0, 2, 0] gives runs 0–1, 1–2 and 2–3.
            While runStart < chars.Length
                Dim mark As Integer = marks(runStart)
                Dim runEnd As Integer = runStart + 1
                While runEnd < chars.Length AndAlso marks(runEnd) = mark
                    runEnd += 1
                End While
                If mark <> 0 Then
                    Dim isScript As Boolean = (mark And (MARK_SUPER Or MARK_SUB)) <> 0
                    ' Italic is added on top of the base style, so any bold or underline from the
                    ' target font is kept.
                    Dim style As FontStyle = If((mark And MARK_ITALIC) <> 0, baseFont.Style Or FontStyle.Italic, baseFont.Style)
                    ' 置き換えた上付き/下付き文字は字形が小さいので元の大きさのまま
                    Dim size As Single = If(isScript AndAlso (mark And MARK_REPLACED) = 0, baseFont.SizeInPoints * 0.7F, baseFont.SizeInPoints)
                    target.Select(runStart, runEnd - runStart)
                    ' Script text that was not swapped is shrunk to 70%, e.g. 9 pt becomes 6.3 pt;
                    ' a new Font is created for each run.
                    target.SelectionFont = New Font(baseFont.FontFamily, size, style, GraphicsUnit.Point)
                    If (mark And MARK_SUPER) <> 0 Then
                        ' Offsets are in pixels and derive from the base font's Height. With a
                        ' Height of 12, a superscript rises round(4.2) = 4 and a subscript drops
                        ' round(2.4) = 2; when both flags are set, only the superscript offset
                        ' applies.
                        target.SelectionCharOffset = CInt(Math.Round(baseFont.Height * 0.35))
                    ElseIf (mark And MARK_SUB) <> 0 Then
                        target.SelectionCharOffset = -CInt(Math.Round(baseFont.Height * 0.2))
                    End If
                End If
                runStart = runEnd
            End While
            ' Collapses the selection to the start so no run stays highlighted.
            target.Select(0, 0)
        End Sub

        ''' <summary>
        ''' 数値をローマ数字の1文字（Ⅰ～Ⅻ、U+2160～U+216B）に変換します。
        ''' </summary>
        ''' <param name="n">1～12（呼出し元は 1～9 を渡す）</param>
        ''' <returns>ローマ数字の文字</returns>
        Public Shared Function ConvertNumberToRomen(ByVal n As Integer) As Char
            ' n = 1–12 gives Ⅰ–Ⅻ. In this file it is only called with 1–9, which gives
            ' U+2160–U+2168.
            Return ChrW(&H2160 + n - 1)
        End Function

#End Region

#Region "構造式(molファイル)"

        ' 混合物チェックで使うメッセージID
        Private Const MOL_BLEND_MESSAGE_ID As String = "MGE036"
        ' ファイル取込失敗のメッセージID（PDF取込と同じ）
        Private Const MOL_IMPORT_ERROR_MESSAGE_ID As String = "MGE007"

        ''' <summary>
        ''' DBに保存されたmolファイルのバイト列から、一時フォルダにmolファイルと構造式画像(GIF)を作成します。
        ''' </summary>
        ''' <param name="molText">
        ''' 作成したmolファイルのパス（出力）。空で渡すと TMP\m_(GUID).mol を作る。
        ''' 申出書モデルの MolFile はパスとして読まれ、保存時にこのファイルの内容がDBへ書き戻される。
        ''' </param>
        ''' <param name="picturePath">
        ''' 構造式画像(GIF)のパス（入出力）。指定済み（CM1 の TMP\k(申出番号).gif）ならそのパスに作り、
        ''' 空なら TMP\k_(GUID).gif を作る。構造を読めなかった場合は画像を作らず空文字列にする。
        ''' </param>
        ''' <param name="molBytes">molファイルのバイト列（MOLFILE列）</param>
        Public Sub CreateMolFile(ByRef molText As String, ByRef picturePath As String, ByVal molBytes As Byte())
            ' With no bytes, nothing is written and both ByRef arguments are left exactly as
            ' passed.
            If molBytes Is Nothing OrElse molBytes.Length = 0 Then
                Return
            End If

            If String.IsNullOrEmpty(molText) Then
                ' Only an empty path gets a new GUID name, so a path supplied by the caller is
                ' overwritten in place.
                molText = MolNewTempPath("m_", ".mol")
            End If
            ' Creates TMP (or the caller's folder) if it is missing; the call does nothing when
            ' the folder already exists.
            Directory.CreateDirectory(Path.GetDirectoryName(molText))
            ' The mol file is written before parsing, so molText points at a complete copy of the
            ' DB bytes even when no picture can be drawn.
            File.WriteAllBytes(molText, molBytes)

            Dim mol As MolStructure = MolParse(molBytes)
            If mol Is Nothing Then
                ' An unreadable structure clears picturePath, including a path the caller passed
                ' in; any GIF already at that path is not deleted.
                picturePath = String.Empty
                Return
            End If
            If String.IsNullOrEmpty(picturePath) Then
                picturePath = MolNewTempPath("k_", ".gif")
            End If
            Directory.CreateDirectory(Path.GetDirectoryName(picturePath))
            ' The picture is drawn from the structure already parsed, not re-read from the file
            ' just written.
            MolSavePicture(mol, picturePath)
        End Sub

        ''' <summary>
        ''' ファイル選択ダイアログでmolファイルを選ばせ、一時フォルダに取り込んで構造式画像(GIF)を作成します。
        ''' </summary>
        ''' <param name="molText">取り込んだmolファイル（TMP内の写し）のパス（出力）</param>
        ''' <param name="picturePath">構造式画像(GIF)のパス（出力）</param>
        ''' <param name="option1">呼出し元はすべて True を渡す。意味を判断できる材料がないため処理では使わない</param>
        ''' <param name="option2">呼出し元はすべて True を渡す。意味を判断できる材料がないため処理では使わない</param>
        ''' <returns>取り込んだ場合True、キャンセルした場合False（出力引数は変更しない）</returns>
        ''' <exception cref="BusinessException">molファイルとして読めない場合（MGE007）</exception>
        Public Function InputMolFile(ByRef molText As String, ByRef picturePath As String, ByVal option1 As Boolean, ByVal option2 As Boolean) As Boolean
            ' The bytes are read inside the dialog's Using block, so the dialog is disposed before
            ' parsing and copying.
            Dim molBytes As Byte()
            Using dialog As New OpenFileDialog()
                dialog.InitialDirectory = Global.OfferSystem.Constants.DIALOG_INITIAL_DIRECTORY_PATH
                dialog.Filter = "molファイル (*.mol)|*.mol"
                ' Cancelling returns False before anything is read, leaving molText and
                ' picturePath untouched.
                If dialog.ShowDialog() <> DialogResult.OK Then
                    Return False
                End If
                molBytes = File.ReadAllBytes(dialog.FileName)
            End Using
            ' The file is validated before any temp file is made, so an unreadable file leaves no
            ' copy in TMP; CreateMolFile then parses the same bytes again.
            If MolParse(molBytes) Is Nothing Then
                Throw New BusinessException(Me.GetMessage(MOL_IMPORT_ERROR_MESSAGE_ID))
            End If

            ' Empty paths force CreateMolFile to create new GUID-named files instead of
            ' overwriting the caller's current ones. The ByRef arguments change only after it
            ' returns without an exception.
            Dim newMolPath As String = String.Empty
            Dim newPicturePath As String = String.Empty
            Me.CreateMolFile(newMolPath, newPicturePath, molBytes)
            molText = newMolPath
            ' Because the bytes already parsed, CreateMolFile always sets a picture path here, so
            ' True comes with both paths filled.
            picturePath = newPicturePath
            Return True
        End Function

        ''' <summary>
        ''' 構造式(molファイル)と「高分子化合物の記載」「主成分を記載」「原料の記載」の整合性をチェックします。
        ''' molファイルが複数の独立した成分（結合でつながらない構造の集まり＝混合物）からなるのに、
        ''' 高分子化合物・主成分・原料の記載がすべて「無」の場合はエラーとします。
        ''' </summary>
        ''' <param name="molFile">molファイルのパス（InputMolFile・CreateMolFile が TMP に作った写し）</param>
        ''' <param name="polymerExists">高分子化合物の記載 有</param>
        ''' <param name="polymerNone">高分子化合物の記載 無</param>
        ''' <param name="materialNone">原料の記載 無</param>
        ''' <param name="principalNone">主成分を記載 無</param>
        ''' <exception cref="BusinessException">整合しない場合</exception>
        Public Sub ValidateCheckBlend(ByVal molFile As String, ByVal polymerExists As Boolean, ByVal polymerNone As Boolean, ByVal materialNone As Boolean, ByVal principalNone As Boolean)
            ' With no structure file there is nothing to check.
            If String.IsNullOrEmpty(molFile) Then
                Return
            End If
            ' いずれかの記載が有なら、複数成分の構造式でもよい
            If polymerExists OrElse Not (polymerNone AndAlso materialNone AndAlso principalNone) Then
                ' The check runs only when 高分子化合物 is not 有 and all three 無 flags are set. E.g.
                ' polymerNone and materialNone True but principalNone False returns here.
                Return
            End If

            ' The file is re-read from disk on each call. A structure that cannot be parsed passes
            ' the check, and a read failure is not caught here.
            Dim mol As MolStructure = MolParse(File.ReadAllBytes(molFile))
            ' E.g. two molecules with no bond between them count as 2 components and raise MGE036.
            If mol IsNot Nothing AndAlso MolCountComponents(mol) > 1 Then
                Throw New BusinessException(Me.GetMessage(MOL_BLEND_MESSAGE_ID))
            End If
        End Sub

#Region "molファイル 内部処理"

        ''' <summary>molファイルの解析結果（描画と成分数の判定に使う分だけ）</summary>
        Private NotInheritable Class MolStructure
            ''' <summary>
            ''' Atoms keep file order, so bond indices refer to positions in this list.
            ''' </summary>
            Public ReadOnly Atoms As New List(Of MolAtom)
            Public ReadOnly Bonds As New List(Of MolBond)
        End Class

        ''' <summary>原子（座標・元素記号）</summary>
        Private NotInheritable Class MolAtom
            ''' <summary>
            ''' These are raw file coordinates with Y pointing up; MolSavePicture flips Y when
            ''' drawing.
            ''' </summary>
            Public X As Double
            Public Y As Double
            ''' <summary>
            ''' The trimmed element symbol; only "C" gets special treatment when drawing.
            ''' </summary>
            Public Symbol As String
        End Class

        ''' <summary>結合（原子は0始まりの添字、Order 1:単 2:二重 3:三重）</summary>
        Private NotInheritable Class MolBond
            ''' <summary>
            ''' Converted by MolParse from the 1-based atom numbers in the file.
            ''' </summary>
            Public Atom1 As Integer
            Public Atom2 As Integer
            ''' <summary>
            ''' Any value other than 2 or 3 is drawn as a single line.
            ''' </summary>
            Public Order As Integer
        End Class

        ''' <summary>Application.StartupPath\TMP\ 下の新しい一時ファイル名を返します。</summary>
        Private Shared Function MolNewTempPath(ByVal prefix As String, ByVal extension As String) As String
            ' The "N" format gives 32 hex digits without hyphens, e.g. k_ followed by 32 hex
            ' digits and .gif. The TMP folder is not created here.
            Return Path.Combine(Application.StartupPath, "TMP", prefix & Guid.NewGuid().ToString("N") & extension)
        End Function

        ''' <summary>
        ''' V2000 形式のmolファイルを解析します（固定桁の原子ブロックと結合ブロックのみ）。
        ''' 読めない場合・原子がない場合は Nothing。
        ''' </summary>
        Private Shared Function MolParse(ByVal molBytes As Byte()) As MolStructure
            ' 1バイト=1文字で読む（桁位置を崩さない。見出し行の2バイト文字は使わない）
            Dim lines As String() = Encoding.GetEncoding(28591).GetString(molBytes).Replace(vbCr, "").Split(ControlChars.Lf)
            ' The counts line is lines(3), after three header lines. Atom lines start at lines(4),
            ' and the bond lines follow directly after the atoms.
            Try
                ' The atom count is in columns 1–3 and the bond count in 4–6; Integer.Parse
                ' accepts the leading spaces of right-aligned fields such as "  5".
                Dim atomCount As Integer = Integer.Parse(lines(3).Substring(0, 3), CultureInfo.InvariantCulture)
                Dim bondCount As Integer = Integer.Parse(lines(3).Substring(3, 3), CultureInfo.InvariantCulture)
                ' With no atoms there is nothing to draw or count, so the result is Nothing, just
                ' as for an unreadable file.
                If atomCount = 0 Then
                    Return Nothing
                End If
                Dim mol As New MolStructure()
                For i As Integer = 0 To atomCount - 1
                    Dim line As String = lines(4 + i)
                    ' X is columns 1–10 and Y is 11–20; Z (21–30) is skipped because only a 2D
                    ' picture is drawn, and the symbol is columns 32–34.
                    mol.Atoms.Add(New MolAtom With {
                        .X = Double.Parse(line.Substring(0, 10), CultureInfo.InvariantCulture),
                        .Y = Double.Parse(line.Substring(10, 10), CultureInfo.InvariantCulture),
                        .Symbol = line.Substring(31, 3).Trim()})
                Next
                For i As Integer = 0 To bondCount - 1
                    Dim line As String = lines(4 + atomCount + i)
                    ' Each bond line holds the first atom, second atom and bond type in
                    ' three-character fields; the atom numbers are made 0-based here.
                    mol.Bonds.Add(New MolBond With {
                        .Atom1 = Integer.Parse(line.Substring(0, 3), CultureInfo.InvariantCulture) - 1,
                        .Atom2 = Integer.Parse(line.Substring(3, 3), CultureInfo.InvariantCulture) - 1,
                        .Order = Integer.Parse(line.Substring(6, 3), CultureInfo.InvariantCulture)})
                Next
                Return mol
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is ArgumentOutOfRangeException OrElse TypeOf ex Is IndexOutOfRangeException
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' 結合でつながった成分の数を数えます。
        ''' </summary>
        Private Shared Function MolCountComponents(ByVal mol As MolStructure) As Integer
            ' 原子ごとの成分番号。結合ごとに両端の成分の番号を揃え、最後に残った番号の数を数える
            Dim component As Integer() = Enumerable.Range(0, mol.Atoms.Count).ToArray()
            ' Each bond relabels every atom carrying Atom2's label with Atom1's label. E.g. 3
            ' atoms with bonds 0-1 then 1-2: [0,1,2] → [0,0,2] → [0,0,0], one component; without
            ' the second bond the result is 2.
            For Each bond As MolBond In mol.Bonds
                Dim merged As Integer = component(bond.Atom2)
                For i As Integer = 0 To component.Length - 1
                    If component(i) = merged Then
                        component(i) = component(bond.Atom1)
                    End If
                Next
            Next
            ' The number of distinct labels left is the component count; the work grows with bonds
            ' × atoms.
            Return component.Distinct().Count()
        End Function

        ''' <summary>
        ''' 構造式を描いて GIF で保存します（白地に黒線。炭素以外の原子と結合のない炭素は元素記号で表示）。
        ''' </summary>
        Private Shared Sub MolSavePicture(ByVal mol As MolStructure, ByVal picturePath As String)
            Const BOND_PIXELS As Double = 40.0
            Const FONT_PIXELS As Single = 17.0F
            Const GAP As Single = 6.0F
            ' This margin applies on every side; it also leaves room for the labels of atoms on
            ' the edge.
            Const MARGIN As Integer = 40

            ' 倍率：結合長の平均が BOND_PIXELS になるように（結合がなければ標準の結合長 1.5 として）
            Dim total As Double = 0.0
            For Each bond As MolBond In mol.Bonds
                Dim a As MolAtom = mol.Atoms(bond.Atom1)
                Dim b As MolAtom = mol.Atoms(bond.Atom2)
                total += Math.Sqrt((a.X - b.X) ^ 2 + (a.Y - b.Y) ^ 2)
            Next
            ' E.g. an average bond length of 2.0 gives a scale of 20 px per unit. With no bonds,
            ' or only zero-length ones, total is 0 and 1.5 is used, giving about 26.7.
            Dim scale As Double = BOND_PIXELS / If(total > 0.0, total / mol.Bonds.Count, 1.5)

            Dim minX As Double = mol.Atoms.Min(Function(a) a.X)
            Dim maxY As Double = mol.Atoms.Max(Function(a) a.Y)
            ' E.g. at scale 20, an X range of 3.0 gives 60 + 80 = 140 px; a single atom gives an
            ' 80 × 80 image.
            Dim width As Integer = CInt(Math.Ceiling((mol.Atoms.Max(Function(a) a.X) - minX) * scale)) + MARGIN * 2
            Dim height As Integer = CInt(Math.Ceiling((maxY - mol.Atoms.Min(Function(a) a.Y)) * scale)) + MARGIN * 2
            ' 画面座標（Y は下向き）
            Dim points As PointF() = mol.Atoms.Select(Function(a) New PointF(CSng(MARGIN + (a.X - minX) * scale), CSng(MARGIN + (maxY - a.Y) * scale))).ToArray()

            ' Drawn at 32 bpp with antialiasing first, then copied into the 8-bit grayscale image
            ' below for saving.
            Using bitmap As New Bitmap(width, height, PixelFormat.Format32bppArgb)
                Using g As Graphics = Graphics.FromImage(bitmap),
                        pen As New Pen(Color.Black, 1.6F),
                        font As New Font(FontFamily.GenericSansSerif, FONT_PIXELS, FontStyle.Regular, GraphicsUnit.Pixel)
                    g.SmoothingMode = SmoothingMode.AntiAlias
                    g.Clear(Color.White)

                    ' 結合（二重結合は中心線の両側に1本ずつ、三重結合は中心線と両側）
                    For Each bond As MolBond In mol.Bonds
                        Dim p1 As PointF = points(bond.Atom1)
                        Dim p2 As PointF = points(bond.Atom2)
                        Dim len As Single = CSng(Math.Sqrt((p2.X - p1.X) ^ 2 + (p2.Y - p1.Y) ^ 2))
                        ' Two atoms at the same point give a length of 0; skipping the bond avoids
                        ' dividing by zero for the normal below.
                        If len = 0.0F Then
                            Continue For
                        End If
                        ' The unit normal to the bond, used to shift parallel lines sideways.
                        Dim nx As Single = -(p2.Y - p1.Y) / len
                        Dim ny As Single = (p2.X - p1.X) / len
                        ' Double bonds get two lines at ±3 px (GAP / 2) with no centre line;
                        ' triple bonds get lines at −6, 0 and +6 px; anything else gets one line.
                        Dim offsets As Single() = If(bond.Order = 2, {-GAP / 2, GAP / 2}, If(bond.Order = 3, {-GAP, 0.0F, GAP}, {0.0F}))
                        For Each o As Single In offsets
                            g.DrawLine(pen, p1.X + nx * o, p1.Y + ny * o, p2.X + nx * o, p2.Y + ny * o)
                        Next
                    Next

                    ' 元素記号（白地で重ねて結合線の端を隠す）
                    Dim bonded As New HashSet(Of Integer)(mol.Bonds.SelectMany(Function(b) {b.Atom1, b.Atom2}))
                    ' Labels are drawn after every bond, so their white background hides the bond
                    ' ends underneath.
                    For i As Integer = 0 To mol.Atoms.Count - 1
                        Dim symbol As String = mol.Atoms(i).Symbol
                        ' Bonded carbons are left implicit; an unbonded carbon, e.g. a lone C
                        ' atom, still shows its symbol.
                        If symbol = "C" AndAlso bonded.Contains(i) Then
                            Continue For
                        End If
                        Dim size As SizeF = g.MeasureString(symbol, font)
                        ' The label box is centred on the atom's point using the measured string
                        ' size.
                        Dim left As Single = points(i).X - size.Width / 2
                        Dim top As Single = points(i).Y - size.Height / 2
                        g.FillRectangle(Brushes.White, left, top, size.Width, size.Height)
                        g.DrawString(symbol, font, Brushes.Black, left, top)
                    Next
                End Using

                ' libgdiplus は32bitの画像を GIF にすると色を減らして白も灰色にするので、
                ' 灰色256階調パレットの8bitインデックス画像に写してから保存する（白地に黒なので緑の値を階調にする）
                Dim rect As New Rectangle(0, 0, width, height)
                ' The target image uses 8 bits per pixel, where each byte is a palette index.
                Using gray As New Bitmap(width, height, PixelFormat.Format8bppIndexed)
                    ' Palette returns a copy, so the edited copy must be assigned back, as is done
                    ' after the loop.
                    Dim palette As ColorPalette = gray.Palette
                    For i As Integer = 0 To 255
                        ' Palette index i is the gray (i, i, i), so a byte value is its own gray
                        ' level: 0 is black and 255 is white.
                        palette.Entries(i) = Color.FromArgb(i, i, i)
                    Next
                    gray.Palette = palette
                    Dim sourceData As BitmapData = bitmap.LockBits(rect, ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
                    Dim grayData As BitmapData = gray.LockBits(rect, ImageLockMode.WriteOnly, PixelFormat.Format8bppIndexed)
                    ' The buffers are sized by stride, which can be larger than the row width;
                    ' padding bytes in levels stay 0.
                    Dim source(sourceData.Stride * height - 1) As Byte
                    Dim levels(grayData.Stride * height - 1) As Byte
                    Marshal.Copy(sourceData.Scan0, source, 0, source.Length)
                    For y As Integer = 0 To height - 1
                        For x As Integer = 0 To width - 1
                            ' In 32 bpp ARGB memory each pixel is stored as B, G, R, A, so offset
                            ' +1 is green. For black, white and antialiased gray this equals the
                            ' gray level, e.g. white gives 255 and maps to index 255.
                            levels(y * grayData.Stride + x) = source(y * sourceData.Stride + x * 4 + 1)
                        Next
                    Next
                    Marshal.Copy(levels, 0, grayData.Scan0, levels.Length)
                    bitmap.UnlockBits(sourceData)
                    gray.UnlockBits(grayData)
                    ' Saved as a GIF from the indexed image; the 32 bpp bitmap serves only as the
                    ' drawing surface and is disposed by the outer Using.
                    gray.Save(picturePath, ImageFormat.Gif)
                End Using
            End Using
        End Sub

#End Region

#End Region

    End Class

End Namespace
