Imports System.IO
Imports TIFFComposer.Helper

''' <summary>Scans pages through a TWAIN data source and hands each to the composer as a source.</summary>
Friend Class ScannerWindow
    Inherits Form

    ''' <summary>The presets: paper width and height in inches, and colour mode.</summary>
    Private Shared ReadOnly Presets As Tuple(Of Single, Single, Twain.ColourMode)() = {
        Tuple.Create(8.27F, 11.69F, Twain.ColourMode.BlackAndWhite), Tuple.Create(8.27F, 11.69F, Twain.ColourMode.Gray), Tuple.Create(8.27F, 11.69F, Twain.ColourMode.Colour),
        Tuple.Create(8.5F, 11.0F, Twain.ColourMode.BlackAndWhite), Tuple.Create(8.5F, 11.0F, Twain.ColourMode.Gray), Tuple.Create(8.5F, 11.0F, Twain.ColourMode.Colour)}

    ''' <summary>
    ''' Receives the temporary file of each scanned page through AddScanned.
    ''' </summary>
    Private ReadOnly composer As ComposerWindow
    Friend ReadOnly Sources As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 300}
    Friend ReadOnly Preset As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 300}
    Private ReadOnly Status As New Label With {.AutoSize = True}

    Friend Sub New(composer As ComposerWindow)
        Me.composer = composer
        Text = My.Resources.Scanner.Scannerdialog
        ClientSize = New Size(340, 220)
        StartPosition = FormStartPosition.CenterParent
        Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .Padding = New Padding(8)}
        panel.Controls.Add(New Label With {.Text = My.Resources.Globals.SelectScanner, .AutoSize = True})
        panel.Controls.Add(Sources)
        panel.Controls.Add(Preset)
        Preset.Items.AddRange({My.Resources.Scanner.DINA4_bw, My.Resources.Scanner.DINA4_gray, My.Resources.Scanner.DINA4_color,
                               My.Resources.Scanner.USLetter_bw, My.Resources.Scanner.USLetter_gray, My.Resources.Scanner.USLetter_color})
        ' The Presets array and these captions share indices: 0 to 2 are A4 (8.27 × 11.69 in) and
        ' 3 to 5 are US Letter, each in black and white, grey and colour.
        Preset.SelectedIndex = 0
        LicInfoWindow.AddButton(panel, My.Resources.Scanner.StartScannerButton, AddressOf Scan)
        panel.Controls.Add(Status)
        Controls.Add(panel)
        Try
            ' If the sources can't be listed, or the list is empty so SelectedIndex = 0 throws,
            ' the status shows the scanner error and nothing is selected, which Scan checks.
            Sources.Items.AddRange(Twain.DataSourceManager.Sources())
            Sources.SelectedIndex = 0
        Catch ex As Exception
            Status.Text = My.Resources.Scanner.ScannerError1
        End Try
    End Sub

    ''' <summary>Scans pages until the user wants no more; each is saved as a temporary file and added as a source.</summary>
    Friend Sub Scan()
        If Sources.SelectedItem Is Nothing Then
            Message(My.Resources.Scanner.ScannerError1, MessageBoxButtons.OK)
            Return
        End If
        Do
            Status.Text = My.Resources.Scanner.Scanning
            ' Refresh paints the status now, since Acquire holds the UI thread until the scan
            ' returns.
            Status.Refresh()
            Dim chosen As Tuple(Of Single, Single, Twain.ColourMode) = Presets(Preset.SelectedIndex)
            Try
                ' The bitmap lives only inside this Using; it is written to a temporary TIFF
                ' first, so the composer gets a file path and not the bitmap.
                Using page As Bitmap = Twain.DataSourceManager.Acquire(CStr(Sources.SelectedItem), chosen.Item1, chosen.Item2, chosen.Item3)
                    Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".tif")
                    ' A black-and-white preset marks the page bitonal, so it is stored at 1 bit.
                    WriteTiff({New Page(page, chosen.Item3 = Twain.ColourMode.BlackAndWhite)}, file)
                    composer.AddScanned(file)
                End Using
            Catch ex As Exception
                ' Any failure in scanning, writing or adding ends the loop after one message; the
                ' Finally still clears the status.
                Message(My.Resources.Scanner.ScannerError2, MessageBoxButtons.OK)
                Exit Do
            Finally
                Status.Text = ""
            End Try
        Loop While Message(My.Resources.Scanner.ScanAnotherPage, MessageBoxButtons.YesNo) = DialogResult.Yes
        ' Reached after the user declines another page or after an error.
        Close()
    End Sub

End Class
