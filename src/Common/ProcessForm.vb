Imports System.Drawing
Imports System.Windows.Forms

Namespace Global.Common

    ''' <summary>
    ''' 処理中ダイアログ。時間のかかる処理の間、Show・Refreshで表示し、終わったらCloseする。
    ''' </summary>
    ''' <remarks>
    ''' 呼出し元（MG007・MG015・MG016・MG018・MG020）は処理をUIスレッドで行うため、
    ''' 画面は表示時にRefreshで描画されたまま処理の終わりまで更新されない。
    ''' </remarks>
    Public Class ProcessForm
        Inherits Form

        ''' <summary>
        ''' The only control; it fills the client area, so the message sits centered in a framed
        ''' box.
        ''' </summary>
        Private ReadOnly _message As Label

        Public Sub New()
            ' Layout is suspended while the label and sizes are set, and resumed at the end
            ' without forcing a layout pass right away.
            Me.SuspendLayout()

            _message = New Label()
            _message.Dock = DockStyle.Fill
            _message.BorderStyle = BorderStyle.FixedSingle
            _message.Font = New Font("MS UI Gothic", 12.0!)
            _message.TextAlign = ContentAlignment.MiddleCenter
            _message.Text = "処理中です。しばらくお待ちください。"
            Me.Controls.Add(_message)

            Me.Text = "処理中"
            Me.ClientSize = New Size(360, 90)
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            ' With no control box the user has no close button, so the dialog goes away only when
            ' the caller closes it.
            Me.ControlBox = False
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.ShowInTaskbar = False
            Me.StartPosition = FormStartPosition.CenterScreen
            ' TopMost keeps the dialog above the calling screen while the work runs.
            Me.TopMost = True
            ' The wait cursor applies while the pointer is over this dialog.
            Me.Cursor = Cursors.WaitCursor
            Me.ResumeLayout(False)
        End Sub

    End Class

End Namespace
