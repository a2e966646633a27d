' Runs a search-and-print screen for the records of one company and period. The caller sets
' KaishaCode, Year, Month and Kind, and the Load event then resets the filter controls and runs a
' first search. Each event handler passes its Proc_ method to the inherited DoProc, so the real
' work lives in the Proc_ methods. A search validates the text filters, copies the screen into
' modelMG019, lets MG019Business fill that model, and binds the result to DGV_MOU_INFO. Selected
' rows go to MG020 for printing, and a row's reference button opens MG022 or MG011 as a modal
' child, after which AppStorage.pgid is restored and this form is shown again.
Imports Common
Imports Common.Component
Imports Common.Component.MOLFile

Public Class MG019
    Inherits Common.OfferBaseLargeForm

    Private util As New Utils

    ''' <summary>
    ''' Shared by every flow on this screen: SetModel writes the filters into it, GetSearchResult
    ''' fills SearchResult and SearchResultCount, the all-select button reads and updates
    ''' AllSelectBtnText, and the reference button reads SyoriYear and SyoriMonth from it, so those
    ''' values come from the last search.
    ''' </summary>
    Private modelMG019 As New MG019Model
    Private businessMG019 As New MG019Business

    ''' <summary>
    ''' These four values arrive only through the write-only properties below and are never changed
    ''' here; they must be set before the form is shown, because Load already uses them for the
    ''' title, the period label and the first search.
    ''' </summary>
    Private _kaishacode As String
    Private _year As String
    Private _month As String
    Private _kind As String

    Public WriteOnly Property KaishaCode() As String
        Set(ByVal value As String)
            _kaishacode = value
        End Set
    End Property

    Public WriteOnly Property Year() As String
        Set(ByVal value As String)
            _year = value
        End Set
    End Property

    Public WriteOnly Property Month() As String
        Set(ByVal value As String)
            _month = value
        End Set
    End Property

    Public WriteOnly Property Kind() As String
        Set(ByVal value As String)
            _kind = value
        End Set
    End Property


#Region "コンストラクタ"

#End Region

#Region "イベント"

    ''' <summary>
    ''' ロード
    ''' </summary>
    ''' <param name="sender">送信オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub MG019_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Each handler wraps its Proc_ counterpart in a delegate and passes it to DoProc from the
        ' base form, together with this handler's name obtained by reflection.
        Dim process As ProcDelegate = AddressOf Proc_MG019_Load
        DoProc(process, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' 検索ボタン押下
    ''' </summary>
    ''' <param name="sender">送信オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub SEARCH_BTN_Click(sender As System.Object, e As System.EventArgs) Handles SEARCH_BTN.Click
        Dim process As ProcDelegate = AddressOf Proc_SEARCH_BTN_Click
        DoProc(process, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' クリアボタン押下
    ''' </summary>
    ''' <param name="sender">送信オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub CLEAR_BTN_Click(sender As System.Object, e As System.EventArgs) Handles CLEAR_BTN.Click
        Dim process As ProcDelegate = AddressOf Proc_CLEAR_BTN_Click
        DoProc(process, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' 全選択ボタン押下処理
    ''' </summary>
    ''' <param name="sender">送信オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub ALL_SELECT_BTN_Click(sender As System.Object, e As System.EventArgs) Handles ALL_SELECT_BTN.Click
        Dim process As ProcDelegate = AddressOf Proc_ALL_SELECT_BTN_Click
        DoProc(process, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' 印刷ボタン押下処理
    ''' </summary>
    ''' <param name="sender">送信オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub PRINT_BTN_Click(sender As System.Object, e As System.EventArgs) Handles PRINT_BTN.Click
        Dim process As ProcDelegate = AddressOf Proc_PRINT_BTN_Click
        DoProc(process, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' 戻るボタン押下処理
    ''' </summary>
    ''' <param name="sender">送信オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub RTN_BTN_Click(sender As System.Object, e As System.EventArgs) Handles RTN_BTN.Click
        Dim process As ProcDelegate = AddressOf Proc_RTN_BTN_Click
        DoProc(process, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' データグリッドビューセル描写時イベント
    ''' </summary>
    ''' <param name="sender">送信オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub DGV_MOU_INFO_CellPainting(sender As Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DGV_MOU_INFO.CellPainting
        Dim process As ProcDataGridViewCellPaintingDelegate = AddressOf Proc_DGV_MOU_INFO_CellPainting
        DoProc(process, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' 参照ボタン押下
    ''' </summary>
    ''' <param name="sender">N/A</param>
    ''' <param name="e">N/A</param>
    ''' <remarks></remarks>
    Private Sub DGV_MOU_INFO_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_MOU_INFO.CellContentClick
        Dim process As ProcDataGridViewCellDelegate = AddressOf Proc_DGV_MOU_INFO_CellContentClick
        DoProc(process, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

#End Region

#Region "処理"

    ''' <summary>
    ''' 画面初期処理
    ''' </summary>
    ''' <param name="sender">N/A</param>
    ''' <param name="e">N/A</param>
    ''' <remarks></remarks>
    Private Sub Proc_MG019_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' AppStorage.pgid is shared application state; this form sets it here and sets it back to
        ' the same value after each child dialog returns.
        AppStorage.pgid = "MG019"

        Me.Text = Me.util.TitleOfMoshideKind(Me.Text, Me._kind)
        ' Only the designer-defined columns are shown, so the grid keeps exactly the columns whose
        ' indexes the business calls and the click handler rely on.
        Me.DGV_MOU_INFO.AutoGenerateColumns = False

        ' Filters are reset before searching, so the first search runs with the defaults:
        ' TOUROKU_TOUROKU checked, TOUROKU_SAVE and ONLY_MY_DATA unchecked, and the text boxes
        ' empty.
        Call InitControl()
        ' Unlike the search button, the load path raises no error for zero hits.
        Call SearchProcess()

    End Sub

    ''' <summary>
    ''' 検索ボタン押下処理
    ''' </summary>
    ''' <param name="sender">送信オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub Proc_SEARCH_BTN_Click(sender As System.Object, e As System.EventArgs)

        ' The zero-hit check below is reached only when the filters passed validation and the grid
        ' has been rebound.
        Call SearchProcess()

        If modelMG019.SearchResultCount = 0 Then
            ' When this is thrown, the grid and COUNT have already been updated from the new
            ' search.
            Throw New BusinessException(util.GetMessage("MGE016"))
        End If

    End Sub

    ''' <summary>
    ''' クリアボタン押下処理
    ''' </summary>
    ''' <param name="sender">送信オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub Proc_CLEAR_BTN_Click(sender As System.Object, e As System.EventArgs)

        ' Only the filter controls are reset; the grid, COUNT and modelMG019 keep the last search
        ' until the next one runs.
        Call InitControl()

    End Sub

    ''' <summary>
    ''' 全選択ボタン押下処理
    ''' </summary>
    ''' <param name="sender">送信オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub Proc_ALL_SELECT_BTN_Click(sender As System.Object, e As System.EventArgs)

        ' AllCheckOrAllCancel receives the grid, the selection column index and the model, and
        ' whatever label it leaves in AllSelectBtnText becomes the button text; SetModel copies
        ' the current label into the model on each search, so the two start in step.
        businessMG019.AllCheckOrAllCancel(Me.DGV_MOU_INFO, M_SELECT.Index, modelMG019)
        Me.ALL_SELECT_BTN.Text = modelMG019.AllSelectBtnText

    End Sub

    ''' <summary>
    ''' 印刷ボタン押下処理
    ''' </summary>
    ''' <param name="sender">送信オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub Proc_PRINT_BTN_Click(sender As System.Object, e As System.EventArgs)

        ' The list is built from the grid using the selection column and the number column.
        Dim MoshideNos As List(Of String) = businessMG019.MakeMoshideNosList(Me.DGV_MOU_INFO, _
                                                                             M_SELECT.Index, _
                                                                             M_MOSHIDENO.Index)
        ' Printing with nothing selected is rejected before MG020 is created.
        If MoshideNos.Count = 0 Then
            Throw New BusinessException(util.GetMessage("MGE013", "申出書"))
        End If

        ' Using disposes MG020 once its modal dialog returns.
        Using frmMg020 As New MG020
            With frmMg020
                .Moshidenos = MoshideNos
                .KaiCode = Me._kaishacode
                ' This is plain string concatenation with no separator, so the period is Year
                ' followed directly by Month, in whatever width the caller supplied them.
                .Nengetsu = Me._year + Me._month
                .moshideKind = Me._kind
            End With
            frmMg020.ShowDialog()

            ' 表示していた子画面（印刷）を閉じた場合、本画面は再表示
            AppStorage.pgid = "MG019"
            Visible = True

        End Using

    End Sub

    ''' <summary>
    ''' 戻るボタン押下処理
    ''' </summary>
    ''' <param name="sender">送信オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub Proc_RTN_BTN_Click(sender As System.Object, e As System.EventArgs)

        Me.Close()

    End Sub

    ''' <summary>
    ''' コントロールの初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitControl()
        ' The period label is the raw Year and Month values joined by fixed literal markers, with
        ' no padding or validation applied.
        NENGETSU.Text = Me._year + "年" + Me._month + "月度"
        TOUROKU_SAVE.Checked = False
        TOUROKU_TOUROKU.Checked = True
        SHANAINO.Text = String.Empty
        SHANAINAME.Text = String.Empty
        MOSHIDENO.Text = String.Empty
        UKENO.Text = String.Empty
        BUTSUNAME.Text = String.Empty
        ONLY_MY_DATA.Checked = False
    End Sub

    ''' <summary>
    ''' 検索処理
    ''' </summary>
    ''' <returns>常にTrueを返す</returns>
    ''' <remarks></remarks>
    Private Function SearchProcess() As Boolean
        ' Order matters: validation throws before SetModel, so a rejected search leaves
        ' modelMG019, the grid and COUNT as they were.
        Call ValidateCheck()
        Call SetModel()
        Me.businessMG019.GetSearchResult(modelMG019)
        Me.DGV_MOU_INFO.DataSource = modelMG019.SearchResult
        ' The "#,###" format groups thousands, so 1234 shows as 1,234, and a count of 0 formats as
        ' an empty string rather than 0.
        Me.COUNT.Text = modelMG019.SearchResultCount.ToString("#,###")

        ' This always returns True, and no caller here uses the value.
        Return True
    End Function

    ''' <summary>
    ''' 入力チェック処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ValidateCheck()

        ' All three checks append to one builder, so every bad field is reported together in a
        ' single exception.
        Dim errMessage = New System.Text.StringBuilder

        util.CheckEngString(SHANAINO.Text, "社内番号", errMessage)
        util.CheckEngString(MOSHIDENO.Text, "申出番号", errMessage)
        util.CheckEngString(UKENO.Text, "受付番号", errMessage)

        ' The trim applies only to the test; the exception carries the untrimmed text.
        If Not System.String.IsNullOrEmpty(errMessage.ToString.Trim) Then
            Throw New BusinessException(errMessage.ToString)
        End If

    End Sub

    ''' <summary>
    ''' 画面のデータをModelに設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetModel()

        With modelMG019
            .SyoriYear = Me._year
            .SyoriMonth = Me._month
            .KaiCode = Me._kaishacode
            .TourokuSave = TOUROKU_SAVE.Checked
            .TourokuTouroku = TOUROKU_TOUROKU.Checked
            .ShanaiNo = SHANAINO.Text
            .ShanaiName = SHANAINAME.Text
            .MoshideNo = MOSHIDENO.Text
            .UkeNo = UKENO.Text
            .ButsuName = BUTSUNAME.Text
            .OnlyMyData = ONLY_MY_DATA.Checked
            ' This copies the button's current label, so the model's AllSelectBtnText matches the
            ' screen before any all-select click that follows this search.
            .AllSelectBtnText = ALL_SELECT_BTN.Text
            .MoshideKind = Me._kind
        End With

    End Sub

    ''' <summary>
    ''' データグリッドビューセル描写時処理
    ''' </summary>
    ''' <param name="sender">送信オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub Proc_DGV_MOU_INFO_CellPainting(sender As Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
        ' Row-header numbering is delegated to util on every paint event of DGV_MOU_INFO.
        util.SetDataGridViewRowHeaderNo(e)
    End Sub

    ''' <summary>
    ''' 参照ボタン押下処理
    ''' </summary>
    ''' <param name="sender">N/A</param>
    ''' <param name="e">N/A</param>
    ''' <remarks></remarks>
    Private Sub Proc_DGV_MOU_INFO_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs)
        ' 参照ボタン押下時
        If M_SANSYO_BTN.Index = e.ColumnIndex AndAlso e.RowIndex >= 0 Then
            ' The check above ignores other columns and the header row (RowIndex -1); for a row
            ' click, the row's M_VERSION cell decides which detail screen opens.
            Dim version As Object = DGV_MOU_INFO.Rows(e.RowIndex).Cells(M_VERSION.Index).Value
            ' When IsOldVersion holds for this value against "7.02.00", MG022 opens; otherwise
            ' MG011 opens. MG022 takes the company code from the row's M_KAICODE cell, while MG011
            ' takes this form's _kaishacode and also receives Kind.
            If util.IsOldVersion(version, "7.02.00") Then
                Using FRM_MG022 As New MG022
                    ' This form is hidden before the modal child is shown and made visible again
                    ' after it closes; Year and Month are taken from modelMG019, that is, from the
                    ' last search.
                    Me.Hide()
                    ' 申出書NO
                    FRM_MG022.MoshideNoParam = DGV_MOU_INFO.Rows(e.RowIndex).Cells(M_MOSHIDENO.Index).Value.ToString()
                    ' 年
                    FRM_MG022.Year = Me.modelMG019.SyoriYear
                    ' 月
                    FRM_MG022.Month = Me.modelMG019.SyoriMonth
                    ' 会社コード
                    FRM_MG022.KaishaCode = DGV_MOU_INFO.Rows(e.RowIndex).Cells(M_KAICODE.Index).Value.ToString()

                    ' ヘッダ情報更新
                    Common.OfferHeaderModule.setGamen(AppStorage.pgid)

                    FRM_MG022.ShowDialog()

                    ' 表示していた子画面を閉じた場合、本画面は再表示
                    AppStorage.pgid = "MG019"
                    Me.Visible = True
                End Using
            Else
                Using FRM_MG011 As New MG011
                    Me.Hide()
                    ' 申出書NO
                    FRM_MG011.MoshideNoParam = DGV_MOU_INFO.Rows(e.RowIndex).Cells(M_MOSHIDENO.Index).Value.ToString()
                    ' 年
                    FRM_MG011.Year = Me.modelMG019.SyoriYear
                    ' 月
                    FRM_MG011.Month = Me.modelMG019.SyoriMonth
                    ' 会社コード
                    FRM_MG011.KaishaCode = Me._kaishacode
                    ' 申出種類
                    FRM_MG011.Kind = Me._kind

                    ' As in the MG022 branch, setGamen is called with the current pgid before the
                    ' child opens.
                    Common.OfferHeaderModule.setGamen(AppStorage.pgid)

                    ' ShowDialog blocks until MG011 closes; the Using block then disposes it after
                    ' pgid and visibility are restored.
                    FRM_MG011.ShowDialog()

                    ' 表示していた子画面を閉じた場合、本画面は再表示
                    AppStorage.pgid = "MG019"
                    Me.Visible = True
                End Using
            End If
        End If
    End Sub

#End Region

End Class
