Friend Class MainWindow
    Inherits Form
End Class
Friend Class SplitterWindow
    Inherits Form
End Class
Friend Class MergerWindow
    Inherits Form
End Class
Friend Class ExtractorWindow
    Inherits Form
End Class
Friend Class ReArrangerWindow
    Inherits Form
End Class
Friend Class ConverterWindow
    Inherits Form
End Class
Friend Class LicInfoWindow
    Inherits Form
End Class
Friend Class ComposerWindow
    Inherits Form
    Sub New(Optional files() As String = Nothing)
    End Sub
End Class
Friend Class SplitterDialog
    Inherits Form
    Sub New(p As Processes, files() As String)
    End Sub
End Class
Friend Class MergerDialog
    Inherits Form
    Sub New(p As Processes, files() As String)
    End Sub
End Class
Friend Class ExtractorDialog
    Inherits Form
    Sub New(p As Processes, files() As String)
    End Sub
End Class
Friend Class ReArrangerDialog
    Inherits Form
    Sub New(p As Processes, files() As String)
    End Sub
End Class
