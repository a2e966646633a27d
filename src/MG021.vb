' Shows a PDF file one page at a time as a scaled picture inside a scrollable panel. The path is
' set through the shared PdfPath setter before the form loads. Loading opens the document, works
' out a fit-to-panel percentage and draws the first page. Each button, load and closed event
' passes a Proc_ worker to the base DoProc, and every page or zoom change ends in ShowPdfImage,
' which renders pageIndex at 96 DPI, scales it by mag and swaps the shown bitmap.
Imports Common
Imports PdfiumViewer

Public Class MG021
    Inherits OfferBaseForm

    '表示するページ番号
    Dim pageIndex As Integer
    '表示する画像
    Dim img As Image
    '表示する画像
    Dim dispImg As Bitmap
    'ユーティリティー クラスのインスタンス
    Dim util As New Utils
    '四角形オブジェクト
    Dim drawRectangle As Rectangle
    '倍率
    Dim mag As Double
    'PDFオブジェクト
    Dim pdfDoc As PdfDocument
    'PDFのパス
    Private Shared _pdfPath As String

    ''' <summary>
    ''' The path is kept in a Shared field, so every instance of this form reads the value set last,
    ''' and it must be set before load opens the document.
    ''' </summary>
    Public WriteOnly Property PdfPath As String
        Set(value As String)
            _pdfPath = value
        End Set
    End Property

    '---------------------------------------------------------------------------------------
    ' * 機能：ロードイベントです。
    ' * 戻値：
    ' * 機能説明
    ' --------------------------------------------------------------------------------------
    Private Sub MG021_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Each handler wraps its Proc_ worker in a ProcDelegate and hands it to the base DoProc,
        ' together with the event arguments and the handler's own name taken by reflection.
        Dim procDele As New ProcDelegate(AddressOf Proc_MG021_Load)
        DoProc(procDele, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    '---------------------------------------------------------------------------------------
    ' * 機能：変更ボタンクリックイベントです。
    ' * 戻値：
    ' * 機能説明　：
    ' --------------------------------------------------------------------------------------
    Private Sub CHANGE_BTN_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CHANGE_BTN.Click
        Dim procDele As New ProcDelegate(AddressOf Proc_CHANGE_BTN_Click)
        DoProc(procDele, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    '---------------------------------------------------------------------------------------
    ' * 機能：前頁ボタンクリックイベントです。
    ' * 戻値：
    ' * 機能説明　：
    ' --------------------------------------------------------------------------------------
    Private Sub PRE_PAGE_BTN_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PRE_PAGE_BTN.Click
        Dim procDele As New ProcDelegate(AddressOf Proc_PRE_PAGE_BTN_Click)
        DoProc(procDele, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    '---------------------------------------------------------------------------------------
    ' * 機能：次頁ボタンクリックイベントです。
    ' * 戻値：
    ' * 機能説明　：
    ' --------------------------------------------------------------------------------------
    Private Sub NEXT_PAGE_BTN_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NEXT_PAGE_BTN.Click
        Dim procDele As New ProcDelegate(AddressOf Proc_NEXT_PAGE_BTN_Click)
        DoProc(procDele, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    '---------------------------------------------------------------------------------------
    ' * 機能：閉じるボタンクリックイベントです。
    ' * 戻値：
    ' * 機能説明　：
    ' --------------------------------------------------------------------------------------
    Private Sub CLOSE_BTN_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CLOSE_BTN.Click
        Dim procDele As New ProcDelegate(AddressOf Proc_CLOSE_BTN_Click)
        DoProc(procDele, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    '---------------------------------------------------------------------------------------
    ' * 機能：画面を閉じたイベントです。
    ' * 戻値：
    ' * 機能説明　：
    ' --------------------------------------------------------------------------------------
    Private Sub MG021_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Closed
        Dim procDele As New ProcDelegate(AddressOf Proc_MG021_Closed)
        DoProc(procDele, sender, e, System.Reflection.MethodBase.GetCurrentMethod().Name)
    End Sub

    '---------------------------------------------------------------------------------------
    ' * 機能：ロードイベントです。
    ' * 戻値：
    ' * 機能説明　：
    ' --------------------------------------------------------------------------------------
    Private Sub Proc_MG021_Load(ByVal sender As Object, ByVal e As EventArgs)
        'コントロールボックスを入る。
        Me.ControlBox = Not Me.ControlBox

        ' The opened document stays in pdfDoc for every later render until the Closed worker
        ' disposes it.
        pdfDoc = PdfDocument.Load(_pdfPath)
        'pdfページ読み込み
        img = pdfDoc.Render(pageIndex, 96, 96, False)
        ' InitRatio reads the size of the page rendered just above, so that render must come
        ' first; ShowPdfImage then renders the page again and disposes this first image.
        InitRatio()
        '画像を表示する。
        ShowPdfImage()

    End Sub

    '---------------------------------------------------------------------------------------
    ' * 機能：変更ボタンクリックイベントです。
    ' * 戻値：
    ' * 機能説明　：
    ' --------------------------------------------------------------------------------------
    Private Sub Proc_CHANGE_BTN_Click(ByVal sender As Object, ByVal e As EventArgs)
        '入力値チェック 
        ValidateCheck()
        ' ValidateCheck throws when any check left a message, so bad text never reaches this parse
        ' and mag keeps its old value.
        mag = Double.Parse(BAIRITSU.Text)
        '画像を表示する。
        ShowPdfImage()
    End Sub

    '---------------------------------------------------------------------------------------
    ' * 機能：前頁ボタンクリックイベントです。
    ' * 戻値：
    ' * 機能説明　：
    ' --------------------------------------------------------------------------------------
    Private Sub Proc_PRE_PAGE_BTN_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' pageIndex is not bounds-checked here; SetMoveBtn disables this button on the first page.
        pageIndex -= 1
        '画像を表示する。
        ShowPdfImage()
    End Sub

    '---------------------------------------------------------------------------------------
    ' * 機能：次頁ボタンクリックイベントです。
    ' * 戻値：
    ' * 機能説明　：
    ' --------------------------------------------------------------------------------------
    Private Sub Proc_NEXT_PAGE_BTN_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' SetMoveBtn disables this button on the last page, which keeps pageIndex below PageCount.
        pageIndex += 1
        '画像を表示する。
        ShowPdfImage()
    End Sub

    '---------------------------------------------------------------------------------------
    ' * 機能：閉じるボタンクリックイベントです。
    ' * 戻値：
    ' * 機能説明　：
    ' --------------------------------------------------------------------------------------
    Private Sub Proc_CLOSE_BTN_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Closing raises the Closed event, whose worker disposes pdfDoc.
        Close()
    End Sub

    '---------------------------------------------------------------------------------------
    ' * 機能：画面を閉じたイベントです。
    ' * 戻値：
    ' * 機能説明　：
    ' --------------------------------------------------------------------------------------
    Private Sub Proc_MG021_Closed(ByVal sender As Object, ByVal e As EventArgs)
        'PDFオブジェクトの破棄
        pdfDoc.Dispose()
    End Sub

    '---------------------------------------------------------------------------------------
    ' * 機能：PDFの画像を表示する処理です
    ' * 戻値：
    ' * 機能説明　：PDFの画像を表示する
    ' --------------------------------------------------------------------------------------
    Private Sub ShowPdfImage()
        ' The current images are held so they are disposed only after their replacements exist.
        Dim oldImg As Image = img
        Dim oldDispImg As Bitmap = dispImg
        'pdfページ読み込み
        img = pdfDoc.Render(pageIndex, 96, 96, False)
        If oldImg IsNot Nothing Then oldImg.Dispose()
        '前頁ボタン・可能ボタンの設定を行う
        SetMoveBtn()
        'Image,Bitmap,Rectangle初期化
        SetRetangle()
        ' The new bitmap goes into the picture box before the old one is disposed, so the control
        ' never holds a disposed image.
        MOUSHIDE_PIC.Image = dispImg
        ' When mag is 0, dispImg is Nothing, so the old bitmap is still disposed and the picture
        ' box stays empty.
        If oldDispImg IsNot Nothing AndAlso oldDispImg IsNot dispImg Then oldDispImg.Dispose()
        MOUSHIDE_PIC.Invalidate()
    End Sub

    '---------------------------------------------------------------------------------------
    ' * 機能：前頁ボタン・可能ボタンの設定を行う
    ' * 戻値：
    ' * 機能説明　：
    ' --------------------------------------------------------------------------------------
    Private Sub SetMoveBtn()
        ' The label shows a 1-based number, so pageIndex 0 shows as 1.
        PAGE.Text = (pageIndex + 1).ToString

        ' A single page is both first and last, so it is tested first. With 5 pages, index 0
        ' enables only Next, index 4 only Previous, and 1 to 3 both.
        If pdfDoc.PageCount = 1 Then
            PRE_PAGE_BTN.Enabled = False
            NEXT_PAGE_BTN.Enabled = False
        ElseIf pageIndex = 0 Then
            PRE_PAGE_BTN.Enabled = False
            NEXT_PAGE_BTN.Enabled = True
        ElseIf pageIndex = pdfDoc.PageCount - 1 Then
            PRE_PAGE_BTN.Enabled = True
            NEXT_PAGE_BTN.Enabled = False
        Else
            PRE_PAGE_BTN.Enabled = True
            NEXT_PAGE_BTN.Enabled = True
        End If
    End Sub

    '---------------------------------------------------------------------------------------
    ' * 機能：最初表示された時、倍率を取得する
    ' * 戻値：
    ' * 機能説明　：
    ' --------------------------------------------------------------------------------------
    Private Sub InitRatio()
        ' The fit percentage is the smaller of the width and height ratios, each floored. For an
        ' 800 by 600 panel and an 816 by 1056 page, width gives floor(98.03)=98 and height
        ' floor(56.81)=56, so mag is 56 and the whole page fits.
        Dim ratio1 As Double = Math.Floor(Panel1.Width / img.Width * 100)
        Dim ratio2 As Double = Math.Floor(Panel1.Height / img.Height * 100)
        If ratio1 < ratio2 Then
            mag = ratio1
        Else
            mag = ratio2
        End If

        ' The textbox is seeded with the starting zoom, so the change button starts from it.
        BAIRITSU.Text = mag.ToString
    End Sub

    '---------------------------------------------------------------------------------------
    ' * 機能：四角形オブジェクトを設定する
    ' * 戻値：
    ' * 機能説明　：
    ' --------------------------------------------------------------------------------------
    Private Sub SetRetangle()
        ' A zoom of 0, from a typed 0 or a panel narrower than 1 percent of the page, builds no
        ' image. Otherwise both sides are scaled by mag percent and rounded up: 816 by 1056 at 56
        ' gives ceiling(456.96)=457 by ceiling(591.36)=592.
        If mag = 0 Then
            dispImg = Nothing
        Else
            '四角形オブジェクト
            drawRectangle = New Rectangle(0, 0, img.Width, img.Height)
            '四角形オブジェクトの幅には、画像の幅×倍率を設定する
            drawRectangle.Width = CInt(Math.Ceiling(img.Width * mag / 100))
            '四角形オブジェクトの高さには、画像の高さ×倍率を設定する
            drawRectangle.Height = CInt(Math.Ceiling(img.Height * mag / 100))

            'オリジナル画像のリサイズ
            dispImg = New Bitmap(img, drawRectangle.Width, drawRectangle.Height)
        End If
    End Sub

    '---------------------------------------------------------------------------------------
    ' * 機能：入力値チェック 
    ' * 戻値：
    ' * 機能説明　： 
    ' --------------------------------------------------------------------------------------
    Private Sub ValidateCheck()
        ' Messages from all checks are gathered here and raised together in one BusinessException.
        Dim strAlertMessage As New System.Text.StringBuilder

        '桁数
        Dim maxLen As Integer = 3
        '小数点下桁数
        Dim xFixed As Integer = 0

        '表示倍率 
        util.CheckRequired(BAIRITSU.Text, "表示倍率", strAlertMessage)
        ' The digit check runs only when the number check passes, with the limits of 3 digits and
        ' 0 decimal places set above.
        If util.CheckNumber(BAIRITSU.Text, "表示倍率", strAlertMessage) Then
            util.CheckDigitDec(BAIRITSU.Text, maxLen, xFixed, "表示倍率", strAlertMessage)
        End If

        ' Because of the trim, a builder that holds only whitespace counts as no error.
        If Not String.IsNullOrEmpty(strAlertMessage.ToString().Trim()) Then
            Throw New BusinessException(strAlertMessage.ToString())
        End If
    End Sub

    '---------------------------------------------------------------------------------------
    ' * 機能：マウスホイールイベントです。
    ' * 戻値：
    ' * 機能説明　：
    ' --------------------------------------------------------------------------------------
    Private Sub MG009_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseWheel
        '通常のマウスは1回のスクロールで、デルタは120（または、-120）。1区切りあたり60※
        If Math.Abs(e.Delta) < 60 Then
            ' Wheel deltas smaller than 60 are ignored; a standard notch of 120 counts as two
            ' units of 60.
            Return
        End If

        ' The new position is clamped between Minimum and Maximum - LargeChange + 1, the highest
        ' value the scrollbar reaches. For a delta of 120 and a SmallChange of 10, increment is
        ' -(120/60)*10 = -20, so the view moves up 20 pixels but never past the top.
        With Panel1
            '最大値は「Maximum - LargeChange + 1」が取れる？ので、それを補正して下駄を履かせる
            Dim max As Integer = .VerticalScroll.Maximum - .VerticalScroll.LargeChange + 1
            'Deltaに応じてインクリメント値を計算する
            Dim increment As Integer = CInt(-(e.Delta / 60) * .VerticalScroll.SmallChange)
            'インクリメントされる値が最小値からmaxの範囲になるよう制限する
            Dim value As Integer = Math.Min(Math.Max(.VerticalScroll.Value + increment, .VerticalScroll.Minimum), max)

            'パネルのスクロール位置を設定する
            .AutoScrollPosition = New System.Drawing.Point(0, value)
        End With
    End Sub

End Class
