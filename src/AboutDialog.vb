''' <summary>The About box: version, copyright and licence state.</summary>
Friend Class AboutDialog
    Inherits Form

    Friend Sub New()
        Text = My.Resources.AboutDialog.Title
        ClientSize = New Size(420, 260)
        StartPosition = FormStartPosition.CenterScreen
        Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .Padding = New Padding(8)}
        For Each line As String In {My.Resources.AboutDialog.TIFFComposerVersion & " " & My.Application.Info.Version.ToString(), My.Resources.AboutDialog.CopyrightInfo,
                                    If(c.au.jt(), String.Format(My.Resources.AboutDialog.CopyLicenced, My.Settings.LicenceKey), My.Resources.AboutDialog.CopyNotLicenced)}
            ' A MaximumSize of width 400 and height 0 lets an AutoSize label wrap long text inside
            ' the 420-wide client area instead of growing past it.
            panel.Controls.Add(New Label With {.Text = line, .AutoSize = True, .MaximumSize = New Size(400, 0)})
        Next
        ' Each click opens a new, modeless LicInfoWindow, and the About box stays open beside it.
        LicInfoWindow.AddButton(panel, My.Resources.AboutDialog.RegisterButton, Sub() Call New LicInfoWindow().Show())
        ' LicInfoWindow's Purchase button uses the same shared Purchase method.
        LicInfoWindow.AddButton(panel, My.Resources.AboutDialog.Purchase, AddressOf Purchase)
        LicInfoWindow.AddButton(panel, My.Resources.AboutDialog.CloseWindow, Sub() Close())
        Controls.Add(panel)
    End Sub

    ''' <summary>Opens the purchase page; a failure to open it is ignored.</summary>
    Friend Shared Sub Purchase()
        Try
            Process.Start(My.Resources.AboutDialog.BuyURL)
        Catch ex As Exception
        End Try
    End Sub

End Class
