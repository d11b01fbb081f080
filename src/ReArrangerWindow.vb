Imports TIFFComposer.Helper

''' <summary>Rearranges and turns the pages of a multi-page TIFF.</summary>
Friend Class ReArrangerWindow
    Inherits ToolWindow

    ''' <summary>A page in the list: its original number, its picture and its quarter turns.</summary>
    Friend Class ArrangedPage
        ''' <summary>
        ''' The 1-based position of the page in the file as read; ProcessWindow fetches pages by
        ''' this number, not by list position.
        ''' </summary>
        Friend Original As Integer
        Friend Page As Page
        ''' <summary>
        ''' Grows by one per click without bound; Page.Turned reduces it modulo 4, so 6 clicks mean
        ''' 2 quarter turns.
        ''' </summary>
        Friend Turns As Integer

        ''' <summary>
        ''' The ListBox shows each item through ToString, so every line names the original page
        ''' number.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return String.Format(My.Resources.ReArrangerWindow.OriginalPageNo, Original)
        End Function

        ''' <summary>The picture as it will be written, turned.</summary>
        Friend Function Turned() As Bitmap
            Return Page.Turned(Turns)
        End Function
    End Class

    Friend ReadOnly Source As TextBox
    Friend ReadOnly PageList As New ListBox With {.Height = 200}
    Friend ReadOnly Preview As New PictureBox With {.Size = New Size(150, 200), .SizeMode = PictureBoxSizeMode.Zoom, .BorderStyle = BorderStyle.FixedSingle}
    Friend ReadOnly Target As TextBox

    Friend Sub New()
        MyBase.New(My.Resources.ReArrangerWindow.RearrangeButton)
        Source = AddPath(My.Resources.Globals.SourceFile, My.Resources.Globals.FileDialogFilter_TIFF)
        Dim moves As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .AutoSize = True, .WrapContents = False}
        For Each direction In {Tuple.Create(My.Resources.ReArrangerWindow.UPButton, -1), Tuple.Create(My.Resources.ReArrangerWindow.DOWNButton, 1)}
            Dim button As New Button With {.Text = direction.Item1, .AutoSize = True}
            ' Copied into a new local on each pass so each handler keeps its own step: -1 for up
            ' and 1 for down.
            Dim by As Integer = direction.Item2
            AddHandler button.Click, Sub() MovePage(by)
            moves.Controls.Add(button)
        Next
        Dim rotate As New Button With {.Text = My.Resources.ReArrangerWindow.RotateImage, .AutoSize = True}
        AddHandler rotate.Click, AddressOf RotatePage
        moves.Controls.AddRange({rotate, Preview})
        AddRow(My.Resources.ReArrangerWindow.RearrangePages, PageList, moves)
        Target = AddPath(My.Resources.ReArrangerWindow.SaveAs, My.Resources.Globals.FileDialogFilter_TIFF, True)
        AddButton(My.Resources.ReArrangerWindow.RearrangeButton, AddressOf Rearrange)
        Dim tip As New ToolTip
        tip.SetToolTip(PageList, My.Resources.Globals.PreviewTip)
        ' Every change to the path reloads the list, including when ReArrangerDialog sets it.
        AddHandler Source.TextChanged, AddressOf Open
        AddHandler PageList.SelectedIndexChanged, AddressOf ShowSelected
        ' A double-click shows the selected page, turned, through ShowPreview.
        AddHandler PageList.DoubleClick, Sub() If PageList.SelectedItem IsNot Nothing Then ShowPreview(CType(PageList.SelectedItem, ArrangedPage).Turned())
    End Sub

    ''' <summary>Lists the pages of the file in the box, in their original order.</summary>
    Private Sub Open()
        PageList.Items.Clear()
        ' A path that does not exist yet, for example while it is being typed, leaves the list
        ' empty without a message.
        If Not IO.File.Exists(Source.Text) Then Return
        Try
            Dim found As List(Of Page) = ReadPages(Source.Text)
            For n As Integer = 1 To found.Count
                PageList.Items.Add(New ArrangedPage With {.Original = n, .Page = found(n - 1)})
            Next
            ' Selecting the first page raises SelectedIndexChanged, which shows its preview.
            If found.Count > 0 Then PageList.SelectedIndex = 0
        Catch ex As Exception
            Message(ex.Message, MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub ShowSelected()
        ' Each selection or rotation makes a new turned copy for the preview, and the stored page
        ' stays unturned.
        If PageList.SelectedItem IsNot Nothing Then Preview.Image = CType(PageList.SelectedItem, ArrangedPage).Turned()
    End Sub

    ''' <summary>Moves the selected page up (-1) or down (1).</summary>
    Friend Sub MovePage(by As Integer)
        Dim index As Integer = PageList.SelectedIndex
        ' Does nothing with no selection or when the move would leave the list, so the first page
        ' can't go up.
        If index < 0 OrElse index + by < 0 OrElse index + by >= PageList.Items.Count Then Return
        Dim item As Object = PageList.Items(index)
        PageList.Items.RemoveAt(index)
        ' Removing and reinserting at index + by swaps the page with its neighbour; reselecting it
        ' lets repeated clicks keep moving the same page.
        PageList.Items.Insert(index + by, item)
        PageList.SelectedIndex = index + by
    End Sub

    ''' <summary>Turns the selected page by 90 degrees.</summary>
    Friend Sub RotatePage()
        If PageList.SelectedItem Is Nothing Then Return
        CType(PageList.SelectedItem, ArrangedPage).Turns += 1
        ShowSelected()
    End Sub

    Private Sub Rearrange()
        If PageList.Items.Count = 0 Then
            Message(My.Resources.ReArrangerWindow.SelectFile, MessageBoxButtons.OK)
        Else
            ' The list order becomes the new page order. Only original numbers and turns are
            ' passed on, and ProcessWindow reads the source file again, so the bitmaps held here
            ' serve the preview.
            Dim arranged As ArrangedPage() = PageList.Items.Cast(Of ArrangedPage)().ToArray()
            Run(My.Resources.ReArrangerWindow.Rearranging_done, New ProcessWindow(Processes.Arrange, {Source.Text}, Target.Text, False,
                arranged.Select(Function(p) p.Original).ToArray(), turns:=arranged.Select(Function(p) p.Turns).ToArray()))
        End If
    End Sub

End Class

''' <summary>The rearranger on the first file that the command line gives.</summary>
Friend Class ReArrangerDialog
    Inherits ReArrangerWindow

    Friend Sub New(process As Processes, files() As String)
        ' The base constructor has already hooked TextChanged, so setting the path loads the list
        ' at once.
        Source.Text = files(0)
    End Sub

End Class
