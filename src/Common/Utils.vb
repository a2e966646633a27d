Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Global.Common

    ''' <summary>
    ''' 共通ユーティリティ：入力チェック、ファイル取込チェック、メッセージ、変換処理
    ''' 各チェックはOKでTrueを返し、NGの場合はメッセージをsbに追加してFalseを返す。
    ''' 未入力は必須チェック以外ではOKとする。
    ''' </summary>
    Partial Public Class Utils

        ''' <summary>メッセージファイル（mdbフォルダ）</summary>
        Private Const MESSAGE_FILE As String = "Message.txt"

        ''' <summary>
        ''' Filled on the first GetMessage call and reused for every later lookup by all instances;
        ''' nothing in this class resets it, so edits to the message file after that first lookup
        ''' are not seen.
        ''' </summary>
        Private Shared _messages As Dictionary(Of String, String)

#Region "値のチェック"

        ''' <summary>数値チェック（符号・小数点可）</summary>
        Public Function CheckNumber(value As String) As Boolean
            ' At least one digit must come before an optional fraction, so "+1.5" and "-3" pass
            ' while ".5", "1." and "1e3" fail; Nothing or empty counts as OK.
            Return String.IsNullOrEmpty(value) OrElse Regex.IsMatch(value, "^[-+]?[0-9]+(\.[0-9]+)?$")
        End Function

        ''' <summary>EUCに変換できない文字がないかチェック</summary>
        Public Function CheckConvUnicodeToEuc(value As String) As Boolean
            If String.IsNullOrEmpty(value) Then
                Return True
            End If
            ' 変換できない文字は「?」等に置き換わるため、往復変換で元に戻るかで判定する
            Dim euc As Encoding = Encoding.GetEncoding("euc-jp")
            Return euc.GetString(euc.GetBytes(value)) = value
        End Function

        ''' <summary>半角文字チェック</summary>
        Public Function CheckTelephone(value As String) As Boolean
            ' Despite the name, this accepts any printable ASCII from space through tilde; tabs,
            ' halfwidth kana and fullwidth characters fail.
            Return String.IsNullOrEmpty(value) OrElse Regex.IsMatch(value, "^[\x20-\x7E]+$")
        End Function

        ''' <summary>半角英数字チェック</summary>
        Private Function CheckEngString(value As String) As Boolean
            ' Private value check shared by the screen and file-import wrappers; only ASCII
            ' letters and digits pass.
            Return String.IsNullOrEmpty(value) OrElse Regex.IsMatch(value, "^[0-9A-Za-z]+$")
        End Function

        ''' <summary>電話番号・郵便番号（半角数字とハイフン）チェック</summary>
        Private Function CheckTelString(value As String) As Boolean
            ' Digit groups joined by single hyphens: "03-1234-5678" passes, while "-03", "03-" and
            ' "03--1" fail.
            Return String.IsNullOrEmpty(value) OrElse Regex.IsMatch(value, "^[0-9]+(-[0-9]+)*$")
        End Function

        ''' <summary>固定桁数チェック</summary>
        Private Function CheckDigitFixed(value As String, digit As Integer) As Boolean
            ' Exact length in UTF-16 characters; empty passes whatever digit is, so pair it with
            ' CheckRequired when the item must be present.
            Return String.IsNullOrEmpty(value) OrElse value.Length = digit
        End Function

        ''' <summary>桁数（最大）チェック</summary>
        Public Function CheckDigitString(value As String, digit As Integer) As Boolean
            ' Maximum length, inclusive; with digit 0 only empty input passes.
            Return String.IsNullOrEmpty(value) OrElse value.Length <= digit
        End Function

        ''' <summary>整数部・小数部の桁数チェック</summary>
        Public Function CheckDigitDec(value As String, intDigit As Integer, decDigit As Integer) As Boolean
            If String.IsNullOrEmpty(value) Then
                Return True
            End If
            ' TrimStart removes every leading sign, then the dot splits integer and fraction
            ' parts. "-123.45" with intDigit 3 and decDigit 2 gives "123" and "45" and passes,
            ' while "1234.5" fails on the integer part. Numeric format is not checked here, and
            ' only the first two parts are looked at.
            Dim parts As String() = value.TrimStart("-"c, "+"c).Split("."c)
            Return parts(0).Length <= intDigit AndAlso (parts.Length = 1 OrElse parts(1).Length <= decDigit)
        End Function

        ''' <summary>値の範囲チェック</summary>
        Public Function CheckValueRange(value As Double, minValue As Double, maxValue As Double) As Boolean
            ' Both bounds are inclusive.
            Return minValue <= value AndAlso value <= maxValue
        End Function

#End Region

#Region "画面入力チェック"

        Public Function CheckRequired(value As String, itemName As String, sb As StringBuilder) As Boolean
            ' The only check where empty input fails; the message ID's {0} receives itemName.
            Return Report(Not String.IsNullOrEmpty(value), sb, "MGE001", itemName)
        End Function

        Public Function CheckEngString(value As String, itemName As String, sb As StringBuilder) As Boolean
            Return Report(CheckEngString(value), sb, "MGE003", itemName)
        End Function

        Public Function CheckNumber(value As String, itemName As String, sb As StringBuilder) As Boolean
            Return Report(CheckNumber(value), sb, "MGE002", itemName)
        End Function

        ''' <summary>半角数字のみチェック</summary>
        Public Function CheckNumberOnly(value As String, itemName As String, sb As StringBuilder) As Boolean
            Return Report(String.IsNullOrEmpty(value) OrElse Regex.IsMatch(value, "^[0-9]+$"), sb, "MGE008", itemName)
        End Function

        Public Function CheckMailString(value As String, itemName As String, sb As StringBuilder) As Boolean
            Return Report(String.IsNullOrEmpty(value) OrElse Regex.IsMatch(value, "^[0-9A-Za-z._+-]+@[0-9A-Za-z-]+(\.[0-9A-Za-z-]+)+$"), sb, "MGE017", itemName)
        End Function

        Public Function CheckTelString(value As String, itemName As String, sb As StringBuilder) As Boolean
            Return Report(CheckTelString(value), sb, "MGE015", itemName)
        End Function

        Public Function CheckConvUnicodeToEuc(value As String, itemName As String, sb As StringBuilder) As Boolean
            Return Report(CheckConvUnicodeToEuc(value), sb, "MGE010", itemName)
        End Function

        Public Function CheckDigitFixed(value As String, digit As Integer, itemName As String, sb As StringBuilder) As Boolean
            ' digit fills the message's {1} placeholder after itemName.
            Return Report(CheckDigitFixed(value, digit), sb, "MGE014", itemName, digit.ToString)
        End Function

        Public Function CheckDigitDec(value As String, intDigit As Integer, decDigit As Integer, itemName As String, sb As StringBuilder) As Boolean
            Return Report(CheckDigitDec(value, intDigit, decDigit), sb, "MGE020", itemName, intDigit.ToString, decDigit.ToString)
        End Function

        Public Function CheckValueRange(value As String, minValue As Double, maxValue As Double, itemName As String, sb As StringBuilder) As Boolean
            ' Double.Parse throws on non-numeric text, so callers must have checked the format
            ' first; empty input skips the parse and passes.
            Return Report(String.IsNullOrEmpty(value) OrElse CheckValueRange(Double.Parse(value), minValue, maxValue),
                          sb, "MGE005", itemName, minValue.ToString, maxValue.ToString)
        End Function

        ''' <summary>
        ''' 用途コードの存在チェック。入力のある行（3桁を連結）が用途一覧にあるか。
        ''' </summary>
        Public Function CheckYotoCodeExists(yotoCodes As String(,), itemName As String, sb As StringBuilder) As Boolean
            Dim result As Boolean = True
            ' Each row of the 2D array is one entry and its columns are the code parts,
            ' concatenated in order; Nothing parts join as empty.
            For i As Integer = 0 To yotoCodes.GetUpperBound(0)
                Dim code As String = String.Empty
                For j As Integer = 0 To yotoCodes.GetUpperBound(1)
                    code &= yotoCodes(i, j)
                Next
                ' Only fully entered rows are looked up: {"1","2",""} joins to "12", length 2, and
                ' is skipped without a message.
                If code.Length = 3 AndAlso Not OfferSystem.YotoListModule.GenYotoDic.ContainsKey(code) Then
                    ' result stays False once any row fails, and every failing row adds its own
                    ' message, labelled with its 1-based row number, so row index 0 with itemName
                    ' "X" reports "X1".
                    result = Report(False, sb, "MGE023", itemName & (i + 1).ToString, code)
                End If
            Next
            Return result
        End Function

        ''' <summary>
        ''' Appends the message only on failure and returns ok unchanged, so callers can combine
        ''' several checks; sb is touched only when ok is False.
        ''' </summary>
        Private Function Report(ok As Boolean, sb As StringBuilder, id As String, ParamArray args() As String) As Boolean
            If Not ok Then
                sb.AppendLine(GetMessage(id, args))
            End If
            Return ok
        End Function

#End Region

#Region "ファイル取込チェック"

        Public Function FileCheckRequired(value As String, itemName As String, lineNo As Integer, fileName As String, sb As StringBuilder) As Boolean
            ' The file variants put fileName and lineNo first, so their messages use {0} for the
            ' file, {1} for the line and {2} onward for itemName and extras.
            Return FileReport(Not String.IsNullOrEmpty(value), sb, "MFE001", lineNo, fileName, itemName)
        End Function

        Public Function FileCheckNumber(value As String, itemName As String, lineNo As Integer, fileName As String, sb As StringBuilder) As Boolean
            Return FileReport(CheckNumber(value), sb, "MFE002", lineNo, fileName, itemName)
        End Function

        Public Function FileCheckEngString(value As String, itemName As String, lineNo As Integer, fileName As String, sb As StringBuilder) As Boolean
            Return FileReport(CheckEngString(value), sb, "MFE003", lineNo, fileName, itemName)
        End Function

        Public Function FileCheckTelString(value As String, itemName As String, lineNo As Integer, fileName As String, sb As StringBuilder) As Boolean
            Return FileReport(CheckTelString(value), sb, "MFE004", lineNo, fileName, itemName)
        End Function

        Public Function FileCheckDigit(value As String, digit As Integer, itemName As String, lineNo As Integer, fileName As String, sb As StringBuilder) As Boolean
            Return FileReport(CheckDigitString(value, digit), sb, "MFE005", lineNo, fileName, itemName, digit.ToString)
        End Function

        Public Function FileCheckDigit(value As String, intDigit As Integer, decDigit As Integer, itemName As String, lineNo As Integer, fileName As String, sb As StringBuilder) As Boolean
            Return FileReport(CheckDigitDec(value, intDigit, decDigit), sb, "MFE014", lineNo, fileName, itemName, intDigit.ToString, decDigit.ToString)
        End Function

        Public Function FileCheckDigitFixed(value As String, digit As Integer, itemName As String, lineNo As Integer, fileName As String, sb As StringBuilder) As Boolean
            Return FileReport(CheckDigitFixed(value, digit), sb, "MFE015", lineNo, fileName, itemName, digit.ToString)
        End Function

        Public Function FileCheckValueRange(value As String, minValue As Integer, maxValue As Integer, itemName As String, lineNo As Integer, fileName As String, sb As StringBuilder) As Boolean
            ' Non-numeric text passes here so Double.Parse is never reached with it;
            ' FileCheckNumber is the check that reports it. The Integer bounds are widened to
            ' Double for the comparison.
            Return FileReport(String.IsNullOrEmpty(value) OrElse Not CheckNumber(value) OrElse CheckValueRange(Double.Parse(value), minValue, maxValue),
                              sb, "MFE016", lineNo, fileName, itemName, minValue.ToString, maxValue.ToString)
        End Function

        ''' <summary>2項目のどちらか一方だけが入力されているかチェック</summary>
        Public Function FileCheckXor(value1 As String, value2 As String, itemName1 As String, itemName2 As String, lineNo As Integer, fileName As String, sb As StringBuilder) As Boolean
            ' Exactly one of the two must be filled: both empty or both filled fail.
            Return FileReport(String.IsNullOrEmpty(value1) Xor String.IsNullOrEmpty(value2), sb, "MFE017", lineNo, fileName, itemName1, itemName2)
        End Function

        Private Function FileReport(ok As Boolean, sb As StringBuilder, id As String, lineNo As Integer, fileName As String, ParamArray args() As String) As Boolean
            ' FileReport(False, sb, "MFE005", 12, "a.csv", "Name", "10") passes {"a.csv", "12",
            ' "Name", "10"} on to Report.
            Dim all As New List(Of String) From {fileName, lineNo.ToString}
            all.AddRange(args)
            Return Report(ok, sb, id, all.ToArray)
        End Function

#End Region

#Region "メッセージ"

        ''' <summary>
        ''' メッセージIDの文言を取得し、引数を埋め込む
        ''' </summary>
        Public Function GetMessage(id As String, ParamArray args() As String) As String
            ' Lazy load: a local dictionary is filled first and published only after the whole
            ' file has been parsed.
            If _messages Is Nothing Then
                Dim messages As New Dictionary(Of String, String)
                Dim path As String = Application.StartupPath & "\" & OfferSystem.OfferModule.INIT_FILE_FOLDER & "\" & MESSAGE_FILE
                ' ReadAllLines throws if the file is missing; _messages then stays Nothing, so the
                ' next call tries to load it again.
                For Each line As String In File.ReadAllLines(path, Encoding.UTF8)
                    Dim tab As Integer = line.IndexOf(ControlChars.Tab)
                    ' Each line is ID, tab, text. Lines starting with "#", lines without a tab and
                    ' lines with an empty ID are skipped; a repeated ID overwrites the earlier
                    ' one, and the two characters \n become CRLF.
                    If tab > 0 AndAlso Not line.StartsWith("#") Then
                        messages(line.Substring(0, tab)) = line.Substring(tab + 1).Replace("\n", vbCrLf)
                    End If
                Next
                _messages = messages
            End If
            Dim text As String = Nothing
            If Not _messages.TryGetValue(id, text) Then
                ' An unknown ID returns the ID itself, so something visible still reaches the
                ' user.
                Return id
            End If
            ' A placeholder numbered beyond the supplied args makes String.Format throw, and
            ' literal braces in the message text must be doubled.
            Return String.Format(text, args)
        End Function

        Public Sub ShowPopupInfoMessage(message As String)
            MessageBox.Show(message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub

        Public Sub ShowPopupErrorMessage(message As String)
            MessageBox.Show(message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub

        Public Sub ShowPopupWarnigMessage(message As String, methodName As String)
            ' The warning is logged with the method name as a prefix before the dialog blocks.
            LogManager._logger.Warn(methodName & ": " & message)
            MessageBox.Show(message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Sub

        ''' <summary>確認メッセージ（はい/いいえ）。はいでTrue</summary>
        Public Function ShowPopupInfoMessageYesNo(id As String, ParamArray args() As String) As Boolean
            ' Only Yes returns True; any other result counts as No.
            Return MessageBox.Show(GetMessage(id, args), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
        End Function

#End Region

#Region "変換・共通処理"

        ''' <summary>SHA-256のハッシュ値（大文字16進）</summary>
        Public Shared Function GetSha256(s As String) As String
            Using sha As SHA256 = SHA256.Create()
                ' UTF-8 bytes are hashed, and BitConverter gives uppercase hex pairs joined by
                ' hyphens; removing the hyphens leaves 64 characters.
                Return BitConverter.ToString(sha.ComputeHash(Encoding.UTF8.GetBytes(s))).Replace("-", "")
            End Using
        End Function

        Public Shared Function GetBinaryForFile(path As String) As Byte()
            Return File.ReadAllBytes(path)
        End Function

        ''' <summary>
        ''' ファイルを既定のアプリケーションで開く（Windows の Process.Start(path) と同じ）。
        ''' Mono の Process.Start(path) は実行形式でないファイルを開けない（xdg-open を試す前に
        ''' 失敗する）ため、Windows 以外では xdg-open に渡す。
        ''' </summary>
        Public Shared Sub OpenWithDefaultApplication(path As String)
            If Environment.OSVersion.Platform = PlatformID.Win32NT Then
                Process.Start(path)
            Else
                ' The path is wrapped in double quotes so a path with spaces reaches xdg-open as
                ' one argument.
                Process.Start(New ProcessStartInfo("xdg-open", """" & path & """") With {.UseShellExecute = False})
            End If
        End Sub

        ''' <summary>半角文字（英数記号・カナ）を全角に変換する</summary>
        Public Function ConvertHalfwidthToFullwidth(value As String) As String
            If String.IsNullOrEmpty(value) Then
                Return value
            End If
            Dim sb As New StringBuilder
            Dim kana As New StringBuilder
            For Each c As Char In value
                ' Halfwidth kana (U+FF61 to U+FF9F) are buffered so a base character and a
                ' following voiced mark are normalized together: "ｶﾞ" becomes "ガ" under NFKC.
                If c >= ChrW(&HFF61) AndAlso c <= ChrW(&HFF9F) Then
                    kana.Append(c)
                    Continue For
                End If
                ' The buffered kana run is flushed before any other character, which keeps the
                ' original order.
                sb.Append(kana.ToString.Normalize(NormalizationForm.FormKC))
                kana.Clear()
                If c = " "c Then
                    ' An ASCII space becomes the ideographic space U+3000.
                    sb.Append(ChrW(&H3000))
                ElseIf c >= "!"c AndAlso c <= "~"c Then
                    ' Adding &HFEE0 maps ASCII 0x21 to 0x7E onto U+FF01 to U+FF5E, so "A" (0x41)
                    ' becomes U+FF21 "Ａ"; all other characters pass through unchanged.
                    sb.Append(ChrW(AscW(c) + &HFEE0))
                Else
                    sb.Append(c)
                End If
            Next
            ' Flushes a kana run that ends the string.
            sb.Append(kana.ToString.Normalize(NormalizationForm.FormKC))
            Return sb.ToString
        End Function

        ''' <summary>改行と円記号をエスケープする（CSV・DBに1行で保存するため）</summary>
        Public Function EscapeString(value As String) As String
            If value Is Nothing Then
                Return value
            End If
            ' Backslashes are doubled first so they can be told apart from the "\n" inserted next.
            ' CRLF is replaced before a lone LF so it yields a single "\n", and a lone CR is left
            ' as is: "a\b" + CRLF + "c" becomes "a\\b\nc".
            Return value.Replace("\", "\\").Replace(vbCrLf, "\n").Replace(vbLf, "\n")
        End Function

        Public Function UnEscapeString(value As String) As String
            If value Is Nothing Then
                Return value
            End If
            ' Reverses EscapeString left to right: a backslash and the next character become CRLF
            ' for "n" and that character otherwise, so "\\n" gives "\" + "n". Newlines come back
            ' as CRLF even if they were LF, and a trailing lone backslash is kept.
            Return Regex.Replace(value, "\\(.)", Function(m) If(m.Groups(1).Value = "n", vbCrLf, m.Groups(1).Value))
        End Function

        Public Function ObjectChangeString(value As Object) As String
            ' Nothing and DBNull both become an empty string.
            If value Is Nothing OrElse IsDBNull(value) Then
                Return String.Empty
            End If
            Return value.ToString
        End Function

        ''' <summary>年度（西暦）を令和の年に変換する</summary>
        Public Function changeEraYear(nendo As String) As String
            Dim year As Integer
            ' Text that is not an integer is returned unchanged; "2024" gives "6", and years
            ' before 2019 are not rejected, so they give 0 or less.
            If Not Integer.TryParse(nendo, year) Then
                Return nendo
            End If
            ' 令和元年 = 2019年
            Return (year - 2018).ToString
        End Function

        ''' <summary>処理年月（yyyymm）の年(True)・月(False)を取り出す</summary>
        Public Function GetSyoriNengetsuSubstring(nengetsu As String, isYear As Boolean) As String
            ' Needs at least six characters and reads only the first six: "202404" gives "2024"
            ' for the year and "04" for the month.
            If String.IsNullOrEmpty(nengetsu) OrElse nengetsu.Length < 6 Then
                Return String.Empty
            End If
            Return If(isYear, nengetsu.Substring(0, 4), nengetsu.Substring(4, 2))
        End Function

        ''' <summary>画面タイトルに申出種別を付ける</summary>
        Public Function TitleOfMoshideKind(title As String, kind As String) As String
            ' Every kind other than TEISEISAN, including Nothing, gets the other suffix.
            If kind = OfferSystem.Constants.KBN_11_TEISEISAN Then
                Return title & "【低生産量】"
            End If
            Return title & "【少量新規】"
        End Function

        ''' <summary>バージョン（n.nn.nn）が基準より古いか</summary>
        Public Function IsOldVersion(version As Object, baseVersion As String) As Boolean
            Dim v As System.Version = Nothing
            ' Nothing, DBNull or unparsable text counts as old. Version parsing drops leading
            ' zeros, so "1.02.03" reads as 1.2.3.
            If version Is Nothing OrElse IsDBNull(version) OrElse Not System.Version.TryParse(version.ToString, v) Then
                Return True
            End If
            ' Compares field by field, so "1.10.0" is newer than "1.9.0"; Version.Parse throws if
            ' baseVersion is invalid.
            Return v < System.Version.Parse(baseVersion)
        End Function

        ''' <summary>画面内のボタンとテキストボックスの使用可否を切り替える</summary>
        Public Sub ChangeButtonTextBoxEnabled(target As Control, enabled As Boolean)
            ' Walks every descendant recursively, including children of buttons and text boxes;
            ' other control types keep their state.
            For Each c As Control In target.Controls
                If TypeOf c Is Button OrElse TypeOf c Is TextBox Then
                    c.Enabled = enabled
                End If
                ChangeButtonTextBoxEnabled(c, enabled)
            Next
        End Sub

        ''' <summary>一覧の行ヘッダに行番号を描画する</summary>
        Public Sub SetDataGridViewRowHeaderNo(e As DataGridViewCellPaintingEventArgs)
            ' Acts only on row header cells, where ColumnIndex is -1 and RowIndex is 0 or more;
            ' column headers and the top-left cell keep default painting.
            If e.ColumnIndex >= 0 OrElse e.RowIndex < 0 Then
                Return
            End If
            ' Paints background, border and selection but not the default header content, so the
            ' number drawn next is not overlaid.
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All And Not DataGridViewPaintParts.ContentForeground)
            TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString, e.CellStyle.Font, e.CellBounds, e.CellStyle.ForeColor,
                                  TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
            ' Handled stops the grid from painting the cell again over the number.
            e.Handled = True
        End Sub

        ''' <summary>端末ID（コンピュータ名）</summary>
        Public Function GetPcId() As String
            Return Environment.MachineName
        End Function

        ''' <summary>一時フォルダ（TMP）を削除する</summary>
        Public Sub tmpDelete()
            Dim tmp As String = Application.StartupPath & "\" & OfferSystem.Constants.TMP_FOLDER
            If Directory.Exists(tmp) Then
                ' Deletes recursively and throws if a file inside is locked.
                Directory.Delete(tmp, True)
            End If
        End Sub

#End Region

    End Class

End Namespace
