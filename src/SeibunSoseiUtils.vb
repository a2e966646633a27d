' Validates lists of composition rows (a notice number, a name, and minimum and maximum
' percentages) in three modes: screen input, file import and temporary save. In screen and file
' mode, each row goes through chained field checks that append messages to a shared StringBuilder.
' Minimum and maximum values that pass are then compared, and the comparison sets each model's
' HendoFlg when the range is not a single value. Only when no message was produced does the sum
' check run; it uses the count of varying rows to decide how the percentages must add up to 100.
' Helper methods build filtered row lists from file models and copy grid cells into models.
Imports System.Text

''' <summary>
''' Each field check hands the actual test to a base-class routine through MyBase and only adds the
''' message formatting around it.
''' </summary>
Public Class SeibunSoseiUtils
    Inherits Common.Utils

    ''' <summary>
    ''' Used only for GetMessage, which turns a message ID and its arguments into the text appended
    ''' to an error builder.
    ''' </summary>
    Private util As New Utils
    ''' <summary>
    ''' Scale factor that turns a percentage with up to two decimals into whole hundredths, e.g.
    ''' 12.34 becomes 1234; a total of HUND * HUND, 10000, stands for exactly 100%.
    ''' </summary>
    Private Const HUND As Long = 100

#Region "標準モード"
    ''' <summary>
    ''' 成分組成チェック
    ''' </summary>
    ''' <param name="soseiList"></param>
    ''' <param name="errorMessage"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CheckSeibunSosei(soseiList As List(Of MoshidesyoSeiModel), ByRef errorMessage As StringBuilder) As Boolean

        ' Collects every message from this call; it is appended to errorMessage only at the end,
        ' and whether it is empty decides whether the sum check runs.
        Dim errMsg As New StringBuilder
        ' Never changed, so the function always returns True; callers must inspect errorMessage to
        ' learn whether validation failed.
        Dim wkBool As Boolean = True
        ' Number of rows whose minimum is below their maximum; this count selects the sum rule in
        ' CheckSeibunValueRatio.
        Dim seibunSoseiHendoCount As Integer = 0   'インデックスの変動を数える

        ' Pairs each row with its zero-based index so messages can name rows as Index + 1, e.g.
        ' the first row is reported as 1行目.
        For Each item In soseiList.Select(Function(Value, Index) New With {.Value = Value, .Index = Index})
            ' Set only when the minimum passes every check, so the min/max comparison runs only
            ' when both values are known to be numbers in 0–100.
            Dim wkHendo As Boolean = False

            '官報公示整理番号
            If CheckSeibunSoseiHalfString(item.Value.Kashinno, (item.Index + 1) & "行目の成分組成の官報公示整理番号", errMsg) Then
                ' The length check runs only after the half-width check passes, so one bad value
                ' yields one message rather than two.
                CheckSeibunDigitString(item.Value.Kashinno, 8, (item.Index + 1) & "行目の成分組成の官報公示整理番号", errMsg)
            End If

            '官報公示名称
            CheckSeibunSoseiRequired(item.Value.Kashinname, (item.Index + 1) & "行目の成分組成の官報公示名称", errMsg)
            '全角２個・半角４個で５行にできるかチェック
            CheckSeibunSoseiConvUnicodeToEuc(item.Value.Kashinname, (item.Index + 1) & "行目の成分組成の官報公示名称", errMsg)
            ' The name's required, EUC and length checks are not chained, so one bad name can add
            ' up to three messages.
            CheckSeibunDigitString(item.Value.Kashinname, 1333, (item.Index + 1) & "行目の成分組成の官報公示名称", errMsg)

            '成分組成（最小値[%]）
            If CheckSeibunSoseiRequired(item.Value.Mincontent, item.Index + 1 & "行目の成分組成の最小値[%]", errMsg) _
            AndAlso CheckSeibunSoseiNumber(item.Value.Mincontent, item.Index + 1 & "行目の成分組成の最小値[%]", errMsg) _
            AndAlso CheckSeibunDigitDec(item.Value.Mincontent, 3, 2, item.Index + 1 & "行目の成分組成の最小値[%]", errMsg) _
            AndAlso CheckSeibunValueRange(item.Value.Mincontent, 0, 100, item.Index + 1 & "行目の成分組成の最小値[%]", errMsg) Then
                ' The AndAlso chain stops at the first failing check, so each value adds at most
                ' one message, and Double.Parse in the range check only sees text that passed the
                ' number check.
                wkHendo = True
            End If

            '成分組成（最大値[%]）
            If CheckSeibunSoseiRequired(item.Value.Maxcontent, item.Index + 1 & "行目の成分組成の最大値[%]", errMsg) _
            AndAlso CheckSeibunSoseiNumber(item.Value.Maxcontent, item.Index + 1 & "行目の成分組成の最大値[%]", errMsg) _
            AndAlso CheckSeibunDigitDec(item.Value.Maxcontent, 3, 2, item.Index + 1 & "行目の成分組成の最大値[%]", errMsg) _
            AndAlso CheckSeibunValueRange(item.Value.Maxcontent, 0, 100, item.Index + 1 & "行目の成分組成の最大値[%]", errMsg) Then

                ' The maximum's checks run even when the minimum failed, so both values get
                ' reported; the comparison needs both to be valid.
                If wkHendo Then
                    'どちらかが入力されていればビジネスチェック

                    '変動があった場合のカウントをプラス
                    If CheckSeibunValueComparison(item.Value.Mincontent, item.Value.Maxcontent, item.Value.HendoFlg, (item.Index + 1) & "行目の成分組成", errMsg) Then
                        ' HendoFlg was just written by CheckSeibunValueComparison through its
                        ' ByRef argument (VB copies a property passed ByRef back after the call),
                        ' so it reflects this row's min and max.
                        If item.Value.HendoFlg Then
                            seibunSoseiHendoCount += 1
                        End If
                    End If
                End If

            End If

        Next


        ' The sum check parses every row's values, so it runs only once no row has produced a
        ' message.
        If errMsg.Length = 0 Then
            '変動合計チェック
            If seibunSoseiHendoCount > 3 Then
                ' Three or more varying rows all share one rule, the Case 3 branch of
                ' CheckSeibunValueRatio.
                seibunSoseiHendoCount = 3
            End If
            CheckSeibunValueRatio(soseiList, seibunSoseiHendoCount, errMsg)
        End If

        If errMsg.Length > 0 Then
            ' Adds to whatever the caller already collected rather than replacing it.
            errorMessage.Append(errMsg.ToString)
        End If

        Return wkBool

    End Function

    ''' <summary>
    ''' 大小関係チェック
    ''' </summary>
    ''' <param name="minValue"></param>
    ''' <param name="maxValue"></param>
    ''' <param name="message"></param>
    ''' <param name="hendoFlg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckSeibunValueComparison(minValue As Object, maxValue As Object, ByRef hendoFlg As Boolean, itemName As String, ByRef message As StringBuilder) As Boolean
        '空の場合はビジネスチェックを行わない
        If minValue Is Nothing OrElse maxValue Is Nothing Then
            ' With either value missing there is nothing to compare, so the row passes and
            ' HendoFlg keeps its previous value.
            Return True
        End If

        '比較
        If Double.Parse(minValue.ToString) > Double.Parse(maxValue.ToString) Then
            ' A minimum above the maximum is an error; HendoFlg is cleared, and returning False
            ' keeps the row out of the varying count.
            message.AppendLine(util.GetMessage("MGE027", {itemName, "最小値[%]", "最大値[%]"}))
            hendoFlg = False
            Return False
        ElseIf Double.Parse(minValue.ToString) = Double.Parse(maxValue.ToString) Then
            ' Equal values mean a fixed content, e.g. 20 and 20, which does not count as varying.
            hendoFlg = False
        Else
            ' A minimum strictly below the maximum, e.g. 10 and 30, marks the row as varying.
            hendoFlg = True
        End If

        Return True
    End Function

    ''' <summary>
    ''' 総和チェック
    ''' </summary>
    ''' <param name="soseiList"></param>
    ''' <param name="message"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckSeibunValueRatio(soseiList As List(Of MoshidesyoSeiModel), ByRef hendoCnt As Integer, ByRef message As StringBuilder) As Boolean
        ' Sum of scaled values; each Double * HUND result is converted to Long when it is added.
        Dim total As Long = 0       '値の総和
        ' -1 marks that no varying row has been stored yet; Case 2 uses min < 0 to tell the first
        ' varying row from the second.
        Dim min As Long = -1        '変動CHKポイント（最小値）
        Dim max As Long = -1        '変動CHKポイント（最大値）
        Dim min2 As Long = -1        '変動CHKポイント（最小値）
        Dim max2 As Long = -1        '変動CHKポイント（最大値）

        '変動単位
        Select Case hendoCnt
            ' No varying rows: every minimum, which equals its maximum, must add up to exactly
            ' 100%, e.g. 50 + 30 + 20 gives 5000 + 3000 + 2000 = 10000.
            Case 0
                '変動なし

                '最小値セット
                For Each model As MoshidesyoSeiModel In soseiList
                    total += (Double.Parse(model.Mincontent) * HUND)
                Next

                '判定
                If total = (HUND * HUND) Then
                    Return True
                End If

            ' Exactly two varying rows; a count of 1 matches no Case and goes straight to the
            ' error message below.
            Case 2
                '変動１回

                For Each model As MoshidesyoSeiModel In soseiList
                    If model.HendoFlg Then
                        ' The first varying row fills min and max; the second fills min2 and max2.
                        If min < 0 Then
                            '最初に変動した場合セット
                            min = (Double.Parse(model.Mincontent) * HUND)
                            max = (Double.Parse(model.Maxcontent) * HUND)
                        Else
                            '２つめに変動した場合セット
                            min2 = (Double.Parse(model.Mincontent) * HUND)
                            max2 = (Double.Parse(model.Maxcontent) * HUND)
                        End If
                    Else
                        ' Fixed rows add their minimum to the running total.
                        total += (Double.Parse(model.Mincontent) * HUND)
                    End If
                Next

                '判定
                If ((total + min + max2) = (HUND * HUND)) Then
                    ' Passes when the fixed total plus one varying row's minimum and the other's
                    ' maximum is exactly 100%; e.g. fixed 50, A 10–30 and B 20–40 give 5000 + 1000
                    ' + 4000 = 10000 through min + max2.
                    Return True
                ElseIf ((total + min2 + max) = (HUND * HUND)) Then
                    Return True
                End If

            ' Three or more varying rows: passes if, for some varying row, the sum of all minimums
            ' plus that row's own range width reaches at least 100%.
            Case 3
                '変動３回

                For Each model As MoshidesyoSeiModel In soseiList
                    If model.HendoFlg Then
                        '変動するパターン
                        total = 0
                        ' Width of this row's range in hundredths; adding every row's minimum
                        ' below gives the total when this row alone is at its maximum.
                        total = (Double.Parse(model.Maxcontent) * HUND) - (Double.Parse(model.Mincontent) * HUND)
                        For Each model2 As MoshidesyoSeiModel In soseiList
                            total = total + (Double.Parse(model2.Mincontent) * HUND)
                        Next

                        ' Example: minimums 30, 30 and 30 (9000) with one row at 30–45 give 1500 +
                        ' 9000 = 10500, which is at least 10000, so the check passes.
                        If total >= (HUND * HUND) Then
                            Return True
                        End If
                    End If
                Next
        End Select

        ' Reached for every failing case, including counts matched by no Case, after control falls
        ' out of the Select.
        message.AppendLine(util.GetMessage("MGE028", {}))

        Return False

    End Function

    ''' <summary>
    ''' 成分組成チェック
    ''' </summary>
    ''' <param name="value"></param>
    ''' <param name="message"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CheckSeibunSosei(value As DataGridView, itemName As String, ByRef message As StringBuilder) As Boolean
        ' Passes on the first row whose column 1 and at least one of columns 2 or 3 hold a value;
        ' an empty grid, or one with no such row, reports MGE001 once.
        For Each row As DataGridViewRow In value.Rows
            '必須チェック
            If Not (row.Cells(1).Value Is Nothing) AndAlso (Not (row.Cells(2).Value Is Nothing) Or Not (row.Cells(3).Value Is Nothing)) Then
                Return True
            End If
        Next
        message.AppendLine(util.GetMessage("MGE001", itemName))
        Return False
    End Function

    ''' <summary>
    ''' 必須チェック（半角）
    ''' </summary>
    ''' <param name="value"></param>
    ''' <param name="message"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckSeibunSoseiRequired(value As Object, itemName As String, ByRef message As StringBuilder) As Boolean
        '必須チェック
        If Not String.IsNullOrEmpty(value.ToString) Then
            ' Any non-empty text passes; empty text reports MGE001 with the item name.
            Return True
        End If
        message.AppendLine(util.GetMessage("MGE001", itemName))
        Return False
    End Function

    ''' <summary>
    ''' 数値チェック
    ''' </summary>
    ''' <param name="value"></param>
    ''' <param name="message"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckSeibunSoseiNumber(value As Object, itemName As String, ByRef message As StringBuilder) As Boolean
        ' Nothing counts as a pass here and in the helpers below; the required check is the one
        ' that reports missing values.
        If value Is Nothing Then
            Return True
        End If
        ' The base routine decides what counts as a number; this wrapper only formats MGE002.
        If MyBase.CheckNumber(value.ToString) Then
            Return True
        End If
        message.AppendLine(util.GetMessage("MGE002", itemName))
        Return False
    End Function

    ''' <summary>
    ''' EUCコードチェック
    ''' </summary>
    ''' <param name="value"></param>
    ''' <param name="message"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckSeibunSoseiConvUnicodeToEuc(value As Object, itemName As String, ByRef message As StringBuilder) As Boolean
        If value Is Nothing Then
            Return True
        End If
        If MyBase.CheckConvUnicodeToEuc(value.ToString) Then
            Return True
        End If
        message.AppendLine(util.GetMessage("MGE010", itemName))
        Return False
    End Function

    ''' <summary>
    ''' 半角文字入力チェック
    ''' </summary>
    ''' <param name="value"></param>
    ''' <param name="message"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckSeibunSoseiHalfString(value As Object, itemName As String, ByRef message As StringBuilder) As Boolean
        If value Is Nothing Then
            Return True
        End If
        ' The half-width test is the base CheckTelephone routine; a failure reports MGE010, the
        ' same ID the EUC check uses.
        If MyBase.CheckTelephone(value.ToString) Then
            Return True
        End If
        message.AppendLine(util.GetMessage("MGE010", itemName))
        Return False
    End Function

    ''' <summary>
    ''' 桁数チェック
    ''' </summary>
    ''' <param name="value"></param>
    ''' <param name="digit"></param>
    ''' <param name="message"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckSeibunDigitString(value As Object, digit As Integer, itemName As String, ByRef message As StringBuilder) As Boolean
        If value Is Nothing Then
            Return True
        End If
        If MyBase.CheckDigitString(value.ToString, digit) Then
            Return True
        End If
        ' MGE004 receives the item name and the allowed length, e.g. 8 for the notice number.
        message.AppendLine(util.GetMessage("MGE004", {itemName, digit.ToString}))
        Return False
    End Function

    ''' <summary>
    ''' 桁数チェック
    ''' </summary>
    ''' <param name="value"></param>
    ''' <param name="intDigit"></param>
    ''' <param name="decDigit"></param>
    ''' <param name="message"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckSeibunDigitDec(value As String, intDigit As Integer, decDigit As Integer, itemName As String, ByRef message As StringBuilder) As Boolean
        If value Is Nothing Then
            Return True
        End If
        ' Callers pass 3 integer and 2 decimal digits, which covers percentages such as 100.00 and
        ' fits the HUND scaling of the sum check.
        If MyBase.CheckDigitDec(value.ToString, intDigit, decDigit) Then
            Return True
        End If
        message.AppendLine(util.GetMessage("MGE020", {itemName, intDigit.ToString, decDigit.ToString}))
        Return False
    End Function

    ''' <summary>
    ''' 値の範囲チェック
    ''' </summary>
    ''' <param name="value"></param>
    ''' <param name="minValue"></param>
    ''' <param name="maxValue"></param>
    ''' <param name="message"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckSeibunValueRange(value As Object, minValue As Double, maxValue As Double, itemName As String, ByRef message As StringBuilder) As Boolean
        If value Is Nothing Then
            Return True
        End If
        ' Parses with Double.Parse, so this must come after the number check, as the AndAlso
        ' chains in the callers ensure.
        If MyBase.CheckValueRange(Double.Parse(value.ToString), minValue, maxValue) Then
            Return True
        End If
        message.AppendLine(util.GetMessage("MGE005", {itemName, minValue.ToString, maxValue.ToString}))
        Return False
    End Function
#End Region


#Region "ファイルモード"
    ''' <summary>
    ''' 成分組成チェック
    ''' </summary>
    ''' <param name="soseiList"></param>
    ''' <param name="errorMessage"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FileCheckSeibunSosei(soseiList As List(Of MoshidesyoSeiModel), moshideNo As String, fileName As String, ByRef errorMessage As StringBuilder) As Boolean

        ' Mirrors CheckSeibunSosei, but messages carry the application number, the row's Rnbn
        ' value and the file name instead of a row index, and the name gets no EUC check.
        Dim errMsg As New StringBuilder
        Dim wkBool As Boolean = True
        Dim seibunSoseiHendoCount As Integer = 0   'インデックスの変動を数える

        For Each item In soseiList
            Dim wkHendo As Boolean = False

            '官報公示整理番号
            If FileCheckSeibunHalfString(item.Kashinno, "官報公示整理番号", item.Rnbn, moshideNo, fileName, errMsg) Then
                FileCheckSeibunDigitString(item.Kashinno, 8, "官報公示整理番号", item.Rnbn, moshideNo, fileName, errMsg)
            End If

            '官報公示名称
            FileCheckSeibunSoseiRequired(item.Kashinname, "官報公示名称", item.Rnbn, moshideNo, fileName, errMsg)
            FileCheckSeibunDigitString(item.Kashinname, 1333, "官報公示名称", item.Rnbn, moshideNo, fileName, errMsg)

            '成分組成（最小値[%]）
            If FileCheckSeibunSoseiRequired(item.Mincontent, "最小値", item.Rnbn, moshideNo, fileName, errMsg) _
            AndAlso FileCheckSeibunSoseiNumber(item.Mincontent, "最小値", item.Rnbn, moshideNo, fileName, errMsg) _
            AndAlso FileCheckSeibunDigitDec(item.Mincontent, 3, 2, "最小値", item.Rnbn, moshideNo, fileName, errMsg) _
            AndAlso FileCheckSeibunValueRange(item.Mincontent, 0, 100, "最小値", item.Rnbn, moshideNo, fileName, errMsg) Then
                wkHendo = True
            End If

            '成分組成（最大値[%]）
            If FileCheckSeibunSoseiRequired(item.Maxcontent, "最大値", item.Rnbn, moshideNo, fileName, errMsg) _
            AndAlso FileCheckSeibunSoseiNumber(item.Maxcontent, "最大値", item.Rnbn, moshideNo, fileName, errMsg) _
            AndAlso FileCheckSeibunDigitDec(item.Maxcontent, 3, 2, "最大値", item.Rnbn, moshideNo, fileName, errMsg) _
            AndAlso FileCheckSeibunValueRange(item.Maxcontent, 0, 100, "最大値", item.Rnbn, moshideNo, fileName, errMsg) Then

                ' Same gating as screen mode: the comparison runs only when both the minimum and
                ' the maximum passed all four checks.
                If wkHendo Then
                    'どちらかが入力されていればビジネスチェック（ただし半角チェックされていること。）

                    '変動があった場合のカウントをプラス
                    If FileCheckSeibunValueComparison(item.Mincontent, item.Maxcontent, item.HendoFlg, moshideNo, fileName, errMsg) Then
                        ' HendoFlg has been written back through the ByRef property argument
                        ' before it is read here.
                        If item.HendoFlg Then
                            seibunSoseiHendoCount += 1
                        End If
                    End If
                End If

            End If

        Next

        ' The sum rules run only on fully valid data, because they parse every row's percentages.
        If errMsg.Length = 0 Then
            '変動合計チェック
            If seibunSoseiHendoCount > 3 Then
                seibunSoseiHendoCount = 3
            End If
            FileCheckSeibunValueRatio(soseiList, seibunSoseiHendoCount, moshideNo, fileName, errMsg)
        End If

        If errMsg.Length > 0 Then
            ' Uses AppendLine, so each call's block ends with an extra line break, unlike screen
            ' mode's Append.
            errorMessage.AppendLine(errMsg.ToString)
        End If

        ' Always True; failure is signalled only through errorMessage.
        Return wkBool

    End Function


    ''' <summary>
    ''' 大小関係チェック
    ''' </summary>
    ''' <param name="minValue"></param>
    ''' <param name="maxValue"></param>
    ''' <param name="message"></param>
    ''' <param name="hendoFlg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FileCheckSeibunValueComparison(minValue As Object, maxValue As Object, ByRef hendoFlg As Boolean, moshideNo As String, fileName As String, ByRef message As StringBuilder) As Boolean
        '空の場合はビジネスチェックを行わない
        If minValue Is Nothing OrElse maxValue Is Nothing Then
            Return True
        End If

        '比較
        If Double.Parse(minValue.ToString) > Double.Parse(maxValue.ToString) Then
            ' Reports MFE022 with the application number and file name; no row number is passed
            ' here.
            message.AppendLine(util.GetMessage("MFE022", {moshideNo, "最小値", "最大値", fileName}))
            hendoFlg = False
            Return False
        ElseIf Double.Parse(minValue.ToString) = Double.Parse(maxValue.ToString) Then
            hendoFlg = False
        Else
            hendoFlg = True
        End If

        Return True
    End Function


    ''' <summary>
    ''' 総和チェック
    ''' </summary>
    ''' <param name="soseiList"></param>
    ''' <param name="message"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FileCheckSeibunValueRatio(soseiList As List(Of MoshidesyoSeiModel), ByRef hendoCnt As Integer, moshideNo As String, fileName As String, ByRef message As StringBuilder) As Boolean

        ' Reuses the screen-mode sum rules with a throwaway builder, so MGE028 is discarded and
        ' the file-mode MFE023 is reported instead.
        If CheckSeibunValueRatio(soseiList, hendoCnt, New StringBuilder) = False Then
            message.AppendLine(util.GetMessage("MFE023", {moshideNo, fileName}))
            Return False
        Else
            Return True
        End If

    End Function


    ''' <summary>
    ''' 必須チェック（半角）
    ''' </summary>
    ''' <param name="value"></param>
    ''' <param name="message"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FileCheckSeibunSoseiRequired(value As Object, itemName As String, ren As String, moshideNo As String, fileName As String, ByRef message As StringBuilder) As Boolean
        '必須チェック
        If Not String.IsNullOrEmpty(value.ToString) Then
            Return True
        End If
        ' MFE018 arguments are application number, row number, item name and file name; the
        ' helpers below keep this order and insert extra values before the file name.
        message.AppendLine(util.GetMessage("MFE018", {moshideNo, ren, itemName, fileName}))
        Return False
    End Function

    ''' <summary>
    ''' 数値チェック
    ''' </summary>
    ''' <param name="value"></param>
    ''' <param name="message"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FileCheckSeibunSoseiNumber(value As Object, itemName As String, ren As String, moshideNo As String, fileName As String, ByRef message As StringBuilder) As Boolean
        If value Is Nothing Then
            Return True
        End If
        If MyBase.CheckNumber(value.ToString) Then
            Return True
        End If
        message.AppendLine(util.GetMessage("MFE020", {moshideNo, ren, itemName, fileName}))
        Return False
    End Function

    ''' <summary>
    ''' 半角文字入力チェック
    ''' </summary>
    ''' <param name="value"></param>
    ''' <param name="message"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FileCheckSeibunHalfString(value As Object, itemName As String, ren As String, moshideNo As String, fileName As String, ByRef message As StringBuilder) As Boolean
        If value Is Nothing Then
            Return True
        End If
        ' Same base CheckTelephone test as screen mode, reported as MFE026.
        If MyBase.CheckTelephone(value.ToString) Then
            Return True
        End If
        message.AppendLine(util.GetMessage("MFE026", {moshideNo, ren, itemName, fileName}))
        Return False
    End Function

    ''' <summary>
    ''' 桁数チェック
    ''' </summary>
    ''' <param name="value"></param>
    ''' <param name="digit"></param>
    ''' <param name="message"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FileCheckSeibunDigitString(value As Object, digit As Integer, itemName As String, ren As String, moshideNo As String, fileName As String, ByRef message As StringBuilder) As Boolean
        If value Is Nothing Then
            Return True
        End If
        If MyBase.CheckDigitString(value.ToString, digit) Then
            Return True
        End If
        message.AppendLine(util.GetMessage("MFE019", {moshideNo, ren, itemName, digit.ToString, fileName}))
        Return False
    End Function

    ''' <summary>
    ''' 桁数チェック
    ''' </summary>
    ''' <param name="value"></param>
    ''' <param name="intDigit"></param>
    ''' <param name="decDigit"></param>
    ''' <param name="message"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FileCheckSeibunDigitDec(value As Object, intDigit As Integer, decDigit As Integer, itemName As String, ren As String, moshideNo As String, fileName As String, ByRef message As StringBuilder) As Boolean
        If value Is Nothing Then
            Return True
        End If
        If MyBase.CheckDigitDec(value.ToString, intDigit, decDigit) Then
            Return True
        End If
        message.AppendLine(util.GetMessage("MFE025", {moshideNo, ren, itemName, intDigit.ToString, decDigit.ToString, fileName}))
        Return False
    End Function

    ''' <summary>
    ''' 値の範囲チェック
    ''' </summary>
    ''' <param name="value"></param>
    ''' <param name="minValue"></param>
    ''' <param name="maxValue"></param>
    ''' <param name="message"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FileCheckSeibunValueRange(value As Object, minValue As Double, maxValue As Double, itemName As String, ren As String, moshideNo As String, fileName As String, ByRef message As StringBuilder) As Boolean
        If value Is Nothing Then
            Return True
        End If
        ' Parsed as Double; the caller's AndAlso chain has already passed the number check.
        If MyBase.CheckValueRange(Double.Parse(value.ToString), minValue, maxValue) Then
            Return True
        End If
        message.AppendLine(util.GetMessage("MFE021", {moshideNo, ren, itemName, minValue.ToString, maxValue.ToString, fileName}))
        Return False
    End Function

    ''' <summary>
    ''' FileCheck用成分組成リスト取得
    ''' </summary>
    ''' <param name="modelList"></param>
    ''' <param name="moshide"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetFileCheckList(modelList As List(Of FM9Model), moshide As ExFM6Model) As List(Of MoshidesyoSeiModel)
        ' For ExFM6Model the application key comes from mosbangou; the ExFM8Model overload uses
        ' moshideno instead.
        Return GetFileCheckList(modelList, moshide.nengetsu, moshide.mosbangou, moshide.hojinno)
    End Function

    ''' <summary>
    ''' FileCheck用成分組成リスト取得
    ''' </summary>
    ''' <param name="modelList"></param>
    ''' <param name="moshide"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetFileCheckList(modelList As List(Of FM9Model), moshide As ExFM8Model) As List(Of MoshidesyoSeiModel)
        Return GetFileCheckList(modelList, moshide.nengetsu, moshide.moshideno, moshide.hojinno)
    End Function

    ''' <summary>
    ''' FileCheck用成分組成リスト取得
    ''' </summary>
    ''' <param name="modelList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetFileCheckList(modelList As List(Of FM9Model), nengetsu As String, moshideno As String, hojinno As String) As List(Of MoshidesyoSeiModel)
        Dim result As New List(Of MoshidesyoSeiModel)
        For Each m As FM9Model In modelList
            ' A row is kept only when Nengetsu, MoshideNo and HojinNo all match; if no row
            ' matches, the result is an empty list.
            If m.Nengetsu = nengetsu And m.MoshideNo = moshideno And m.HojinNo = hojinno Then
                result.Add(m)
            End If
        Next
        Return result
    End Function
#End Region

#Region "一時保存モード"
    ''' <summary>
    ''' 成分組成チェック
    ''' （一時保存用）
    ''' </summary>
    ''' <param name="soseiList"></param>
    ''' <param name="errorMessage"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CheckSeibunSoseiTemp(soseiList As List(Of MoshidesyoSeiModel), ByRef errorMessage As StringBuilder) As Boolean

        ' Temporary save checks only the format of entered values, with no required, range,
        ' comparison or sum checks, so incomplete rows can be stored.
        Dim errMsg As New StringBuilder
        Dim wkBool As Boolean = True

        For Each item In soseiList.Select(Function(Value, Index) New With {.Value = Value, .Index = Index})
            '成分組成（最小値[%]）
            If item.Value.Mincontent.Length > 0 Then
                ' Empty text is skipped; an entered value is checked for being a number and only
                ' then for its digit counts.
                If CheckSeibunSoseiNumber(item.Value.Mincontent, item.Index + 1 & "行目の成分組成の最小値[%]", errMsg) Then
                    CheckSeibunDigitDec(item.Value.Mincontent, 3, 2, item.Index + 1 & "行目の成分組成の最小値[%]", errMsg)
                End If
            End If
            '成分組成（最大値[%]）
            If item.Value.Maxcontent.Length > 0 Then
                If CheckSeibunSoseiNumber(item.Value.Maxcontent, item.Index + 1 & "行目の成分組成の最大値[%]", errMsg) Then
                    CheckSeibunDigitDec(item.Value.Maxcontent, 3, 2, item.Index + 1 & "行目の成分組成の最大値[%]", errMsg)
                End If
            End If

        Next

        If errMsg.Length > 0 Then
            errorMessage.Append(errMsg.ToString)
        End If

        ' Always True; any problem is reported only through errorMessage.
        Return wkBool

    End Function
#End Region

#Region "１〜5行目はすべて未入力かいずれかが入力入ってる"

    ''' <summary>
    ''' １〜5行目はすべて未入力かいずれかが入力入ってる
    ''' </summary>
    ''' <param name="sosei"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CheckEmptyRow(sosei As MoshidesyoSeiModel) As Boolean
        ' True as soon as any of the four fields has text; False only when the number, name,
        ' minimum and maximum are all empty.
        If sosei.Kashinno.Length > 0 Then
            Return True
        ElseIf sosei.Kashinname.Length > 0 Then
            Return True
        ElseIf sosei.Mincontent.Length > 0 Then
            Return True
        ElseIf sosei.Maxcontent.Length > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' 数値設定
    ''' </summary>
    ''' <param name="item"></param>
    ''' <param name="row"></param>
    ''' <param name="minIndex"></param>
    ''' <param name="maxIndex"></param>
    ''' <remarks></remarks>
    Public Sub setContent(ByRef item As MoshidesyoSeiModel, row As DataGridViewRow, minIndex As Integer, maxIndex As Integer)

        ' When only one cell is entered, its value is copied to both fields and into the empty
        ' cell, so e.g. min 20 with max blank becomes 20–20, which CheckSeibunValueComparison
        ' treats as not varying.
        If row.Cells(minIndex).Value Is Nothing = False Then
            If row.Cells(maxIndex).Value Is Nothing = False Then
                item.Mincontent = row.Cells(minIndex).Value.ToString
                item.Maxcontent = row.Cells(maxIndex).Value.ToString
            Else
                item.Mincontent = row.Cells(minIndex).Value.ToString
                item.Maxcontent = item.Mincontent
                row.Cells(maxIndex).Value = item.Mincontent
            End If
        ElseIf row.Cells(maxIndex).Value Is Nothing = False Then
            item.Mincontent = row.Cells(maxIndex).Value.ToString
            item.Maxcontent = item.Mincontent
            row.Cells(minIndex).Value = item.Mincontent
        Else
            ' With both cells empty the fields become empty strings, which the required checks
            ' later report.
            item.Mincontent = String.Empty
            item.Maxcontent = String.Empty
        End If

    End Sub

#End Region

End Class
