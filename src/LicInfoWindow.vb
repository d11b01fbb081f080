Imports TIFFComposer.Helper

''' <summary>Licence activation: by key at the licence server, or by a licence file.</summary>
Friend Class LicInfoWindow
    Inherits Form

    ''' <summary>
    ''' Starts with the stored key, so an installed key is shown again.
    ''' </summary>
    Friend ReadOnly Key As New TextBox With {.Width = 360, .Text = My.Settings.LicenceKey}
    Private ReadOnly Status As New Label With {.AutoSize = True}
    ''' <summary>
    ''' Hidden until the manual activation button is pressed.
    ''' </summary>
    Private ReadOnly Manual As New Label With {.AutoSize = True, .MaximumSize = New Size(460, 0), .Visible = False}
    ''' <summary>
    ''' AutoScroll keeps every control reachable once the manual activation text makes the content
    ''' taller than the window.
    ''' </summary>
    Private ReadOnly Panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .AutoScroll = True, .Padding = New Padding(8)}

    Friend Sub New()
        Text = My.Resources.AboutDialog.RegisterButton
        ClientSize = New Size(500, 400)
        StartPosition = FormStartPosition.CenterScreen
        Panel.Controls.Add(New Label With {.Text = My.Resources.AboutDialog.CopyNotLicenced, .AutoSize = True})
        Panel.Controls.Add(New Label With {.Text = My.Resources.AboutDialog.LicenceKey, .AutoSize = True})
        Panel.Controls.Add(Key)
        AddButton(Panel, My.Resources.AboutDialog.RegisterButton, AddressOf Register)
        Panel.Controls.Add(Status)
        AddButton(Panel, My.Resources.ProgressBar.ManualActivationButton, Sub() Manual.Visible = True)
        ' Built once, when the window is created, with the activation ID formatted into
        ' YourActivationID.
        Manual.Text = My.Resources.ProgressBar.ManualActivationInfo & vbLf & My.Resources.ProgressBar.ManualActivationURL & vbLf & String.Format(My.Resources.ProgressBar.YourActivationID, c.au.ActivationId())
        Panel.Controls.Add(Manual)
        AddButton(Panel, My.Resources.ProgressBar.OpenLicFileButton, AddressOf OpenLicenceFile)
        AddButton(Panel, My.Resources.AboutDialog.Purchase, AddressOf AboutDialog.Purchase)
        AddButton(Panel, My.Resources.AboutDialog.CloseWindow, Sub() Close())
        Controls.Add(Panel)
    End Sub

    Friend Shared Sub AddButton(panel As FlowLayoutPanel, caption As String, click As Action)
        Dim button As New Button With {.Text = caption, .AutoSize = True}
        ' Wrapping the Action lets any method or lambda serve as a click handler; AboutDialog
        ' builds its buttons the same way.
        AddHandler button.Click, Sub() click()
        panel.Controls.Add(button)
    End Sub

    Private Sub ShowStatus(text As String)
        Status.Text = text
        ' Refresh repaints at once. Register runs on the UI thread, so each status would otherwise
        ' stay unseen until it returns.
        Status.Refresh()
    End Sub

    ''' <summary>Activates the key at the licence server and tells its answer; an empty key is refused first.</summary>
    Friend Sub Register()
        ' A key made only of spaces counts as empty; the key is trimmed wherever it is used.
        If Key.Text.Trim() = "" Then
            Message(My.Resources.Globals.KeyNotValid, MessageBoxButtons.OK)
            Return
        End If
        ShowStatus(My.Resources.ProgressBar.ConnectingLicServer)
        ShowStatus(My.Resources.ProgressBar.RequestLic)
        Dim answer As c.LicenceAnswer
        Try
            ' Any exception from the server call is turned into ConnectionFailed instead of being
            ' thrown.
            answer = c.LicenceServer.Activate(Key.Text.Trim(), c.au.ActivationId())
        Catch ex As Exception
            answer = c.LicenceAnswer.ConnectionFailed
        End Try
        ShowStatus(My.Resources.ProgressBar.ReceivingLic)
        ' Only a Valid answer stores the key.
        If answer = c.LicenceAnswer.Valid Then Install(Key.Text.Trim())
        ShowStatus("")
        ' The answer's value picks one of six messages by position, so this order must follow the
        ' values of LicenceAnswer.
        Message({My.Resources.ProgressBar.LicIsValidInstalled & vbLf & My.Resources.AboutDialog.UnregInfo, My.Resources.ProgressBar.LicNotValid, My.Resources.ProgressBar.LicIsLocked,
                 My.Resources.ProgressBar.ReactivationLimitReached, My.Resources.ProgressBar.LicServerConnectionFailed, My.Resources.ProgressBar.FatalLicError}(answer), MessageBoxButtons.OK)
    End Sub

    ''' <summary>Installs a licence file that the licence server's check accepts.</summary>
    Private Sub OpenLicenceFile()
        Using dialog As New OpenFileDialog With {.Filter = My.Resources.Globals.FileDialogFilter_LicFile}
            If dialog.ShowDialog(Me) <> DialogResult.OK Then Return
            Dim licence As String = IO.File.ReadAllText(dialog.FileName).Trim()
            ' When the check accepts it, the trimmed file text itself is stored as the licence
            ' key.
            If c.LicenceServer.Accepts(licence) Then
                Install(licence)
                Message(My.Resources.ProgressBar.LicIsValidInstalled & vbLf & My.Resources.AboutDialog.UnregInfo, MessageBoxButtons.OK)
            Else
                Message(My.Resources.ProgressBar.LicNotValid, MessageBoxButtons.OK)
            End If
        End Using
    End Sub

    Private Shared Sub Install(licence As String)
        ' Saved at once so it survives a restart; the About box and this window's key box read it
        ' from there.
        My.Settings.LicenceKey = licence
        My.Settings.Save()
    End Sub

End Class
