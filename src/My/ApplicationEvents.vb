Namespace My

    Partial Friend Class MyApplication

        ' Under Mono, when the main window closes inside Application.DoEvents (Peavorm's Timer1_Tick calls it), the
        ' message that ends the message loop goes to the closed window and is lost: the loop's first idle moment
        ' after the window is gone ends it.
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            AddHandler System.Windows.Forms.Application.Idle, AddressOf EndAfterMainForm
        End Sub

        Private Sub EndAfterMainForm(sender As Object, e As EventArgs)
            If MainForm.IsDisposed Then
                RemoveHandler System.Windows.Forms.Application.Idle, AddressOf EndAfterMainForm
                ApplicationContext.MainForm = Nothing
                System.Windows.Forms.Application.ExitThread()
            End If
        End Sub
    End Class
End Namespace
