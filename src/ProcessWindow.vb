Imports System.Drawing.Imaging
Imports System.IO
Imports System.Threading
Imports TIFFComposer.Helper

''' <summary>Carries out one job off the UI thread, shows its progress and closes when it is done.</summary>
Friend Class ProcessWindow
    Inherits Form

    ''' <summary>
    ''' Selects the branch that Work runs; the other fields hold only what that job needs, so pages
    ''' and turns may be Nothing.
    ''' </summary>
    Private ReadOnly job As Processes
    Private ReadOnly files() As String
    Private ReadOnly target As String
    Private ReadOnly showFiles As Boolean
    Private ReadOnly pages() As Integer
    Private ReadOnly combine As Boolean
    Private ReadOnly turns() As Integer
    Private ReadOnly bar As New ProgressBar With {.Dock = DockStyle.Top}
    Private ReadOnly info As New Label With {.Dock = DockStyle.Fill, .Text = My.Resources.ProgressBar.PrepareFiles}
    ''' <summary>
    ''' Written on the worker thread (by Read and by Work's catch) and read by Finish, which the
    ''' worker posts only after its last addition.
    ''' </summary>
    Private ReadOnly messages As New List(Of String)
    ''' <summary>
    ''' The output extension with a leading dot, read from the settings once when the window is
    ''' built.
    ''' </summary>
    Private ReadOnly ext As String = "." & My.Settings.TIFFExtension

    ''' <param name="showFiles">Opens the target's folder when the work is done.</param>
    ''' <param name="pages">Extract: the 1-based pages to take. Arrange: the original page numbers in their new order.</param>
    ''' <param name="combine">Extract: all pages go into one TIFF.</param>
    ''' <param name="turns">Arrange: each page's number of quarter turns clockwise.</param>
    Friend Sub New(process As Processes, files() As String, target As String, showFiles As Boolean, Optional pages() As Integer = Nothing, Optional combine As Boolean = False, Optional turns() As Integer = Nothing)
        job = process
        Me.files = files
        Me.target = target
        Me.showFiles = showFiles
        Me.pages = pages
        Me.combine = combine
        Me.turns = turns
        Text = My.Resources.ProgressBar.Waiting
        ClientSize = New Size(420, 70)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        Controls.Add(info)
        Controls.Add(bar)
    End Sub

    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        ' Starting in OnShown lets the window appear before the work begins; a background thread
        ' does not keep the process alive.
        Dim worker As New Thread(AddressOf Work) With {.IsBackground = True}
        worker.Start()
    End Sub

    Private Sub Work()
        Try
            Select Case job
                Case Processes.Split
                    For Each file As String In files
                        ' Split writes one single-page TIFF per page, numbered from 1 after the
                        ' split appendix, into Folder(file).
                        Dim found As List(Of Page) = Read(file)
                        For n As Integer = 1 To found.Count
                            WriteTiff({found(n - 1)}, Path.Combine(Folder(file), BaseName(file) & My.Settings.AppendixSplit & n & ext))
                            Report(My.Resources.ProgressBar.SplitPageXofY, n, found.Count)
                        Next
                    Next
                ' All three merge jobs gather every file's pages in order; only MergeToTIFFbitonal
                ' forces 1 bit, and the others keep each page's own flag.
                Case Processes.Merge, Processes.MergeToTIFF, Processes.MergeToTIFFbitonal
                    Dim all As New List(Of Page)
                    For Each file As String In files
                        all.AddRange(Read(file))
                    Next
                    ' With no target, the merged file goes beside the first file and takes its
                    ' name; a target is a full file name, given the TIFF extension if it has none.
                    Dim mergedFile As String = If(target = "", Path.Combine(Folder(files(0)), BaseName(files(0)) & My.Settings.AppendixMerged & ext), WithExtension(target))
                    WriteTiff(all, mergedFile, job = Processes.MergeToTIFFbitonal, Sub(n, count) Report(My.Resources.ProgressBar.MergePageXofY, n, count))
                Case Processes.Extract
                    For Each file As String In files
                        Dim found As List(Of Page) = Read(file)
                        ' Numbers outside 1 to this file's count are dropped, while order and
                        ' repeats are kept: {3, 1, 9} on a 4-page file gives {3, 1}.
                        Dim chosen As Integer() = pages.Where(Function(n) n >= 1 AndAlso n <= found.Count).ToArray()
                        Dim prefix As String = Path.Combine(Folder(file), BaseName(file) & My.Settings.AppendixExtracted)
                        If combine AndAlso chosen.Length > 0 Then
                            ' The name uses the first and last chosen numbers as given, not the
                            ' lowest and highest: {3, 1} gives prefix 3-1. With no number in
                            ' range, nothing is written for that file.
                            WriteTiff(chosen.Select(Function(n) found(n - 1)).ToList(), prefix & chosen.First() & "-" & chosen.Last() & ext, False, Sub(n, count) Report(My.Resources.ProgressBar.ExtractPageXofY, n, count))
                        ElseIf Not combine Then
                            For i As Integer = 0 To chosen.Length - 1
                                WriteTiff({found(chosen(i) - 1)}, prefix & chosen(i) & ext)
                                Report(My.Resources.ProgressBar.ExtractPageXofY, i + 1, chosen.Length)
                            Next
                        End If
                    Next
                Case Processes.Arrange
                    Dim found As List(Of Page) = Read(files(0))
                    Dim arranged As New List(Of Page)
                    For i As Integer = 0 To pages.Length - 1
                        ' pages(i) is the 1-based original number placed at position i, and
                        ' turns(i) is its quarter turns; the turned copy keeps the original's
                        ' bitonal flag.
                        Dim page As Page = found(pages(i) - 1)
                        arranged.Add(New Page(page.Turned(If(turns Is Nothing, 0, turns(i))), page.Bitonal))
                    Next
                    Dim arrangedFile As String = If(target = "", Path.Combine(Folder(files(0)), BaseName(files(0)) & My.Settings.AppendixRearranged & ext), WithExtension(target))
                    WriteTiff(arranged, arrangedFile, False, Sub(n, count) Report(My.Resources.ProgressBar.RearrangePageXofY, n, count))
                Case Processes.ConvertToTIFF, Processes.ConvertToTIFFbitonal
                    For Each file As String In files
                        WriteTiff(Read(file), Path.Combine(Folder(file), BaseName(file) & My.Settings.AppendixConverted & ext), job = Processes.ConvertToTIFFbitonal, Sub(n, count) Report(My.Resources.ProgressBar.ConvertPageXofY, n, count))
                        Report(My.Resources.ProgressBar.FileConverted, 1, 1)
                    Next
                Case Else
                    ' Only ConvertToJPG to ConvertToPNG reach Case Else, since every earlier value
                    ' has its own case; the offset from ConvertToJPG indexes both arrays, so
                    ' ConvertToPNG gives 3, PNG and .png.
                    Dim format As ImageFormat = {ImageFormat.Jpeg, ImageFormat.Gif, ImageFormat.Bmp, ImageFormat.Png}(job - Processes.ConvertToJPG)
                    Dim imageExt As String = {".jpg", ".gif", ".bmp", ".png"}(job - Processes.ConvertToJPG)
                    For Each file As String In files
                        Dim found As List(Of Page) = Read(file)
                        For n As Integer = 1 To found.Count
                            ' A file with several pages gets _1, _2 and so on before the
                            ' extension; a single page gets no number.
                            SaveImage(found(n - 1), Path.Combine(Folder(file), BaseName(file) & My.Settings.AppendixConverted & If(found.Count > 1, "_" & n, "") & imageExt), format)
                            Report(My.Resources.ProgressBar.ConvertPageXofY, n, found.Count)
                        Next
                        Report(My.Resources.ProgressBar.FileConverted, 1, 1)
                    Next
            End Select
        Catch ex As Exception
            ' An exception here stops the rest of the job; read failures caught in Read only skip
            ' their own file.
            messages.Add(ex.Message)
        End Try
        ' Posted to the UI thread because Finish shows message boxes and closes the form.
        BeginInvoke(New Action(AddressOf Finish))
    End Sub

    ''' <summary>The pages of a file; one that can't be found is told at the end and gives none.</summary>
    Private Function Read(file As String) As List(Of Page)
        Try
            Return ReadPages(file)
        Catch ex As Exception
            ' A file that can't be read gives no pages, so the job carries on with the others and
            ' the reason is shown at the end.
            messages.Add(ex.Message)
            Return New List(Of Page)
        End Try
    End Function

    ''' <summary>The folder the outputs of a file go to: the target, or the file's own folder.</summary>
    Private Function Folder(file As String) As String
        ' For split, extract and convert the target is a folder, and an empty target means each
        ' file's own folder.
        Return If(target = "", Path.GetDirectoryName(Path.GetFullPath(file)), target)
    End Function

    Private Shared Function BaseName(file As String) As String
        Return Path.GetFileNameWithoutExtension(file)
    End Function

    Private Function WithExtension(file As String) As String
        ' Adds the TIFF extension only when the name has none, so out.tiff stays as it is.
        Return If(Path.GetExtension(file) = "", file & ext, file)
    End Function

    Private Sub Report(text As String, value As Integer, count As Integer)
        ' Marshalled to the UI thread, which owns the controls. Maximum is set before Value so the
        ' new value is within range when it is assigned.
        BeginInvoke(New Action(Sub()
                                   info.Text = String.Format(text, value, count)
                                   bar.Maximum = count
                                   bar.Value = value
                               End Sub))
    End Sub

    Private Sub Finish()
        For Each text As String In messages
            Message(text, MessageBoxButtons.OK)
        Next
        If showFiles Then
            Try
                ' A folder target is opened as it is; otherwise the target is treated as a file
                ' path and its folder is opened. Failures to open are ignored.
                Process.Start(If(Directory.Exists(target), target, Path.GetDirectoryName(WithExtension(target))))
            Catch ex As Exception
            End Try
        End If
        Close()
    End Sub

End Class
