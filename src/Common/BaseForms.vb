Imports System.Windows.Forms

Namespace Global.Common

    ''' <summary>
    ''' 画面の基底フォーム。イベント処理はDoProcを通して実行し、例外をここでまとめて扱う。
    ''' </summary>
    Public Class OfferBaseForm
        Inherits Form

        ''' <summary>
        ''' Matches the signature of ordinary control events such as Click and TextChanged, so a
        ''' screen can pass its handler straight to DoProc.
        ''' </summary>
        Public Delegate Sub ProcDelegate(sender As Object, e As EventArgs)

        ''' <summary>ヘッダ2段目（申出者・処理年月）を表示するか</summary>
        Public Property Header2Visible As Boolean = True

        ''' <summary>
        ''' 画面上部の帯にヘッダ（前画面・担当者、申出者・処理年月）を表示する。中画面・大画面が使う。
        ''' </summary>
        Protected Sub AddHeader()
            ' The text starts with the form's Name. When GamenId and TantoName are set, the first
            ' line reads Name, then （前画面：GamenId）, then 担当者：code and name. The second line holds
            ' the applicant and the year and month.
            Dim header As New System.Text.StringBuilder(Me.Name)
            If Not String.IsNullOrEmpty(OfferHeader.GamenId) Then
                header.Append("　（前画面：").Append(OfferHeader.GamenId).Append("）")
            End If
            ' Only the name decides whether the person part is shown; when the name is set the
            ' code is printed too, even if it is empty.
            If Not String.IsNullOrEmpty(OfferHeader.TantoName) Then
                header.Append("　担当者：").Append(OfferHeader.TantoCode).Append("　").Append(OfferHeader.TantoName)
            End If
            ' This is read while the header is built during OnLoad, so it must be set before the
            ' form loads. Changing it later does not alter the label.
            If Header2Visible Then
                header.AppendLine().Append("申出者：").Append(OfferHeader.HojinName)
                header.Append("　処理年月：").Append(OfferHeader.Year).Append("年").Append(OfferHeader.Month).Append("月")
            End If
            ' OfferHeader is read only once, here, so later changes to the shared header do not
            ' refresh the label. X 12 and width ClientSize.Width - 24 leave a 12-pixel margin on
            ' both sides, and the 40-pixel height holds the two lines.
            Controls.Add(New Label With {.Text = header.ToString, .Location = New System.Drawing.Point(12, 8),
                                         .Size = New System.Drawing.Size(ClientSize.Width - 24, 40)})
        End Sub

        ''' <summary>
        ''' イベント処理を実行する。業務エラーはメッセージを表示し、それ以外の例外はログに出力して表示する。
        ''' </summary>
        Protected Sub DoProc(proc As ProcDelegate, sender As Object, e As EventArgs, methodName As String)
            ' Wraps the handler in a closure, so this overload and the grid overloads all go
            ' through Run and get the same logging and error display.
            Run(Sub() proc(sender, e), methodName)
        End Sub

        ''' <summary>
        ''' Exceptions never leave Run. After the message box the event just ends, so any steps the
        ''' action had not yet reached are skipped and the caller is not told.
        ''' </summary>
        Protected Sub Run(action As Action, methodName As String)
            Try
                ' Each handled event is logged at debug level as FormName.methodName before it
                ' runs.
                LogManager._logger.Debug(Me.Name & "." & methodName)
                action()
            Catch ex As BusinessException
                ' A business error is shown as a warning and is not logged.
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Catch ex As Exception
                ' Any other exception is logged together with its stack trace before it is shown
                ' as an error.
                LogManager._logger.Error(Me.Name & "." & methodName, ex)
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

    End Class

    ''' <summary>
    ''' 中画面の基底フォーム（上部にヘッダ）
    ''' </summary>
    Public Class OfferBaseMiddleForm
        Inherits OfferBaseForm

        Protected Overrides Sub OnLoad(e As EventArgs)
            ' The header is added before the base OnLoad, so the label already exists when the
            ' screen's own Load handlers run.
            AddHeader()
            MyBase.OnLoad(e)
        End Sub

    End Class

    ''' <summary>
    ''' 大画面の基底フォーム（上部にヘッダ）。一覧のセル描画・セル操作のDoProcとフッタメッセージを持つ。
    ''' </summary>
    Public Class OfferBaseLargeForm
        Inherits OfferBaseForm

        Public Delegate Sub ProcDataGridViewCellPaintingDelegate(sender As Object, e As DataGridViewCellPaintingEventArgs)
        Public Delegate Sub ProcDataGridViewCellDelegate(sender As Object, e As DataGridViewCellEventArgs)

        ''' <summary>
        ''' The footer is created with the form but kept out of Controls until the first message, so
        ''' screens that never show a message keep their size.
        ''' </summary>
        Private footer As New Label With {.Dock = DockStyle.Bottom, .Height = 20, .TextAlign = System.Drawing.ContentAlignment.MiddleLeft}

        Protected Overrides Sub OnLoad(e As EventArgs)
            AddHeader()
            MyBase.OnLoad(e)
        End Sub

        ''' <summary>
        ''' These overloads take the grid event argument types, so cell painting and cell event
        ''' handlers use the same Run path.
        ''' </summary>
        Protected Overloads Sub DoProc(proc As ProcDataGridViewCellPaintingDelegate, sender As Object, e As DataGridViewCellPaintingEventArgs, methodName As String)
            Run(Sub() proc(sender, e), methodName)
        End Sub

        Protected Overloads Sub DoProc(proc As ProcDataGridViewCellDelegate, sender As Object, e As DataGridViewCellEventArgs, methodName As String)
            Run(Sub() proc(sender, e), methodName)
        End Sub

        ''' <summary>
        ''' フッタにメッセージを表示する
        ''' </summary>
        Protected Sub MessageDispFooter(message As String)
            ' On the first message the client height grows by the footer's 20 pixels, so the
            ' bottom-docked label takes new space instead of covering existing controls. Later
            ' calls only change the text, and an empty message leaves the footer in place.
            If Not Controls.Contains(footer) Then
                Me.ClientSize = New System.Drawing.Size(Me.ClientSize.Width, Me.ClientSize.Height + footer.Height)
                Controls.Add(footer)
            End If
            footer.Text = message
        End Sub

    End Class

End Namespace
