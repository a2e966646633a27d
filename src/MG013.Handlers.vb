' Handles the events of the application form screen and copies the form's model, modelMG013, to
' and from its controls. Three PDF attachments share one pattern: businessMG013.InputFile loads
' the bytes with a code, a delete button replaces the model's bytes with an empty array, and a
' link writes the bytes to a path the user chooses and opens the file. The save and register
' buttons validate the input, check CheckSentMoshidesyo, ask for confirmation, copy the inputs
' into the model with SetModel, call UpdMoshidesyo, then call tmpDelete and close the form.
' SetGamen fills the controls from the model, SetDisplayControls shows panels by _kind and the
' user's role, and _molFile, _kind and _firstFlg are state that the handlers share.
Imports Common
Imports System.IO


Partial Public Class MG013
    Inherits Common.OfferBaseLargeForm

#Region "イベント処理"

#Region "1-23.裏書ファイル登録ボタン押下処理"
    ''' <summary>
    ''' 1-23.裏書ファイル登録ボタン押下処理
    ''' </summary>
    ''' <remarks>1-23.裏書ファイル登録ボタン押下処理</remarks>
    Private Sub Proc_URAGAKI_INPUT_BTN_Click(ByVal sender As System.Object, e As EventArgs)

        '  ビジネス処理実施します
        If Me.businessMG013.InputFile(Me.modelMG013, "2") Then

            ' The label is "u" followed by the application number, so MoshideNo "0001" gives
            ' "u0001.pdf". The link handler later uses this text as the default file name in the
            ' save dialog.
            Me.URAGAKI_FILE.Text = "u" + modelMG013.MoshideNo + ".pdf"
            ' Delete becomes available only after InputFile reports success, which keeps the
            ' button tied to loaded bytes.
            Me.URAGAKI_DEL_BTN.Enabled = True

        End If

    End Sub
#End Region

#Region "1-24.裏書ファイル削除ボタン押下処理"
    ''' <summary>
    ''' 1-24.裏書ファイル削除ボタン押下処理
    ''' </summary>
    ''' <remarks>1-24.裏書ファイル削除ボタン押下処理</remarks>
    Private Sub URAGAKI_DEL_BTN_Click(ByVal sender As System.Object, e As System.EventArgs) Handles URAGAKI_DEL_BTN.Click

        ' データクリア
        modelMG013.UragakiFile = New Byte() {}

        ' The model now holds an empty array rather than Nothing, and SetGamen tests only for
        ' Nothing, so the label has to be cleared here explicitly.
        Me.URAGAKI_FILE.Text = ""

        ' Disabled until another successful InputFile call enables it again.
        Me.URAGAKI_DEL_BTN.Enabled = False

    End Sub
#End Region

#Region "1-25.裏書ファイルリンク押下処理"

    ''' <summary>
    ''' 1-25.裏書ファイルリンク押下処理
    ''' </summary>
    ''' <remarks>1-25.裏書ファイルリンク押下処理</remarks>
    Private Sub Proc_URAGAKI_FILE_LinkClicked(sender As System.Object, e As System.EventArgs)
        ' The save dialog is seeded with the label text, so the suggested name matches the
        ' attachment shown.
        Dim path As String
        path = DialogUtils.ShowSaveFileDialog(Me.URAGAKI_FILE.Text, "PDF|*.pdf")

        ' A null or empty path skips both the write and the open.
        If Not String.IsNullOrEmpty(path) Then
            Try
                ' FileMode.Create overwrites an existing file. The Using block closes the stream
                ' before the file is opened, so the viewing application sees the complete
                ' contents.
                Using fileStream As New FileStream(path, FileMode.Create, FileAccess.ReadWrite, FileShare.ReadWrite)
                    fileStream.Write(Me.modelMG013.UragakiFile, 0, Me.modelMG013.UragakiFile.Length)
                End Using
                ' The saved file opens with the application associated with PDF. Because it sits
                ' inside the Try, a failure to open is reported the same way as a failure to write.
                Common.Utils.OpenWithDefaultApplication(path)
            Catch ex As Exception
                ' Any write or open exception is replaced by a BusinessException that carries
                ' message MGE009. Details of the original exception are not passed on.
                Throw New BusinessException(util.GetMessage("MGE009"))
            End Try
        End If
    End Sub
#End Region

#Region "1-18.用途ファイル登録ボタン押下処理"
    ''' <summary>
    ''' 1-18.用途ファイル登録ボタン押下処理
    ''' </summary>
    ''' <remarks>1-18.用途ファイル登録ボタン押下処理</remarks>
    Private Sub Proc_YOTO_INPUT_BTN_Click(ByVal sender As System.Object, e As EventArgs)

        '  ビジネス処理を実施します
        If Me.businessMG013.InputFile(Me.modelMG013, "1") Then

            ' Same pattern as the uragaki attachment, with code "1" and prefix "y". For example,
            ' MoshideNo "0001" gives "y0001.pdf".
            Me.YOTO_FILE.Text = "y" + modelMG013.MoshideNo + ".pdf"
            Me.YOTO_DEL_BTN.Enabled = True

        End If

    End Sub

#End Region

#Region "1-19.用途ファイル削除ボタン押下処理"
    ''' <summary>
    ''' 1-19.用途ファイル削除ボタン押下処理
    ''' </summary>
    ''' <remarks>1-19.用途ファイル削除ボタン押下処理</remarks>
    Private Sub Proc_YOTO_DEL_BTN_Click(ByVal sender As System.Object, e As System.EventArgs)

        ' データクリア
        modelMG013.YotoProofBynary = New Byte() {}

        ' The model keeps an empty array, so clearing the label is what makes the form show that
        ' no file is attached.
        Me.YOTO_FILE.Text = ""

        Me.YOTO_DEL_BTN.Enabled = False

    End Sub

#End Region

#Region "1-20.用途ファイルリンク押下処理"
    ''' <summary>
    ''' 1-20.用途ファイルリンク押下処理
    ''' </summary>
    ''' <remarks>1-20.用途ファイルリンク押下処理</remarks>
    Private Sub Proc_YOTO_FILE_LinkClicked(sender As System.Object, e As System.EventArgs)
        ' Writes YotoProofBynary the same way the uragaki link writes UragakiFile.
        Dim path As String
        path = DialogUtils.ShowSaveFileDialog(Me.YOTO_FILE.Text, "PDF|*.pdf")

        If Not String.IsNullOrEmpty(path) Then
            Try
                Using fileStream As New FileStream(path, FileMode.Create, FileAccess.ReadWrite, FileShare.ReadWrite)
                    fileStream.Write(Me.modelMG013.YotoProofBynary, 0, Me.modelMG013.YotoProofBynary.Length)
                End Using
                ' The application associated with the file opens only after the stream has been
                ' closed by End Using.
                Common.Utils.OpenWithDefaultApplication(path)
            Catch ex As Exception
                ' Errors from both the write and the open end up as the MGE009 business message.
                Throw New BusinessException(util.GetMessage("MGE009"))
            End Try
        End If
    End Sub
#End Region

    'COメソッド開始 2019/12/25 ADD BEGIN
#Region "1-44.保存ボタン押下処理"
    ''' <summary>
    ''' 1-44.保存ボタン押下処理
    ''' </summary>
    ''' <remarks>1-44.保存ボタン押下処理</remarks>
    Private Sub Proc_SAVE_BTN_BTN_Click(ByVal sender As System.Object, e As EventArgs)

        ' 入力チェック
        Me.ValidateCheckSave()

        ' This check runs after input validation but before the confirmation dialog. When it
        ' returns False, a warning is shown and the form closes without saving and without
        ' tmpDelete.
        If businessMG013.CheckSentMoshidesyo(modelMG013) = False Then
            util.ShowPopupWarnigMessage(util.GetMessage("MGE019"), "SAVE_BTN_BTN_Click")
            ' Return after Close ensures that nothing else in the handler runs against the closing
            ' form.
            Me.Close()
            Return
        End If

        ' 保存確認メッセージ
        If util.ShowPopupInfoMessageYesNo("MGC005") = True Then

            ' はい 押下

            ' モデルに入力値を設定します
            Me.SetModel(CType(sender, Button).Name)

            '  ビジネス処理を実施します
            Me.businessMG013.UpdMoshidesyo(Me.modelMG013)

            ' 保存完了メッセージを表示し、トークンを破棄します
            util.ShowPopupInfoMessage(util.GetMessage("MGI008"))
            ' tmpDelete runs only after UpdMoshidesyo returns. If the update throws, the temporary
            ' data remains and the form stays open.
            util.tmpDelete()
            Me.Close()

        End If

    End Sub
#End Region
    'COメソッド終了 2019/12/25 ADD END

#Region "1-26.登録(更新)と採番ボタン押下処理"
    ''' <summary>
    ''' 1-26.登録(更新)と採番ボタン押下処理
    ''' </summary>
    ''' <remarks>1-26.登録(更新)と採番ボタン押下処理</remarks>
    Private Sub Proc_TOUROKU_AND_SAIBAN_BTN_Click(ByVal sender As System.Object, e As EventArgs)

        ' Add 2020/10/22 for 仕掛407 ---------------------------------------------- START
        If util.ShowPopupInfoMessageYesNo("MGC013") = False Then
            ' いいえ 押下
            Return
        End If
        ' Add 2020/10/22 for 仕掛407 ---------------------------------------------- END

        ' モデルに入力値を設定します
        Me.ValidateCheckTouroku(CType(sender, Button).Name)

        ' MGI019 is only a notice. Registration continues when the use is marked unknown.
        If YOTOUNKNOWN_CHK.Checked Then
            util.ShowPopupInfoMessage(util.GetMessage("MGI019"))
        End If

        ' The blend check runs only for kind KBN_11_SYORYO with a structure file loaded, and it
        ' receives the current polymer, material and principal radio states.
        If Me._kind = Constants.KBN_11_SYORYO AndAlso Not String.IsNullOrEmpty(Me._molFile) Then
            Me.util.ValidateCheckBlend(Me._molFile, Me.RDB_POLYMER_EXISTS.Checked, Me.RDB_POLYMER_NONE.Checked, Me.RDB_MATERIAL_NONE.Checked, Me.RDB_PRINCIPAL_NONE.Checked)
        End If

        ' The sent-state check comes after the first confirmation and validation, so a No at
        ' MGC013 returns before the server is consulted.
        If businessMG013.CheckSentMoshidesyo(modelMG013) = False Then
            util.ShowPopupWarnigMessage(util.GetMessage("MGE019"), "TOUROKU_AND_SAIBAN_BTN_Click")
            Me.Close()
            Return
        End If

        ' Add 2020/10/22 for 仕掛407 ---------------------------------------------- START
        If util.ShowPopupInfoMessageYesNo("MGC003") = True Then
            ' Add 2020/10/22 for 仕掛407 ---------------------------------------------- END

            ' はい 押下

            ' モデルに入力値を設定します
            Me.SetModel(CType(sender, Button).Name)

            '  ビジネス処理を実施します
            Me.businessMG013.UpdMoshidesyo(Me.modelMG013)

            ' 更新と登録の完了メッセージを表示し、トークンを破棄します
            util.ShowPopupInfoMessage(util.GetMessage("MGI004")) ' ADD 2019/12/25

            ' Temporary data is removed only on the success path, after the completion message.
            util.tmpDelete()
            Me.Close()

        End If

    End Sub
#End Region

#Region "1-27.登録ボタン押下処理"
    ''' <summary>
    ''' 1-27.登録ボタン押下処理
    ''' </summary>
    ''' <remarks>1-27.登録ボタン押下処理</remarks>
    Private Sub Proc_TOUROKU_BTN_Click(ByVal sender As System.Object, e As EventArgs)

        ' 入力チェック
        ' モデルに入力値を設定します
        Me.ValidateCheckTouroku(CType(sender, Button).Name)

        ' Same sequence as the register-and-number handler, but without the first MGC013
        ' confirmation.
        If YOTOUNKNOWN_CHK.Checked Then
            util.ShowPopupInfoMessage(util.GetMessage("MGI019"))
        End If

        ' Clearing _molFile with the structure delete button also turns off this blend check.
        If Me._kind = Constants.KBN_11_SYORYO AndAlso Not String.IsNullOrEmpty(Me._molFile) Then
            Me.util.ValidateCheckBlend(Me._molFile, Me.RDB_POLYMER_EXISTS.Checked, Me.RDB_POLYMER_NONE.Checked, Me.RDB_MATERIAL_NONE.Checked, Me.RDB_PRINCIPAL_NONE.Checked)
        End If

        ' On False the form closes, and the MGC003 confirmation is never shown.
        If businessMG013.CheckSentMoshidesyo(modelMG013) = False Then
            util.ShowPopupWarnigMessage(util.GetMessage("MGE019"), "TOUROKU_BTN_Click")
            Me.Close()
            Return
        End If
        ' 保存確認メッセージ
        If util.ShowPopupInfoMessageYesNo("MGC003") = True Then

            ' はい 押下

            ' モデルに入力値を設定します
            Me.SetModel(CType(sender, Button).Name)

            '  ビジネス処理を実施します
            Me.businessMG013.UpdMoshidesyo(Me.modelMG013)

            ' 保存完了メッセージを表示し、トークンを破棄します
            util.ShowPopupInfoMessage(util.GetMessage("MGI004"))
            ' Reached only after Yes at MGC003 and a successful UpdMoshidesyo.
            util.tmpDelete()
            Me.Close()

        End If
    End Sub
#End Region

#Region "1-28.戻るボタン押下処理"
    ''' <summary>
    ''' 1-28.戻るボタン押下処理
    ''' </summary>
    ''' <remarks>1-28.戻るボタン押下処理</remarks>
    Private Sub Proc_RTN_BTN_Click(ByVal sender As System.Object, e As EventArgs)

        ' Only a Yes discards the temporary data and closes the form; a No leaves the form and its
        ' inputs unchanged.
        If util.ShowPopupInfoMessageYesNo("MGC007") = True Then
            Me.util.tmpDelete()
            Me.Close()
        End If

    End Sub
#End Region

#Region "1-40.積層構造式入力ボタン押下処理"
    ''' <summary>
    ''' 1-40.積層構造式入力ボタン押下処理
    ''' </summary>
    ''' <remarks>1-40.積層構造式入力ボタン押下処理</remarks>
    Private Sub Proc_MOLFILE_IMPORT_BTN_Click(ByVal sender As System.Object, e As EventArgs)

        ' Both strings start empty and receive their values from InputMolFile. They are copied
        ' into the form only when that call returns True.
        Dim moldText As String = "" ''イベントビジネス（ビジネス処理中にエラーがあった場合再表示するため)
        Dim molPict As String = ""  'イベントビジネス（ビジネス処理中にエラーがあった場合再表示するため)

        ' A successful import enables delete and all-view and disables the explanatory file
        ' import, so a structure formula and an explanatory PDF are not both entered through these
        ' buttons.
        If util.InputMolFile(moldText, molPict, True, True) = True Then
            Me.KOZOUSHIKI_PIC.SizeMode = PictureBoxSizeMode.Zoom
            ' ImageLocation loads the picture from the path that InputMolFile returned, rather
            ' than from an image object.
            Me.KOZOUSHIKI_PIC.ImageLocation = molPict
            Me._molFile = moldText
            Me.MOLFILE_DELETE_BTN.Enabled = True
            'ADD  ALL VIEW 開発　2019/07/01 BEGIN
            Me.ALL_VIEW_BTN.Enabled = True
            'ADD  ALL VIEW 開発　2019/07/01 END
            Me.FILE_IMPORT_BTN.Enabled = False
        End If
    End Sub
#End Region

#Region "1-41.積層構造式削除ボタン押下処理"
    ''' <summary>
    ''' 1-41.積層構造式削除ボタン押下処理
    ''' </summary>
    ''' <remarks>1-41.積層構造式削除ボタン押下処理</remarks>
    Private Sub Proc_MOLFILE_DELETE_BTN_Click(ByVal sender As System.Object, e As EventArgs)
        ' Emptying _molFile matters beyond the display, because the register handlers run the
        ' blend check only while _molFile is non-empty.
        Me.KOZOUSHIKI_PIC.Image = Nothing
        Me._molFile = String.Empty
        Me.MOLFILE_DELETE_BTN.Enabled = False
        Me.ALL_VIEW_BTN.Enabled = False
        ' Re-enabling the explanatory file import is the reverse of what the structure import
        ' disabled.
        Me.FILE_IMPORT_BTN.Enabled = True
    End Sub
#End Region

#Region "1-42.説明書ファイル登録ボタン押下処理"
    ''' <summary>
    ''' 1-42.説明書ファイル登録ボタン押下処理
    ''' </summary>
    ''' <remarks>1-42.説明書ファイル登録ボタン押下処理</remarks>
    Private Sub Proc_FILE_IMPORT_BTN_Click(sender As System.Object, e As System.EventArgs)

        '  ビジネス処理実施します
        If Me.businessMG013.InputFile(Me.modelMG013, "0") Then

            ' The label uses _moshideNoParam with the prefix "s".
            Me.SUBFILE_FILE.Text = "s" + _moshideNoParam + ".pdf"
            ' Loading an explanatory PDF locks both structure buttons, which mirrors the import
            ' handler disabling FILE_IMPORT_BTN.
            Me.MOLFILE_IMPORT_BTN.Enabled = False
            Me.MOLFILE_DELETE_BTN.Enabled = False
            Me.FILE_DELETE_BTN.Enabled = True

        End If
    End Sub
#End Region

#Region "1-43.説明書ファイル削除ボタン押下処理"

    ''' <summary>
    ''' 1-43.説明書ファイル削除ボタン押下処理
    ''' </summary>
    ''' <remarks>1-43.説明書ファイル削除ボタン押下処理</remarks>
    Private Sub Proc_FILE_DELETE_BTN_Click(sender As System.Object, e As System.EventArgs)
        ' データクリア
        modelMG013.SubFileBynary = New Byte() {}
        ' Clearing the label shows that no file is attached, because the model keeps an empty
        ' array.
        Me.SUBFILE_FILE.Text = ""
        ' Only import is re-enabled, since no structure can be loaded while an explanatory file is
        ' present.
        Me.MOLFILE_IMPORT_BTN.Enabled = True
        Me.FILE_DELETE_BTN.Enabled = False
    End Sub

#End Region

#Region "1-44.説明書ファイルリンク押下処理"
    ''' <summary>
    ''' 1-44.説明書ファイルリンク押下処理
    ''' </summary>
    ''' <remarks>1-44.説明書ファイルリンク押下処理</remarks>
    Private Sub Proc_SUBFILE_FILE_LinkClicked(sender As System.Object, e As System.EventArgs)
        Dim path As String
        path = DialogUtils.ShowSaveFileDialog(Me.SUBFILE_FILE.Text, "PDF|*.pdf")

        If Not String.IsNullOrEmpty(path) Then
            Try
                Using fileStream As New FileStream(path, FileMode.Create, FileAccess.ReadWrite, FileShare.ReadWrite)
                    ' Writes SubFileBynary with the same overwrite-then-open sequence as the other
                    ' attachment links.
                    fileStream.Write(Me.modelMG013.SubFileBynary, 0, Me.modelMG013.SubFileBynary.Length)
                End Using
                Common.Utils.OpenWithDefaultApplication(path)
            Catch ex As Exception
                Throw New BusinessException(util.GetMessage("MGE009"))
            End Try
        End If
    End Sub
#End Region

#Region "1-45.成分追加ボタン押下処理"
    ''' <summary>
    ''' 1-45.成分追加ボタン押下処理
    ''' </summary>
    ''' <remarks>1-45.成分追加ボタン押下処理</remarks>
    Private Sub Proc_SEIBUN_ADD_BTN_Click(sender As System.Object, e As System.EventArgs)

        ' The remaining-count label is 10 minus the current rows. For example, 7 rows shows 3
        ' remaining, and reaching 10 rows disables the add button.
        Me.SEIBUN.Rows.Add()
        Label29.Text = "残り" & CStr(10 - Me.SEIBUN.RowCount) & "成分追加できます"
        If Me.SEIBUN.Rows.Count = 10 Then
            Me.SEIBUN_ADD_BTN.Enabled = False
        End If

    End Sub
#End Region

#Region "1-46.成分削除ボタン押下処理"
    ''' <summary>
    ''' 1-46.成分削除ボタン押下処理
    ''' </summary>
    ''' <remarks>1-46.成分削除ボタン押下処理</remarks>
    Private Sub Proc_SEIBUN_DEL_BTN_Click(sender As System.Object, e As System.EventArgs)
        ' Every selected row is removed by its current index.
        For Each row As DataGridViewRow In Me.SEIBUN.SelectedRows
            Me.SEIBUN.Rows.RemoveAt(row.Index)
        Next
        ' The label and add button are refreshed only below 10 rows. For example, removing 2 of 10
        ' rows leaves 8 and shows 2 remaining.
        If Me.SEIBUN.RowCount < 10 Then
            Label29.Text = "残り" & CStr(10 - Me.SEIBUN.RowCount) & "成分追加できます"
            Me.SEIBUN_ADD_BTN.Enabled = True
        End If
    End Sub
#End Region

#Region "2-21.前回申込	過去実績チェックボックス状態変更処理"
    ''' <summary>
    ''' 2-21.前回申込	過去実績チェックボックス状態変更処理
    ''' </summary>
    ''' <remarks>2-21.前回申込	過去実績チェックボックス状態変更処理</remarks>
    Private Sub Proc_ZEN_KAJISSEKI_CheckedChanged(sender As System.Object, e As System.EventArgs)
        ' All previous-application inputs follow the state of the checkbox.
        Me.SetZenControls()
    End Sub
#End Region

#End Region

#Region "テキストボックスに値を設定する"
    ''' <summary>
    ''' Copies modelMG013 into the controls, so it must run after the model is loaded. The structure
    ''' and composition parts are filled only for kind KBN_11_SYORYO, and the process number only
    ''' for other kinds.
    ''' </summary>
    Private Sub SetGamen()

        ''申込情報
        Me.MOSHIDENO.Text = Me.modelMG013.MoshideNo
        Me.SHANAINO.Text = Me.modelMG013.ShanaiNo
        Me.MOU_STATUS.Text = Me.modelMG013.MouStatus
        ' A 19-character UkeNo is split into its first 15 and last 4 characters. Otherwise a
        ' supervisor gets KaiCode plus the third and fourth characters of SyoriYear (SyoriYear
        ' "1234" adds "34"), which requires SyoriYear to have at least four characters.
        If Not Me.modelMG013.UkeNo Is Nothing AndAlso Me.modelMG013.UkeNo.Length = 19 Then
            Me.UPPER_UKENO.Text = Me.modelMG013.UkeNo.Substring(0, 15)
            Me.LOWER_UKENO.Text = Me.modelMG013.UkeNo.Substring(15, 4)
        ElseIf AppStorage.kengen = Constants.KBN_01_SUPERVISOR Then
            Me.UPPER_UKENO.Text = Me.modelMG013.KaiCode & Me.modelMG013.SyoriYear.Substring(2, 2)
        End If

        ' Mohouhou is compared with three constants, and any other value leaves all three radios
        ' unchecked. Equals needs a non-null Mohouhou.
        If Me.modelMG013.Mohouhou.Equals(Constants.KBN_02_MANUFACTURE) Then

            Me.RDB_MOU_SEIZOU.Checked = True

        ElseIf Me.modelMG013.Mohouhou.Equals(Constants.KBN_02_IMPORT) Then

            Me.RDB_MOU_YUNYU.Checked = True

        ElseIf Me.modelMG013.Mohouhou.Equals(Constants.KBN_02_BOTH) Then

            Me.RDB_MOU_SEIYU.Checked = True

        End If

        Me.BUSHO.Text = Me.modelMG013.Busho
        Me.SHIMEI.Text = Me.modelMG013.Shimei
        Me.MAIL.Text = Me.modelMG013.Mail
        Me.TEL.Text = Me.modelMG013.Tel
        Me.FAXNO.Text = Me.modelMG013.FaxNo

        Me.YOTOADD_UKENO.Text = Me.modelMG013.YotoAddUkeNo
        ' A stored additional-use number checks YOTOADD_CHK, so Proc_YOTOADD_CHK_CheckedChanged,
        ' when it runs, enables the text box that now holds the number.
        If Not String.IsNullOrEmpty(Me.YOTOADD_UKENO.Text) Then
            Me.YOTOADD_CHK.Checked = True
        End If
        Me.SHANAINAME.Text = Me.modelMG013.ShanaiName
        Me.HOJINNAME.Text = Me.modelMG013.HojinName

        'ADD START 2019/10/30 印刷処理追加
        Me.JIGNAME.Text = Me.modelMG013.JigName
        'ADD END 2019/10/30

        Me.JIGADDRESS.Text = Me.modelMG013.JigAddress
        ' The stored name is unescaped before display, and ConvertSpecialString then derives
        ' BUTSUNAME_P from the unescaped text, so these two lines must stay in this order.
        Me.BUTSUNAME.Text = util.UnEscapeString(Me.modelMG013.ButsuName)
        Common.Utils.ConvertSpecialString(Me.BUTSUNAME, Me.BUTSUNAME_P) 'C_P String
        Me.SEIJYO.Text = util.UnEscapeString(Me.modelMG013.Seijyo)
        Me.MOSRYO.Text = Me.modelMG013.Mosryo
        Me.NENDO.Text = Me.modelMG013.Nendo
        ' Any non-null array shows a name, including an empty one.
        If Me.modelMG013.UragakiFile IsNot Nothing Then
            Me.URAGAKI_FILE.Text = "u" + Me.modelMG013.MoshideNo + ".pdf"
        End If
        If Me.modelMG013.YotoProofBynary IsNot Nothing Then
            Me.YOTO_FILE.Text = "y" + Me.modelMG013.MoshideNo + ".pdf"
        End If
        Me.SANKO.Text = Me.modelMG013.Sanko

        ''前回申込と過去実績（早期審査用）
        ''前回申込の区分 
        If Me.modelMG013.ZenKajisseki.Equals(Constants.KBN_04_YES) Then

            Me.ZEN_KAJISSEKI.Checked = True

        End If

        'MOD START 2019/10/30 印刷処理追加
        If Me.modelMG013.ZenMohouhou.Equals(Constants.KBN_02_MANUFACTURE) Then

            Me.RDB_ZEN_MOU_SEIZOU.Checked = True

        ElseIf Me.modelMG013.ZenMohouhou.Equals(Constants.KBN_02_IMPORT) Then

            Me.RDB_ZEN_MOU_YUNYU.Checked = True

        ElseIf Me.modelMG013.ZenMohouhou.Equals(Constants.KBN_02_BOTH) Then

            Me.RDB_ZEN_MOU_SEIYU.Checked = True

        End If


        ' These values are loaded whether or not ZEN_KAJISSEKI is checked, and SetZenControls
        ' afterwards only enables or disables the controls.
        Me.ZEN_UKENO.Text = Me.modelMG013.ZenUkeNo
        Me.ZEN_KAKUNIN.Text = Me.modelMG013.ZenKakunin
        Me.ZEN_JISSEKI.Text = Me.modelMG013.ZenJisseki

        'ADD START 2019/10/30 印刷処理追加
        Me.ZEN_KANKYO_KAKUNIN.Text = Me.modelMG013.ZenKankyoKakunin
        Me.ZEN_KANKYO_JISSEKI.Text = Me.modelMG013.ZenKankyoJisseki
        'ADD END 2019/10/30

        ''前回申込過去実績（早期審査用）のチェックボックスを制御します   
        Me.SetZenControls()

        ' The six controls receive the model's use codes in order. Each Yotocode is split into its
        ' first three characters, so "123" fills "1", "2" and "3". More than six entries, or a
        ' code shorter than three characters, would throw.
        Dim yotoControls As New List(Of YotoCodeInputControl)
        ' 用途コード
        yotoControls.Add(Me.YOTOCODE_1)
        yotoControls.Add(Me.YOTOCODE_2)
        yotoControls.Add(Me.YOTOCODE_3)
        yotoControls.Add(Me.YOTOCODE_4)
        yotoControls.Add(Me.YOTOCODE_5)
        yotoControls.Add(Me.YOTOCODE_6)

        Dim cnt As Integer = 0
        If Me.modelMG013.MoshidesyoModelYoto IsNot Nothing Then
            For Each yotoModel In Me.modelMG013.MoshidesyoModelYoto

                yotoControls(cnt).YotoCode1 = yotoModel.Yotocode.Substring(0, 1)
                yotoControls(cnt).YotoCode2 = yotoModel.Yotocode.Substring(1, 1)
                yotoControls(cnt).YotoCode3 = yotoModel.Yotocode.Substring(2, 1)

                cnt = cnt + 1
            Next
        ElseIf String.IsNullOrEmpty(Me.YOTO_FILE.Text) Then
            Me.YOTOUNKNOWN_CHK.Checked = True
        End If

        ' The same filling and limits apply to the previous application's six use-code controls.
        yotoControls = New List(Of YotoCodeInputControl)
        yotoControls.Add(Me.ZEN_YOTOCODE_1)
        yotoControls.Add(Me.ZEN_YOTOCODE_2)
        yotoControls.Add(Me.ZEN_YOTOCODE_3)
        yotoControls.Add(Me.ZEN_YOTOCODE_4)
        yotoControls.Add(Me.ZEN_YOTOCODE_5)
        yotoControls.Add(Me.ZEN_YOTOCODE_6)

        cnt = 0
        If Me.modelMG013.ZenMoshidesyoModelYoto IsNot Nothing Then
            For Each yotoModel In Me.modelMG013.ZenMoshidesyoModelYoto

                yotoControls(cnt).YotoCode1 = yotoModel.Yotocode.Substring(0, 1)
                yotoControls(cnt).YotoCode2 = yotoModel.Yotocode.Substring(1, 1)
                yotoControls(cnt).YotoCode3 = yotoModel.Yotocode.Substring(2, 1)

                cnt = cnt + 1
            Next

        End If

        ' For KBN_11_SYORYO the structure picture, explanatory file, composition rows, location
        ' and three flags are filled; any other kind only gets the process number.
        If Me._kind = Constants.KBN_11_SYORYO Then

            Me.KOZOUSHIKI_PIC.SizeMode = PictureBoxSizeMode.Zoom

            Me.KOZOUSHIKI_PIC.ImageLocation = modelMG013.MolFilePict
            Me._molFile = modelMG013.MolFile

            If Me.modelMG013.SubFileBynary IsNot Nothing Then
                Me.SUBFILE_FILE.Text = "s" + Me.modelMG013.MoshideNo + ".pdf"
            End If

            Me.SEIJYO.Text = util.UnEscapeString(Me.modelMG013.Seijyo)

            If Me.modelMG013.MoshidesyoModelSei IsNot Nothing Then
                For Each seibunModel As MoshidesyoSeiModel In Me.modelMG013.MoshidesyoModelSei
                    ' Each component fills four columns, and the fifth cell is left empty.
                    Me.SEIBUN.Rows.Add(seibunModel.Kashinno, seibunModel.Kashinname, seibunModel.Mincontent, seibunModel.Maxcontent, String.Empty)
                Next
            Else
                'Add 2023/11/27 対応No. 6 -- START --
                '行追加
                Me.SEIBUN.Rows.Add()
                'Add 2023/11/27 対応No. 6 -- END --
            End If

            ' The remaining count reflects the rows just added. For example, 3 components gives 7
            ' remaining, and the single blank row added when there are none gives 9.
            Label29.Text = "残り" & CStr(10 - Me.SEIBUN.RowCount) & "成分追加できます"
            Me.LOCNAME.Text = Me.modelMG013.LocName
            ' Only the string "1" selects the EXISTS radio; any other value leaves the designer
            ' default.
            If "1".Equals(Me.modelMG013.Polymer) Then
                Me.RDB_POLYMER_EXISTS.Checked = True
            End If
            If "1".Equals(Me.modelMG013.Principal) Then
                Me.RDB_PRINCIPAL_EXISTS.Checked = True
            End If
            If "1".Equals(Me.modelMG013.Material) Then
                Me.RDB_MATERIAL_EXISTS.Checked = True
            End If
        Else
            ' 製造処理
            Me.PROCESSNO.ProcessNo = Me.modelMG013.ProcessNo
        End If
        ' End Add 2015/5/26 一般ユーザは更新処理と更新保存の後、位置到達可能な位置に移るボタンを消す

        If (AppStorage.kengen <> Constants.KBN_01_SUPERVISOR) Then
            ' Users who are not supervisors see "登録" on the register button.
            TOUROKU_BTN.Text = "登録"
        End If

        ' End Add 2014/11/7
    End Sub

    ''' <summary>
    ''' コントロールの可視設定を行います
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetZenControls()
        ' Every previous-application input is enabled exactly when ZEN_KAJISSEKI is checked.
        ' Disabling leaves the values in place.
        If ZEN_KAJISSEKI.Checked Then
            Me.RDB_ZEN_MOU_SEIYU.Enabled = True
            Me.RDB_ZEN_MOU_SEIZOU.Enabled = True
            Me.RDB_ZEN_MOU_YUNYU.Enabled = True
            Me.ZEN_UKENO.Enabled = True
            Me.ZEN_KAKUNIN.Enabled = True
            Me.ZEN_JISSEKI.Enabled = True

            'ADD START 2019/10/30 印刷処理追加
            Me.ZEN_KANKYO_KAKUNIN.Enabled = True
            Me.ZEN_KANKYO_JISSEKI.Enabled = True
            'ADD END 2019/10/30

            Me.ZEN_YOTOCODE_1.Enabled = True
            Me.ZEN_YOTOCODE_2.Enabled = True
            Me.ZEN_YOTOCODE_3.Enabled = True
            Me.ZEN_YOTOCODE_4.Enabled = True
            Me.ZEN_YOTOCODE_5.Enabled = True
            Me.ZEN_YOTOCODE_6.Enabled = True
        Else
            Me.RDB_ZEN_MOU_SEIYU.Enabled = False
            Me.RDB_ZEN_MOU_SEIZOU.Enabled = False
            Me.RDB_ZEN_MOU_YUNYU.Enabled = False
            Me.ZEN_UKENO.Enabled = False
            Me.ZEN_KAKUNIN.Enabled = False
            Me.ZEN_JISSEKI.Enabled = False
            'ADD START 2019/10/30 印刷処理追加
            Me.ZEN_KANKYO_KAKUNIN.Enabled = False
            Me.ZEN_KANKYO_JISSEKI.Enabled = False
            'ADD END 2019/10/30
            Me.ZEN_YOTOCODE_1.Enabled = False
            Me.ZEN_YOTOCODE_2.Enabled = False
            Me.ZEN_YOTOCODE_3.Enabled = False
            Me.ZEN_YOTOCODE_4.Enabled = False
            Me.ZEN_YOTOCODE_5.Enabled = False
            Me.ZEN_YOTOCODE_6.Enabled = False
        End If
    End Sub
#End Region

#Region "画面表示制御"
    ''' <summary>
    ''' 画面表示制御
    ''' </summary>
    ''' <param name="model">申込書モデル</param>
    ''' <remarks></remarks>
    Private Sub SetDisplayControls(ByVal model As MoshidesyoModel)

        ' The person role hides the reception number fields and the register-and-number button,
        ' then moves SAVE_BTN left to fill the gap. For example, TOUROKU_BTN at X 800 with a
        ' button width of 120 puts SAVE_BTN at Left 675.
        If AppStorage.kengen = Constants.KBN_01_PERSON Then
            Me.UKENO.Visible = False
            Me.UPPER_UKENO.Visible = False
            Me.LOWER_UKENO.Visible = False
            Me.TOUROKU_AND_SAIBAN_BTN.Visible = False

            Me.SAVE_BTN.Left = Me.TOUROKU_BTN.Location.X - Me.TOUROKU_AND_SAIBAN_BTN.Width - 5
        End If

        ' The kind decides which panels show and the group box height (1805 or 1205). Any other
        ' kind keeps the designer layout.
        If Me._kind.Equals(Constants.KBN_11_SYORYO) Then

            Me.PNL_KOZOUSHIKI.Visible = True
            Me.PNL_SEIJYO.Visible = True
            Me.PNL_SOSEI.Visible = True
            Me.PNL_LOCNAME.Visible = True
            Me.PNL_ENROLLMENT.Visible = True
            Me.PNL_PROCESSNO.Visible = False
            GPB_MOU_DATE_MODIFY.Height = 1805

            Me.T_JIGYOBA_LBL.Visible = False
            Me.T_SYOZAICHI_LBL.Visible = False
        ElseIf Me._kind.Equals(Constants.KBN_11_TEISEISAN) Then

            Me.PNL_KOZOUSHIKI.Visible = False
            Me.PNL_SEIJYO.Visible = False
            Me.PNL_SOSEI.Visible = False
            Me.PNL_LOCNAME.Visible = False
            Me.PNL_ENROLLMENT.Visible = False
            Me.PNL_PROCESSNO.Visible = True

            GPB_MOU_DATE_MODIFY.Height = 1205

            Me.S_JIGYOBA_LBL.Visible = False
            Me.S_SYOZAICHI_LBL.Visible = False
            ' For KBN_11_TEISEISAN the business site name and address are shown but cannot be
            ' edited.
            Me.JIGNAME.Enabled = False
            Me.JIGADDRESS.Enabled = False

        End If

    End Sub
#End Region

#Region "ADD 2022/03/17 INVOICE対応"
    Private Sub Proc_YOTOADD_CHK_CheckedChanged(sender As Object, e As EventArgs)
        ' Unchecking clears the text, so an unchecked box never leaves a number behind.
        If Me.YOTOADD_CHK.Checked Then
            Me.YOTOADD_UKENO.Enabled = True
        Else
            Me.YOTOADD_UKENO.Text = String.Empty
            Me.YOTOADD_UKENO.Enabled = False
        End If

    End Sub
#End Region

#Region "ADD 2022/09/28 処理対応"

    Private Sub Proc_YOTOUNKNOWN_CHK_CheckedChanged(sender As Object, e As EventArgs)

        ' Confirmation is asked only outside initial loading and only when the box becomes
        ' checked. On No, setting Checked back to False raises CheckedChanged again when this
        ' handler is attached to it, and that run re-enables the controls.
        If Not Me._firstFlg AndAlso Me.YOTOUNKNOWN_CHK.Checked Then
            If util.ShowPopupInfoMessageYesNo("MGC012") = False Then
                ' いいえ 押下
                Me.YOTOUNKNOWN_CHK.Checked = False
                Return
            End If
        End If

        Dim yotoControls As New List(Of YotoCodeInputControl)
        yotoControls.Add(Me.YOTOCODE_1)
        yotoControls.Add(Me.YOTOCODE_2)
        yotoControls.Add(Me.YOTOCODE_3)
        yotoControls.Add(Me.YOTOCODE_4)
        yotoControls.Add(Me.YOTOCODE_5)
        yotoControls.Add(Me.YOTOCODE_6)

        ' Checking clears and disables all six use-code controls. Unchecking re-enables them but
        ' does not restore the codes.
        For i As Integer = 0 To 6 - 1
            If Me.YOTOUNKNOWN_CHK.Checked Then
                yotoControls(i).YotoCode1 = String.Empty
                yotoControls(i).YotoCode2 = String.Empty
                yotoControls(i).YotoCode3 = String.Empty
            End If
            yotoControls(i).Enabled = Not Me.YOTOUNKNOWN_CHK.Checked
        Next

        Me.YOTO_INPUT_BTN.Enabled = Not Me.YOTOUNKNOWN_CHK.Checked

        ' Checking also discards the attached use PDF from both the model and the label, and
        ' disables its delete button.
        If Me.YOTOUNKNOWN_CHK.Checked Then
            Me.modelMG013.YotoProofBynary = New Byte() {}
            Me.YOTO_FILE.Text = String.Empty
            Me.YOTO_DEL_BTN.Enabled = Not Me.YOTOUNKNOWN_CHK.Checked
        End If

    End Sub
#End Region

End Class
