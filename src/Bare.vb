Friend Class ComposerWindow
    Inherits Form
    Sub New(Optional files() As String = Nothing)
    End Sub
End Class
