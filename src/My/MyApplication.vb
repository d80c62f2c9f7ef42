Namespace My
    ' The start: JK_Import_KiP_UZ is the main form.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = New JK_Import_KiP_UZ
        End Sub
    End Class
End Namespace
