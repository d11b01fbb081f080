Friend Class LicInfoWindow
    Inherits Form
End Class
Friend Class ComposerWindow
    Inherits Form
    Sub New(Optional files() As String = Nothing)
    End Sub
End Class
Friend Class AboutDialog
    Inherits Form
End Class
