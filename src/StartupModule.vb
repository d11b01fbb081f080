' Startup decides what the application shows when it starts, based on a check, the licence state
' and the command-line arguments, then schedules a background launch of a second program. A single
' argument picks one tool window by keyword. Two or more arguments are read as a route keyword
' followed by file or folder paths, and each route opens a dialog or a ProcessWindow. The UI
' culture is set before any window is created, so windows pick it up. The updater path is shared
' module state: PrepareUpdateCheck writes it just after starting the thread, and StartSilent reads
' it only after a ten-second wait.
Imports System.Threading
Imports System.Globalization
Imports System.IO
Imports System.Windows
Imports TIFFComposer
Imports TIFFComposer.Helper

''' <summary>
''' Holds the entry logic; its one field is written on the startup thread and read on the update
''' thread.
''' </summary>
Module StartupModule

    ''' <summary>
    ''' Starts as Nothing; PrepareUpdateCheck fills it with the executable's folder plus a fixed
    ''' file part, and StartSilent uses it as the program to start.
    ''' </summary>
    Private updaterPath As String

    ''' <summary>
    ''' Opens zero or more windows and returns; in several error or empty cases it ends the whole
    ''' process with End instead.
    ''' </summary>
    Sub Startup()

        ' When this call returns True, nothing below runs: no culture change, no window and no
        ' update check.
        If Not h.ce.ed5CENyH9(348) Then

            ' Must come before any window is constructed, because only the current thread's UI
            ' culture is changed.
            CheckLanguage()

            'STARTUP -------
            If Not c.au.jt() Then
                ' Shown in addition to whatever window the arguments choose below, not instead of
                ' it.
                Dim licInfo As New LicInfoWindow
                licInfo.Show()
            End If

            ' Element 0 is the program path, so a count of 2 means exactly one user argument.
            Dim e As String() = Environment.GetCommandLineArgs
            If e.Count = 2 Then
                ' Upper-cased so the keyword comparisons ignore letter case.
                Dim keyword As String = UCase(e(1))
                If keyword = h.ce.eA4Xld6gd(13696) Then
                    Dim window As New SplitterWindow
                    window.Show()
                ElseIf keyword = h.ce.eA4Xld6gd(13712) Then
                    Dim window As New MergerWindow
                    window.Show()
                ElseIf keyword = h.ce.eA4Xld6gd(13728) Then
                    Dim window As New ExtractorWindow
                    window.Show()
                ElseIf keyword = h.ce.eA4Xld6gd(13748) Then
                    Dim window As New ReArrangerWindow
                    window.Show()
                ElseIf keyword = h.ce.eA4Xld6gd(13768) Then
                    ' Two different keywords, here and in the next branch, open the same
                    ' ConverterWindow.
                    Dim window As New ConverterWindow
                    window.Show()
                ElseIf keyword = h.ce.eA4Xld6gd(13804) Then
                    Dim window As New ConverterWindow
                    window.Show()
                ElseIf keyword = h.ce.eA4Xld6gd(13840) Then
                    ' Shows a message and terminates the process at once, so PrepareUpdateCheck is
                    ' skipped.
                    MessageBox.Show(h.ce.eA4Xld6gd(13854))
                    End
                Else
                    ' An unknown single keyword falls back to the main window.
                    Dim window As New MainWindow
                    window.Show()
                End If
            ElseIf e.Count > 2 Then
                ' Every argument after the route keyword becomes a file. For example, with
                ' program, route, a and b, the count is 4, so files runs 0 To 1 and holds a and b.
                Dim files(0 To e.Count - 3) As String
                Dim counter As Integer
                For counter = 0 To e.Count - 3
                    ' Each file argument has every occurrence of one fixed substring replaced by
                    ' another before use.
                    files(counter) = Replace(e(counter + 2), h.ce.eA4Xld6gd(14550), h.ce.eA4Xld6gd(14558))
                Next
                ' The route is e(1), upper-cased like the single keyword.
                Dim route As String = UCase(e(1))
                If route = h.ce.eA4Xld6gd(14564) Then
                    Dim window As New ComposerWindow(files)
                    window.Show()
                ElseIf route = h.ce.eA4Xld6gd(14584) Then 'SPLIT
                    ' When e(2) matches this keyword and e(3) is given, e(3) is the output and files
                    ' start at e(4). With nothing after e(3), Dim 0 To -1 gives an empty file list.
                    ' Without e(3), the arguments go to the dialog.
                    If UCase(e(2)) = h.ce.eA4Xld6gd(14600) AndAlso e.Count > 3 Then
                        Dim splitFiles(0 To e.Count - 5) As String
                        Dim splitCounter As Integer
                        For splitCounter = 0 To e.Count - 5
                            splitFiles(splitCounter) = Replace(e(splitCounter + 4), h.ce.eA4Xld6gd(14618), h.ce.eA4Xld6gd(14626))
                        Next
                        ' The output name is e(3) with a fixed suffix appended. For example, six
                        ' arguments give splitFiles 0 To 1, filled from e(4) and e(5).
                        Dim window As New ProcessWindow(Processes.Split, splitFiles, e(3) & h.ce.eA4Xld6gd(14632), False)
                        window.Show()
                    Else
                        Dim window As New SplitterDialog(Processes.Split, files)
                        window.Show()
                    End If
                ElseIf route = h.ce.eA4Xld6gd(14638) Then 'MERGE
                    ' Same argument layout as the split form above.
                    If UCase(e(2)) = h.ce.eA4Xld6gd(14654) AndAlso e.Count > 3 Then
                        Dim mergeFiles(0 To e.Count - 5) As String
                        Dim mergeCounter As Integer
                        For mergeCounter = 0 To e.Count - 5
                            mergeFiles(mergeCounter) = Replace(e(mergeCounter + 4), h.ce.eA4Xld6gd(14672), h.ce.eA4Xld6gd(14680))
                        Next
                        ' Unlike split, e(3) is passed as the output unchanged.
                        Dim window As New ProcessWindow(Processes.Merge, mergeFiles, e(3), False)
                        window.Show()
                    Else
                        Dim window As New MergerDialog(Processes.Merge, files)
                        window.Show()
                    End If
                ElseIf route = h.ce.eA4Xld6gd(14686) Then 'EXTRACT
                    ' This form reads e(3) as the output, e(4) as the last ProcessWindow argument,
                    ' e(5) as the page list, and files from e(6) on. Without e(5), the arguments go
                    ' to the dialog.
                    If UCase(e(2)) = h.ce.eA4Xld6gd(14706) AndAlso e.Count > 5 Then
                        ' With exactly six arguments this is 0 To -1, an empty file list; e(6)
                        ' onward fill it otherwise.
                        Dim extractFiles(0 To e.Count - 7) As String
                        Dim extractCounter As Integer
                        For extractCounter = 0 To e.Count - 7
                            extractFiles(extractCounter) = Replace(e(extractCounter + 6), h.ce.eA4Xld6gd(14724), h.ce.eA4Xld6gd(14732))
                        Next
                        ' Starts with one element holding 0, so if no range yields a page, that
                        ' single 0 is what reaches ProcessWindow.
                        Dim pages(0 To 0) As Integer
                        Dim ranges(0 To 0) As String
                        Dim rangeCount As Integer
                        ' The returned count drives the loop below, which reads ranges from index
                        ' 1 through that count.
                        rangeCount = ParseString(ranges, e(5), h.ce.eA4Xld6gd(14738))
                        Dim rangeCounter As Integer
                        Dim displayList As String = ""
                        Dim page As Integer
                        Dim pageCount As Integer
                        For rangeCounter = 1 To rangeCount
                            displayList = displayList & h.ce.eA4Xld6gd(14744) & rangeCounter & h.ce.eA4Xld6gd(14770) & ranges(rangeCounter)
                            ' A range containing the separator is treated as a span; InStr returns
                            ' a position, and any nonzero position counts as True.
                            If InStr(ranges(rangeCounter), h.ce.eA4Xld6gd(14778)) Then
                                Dim limits(0 To 0) As String
                                ' The span's start and end are then read from limits(1) and
                                ' limits(2).
                                ParseString(limits, ranges(rangeCounter), h.ce.eA4Xld6gd(14784))
                                Try
                                    ' Limits are strings converted to Integer by the loop. For
                                    ' limits 3 and 5, pages 3, 4 and 5 are appended and pageCount
                                    ' rises by 3. If the start exceeds the end, the loop runs zero
                                    ' times and the span adds nothing.
                                    For page = limits(1) To limits(2)
                                        pageCount += 1
                                        ' Growing by one element per page keeps the array length
                                        ' equal to pageCount.
                                        ReDim Preserve pages(0 To pageCount - 1)
                                        pages(pageCount - 1) = page
                                    Next
                                Catch ex As Exception
                                    ' A limit that is not a number, or a missing one, is told, and
                                    ' nothing is extracted.
                                    Message(ex.Message, MessageBoxButtons.OK)
                                    End
                                End Try
                            ElseIf ranges(rangeCounter) <> "" Then
                                ' Empty entries are skipped. A plain entry grows the array before
                                ' converting, so a failed conversion ends the process with the
                                ' slot unfilled.
                                pageCount += 1
                                ReDim Preserve pages(0 To pageCount - 1)
                                Try
                                    pages(pageCount - 1) = ranges(rangeCounter)
                                Catch ex As Exception
                                    Message(ex.Message, MessageBoxButtons.OK)
                                    End
                                End Try
                            End If
                        Next
                        ' Pages are passed in the order the ranges were given; repeated or
                        ' overlapping ranges repeat pages.
                        Dim window As New ProcessWindow(Processes.Extract, extractFiles, e(3), False, pages, e(4))
                        window.Show()
                    Else
                        Dim window As New ExtractorDialog(Processes.Extract, files)
                        window.Show()
                    End If
                ElseIf route = h.ce.eA4Xld6gd(14790) Then 'REARRANGE
                    ' This route ignores any form keyword in e(2) and hands every file argument to
                    ' the dialog.
                    Dim window As New ReArrangerDialog(Processes.Arrange, files)
                    window.Show()
                ElseIf route = h.ce.eA4Xld6gd(14810) Then 'CONVERT TO TIFF
                    ' This and the following conversion routes pass an empty output name and
                    ' False, whereas the folder routes below pass True.
                    Dim window As New ProcessWindow(Processes.ConvertToTIFF, files, "", False)
                    window.Show()
                ElseIf route = h.ce.eA4Xld6gd(14840) Then 'CONVERT TO TIFF B/W
                    Dim window As New ProcessWindow(Processes.ConvertToTIFFbitonal, files, "", False)
                    window.Show()
                ElseIf route = h.ce.eA4Xld6gd(14872) Then 'MERGE TO TIFF
                    Dim window As New ProcessWindow(Processes.MergeToTIFF, files, "", False)
                    window.Show()
                ElseIf route = h.ce.eA4Xld6gd(14898) Then 'MERGE TO TIFF B/W
                    Dim window As New ProcessWindow(Processes.MergeToTIFFbitonal, files, "", False)
                    window.Show()
                ElseIf route = h.ce.eA4Xld6gd(14926) Then 'CONVERT TO JPG
                    Dim window As New ProcessWindow(Processes.ConvertToJPG, files, "", False)
                    window.Show()
                ElseIf route = h.ce.eA4Xld6gd(14956) Then 'CONVERT TO GIF
                    Dim window As New ProcessWindow(Processes.ConvertToGIF, files, "", False)
                    window.Show()
                ElseIf route = h.ce.eA4Xld6gd(14986) Then 'CONVERT TO BMP
                    Dim window As New ProcessWindow(Processes.ConvertToBMP, files, "", False)
                    window.Show()
                ElseIf route = h.ce.eA4Xld6gd(15016) Then 'CONVERT TO PNG
                    Dim window As New ProcessWindow(Processes.ConvertToPNG, files, "", False)
                    window.Show()
                ElseIf route = h.ce.eA4Xld6gd(15046) Then 'SPLIT DIRECTORY
                    ' files(0) is taken as a folder; only its top level is searched, not
                    ' subfolders.
                    Dim edexstDi As New DirectoryInfo(files(0))
                    ' Only files matching this one pattern are listed.
                    Dim edexstFiles() As FileInfo = edexstDi.GetFiles(h.ce.eA4Xld6gd(15066), SearchOption.TopDirectoryOnly)
                    ' An empty result ends the process without a window or an update check.
                    If edexstFiles.Count <> 0 Then
                        Dim fileList(0 To edexstFiles.Count - 1) As String
                        Dim fileCounter As Integer
                        For fileCounter = 0 To edexstFiles.Count - 1
                            ' Full paths are passed so the dialog does not depend on the current
                            ' directory.
                            fileList(fileCounter) = edexstFiles(fileCounter).FullName
                        Next
                        Dim window As New SplitterDialog(Processes.Split, fileList)
                        window.Show()
                    Else
                        End
                    End If
                ElseIf route = h.ce.eA4Xld6gd(15080) Then 'MERGE DIRECTORY
                    ' Mirrors the split folder route, with a different pattern and the merger
                    ' dialog.
                    Dim edexstDi As New DirectoryInfo(files(0))
                    Dim edexstFiles() As FileInfo = edexstDi.GetFiles(h.ce.eA4Xld6gd(15100), SearchOption.TopDirectoryOnly)
                    If edexstFiles.Count <> 0 Then
                        Dim fileList(0 To edexstFiles.Count - 1) As String
                        Dim fileCounter As Integer
                        For fileCounter = 0 To edexstFiles.Count - 1
                            fileList(fileCounter) = edexstFiles(fileCounter).FullName
                        Next
                        Dim window As New MergerDialog(Processes.Merge, fileList)
                        window.Show()
                    Else
                        End
                    End If
                ElseIf route = h.ce.eA4Xld6gd(15114) Then 'CONVERT TO TIFF DIRECTORY
                    Dim edexstDi As New DirectoryInfo(files(0))
                    ' Six separate pattern searches are made; their results are joined into one
                    ' array below in this order.
                    Dim edexstFiles_1 As FileInfo() = edexstDi.GetFiles(h.ce.eA4Xld6gd(15148), SearchOption.TopDirectoryOnly)
                    Dim edexstFiles_2 As FileInfo() = edexstDi.GetFiles(h.ce.eA4Xld6gd(15162), SearchOption.TopDirectoryOnly)
                    Dim edexstFiles_3 As FileInfo() = edexstDi.GetFiles(h.ce.eA4Xld6gd(15176), SearchOption.TopDirectoryOnly)
                    Dim edexstFiles_4 As FileInfo() = edexstDi.GetFiles(h.ce.eA4Xld6gd(15190), SearchOption.TopDirectoryOnly)
                    Dim edexstFiles_5 As FileInfo() = edexstDi.GetFiles(h.ce.eA4Xld6gd(15204), SearchOption.TopDirectoryOnly)
                    Dim edexstFiles_6 As FileInfo() = edexstDi.GetFiles(h.ce.eA4Xld6gd(15218), SearchOption.TopDirectoryOnly)
                    ' The Count checks do not change the sum, since adding zero is harmless. For
                    ' counts 2, 0, 1, 0, 0 and 0, the total is 3.
                    Dim edexstFilesCount As Integer = 0
                    If edexstFiles_1.Count <> 0 Then
                        edexstFilesCount += edexstFiles_1.Count
                    End If
                    If edexstFiles_2.Count <> 0 Then
                        edexstFilesCount += edexstFiles_2.Count
                    End If
                    If edexstFiles_3.Count <> 0 Then
                        edexstFilesCount += edexstFiles_3.Count
                    End If
                    If edexstFiles_4.Count <> 0 Then
                        edexstFilesCount += edexstFiles_4.Count
                    End If
                    If edexstFiles_5.Count <> 0 Then
                        edexstFilesCount += edexstFiles_5.Count
                    End If
                    If edexstFiles_6.Count <> 0 Then
                        edexstFilesCount += edexstFiles_6.Count
                    End If
                    ' Turns the total into the last index, so 3 becomes 2, and an empty folder
                    ' gives -1.
                    edexstFilesCount -= 1
                    ' With -1 this declares an empty array, so the copies below still succeed when
                    ' all six results are empty.
                    Dim edexstFiles(0 To edexstFilesCount) As FileInfo
                    ' Each offset is the running sum of the earlier counts; for counts 2, 0, 1, 0,
                    ' 0 and 0, the offsets are 0, 2, 2, 3, 3 and 3.
                    edexstFiles_1.CopyTo(edexstFiles, 0)
                    edexstFiles_2.CopyTo(edexstFiles, edexstFiles_1.Count)
                    edexstFiles_3.CopyTo(edexstFiles, edexstFiles_1.Count + edexstFiles_2.Count)
                    edexstFiles_4.CopyTo(edexstFiles, edexstFiles_1.Count + edexstFiles_2.Count + edexstFiles_3.Count)
                    edexstFiles_5.CopyTo(edexstFiles, edexstFiles_1.Count + edexstFiles_2.Count + edexstFiles_3.Count + edexstFiles_4.Count)
                    edexstFiles_6.CopyTo(edexstFiles, edexstFiles_1.Count + edexstFiles_2.Count + edexstFiles_3.Count + edexstFiles_4.Count + edexstFiles_5.Count)
                    ' Only the -1 case, where no pattern matched, reaches the End below.
                    If edexstFilesCount >= 0 Then
                        Dim fileList(0 To edexstFilesCount) As String
                        Dim fileCounter As Integer
                        For fileCounter = 0 To edexstFilesCount
                            fileList(fileCounter) = edexstFiles(fileCounter).FullName
                        Next
                        ' The output name is the folder path with the converted appendix appended
                        ' directly; no separator is added here.
                        Dim window As New ProcessWindow(Processes.ConvertToTIFF, fileList, files(0) & My.Settings.AppendixConverted, True)
                        window.Show()
                    Else
                        End
                    End If
                ElseIf route = h.ce.eA4Xld6gd(15232) Then 'MERGE TO TIFF DIRECTORY
                    Dim edexstDi As New DirectoryInfo(files(0))
                    ' Same six-search join as the TIFF conversion folder route, with its own
                    ' patterns.
                    Dim edexstFiles_1 As FileInfo() = edexstDi.GetFiles(h.ce.eA4Xld6gd(15262), SearchOption.TopDirectoryOnly)
                    Dim edexstFiles_2 As FileInfo() = edexstDi.GetFiles(h.ce.eA4Xld6gd(15278), SearchOption.TopDirectoryOnly)
                    Dim edexstFiles_3 As FileInfo() = edexstDi.GetFiles(h.ce.eA4Xld6gd(15292), SearchOption.TopDirectoryOnly)
                    Dim edexstFiles_4 As FileInfo() = edexstDi.GetFiles(h.ce.eA4Xld6gd(15306), SearchOption.TopDirectoryOnly)
                    Dim edexstFiles_5 As FileInfo() = edexstDi.GetFiles(h.ce.eA4Xld6gd(15320), SearchOption.TopDirectoryOnly)
                    Dim edexstFiles_6 As FileInfo() = edexstDi.GetFiles(h.ce.eA4Xld6gd(15334), SearchOption.TopDirectoryOnly)
                    Dim edexstFilesCount As Integer = 0
                    If edexstFiles_1.Count <> 0 Then
                        edexstFilesCount += edexstFiles_1.Count
                    End If
                    If edexstFiles_2.Count <> 0 Then
                        edexstFilesCount += edexstFiles_2.Count
                    End If
                    If edexstFiles_3.Count <> 0 Then
                        edexstFilesCount += edexstFiles_3.Count
                    End If
                    If edexstFiles_4.Count <> 0 Then
                        edexstFilesCount += edexstFiles_4.Count
                    End If
                    If edexstFiles_5.Count <> 0 Then
                        edexstFilesCount += edexstFiles_5.Count
                    End If
                    If edexstFiles_6.Count <> 0 Then
                        edexstFilesCount += edexstFiles_6.Count
                    End If
                    ' As above, an empty folder makes this -1 and leads to End.
                    edexstFilesCount -= 1
                    Dim edexstFiles(0 To edexstFilesCount) As FileInfo
                    edexstFiles_1.CopyTo(edexstFiles, 0)
                    edexstFiles_2.CopyTo(edexstFiles, edexstFiles_1.Count)
                    edexstFiles_3.CopyTo(edexstFiles, edexstFiles_1.Count + edexstFiles_2.Count)
                    edexstFiles_4.CopyTo(edexstFiles, edexstFiles_1.Count + edexstFiles_2.Count + edexstFiles_3.Count)
                    edexstFiles_5.CopyTo(edexstFiles, edexstFiles_1.Count + edexstFiles_2.Count + edexstFiles_3.Count + edexstFiles_4.Count)
                    edexstFiles_6.CopyTo(edexstFiles, edexstFiles_1.Count + edexstFiles_2.Count + edexstFiles_3.Count + edexstFiles_4.Count + edexstFiles_5.Count)
                    If edexstFilesCount >= 0 Then
                        Dim fileList(0 To edexstFilesCount) As String
                        Dim fileCounter As Integer
                        For fileCounter = 0 To edexstFilesCount
                            fileList(fileCounter) = edexstFiles(fileCounter).FullName
                        Next
                        ' Same layout as the TIFF conversion above; only the process and the
                        ' appended merged appendix differ.
                        Dim window As New ProcessWindow(Processes.MergeToTIFF, fileList, files(0) & My.Settings.AppendixMerged, True)
                        window.Show()
                    Else
                        End
                    End If
                Else
                    ' An unrecognized route with files still opens the main window; the files are
                    ' not passed to it.
                    Dim window As New MainWindow
                    window.Show()
                End If
            Else
                ' Reached with no user arguments at all.
                Dim window As New MainWindow
                window.Show()
            End If

            ' Runs only on paths that did not hit End, after the chosen window has been shown.
            PrepareUpdateCheck()

        End If

    End Sub

#Region "Update check"

    ''' <summary>
    ''' Starts the delayed launcher thread, then builds the path that thread will use.
    ''' </summary>
    Private Sub PrepareUpdateCheck()
        ' The thread is started before updaterPath is assigned; StartSilent's ten-second sleep
        ' comes before its first read of that field.
        Dim t As New Thread(AddressOf StartSilent)
        t.Start()

        ' The main module's file name is the running executable's full path.
        Dim s As System.Diagnostics.ProcessModule = Process.GetCurrentProcess.MainModule
        Dim i As Integer = s.FileName.LastIndexOf("\"c)
        ' Keeps the part before the last backslash. If there is none, or it is the first
        ' character, the field stays Nothing and the line below leaves only the fixed part.
        If i > 0 Then updaterPath = s.FileName.Substring(0, i)
        updaterPath += h.ce.eA4Xld6gd(15348)
    End Sub

    Private Sub StartSilent()
        ' Waits ten seconds so startup and the first window are not delayed by the launch.
        Thread.Sleep(10000)
        Dim p As Process
        Try
            ' Starts the program at updaterPath with fixed arguments. Any failure, including a
            ' missing file or Process.Start returning Nothing, is caught and ignored.
            p = Process.Start(updaterPath, h.ce.eA4Xld6gd(15376))
            ' Close only releases this process's handle to the started program; it does not stop
            ' that program.
            p.Close()
        Catch ex As Exception
        End Try
    End Sub

#End Region

    Private Sub CheckLanguage()

        ' Only the values 1 and 2 change the culture; any other setting leaves the system default
        ' in place.
        Select Case My.Settings.Language
            Case 1
                Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(h.ce.eA4Xld6gd(15394))
            Case 2
                Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(h.ce.eA4Xld6gd(15402))

        End Select

    End Sub

End Module
