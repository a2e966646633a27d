' Search form for 申出 records. The caller fills the write-only properties before the form is shown.
' Load fills the combo boxes and runs a first search. Each search copies the controls into the
' shared modelMG014, and MG014Business fills that model's results, which are bound to
' DGV_MOU_INFO. Delete and select-all act on the grid's M_SELECT checkboxes through the same
' model. The reference button hides this form and opens MG022 or MG011 modally, depending on the
' row's version. Every event handler reaches its logic only through DoProc.
Imports Common

Public Class MG014

    ''' <summary>
    ''' The business object and the model live as long as the form. The model carries the last
    ''' search criteria, the results and the select-all button text between handlers.
    ''' </summary>
    Private businessMG014 As MG014Business = New MG014Business
    Private modelMG014 As MG014Model = New MG014Model
    Private util As Utils = New Utils()


#Region "インプロパティ"

    ''' <summary>
    ''' These values are only stored here. They are read later by InitControl, SetModel and the grid
    ''' click handler, so they must be set before the form loads.
    ''' </summary>
    Private _kaishacode As String
    Public WriteOnly Property KaishaCode() As String
        Set(value As String)
            _kaishacode = value
        End Set
    End Property
    Private _year As String
    Public WriteOnly Property Year() As String
        Set(value As String)
            _year = value
        End Set
    End Property
    Private _month As String
    Public WriteOnly Property Month() As String
        Set(value As String)
            _month = value
        End Set
    End Property

    Private _kind As String
    Public WriteOnly Property Kind() As String
        Set(value As String)
            _kind = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' True only while Proc_MG014_Load runs. SearchProcess checks it so the initial search leaves
    ''' every row unchecked.
    ''' </summary>
    Private loadFlg As Boolean
#Region "イベント処理"

    Private Sub MG014_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each handler hands its Proc_ counterpart, the event arguments and its own method name to
        ' DoProc instead of running the logic inline.
        DoProc(AddressOf Proc_MG014_Load, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    Private Sub CLEAR_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CLEAR_BTN.Click
        DoProc(AddressOf Proc_CLEAR_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    Private Sub SEARCH_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SEARCH_BTN.Click
        DoProc(AddressOf Proc_SEARCH_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    Private Sub DEL_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DEL_BTN.Click
        DoProc(AddressOf Proc_DEL_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    Private Sub RTN_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RTN_BTN.Click
        DoProc(AddressOf Proc_RTN_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    Private Sub ALL_SELECT_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ALL_SELECT_BTN.Click
        DoProc(AddressOf Proc_ALL_SELECT_BTN_Click, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    Private Sub DGV_MOU_INFO_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_MOU_INFO.CellContentClick
        DoProc(AddressOf Proc_DGV_MOU_INFO_CellContentClick, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    Private Sub DGV_MOU_INFO_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles DGV_MOU_INFO.CellPainting
        DoProc(AddressOf Proc_DGV_MOU_INFO_CellPainting, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub


#End Region

#Region "ファンクション"

    Private Sub Proc_MG014_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

        loadFlg = True
        ' Child screens opened from the grid may change this value, so the grid handler sets it
        ' back to "MG014" after each dialog closes.
        AppStorage.pgid = "MG014"

        Me.Text = util.TitleOfMoshideKind(Me.Text, _kind)

        ' Only the designer-defined columns appear. The handlers locate cells through their
        ' indexes (M_SELECT, M_MOSHIDENO, M_NENGETSU and others).
        DGV_MOU_INFO.AutoGenerateColumns = False

        'コントロール初期化
        InitControl()

        '検索処理開始
        SearchProcess()

        ' Cleared after the first search, so later searches auto-check the first row.
        loadFlg = False
    End Sub

    Private Sub InitControl()
        util.SetSyoriYearComboBox(SYORI_YEAR)
        ' The combo box is filled first, so the incoming year can match an item in its list.
        SYORI_YEAR.SelectedValue = _year
        util.SetSyoriMonthComboBox(SYORI_MONTH)
        SYORI_MONTH.SelectedValue = _month
        TOUROKU_SAVE.Checked = True
        TOUROKU_TOUROKU.Checked = True
        SHANAINO.Text = String.Empty
        SHANAINAME.Text = String.Empty
        MOSHIDENO.Text = String.Empty
        UKENO.Text = String.Empty
        BUTSUNAME.Text = String.Empty
        ONLY_MY_DATA.Checked = False
    End Sub

    Private Sub SetModel()
        With modelMG014
            ' SelectedValue must not be Nothing here; ValidateCheck runs the same ToString first.
            .SyoriYear = SYORI_YEAR.SelectedValue.ToString
            .SyoriMonth = SYORI_MONTH.SelectedValue.ToString
            .TourokuSave = TOUROKU_SAVE.Checked
            .TourokuTouroku = TOUROKU_TOUROKU.Checked
            .ShanaiNo = SHANAINO.Text
            .ShanaiName = SHANAINAME.Text
            .MoshideNo = MOSHIDENO.Text
            .UkeNo = UKENO.Text
            .ButsuName = BUTSUNAME.Text
            .OnlyMyData = ONLY_MY_DATA.Checked
            ' The button text is stored so AllCheckOrAllCancel can tell whether to check or clear
            ' all rows.
            .AllSelectBtnText = ALL_SELECT_BTN.Text
            .KaiCode = _kaishacode
            .MoshideKind = _kind
        End With
    End Sub

    ''' <summary>
    ''' With isSet False, the criteria already in the model are reused. After a delete, the grid
    ''' therefore refreshes with the last search's criteria, even if the controls were edited since.
    ''' The method always returns True.
    ''' </summary>
    Private Function SearchProcess(Optional ByVal isSet As Boolean = True) As Boolean

        If isSet Then
            ValidateCheck()
            SetModel()
        End If

        businessMG014.GetSearchResult(modelMG014)
        DGV_MOU_INFO.DataSource = modelMG014.SearchResult
        ' The "#,###" format shows 1234 as "1,234" and shows 0 as an empty string.
        COUNT.Text = modelMG014.SearchResultCount.ToString("#,###")
        ' The first row is checked only outside Load and only when there is at least one row, so
        ' Rows(0) exists.
        If Not loadFlg AndAlso modelMG014.SearchResultCount <> 0 Then
            DGV_MOU_INFO.Rows(0).Cells(M_SELECT.Index).Value = True
        End If

        Return True
    End Function

    Private Sub Proc_CLEAR_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        InitControl()
    End Sub

    Private Sub Proc_SEARCH_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not SearchProcess(True) Then Return
        ' The grid and count are already updated to the empty result before the message is raised.
        If modelMG014.SearchResultCount = 0 Then
            Throw New BusinessException(util.GetMessage("MGE016"))
        End If
    End Sub

    Private Sub Proc_DEL_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Nothing happens unless at least one M_SELECT cell is checked.
        If businessMG014.SelectedCheck(DGV_MOU_INFO, M_SELECT.Index) = False Then
            Throw New BusinessException(util.GetMessage("MGE013", "申出書"))
        End If

        ''確認メっセージを出し「はい」を押した場合
        If util.ShowPopupInfoMessageYesNo("MGC004") = True Then
            ' Rows are deleted only after a Yes answer. The refresh then uses the stored criteria
            ' rather than re-reading the controls.
            businessMG014.DeleteMoshide(DGV_MOU_INFO, modelMG014, M_SELECT.Index, M_MOSHIDENO.Index)
            util.ShowPopupInfoMessage(util.GetMessage("MGI006"))
            SearchProcess(False)
        End If
    End Sub

    Private Sub Proc_RTN_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub Proc_ALL_SELECT_BTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The business call updates both the checkboxes and the model's button text, which is then
        ' copied back to the button.
        businessMG014.AllCheckOrAllCancel(DGV_MOU_INFO, M_SELECT.Index, modelMG014)
        ALL_SELECT_BTN.Text = modelMG014.AllSelectBtnText

    End Sub

    Private Sub Proc_DGV_MOU_INFO_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        ' A RowIndex of -1 is the header row, so header clicks are ignored.
        If Me.M_SANSYO_BTN.Index = e.ColumnIndex AndAlso e.RowIndex >= 0 Then
            ' Rows whose M_VERSION is older than "7.02.00" open MG022 with the row's own company
            ' code. Other rows open MG011 with this form's company code and kind.
            If util.IsOldVersion(DGV_MOU_INFO.Rows(e.RowIndex).Cells(M_VERSION.Index).Value, "7.02.00") Then
                Using MG022 As New MG022
                    Me.Hide()
                    ' The same M_NENGETSU value is split twice: True gives the year part and False
                    ' gives the month part.
                    MG022.Year = util.GetSyoriNengetsuSubstring(DGV_MOU_INFO.Rows(e.RowIndex).Cells(M_NENGETSU.Index).Value.ToString, True)
                    MG022.Month = util.GetSyoriNengetsuSubstring(DGV_MOU_INFO.Rows(e.RowIndex).Cells(M_NENGETSU.Index).Value.ToString, False)
                    MG022.KaishaCode = DGV_MOU_INFO.Rows(e.RowIndex).Cells(M_KAICODE.Index).Value.ToString
                    MG022.MoshideNoParam = DGV_MOU_INFO.Rows(e.RowIndex).Cells(M_MOSHIDENO.Index).Value.ToString
                    ' setGamen is called with the current pgid before the dialog opens. The Using
                    ' block disposes the child form after this form is shown again.
                    setGamen(AppStorage.pgid)
                    MG022.ShowDialog()
                    AppStorage.pgid = "MG014"
                    Me.Visible = True
                End Using
            Else
                Using MG011 As New MG011
                    Me.Hide()
                    MG011.Year = util.GetSyoriNengetsuSubstring(DGV_MOU_INFO.Rows(e.RowIndex).Cells(M_NENGETSU.Index).Value.ToString, True)
                    MG011.Month = util.GetSyoriNengetsuSubstring(DGV_MOU_INFO.Rows(e.RowIndex).Cells(M_NENGETSU.Index).Value.ToString, False)
                    MG011.Kind = _kind
                    MG011.KaishaCode = _kaishacode
                    MG011.MoshideNoParam = DGV_MOU_INFO.Rows(e.RowIndex).Cells(M_MOSHIDENO.Index).Value.ToString
                    setGamen(AppStorage.pgid)
                    MG011.ShowDialog()
                    AppStorage.pgid = "MG014"
                    Me.Visible = True
                End Using
            End If
        End If
    End Sub

    Private Sub Proc_DGV_MOU_INFO_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs)
        ' Every painted cell is passed on, so the row header numbering is done in util.
        util.SetDataGridViewRowHeaderNo(e)
    End Sub
    
    ''' <summary>
    ''' Every check adds to one builder, so all errors are reported together in a single exception.
    ''' </summary>
    Public Sub ValidateCheck()

        Dim sbMessage As New Text.StringBuilder
        ' 必須チェック
        util.CheckRequired(SYORI_YEAR.SelectedValue.ToString, "申出年月（年）", sbMessage)

        ' 英数チェック
        util.CheckEngString(SHANAINO.Text, "社内番号", sbMessage)
        util.CheckEngString(MOSHIDENO.Text, "申出番号", sbMessage)
        util.CheckEngString(UKENO.Text, "受付番号", sbMessage)

        ' エラーの設定
        If Not String.IsNullOrEmpty(sbMessage.ToString().Trim) Then
            Throw New Common.BusinessException(sbMessage.ToString)
        End If
    End Sub

#End Region

End Class
