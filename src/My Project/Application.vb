Namespace My

    ''' <summary>
    ''' The start: the login screen MG001 is the main form.
    ''' </summary>
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.OfferSystem.MG001
        End Sub

    End Class

End Namespace
