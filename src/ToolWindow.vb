Imports TIFFComposer.Helper

''' <summary>
''' What the tool windows share: rows of captions and fields, picking files, previews, handing a
''' job to ProcessWindow, and Globals.MainMenuButton and Globals.CloseButton.
''' </summary>
Friend Class ToolWindow
    Inherits Form

    Protected ReadOnly Grid As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 3, .AutoScroll = True, .Padding = New Padding(8)}
    Protected ReadOnly Buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .AutoSize = True}

    Friend Sub New(title As String)
        Text = title
        ClientSize = New Size(640, 460)
        StartPosition = FormStartPosition.CenterScreen
        Grid.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        Grid.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        Grid.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        Controls.Add(Grid)
        Controls.Add(Buttons)
        AddButton(My.Resources.Globals.CloseButton, Sub() Close())
        AddButton(My.Resources.Globals.MainMenuButton, AddressOf ShowMainMenu)
    End Sub

    ''' <summary>Brings up the main window (a new one when none is open) and closes this one.</summary>
    Private Sub ShowMainMenu()
        Dim main As MainWindow = Application.OpenForms.OfType(Of MainWindow)().FirstOrDefault()
        If main Is Nothing Then main = New MainWindow
        main.Show()
        main.Activate()
        Close()
    End Sub

    ''' <summary>Adds a button to the bottom row.</summary>
    Protected Function AddButton(caption As String, click As Action) As Button
        Dim button As New Button With {.Text = caption, .AutoSize = True}
        AddHandler button.Click, Sub() click()
        Buttons.Controls.Add(button)
        Return button
    End Function

    ''' <summary>Adds a row: a caption (or none), the field, and a button (or none) at the end.</summary>
    Protected Function AddRow(Of T As Control)(caption As String, field As T, Optional button As Control = Nothing) As T
        If caption IsNot Nothing Then Grid.Controls.Add(New Label With {.Text = caption, .AutoSize = True, .Anchor = AnchorStyles.Left Or AnchorStyles.Top, .Margin = New Padding(3, 6, 3, 0)})
        If TypeOf field Is Label Then
            field.MaximumSize = New Size(600, 0)
            field.AutoSize = True
        Else
            field.Dock = DockStyle.Top
        End If
        Grid.Controls.Add(field)
        Grid.SetColumnSpan(field, 3 - If(caption Is Nothing, 0, 1) - If(button Is Nothing, 0, 1))
        If button IsNot Nothing Then Grid.Controls.Add(button)
        Return field
    End Function

    Protected Function AddText(text As String) As Label
        Return AddRow(Nothing, New Label With {.Text = text})
    End Function

    ''' <summary>A path, typed or picked with Globals.BrowseButton: a file to open, a file to save, or a folder (no filter).</summary>
    Protected Function AddPath(caption As String, filter As String, Optional save As Boolean = False) As TextBox
        Dim box As New TextBox
        Dim browse As New Button With {.Text = My.Resources.Globals.BrowseButton, .AutoSize = True}
        AddHandler browse.Click, Sub()
                                     Dim picked() As String = Pick(filter, save)
                                     If picked IsNot Nothing Then box.Text = String.Join("; ", picked)
                                 End Sub
        Return AddRow(caption, box, browse)
    End Function

    ''' <summary>A list of files, with buttons that add files, remove the selected ones and remove all.</summary>
    Protected Function AddFileList(caption As String, filter As String) As ListBox
        Dim list As New ListBox With {.SelectionMode = SelectionMode.MultiExtended, .Height = 140, .HorizontalScrollbar = True}
        Dim buttons As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .AutoSize = True}
        Dim add As New Button With {.Text = My.Resources.Globals.BrowseButton, .AutoSize = True}
        Dim remove As New Button With {.Text = My.Resources.Globals.RemoveFile, .AutoSize = True}
        Dim removeAll As New Button With {.Text = My.Resources.Globals.RemoveAllButton, .AutoSize = True}
        AddHandler add.Click, Sub()
                                  Dim picked() As String = Pick(filter, multiple:=True)
                                  If picked IsNot Nothing Then list.Items.AddRange(picked)
                              End Sub
        AddHandler remove.Click, Sub()
                                     For Each item As Object In list.SelectedItems.Cast(Of Object)().ToList()
                                         list.Items.Remove(item)
                                     Next
                                 End Sub
        AddHandler removeAll.Click, Sub() list.Items.Clear()
        buttons.Controls.AddRange({add, remove, removeAll})
        Return AddRow(caption, list, buttons)
    End Function

    ''' <summary>Asks for files to open (or one to save, or a folder when there is no filter); Nothing when cancelled.</summary>
    Protected Function Pick(filter As String, Optional save As Boolean = False, Optional multiple As Boolean = False, Optional title As String = "", Optional offered As String = "") As String()
        If filter Is Nothing Then
            Using dialog As New FolderBrowserDialog
                Return If(dialog.ShowDialog(Me) = DialogResult.OK, {dialog.SelectedPath}, Nothing)
            End Using
        End If
        Using dialog As FileDialog = If(save, New SaveFileDialog, New OpenFileDialog With {.Multiselect = multiple})
            dialog.Filter = filter
            dialog.Title = title
            dialog.FileName = offered
            Return If(dialog.ShowDialog(Me) = DialogResult.OK, dialog.FileNames, Nothing)
        End Using
    End Function

    ''' <summary>The paths typed in a box, separated by ';'.</summary>
    Protected Shared Function Paths(box As TextBox) As String()
        Return box.Text.Split(";"c).Select(Function(p) p.Trim()).Where(Function(p) p <> "").ToArray()
    End Function

    ''' <summary>Shows the page count of the one file in the box.</summary>
    Protected Shared Sub ShowPageCount(box As TextBox, count As Label)
        Dim files() As String = Paths(box)
        Try
            count.Text = If(files.Length = 1 AndAlso IO.File.Exists(files(0)), CStr(PageCount(files(0))), "")
        Catch ex As Exception
            count.Text = ex.Message
        End Try
    End Sub

    ''' <summary>Runs each job in turn, then tells the done text.</summary>
    Protected Sub Run(done As String, ParamArray jobs() As ProcessWindow)
        For Each job As ProcessWindow In jobs
            job.ShowDialog()
        Next
        Message(done, MessageBoxButtons.OK)
    End Sub

    ''' <summary>A larger preview of a page in a window of its own.</summary>
    Protected Sub ShowPreview(image As Image)
        Dim preview As New Form With {.Text = Text, .ClientSize = New Size(600, 800), .StartPosition = FormStartPosition.CenterParent}
        preview.Controls.Add(New PictureBox With {.Image = image, .Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom})
        preview.Show(Me)
    End Sub

End Class
