Imports System.IO
Imports TIFFComposer.Helper

''' <summary>Merges files, in the order of their list, into one multi-page TIFF.</summary>
Friend Class MergerWindow
    Inherits ToolWindow

    Friend ReadOnly Files As ListBox
    Friend ReadOnly Target As TextBox
    Friend ReadOnly Bitonal As CheckBox

    Friend Sub New()
        MyBase.New(My.Resources.MergerWindow.MergeButton)
        AddText(My.Resources.MergerWindow.DialogInfo)
        Files = AddFileList(My.Resources.Globals.SourceFiles, My.Resources.Globals.FileDialogFilter_AllSupported)
        ' A single target file, unlike the target folders of the converter and extractor.
        Target = AddPath(My.Resources.Globals.TargetFile, My.Resources.Globals.FileDialogFilter_TIFF, True)
        Bitonal = AddRow(Nothing, New CheckBox With {.Text = My.Resources.MergerWindow.ConvertBitonal})
        AddButton(My.Resources.MergerWindow.MergeButton, AddressOf Merge)
    End Sub

    Private Sub Merge()
        If Files.Items.Count = 0 Then
            Message(My.Resources.MergerWindow.SelectFiles, MessageBoxButtons.OK)
        ElseIf Target.Text = "" Then
            Message(My.Resources.MergerWindow.SelectTarget, MessageBoxButtons.OK)
        ElseIf Not File.Exists(Target.Text) OrElse Message(My.Resources.MergerWindow.TargetExists, MessageBoxButtons.YesNo) = DialogResult.Yes Then
            ' The checkbox picks MergeToTIFFbitonal over Merge. The files are passed in list
            ' order, which is their order in the merged file.
            Run(My.Resources.MergerWindow.Merging_done, New ProcessWindow(If(Bitonal.Checked, Processes.MergeToTIFFbitonal, Processes.Merge), Files.Items.Cast(Of String)().ToArray(), Target.Text, False))
        End If
    End Sub

End Class

''' <summary>The merger on the files that the command line gives.</summary>
Friend Class MergerDialog
    Inherits MergerWindow

    Friend Sub New(process As Processes, files() As String)
        ' Command-line files are appended to the list in the order given.
        Me.Files.Items.AddRange(files)
    End Sub

End Class
