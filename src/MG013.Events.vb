' Event half of the MG013 form. Callers set the write-only properties before the form loads,
' because the load step copies those values into modelMG013 and then asks
' businessMG013.GetMoshidesyo to fill the model; if that fails the form warns and closes,
' otherwise it fills the controls from the model. Each control handler hands its Proc_ method,
' arguments and own name to DoProc, and the Proc_ method does the work. The radio buttons lock,
' unlock and clear the related text boxes, the four text buttons wrap the selected part of
' BUTSUNAME, and the structure picture is loaded from a file and can be viewed full size in MG009.
Partial Public Class MG013
    Inherits Common.OfferBaseLargeForm

    ''' <summary>
    ''' Each setter only stores the value in its field; in this file only Proc_MG013_Load reads
    ''' these fields, so a value set after the form has loaded does not reach modelMG013.
    ''' </summary>
    Public WriteOnly Property MoshideNoParam As String
        Set(ByVal value As String)
            _moshideNoParam = value
        End Set
    End Property

    Public WriteOnly Property Year As String
        Set(ByVal value As String)
            _year = value
        End Set
    End Property

    Public WriteOnly Property Month As String
        Set(ByVal value As String)
            _month = value
        End Set
    End Property

    Public WriteOnly Property KaiCode As String
        Set(ByVal value As String)
            _kaiCode = value
        End Set
    End Property

    ''' <summary>
    ''' Read twice during load: once to build the window title and once as the model's MoshideKind.
    ''' </summary>
    Private Property _kind As String
    Public WriteOnly Property Kind As String
        Set(ByVal value As String)
            _kind = value
        End Set
    End Property

    Private Property _molFile As String

    ''' <summary>
    ''' Set to True just before the data load and back to False after the first control gets focus.
    ''' If GetMoshidesyo fails, the form closes with the flag still True.
    ''' </summary>
    Private Property _firstFlg As Boolean

    ''' <summary>
    ''' Like every handler here, it goes through DoProc with its own name taken by reflection, so
    ''' renaming a handler changes the name DoProc receives.
    ''' </summary>
    Private Sub MG013_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DoProc(AddressOf Proc_MG013_Load, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    Private Sub PREVIEW_BTN_Click(sender As Object, e As EventArgs) Handles PREVIEW_BTN.Click
        DoProc(AddressOf Proc_PREVIEW_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    ''' <summary>
    ''' All three radio buttons share this handler. Switching from one button to another raises
    ''' CheckedChanged on both, so the Proc runs twice and the button that is checked at that moment
    ''' decides the result.
    ''' </summary>
    Private Sub MOHOUHOU_RDB_Checked(sender As Object, e As EventArgs) Handles RDB_MOU_SEIYU.CheckedChanged, RDB_MOU_YUNYU.CheckedChanged, RDB_MOU_SEIZOU.CheckedChanged
        DoProc(AddressOf Proc_MOHOUHOU_RDB_Checked, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    Private Sub UETSUKI_BTN_Click(sender As Object, e As EventArgs) Handles UETSUKI_BTN.Click
        DoProc(AddressOf Proc_UETSUKI_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    Private Sub SHITATSHUKI_BTN_Click(sender As Object, e As EventArgs) Handles SHITATSHUKI_BTN.Click
        DoProc(AddressOf Proc_SHITATSHUKI_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    Private Sub ROMAN_BTN_Click(sender As Object, e As EventArgs) Handles ROMAN_BTN.Click
        DoProc(AddressOf Proc_ROMAN_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    Private Sub ITALIC_BTN_Click(sender As Object, e As EventArgs) Handles ITALIC_BTN.Click
        DoProc(AddressOf Proc_ITALIC_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    Private Sub KOZOUSHKI_INPUT_BTN_Click(sender As Object, e As EventArgs)
        DoProc(AddressOf Proc_KOZOUSHKI_INPUT_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    Private Sub ALL_VIEW_BTN_Click(sender As Object, e As EventArgs) Handles ALL_VIEW_BTN.Click
        DoProc(AddressOf Proc_ALL_VIEW_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    Private Sub URAGAKI_INPUT_BTN_Click(sender As Object, e As EventArgs) Handles URAGAKI_INPUT_BTN.Click
        DoProc(AddressOf Proc_URAGAKI_INPUT_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    Private Sub URAGAKI_FILE_LinkClicked(sender As Object, e As EventArgs) Handles URAGAKI_FILE.LinkClicked
        DoProc(AddressOf Proc_URAGAKI_FILE_LinkClicked, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    Private Sub YOTO_INPUT_BTN_Click(sender As Object, e As EventArgs) Handles YOTO_INPUT_BTN.Click
        DoProc(AddressOf Proc_YOTO_INPUT_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    Private Sub YOTO_DEL_BTN_Click(sender As Object, e As EventArgs) Handles YOTO_DEL_BTN.Click
        DoProc(AddressOf Proc_YOTO_DEL_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    Private Sub YOTO_FILE_LinkClicked(sender As Object, e As EventArgs) Handles YOTO_FILE.LinkClicked
        DoProc(AddressOf Proc_YOTO_FILE_LinkClicked, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    Private Sub SAVE_BTN_BTN_Click(sender As Object, e As EventArgs) Handles SAVE_BTN.Click
        DoProc(AddressOf Proc_SAVE_BTN_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    Private Sub TOUROKU_AND_SAIBAN_BTN_Click(sender As Object, e As EventArgs) Handles TOUROKU_AND_SAIBAN_BTN.Click
        DoProc(AddressOf Proc_TOUROKU_AND_SAIBAN_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    Private Sub TOUROKU_BTN_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TOUROKU_BTN.Click
        DoProc(AddressOf Proc_TOUROKU_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    Private Sub RTN_BTN_Click(sender As Object, e As EventArgs) Handles RTN_BTN.Click
        DoProc(AddressOf Proc_RTN_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    Private Sub MOLFILE_IMPORT_BTN_Click(sender As Object, e As EventArgs) Handles MOLFILE_IMPORT_BTN.Click
        DoProc(AddressOf Proc_MOLFILE_IMPORT_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    Private Sub MOLFILE_DELETE_BTN_Click(sender As Object, e As EventArgs) Handles MOLFILE_DELETE_BTN.Click
        DoProc(AddressOf Proc_MOLFILE_DELETE_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    Private Sub FILE_IMPORT_BTN_Click(sender As Object, e As EventArgs) Handles FILE_IMPORT_BTN.Click
        DoProc(AddressOf Proc_FILE_IMPORT_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    Private Sub FILE_DELETE_BTN_Click(sender As Object, e As EventArgs) Handles FILE_DELETE_BTN.Click
        DoProc(AddressOf Proc_FILE_DELETE_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    Private Sub SUBFILE_FILE_LinkClicked(sender As Object, e As EventArgs) Handles SUBFILE_FILE.LinkClicked
        DoProc(AddressOf Proc_SUBFILE_FILE_LinkClicked, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    Private Sub SEIBUN_ADD_BTN_Click(sender As Object, e As EventArgs) Handles SEIBUN_ADD_BTN.Click
        DoProc(AddressOf Proc_SEIBUN_ADD_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    Private Sub SEIBUN_DEL_BTN_Click(sender As Object, e As EventArgs) Handles SEIBUN_DEL_BTN.Click
        DoProc(AddressOf Proc_SEIBUN_DEL_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    Private Sub ZEN_KAJISSEKI_CheckedChanged(sender As Object, e As EventArgs) Handles ZEN_KAJISSEKI.CheckedChanged
        DoProc(AddressOf Proc_ZEN_KAJISSEKI_CheckedChanged, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    Private Sub YOTOADD_CHK_CheckedChanged(sender As Object, e As EventArgs) Handles YOTOADD_CHK.CheckedChanged
        DoProc(AddressOf Proc_YOTOADD_CHK_CheckedChanged, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub
    Private Sub YOTOUNKNOWN_CHK_CheckedChanged(sender As Object, e As EventArgs) Handles YOTOUNKNOWN_CHK.CheckedChanged
        DoProc(AddressOf Proc_YOTOUNKNOWN_CHK_CheckedChanged, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    Private Sub Proc_MG013_Load(sender As Object, e As EventArgs)

        'pgid
        AppStorage.pgid = "MG013"

        ' Builds the title from the designer's current Text and _kind, so reloading would apply it
        ' to an already changed title.
        Me.Text = util.TitleOfMoshideKind(Me.Text, _kind)

        ' Copy all five parameters into the model before GetMoshidesyo, which receives that model
        ' and is the only place they are used to look up the record.
        modelMG013.MoshideNo = _moshideNoParam
        modelMG013.SyoriYear = _year
        modelMG013.SyoriMonth = _month
        modelMG013.KaiCode = _kaiCode
        modelMG013.MoshideKind = _kind

        _firstFlg = True

        ' On failure the MGE024 warning is shown and the form closes; Exit Sub stops the display
        ' setup from running on a model that was never loaded.
        If businessMG013.GetMoshidesyo(modelMG013) = False Then
            util.ShowPopupWarnigMessage(util.GetMessage("MGE024"), System.Reflection.MethodBase.GetCurrentMethod().Name)
            Me.Close()
            Exit Sub
        End If

        ' These three setup calls run in order only after the model has been loaded successfully;
        ' the first of them takes the model directly.
        SetDisplayControls(modelMG013)

        SetGamen()

        SetButtonControl()

        ' Puts the initial focus on SHANAINO once every control has been set up.
        SHANAINO.[Select]()

        _firstFlg = False

    End Sub

    Private Sub Proc_PREVIEW_BTN_Click(sender As Object, e As EventArgs)
        ' In this file the preview is refreshed only by this click, so editing BUTSUNAME later
        ' does not update BUTSUNAME_P until the button is pressed again.
        Common.Utils.ConvertSpecialString(BUTSUNAME, BUTSUNAME_P)
    End Sub

    ''' <summary>
    ''' SEIZOU unlocks the JIG fields and locks and clears LOCNAME; YUNYU does the reverse and
    ''' clears both JIG fields; SEIYU unlocks all three without clearing anything. Text cleared by a
    ''' switch is not restored when switching back, and if no button is checked nothing changes.
    ''' </summary>
    Private Sub Proc_MOHOUHOU_RDB_Checked(sender As Object, e As EventArgs)
        If RDB_MOU_SEIZOU.Checked Then
            JIGNAME.ReadOnly = False
            JIGNAME.TabStop() = True
            JIGADDRESS.ReadOnly = False
            JIGADDRESS.TabStop() = True
            LOCNAME.ReadOnly = True
            LOCNAME.TabStop() = False
            LOCNAME.Text = ""
        ElseIf RDB_MOU_YUNYU.Checked Then
            JIGNAME.ReadOnly = True
            JIGNAME.TabStop() = False
            JIGNAME.Text = ""
            JIGADDRESS.ReadOnly = True
            JIGADDRESS.TabStop() = False
            JIGADDRESS.Text = ""
            LOCNAME.ReadOnly = False
            LOCNAME.TabStop() = True
        ElseIf RDB_MOU_SEIYU.Checked Then
            JIGNAME.ReadOnly = False
            JIGNAME.TabStop() = True
            JIGADDRESS.ReadOnly = False
            JIGADDRESS.TabStop() = True
            LOCNAME.ReadOnly = False
            LOCNAME.TabStop() = True
        End If

    End Sub

    Private Sub Proc_UETSUKI_BTN_Click(sender As Object, e As EventArgs)

        ' Replaces only the current selection with its wrapped form. With nothing selected,
        ' whatever AddSpecialString returns for an empty string is inserted at the caret.
        BUTSUNAME.SelectedText = Common.Utils.AddSpecialString(BUTSUNAME.SelectedText, Common.Utils.SpecialStrging.UETSUKI)

    End Sub

    Private Sub Proc_SHITATSHUKI_BTN_Click(sender As Object, e As EventArgs)

        BUTSUNAME.SelectedText = Common.Utils.AddSpecialString(BUTSUNAME.SelectedText, Common.Utils.SpecialStrging.SHITATSUKI)

    End Sub

    Private Sub Proc_ROMAN_BTN_Click(sender As Object, e As EventArgs)

        BUTSUNAME.SelectedText = Common.Utils.AddSpecialString(BUTSUNAME.SelectedText, Common.Utils.SpecialStrging.ROMAN)

    End Sub

    Private Sub Proc_ITALIC_BTN_Click(sender As Object, e As EventArgs)

        BUTSUNAME.SelectedText = Common.Utils.AddSpecialString(BUTSUNAME.SelectedText, Common.Utils.SpecialStrging.ITALIC)

    End Sub

    Private Sub Proc_KOZOUSHKI_INPUT_BTN_Click(sender As Object, e As EventArgs)

        ' Using disposes the dialog once the file has been chosen and loaded, or once the dialog
        ' is cancelled.
        Using ofd As New OpenFileDialog()
            ofd.InitialDirectory = Constants.DIALOG_INITIAL_DIRECTORY_PATH

            ofd.Filter =
                "Picture|*.bmp;*.jpg;*.gif;*.png;*.exif;*.tiff"

            If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then

                Try
                    ' Image.FromFile keeps the chosen file open for as long as the image lives, so
                    ' the file stays locked while the picture box shows it.
                    Dim img = Image.FromFile(ofd.FileName)

                    ' The new image is assigned before the old one is disposed, so the picture box
                    ' never holds a disposed image while it repaints.
                    Dim oldImg = KOZOUSHIKI_PIC.Image
                    KOZOUSHIKI_PIC.Image = img
                    If oldImg IsNot Nothing Then oldImg.Dispose()
                    KOZOUSHIKI_PIC.Invalidate()

                    ' The full-view button is enabled only after an image has loaded successfully.
                    ALL_VIEW_BTN.Enabled = True
                Catch ex As Exception
                    ' Any failure in loading or swapping the image, such as an unreadable or
                    ' unsupported file, is raised again as a BusinessException carrying message
                    ' MGE007.
                    Throw New Common.BusinessException(util.GetMessage("MGE007"))
                End Try

            End If

        End Using

    End Sub

    Private Sub Proc_ALL_VIEW_BTN_Click(sender As Object, e As EventArgs)
        ' MG009 gets the same Image object the picture box holds and is shown modally; Using
        ' disposes the dialog when it closes.
        Using dialog = New MG009()
            dialog.Img = KOZOUSHIKI_PIC.Image
            dialog.ShowDialog()
        End Using
    End Sub

End Class
