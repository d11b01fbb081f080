Imports TIFFComposer.Helper

''' <summary>Converts files into TIFF, JPEG, GIF, BMP or PNG files.</summary>
Friend Class ConverterWindow
    Inherits ToolWindow

    Friend ReadOnly Files As ListBox
    Friend ReadOnly Target As TextBox
    ''' <summary>The choices of ConvertInto, in the order of their processes from ConvertToJPG on, TIFF first.</summary>
    Friend ReadOnly Formats() As RadioButton
    Friend ReadOnly Bitonal As New CheckBox With {.Text = My.Resources.ConverterWindow.TIFFFile_bitonal, .AutoSize = True}

    Friend Sub New()
        MyBase.New(My.Resources.ConverterWindow.ConvertButton)
        Files = AddFileList(My.Resources.Globals.SourceFiles, My.Resources.Globals.FileDialogFilter_AllSupported)
        Target = AddPath(My.Resources.Globals.TargetFolder, Nothing)
        ' Five buttons: TIFF, JPEG, GIF, BMP, PNG. Convert adds the position of the checked button
        ' to ConvertToJPG, so from JPEG on this order must follow Processes.
        Formats = {My.Resources.ConverterWindow.TIFFFile, My.Resources.ConverterWindow.JPEGFile, My.Resources.ConverterWindow.GIFFile,
                   My.Resources.ConverterWindow.BMPFile, My.Resources.ConverterWindow.PNGFile}.Select(Function(t) New RadioButton With {.Text = t, .AutoSize = True}).ToArray()
        ' TIFF starts checked. The buttons share the choices panel, so checking one clears the
        ' others.
        Formats(0).Checked = True
        Dim choices As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .AutoSize = True}
        choices.Controls.Add(Formats(0))
        ' Bitonal sits directly under TIFF, since Convert reads it only for the TIFF choice.
        choices.Controls.Add(Bitonal)
        choices.Controls.AddRange(Formats.Skip(1).ToArray())
        AddRow(My.Resources.ConverterWindow.ConvertInto, choices)
        AddButton(My.Resources.ConverterWindow.ConvertButton, AddressOf Convert)
    End Sub

    Private Sub Convert()
        If Files.Items.Count = 0 Then
            Message(My.Resources.ConverterWindow.SelectFile, MessageBoxButtons.OK)
        ElseIf Target.Text = "" Then
            Message(My.Resources.ConverterWindow.SelectTarget, MessageBoxButtons.OK)
        Else
            Dim chosen As Integer = Array.FindIndex(Formats, Function(f) f.Checked)
            ' Index 0 gives ConvertToTIFF, or ConvertToTIFFbitonal when Bitonal is checked. Index
            ' k above 0 gives ConvertToJPG + k - 1, e.g. PNG at 4 gives ConvertToJPG + 3.
            Dim process As Processes = If(chosen > 0, Processes.ConvertToJPG + chosen - 1, If(Bitonal.Checked, Processes.ConvertToTIFFbitonal, Processes.ConvertToTIFF))
            ' The files are passed in list order, together with the target folder text.
            Run(My.Resources.ConverterWindow.Convering_done, New ProcessWindow(process, Files.Items.Cast(Of String)().ToArray(), Target.Text, False))
        End If
    End Sub

End Class
