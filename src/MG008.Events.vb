' Event layer of the MG008 form. Every control event is forwarded the same way: the handler wraps
' its Proc_ counterpart in a ProcDelegate and passes it, with its own method name from reflection,
' to the base form's DoProc. Load builds modelMG008 from values the caller must set through the
' write-only properties before the form is shown. It first uses the previous-period year, month
' and area code to fetch an existing record (skipped in "NEW" mode), then switches the model to
' the current period before fetching staff data and a serial number. The other handlers toggle
' which supplier fields are editable, wrap selected text in formatting markers, open a structure
' viewer, and attach or clear a file held in the model.
Option Strict On

Imports Common
Imports Common.Utils

Partial Public Class MG008
    Inherits Common.OfferBaseLargeForm

    '処理対象の見出番号、処理モードを保持する　
    Private Property _moshideNoParam As String
    ''' <summary>
    ''' Compared against "NEW" in Load: "NEW" skips the record fetch and adds a blank component row,
    ''' and any other value loads the existing record. It must be set before Load runs, because
    ''' calling Equals on Nothing throws.
    ''' </summary>
    Private Property _mode As String
    ''' <summary>
    ''' The previous-period year, month and area code below are copied into the model's SyoriYear,
    ''' SyoriMonth and KaiCode only for the record lookup in Load, then overwritten with the current
    ''' values.
    ''' </summary>
    Private Property _zenYear As String
    Private Property _zenMonth As String
    Private Property _zenKaiCode As String
    ''' <summary>
    ''' Drives both the window title (via TitleOfMoshideKind) and the model's MoshideKind.
    ''' </summary>
    Private Property _kind As String

    ''' <summary>
    ''' Set True once the model has been filled in Load and reset to False as Load's last step, so
    ''' it marks that initial setup is still running. The early Return after a failed fetch leaves
    ''' it True.
    ''' </summary>
    Private Property _firstFlg As Boolean

#Region "プロパティ"
    ''' <summary>
    ''' Setter-only inputs: nothing in this class reads them back through the property. The stored
    ''' fields are read by Proc_MG008_Load, so all of them must be assigned before the form loads.
    ''' </summary>
    Public WriteOnly Property KaiCode As String
        Set(ByVal value As String)
            Me._kaiCode = value
        End Set
    End Property

    Public WriteOnly Property Year As String
        Set(ByVal value As String)
            Me._year = value
        End Set
    End Property

    Public WriteOnly Property Month As String
        Set(ByVal value As String)
            Me._month = value
        End Set
    End Property

    ''' <summary>
    ''' Becomes modelMG008.MoshideNo, which identifies the record to fetch and also names the
    ''' attached back-page file.
    ''' </summary>
    Public WriteOnly Property MoshideNoParam As String
        Set(ByVal value As String)
            Me._moshideNoParam = value
        End Set
    End Property


    Public WriteOnly Property Mode As String
        Set(ByVal value As String)
            Me._mode = value
        End Set
    End Property

    Public WriteOnly Property ZenYear As String
        Set(ByVal value As String)
            Me._zenYear = value
        End Set
    End Property

    Public WriteOnly Property ZenMonth As String
        Set(ByVal value As String)
            Me._zenMonth = value
        End Set
    End Property

    Public WriteOnly Property ZenKaiCode As String
        Set(ByVal value As String)
            Me._zenKaiCode = value
        End Set
    End Property

    Public WriteOnly Property Kind As String
        Set(ByVal value As String)
            Me._kind = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Every handler below follows this pattern, so error handling and logging live in DoProc
    ''' rather than in each Proc_ method.
    ''' </summary>
    Private Sub MG008_Load(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs) Handles MyBase.Load

        Dim proc As ProcDelegate = AddressOf Proc_MG008_Load
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)

    End Sub

    ''' <summary>
    ''' One handler serves all three radio buttons. CheckedChanged fires for the button being
    ''' unchecked as well as the one being checked, so the Proc runs twice per switch, and the
    ''' second run, seeing the final state, decides the outcome.
    ''' </summary>
    Private Sub MOHOUHOU_RDB_Checked(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs
        ) Handles RDB_MOU_SEIYU.CheckedChanged, RDB_MOU_YUNYU.CheckedChanged, RDB_MOU_SEIZOU.CheckedChanged

        Dim proc As ProcDelegate = AddressOf Proc_MOHOUHOU_RDB_Checked
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)

    End Sub

    ''' <summary>
    ''' 上付きボタン押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UETSUKI_BTN_Click(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs
        ) Handles UETSUKI_BTN.Click

        ' The four formatting buttons all edit the current selection in BUTSUNAME and differ only
        ' in the SpecialStrging marker they pass.
        Dim proc As ProcDelegate = AddressOf Proc_UETSUKI_BTN_Click
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)

    End Sub

    ''' <summary>
    ''' 下付きボタン押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SHITATSHUKI_BTN_Click(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs
        ) Handles SHITATSHUKI_BTN.Click

        Dim proc As ProcDelegate = AddressOf Proc_SHITATSHUKI_BTN_Click
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)

    End Sub

    ''' <summary>
    ''' ローマンボタン押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ROMAN_BTN_Click(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs
        ) Handles ROMAN_BTN.Click

        Dim proc As ProcDelegate = AddressOf Proc_ROMAN_BTN_Click
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)

    End Sub

    ''' <summary>
    ''' イタリックボタン押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ITALIC_BTN_Click(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs
        ) Handles ITALIC_BTN.Click

        Dim proc As ProcDelegate = AddressOf Proc_ITALIC_BTN_Click
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)

    End Sub

    ''' <summary>
    ''' プレビューボタン押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PREVIEW_BTN_Click(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs
        ) Handles PREVIEW_BTN.Click

        Dim proc As ProcDelegate = AddressOf Proc_PREVIEW_BTN_Click
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)

    End Sub

    ''' <summary>
    ''' Shows the structure image at full size in a separate dialog.
    ''' </summary>
    Private Sub ALL_VIEW_BTN_Click(
       ByVal sender As System.Object,
       ByVal e As System.EventArgs
       ) Handles ALL_VIEW_BTN.Click

        Dim proc As ProcDelegate = AddressOf Proc_ALL_VIEW_BTN_Click
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)

    End Sub

    ''' <summary>
    ''' Attaching, deleting and opening the back-page file are three separate events that share
    ''' modelMG008.UragakiFile and the URAGAKI_FILE label.
    ''' </summary>
    Private Sub URAGAKI_INPUT_BTN_Click(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs
        ) Handles URAGAKI_INPUT_BTN.Click

        Dim proc As ProcDelegate = AddressOf Proc_URAGAKI_INPUT_BTN_Click
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)

    End Sub

    Private Sub URAGAKI_DEL_BTN_Click(
       ByVal sender As System.Object,
       ByVal e As System.EventArgs
       ) Handles URAGAKI_DEL_BTN.Click

        Dim proc As ProcDelegate = AddressOf Proc_URAGAKI_DEL_BTN_Click
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)

    End Sub

    Private Sub URAGAKI_FILE_LinkClicked(
       ByVal sender As System.Object,
       ByVal e As System.EventArgs
       ) Handles URAGAKI_FILE.LinkClicked

        Dim proc As ProcDelegate = AddressOf Proc_URAGAKI_FILE_LinkClicked
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)

    End Sub

    Private Sub SAVE_BTN_BTN_Click(
       ByVal sender As System.Object,
       ByVal e As System.EventArgs
       ) Handles SAVE_BTN.Click

        Dim proc As ProcDelegate = AddressOf Proc_SAVE_BTN_BTN_Click
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)

    End Sub


    Private Sub TOUROKU_BTN_Click(
       ByVal sender As System.Object,
       ByVal e As System.EventArgs
       ) Handles TOUROKU_BTN.Click

        Dim proc As ProcDelegate = AddressOf Proc_TOUROKU_BTN_Click
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)

    End Sub


    Private Sub RTN_BTN_Click(
      ByVal sender As System.Object,
      ByVal e As System.EventArgs
      ) Handles RTN_BTN.Click

        Dim proc As ProcDelegate = AddressOf Proc_RTN_BTN_Click
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)

    End Sub

    ''' <summary>
    ''' Like the other handlers, the previous-period check and the file, component and usage buttons
    ''' only forward to their Proc_ methods.
    ''' </summary>
    Private Sub ZEN_KAJISSEKI_CheckedChanged(
      ByVal sender As System.Object,
      ByVal e As System.EventArgs
      ) Handles ZEN_KAJISSEKI.CheckedChanged

        Dim proc As ProcDelegate = AddressOf Proc_ZEN_KAJISSEKI_CheckedChanged
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)

    End Sub

    Private Sub MOLFILE_IMPORT_BTN_Click(
       ByVal sender As System.Object,
       ByVal e As System.EventArgs
       ) Handles MOLFILE_IMPORT_BTN.Click

        Dim proc As ProcDelegate = AddressOf Proc_MOLFILE_IMPORT_BTN_Click
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)

    End Sub

    Private Sub MOLFILE_DELETE_BTN_Click(
    ByVal sender As System.Object,
    ByVal e As System.EventArgs
    ) Handles MOLFILE_DELETE_BTN.Click

        Dim proc As ProcDelegate = AddressOf Proc_MOLFILE_DELETE_BTN_Click
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)

    End Sub

    Private Sub FILE_IMPORT_BTN_Click(
    ByVal sender As System.Object,
    ByVal e As System.EventArgs
    ) Handles FILE_IMPORT_BTN.Click

        Dim proc As ProcDelegate = AddressOf Proc_FILE_IMPORT_BTN_Click
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)

    End Sub

    Private Sub KOZOFILE_DELETE_BTN_Click(
    ByVal sender As System.Object,
    ByVal e As System.EventArgs
    ) Handles FILE_DELETE_BTN.Click

        Dim proc As ProcDelegate = AddressOf Proc_FILE_DELETE_BTN_Click
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)

    End Sub
    Private Sub SUBFILE_FILE_LinkClicked(
   ByVal sender As System.Object,
   ByVal e As System.EventArgs
   ) Handles SUBFILE_FILE.LinkClicked

        Dim proc As ProcDelegate = AddressOf Proc_SUBFILE_FILE_LinkClicked
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)

    End Sub

    ''' <summary>
    ''' The component grid starts with one row in NEW mode, and Load's remaining-count label assumes
    ''' a limit of 10 rows.
    ''' </summary>
    Private Sub SEIBUN_ADD_BTN_Click(
    ByVal sender As System.Object,
    ByVal e As System.EventArgs
    ) Handles SEIBUN_ADD_BTN.Click

        Dim proc As ProcDelegate = AddressOf Proc_SEIBUN_ADD_BTN_Click
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)

    End Sub

    Private Sub SEIBUN_DEL_BTN_Click(
   ByVal sender As System.Object,
   ByVal e As System.EventArgs
   ) Handles SEIBUN_DEL_BTN.Click

        Dim proc As ProcDelegate = AddressOf Proc_SEIBUN_DEL_BTN_Click
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)

    End Sub

    Private Sub YOTO_INPUT_BTN_Click(
    ByVal sender As System.Object,
    ByVal e As System.EventArgs
    ) Handles YOTO_INPUT_BTN.Click

        Dim proc As ProcDelegate = AddressOf Proc_YOTO_INPUT_BTN_Click
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)

    End Sub

    Private Sub YOTO_DEL_BTN_Click(
    ByVal sender As System.Object,
    ByVal e As System.EventArgs
    ) Handles YOTO_DEL_BTN.Click

        Dim proc As ProcDelegate = AddressOf Proc_YOTO_DEL_BTN_Click
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)

    End Sub

    Private Sub YOTO_FILE_LinkClicked(
    ByVal sender As System.Object,
    ByVal e As System.EventArgs
    ) Handles YOTO_FILE.LinkClicked

        Dim proc As ProcDelegate = AddressOf Proc_YOTO_FILE_LinkClicked
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)

    End Sub

    Private Sub YOTOADD_CHK_CheckedChanged(
    ByVal sender As System.Object,
    ByVal e As System.EventArgs
    ) Handles YOTOADD_CHK.CheckedChanged

        Dim proc As ProcDelegate = AddressOf Proc_YOTOADD_CHK_CheckedChanged
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)

    End Sub

    ''' <summary>
    ''' The usage checkboxes are routed the same way, so any state change goes through DoProc.
    ''' </summary>
    Private Sub YOTOUNKNOWN_CHK_CheckedChanged(
    ByVal sender As System.Object,
    ByVal e As System.EventArgs
    ) Handles YOTOUNKNOWN_CHK.CheckedChanged

        Dim proc As ProcDelegate = AddressOf Proc_YOTOUNKNOWN_CHK_CheckedChanged
        DoProc(proc, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)

    End Sub


#Region "本体処理"

    Private Sub Proc_MG008_Load(
    ByVal sender As System.Object,
    ByVal e As System.EventArgs)

        ' Set first so that anything relying on the current program id during Load already sees
        ' this screen.
        AppStorage.pgid = "MG008"

        'タイトル
        Me.Text = util.TitleOfMoshideKind(Me.Text, _kind)

        ' ------- 表示中の情報を、モデルクラスに格納する -------
        modelMG008.MoshideNo = _moshideNoParam

        ''前段処理　選択の見出番号と同じ「年度、期別、海区別」を設定
        modelMG008.SyoriYear = _zenYear
        ' Temporarily the previous-period values, because GetMoshidesyo looks the record up by
        ' them. The swap to the current period happens only after the display is filled.
        modelMG008.SyoriMonth = _zenMonth
        modelMG008.KaiCode = _zenKaiCode

        ''見出種類を設定 
        modelMG008.ZenYear = _zenYear
        modelMG008.ZenMonth = _zenMonth
        ' Kind is stored before the fetch so that both NEW and existing records carry it.
        modelMG008.MoshideKind = Me._kind

        '最初の処理中であればTrue
        _firstFlg = True

        'DB設定
        If Not _mode.Equals("NEW") Then

            ' On failure the form warns with message MGE024 and closes itself. Return is required
            ' so that no further model or control work runs on a form that is closing.
            If Not businessMG008.GetMoshidesyo(modelMG008) Then
                util.ShowPopupWarnigMessage(util.GetMessage("MGE024"), System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.Close()
                Return
            End If

            ' After a successful fetch, ZenYear takes the fetched record's Nendo in place of the
            ' caller's value.
            modelMG008.ZenYear = modelMG008.Nendo

        End If

        ' Fills the controls while the model still holds the fetched, previous-period data. Moving
        ' this after the period swap would show the current period's values instead.
        Call SetDisplayControls(modelMG008)

        ' Switch to the caller's current period. GetTantoData and GetSerialMoshideNo below rely on
        ' this order, and their Boolean results are not checked.
        modelMG008.SyoriYear = _year
        modelMG008.SyoriMonth = _month
        modelMG008.KaiCode = _kaiCode

        businessMG008.GetTantoData(modelMG008)

        businessMG008.GetSerialMoshideNo(modelMG008)

        Call SetGamen()

        '新規モードのみSeibunAdd 
        If _mode.Equals("NEW") Then
            ' Gives a new record one blank component row to start with. Edit mode keeps whatever
            ' rows SetDisplayControls loaded.
            SEIBUN.Rows.Add()
        End If

        '残り成分数を計算し、表示
        Label18.Text = "残り" & CStr(10 - SEIBUN.RowCount) & "成分追加できます"


        'ボタンの状態設定 
        Call SetButtonControl()

        '初期フォーカスセット
        SHANAINO.Select()

        'フラグOFF
        _firstFlg = False

    End Sub

    ''' <summary>
    ''' Exactly one branch runs, depending on which radio button is checked. Any field made
    ''' read-only is also cleared, so switching methods discards text typed there. If none is
    ''' checked, the fields keep their current state.
    ''' </summary>
    Private Sub Proc_MOHOUHOU_RDB_Checked(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs
        )

        ' Manufacture: the site name and address are editable, while the location name is locked
        ' and blanked.
        If RDB_MOU_SEIZOU.Checked Then
            JIGNAME.ReadOnly = False
            JIGNAME.TabStop = True

            JIGADDRESS.ReadOnly = False
            JIGADDRESS.TabStop = True

            LOCNAME.ReadOnly = True
            LOCNAME.TabStop = False
            LOCNAME.Text = ""
        ElseIf RDB_MOU_YUNYU.Checked Then
            JIGNAME.ReadOnly = True
            JIGNAME.TabStop = False
            JIGNAME.Text = ""

            JIGADDRESS.ReadOnly = True
            JIGADDRESS.TabStop = False
            JIGADDRESS.Text = ""

            LOCNAME.ReadOnly = False
            LOCNAME.TabStop = True

        ElseIf RDB_MOU_SEIYU.Checked Then
            JIGNAME.ReadOnly = False
            JIGNAME.TabStop = True

            JIGADDRESS.ReadOnly = False
            JIGADDRESS.TabStop = True

            LOCNAME.ReadOnly = False
            LOCNAME.TabStop = True
        End If
    End Sub

    ''' <summary>
    ''' 上付きボタン押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Proc_UETSUKI_BTN_Click(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs
        )

        ' The selection is replaced by the marked-up version returned from AddSpecialString. With
        ' no selection, the assignment inserts at the caret.
        BUTSUNAME.SelectedText = AddSpecialString(BUTSUNAME.SelectedText, SpecialStrging.UETSUKI)

    End Sub

    ''' <summary>
    ''' 下付きボタン押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Proc_SHITATSHUKI_BTN_Click(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs
        )

        BUTSUNAME.SelectedText = AddSpecialString(BUTSUNAME.SelectedText, SpecialStrging.SHITATSUKI)

    End Sub

    ''' <summary>
    ''' ローマンボタン押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Proc_ROMAN_BTN_Click(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs
        )

        BUTSUNAME.SelectedText = AddSpecialString(BUTSUNAME.SelectedText, SpecialStrging.roman)

    End Sub

    ''' <summary>
    ''' 斜体ボタン押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Proc_ITALIC_BTN_Click(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs
        )

        BUTSUNAME.SelectedText = AddSpecialString(BUTSUNAME.SelectedText, SpecialStrging.italic)

    End Sub

    ''' <summary>
    ''' プレビューボタン押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Proc_PREVIEW_BTN_Click(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs
        )
        ' Renders BUTSUNAME's marked-up text into BUTSUNAME_P, so the user sees the formatting the
        ' markers produce.
        ConvertSpecialString(BUTSUNAME, BUTSUNAME_P)
    End Sub

    Private Sub Proc_ALL_VIEW_BTN_Click(
       ByVal sender As System.Object,
       ByVal e As System.EventArgs
       )

        ' ShowDialog is modal, so this method waits until the viewer closes, and Using then
        ' disposes the MG009 form. The image itself is not disposed here.
        Using screen = New MG009
            screen.Img = KOZOUSHIKI_PIC.Image
            screen.ShowDialog()
        End Using

    End Sub

    Private Sub Proc_URAGAKI_INPUT_BTN_Click(
            ByVal sender As System.Object,
            ByVal e As System.EventArgs
            )

        ' The label is updated only when InputFile reports success, so a cancelled or failed
        ' import leaves the previous file shown. The name is built from MoshideNo, e.g. "123"
        ' gives "u123.pdf".
        If businessMG008.InputFile(modelMG008, "2") Then
            URAGAKI_FILE.Text = "u" + modelMG008.MoshideNo + ".pdf"
            URAGAKI_DEL_BTN.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Clears the attachment in memory only, using an empty array rather than Nothing. The label
    ''' and delete button are reset so the screen matches the model.
    ''' </summary>
    Private Sub Proc_URAGAKI_DEL_BTN_Click(
            ByVal sender As System.Object,
            ByVal e As System.EventArgs
            )

        modelMG008.UragakiFile = New Byte() {}
        URAGAKI_FILE.Text = ""
        URAGAKI_DEL_BTN.Enabled = False

    End Sub

#End Region

End Class
