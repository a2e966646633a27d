' Shows a shared image at a percentage magnification inside a scrollable panel. On load, InitRatio
' picks the largest whole percentage at which the image fits the panel in both directions and
' writes it to the magnification box. SetRetangle then builds a resized bitmap, which is shown in
' the picture box. The change button validates and parses the box, rebuilds the bitmap and
' disposes the old one. Img must be set before the form loads, because both sizing methods read
' the shared image.
Imports System.Text

Public Class MG009
    Inherits Common.OfferBaseForm
    Dim util As Utils = New Utils()
    Dim drawRectangle As Rectangle
    Dim mag As Double
    Dim dispImg As Bitmap
    ''' <summary>
    ''' Being Shared, this image is common to every instance of the form, so setting Img affects any
    ''' instance that resizes later.
    ''' </summary>
    Private Shared _img As Image

    Public WriteOnly Property Img As Image
        Set(value As Image)
            _img = value
        End Set
    End Property

    ''' <summary>
    ''' ロードイベント
    ''' </summary>
    ''' <param name="sender">イベント呼び出し元</param>
    ''' <param name="e">イベンドデータ</param>
    ''' <remarks></remarks>
    Private Sub MG009_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim method As New ProcDelegate(AddressOf Proc_MG009_Load)
        Me.DoProc(method, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' 変更ボタン押下処理
    ''' </summary>
    ''' <param name="sender">イベント呼び出し元</param>
    ''' <param name="e">イベンドデータ</param>
    ''' <remarks></remarks>
    Private Sub CHANGE_BTN_Click(sender As Object, e As EventArgs) Handles CHANGE_BTN.Click
        Dim method As New ProcDelegate(AddressOf Proc_CHANGE_BTN_Click)
        Me.DoProc(method, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' 閉じるボタン押下処理
    ''' </summary>
    ''' <param name="sender">イベント呼び出し元</param>
    ''' <param name="e">イベンドデータ</param>
    ''' <remarks></remarks>
    Private Sub CLOSE_BTN_Click(sender As Object, e As EventArgs) Handles CLOSE_BTN.Click
        Dim method As New ProcDelegate(AddressOf Proc_CLOSE_BTN_Click)
        Me.DoProc(method, sender, e, System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' ロードイベント処理
    ''' </summary>
    ''' <param name="sender">イベント呼び出し元</param>
    ''' <param name="e">イベンドデータ</param>
    ''' <remarks></remarks>
    Private Sub Proc_MG009_Load(sender As Object, e As EventArgs)
        'コントロールボックスの表示
        Me.ControlBox = Not Me.ControlBox

        '初期表示倍率を取得
        InitRatio()
        '描画矩形の作成
        SetRetangle()
        KOZOUSHIKI_PIC.Image = dispImg
        KOZOUSHIKI_PIC.Invalidate()


    End Sub

    ''' <summary>
    ''' 変更ボタン押下処理
    ''' </summary>
    ''' <param name="sender">イベント呼び出し元</param>
    ''' <param name="e">イベンドデータ</param>
    ''' <remarks></remarks>
    Private Sub Proc_CHANGE_BTN_Click(sender As Object, e As EventArgs)
        '入力チェック
        ValidateCheck()

        mag = Double.Parse(BAIRITSU.Text)
        Dim oldImg As Bitmap = dispImg
        '描画矩形の作成
        SetRetangle()
        KOZOUSHIKI_PIC.Image = dispImg
        ' The old bitmap is disposed only after the picture box holds the new one. When mag is
        ' zero, dispImg is Nothing and the box is simply cleared.
        If oldImg IsNot Nothing AndAlso oldImg IsNot dispImg Then oldImg.Dispose()
        KOZOUSHIKI_PIC.Invalidate()

    End Sub

    ''' <summary>
    ''' 閉じるボタン押下処理
    ''' </summary>
    ''' <param name="sender">イベント呼び出し元</param>
    ''' <param name="e">イベンドデータ</param>
    ''' <remarks></remarks>
    Private Sub Proc_CLOSE_BTN_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub InitRatio()
        ' Floor keeps the image inside the panel. For example, a 400x300 panel and an 800x500
        ' image give 50 and 60, so mag is 50.
        Dim widthRatio = CDbl(Math.Floor(CDbl(Panel1.Width) / _img.Width * 100))
        Dim heightRatio = CDbl(Math.Floor(CDbl(Panel1.Height) / _img.Height * 100))
        If (widthRatio < heightRatio) Then
            mag = widthRatio
        Else
            mag = heightRatio
        End If

        BAIRITSU.Text = mag.ToString
    End Sub

    Private Sub SetRetangle()
        ' A zero magnification yields no bitmap, because a Bitmap cannot be created with zero
        ' width or height.
        If (mag = 0) Then
            dispImg = Nothing
            Return
        End If

        drawRectangle = New Rectangle(0, 0, _img.Width, _img.Height)
        ' Ceiling rounds partial pixels up, so an 801-pixel width at 50 percent becomes 401.
        drawRectangle.Width = CInt(Math.Ceiling(_img.Width * mag / 100))
        drawRectangle.Height = CInt(Math.Ceiling(_img.Height * mag / 100))

        dispImg = New Bitmap(_img, drawRectangle.Width, drawRectangle.Height)

    End Sub

    Private Sub ValidateCheck()
        Dim sb As StringBuilder = New StringBuilder()
        'バリデートチェック
        Dim keta = 3
        Dim shosu = 0
        util.CheckRequired(BAIRITSU.Text, "表示倍率", sb)
        ' The digit check runs only on text that passed the number check. Every failure message is
        ' appended to sb.
        If util.CheckNumber(BAIRITSU.Text, "表示倍率", sb) = True Then
            util.CheckDigitDec(BAIRITSU.Text, keta, shosu, "表示倍率", sb)

        End If

        ' Any collected message aborts the change handler before Double.Parse runs.
        If Not (String.IsNullOrEmpty(sb.ToString.Trim())) Then
            Throw New Common.BusinessException(sb.ToString())
        End If
    End Sub

    Private Sub MG009_MouseWheel(sender As Object, e As MouseEventArgs) Handles MyBase.MouseWheel
        If Math.Abs(e.Delta) >= 60 Then
            With Me.Panel1
                Dim newValue As Integer
                With .VerticalScroll
                    ' A one-notch wheel delta of 120 moves two SmallChange steps. A negative delta
                    ' scrolls down. The result is clamped between Minimum and the last position
                    ' that keeps a full page visible.
                    Dim maxValue As Integer = 1 + .Maximum - .LargeChange
                    Dim moveValue As Integer = CInt(-(e.Delta / 60) * .SmallChange)
                    newValue = Math.Min(Math.Max(.Value + moveValue, .Minimum), maxValue)
                End With
                .AutoScrollPosition = New System.Drawing.Point(0, newValue)
            End With
        End If
    End Sub

End Class
