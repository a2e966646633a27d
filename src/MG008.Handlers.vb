' Event handlers and input validation for the MG008 form. Three PDF link handlers write a byte
' array held on modelMG008 to a path the user picks and then open it. Import and delete buttons
' fill or clear the mol structure, the structure reference file and the use proof file, and toggle
' the related buttons. The temporary-save and register handlers each run their own validator
' (ValidateCheckSave or ValidateCheckTouroku), ask for confirmation, call SetModel with the
' clicked button's Name, store the record through businessMG008.InsMoshidesyo, call util.tmpDelete
' and close the form. Each validator collects its messages in one StringBuilder and throws a
' single BusinessException holding all of them.
Imports Common
Imports Common.MessageUtils
Imports System.Text

Partial Public Class MG008
    Inherits OfferBaseLargeForm

    ''' <summary>
    ''' 裏書PDFリンククリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_URAGAKI_FILE_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' An empty path means the dialog was cancelled, and then nothing is written. The label's
        ' text is the suggested file name.
        Dim path As String = DialogUtils.ShowSaveFileDialog(URAGAKI_FILE.Text, "PDF|*.pdf")
        If Not String.IsNullOrEmpty(path) Then
            Try
                ' FileMode.Create replaces any existing file at the path. Any exception from the
                ' write or from opening the file is replaced by a BusinessException carrying the
                ' MGE009 message.
                Using fs As New IO.FileStream(path, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
                    fs.Write(modelMG008.UragakiFile, 0, modelMG008.UragakiFile.Length)
                End Using
                Common.Utils.OpenWithDefaultApplication(path)
            Catch ex As Exception
                Throw New BusinessException(util.GetMessage("MGE009"))
            End Try
        End If
    End Sub

    ''' <summary>
    ''' 一時保存クリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_SAVE_BTN_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '検証 
        ValidateCheckSave()
        ' Validation runs before this prompt and throws on any problem, so the prompt only appears
        ' for input that passed ValidateCheckSave.
        If Not util.ShowPopupInfoMessageYesNo("MGC005") Then
            Return
        End If
        ' Saving and registering take the same route from here on; only the button Name passed to
        ' SetModel differs between them.
        SetModel(CType(sender, Windows.Forms.Button).Name)
        businessMG008.InsMoshidesyo(modelMG008)
        util.ShowPopupInfoMessage(util.GetMessage("MGI008"))
        ' tmpDelete runs after a successful insert and on every close path (save, register,
        ' return), and always before Me.Close.
        util.tmpDelete()
        Me.Close()

    End Sub

    ''' <summary>
    ''' 登録クリック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_TOUROKU_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '検証 
        ValidateCheckTouroku()

        '用途不明にチェックが入っていればメッセージ表出
        If YOTOUNKNOWN_CHK.Checked Then
            ' This message is only informational; registration continues after it.
            util.ShowPopupInfoMessage(util.GetMessage("MGI019"))
        End If

        '処理の場合、画面から高分子化合物、原料、主成分の記載を取得して、整合性チェックをかける 
        If _kind = Constants.KBN_11_SYORYO Then 
            ' The blend consistency check runs only for KBN_11_SYORYO, and only once a mol file
            ' has been imported (_molFile is not empty). It is given the polymer, material and
            ' principal radio-button states.
            If Not String.IsNullOrEmpty(_molFile) Then 
                util.ValidateCheckBlend(_molFile, RDB_POLYMER_EXISTS.Checked, RDB_POLYMER_NONE.Checked, RDB_MATERIAL_NONE.Checked, RDB_PRINCIPAL_NONE.Checked)
            End If
        End If

        ' Declining here leaves the form open, and nothing has been written yet.
        If Not util.ShowPopupInfoMessageYesNo("MGC003") Then
            Return
        End If
        SetModel(CType(sender, Windows.Forms.Button).Name)
        businessMG008.InsMoshidesyo(modelMG008)
        util.ShowPopupInfoMessage(util.GetMessage("MGI004"))
        util.tmpDelete()
        Me.Close()
    End Sub

    ''' <summary>
    ''' 戻るボタンクリック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_RTN_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Answering No keeps the form open with its input intact. Answering Yes closes it without
        ' storing anything.
        If util.ShowPopupInfoMessageYesNo("MGC007") Then
            util.tmpDelete()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' 前年度用の前処理　チェックボックスのチェックが切り替わるときの処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_ZEN_KAJISSEKI_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetZenControls()
    End Sub

    ''' <summary>
    ''' mol取込クリック処理
    ''' </summary> 
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_MOLFILE_IMPORT_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Both strings are read only after InputMolFile returns True, so they are expected to be
        ' filled by that call.
        Dim molFileString As String = String.Empty
        Dim molFilePicture As String = String.Empty
        LogManager._logger.DebugFormat("mol取込押下")
        If util.InputMolFile(molFileString, molFilePicture, True, True) Then
            ' The picture is shown from the file location that InputMolFile returned. _molFile
            ' keeps the mol text, which registration checks later.
            KOZOUSHIKI_PIC.SizeMode = PictureBoxSizeMode.Zoom
            KOZOUSHIKI_PIC.ImageLocation = molFilePicture
            _molFile = molFileString
            MOLFILE_DELETE_BTN.Enabled = True
            ALL_VIEW_BTN.Enabled = True
            ' The mol import and the structure reference file are kept mutually exclusive:
            ' importing one disables the other's import button. ValidateCheckTouroku enforces the
            ' same rule with an Xor.
            FILE_IMPORT_BTN.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' mol削除クリック 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_MOLFILE_DELETE_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Clearing _molFile to an empty string is what later validation treats as "no mol file".
        ' Re-enabling FILE_IMPORT_BTN lets the reference file be imported instead.
        KOZOUSHIKI_PIC.Image = Nothing
        _molFile = String.Empty 
        MOLFILE_DELETE_BTN.Enabled = False
        ALL_VIEW_BTN.Enabled = False
        FILE_IMPORT_BTN.Enabled = True
    End Sub


    ''' <summary>
    ''' 構造参考ファイル取込クリック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_FILE_IMPORT_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The "0" argument selects the structure reference file; the use proof handler passes "1"
        ' instead. The label gets "s" plus MoshideNo plus ".pdf"; for example, MoshideNo 123 gives
        ' "s123.pdf".
        If businessMG008.InputFile(modelMG008, "0") Then
            SUBFILE_FILE.Text = "s" & modelMG008.MoshideNo & ".pdf"
            MOLFILE_IMPORT_BTN.Enabled = False
            ' Both mol buttons are disabled so a mol cannot be added while a reference file is
            ' present.
            MOLFILE_DELETE_BTN.Enabled = False
            FILE_DELETE_BTN.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' 構造参考ファイル削除クリック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_FILE_DELETE_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' An empty array rather than Nothing keeps SubFileBynary.Length valid for the link
        ' handler's write.
        modelMG008.SubFileBynary = New Byte() {}
        ' An empty label text is the "no reference file" state that ValidateCheckTouroku tests
        ' through SUBFILE_FILE.Text.Length.
        SUBFILE_FILE.Text = ""
        MOLFILE_IMPORT_BTN.Enabled = True
        FILE_DELETE_BTN.Enabled = False
    End Sub
    ''' <summary>
    ''' 構造参考ファイルリンククリック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_SUBFILE_FILE_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim path As String = DialogUtils.ShowSaveFileDialog(SUBFILE_FILE.Text, "PDF|*.pdf")
        If Not String.IsNullOrEmpty(path) Then
            Try
                Using fs As New IO.FileStream(path, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
                    fs.Write(modelMG008.SubFileBynary, 0, modelMG008.SubFileBynary.Length)
                End Using
                Common.Utils.OpenWithDefaultApplication(path)
            Catch ex As Exception
                Throw New BusinessException(util.GetMessage("MGE009"))
            End Try
        End If
    End Sub


    ''' <summary>
    ''' 成分の行追加ボタンクリック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_SEIBUN_ADD_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The grid is capped at 10 rows. For example, adding the seventh row shows 残り3, and adding
        ' the tenth row disables the add button.
        SEIBUN.Rows.Add()
        Label18.Text = "残り" & 10 - SEIBUN.RowCount & "成分追加できます"
        If SEIBUN.Rows.Count = 10 Then
            SEIBUN_ADD_BTN.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' 成分の行削除ボタンクリック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_SEIBUN_DEL_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only the selected rows are removed. With no selection nothing changes, and a full grid
        ' keeps its add button disabled.
        For Each row As DataGridViewRow In SEIBUN.SelectedRows
            SEIBUN.Rows.RemoveAt(row.Index)
        Next
        ' After any removal the count is below 10, so the remaining-count label is refreshed and
        ' adding is allowed again.
        If SEIBUN.RowCount < 10 Then
            Label18.Text = "残り" & 10 - SEIBUN.RowCount & "成分追加できます"
            SEIBUN_ADD_BTN.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' 用途取込クリック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_YOTO_INPUT_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The "1" argument selects the use proof file. Its label becomes "y" plus MoshideNo plus
        ' ".pdf".
        If businessMG008.InputFile(modelMG008, "1") Then
            YOTO_FILE.Text = "y" & modelMG008.MoshideNo & ".pdf"
            YOTO_DEL_BTN.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' 用途証明書ファイル削除ボタンクリック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_YOTO_DEL_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' An empty array keeps YotoProofBynary.Length valid. The empty label text is what
        ' registration checks to require a proof file.
        modelMG008.YotoProofBynary = New Byte() {}
        YOTO_FILE.Text = ""
        YOTO_DEL_BTN.Enabled = False
    End Sub


    ''' <summary>
    ''' 用途証明書ファイルリンククリック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_YOTO_FILE_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim path As String = DialogUtils.ShowSaveFileDialog(YOTO_FILE.Text, "PDF|*.pdf")
        If Not String.IsNullOrEmpty(path) Then
            Try
                Using fs As New IO.FileStream(path, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
                    fs.Write(modelMG008.YotoProofBynary, 0, modelMG008.YotoProofBynary.Length)
                End Using
                Common.Utils.OpenWithDefaultApplication(path)
            Catch ex As Exception
                Throw New BusinessException(util.GetMessage("MGE009"))
            End Try
        End If
    End Sub

    ''' <summary>
    ''' 用途追加チェック 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_YOTOADD_CHK_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Unchecking clears the number so that no stale acceptance number remains once the field
        ' is disabled.
        If Me.YOTOADD_CHK.Checked Then
            Me.YOTOADD_UKENO.Enabled = True
        Else
            Me.YOTOADD_UKENO.Text = String.Empty
            Me.YOTOADD_UKENO.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' 用途不明チェック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Proc_YOTOUNKNOWN_CHK_CheckedChanged(sender As Object, e As EventArgs)
        'チェックが入った場合は警告メッセージ
        If Not _firstFlg AndAlso Me.YOTOUNKNOWN_CHK.Checked Then
            ' While _firstFlg is set, the prompt is skipped. If the user declines, setting Checked
            ' to False raises this handler again with the box unchecked; that nested call
            ' re-enables the use-code controls, and then this call returns.
            If Not util.ShowPopupInfoMessageYesNo("MGC012") Then
                Me.YOTOUNKNOWN_CHK.Checked = False
                Return
            End If
        End If

        '用途コードリスト作成
        Dim ctlList As New List(Of YotoCodeInputControl)
        ' The six use-code inputs are gathered into a list so that one loop can clear or enable
        ' them all.
        ctlList.Add(YOTOCODE_1)
        ctlList.Add(YOTOCODE_2)
        ctlList.Add(YOTOCODE_3)
        ctlList.Add(YOTOCODE_4)
        ctlList.Add(YOTOCODE_5)
        ctlList.Add(YOTOCODE_6)

        '用途コードクリア・入力制御
        For i As Integer = 0 To 5
            ' The codes are cleared only when the box becomes checked. Unchecking re-enables the
            ' inputs but does not restore earlier values.
            If Me.YOTOUNKNOWN_CHK.Checked Then
                ctlList(i).YotoCode1 = String.Empty
                ctlList(i).YotoCode2 = String.Empty
                ctlList(i).YotoCode3 = String.Empty
            End If
            ctlList(i).Enabled = Not Me.YOTOUNKNOWN_CHK.Checked
        Next

        '用途証明書関連制御
        Me.YOTO_INPUT_BTN.Enabled = Not Me.YOTOUNKNOWN_CHK.Checked
        ' When the use is unknown, any imported proof file is discarded and its delete button
        ' disabled. Unchecking only re-enables the import button.
        If Me.YOTOUNKNOWN_CHK.Checked Then 
            modelMG008.YotoProofBynary = New Byte() {}
            Me.YOTO_FILE.Text = String.Empty 
            Me.YOTO_DEL_BTN.Enabled = Not Me.YOTOUNKNOWN_CHK.Checked 
        End If

    End Sub

    ''' <summary>
    ''' 登録時検証
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ValidateCheckTouroku()


        ' Every check appends to this builder instead of stopping at the first failure, so the
        ' user sees all problems at once in the BusinessException thrown at the end.
        Dim sb As New StringBuilder

        '■必須・文字数チェック
        '社内番号
        util.CheckRequired(SHANAINO.Text, "社内番号", sb)
        util.CheckEngString(SHANAINO.Text, "社内番号", sb)

        '用途追加受付番号　用途追加が選択されていた場合入力チェック
        If YOTOADD_CHK.Checked Then
            util.CheckRequired(YOTOADD_UKENO.Text, "用途追加受付番号", sb)
            util.CheckNumberOnly(YOTOADD_UKENO.Text, "用途追加受付番号", sb)
        End If

        '社内登録名称
        util.CheckRequired(SHANAINAME.Text, "社内登録名称", sb)
        ' The name must also convert from Unicode to EUC; this check is repeated for each
        ' free-text field below.
        util.CheckConvUnicodeToEuc(SHANAINAME.Text, "社内登録名称", sb)

        '申出方法
        If Not RDB_MOU_SEIZOU.Checked And Not RDB_MOU_YUNYU.Checked And Not RDB_MOU_SEIYU.Checked Then
            sb.AppendLine(util.GetMessage("MGE013", "申出方法"))
        End If

        '申出方法　輸入以外の場合
        If Not RDB_MOU_YUNYU.Checked Then
            '事業場の名称
            If _kind = Constants.KBN_11_SYORYO Then
                ' The business site name and address are checked only when the method is not
                ' import. They are required only for KBN_11_SYORYO, but the EUC check applies to
                ' every kind.
                util.CheckRequired(JIGNAME.Text, "事業場の名称", sb)
                util.CheckRequired(JIGADDRESS.Text, "所在地", sb)
            End If
            util.CheckConvUnicodeToEuc(JIGNAME.Text, "事業場の名称", sb)
            util.CheckConvUnicodeToEuc(JIGADDRESS.Text, "所在地", sb)
        End If

        '新規化学物質の名称
        util.CheckRequired(BUTSUNAME.Text, "新規化学物質の名称", sb)
        util.CheckConvUnicodeToEuc(BUTSUNAME.Text, "新規化学物質の名称", sb)

        If _kind = Constants.KBN_11_SYORYO Then
            '構造の参考になるファイル
            '構造参考ファイルの取込が必須(以下のどちらか)
            '・molファイル取込
            '・構造参考ファイル取込
            If Not ((_molFile.Length > 0) Xor (SUBFILE_FILE.Text.Length > 0)) Then
                sb.AppendLine(util.GetMessage("MGE032", {"molファイル", "構造の参考となるファイル"}))
            End If

            '新規化学物質の物理科学的性状
            util.CheckRequired(SEIJYO.Text, "新規化学物質の物理化学的性状", sb)
            util.CheckConvUnicodeToEuc(SEIJYO.Text, "新規化学物質の物理化学的性状", sb)

            '成分の検証
            If soseiUtils.CheckSeibunSosei(SEIBUN, "成分組成の成分", sb) Then
                '成分組成合計が100%になるか
                '成分組成合計を100%とし、
                '各成分の｢欄外固有番号｣｢含有率(最小値)｣｢含有率(最大値)｣からなるデータをListで作成
                Dim model As List(Of MoshidesyoSeiModel) = New List(Of MoshidesyoSeiModel)

                For Each row As DataGridViewRow In SEIBUN.Rows
                    Dim ListElem As MoshidesyoSeiModel = New MoshidesyoSeiModel

                    ListElem.Kashinno = util.ObjectChangeString(row.Cells(Me.COL_M_KANPOKOJI_NUM.Index).Value)
                    ListElem.Kashinname = util.ObjectChangeString(row.Cells(Me.COL_M_KANPOKOJI_NAME.Index).Value)
                    soseiUtils.setContent(ListElem, row, Me.COL_M_MINCONTENT.Index, Me.COL_M_MAXCONTENT.Index)

                    model.Add(ListElem)
                Next

                ' This overload takes the built list rather than the grid and appends its own
                ' findings to sb.
                soseiUtils.CheckSeibunSosei(model, sb)
            End If


        End If
        '申出数量
        util.CheckRequired(MOSRYO.Text, "申出数量", sb)
        ' The digit and range checks run only once the value is numeric. The upper limit is 1000
        ' for KBN_11_SYORYO and 10000 for the other kinds, and CheckDigitDec is given the limits 5
        ' and 3.
        If util.CheckNumber(MOSRYO.Text, "申出数量", sb) Then
            util.CheckDigitDec(MOSRYO.Text, 5, 3, "申出数量", sb)
            If _kind = Constants.KBN_11_SYORYO Then
                util.CheckValueRange(MOSRYO.Text, 0, 1000, "申出数量", sb)
            Else
                util.CheckValueRange(MOSRYO.Text, 0, 10000, "申出数量", sb)
            End If
        End If
        '確認年度
        If util.CheckRequired(NENDO.Text, "確認を受けようとする年度", sb) Then
            ' The four-digit check runs only when a year is present. The numeric check below runs
            ' in either case, so an empty year may produce messages from both checks.
            util.CheckDigitFixed(NENDO.Text, 4, "確認を受けようとする年度", sb)
        End If
        util.CheckNumber(NENDO.Text, "確認を受けようとする年度", sb)

        '当該新規化学物質が製造される国名または地域名　申出方法が製造以外の場合
        If _kind = Constants.KBN_11_SYORYO Then 
            ' The country or region is required only when the method is not manufacture.
            If Not RDB_MOU_SEIZOU.Checked Then
                util.CheckRequired(LOCNAME.Text, "当該新規化学物質が製造される国名または地域名", sb)
                util.CheckConvUnicodeToEuc(LOCNAME.Text, "当該新規化学物質が製造される国名または地域名", sb)
            End If
            ' Each of these radio-button pairs (polymer, principal, material) must have one side
            ' chosen; otherwise an MGE001 message names the missing item.
            If Not RDB_POLYMER_EXISTS.Checked AndAlso Not RDB_POLYMER_NONE.Checked Then
                sb.AppendLine(util.GetMessage("MGE001", "高分子化合物の記載"))
            End If
            If Not RDB_PRINCIPAL_EXISTS.Checked AndAlso Not RDB_PRINCIPAL_NONE.Checked Then
                sb.AppendLine(util.GetMessage("MGE001", "主成分を記載"))
            End If
            If Not RDB_MATERIAL_EXISTS.Checked AndAlso Not RDB_MATERIAL_NONE.Checked Then
                sb.AppendLine(util.GetMessage("MGE001", "原料の記載"))
            End If
            PolymerMaterialCheck(sb)
        End If

        '申請区分が"定性削減"の場合、処理番号が必須入力
        If _kind = Constants.KBN_11_TEISEISAN Then
            ' Spaces are removed before checking, so "12 345 67" becomes "1234567" and passes the
            ' seven-character fixed-length check.
            Dim processNoValue As String = PROCESSNO.ProcessNo.Replace(" ", "")
            If util.CheckRequired(processNoValue, "処理番号", sb) Then
                util.CheckDigitFixed(processNoValue, 7, "処理番号", sb)
            End If
        End If

        '用途コードが不明でない場合 
        If Not YOTOUNKNOWN_CHK.Checked Then
            ' The array is 6 by 3: the row index is the use-code control (0 to 5) and the column
            ' index is the hundreds, tens and ones field, matching the message labels below.
            Dim yotocodeInput(5, 2) As String
            yotocodeInput(0, 0) = YOTOCODE_1.YotoCode1
            yotocodeInput(0, 1) = YOTOCODE_1.YotoCode2
            yotocodeInput(0, 2) = YOTOCODE_1.YotoCode3
            yotocodeInput(1, 0) = YOTOCODE_2.YotoCode1
            yotocodeInput(1, 1) = YOTOCODE_2.YotoCode2
            yotocodeInput(1, 2) = YOTOCODE_2.YotoCode3
            yotocodeInput(2, 0) = YOTOCODE_3.YotoCode1
            yotocodeInput(2, 1) = YOTOCODE_3.YotoCode2
            yotocodeInput(2, 2) = YOTOCODE_3.YotoCode3
            yotocodeInput(3, 0) = YOTOCODE_4.YotoCode1
            yotocodeInput(3, 1) = YOTOCODE_4.YotoCode2
            yotocodeInput(3, 2) = YOTOCODE_4.YotoCode3
            yotocodeInput(4, 0) = YOTOCODE_5.YotoCode1
            yotocodeInput(4, 1) = YOTOCODE_5.YotoCode2
            yotocodeInput(4, 2) = YOTOCODE_5.YotoCode3
            yotocodeInput(5, 0) = YOTOCODE_6.YotoCode1
            yotocodeInput(5, 1) = YOTOCODE_6.YotoCode2
            yotocodeInput(5, 2) = YOTOCODE_6.YotoCode3

            '用途コードが存在するか
            If util.CheckYotoCodeExists(yotocodeInput, "用途コード", sb) Then
                '軍に値がある場合のみ入力チェック
                For i As Integer = 0 To 5
                    ' A row is checked only if any of its three fields has a value, and then all
                    ' three are required. For example, row index 1 with only "5" in the hundreds
                    ' field adds messages for the tens and ones of "2つ目".
                    If yotocodeInput(i, 0).Length > 0 OrElse _
                       yotocodeInput(i, 1).Length > 0 OrElse _
                       yotocodeInput(i, 2).Length > 0 Then
                        util.CheckRequired(yotocodeInput(i, 0), CType(i + 1, String) & "つ目の用途コード＿用途番号　百の位", sb)
                        util.CheckRequired(yotocodeInput(i, 1), CType(i + 1, String) & "つ目の用途コード＿用途番号　十の位", sb)
                        util.CheckRequired(yotocodeInput(i, 2), CType(i + 1, String) & "つ目の用途コード＿用途番号　一の位", sb)
                    End If
                Next
            End If

            '用途証明書ファイルが必須
            If String.IsNullOrEmpty(YOTO_FILE.Text) Then
                ' The proof file's presence is judged by the label text, which the import and
                ' delete handlers set and clear.
                sb.AppendLine(util.GetMessage("MGE013", "用途証明書ファイル"))
            End If
        End If

        '参考事項
        util.CheckConvUnicodeToEuc(SANKO.Text, "参考事項", sb)

        '前回届出情報の入力 
        '選択状態の場合必須入力チェック
        If ZEN_KAJISSEKI.Checked Then 
            ' These checks apply only when the previous-year box is checked. A previous-year
            ' method must be chosen, and each quantity is digit-checked only after it passes the
            ' numeric check.
            If Not RDB_ZEN_MOU_SEIZOU.Checked And Not RDB_ZEN_MOU_YUNYU.Checked And Not RDB_ZEN_MOU_SEIYU.Checked Then
                sb.AppendLine(util.GetMessage("MGE013", "前年度の申出方法"))
            End If

            util.CheckNumberOnly(ZEN_UKENO.Text, "前年度受付番号", sb)
            ' ADD 2013/9/19 障害No.331---------------------------------------------------------------------------------------------/
            If util.CheckNumber(ZEN_KAKUNIN.Text, "前年度の確認数量", sb) Then 
                util.CheckDigitDec(ZEN_KAKUNIN.Text, 5, 3, "前年度の確認数量", sb)
            End If 
            If util.CheckNumber(ZEN_JISSEKI.Text, "前年度の実績数量", sb) Then 
                util.CheckDigitDec(ZEN_JISSEKI.Text, 5, 3, "前年度の実績数量", sb)
            End If 
            If util.CheckNumber(ZEN_KANKYO_KAKUNIN.Text, "前年度の確認環境排出数量", sb) Then
                util.CheckDigitDec(ZEN_KANKYO_KAKUNIN.Text, 5, 3, "前年度の確認環境排出数量", sb)
            End If
            If util.CheckNumber(ZEN_KANKYO_JISSEKI.Text, "前年度の実績環境排出数量", sb) Then
                util.CheckDigitDec(ZEN_KANKYO_JISSEKI.Text, 5, 3, "前年度の実績環境排出数量", sb)
            End If

            ' Previous-year codes are checked for completeness only; unlike the current codes, no
            ' existence check runs first.
            Dim yotocodeInput(5, 2) As String

            '前回届出情報の用途コード
            yotocodeInput(0, 0) = ZEN_YOTOCODE_1.YotoCode1
            yotocodeInput(0, 1) = ZEN_YOTOCODE_1.YotoCode2
            yotocodeInput(0, 2) = ZEN_YOTOCODE_1.YotoCode3
            yotocodeInput(1, 0) = ZEN_YOTOCODE_2.YotoCode1 
            yotocodeInput(1, 1) = ZEN_YOTOCODE_2.YotoCode2 
            yotocodeInput(1, 2) = ZEN_YOTOCODE_2.YotoCode3 
            yotocodeInput(2, 0) = ZEN_YOTOCODE_3.YotoCode1 
            yotocodeInput(2, 1) = ZEN_YOTOCODE_3.YotoCode2 
            yotocodeInput(2, 2) = ZEN_YOTOCODE_3.YotoCode3 
            yotocodeInput(3, 0) = ZEN_YOTOCODE_4.YotoCode1 
            yotocodeInput(3, 1) = ZEN_YOTOCODE_4.YotoCode2 
            yotocodeInput(3, 2) = ZEN_YOTOCODE_4.YotoCode3 
            yotocodeInput(4, 0) = ZEN_YOTOCODE_5.YotoCode1 
            yotocodeInput(4, 1) = ZEN_YOTOCODE_5.YotoCode2 
            yotocodeInput(4, 2) = ZEN_YOTOCODE_5.YotoCode3 
            yotocodeInput(5, 0) = ZEN_YOTOCODE_6.YotoCode1 
            yotocodeInput(5, 1) = ZEN_YOTOCODE_6.YotoCode2 
            yotocodeInput(5, 2) = ZEN_YOTOCODE_6.YotoCode3 

            '軍に値がある場合のみ入力チェック
            For i As Integer = 0 To 5
                If yotocodeInput(i, 0).Length > 0 OrElse _
                   yotocodeInput(i, 1).Length > 0 OrElse _
                   yotocodeInput(i, 2).Length > 0 Then
                    util.CheckRequired(yotocodeInput(i, 0), CType(i + 1, String) & "つ目の前年度の用途コード＿用途番号　百の位", sb)
                    util.CheckRequired(yotocodeInput(i, 1), CType(i + 1, String) & "つ目の前年度の用途コード＿用途番号　十の位", sb)
                    util.CheckRequired(yotocodeInput(i, 2), CType(i + 1, String) & "つ目の前年度の用途コード＿用途番号　一の位", sb)
                End If
            Next

        End If

        ' Trim stops a builder that holds only whitespace or line breaks from throwing.
        If Not String.IsNullOrEmpty(sb.ToString.Trim) Then
            Throw New BusinessException(sb.ToString)
        End If

    End Sub

    ''' <summary>
    ''' 一時保存時検証
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ValidateCheckSave()

        ' This is a lighter check than registration. It skips the business site, structure file,
        ' proof file, polymer radio buttons and quantity range checks, and it does not require a
        ' year or an acceptance number.
        Dim sb As New StringBuilder

        '■必須・文字数チェック
        '社内番号
        util.CheckRequired(SHANAINO.Text, "社内番号", sb)
        util.CheckEngString(SHANAINO.Text, "社内番号", sb)
        '用途追加受付番号
        '　用途追加が選択されていた場合入力チェック
        If YOTOADD_CHK.Checked Then
            ' When use addition is checked, the acceptance number may be empty on a temporary
            ' save, but any value entered must be numeric.
            util.CheckNumberOnly(YOTOADD_UKENO.Text, "用途追加受付番号", sb)
        End If
        '社内登録名称
        util.CheckRequired(SHANAINAME.Text, "社内登録名称", sb)
        util.CheckConvUnicodeToEuc(SHANAINAME.Text, "社内登録名称", sb)
        '申出方法のチェック
        '未選択なら警告を出す
        If Not RDB_MOU_SEIZOU.Checked And Not RDB_MOU_YUNYU.Checked And Not RDB_MOU_SEIYU.Checked Then
            sb.AppendLine(util.GetMessage("MGE013", "申出方法"))
        End If

        '新規化学物質の含有率(最小値)
        '新規化学物質の含有率(最大値)

        Dim model As List(Of MoshidesyoSeiModel) = New List(Of MoshidesyoSeiModel)

        For Each row As DataGridViewRow In SEIBUN.Rows
            Dim ListElem As MoshidesyoSeiModel = New MoshidesyoSeiModel

            ' Only the minimum and maximum contents are copied here; names and numbers are not
            ' needed by the temporary-save composition check.
            ListElem.Mincontent = util.ObjectChangeString(row.Cells(Me.COL_M_MINCONTENT.Index).Value)
            ListElem.Maxcontent = util.ObjectChangeString(row.Cells(Me.COL_M_MAXCONTENT.Index).Value)

            model.Add(ListElem)
        Next

        soseiUtils.CheckSeibunSoseiTemp(model, sb)

        '申出数量
        If util.CheckNumber(MOSRYO.Text, "申出数量", sb) Then
            ' The quantity is optional for saving, but a numeric value still has to pass the same
            ' 5 and 3 digit check as registration.
            util.CheckDigitDec(MOSRYO.Text, 5, 3, "申出数量", sb)
        End If
        '確認年度
        util.CheckNumber(NENDO.Text, "確認を受けようとする年度", sb)

        '用途コード
        '　軍に値がある場合のみ入力チェック
        Dim yotocodeInput(5, 2) As String
        yotocodeInput(0, 0) = YOTOCODE_1.YotoCode1
        yotocodeInput(0, 1) = YOTOCODE_1.YotoCode2
        yotocodeInput(0, 2) = YOTOCODE_1.YotoCode3

        yotocodeInput(1, 0) = YOTOCODE_2.YotoCode1
        yotocodeInput(1, 1) = YOTOCODE_2.YotoCode2
        yotocodeInput(1, 2) = YOTOCODE_2.YotoCode3
        yotocodeInput(2, 0) = YOTOCODE_3.YotoCode1
        yotocodeInput(2, 1) = YOTOCODE_3.YotoCode2
        yotocodeInput(2, 2) = YOTOCODE_3.YotoCode3
        yotocodeInput(3, 0) = YOTOCODE_4.YotoCode1
        yotocodeInput(3, 1) = YOTOCODE_4.YotoCode2
        yotocodeInput(3, 2) = YOTOCODE_4.YotoCode3
        yotocodeInput(4, 0) = YOTOCODE_5.YotoCode1
        yotocodeInput(4, 1) = YOTOCODE_5.YotoCode2
        yotocodeInput(4, 2) = YOTOCODE_5.YotoCode3
        yotocodeInput(5, 0) = YOTOCODE_6.YotoCode1
        yotocodeInput(5, 1) = YOTOCODE_6.YotoCode2
        yotocodeInput(5, 2) = YOTOCODE_6.YotoCode3
        '軍に値がある場合のみ入力チェック
        For i As Integer = 0 To 5
            ' The same any-field-means-all-fields rule as in registration applies, without the
            ' code existence check.
            If yotocodeInput(i, 0).Length > 0 OrElse _
               yotocodeInput(i, 1).Length > 0 OrElse _
                yotocodeInput(i, 2).Length > 0 Then

                util.CheckRequired(yotocodeInput(i, 0), CType(i + 1, String) & "つ目の用途コード＿用途番号　百の位", sb)
                util.CheckRequired(yotocodeInput(i, 1), CType(i + 1, String) & "つ目の用途コード＿用途番号　十の位", sb)
                util.CheckRequired(yotocodeInput(i, 2), CType(i + 1, String) & "つ目の用途コード＿用途番号　一の位", sb)
            End If
        Next

        '前回届出情報の入力 
        '選択状態の場合必須入力チェック
        If ZEN_KAJISSEKI.Checked Then
            ' The previous-year checks match registration except that no previous-year method is
            ' required.
            util.CheckNumberOnly(ZEN_UKENO.Text, "前年度受付番号", sb)
            If util.CheckNumber(ZEN_KAKUNIN.Text, "前年度の確認数量", sb) Then
                util.CheckDigitDec(ZEN_KAKUNIN.Text, 5, 3, "前年度の確認数量", sb)
            End If
            If util.CheckNumber(ZEN_JISSEKI.Text, "前年度の実績数量", sb) Then
                util.CheckDigitDec(ZEN_JISSEKI.Text, 5, 3, "前年度の実績数量", sb)
            End If
            If util.CheckNumber(ZEN_KANKYO_KAKUNIN.Text, "前年度の確認環境排出数量", sb) Then
                util.CheckDigitDec(ZEN_KANKYO_KAKUNIN.Text, 5, 3, "前年度の確認環境排出数量", sb)
            End If
            If util.CheckNumber(ZEN_KANKYO_JISSEKI.Text, "前年度の実績環境排出数量", sb) Then
                util.CheckDigitDec(ZEN_KANKYO_JISSEKI.Text, 5, 3, "前年度の実績環境排出数量", sb)
            End If
            '軍に値がある場合のみ入力チェック
            Dim yotocodeInput2(5, 2) As String
            yotocodeInput2(0, 0) = ZEN_YOTOCODE_1.YotoCode1
            yotocodeInput2(0, 1) = ZEN_YOTOCODE_1.YotoCode2
            yotocodeInput2(0, 2) = ZEN_YOTOCODE_1.YotoCode3
            yotocodeInput2(1, 0) = ZEN_YOTOCODE_2.YotoCode1
            yotocodeInput2(1, 1) = ZEN_YOTOCODE_2.YotoCode2
            yotocodeInput2(1, 2) = ZEN_YOTOCODE_2.YotoCode3
            yotocodeInput2(2, 0) = ZEN_YOTOCODE_3.YotoCode1
            yotocodeInput2(2, 1) = ZEN_YOTOCODE_3.YotoCode2
            yotocodeInput2(2, 2) = ZEN_YOTOCODE_3.YotoCode3
            yotocodeInput2(3, 0) = ZEN_YOTOCODE_4.YotoCode1
            yotocodeInput2(3, 1) = ZEN_YOTOCODE_4.YotoCode2
            yotocodeInput2(3, 2) = ZEN_YOTOCODE_4.YotoCode3
            yotocodeInput2(4, 0) = ZEN_YOTOCODE_5.YotoCode1
            yotocodeInput2(4, 1) = ZEN_YOTOCODE_5.YotoCode2
            yotocodeInput2(4, 2) = ZEN_YOTOCODE_5.YotoCode3
            yotocodeInput2(5, 0) = ZEN_YOTOCODE_6.YotoCode1
            yotocodeInput2(5, 1) = ZEN_YOTOCODE_6.YotoCode2
            yotocodeInput2(5, 2) = ZEN_YOTOCODE_6.YotoCode3

            '軍に値がある場合のみ入力チェック
            For i As Integer = 0 To 5
                If yotocodeInput2(i, 0).Length > 0 OrElse _
                   yotocodeInput2(i, 1).Length > 0 OrElse _
                    yotocodeInput2(i, 2).Length > 0 Then

                    util.CheckRequired(yotocodeInput2(i, 0), CType(i + 1, String) & "つ目の前年度の用途コード＿用途番号　百の位", sb)
                    util.CheckRequired(yotocodeInput2(i, 1), CType(i + 1, String) & "つ目の前年度の用途コード＿用途番号　十の位", sb)
                    util.CheckRequired(yotocodeInput2(i, 2), CType(i + 1, String) & "つ目の前年度の用途コード＿用途番号　一の位", sb)
                End If
            Next
        End If

        'ポリマーや主成分を記載したmolファイルを取り込んだ時のチェック
        '一時保存でも必須  No592対応
        '移行データの場合は、何もしない(取込中にmolを取り込んでいないため)　No613対応
        PolymerMaterialCheck(sb)

        ' As in ValidateCheckTouroku, the handler's insert is reached only if nothing was
        ' collected.
        If Not String.IsNullOrEmpty(sb.ToString.Trim) Then
            Throw New BusinessException(sb.ToString)
        End If
    End Sub

End Class
