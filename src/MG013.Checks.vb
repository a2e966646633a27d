' Validates and packages the input of the MG013 application form. ValidateCheckTouroku applies the
' full rules for final registration. ValidateCheckSave applies looser rules for a temporary save.
' Both add every failure to one StringBuilder and throw a single BusinessException at the end, so
' the user sees all problems at once. SetModel copies the controls into modelMG013, builds the
' use-code and component lists, chooses the status flag from the pressed button and fills the
' receipt number. GetUkenoInNoAutoSaibanBySupervisor builds the manual receipt number used by both
' the duplicate check and SetModel, and PolymerMaterialCheck is shared by both validators.
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Text
Imports OfferSystem.Constants
Imports Common

Partial Public Class MG013
    Inherits Common.OfferBaseLargeForm

#Region "メソッド"
    ''' <summary>
    ''' 登録前チェック
    ''' </summary>
    ''' <param>なし</param>
    ''' <remarks></remarks>
    Private Sub ValidateCheckTouroku(ByVal btnName As String)

        ' Each check appends its message here instead of throwing, so validation always runs to
        ' the end and reports every failing field together.
        Dim msgBuilder As New Text.StringBuilder '表示メッセージ 

        '入力係数チェック
        util.CheckRequired(SHANAINO.Text, "社内番号", msgBuilder)
        util.CheckEngString(SHANAINO.Text, "社内番号", msgBuilder)
        ' Only a supervisor pressing the plain register button enters the lower receipt number by
        ' hand, so only that path checks it. The digit-count check runs only when CheckRequired
        ' returns True, so an empty field gets one message instead of two.
        If AppStorage.kengen = KBN_01_SUPERVISOR AndAlso btnName.Equals(TOUROKU_BTN.Name) Then
            If util.CheckRequired(LOWER_UKENO.Text, "受付番号", msgBuilder) Then
                util.CheckDigitFixed(LOWER_UKENO.Text, 4, "受付番号", msgBuilder)
            End If
            util.CheckNumberOnly(LOWER_UKENO.Text, "受付番号", msgBuilder)
            ' The length guard keeps NENDO.Text.Substring(2, 2) inside
            ' GetUkenoInNoAutoSaibanBySupervisor in range. If CheckUkeNo returns True for the
            ' composed number and this application number, MGE011 is added. For example, year
            ' "2024" contributes "24".
            If Not String.IsNullOrEmpty(NENDO.Text) AndAlso NENDO.Text.Length >= 4 Then
                If businessMG013.CheckUkeNo(GetUkenoInNoAutoSaibanBySupervisor(), MOSHIDENO.Text) Then
                    Dim strM_I As String = util.GetMessage("MGE011", "受付番号")
                    msgBuilder.AppendLine(strM_I)
                End If
            End If
        End If
        ' When a use addition is declared, its receipt number becomes required and must be digits
        ' only.
        If YOTOADD_CHK.Checked Then
            util.CheckRequired(YOTOADD_UKENO.Text, "用途追加受付番号", msgBuilder)
            util.CheckNumberOnly(YOTOADD_UKENO.Text, "用途追加受付番号", msgBuilder)
        End If
        util.CheckRequired(SHANAINAME.Text, "社内登録名称", msgBuilder)
        util.CheckConvUnicodeToEuc(SHANAINAME.Text, "社内登録名称", msgBuilder)
        ' None of the three application-method radio buttons is selected. The non-short-circuit
        ' And is harmless here because each operand is only a Checked read.
        If RDB_MOU_SEIZOU.Checked = False And RDB_MOU_YUNYU.Checked = False And RDB_MOU_SEIYU.Checked = False Then
            Dim strM_E As String = util.GetMessage("MGE013", "申出方法")
            msgBuilder.AppendLine(strM_E)
        End If

        ' The site name and address are checked unless the method is import only. They are
        ' required only for kind KBN_11_SYORYO, but their EUC convertibility is checked for every
        ' kind.
        If RDB_MOU_YUNYU.Checked = False Then
            If _kind = KBN_11_SYORYO Then
                util.CheckRequired(JIGNAME.Text, "事業場の名称", msgBuilder)
                util.CheckRequired(JIGADDRESS.Text, "所在地", msgBuilder)
            End If
            util.CheckConvUnicodeToEuc(JIGNAME.Text, "事業場の名称", msgBuilder)
            util.CheckConvUnicodeToEuc(JIGADDRESS.Text, "所在地", msgBuilder)
        End If
        util.CheckRequired(BUTSUNAME.Text, "新規化学物質の名称", msgBuilder)
        util.CheckConvUnicodeToEuc(BUTSUNAME.Text, "新規化学物質の名称", msgBuilder)
        ' Kind KBN_11_SYORYO also needs structure data, physical properties, component composition
        ' and the polymer, principal and material statements.
        If _kind = KBN_11_SYORYO Then
            'molファイル存在チェック XOR
            If _molFile.Length > 0 Xor SUBFILE_FILE.Text.Length > 0 Then
            Else
                Dim strM_E As String = util.GetMessage("MGE032", {"molファイル", "構造の参考となるファイル"})
                msgBuilder.AppendLine(strM_E)
            End If
            util.CheckRequired(SEIJYO.Text, "新規化学物質の物理化学的性状", msgBuilder)
            util.CheckConvUnicodeToEuc(SEIJYO.Text, "新規化学物質の物理化学的性状", msgBuilder)
            'DGV有チェック

            If soseiUtils.CheckSeibunSosei(SEIBUN, "成分組成の成分", msgBuilder) Then
                'DGV有

                Dim sList As New List(Of MoshidesyoSeiModel)

                'DGVからモデルを作成
                For Each row As DataGridViewRow In SEIBUN.Rows
                    ' Runs only when the grid-level check returns True. Each grid row becomes a
                    ' model holding the number, name and min/max content through setContent, and
                    ' the second overload at the end checks the whole list.
                    Dim sModel As New MoshidesyoSeiModel()
                    sModel.Kashinno = util.ObjectChangeString(row.Cells(COL_M_KANPOKOJI_NUM.Index).Value)
                    sModel.Kashinname = util.ObjectChangeString(row.Cells(COL_M_KANPOKOJI_NAME.Index).Value)
                    soseiUtils.setContent(sModel, row, COL_M_MINCONTENT.Index, COL_M_MAXCONTENT.Index)
                    sList.Add(sModel)
                Next

                soseiUtils.CheckSeibunSosei(sList, msgBuilder)

            End If

        End If

        ' The quantity is required. The digit-limit check (5, 3) and the range check run only when
        ' CheckNumber succeeds, so a non-numeric entry reports once. The upper bound is 1000 for
        ' KBN_11_SYORYO and 10000 for every other kind.
        util.CheckRequired(MOSRYO.Text, "申出数量", msgBuilder)
        If util.CheckNumber(MOSRYO.Text, "申出数量", msgBuilder) Then
            util.CheckDigitDec(MOSRYO.Text, 5, 3, "申出数量", msgBuilder)
            If _kind = KBN_11_SYORYO Then
                util.CheckValueRange(MOSRYO.Text, 0, 1000, "申出数量", msgBuilder)
            Else
                util.CheckValueRange(MOSRYO.Text, 0, 10000, "申出数量", msgBuilder)
            End If
        End If
        ' The year must have exactly four digits when present, and it is checked for being numeric
        ' separately. A four-character year is also what the receipt-number composition relies on.
        If util.CheckRequired(NENDO.Text, "確認を受けようとする年度", msgBuilder) Then
            util.CheckDigitFixed(NENDO.Text, 4, "確認を受けようとする年度", msgBuilder)
        End If
        util.CheckNumber(NENDO.Text, "確認を受けようとする年度", msgBuilder)
        If _kind = KBN_11_SYORYO Then
            ' A country or region is needed whenever the substance is not manufactured only, that
            ' is, for import or for both.
            If Not RDB_MOU_SEIZOU.Checked Then
                util.CheckRequired(LOCNAME.Text, "当該新規化学物質が製造される国名または地域名", msgBuilder)
                util.CheckConvUnicodeToEuc(LOCNAME.Text, "当該新規化学物質が製造される国名または地域名", msgBuilder)
            End If
            ' Each exists/none pair must have one button chosen, and each unchosen pair adds its
            ' own MGE001 message.
            If Not RDB_POLYMER_EXISTS.Checked AndAlso Not RDB_POLYMER_NONE.Checked Then
                Dim strM_E As String = util.GetMessage("MGE001", "高分子化合物の記載")
                msgBuilder.AppendLine(strM_E)
            End If
            If Not RDB_PRINCIPAL_EXISTS.Checked AndAlso Not RDB_PRINCIPAL_NONE.Checked Then
                Dim strM_E As String = util.GetMessage("MGE001", "主成分を記載")
                msgBuilder.AppendLine(strM_E)
            End If
            If Not RDB_MATERIAL_EXISTS.Checked AndAlso Not RDB_MATERIAL_NONE.Checked Then
                Dim strM_E As String = util.GetMessage("MGE001", "原料の記載")
                msgBuilder.AppendLine(strM_E)
            End If
            ' Runs after the three pair checks, so a form with both polymer and material set to
            ' "exists" gets MGE035 as well.
            PolymerMaterialCheck(msgBuilder)
        End If
        ' For kind KBN_11_TEISEISAN, spaces are removed before the length check. For example, "123
        ' 4567" becomes "1234567", which passes the 7-digit rule.
        If _kind = KBN_11_TEISEISAN Then
            Dim shoriNo As String = PROCESSNO.ProcessNo
            shoriNo = shoriNo.Replace(" ", "")
            If util.CheckRequired(shoriNo, "処理番号", msgBuilder) Then
                util.CheckDigitFixed(shoriNo, 7, "処理番号", msgBuilder)
            End If
        End If

        ' Use codes and the use-certificate file are checked only when "use unknown" is not
        ' ticked.
        If YOTOUNKNOWN_CHK.Checked = False Then

            '用途コードの入力があるかチェック
            Dim yotoCodeListY(5, 2) As String
            ' One row per use-code control (1 to 6), with columns 0, 1 and 2 holding the hundreds,
            ' tens and ones digits.
            yotoCodeListY(0, 0) = YOTOCODE_1.YotoCode1
            yotoCodeListY(0, 1) = YOTOCODE_1.YotoCode2
            yotoCodeListY(0, 2) = YOTOCODE_1.YotoCode3

            yotoCodeListY(1, 0) = YOTOCODE_2.YotoCode1
            yotoCodeListY(1, 1) = YOTOCODE_2.YotoCode2
            yotoCodeListY(1, 2) = YOTOCODE_2.YotoCode3

            yotoCodeListY(2, 0) = YOTOCODE_3.YotoCode1
            yotoCodeListY(2, 1) = YOTOCODE_3.YotoCode2
            yotoCodeListY(2, 2) = YOTOCODE_3.YotoCode3

            yotoCodeListY(3, 0) = YOTOCODE_4.YotoCode1
            yotoCodeListY(3, 1) = YOTOCODE_4.YotoCode2
            yotoCodeListY(3, 2) = YOTOCODE_4.YotoCode3

            yotoCodeListY(4, 0) = YOTOCODE_5.YotoCode1
            yotoCodeListY(4, 1) = YOTOCODE_5.YotoCode2
            yotoCodeListY(4, 2) = YOTOCODE_5.YotoCode3

            yotoCodeListY(5, 0) = YOTOCODE_6.YotoCode1
            yotoCodeListY(5, 1) = YOTOCODE_6.YotoCode2
            yotoCodeListY(5, 2) = YOTOCODE_6.YotoCode3

            ' The per-row checks run only after CheckYotoCodeExists passes. Any row with at least
            ' one digit must have all three. For example, row 2 holding "1", "", "3" adds the
            ' message for the tens digit of the second code.
            If util.CheckYotoCodeExists(yotoCodeListY, "用途コード", msgBuilder) Then
                For i As Integer = 0 To 5
                    If yotoCodeListY(i, 0).Length > 0 OrElse yotoCodeListY(i, 1).Length > 0 OrElse yotoCodeListY(i, 2).Length > 0 Then
                        util.CheckRequired(yotoCodeListY(i, 0), CStr(i + 1) + "つ目の用途コード＿用途番号　百の位", msgBuilder)
                        util.CheckRequired(yotoCodeListY(i, 1), CStr(i + 1) + "つ目の用途コード＿用途番号　十の位", msgBuilder)
                        util.CheckRequired(yotoCodeListY(i, 2), CStr(i + 1) + "つ目の用途コード＿用途番号　一の位", msgBuilder)
                    End If
                Next
            End If
            ' The use-certificate file is mandatory whenever use codes apply.
            If String.IsNullOrEmpty(YOTO_FILE.Text) Then
                Dim strM_E As String = util.GetMessage("MGE013", "用途証明書ファイル")
                msgBuilder.AppendLine(strM_E)
            End If
        End If
        ' Reference notes are optional and are only checked for EUC convertibility.
        util.CheckConvUnicodeToEuc(SANKO.Text, "参考事項", msgBuilder)
        ' The previous-year block is checked only when previous-year results are declared. Its
        ' quantities follow the same numeric-then-digits pattern as the application quantity, but
        ' without a range check.
        If ZEN_KAJISSEKI.Checked Then

            If RDB_ZEN_MOU_SEIZOU.Checked = False And RDB_ZEN_MOU_YUNYU.Checked = False And RDB_ZEN_MOU_SEIYU.Checked = False Then
                Dim strM_E As String = util.GetMessage("MGE013", "前年度の申出方法")
                msgBuilder.AppendLine(strM_E)
            End If
            ' The previous-year receipt number is not required, only restricted to digits.
            util.CheckNumberOnly(ZEN_UKENO.Text, "前年度受付番号", msgBuilder)
            If util.CheckNumber(ZEN_KAKUNIN.Text, "前年度の確認数量", msgBuilder) Then
                util.CheckDigitDec(ZEN_KAKUNIN.Text, 5, 3, "前年度の確認数量", msgBuilder)
            End If
            If util.CheckNumber(ZEN_JISSEKI.Text, "前年度の実績数量", msgBuilder) Then
                util.CheckDigitDec(ZEN_JISSEKI.Text, 5, 3, "前年度の実績数量", msgBuilder)
            End If
            If util.CheckNumber(ZEN_KANKYO_KAKUNIN.Text, "前年度の確認環境排出数量", msgBuilder) Then
                util.CheckDigitDec(ZEN_KANKYO_KAKUNIN.Text, 5, 3, "前年度の確認環境排出数量", msgBuilder)
            End If
            If util.CheckNumber(ZEN_KANKYO_JISSEKI.Text, "前年度の実績環境排出数量", msgBuilder) Then
                util.CheckDigitDec(ZEN_KANKYO_JISSEKI.Text, 5, 3, "前年度の実績環境排出数量", msgBuilder)
            End If

            ' The previous-year codes follow the same partial-row rule but have no existence
            ' check, so six empty rows pass.
            Dim yotoCodeListZ(5, 2) As String
            yotoCodeListZ(0, 0) = ZEN_YOTOCODE_1.YotoCode1
            yotoCodeListZ(0, 1) = ZEN_YOTOCODE_1.YotoCode2
            yotoCodeListZ(0, 2) = ZEN_YOTOCODE_1.YotoCode3

            yotoCodeListZ(1, 0) = ZEN_YOTOCODE_2.YotoCode1
            yotoCodeListZ(1, 1) = ZEN_YOTOCODE_2.YotoCode2
            yotoCodeListZ(1, 2) = ZEN_YOTOCODE_2.YotoCode3

            yotoCodeListZ(2, 0) = ZEN_YOTOCODE_3.YotoCode1
            yotoCodeListZ(2, 1) = ZEN_YOTOCODE_3.YotoCode2
            yotoCodeListZ(2, 2) = ZEN_YOTOCODE_3.YotoCode3

            yotoCodeListZ(3, 0) = ZEN_YOTOCODE_4.YotoCode1
            yotoCodeListZ(3, 1) = ZEN_YOTOCODE_4.YotoCode2
            yotoCodeListZ(3, 2) = ZEN_YOTOCODE_4.YotoCode3

            yotoCodeListZ(4, 0) = ZEN_YOTOCODE_5.YotoCode1
            yotoCodeListZ(4, 1) = ZEN_YOTOCODE_5.YotoCode2
            yotoCodeListZ(4, 2) = ZEN_YOTOCODE_5.YotoCode3

            yotoCodeListZ(5, 0) = ZEN_YOTOCODE_6.YotoCode1
            yotoCodeListZ(5, 1) = ZEN_YOTOCODE_6.YotoCode2
            yotoCodeListZ(5, 2) = ZEN_YOTOCODE_6.YotoCode3

            For i As Integer = 0 To 5
                If yotoCodeListZ(i, 0).Length > 0 OrElse yotoCodeListZ(i, 1).Length > 0 OrElse yotoCodeListZ(i, 2).Length > 0 Then
                    util.CheckRequired(yotoCodeListZ(i, 0), CStr(i + 1) + "つ目の前年度の用途コード＿用途番号　百の位", msgBuilder)
                    util.CheckRequired(yotoCodeListZ(i, 1), CStr(i + 1) + "つ目の前年度の用途コード＿用途番号　十の位", msgBuilder)
                    util.CheckRequired(yotoCodeListZ(i, 2), CStr(i + 1) + "つ目の前年度の用途コード＿用途番号　一の位", msgBuilder)
                End If
            Next
        End If

        ' Trim keeps a builder holding only line breaks from throwing. The untrimmed text, one
        ' message per line, becomes the exception message.
        If Not String.IsNullOrEmpty(msgBuilder.ToString().Trim()) Then
            Throw New BusinessException(msgBuilder.ToString())
        End If

    End Sub

    ''' <summary>
    ''' 一時保存前チェック
    ''' </summary>
    ''' <param>なし</param>
    ''' <remarks></remarks>
    Private Sub ValidateCheckSave()

        ' Temporary-save rules are a subset of the registration rules. There are no kind-specific
        ' requirements and no value ranges, and several fields are only format-checked when
        ' filled.
        Dim msgBuilder As New Text.StringBuilder '表示メッセージ 

        '入力係数チェック
        util.CheckRequired(SHANAINO.Text, "社内番号", msgBuilder)
        util.CheckEngString(SHANAINO.Text, "社内番号", msgBuilder)

        ' Unlike registration, the use-addition receipt number is not required here, only
        ' digits-only.
        If YOTOADD_CHK.Checked Then
            util.CheckNumberOnly(YOTOADD_UKENO.Text, "用途追加受付番号", msgBuilder)
        End If
        util.CheckRequired(SHANAINAME.Text, "社内登録名称", msgBuilder)

        If RDB_MOU_SEIZOU.Checked = False And RDB_MOU_YUNYU.Checked = False And RDB_MOU_SEIYU.Checked = False Then
            Dim strM_E As String = util.GetMessage("MGE013", "申出方法")
            msgBuilder.AppendLine(strM_E)
        End If

        '成分・組成の項目をモデルに入れてチェックする
        Dim sList As New List(Of MoshidesyoSeiModel)

        'DGVからモデルを作成
        For Each row As DataGridViewRow In SEIBUN.Rows
            ' Only the min/max content cells are loaded, because CheckSeibunSoseiTemp receives
            ' just the content range. It runs for every kind.
            Dim sModel As New MoshidesyoSeiModel()
            sModel.Mincontent = util.ObjectChangeString(row.Cells(COL_M_MINCONTENT.Index).Value)
            sModel.Maxcontent = util.ObjectChangeString(row.Cells(COL_M_MAXCONTENT.Index).Value)
            sList.Add(sModel)
        Next

        soseiUtils.CheckSeibunSoseiTemp(sList, msgBuilder)

        ' The quantity is optional here. When numeric it gets the same digit limits as
        ' registration, but no 0–1000 or 0–10000 range.
        If util.CheckNumber(MOSRYO.Text, "申出数量", msgBuilder) Then
            util.CheckDigitDec(MOSRYO.Text, 5, 3, "申出数量", msgBuilder)
        End If
        util.CheckNumber(NENDO.Text, "確認を受けようとする年度", msgBuilder)

        '用途コードの入力があるかチェック
        Dim yotoCodeList(5, 2) As String
        yotoCodeList(0, 0) = YOTOCODE_1.YotoCode1
        yotoCodeList(0, 1) = YOTOCODE_1.YotoCode2
        yotoCodeList(0, 2) = YOTOCODE_1.YotoCode3

        yotoCodeList(1, 0) = YOTOCODE_2.YotoCode1
        yotoCodeList(1, 1) = YOTOCODE_2.YotoCode2
        yotoCodeList(1, 2) = YOTOCODE_2.YotoCode3

        yotoCodeList(2, 0) = YOTOCODE_3.YotoCode1
        yotoCodeList(2, 1) = YOTOCODE_3.YotoCode2
        yotoCodeList(2, 2) = YOTOCODE_3.YotoCode3

        yotoCodeList(3, 0) = YOTOCODE_4.YotoCode1
        yotoCodeList(3, 1) = YOTOCODE_4.YotoCode2
        yotoCodeList(3, 2) = YOTOCODE_4.YotoCode3

        yotoCodeList(4, 0) = YOTOCODE_5.YotoCode1
        yotoCodeList(4, 1) = YOTOCODE_5.YotoCode2
        yotoCodeList(4, 2) = YOTOCODE_5.YotoCode3

        yotoCodeList(5, 0) = YOTOCODE_6.YotoCode1
        yotoCodeList(5, 1) = YOTOCODE_6.YotoCode2
        yotoCodeList(5, 2) = YOTOCODE_6.YotoCode3

        ' The partial-row rule still applies, but no code is required and the use-certificate file
        ' is not checked.
        For i As Integer = 0 To 5
            If yotoCodeList(i, 0).Length > 0 OrElse yotoCodeList(i, 1).Length > 0 OrElse yotoCodeList(i, 2).Length > 0 Then
                util.CheckRequired(yotoCodeList(i, 0), CStr(i + 1) + "つ目の用途コード＿用途番号　百の位", msgBuilder)
                util.CheckRequired(yotoCodeList(i, 1), CStr(i + 1) + "つ目の用途コード＿用途番号　十の位", msgBuilder)
                util.CheckRequired(yotoCodeList(i, 2), CStr(i + 1) + "つ目の用途コード＿用途番号　一の位", msgBuilder)
            End If
        Next
        ' The previous-year fields get the same format checks as registration, minus the
        ' application-method selection check.
        If ZEN_KAJISSEKI.Checked Then
            util.CheckNumberOnly(ZEN_UKENO.Text, "前年度受付番号", msgBuilder)
            If util.CheckNumber(ZEN_KAKUNIN.Text, "前年度の確認数量", msgBuilder) Then
                util.CheckDigitDec(ZEN_KAKUNIN.Text, 5, 3, "前年度の確認数量", msgBuilder)
            End If
            If util.CheckNumber(ZEN_JISSEKI.Text, "前年度の実績数量", msgBuilder) Then
                util.CheckDigitDec(ZEN_JISSEKI.Text, 5, 3, "前年度の実績数量", msgBuilder)
            End If
            If util.CheckNumber(ZEN_KANKYO_KAKUNIN.Text, "前年度の確認環境排出数量", msgBuilder) Then
                util.CheckDigitDec(ZEN_KANKYO_KAKUNIN.Text, 5, 3, "前年度の確認環境排出数量", msgBuilder)
            End If
            If util.CheckNumber(ZEN_KANKYO_JISSEKI.Text, "前年度の実績環境排出数量", msgBuilder) Then
                util.CheckDigitDec(ZEN_KANKYO_JISSEKI.Text, 5, 3, "前年度の実績環境排出数量", msgBuilder)
            End If
            Dim yotoCodeList2(5, 2) As String
            yotoCodeList2(0, 0) = ZEN_YOTOCODE_1.YotoCode1
            yotoCodeList2(0, 1) = ZEN_YOTOCODE_1.YotoCode2
            yotoCodeList2(0, 2) = ZEN_YOTOCODE_1.YotoCode3

            yotoCodeList2(1, 0) = ZEN_YOTOCODE_2.YotoCode1
            yotoCodeList2(1, 1) = ZEN_YOTOCODE_2.YotoCode2
            yotoCodeList2(1, 2) = ZEN_YOTOCODE_2.YotoCode3

            yotoCodeList2(2, 0) = ZEN_YOTOCODE_3.YotoCode1
            yotoCodeList2(2, 1) = ZEN_YOTOCODE_3.YotoCode2
            yotoCodeList2(2, 2) = ZEN_YOTOCODE_3.YotoCode3

            yotoCodeList2(3, 0) = ZEN_YOTOCODE_4.YotoCode1
            yotoCodeList2(3, 1) = ZEN_YOTOCODE_4.YotoCode2
            yotoCodeList2(3, 2) = ZEN_YOTOCODE_4.YotoCode3

            yotoCodeList2(4, 0) = ZEN_YOTOCODE_5.YotoCode1
            yotoCodeList2(4, 1) = ZEN_YOTOCODE_5.YotoCode2
            yotoCodeList2(4, 2) = ZEN_YOTOCODE_5.YotoCode3

            yotoCodeList2(5, 0) = ZEN_YOTOCODE_6.YotoCode1
            yotoCodeList2(5, 1) = ZEN_YOTOCODE_6.YotoCode2
            yotoCodeList2(5, 2) = ZEN_YOTOCODE_6.YotoCode3
            For i As Integer = 0 To 5
                If yotoCodeList2(i, 0).Length > 0 OrElse yotoCodeList2(i, 1).Length > 0 OrElse yotoCodeList2(i, 2).Length > 0 Then
                    util.CheckRequired(yotoCodeList2(i, 0), CStr(i + 1) + "つ目の前年度の用途コード＿用途番号　百の位", msgBuilder)
                    util.CheckRequired(yotoCodeList2(i, 1), CStr(i + 1) + "つ目の前年度の用途コード＿用途番号　十の位", msgBuilder)
                    util.CheckRequired(yotoCodeList2(i, 2), CStr(i + 1) + "つ目の前年度の用途コード＿用途番号　一の位", msgBuilder)
                End If
            Next
        End If
        ' Unlike registration, this runs for every kind. The Boolean result is ignored because the
        ' appended message is what blocks the save.
        PolymerMaterialCheck(msgBuilder)
        If Not String.IsNullOrEmpty(msgBuilder.ToString().Trim()) Then
            Throw New BusinessException(msgBuilder.ToString())
        End If

    End Sub

    ''' <summary>
    ''' 各モデルに値をセット
    ''' </summary>
    ''' <param>なし</param>
    ''' <remarks></remarks>
    Private Sub SetModel(ByVal btnName As String)

        ' The controls are copied as typed. If no method radio is selected, Mohouhou keeps
        ' whatever value the model already held.
        modelMG013.ShanaiNo = SHANAINO.Text
        If RDB_MOU_SEIZOU.Checked Then
            modelMG013.Mohouhou = KBN_02_MANUFACTURE
        ElseIf RDB_MOU_YUNYU.Checked Then
            modelMG013.Mohouhou = KBN_02_IMPORT
        ElseIf RDB_MOU_SEIYU.Checked Then
            modelMG013.Mohouhou = KBN_02_BOTH
        End If
        If YOTOADD_CHK.Checked Then
            modelMG013.YotoAddUkeNo = YOTOADD_UKENO.Text
        Else
            modelMG013.YotoAddUkeNo = String.Empty
        End If
        modelMG013.ShanaiName = SHANAINAME.Text
        modelMG013.JigName = JIGNAME.Text
        modelMG013.JigAddress = JIGADDRESS.Text
        ' Only the substance name is converted to full-width and then escaped before storing.
        modelMG013.ButsuName = util.EscapeString(util.ConvertHalfwidthToFullwidth(BUTSUNAME.Text))
        modelMG013.Mosryo = MOSRYO.Text
        modelMG013.Nendo = NENDO.Text

        '用途コードのセット
        Dim yotoCode(5, 2) As String
        ' Same 6×3 digit layout as in the validators.
        yotoCode(0, 0) = YOTOCODE_1.YotoCode1
        yotoCode(0, 1) = YOTOCODE_1.YotoCode2
        yotoCode(0, 2) = YOTOCODE_1.YotoCode3

        yotoCode(1, 0) = YOTOCODE_2.YotoCode1
        yotoCode(1, 1) = YOTOCODE_2.YotoCode2
        yotoCode(1, 2) = YOTOCODE_2.YotoCode3

        yotoCode(2, 0) = YOTOCODE_3.YotoCode1
        yotoCode(2, 1) = YOTOCODE_3.YotoCode2
        yotoCode(2, 2) = YOTOCODE_3.YotoCode3

        yotoCode(3, 0) = YOTOCODE_4.YotoCode1
        yotoCode(3, 1) = YOTOCODE_4.YotoCode2
        yotoCode(3, 2) = YOTOCODE_4.YotoCode3

        yotoCode(4, 0) = YOTOCODE_5.YotoCode1
        yotoCode(4, 1) = YOTOCODE_5.YotoCode2
        yotoCode(4, 2) = YOTOCODE_5.YotoCode3

        yotoCode(5, 0) = YOTOCODE_6.YotoCode1
        yotoCode(5, 1) = YOTOCODE_6.YotoCode2
        yotoCode(5, 2) = YOTOCODE_6.YotoCode3

        Dim YotoList As New List(Of MoshidesyoYotoModel)
        ' j counts only filled rows, so Rnbn stays consecutive. For example, rows 1 and 3 filled
        ' give Rnbn "1" and "2".
        Dim j As Integer = 1

        For i As Integer = 0 To 5
            If yotoCode(i, 0).Length > 0 OrElse yotoCode(i, 1).Length > 0 OrElse yotoCode(i, 2).Length > 0 Then
                Dim yotocodemodel As New MoshidesyoYotoModel()

                yotocodemodel.Nengetsu = modelMG013.Nengetsu
                yotocodemodel.Moshideno = MOSHIDENO.Text
                yotocodemodel.Hojinno = _kaiCode
                yotocodemodel.Moshidekind = _kind
                yotocodemodel.Rnbn = j.ToString
                ' The three digit fields are joined into one code, for example "1", "2", "3" gives
                ' "123". Oldflg "0" marks a current-year entry.
                yotocodemodel.Yotocode = yotoCode(i, 0) + yotoCode(i, 1) + yotoCode(i, 2)
                yotocodemodel.Oldflg = "0"
                YotoList.Add(yotocodemodel)
                j = j + 1
            End If

            ' Assigned on every pass, but always to the same list, so the model ends with the full
            ' list, or an empty one when no row is filled.
            modelMG013.MoshidesyoModelYoto = YotoList

        Next
        modelMG013.Sanko = SANKO.Text

        ' Missing file binaries are replaced with zero-length arrays so the model never carries
        ' Nothing for them.
        If modelMG013.UragakiFile Is Nothing Then
            modelMG013.UragakiFile = New Byte(-1) {}
        End If
        If modelMG013.YotoProofBynary Is Nothing Then
            modelMG013.YotoProofBynary = New Byte(-1) {}
        End If

        If ZEN_KAJISSEKI.Checked Then

            ' Previous-year results are stored only when declared. Otherwise the Else branch
            ' blanks every previous-year field.
            modelMG013.ZenKajisseki = KBN_04_YES

            If RDB_ZEN_MOU_SEIZOU.Checked Then
                modelMG013.ZenMohouhou = KBN_02_MANUFACTURE
            ElseIf RDB_ZEN_MOU_YUNYU.Checked Then
                modelMG013.ZenMohouhou = KBN_02_IMPORT
            ElseIf RDB_ZEN_MOU_SEIYU.Checked Then
                modelMG013.ZenMohouhou = KBN_02_BOTH
            End If

            modelMG013.ZenUkeNo = ZEN_UKENO.Text
            modelMG013.ZenKakunin = ZEN_KAKUNIN.Text
            modelMG013.ZenJisseki = ZEN_JISSEKI.Text
            modelMG013.ZenKankyoKakunin = ZEN_KANKYO_KAKUNIN.Text
            modelMG013.ZenKankyoJisseki = ZEN_KANKYO_JISSEKI.Text

            '用途コードの設定(前年度)
            Dim zyotoCode(5, 2) As String
            zyotoCode(0, 0) = ZEN_YOTOCODE_1.YotoCode1
            zyotoCode(0, 1) = ZEN_YOTOCODE_1.YotoCode2
            zyotoCode(0, 2) = ZEN_YOTOCODE_1.YotoCode3

            zyotoCode(1, 0) = ZEN_YOTOCODE_2.YotoCode1
            zyotoCode(1, 1) = ZEN_YOTOCODE_2.YotoCode2
            zyotoCode(1, 2) = ZEN_YOTOCODE_2.YotoCode3

            zyotoCode(2, 0) = ZEN_YOTOCODE_3.YotoCode1
            zyotoCode(2, 1) = ZEN_YOTOCODE_3.YotoCode2
            zyotoCode(2, 2) = ZEN_YOTOCODE_3.YotoCode3

            zyotoCode(3, 0) = ZEN_YOTOCODE_4.YotoCode1
            zyotoCode(3, 1) = ZEN_YOTOCODE_4.YotoCode2
            zyotoCode(3, 2) = ZEN_YOTOCODE_4.YotoCode3

            zyotoCode(4, 0) = ZEN_YOTOCODE_5.YotoCode1
            zyotoCode(4, 1) = ZEN_YOTOCODE_5.YotoCode2
            zyotoCode(4, 2) = ZEN_YOTOCODE_5.YotoCode3

            zyotoCode(5, 0) = ZEN_YOTOCODE_6.YotoCode1
            zyotoCode(5, 1) = ZEN_YOTOCODE_6.YotoCode2
            zyotoCode(5, 2) = ZEN_YOTOCODE_6.YotoCode3

            ' j restarts at 1, so previous-year Rnbn values repeat the current-year ones. The
            ' entries are told apart by Oldflg "1", and they are appended to the same YotoList.
            j = 1
            For i As Integer = 0 To 5

                If zyotoCode(i, 0).Length > 0 OrElse zyotoCode(i, 1).Length > 0 OrElse zyotoCode(i, 2).Length > 0 Then
                    Dim yotocodemodel As New MoshidesyoYotoModel()

                    yotocodemodel.Nengetsu = modelMG013.Nengetsu
                    yotocodemodel.Moshideno = MOSHIDENO.Text
                    yotocodemodel.Hojinno = _kaiCode
                    yotocodemodel.Moshidekind = _kind
                    yotocodemodel.Rnbn = j.ToString
                    yotocodemodel.Yotocode = zyotoCode(i, 0) + zyotoCode(i, 1) + zyotoCode(i, 2)
                    yotocodemodel.Oldflg = "1"
                    YotoList.Add(yotocodemodel)
                    j = j + 1
                End If

            Next

            modelMG013.MoshidesyoModelYoto = YotoList
        Else
            ' When not declared, YotoList keeps only the current-year entries set earlier.
            modelMG013.ZenKajisseki = KBN_04_NO
            modelMG013.ZenMohouhou = String.Empty
            modelMG013.ZenUkeNo = String.Empty
            modelMG013.ZenKakunin = String.Empty
            modelMG013.ZenJisseki = String.Empty
            modelMG013.ZenKankyoKakunin = String.Empty
            modelMG013.ZenKankyoJisseki = String.Empty
        End If
        '一時保存と本登録で状態フラグを分ける
        If btnName.Equals(SAVE_BTN.Name) Then
            ' SAVE_BTN marks the record as temporary, and any other button name marks it as
            ' registered.
            modelMG013.JotaiFlg = KBN_03_TEMPORARILY
        Else
            modelMG013.JotaiFlg = KBN_03_REGISTED
        End If
        ' Kind KBN_11_SYORYO stores the structure and composition data. Other kinds blank those
        ' fields and store the process number instead.
        If _kind = KBN_11_SYORYO Then
            modelMG013.MolFile = _molFile
            modelMG013.Seijyo = util.EscapeString(SEIJYO.Text)

            Dim dList As New List(Of MoshidesyoSeiModel)

            'DGVからモデルを作成
            For Each row As DataGridViewRow In SEIBUN.Rows
                Dim sModel As New MoshidesyoSeiModel()

                sModel.Nengetsu = modelMG013.Nengetsu
                sModel.MoshideNo = MOSHIDENO.Text
                sModel.HojinNo = _kaiCode
                sModel.Moshidekind = _kind
                ' Rnbn comes from the grid row index, not from a counter of kept rows. So when an
                ' empty row is skipped, a gap is left, for example kept rows 0 and 2 give "1" and
                ' "3".
                sModel.Rnbn = (row.Index + 1).ToString
                ' Each cell is read with a Nothing check so that empty cells become String.Empty.
                If row.Cells(COL_M_KANPOKOJI_NUM.Index).Value IsNot Nothing Then
                    sModel.Kashinno = row.Cells(COL_M_KANPOKOJI_NUM.Index).Value.ToString
                Else
                    sModel.Kashinno = String.Empty
                End If
                If row.Cells(COL_M_KANPOKOJI_NAME.Index).Value IsNot Nothing Then
                    sModel.Kashinname = row.Cells(COL_M_KANPOKOJI_NAME.Index).Value.ToString
                Else
                    sModel.Kashinname = String.Empty
                End If
                If row.Cells(COL_M_MINCONTENT.Index).Value IsNot Nothing Then
                    sModel.Mincontent = row.Cells(COL_M_MINCONTENT.Index).Value.ToString
                Else
                    sModel.Mincontent = String.Empty
                End If
                If row.Cells(COL_M_MAXCONTENT.Index).Value IsNot Nothing Then
                    sModel.Maxcontent = row.Cells(COL_M_MAXCONTENT.Index).Value.ToString
                Else
                    sModel.Maxcontent = String.Empty
                End If

                ' A row is added only when CheckEmptyRow returns True.
                If soseiUtils.CheckEmptyRow(sModel) Then
                    dList.Add(sModel)
                End If

                ' Reassigned on each pass, but always to the same list, so the model ends with
                ' every kept row.
                modelMG013.MoshidesyoModelSei = dList

            Next

            'DGVが空の場合はNothingにする(Listは作成されてしまうため)
            If SEIBUN.Rows.Count = 0 Then
                ' With zero grid rows the loop never assigns the property, so it is set explicitly
                ' to Nothing instead of keeping an earlier value.
                modelMG013.MoshidesyoModelSei = Nothing
            End If

            ' A country or region is stored only when the method is not manufacture only, matching
            ' the validation rule.
            If Not modelMG013.Mohouhou.Equals(KBN_02_MANUFACTURE) Then
                modelMG013.LocName = LOCNAME.Text
            Else
                modelMG013.LocName = String.Empty
            End If


            ' "1" means exists, and "2" covers both "none" and no selection.
            If RDB_POLYMER_EXISTS.Checked Then
                modelMG013.Polymer = "1"
            Else
                modelMG013.Polymer = "2"
            End If
            If RDB_PRINCIPAL_EXISTS.Checked Then
                modelMG013.Principal = "1"
            Else
                modelMG013.Principal = "2"
            End If
            If RDB_MATERIAL_EXISTS.Checked Then
                modelMG013.Material = "1"
            Else
                modelMG013.Material = "2"
            End If
            modelMG013.ProcessNo = String.Empty
        Else
            modelMG013.MolFile = String.Empty
            modelMG013.Seijyo = String.Empty
            modelMG013.LocName = String.Empty
            modelMG013.Polymer = String.Empty
            modelMG013.Principal = String.Empty
            modelMG013.Material = String.Empty
            ' The process number is stored as the control returns it, spaces included, whereas
            ' validation removed spaces before checking its length.
            modelMG013.ProcessNo = PROCESSNO.ProcessNo
        End If

        ' There are three receipt-number paths. A supervisor using the numbering button has the
        ' number assigned by GetUkeNo. A supervisor using the plain register button gets the
        ' manually composed number. Every other case leaves it empty.
        If AppStorage.kengen = KBN_01_SUPERVISOR AndAlso btnName.Equals(TOUROKU_AND_SAIBAN_BTN.Name) Then 'スーパーバイザー且つ本登録且つ採番の場合
            businessMG013.GetUkeNo(modelMG013)
        ElseIf AppStorage.kengen = KBN_01_SUPERVISOR AndAlso btnName.Equals(TOUROKU_BTN.Name) Then 'スーパーバイザー且つ本登録且つ採番なしの場合
            modelMG013.UkeNo = GetUkenoInNoAutoSaibanBySupervisor()
        Else
            modelMG013.UkeNo = String.Empty
        End If

    End Sub
    ''' <summary>
    ''' Joins the first 13 characters of the upper receipt number, the last two digits of the year
    ''' and the lower receipt number. For example, year "2024" with lower part "0012" gives prefix +
    ''' "24" + "0012". UPPER_UKENO needs at least 13 characters and NENDO at least 4.
    ''' </summary>
    Private Function GetUkenoInNoAutoSaibanBySupervisor() As String
        Return Me.UPPER_UKENO.Text.Substring(0, 13) + Me.NENDO.Text.Substring(2, 2) + Me.LOWER_UKENO.Text
    End Function
    ''' <summary>
    ''' 分子量/ファイルインポートボタン/ファイル削除ボタンの制御
    ''' </summary>
    ''' <param>なし</param>
    ''' <remarks></remarks>
    Private Sub SetButtonControl()
        ' Only the buttons named in a branch are changed, and the rest keep their current state. A
        ' loaded structure image enables mol delete and view and disables the reference-file
        ' import. A reference file instead disables the mol buttons and enables its own delete.
        If KOZOUSHIKI_PIC.ImageLocation IsNot Nothing Then
            MOLFILE_DELETE_BTN.Enabled = True               'molファイル削除ボタン
            ALL_VIEW_BTN.Enabled = True
            FILE_IMPORT_BTN.Enabled = False

        ElseIf SUBFILE_FILE.Text.Length > 0 Then            '分子量用ファイル名があったとき
            MOLFILE_IMPORT_BTN.Enabled = False              'molファイルインポートボタン
            MOLFILE_DELETE_BTN.Enabled = False              'molファイル削除ボタン
            ALL_VIEW_BTN.Enabled = False
            FILE_DELETE_BTN.Enabled = True                  '分子量用ファイル削除ボタン
        End If

        ' The delete buttons are only ever enabled here, when their file name is present.
        If YOTO_FILE.Text.Length > 0 Then
            YOTO_DEL_BTN.Enabled = True                     '用途証明書ファイル削除ボタン
        End If

        If URAGAKI_FILE.Text.Length > 0 Then                '裏書証明書ファイル削除ボタン
            URAGAKI_DEL_BTN.Enabled = True
        End If

    End Sub

#Region "高分子化合物、原料の記載チェック"
    ''' <summary>
    ''' 高分子化合物と原料の記載が両方とも有になっていないかチェックします
    ''' </summary>
    ''' <returns>チェックに成功ならTrue、失敗ならFalseを返します</returns>
    ''' <remarks></remarks>
    Private Function PolymerMaterialCheck(ByRef msg As StringBuilder) As Boolean
        ' Setting both the polymer and the material statement to "exists" adds MGE035 and returns
        ' False. Any other combination returns True and adds nothing.
        If RDB_POLYMER_EXISTS.Checked AndAlso RDB_MATERIAL_EXISTS.Checked Then
            msg.AppendLine(util.GetMessage("MGE035"))
            Return False
        Else
            Return True
        End If
    End Function
#End Region

#End Region

End Class
