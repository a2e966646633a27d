' Acts as a menu form: each button's click handler passes a private Proc_ method to the inherited
' DoProc, along with the handler's own name. Each Proc_ method except the return one follows the
' same sequence. It calls setGamen with "MG004", hides this form and opens a child form modally:
' MG005 or MG006 with a Mode string of TOUROKU, MODIFY or DELETE, or MG007 with no mode. When the
' dialog closes, it sets the shared AppStorage.pgid back to "MG004" and shows this form again. The
' return button just closes the form.
Imports System.Data.SqlClient
Imports System.Reflection
Imports Common
Imports Common.OfferBaseForm
Imports Common.OfferHeaderModule

Public Class MG004
    Inherits Global.Common.OfferBaseMiddleForm

    Dim util As New Utils


    ''' <summary>
    ''' The click handlers do no work themselves; each hands its Proc_ counterpart and the current
    ''' method's name, read through reflection, to DoProc.
    ''' </summary>
    Private Sub MOU_TOUROKU_BTN_Click(sender As System.Object, e As System.EventArgs) Handles MOU_TOUROKU_BTN.Click
        DoProc(AddressOf Proc_MOU_TOUROKU_BTN_Click, sender, e, MethodInfo.GetCurrentMethod.Name)
    End Sub
    Private Sub MOU_MODIFY_BTN_Click(sender As System.Object, e As System.EventArgs) Handles MOU_MODIFY_BTN.Click
        DoProc(AddressOf Proc_MOU_MODIFY_BTN_Click, sender, e, MethodInfo.GetCurrentMethod.Name)
    End Sub
    Private Sub TAN_TOUROKU_BTN_Click(sender As System.Object, e As System.EventArgs) Handles TAN_TOUROKU_BTN.Click
        DoProc(AddressOf Proc_TAN_TOUROKU_BTN_Click, sender, e, MethodInfo.GetCurrentMethod.Name)
    End Sub
    Private Sub TAN_MODIFY_BTN_Click(sender As System.Object, e As System.EventArgs) Handles TAN_MODIFY_BTN.Click
        DoProc(AddressOf Proc_TAN_MODIFY_BTN_Click, sender, e, MethodInfo.GetCurrentMethod.Name)
    End Sub
    Private Sub TAN_DEL_BTN_Click(sender As System.Object, e As System.EventArgs) Handles TAN_DEL_BTN.Click
        DoProc(AddressOf Proc_TAN_DEL_BTN_Click, sender, e, MethodInfo.GetCurrentMethod.Name)
    End Sub
    Private Sub SETTING_INFO_BTN_Click(sender As System.Object, e As System.EventArgs) Handles SETTING_INFO_BTN.Click
        DoProc(AddressOf Proc_SETTING_INFO_BTN_Click, sender, e, MethodInfo.GetCurrentMethod.Name)
    End Sub
    Private Sub RTN_BTN_Click(sender As System.Object, e As System.EventArgs) Handles RTN_BTN.Click
        DoProc(AddressOf Proc_RTN_BTN_Click, sender, e, MethodInfo.GetCurrentMethod.Name)
    End Sub

    ''' <summary>
    ''' pgid is written only after ShowDialog returns, so whatever value it holds while the child is
    ''' open is replaced with "MG004" before this form reappears. Using disposes the child form
    ''' after that.
    ''' </summary>
    Private Sub Proc_MOU_TOUROKU_BTN_Click(sender As System.Object, e As System.EventArgs)

        setGamen("MG004")
        Using fm As MG005 = New MG005()
            Me.Hide()
            ' Mode is set before ShowDialog because the modal call does not return until the child
            ' form closes.
            fm.Mode = "TOUROKU"
            fm.ShowDialog()
            AppStorage.pgid = "MG004"
            Me.Visible = True
        End Using
    End Sub
    Private Sub Proc_MOU_MODIFY_BTN_Click(sender As System.Object, e As System.EventArgs)

        setGamen("MG004")
        Using fm As MG005 = New MG005()
            Me.Hide()
            fm.Mode = "MODIFY"
            fm.ShowDialog()
            AppStorage.pgid = "MG004"
            Me.Visible = True
        End Using
    End Sub
    ''' <summary>
    ''' This follows the same flow as the MG005 handlers but opens MG006; the three MG006 handlers
    ''' differ only in the Mode string passed.
    ''' </summary>
    Private Sub Proc_TAN_TOUROKU_BTN_Click(sender As System.Object, e As System.EventArgs)

        setGamen("MG004")
        Using fm As MG006 = New MG006()
            Me.Hide()
            fm.Mode = "TOUROKU"
            fm.ShowDialog()
            AppStorage.pgid = "MG004"
            Me.Visible = True
        End Using
    End Sub
    Private Sub Proc_TAN_MODIFY_BTN_Click(sender As System.Object, e As System.EventArgs)

        setGamen("MG004")
        Using fm As MG006 = New MG006()
            Me.Hide()
            fm.Mode = "MODIFY"
            fm.ShowDialog()
            AppStorage.pgid = "MG004"
            Me.Visible = True
        End Using
    End Sub
    Private Sub Proc_TAN_DEL_BTN_Click(sender As System.Object, e As System.EventArgs)

        setGamen("MG004")
        Using fm As MG006 = New MG006()
            Me.Hide()
            fm.Mode = "DELETE"
            fm.ShowDialog()
            AppStorage.pgid = "MG004"
            Me.Visible = True
        End Using
    End Sub
    ''' <summary>
    ''' Opens MG007 without setting any Mode, otherwise following the same hide, modal show and pgid
    ''' restore sequence.
    ''' </summary>
    Private Sub Proc_SETTING_INFO_BTN_Click(sender As System.Object, e As System.EventArgs)

        setGamen("MG004")
        Using fm As MG007 = New MG007()
            Me.Hide()
            fm.ShowDialog()
            AppStorage.pgid = "MG004"
            Me.Visible = True
        End Using
    End Sub
    ''' <summary>
    ''' Closes this form without the setGamen call or the pgid reset that the other handlers
    ''' perform.
    ''' </summary>
    Private Sub Proc_RTN_BTN_Click(sender As System.Object, e As System.EventArgs)
        Me.Close()
    End Sub


End Class
