Namespace My

    ''' <summary>
    ''' The program's start: the application framework shows frmURLDCode as the main form.
    ''' </summary>
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.URLDCode.frmURLDCode
        End Sub
    End Class
End Namespace
