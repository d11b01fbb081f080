Imports Microsoft.VisualBasic.ApplicationServices

Namespace My

    Partial Friend Class MyApplication

        Public Sub New()
            MyBase.New(AuthenticationMode.Windows)
            ShutdownStyle = ShutdownMode.AfterAllFormsClose
        End Sub

        ''' <summary>Startup opens the windows; the last one it opened becomes the main form.</summary>
        Protected Overrides Sub OnCreateMainForm()
            StartupModule.Startup()
            If OpenForms.Count > 0 Then MainForm = OpenForms(OpenForms.Count - 1)
        End Sub

    End Class

End Namespace
