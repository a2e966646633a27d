Option Strict On
Option Explicit On

Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Text
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Namespace Global.Common

    ''' <summary>
    ''' 共通ユーティリティ（構造式(molファイル)と物質名の特殊文字マークアップ）。
    ''' 物質名のマークアップは ↑…↓ が上付き、↓…↑ が下付き、△…▽ がローマ数字、▲…▼ が斜体で、
    ''' CM1/CM1_1 の帳票出力と同じ規則で解釈する。
    ''' molファイルは MDL Molfile (V2000、V3000) を読み、原子座標と結合から構造式の GIF 画像を作る。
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
            If String.IsNullOrEmpty(text) Then
                Return text
            End If
            Select Case kind
                Case SpecialStrging.UETSUKI
                    Return "↑" & text & "↓"
                Case SpecialStrging.SHITATSUKI
                    Return "↓" & text & "↑"
                Case SpecialStrging.ROMAN
                    Return "△" & text & "▽"
                Case SpecialStrging.ITALIC
                    Return "▲" & text & "▼"
                Case Else
                    Return text
            End Select
        End Function

        ''' <summary>
        ''' 特殊文字入りの物質名をプレビュー用リッチテキストボックスに書式付きで表示します。
        ''' 解釈は帳票出力（CM1.ButsuNameConvert）と同じ：↑ は下付き中なら下付きを閉じ、そうでなければ上付きを開く
        ''' （↓ はその逆）。閉じられなかった範囲は書式なし。△…▽ 内の数字 1～9（全角も）はローマ数字、
        ''' ▲…▼ は斜体。特殊文字自体は表示しない。改行は帳票と同じく空白にする。
        ''' source の文字列は画面に表示している（UnEscapeString 済みの）ものをそのまま使う。
        ''' </summary>
        ''' <param name="source">特殊文字入りの物質名テキストボックス</param>
        ''' <param name="target">プレビュー先のリッチテキストボックス</param>
        Public Shared Sub ConvertSpecialString(ByVal source As TextBox, ByVal target As RichTextBox)
            If source Is Nothing OrElse target Is Nothing Then
                Return
            End If

            Dim text As String = If(source.Text, String.Empty).Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ")
            Dim plain As New StringBuilder()
            Dim superSpans As New List(Of Integer())
            Dim subSpans As New List(Of Integer())
            Dim italicSpans As New List(Of Integer())
            Dim isSuper As Boolean = False
            Dim isSub As Boolean = False
            Dim isRoman As Boolean = False
            Dim isItalic As Boolean = False
            Dim superStart As Integer = 0
            Dim subStart As Integer = 0
            Dim italicStart As Integer = 0

            For Each c As Char In text
                Select Case c
                    Case "↑"c
                        If isSub Then
                            isSub = False
                            subSpans.Add({subStart, plain.Length - subStart})
                        Else
                            isSuper = True
                            superStart = plain.Length
                        End If
                        Continue For
                    Case "↓"c
                        If isSuper Then
                            isSuper = False
                            superSpans.Add({superStart, plain.Length - superStart})
                        Else
                            isSub = True
                            subStart = plain.Length
                        End If
                        Continue For
                    Case "△"c
                        isRoman = True
                        Continue For
                    Case "▽"c
                        isRoman = False
                        Continue For
                    Case "▲"c
                        isItalic = True
                        italicStart = plain.Length
                        Continue For
                    Case "▼"c
                        isItalic = False
                        italicSpans.Add({italicStart, plain.Length - italicStart})
                        Continue For
                End Select

                Dim output As Char = c
                If isRoman Then
                    Dim digit As Integer = 0
                    If c >= "1"c AndAlso c <= "9"c Then
                        digit = AscW(c) - AscW("0"c)
                    ElseIf c >= "１"c AndAlso c <= "９"c Then
                        digit = AscW(c) - AscW("０"c)
                    End If
                    If digit <> 0 Then
                        output = ConvertNumberToRomen(digit)
                    End If
                End If
                plain.Append(output)
            Next

            ' 文字ごとの書式（上付き/下付き/斜体）を決めてから、同じ書式の連続ごとに設定する
            Dim length As Integer = plain.Length
            Dim superFlags(length) As Boolean
            Dim subFlags(length) As Boolean
            Dim italicFlags(length) As Boolean
            For Each span As Integer() In superSpans
                For i As Integer = span(0) To span(0) + span(1) - 1
                    superFlags(i) = True
                Next
            Next
            For Each span As Integer() In subSpans
                For i As Integer = span(0) To span(0) + span(1) - 1
                    subFlags(i) = True
                Next
            Next
            For Each span As Integer() In italicSpans
                For i As Integer = span(0) To span(0) + span(1) - 1
                    italicFlags(i) = True
                Next
            Next

            Dim baseFont As Font = target.Font
            Dim smallSize As Single = Math.Max(1.0F, baseFont.SizeInPoints * 0.7F)
            Dim superOffset As Integer = CInt(Math.Round(baseFont.Height * 0.35))
            Dim subOffset As Integer = -CInt(Math.Round(baseFont.Height * 0.2))

            target.Clear()
            target.Text = plain.ToString()
            target.SelectAll()
            target.SelectionFont = baseFont
            target.SelectionCharOffset = 0

            ' 文字の上下位置（SelectionCharOffset）が効かない環境（Mono の RichTextBox）では、
            ' 数字・符号・括弧を Unicode の上付き/下付き文字に置き換えて上付きと下付きを見分けられるようにする
            Dim replaced(length) As Boolean
            If length > 0 AndAlso (superSpans.Count > 0 OrElse subSpans.Count > 0) Then
                target.Select(0, 1)
                target.SelectionCharOffset = 1
                Dim offsetSupported As Boolean = (target.SelectionCharOffset = 1)
                target.SelectionCharOffset = 0
                If Not offsetSupported Then
                    Dim chars As Char() = plain.ToString().ToCharArray()
                    For i As Integer = 0 To length - 1
                        Dim mapped As Char = chars(i)
                        If superFlags(i) Then
                            mapped = MarkupScriptChar(chars(i), True)
                        ElseIf subFlags(i) Then
                            mapped = MarkupScriptChar(chars(i), False)
                        End If
                        If mapped <> chars(i) Then
                            chars(i) = mapped
                            replaced(i) = True
                        End If
                    Next
                    target.Text = New String(chars)
                    target.SelectAll()
                    target.SelectionFont = baseFont
                End If
            End If

            Dim runStart As Integer = 0
            While runStart < length
                Dim runEnd As Integer = runStart + 1
                While runEnd < length AndAlso superFlags(runEnd) = superFlags(runStart) _
                        AndAlso subFlags(runEnd) = subFlags(runStart) _
                        AndAlso italicFlags(runEnd) = italicFlags(runStart) _
                        AndAlso replaced(runEnd) = replaced(runStart)
                    runEnd += 1
                End While

                Dim superOn As Boolean = superFlags(runStart)
                Dim subOn As Boolean = subFlags(runStart) AndAlso Not superOn
                Dim italicOn As Boolean = italicFlags(runStart)
                If superOn OrElse subOn OrElse italicOn Then
                    Dim style As FontStyle = baseFont.Style
                    If italicOn Then
                        style = style Or FontStyle.Italic
                    End If
                    ' 置き換えた上付き/下付き文字は字形が小さいので元の大きさのまま
                    Dim size As Single = If((superOn OrElse subOn) AndAlso Not replaced(runStart), smallSize, baseFont.SizeInPoints)
                    target.Select(runStart, runEnd - runStart)
                    target.SelectionFont = New Font(baseFont.FontFamily, size, style, GraphicsUnit.Point)
                    If superOn Then
                        target.SelectionCharOffset = superOffset
                    ElseIf subOn Then
                        target.SelectionCharOffset = subOffset
                    End If
                End If
                runStart = runEnd
            End While

            target.Select(0, 0)
        End Sub

        ''' <summary>
        ''' 上付き/下付きにする文字に対応する Unicode の上付き/下付き文字（ないものはそのまま）。
        ''' </summary>
        Private Shared Function MarkupScriptChar(ByVal c As Char, ByVal isSuper As Boolean) As Char
            Const NORMAL_CHARS As String = "0123456789+-=()０１２３４５６７８９＋－＝（）"
            Const SUPER_CHARS As String = "⁰¹²³⁴⁵⁶⁷⁸⁹⁺⁻⁼⁽⁾⁰¹²³⁴⁵⁶⁷⁸⁹⁺⁻⁼⁽⁾"
            Const SUB_CHARS As String = "₀₁₂₃₄₅₆₇₈₉₊₋₌₍₎₀₁₂₃₄₅₆₇₈₉₊₋₌₍₎"
            Dim index As Integer = NORMAL_CHARS.IndexOf(c)
            If index < 0 Then
                Return c
            End If
            Return If(isSuper, SUPER_CHARS(index), SUB_CHARS(index))
        End Function

        ''' <summary>
        ''' 数値をローマ数字の1文字（Ⅰ～Ⅻ、U+2160～U+216B）に変換します。
        ''' </summary>
        ''' <param name="n">1～12（呼出し元は 1～9 を渡す）</param>
        ''' <returns>ローマ数字の文字</returns>
        Public Shared Function ConvertNumberToRomen(ByVal n As Integer) As Char
            If n < 1 OrElse n > 12 Then
                Throw New ArgumentOutOfRangeException("n", n, "1～12 の数値を指定してください。")
            End If
            Return ChrW(&H2160 + n - 1)
        End Function

#End Region

#Region "構造式(molファイル)"

        ''' <summary>
        ''' 混合物チェックで使うメッセージID
        ''' </summary>
        Private Const MOL_BLEND_MESSAGE_ID As String = "MGE036"

        ''' <summary>
        ''' ファイル取込失敗のメッセージID（PDF取込と同じ）
        ''' </summary>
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
            If molBytes Is Nothing OrElse molBytes.Length = 0 Then
                Return
            End If

            Dim molPath As String = molText
            If String.IsNullOrEmpty(molPath) Then
                molPath = MolNewTempPath("m_", ".mol")
            End If
            MolEnsureDirectory(molPath)
            File.WriteAllBytes(molPath, molBytes)
            molText = molPath

            Dim pictPath As String = picturePath
            If String.IsNullOrEmpty(pictPath) Then
                pictPath = MolNewTempPath("k_", ".gif")
            End If
            Dim mol As MolStructure = MolParse(molBytes)
            If mol Is Nothing OrElse mol.Atoms.Count = 0 Then
                picturePath = String.Empty
                Return
            End If
            MolEnsureDirectory(pictPath)
            MolSavePicture(mol, pictPath)
            picturePath = pictPath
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
            Dim fileName As String
            Using dialog As New OpenFileDialog()
                dialog.InitialDirectory = Global.OfferSystem.Constants.DIALOG_INITIAL_DIRECTORY_PATH
                dialog.Filter = "molファイル (*.mol)|*.mol"
                If dialog.ShowDialog() <> DialogResult.OK Then
                    Return False
                End If
                fileName = dialog.FileName
            End Using

            Dim molBytes As Byte()
            Try
                molBytes = File.ReadAllBytes(fileName)
            Catch ex As IOException
                Throw New BusinessException(Me.GetMessage(MOL_IMPORT_ERROR_MESSAGE_ID))
            Catch ex As UnauthorizedAccessException
                Throw New BusinessException(Me.GetMessage(MOL_IMPORT_ERROR_MESSAGE_ID))
            End Try
            Dim mol As MolStructure = MolParse(molBytes)
            If mol Is Nothing OrElse mol.Atoms.Count = 0 Then
                Throw New BusinessException(Me.GetMessage(MOL_IMPORT_ERROR_MESSAGE_ID))
            End If

            Dim newMolPath As String = String.Empty
            Dim newPicturePath As String = String.Empty
            Me.CreateMolFile(newMolPath, newPicturePath, molBytes)
            molText = newMolPath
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
            If String.IsNullOrEmpty(molFile) Then
                Return
            End If
            ' いずれかの記載が有なら、複数成分の構造式でもよい
            If polymerExists OrElse Not (polymerNone AndAlso materialNone AndAlso principalNone) Then
                Return
            End If

            Dim mol As MolStructure = MolParse(File.ReadAllBytes(molFile))
            If mol Is Nothing Then
                Return
            End If

            If MolCountComponents(mol) > 1 Then
                Throw New BusinessException(Me.GetMessage(MOL_BLEND_MESSAGE_ID))
            End If
        End Sub

#Region "molファイル 内部処理"

        ''' <summary>molファイルの解析結果（描画と成分数の判定に使う分だけ）</summary>
        Private NotInheritable Class MolStructure
            Public ReadOnly Atoms As New List(Of MolAtom)
            Public ReadOnly Bonds As New List(Of MolBond)
            Public ReadOnly Brackets As New List(Of MolBracket)
            Public ReadOnly SgroupTypes As New Dictionary(Of Integer, String)
            Public ReadOnly SgroupLabels As New Dictionary(Of Integer, String)
        End Class

        ''' <summary>原子（座標・元素記号・電荷）</summary>
        Private NotInheritable Class MolAtom
            Public X As Double
            Public Y As Double
            Public Symbol As String
            Public Charge As Integer
        End Class

        ''' <summary>結合（原子は0始まりの添字、Order 1:単 2:二重 3:三重 4:芳香族、Stereo 1:くさび 6:破線くさび）</summary>
        Private NotInheritable Class MolBond
            Public Atom1 As Integer
            Public Atom2 As Integer
            Public Order As Integer
            Public Stereo As Integer
        End Class

        ''' <summary>Sgroup の括弧（1本分の両端座標）</summary>
        Private NotInheritable Class MolBracket
            Public Sgroup As Integer
            Public X1 As Double
            Public Y1 As Double
            Public X2 As Double
            Public Y2 As Double
        End Class

        ''' <summary>Application.StartupPath\TMP\ 下の新しい一時ファイル名を返します。</summary>
        Private Shared Function MolNewTempPath(ByVal prefix As String, ByVal extension As String) As String
            Return Application.StartupPath & Path.DirectorySeparatorChar & "TMP" & Path.DirectorySeparatorChar _
                & prefix & Guid.NewGuid().ToString("N") & extension
        End Function

        ''' <summary>ファイルの置き場所のフォルダがなければ作ります。</summary>
        Private Shared Sub MolEnsureDirectory(ByVal filePath As String)
            Dim dir As String = Path.GetDirectoryName(filePath)
            If Not String.IsNullOrEmpty(dir) AndAlso Not Directory.Exists(dir) Then
                Directory.CreateDirectory(dir)
            End If
        End Sub

        ''' <summary>molファイルのバイト列を解析します。読めない場合は Nothing。</summary>
        Private Shared Function MolParse(ByVal molBytes As Byte()) As MolStructure
            If molBytes Is Nothing OrElse molBytes.Length = 0 Then
                Return Nothing
            End If
            ' 1バイト=1文字で読む（桁位置を崩さない。見出し行の2バイト文字は使わない）
            Return MolParseText(Encoding.GetEncoding(28591).GetString(molBytes))
        End Function

        ''' <summary>molファイルの本文を解析します。読めない場合は Nothing。</summary>
        Private Shared Function MolParseText(ByVal text As String) As MolStructure
            If String.IsNullOrEmpty(text) Then
                Return Nothing
            End If
            Dim lines As String() = text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(ControlChars.Lf)
            If lines.Length < 4 Then
                Return Nothing
            End If
            Try
                If lines(3).IndexOf("V3000", StringComparison.OrdinalIgnoreCase) >= 0 Then
                    Return MolParseV3000(lines)
                End If
                Return MolParseV2000(lines)
            Catch ex As FormatException
                Return Nothing
            Catch ex As OverflowException
                Return Nothing
            Catch ex As ArgumentOutOfRangeException
                Return Nothing
            Catch ex As IndexOutOfRangeException
                Return Nothing
            End Try
        End Function

        ''' <summary>V2000 形式（固定桁。桁がずれているものは空白区切りとして読む）</summary>
        Private Shared Function MolParseV2000(ByVal lines As String()) As MolStructure
            Dim counts As String = lines(3)
            Dim atomCount As Integer
            Dim bondCount As Integer
            If Not (MolTryInt(MolField(counts, 0, 3), atomCount) AndAlso MolTryInt(MolField(counts, 3, 3), bondCount)) Then
                Dim tokens As String() = MolSplit(counts)
                If tokens.Length < 2 OrElse Not MolTryInt(tokens(0), atomCount) OrElse Not MolTryInt(tokens(1), bondCount) Then
                    Return Nothing
                End If
            End If
            If atomCount < 0 OrElse bondCount < 0 OrElse lines.Length < 4 + atomCount + bondCount Then
                Return Nothing
            End If

            Dim mol As New MolStructure()
            For i As Integer = 0 To atomCount - 1
                Dim line As String = lines(4 + i)
                Dim atom As New MolAtom()
                Dim chargeCode As Integer = 0
                If line.Length >= 32 AndAlso MolTryDouble(MolField(line, 0, 10), atom.X) _
                        AndAlso MolTryDouble(MolField(line, 10, 10), atom.Y) Then
                    atom.Symbol = MolField(line, 31, 3).Trim()
                    MolTryInt(MolField(line, 36, 3), chargeCode)
                Else
                    Dim tokens As String() = MolSplit(line)
                    If tokens.Length < 4 OrElse Not MolTryDouble(tokens(0), atom.X) OrElse Not MolTryDouble(tokens(1), atom.Y) Then
                        Return Nothing
                    End If
                    atom.Symbol = tokens(3)
                    If tokens.Length >= 6 Then
                        MolTryInt(tokens(5), chargeCode)
                    End If
                End If
                If atom.Symbol.Length = 0 Then
                    Return Nothing
                End If
                ' 電荷コード 1:+3 2:+2 3:+1 5:-1 6:-2 7:-3（4 はダブレットラジカル）
                If chargeCode >= 1 AndAlso chargeCode <= 7 AndAlso chargeCode <> 4 Then
                    atom.Charge = 4 - chargeCode
                End If
                mol.Atoms.Add(atom)
            Next

            For i As Integer = 0 To bondCount - 1
                Dim line As String = lines(4 + atomCount + i)
                Dim bond As New MolBond()
                Dim a1 As Integer
                Dim a2 As Integer
                If Not (MolTryInt(MolField(line, 0, 3), a1) AndAlso MolTryInt(MolField(line, 3, 3), a2) _
                        AndAlso MolTryInt(MolField(line, 6, 3), bond.Order)) Then
                    Dim tokens As String() = MolSplit(line)
                    If tokens.Length < 3 OrElse Not MolTryInt(tokens(0), a1) OrElse Not MolTryInt(tokens(1), a2) _
                            OrElse Not MolTryInt(tokens(2), bond.Order) Then
                        Return Nothing
                    End If
                    If tokens.Length >= 4 Then
                        MolTryInt(tokens(3), bond.Stereo)
                    End If
                Else
                    MolTryInt(MolField(line, 9, 3), bond.Stereo)
                End If
                If a1 < 1 OrElse a1 > atomCount OrElse a2 < 1 OrElse a2 > atomCount Then
                    Return Nothing
                End If
                bond.Atom1 = a1 - 1
                bond.Atom2 = a2 - 1
                mol.Bonds.Add(bond)
            Next

            ' プロパティブロック
            Dim chargeReset As Boolean = False
            Dim index As Integer = 4 + atomCount + bondCount
            While index < lines.Length
                Dim line As String = lines(index)
                index += 1
                If line.StartsWith("M  END", StringComparison.Ordinal) Then
                    Exit While
                End If
                If line.StartsWith("A  ", StringComparison.Ordinal) Then
                    ' 原子の別名：次の行が別名の文字列
                    index += 1
                    Continue While
                End If
                If Not line.StartsWith("M  ", StringComparison.Ordinal) Then
                    Continue While
                End If
                Dim tokens As String() = MolSplit(line)
                If tokens.Length < 3 Then
                    Continue While
                End If
                Select Case tokens(1)
                    Case "CHG"
                        ' M  CHG があれば原子ブロックの電荷は使わない
                        If Not chargeReset Then
                            For Each atom As MolAtom In mol.Atoms
                                atom.Charge = 0
                            Next
                            chargeReset = True
                        End If
                        For k As Integer = 3 To tokens.Length - 2 Step 2
                            Dim atomNo As Integer
                            Dim charge As Integer
                            If MolTryInt(tokens(k), atomNo) AndAlso MolTryInt(tokens(k + 1), charge) _
                                    AndAlso atomNo >= 1 AndAlso atomNo <= atomCount Then
                                mol.Atoms(atomNo - 1).Charge = charge
                            End If
                        Next
                    Case "STY"
                        For k As Integer = 3 To tokens.Length - 2 Step 2
                            Dim sgroup As Integer
                            If MolTryInt(tokens(k), sgroup) Then
                                mol.SgroupTypes(sgroup) = tokens(k + 1)
                            End If
                        Next
                    Case "SDI"
                        Dim sgroup As Integer
                        Dim bracket As New MolBracket()
                        If tokens.Length >= 8 AndAlso MolTryInt(tokens(2), sgroup) _
                                AndAlso MolTryDouble(tokens(4), bracket.X1) AndAlso MolTryDouble(tokens(5), bracket.Y1) _
                                AndAlso MolTryDouble(tokens(6), bracket.X2) AndAlso MolTryDouble(tokens(7), bracket.Y2) Then
                            bracket.Sgroup = sgroup
                            mol.Brackets.Add(bracket)
                        End If
                    Case "SMT"
                        Dim sgroup As Integer
                        If MolTryInt(tokens(2), sgroup) AndAlso line.Length > 11 Then
                            mol.SgroupLabels(sgroup) = line.Substring(11).Trim()
                        End If
                End Select
            End While
            Return mol
        End Function

        ''' <summary>V3000 形式（"M  V30" 行、行末 "-" は次行に続く）</summary>
        Private Shared Function MolParseV3000(ByVal lines As String()) As MolStructure
            Dim logical As New List(Of String)
            Dim pending As New StringBuilder()
            For Each raw As String In lines
                If Not raw.StartsWith("M  V30 ", StringComparison.Ordinal) Then
                    Continue For
                End If
                Dim content As String = raw.Substring(7).TrimEnd()
                If content.EndsWith("-", StringComparison.Ordinal) Then
                    pending.Append(content.Substring(0, content.Length - 1))
                Else
                    pending.Append(content)
                    logical.Add(pending.ToString())
                    pending.Clear()
                End If
            Next

            Dim mol As New MolStructure()
            Dim atomIndex As New Dictionary(Of Integer, Integer)
            Dim block As String = String.Empty
            For Each line As String In logical
                Dim trimmed As String = line.Trim()
                If trimmed.StartsWith("BEGIN ", StringComparison.OrdinalIgnoreCase) Then
                    block = trimmed.Substring(6).Trim().ToUpperInvariant()
                    Continue For
                End If
                If trimmed.StartsWith("END ", StringComparison.OrdinalIgnoreCase) Then
                    block = String.Empty
                    Continue For
                End If
                Dim tokens As String() = MolSplit(trimmed)
                Select Case block
                    Case "ATOM"
                        Dim no As Integer
                        Dim atom As New MolAtom()
                        If tokens.Length < 5 OrElse Not MolTryInt(tokens(0), no) _
                                OrElse Not MolTryDouble(tokens(2), atom.X) OrElse Not MolTryDouble(tokens(3), atom.Y) Then
                            Return Nothing
                        End If
                        atom.Symbol = tokens(1)
                        For Each token As String In tokens
                            If token.StartsWith("CHG=", StringComparison.OrdinalIgnoreCase) Then
                                MolTryInt(token.Substring(4), atom.Charge)
                            End If
                        Next
                        atomIndex(no) = mol.Atoms.Count
                        mol.Atoms.Add(atom)
                    Case "BOND"
                        Dim a1 As Integer
                        Dim a2 As Integer
                        Dim bond As New MolBond()
                        If tokens.Length < 4 OrElse Not MolTryInt(tokens(1), bond.Order) _
                                OrElse Not MolTryInt(tokens(2), a1) OrElse Not MolTryInt(tokens(3), a2) _
                                OrElse Not atomIndex.ContainsKey(a1) OrElse Not atomIndex.ContainsKey(a2) Then
                            Return Nothing
                        End If
                        bond.Atom1 = atomIndex(a1)
                        bond.Atom2 = atomIndex(a2)
                        For Each token As String In tokens
                            If token.Equals("CFG=1", StringComparison.OrdinalIgnoreCase) Then
                                bond.Stereo = 1
                            ElseIf token.Equals("CFG=3", StringComparison.OrdinalIgnoreCase) Then
                                bond.Stereo = 6
                            End If
                        Next
                        mol.Bonds.Add(bond)
                    Case "SGROUP"
                        Dim sgroup As Integer
                        If tokens.Length < 2 OrElse Not MolTryInt(tokens(0), sgroup) Then
                            Continue For
                        End If
                        mol.SgroupTypes(sgroup) = tokens(1)
                        For Each m As Match In Regex.Matches(trimmed, "BRKXYZ=\(([^)]*)\)")
                            Dim values As String() = MolSplit(m.Groups(1).Value)
                            Dim bracket As New MolBracket()
                            If values.Length >= 6 AndAlso MolTryDouble(values(1), bracket.X1) AndAlso MolTryDouble(values(2), bracket.Y1) _
                                    AndAlso MolTryDouble(values(4), bracket.X2) AndAlso MolTryDouble(values(5), bracket.Y2) Then
                                bracket.Sgroup = sgroup
                                mol.Brackets.Add(bracket)
                            End If
                        Next
                        Dim label As Match = Regex.Match(trimmed, "LABEL=(""[^""]*""|\S+)")
                        If label.Success Then
                            mol.SgroupLabels(sgroup) = label.Groups(1).Value.Trim(""""c)
                        End If
                End Select
            Next
            Return mol
        End Function

        ''' <summary>固定桁の項目（行が短い場合は取れる分だけ）</summary>
        Private Shared Function MolField(ByVal line As String, ByVal start As Integer, ByVal length As Integer) As String
            If line Is Nothing OrElse start >= line.Length Then
                Return String.Empty
            End If
            Return line.Substring(start, Math.Min(length, line.Length - start))
        End Function

        Private Shared Function MolSplit(ByVal line As String) As String()
            Return line.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
        End Function

        Private Shared Function MolTryInt(ByVal value As String, ByRef result As Integer) As Boolean
            Return Integer.TryParse(value.Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture, result)
        End Function

        Private Shared Function MolTryDouble(ByVal value As String, ByRef result As Double) As Boolean
            Return Double.TryParse(value.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, result)
        End Function

        ''' <summary>
        ''' 結合でつながった成分の数を数えます。
        ''' </summary>
        Private Shared Function MolCountComponents(ByVal mol As MolStructure) As Integer
            Dim count As Integer = mol.Atoms.Count
            Dim parent(count - 1) As Integer
            For i As Integer = 0 To count - 1
                parent(i) = i
            Next
            Dim components As Integer = count
            For Each bond As MolBond In mol.Bonds
                Dim r1 As Integer = MolFindRoot(parent, bond.Atom1)
                Dim r2 As Integer = MolFindRoot(parent, bond.Atom2)
                If r1 <> r2 Then
                    parent(r1) = r2
                    components -= 1
                End If
            Next
            Return components
        End Function

        Private Shared Function MolFindRoot(ByVal parent As Integer(), ByVal i As Integer) As Integer
            Dim root As Integer = i
            While parent(root) <> root
                root = parent(root)
            End While
            While parent(i) <> root
                Dim nextIndex As Integer = parent(i)
                parent(i) = root
                i = nextIndex
            End While
            Return root
        End Function

        ''' <summary>
        ''' 暗黙の水素の数（標準原子価から結合次数の和と電荷を引いたもの）。ラベルを付ける原子のみに使う。
        ''' </summary>
        Private Shared Function MolImplicitHydrogen(ByVal symbol As String, ByVal charge As Integer, ByVal bondSum As Double) As Integer
            Dim valences As Integer()
            Dim chargeRaisesValence As Boolean = False
            Select Case symbol
                Case "C", "Si"
                    valences = {4}
                Case "B"
                    valences = {3}
                Case "N", "P"
                    valences = {3, 5}
                    chargeRaisesValence = True
                Case "O"
                    valences = {2}
                    chargeRaisesValence = True
                Case "S", "Se"
                    valences = {2, 4, 6}
                    chargeRaisesValence = True
                Case "F", "Cl", "Br", "I"
                    valences = {1}
                Case Else
                    Return 0
            End Select
            Dim used As Integer = CInt(Math.Ceiling(bondSum - 0.01))
            For Each valence As Integer In valences
                Dim adjusted As Integer = If(chargeRaisesValence, valence + charge, valence - Math.Abs(charge))
                If adjusted >= used Then
                    Return adjusted - used
                End If
            Next
            Return 0
        End Function

        ''' <summary>
        ''' 構造式を描いて GIF で保存します（白地に黒線。炭素以外の原子と孤立・荷電した炭素は元素記号で表示）。
        ''' </summary>
        Private Shared Sub MolSavePicture(ByVal mol As MolStructure, ByVal picturePath As String)
            Const BOND_PIXELS As Double = 40.0
            Const MAX_PIXELS As Double = 1600.0

            ' 倍率：結合長の中央値が BOND_PIXELS になるように
            Dim lengths As New List(Of Double)
            For Each bond As MolBond In mol.Bonds
                Dim a As MolAtom = mol.Atoms(bond.Atom1)
                Dim b As MolAtom = mol.Atoms(bond.Atom2)
                Dim len As Double = Math.Sqrt((a.X - b.X) ^ 2 + (a.Y - b.Y) ^ 2)
                If len > 0.0001 Then
                    lengths.Add(len)
                End If
            Next
            lengths.Sort()
            Dim unit As Double = If(lengths.Count > 0, lengths(lengths.Count \ 2), 1.5)

            Dim minX As Double = Double.MaxValue
            Dim minY As Double = Double.MaxValue
            Dim maxX As Double = Double.MinValue
            Dim maxY As Double = Double.MinValue
            For Each atom As MolAtom In mol.Atoms
                minX = Math.Min(minX, atom.X) : maxX = Math.Max(maxX, atom.X)
                minY = Math.Min(minY, atom.Y) : maxY = Math.Max(maxY, atom.Y)
            Next
            For Each bracket As MolBracket In mol.Brackets
                minX = Math.Min(minX, Math.Min(bracket.X1, bracket.X2)) : maxX = Math.Max(maxX, Math.Max(bracket.X1, bracket.X2))
                minY = Math.Min(minY, Math.Min(bracket.Y1, bracket.Y2)) : maxY = Math.Max(maxY, Math.Max(bracket.Y1, bracket.Y2))
            Next

            Dim scale As Double = BOND_PIXELS / unit
            Dim span As Double = Math.Max(maxX - minX, maxY - minY) * scale
            If span > MAX_PIXELS Then
                scale *= MAX_PIXELS / span
            End If
            Dim bondPixels As Double = unit * scale
            Dim fontPixels As Single = CSng(Math.Max(8.0, Math.Min(18.0, bondPixels * 0.42)))
            Dim penWidth As Single = CSng(Math.Max(1.0, bondPixels / 25.0))
            Dim gap As Single = CSng(Math.Max(3.0, bondPixels * 0.16))
            Dim margin As Integer = CInt(Math.Ceiling(fontPixels * 2.5)) + 8
            Dim width As Integer = Math.Max(80, CInt(Math.Ceiling((maxX - minX) * scale)) + margin * 2)
            Dim height As Integer = Math.Max(60, CInt(Math.Ceiling((maxY - minY) * scale)) + margin * 2)

            ' 画面座標（Y は下向き）
            Dim count As Integer = mol.Atoms.Count
            Dim points(count - 1) As PointF
            For i As Integer = 0 To count - 1
                points(i) = New PointF(CSng(margin + (mol.Atoms(i).X - minX) * scale), CSng(margin + (maxY - mol.Atoms(i).Y) * scale))
            Next

            ' 隣接原子と結合次数の和
            Dim neighbors(count - 1) As List(Of Integer)
            Dim bondSums(count - 1) As Double
            For i As Integer = 0 To count - 1
                neighbors(i) = New List(Of Integer)
            Next
            For Each bond As MolBond In mol.Bonds
                neighbors(bond.Atom1).Add(bond.Atom2)
                neighbors(bond.Atom2).Add(bond.Atom1)
                Dim order As Double = If(bond.Order = 4, 1.5, If(bond.Order >= 1 AndAlso bond.Order <= 3, CDbl(bond.Order), 1.0))
                bondSums(bond.Atom1) += order
                bondSums(bond.Atom2) += order
            Next

            Using bitmap As New Bitmap(width, height, PixelFormat.Format32bppArgb)
                Using g As Graphics = Graphics.FromImage(bitmap),
                        pen As New Pen(Color.Black, penWidth),
                        dashPen As New Pen(Color.Black, penWidth),
                        font As New Font(FontFamily.GenericSansSerif, fontPixels, FontStyle.Regular, GraphicsUnit.Pixel),
                        smallFont As New Font(FontFamily.GenericSansSerif, fontPixels * 0.7F, FontStyle.Regular, GraphicsUnit.Pixel),
                        format As StringFormat = CType(StringFormat.GenericTypographic.Clone(), StringFormat)

                    g.SmoothingMode = SmoothingMode.AntiAlias
                    g.TextRenderingHint = TextRenderingHint.AntiAlias
                    g.Clear(Color.White)
                    pen.StartCap = LineCap.Round
                    pen.EndCap = LineCap.Round
                    dashPen.DashStyle = DashStyle.Dash
                    format.FormatFlags = format.FormatFlags Or StringFormatFlags.NoClip

                    ' 元素記号を表示する原子と、結合線を手前で止めるための大きさ（半幅・半高）
                    Dim labeled(count - 1) As Boolean
                    Dim halfWidths(count - 1) As Single
                    Dim halfHeight As Single = fontPixels * 0.55F
                    For i As Integer = 0 To count - 1
                        Dim atom As MolAtom = mol.Atoms(i)
                        labeled(i) = Not atom.Symbol.Equals("C") OrElse neighbors(i).Count = 0 OrElse atom.Charge <> 0
                        If labeled(i) Then
                            halfWidths(i) = g.MeasureString(atom.Symbol, font, PointF.Empty, format).Width / 2.0F + fontPixels * 0.12F
                        End If
                    Next

                    ' 結合
                    For Each bond As MolBond In mol.Bonds
                        Dim p1 As PointF = points(bond.Atom1)
                        Dim p2 As PointF = points(bond.Atom2)
                        Dim dx As Single = p2.X - p1.X
                        Dim dy As Single = p2.Y - p1.Y
                        Dim len As Single = CSng(Math.Sqrt(dx * dx + dy * dy))
                        If len < 0.5F Then
                            Continue For
                        End If
                        Dim ux As Single = dx / len
                        Dim uy As Single = dy / len
                        ' 法線（画面座標）
                        Dim nx As Single = -uy
                        Dim ny As Single = ux

                        Dim cut1 As Single = If(labeled(bond.Atom1), MolLabelCut(halfWidths(bond.Atom1), halfHeight, ux, uy), 0.0F)
                        Dim cut2 As Single = If(labeled(bond.Atom2), MolLabelCut(halfWidths(bond.Atom2), halfHeight, ux, uy), 0.0F)
                        If cut1 + cut2 >= len Then
                            Continue For
                        End If
                        Dim s As New PointF(p1.X + ux * cut1, p1.Y + uy * cut1)
                        Dim e As New PointF(p2.X - ux * cut2, p2.Y - uy * cut2)

                        Select Case bond.Order
                            Case 2, 4
                                Dim side As Integer = MolDoubleBondSide(bond, points, neighbors, nx, ny)
                                If bond.Order = 2 AndAlso side = 0 Then
                                    Dim h As Single = gap / 2.0F
                                    g.DrawLine(pen, s.X + nx * h, s.Y + ny * h, e.X + nx * h, e.Y + ny * h)
                                    g.DrawLine(pen, s.X - nx * h, s.Y - ny * h, e.X - nx * h, e.Y - ny * h)
                                Else
                                    If side = 0 Then
                                        side = 1
                                    End If
                                    g.DrawLine(pen, s, e)
                                    ' 内側の線は両端を少し短くする（ラベルのある端は切った位置から）
                                    Dim shrink1 As Single = If(labeled(bond.Atom1), 0.0F, len * 0.12F)
                                    Dim shrink2 As Single = If(labeled(bond.Atom2), 0.0F, len * 0.12F)
                                    Dim ox As Single = nx * gap * side
                                    Dim oy As Single = ny * gap * side
                                    Dim innerPen As Pen = If(bond.Order = 4, dashPen, pen)
                                    g.DrawLine(innerPen, s.X + ux * shrink1 + ox, s.Y + uy * shrink1 + oy, e.X - ux * shrink2 + ox, e.Y - uy * shrink2 + oy)
                                End If
                            Case 3
                                g.DrawLine(pen, s, e)
                                g.DrawLine(pen, s.X + nx * gap, s.Y + ny * gap, e.X + nx * gap, e.Y + ny * gap)
                                g.DrawLine(pen, s.X - nx * gap, s.Y - ny * gap, e.X - nx * gap, e.Y - ny * gap)
                            Case Else
                                If bond.Stereo = 1 Then
                                    ' くさび（始点が細い）
                                    Dim w As Single = gap * 0.8F
                                    g.FillPolygon(Brushes.Black, New PointF() {s, New PointF(e.X + nx * w, e.Y + ny * w), New PointF(e.X - nx * w, e.Y - ny * w)})
                                ElseIf bond.Stereo = 6 Then
                                    ' 破線くさび
                                    Dim w As Single = gap * 0.8F
                                    Dim steps As Integer = Math.Max(4, CInt(len / 5.0F))
                                    For k As Integer = 1 To steps
                                        Dim t As Single = CSng(k) / steps
                                        Dim cx As Single = s.X + (e.X - s.X) * t
                                        Dim cy As Single = s.Y + (e.Y - s.Y) * t
                                        g.DrawLine(pen, cx + nx * w * t, cy + ny * w * t, cx - nx * w * t, cy - ny * w * t)
                                    Next
                                Else
                                    g.DrawLine(pen, s, e)
                                End If
                        End Select
                    Next

                    ' 元素記号（暗黙の水素、電荷を添える）
                    For i As Integer = 0 To count - 1
                        If Not labeled(i) Then
                            Continue For
                        End If
                        Dim atom As MolAtom = mol.Atoms(i)
                        Dim p As PointF = points(i)
                        Dim symbolSize As SizeF = g.MeasureString(atom.Symbol, font, PointF.Empty, format)
                        Dim symbolLeft As Single = p.X - symbolSize.Width / 2.0F
                        Dim top As Single = p.Y - symbolSize.Height / 2.0F
                        g.FillRectangle(Brushes.White, symbolLeft - 1.0F, top, symbolSize.Width + 2.0F, symbolSize.Height)
                        g.DrawString(atom.Symbol, font, Brushes.Black, symbolLeft, top, format)
                        Dim rightEdge As Single = symbolLeft + symbolSize.Width

                        Dim hydrogen As Integer = MolImplicitHydrogen(atom.Symbol, atom.Charge, bondSums(i))
                        If hydrogen > 0 Then
                            Dim hSize As SizeF = g.MeasureString("H", font, PointF.Empty, format)
                            Dim countText As String = If(hydrogen > 1, hydrogen.ToString(CultureInfo.InvariantCulture), String.Empty)
                            Dim countWidth As Single = If(countText.Length > 0, g.MeasureString(countText, smallFont, PointF.Empty, format).Width, 0.0F)
                            ' 結合が右に向いていれば水素は左に置く（結合のない O、S、ハロゲンも H2O、HCl のように左）
                            Dim towardRight As Single = 0.0F
                            For Each n As Integer In neighbors(i)
                                towardRight += points(n).X - p.X
                            Next
                            Dim hydrogenFirst As Boolean = neighbors(i).Count = 0 _
                                AndAlso Array.IndexOf(New String() {"O", "S", "Se", "F", "Cl", "Br", "I"}, atom.Symbol) >= 0
                            Dim hLeft As Single
                            If towardRight > 0.5F OrElse hydrogenFirst Then
                                hLeft = symbolLeft - hSize.Width - countWidth
                            Else
                                hLeft = rightEdge
                                rightEdge = hLeft + hSize.Width + countWidth
                            End If
                            g.FillRectangle(Brushes.White, hLeft, top, hSize.Width + countWidth, symbolSize.Height)
                            g.DrawString("H", font, Brushes.Black, hLeft, top, format)
                            If countText.Length > 0 Then
                                g.DrawString(countText, smallFont, Brushes.Black, hLeft + hSize.Width, top + symbolSize.Height * 0.45F, format)
                            End If
                        End If

                        If atom.Charge <> 0 Then
                            Dim sign As String = If(atom.Charge > 0, "+", "-")
                            Dim chargeText As String = If(Math.Abs(atom.Charge) > 1, Math.Abs(atom.Charge).ToString(CultureInfo.InvariantCulture) & sign, sign)
                            g.DrawString(chargeText, smallFont, Brushes.Black, rightEdge, top - symbolSize.Height * 0.3F, format)
                        End If
                    Next

                    ' Sgroup の括弧（高分子の繰返し単位など）
                    Dim sgroups As New List(Of Integer)
                    For Each bracket As MolBracket In mol.Brackets
                        If Not sgroups.Contains(bracket.Sgroup) Then
                            sgroups.Add(bracket.Sgroup)
                        End If
                    Next
                    For Each sgroup As Integer In sgroups
                        Dim own As New List(Of PointF())
                        Dim centerX As Single = 0.0F
                        Dim centerY As Single = 0.0F
                        For Each bracket As MolBracket In mol.Brackets
                            If bracket.Sgroup = sgroup Then
                                Dim b1 As New PointF(CSng(margin + (bracket.X1 - minX) * scale), CSng(margin + (maxY - bracket.Y1) * scale))
                                Dim b2 As New PointF(CSng(margin + (bracket.X2 - minX) * scale), CSng(margin + (maxY - bracket.Y2) * scale))
                                own.Add(New PointF() {b1, b2})
                                centerX += (b1.X + b2.X) / 2.0F
                                centerY += (b1.Y + b2.Y) / 2.0F
                            End If
                        Next
                        centerX /= own.Count
                        centerY /= own.Count

                        Dim tick As Single = CSng(bondPixels * 0.15)
                        Dim labelPoint As PointF = PointF.Empty
                        For Each line As PointF() In own
                            g.DrawLine(pen, line(0), line(1))
                            Dim lx As Single = line(1).X - line(0).X
                            Dim ly As Single = line(1).Y - line(0).Y
                            Dim ll As Single = CSng(Math.Sqrt(lx * lx + ly * ly))
                            If ll > 0.5F AndAlso own.Count > 1 Then
                                ' 括弧の爪は同じ Sgroup の括弧の中心側に向ける
                                Dim tx As Single = -ly / ll
                                Dim ty As Single = lx / ll
                                Dim mx As Single = (line(0).X + line(1).X) / 2.0F
                                Dim my As Single = (line(0).Y + line(1).Y) / 2.0F
                                If tx * (centerX - mx) + ty * (centerY - my) < 0 Then
                                    tx = -tx
                                    ty = -ty
                                End If
                                g.DrawLine(pen, line(0).X, line(0).Y, line(0).X + tx * tick, line(0).Y + ty * tick)
                                g.DrawLine(pen, line(1).X, line(1).Y, line(1).X + tx * tick, line(1).Y + ty * tick)
                            End If
                            ' 添字は一番右の括弧の下端の右に置く
                            Dim lower As PointF = If(line(0).Y > line(1).Y, line(0), line(1))
                            Dim mid As Single = (line(0).X + line(1).X) / 2.0F
                            If labelPoint.IsEmpty OrElse mid > labelPoint.X - 2.0F Then
                                labelPoint = New PointF(Math.Max(line(0).X, line(1).X) + 2.0F, lower.Y - fontPixels * 0.3F)
                            End If
                        Next

                        Dim label As String = Nothing
                        If Not mol.SgroupLabels.TryGetValue(sgroup, label) OrElse String.IsNullOrEmpty(label) Then
                            Dim sgroupType As String = Nothing
                            label = If(mol.SgroupTypes.TryGetValue(sgroup, sgroupType) AndAlso sgroupType = "SRU", "n", String.Empty)
                        End If
                        If label.Length > 0 Then
                            g.DrawString(label, font, Brushes.Black, labelPoint, format)
                        End If
                    Next
                End Using

                ' GIF は256色のため、白と灰色の階調がそのまま残るよう灰色256階調のパレットにしてから保存する
                Using gray As Bitmap = MolToGrayscaleIndexed(bitmap)
                    gray.Save(picturePath, ImageFormat.Gif)
                End Using
            End Using
        End Sub

        ''' <summary>32bit の画像を灰色256階調パレットの8bitインデックス画像にします。</summary>
        Private Shared Function MolToGrayscaleIndexed(ByVal source As Bitmap) As Bitmap
            Dim width As Integer = source.Width
            Dim height As Integer = source.Height
            Dim result As New Bitmap(width, height, PixelFormat.Format8bppIndexed)
            Dim palette As ColorPalette = result.Palette
            For i As Integer = 0 To 255
                palette.Entries(i) = Color.FromArgb(255, i, i, i)
            Next
            result.Palette = palette

            Dim rect As New Rectangle(0, 0, width, height)
            Dim sourceData As BitmapData = source.LockBits(rect, ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
            Dim resultData As BitmapData = result.LockBits(rect, ImageLockMode.WriteOnly, PixelFormat.Format8bppIndexed)
            Try
                Dim sourceRow(width * 4 - 1) As Byte
                Dim resultRow(width - 1) As Byte
                For y As Integer = 0 To height - 1
                    Marshal.Copy(IntPtr.Add(sourceData.Scan0, y * sourceData.Stride), sourceRow, 0, sourceRow.Length)
                    For x As Integer = 0 To width - 1
                        ' BGRA の順。白地に描いているので輝度をそのまま階調にする
                        Dim b As Integer = sourceRow(x * 4)
                        Dim g As Integer = sourceRow(x * 4 + 1)
                        Dim r As Integer = sourceRow(x * 4 + 2)
                        resultRow(x) = CByte((r * 299 + g * 587 + b * 114 + 500) \ 1000)
                    Next
                    Marshal.Copy(resultRow, 0, IntPtr.Add(resultData.Scan0, y * resultData.Stride), width)
                Next
            Finally
                source.UnlockBits(sourceData)
                result.UnlockBits(resultData)
            End Try
            Return result
        End Function

        ''' <summary>ラベル（半幅・半高の矩形）の中心から方向 (ux, uy) に出る結合線を止める距離</summary>
        Private Shared Function MolLabelCut(ByVal halfWidth As Single, ByVal halfHeight As Single, ByVal ux As Single, ByVal uy As Single) As Single
            Dim ax As Single = Math.Abs(ux)
            Dim ay As Single = Math.Abs(uy)
            Dim byX As Single = If(ax > 0.0001F, halfWidth / ax, Single.MaxValue)
            Dim byY As Single = If(ay > 0.0001F, halfHeight / ay, Single.MaxValue)
            Return Math.Min(byX, byY)
        End Function

        ''' <summary>
        ''' 二重結合の2本目を引く側（法線方向 +1 / -1、両側に振り分ける場合 0）。
        ''' 両端の原子のほかの隣接原子が多くある側（環の内側など）にする。
        ''' </summary>
        Private Shared Function MolDoubleBondSide(ByVal bond As MolBond, ByVal points As PointF(), ByVal neighbors As List(Of Integer)(), ByVal nx As Single, ByVal ny As Single) As Integer
            Dim score As Integer = 0
            Dim pairs As Integer()() = {New Integer() {bond.Atom1, bond.Atom2}, New Integer() {bond.Atom2, bond.Atom1}}
            For Each pair As Integer() In pairs
                Dim origin As PointF = points(pair(0))
                For Each n As Integer In neighbors(pair(0))
                    If n = pair(1) Then
                        Continue For
                    End If
                    Dim d As Single = (points(n).X - origin.X) * nx + (points(n).Y - origin.Y) * ny
                    If d > 0.5F Then
                        score += 1
                    ElseIf d < -0.5F Then
                        score -= 1
                    End If
                Next
            Next
            Return Math.Sign(score)
        End Function

#End Region

#End Region

    End Class

End Namespace
