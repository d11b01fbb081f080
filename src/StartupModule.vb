Imports System.Threading
Imports System.Globalization
Imports System.IO
Imports System.Windows
Imports TIFFComposer
Imports TIFFComposer.Helper

Module StartupModule

    Private updaterPath As String

    ''' <summary>
    ''' Everything below runs only when h.ce.ed5CENyH9(348) returns False; otherwise Startup opens
    ''' no window at all.
    ''' </summary>
    Sub Startup()

        If Not h.ce.ed5CENyH9(348) Then

            ' The UI culture is set before any window is created, so every window built below
            ' looks up its resources in the chosen language.
            CheckLanguage()

            'STARTUP -------
            If Not c.au.jt() Then
                Dim edexstInput As New LicInfoWindow
                edexstInput.Show()
            End If

            ' Element 0 is the executable path, so a Count of 2 means the user passed exactly one
            ' argument.
            Dim e As String() = Environment.GetCommandLineArgs
            If e.Count = 2 Then
                ' Only the argument is upper-cased; each value it is compared with is used exactly
                ' as returned.
                Dim edexstParam1 As String = UCase(e(1))
                If edexstParam1 = h.ce.eA4Xld6gd(13696) Then
                    Dim edexst As New SplitterWindow
                    edexst.Show()
                ElseIf edexstParam1 = h.ce.eA4Xld6gd(13712) Then
                    Dim edexst As New MergerWindow
                    edexst.Show()
                ElseIf edexstParam1 = h.ce.eA4Xld6gd(13728) Then
                    Dim edexst As New ExtractorWindow
                    edexst.Show()
                ElseIf edexstParam1 = h.ce.eA4Xld6gd(13748) Then
                    Dim edexst As New ReArrangerWindow
                    edexst.Show()
                ElseIf edexstParam1 = h.ce.eA4Xld6gd(13768) Then
                    Dim edexst As New ConverterWindow
                    edexst.Show()
                ElseIf edexstParam1 = h.ce.eA4Xld6gd(13804) Then
                    Dim edexst As New ConverterWindow
                    edexst.Show()
                ElseIf edexstParam1 = h.ce.eA4Xld6gd(13840) Then
                    ' End terminates the process right after the message, so no other window
                    ' opens.
                    MessageBox.Show(h.ce.eA4Xld6gd(13854))
                    End
                Else
                    ' Any single argument that matches none of the values falls back to the main
                    ' window.
                    Dim edexst As New MainWindow
                    edexst.Show()
                End If
            ElseIf e.Count > 2 Then
                ' e(1) selects the route, and every later argument becomes a file entry, with the
                ' same replacement applied to each. Example: five arguments after the executable
                ' give Count 6 and four entries, from e(2) through e(5).
                Dim edexstFile(0 To e.Count - 3) As String
                Dim edexstCounter As Integer
                For edexstCounter = 0 To e.Count - 3
                    edexstFile(edexstCounter) = Replace(e(edexstCounter + 2), h.ce.eA4Xld6gd(14550), h.ce.eA4Xld6gd(14558))
                Next
                Dim edexstRouteParam As String = UCase(e(1))
                If edexstRouteParam = h.ce.eA4Xld6gd(14564) Then
                    Dim edexst As New ComposerWindow(edexstFile)
                    edexst.Show()
                ElseIf edexstRouteParam = h.ce.eA4Xld6gd(14584) Then 'SPLIT
                    ' When e(2) matches this keyword and e(3) is given, e(3) is the output and files
                    ' start at e(4). With nothing after e(3), Dim 0 To -1 gives an empty file list.
                    ' Without e(3), the arguments go to the dialog.
                    If UCase(e(2)) = h.ce.eA4Xld6gd(14600) AndAlso e.Count > 3 Then
                        Dim edexstFile0(0 To e.Count - 5) As String
                        Dim edexstCounter0 As Integer
                        For edexstCounter0 = 0 To e.Count - 5
                            edexstFile0(edexstCounter0) = Replace(e(edexstCounter0 + 4), h.ce.eA4Xld6gd(14618), h.ce.eA4Xld6gd(14626))
                        Next
                        ' The output passed for splitting is e(3) with a fixed suffix appended.
                        Dim edexst As New ProcessWindow(Processes.Split, edexstFile0, e(3) & h.ce.eA4Xld6gd(14632), False)
                        edexst.Show()
                    Else
                        Dim edexst As New SplitterDialog(Processes.Split, edexstFile)
                        edexst.Show()
                    End If
                ElseIf edexstRouteParam = h.ce.eA4Xld6gd(14638) Then 'MERGE
                    If UCase(e(2)) = h.ce.eA4Xld6gd(14654) AndAlso e.Count > 3 Then
                        Dim edexstFile1(0 To e.Count - 5) As String
                        Dim edexstCounter1 As Integer
                        For edexstCounter1 = 0 To e.Count - 5
                            edexstFile1(edexstCounter1) = Replace(e(edexstCounter1 + 4), h.ce.eA4Xld6gd(14672), h.ce.eA4Xld6gd(14680))
                        Next
                        Dim edexst As New ProcessWindow(Processes.Merge, edexstFile1, e(3), False)
                        edexst.Show()
                    Else
                        Dim edexst As New MergerDialog(Processes.Merge, edexstFile)
                        edexst.Show()
                    End If
                ElseIf edexstRouteParam = h.ce.eA4Xld6gd(14686) Then 'EXTRACT
                    ' This form reads e(3) as the output, e(4) as the last ProcessWindow argument,
                    ' e(5) as the page list, and files from e(6) on. Without e(5), the arguments go
                    ' to the dialog.
                    If UCase(e(2)) = h.ce.eA4Xld6gd(14706) AndAlso e.Count > 5 Then
                        Dim edexstFile2(0 To e.Count - 7) As String
                        Dim edexstCounter2 As Integer
                        For edexstCounter2 = 0 To e.Count - 7
                            edexstFile2(edexstCounter2) = Replace(e(edexstCounter2 + 6), h.ce.eA4Xld6gd(14724), h.ce.eA4Xld6gd(14732))
                        Next
                        ' The array starts with one element holding 0. The first page added
                        ' overwrites it, but if no page is added, the window receives the single
                        ' page 0.
                        Dim edexstPages(0 To 0) As Integer
                        Dim edexstRange(0 To 0) As String
                        Dim edexstRangeCount As Integer
                        Dim edexstRangeTemp As String
                        edexstRangeTemp = e(5)
                        edexstRangeCount = ParseString(edexstRange, edexstRangeTemp, h.ce.eA4Xld6gd(14738))
                        Dim edexstCounter3 As Integer
                        Dim edexstDisplayList As String = ""
                        Dim edexstCounterB As Integer
                        Dim edexstPagesCount As Integer
                        ' The parsed entries are read from index 1 up to the count ParseString
                        ' returns.
                        For edexstCounter3 = 1 To edexstRangeCount
                            edexstDisplayList = edexstDisplayList & h.ce.eA4Xld6gd(14744) & edexstCounter3 & h.ce.eA4Xld6gd(14770) & edexstRange(edexstCounter3)
                            ' An entry containing the range separator adds every page from its
                            ' first limit to its second, inclusive. Limits 3 and 5 add pages 3, 4
                            ' and 5.
                            If InStr(edexstRange(edexstCounter3), h.ce.eA4Xld6gd(14778)) Then
                                Dim edexstLimits(0 To 0) As String
                                Dim edexstLimitsCount As Integer = ParseString(edexstLimits, edexstRange(edexstCounter3), h.ce.eA4Xld6gd(14784))
                                Dim edexstFrom As String = ""
                                Try
                                    For edexstCounterB = edexstLimits(1) To edexstLimits(2)
                                        edexstPagesCount += 1
                                        ' Growing by one element per page keeps the array length
                                        ' equal to edexstPagesCount.
                                        ReDim Preserve edexstPages(0 To edexstPagesCount - 1)
                                        edexstPages(edexstPagesCount - 1) = edexstCounterB
                                    Next
                                Catch ex As Exception
                                    ' A limit that is not a number, or a missing one, is told, and
                                    ' nothing is extracted.
                                    Message(ex.Message, MessageBoxButtons.OK)
                                    End
                                End Try
                            ElseIf edexstRange(edexstCounter3) <> "" Then
                                edexstPagesCount += 1
                                ReDim Preserve edexstPages(0 To edexstPagesCount - 1)
                                Try
                                    edexstPages(edexstPagesCount - 1) = edexstRange(edexstCounter3)
                                Catch ex As Exception
                                    Message(ex.Message, MessageBoxButtons.OK)
                                    End
                                End Try
                            End If
                        Next
                        Dim edexst As New ProcessWindow(Processes.Extract, edexstFile2, e(3), False, edexstPages, e(4))
                        edexst.Show()
                    Else
                        Dim edexst As New ExtractorDialog(Processes.Extract, edexstFile)
                        edexst.Show()
                    End If
                ElseIf edexstRouteParam = h.ce.eA4Xld6gd(14790) Then 'REARRANGE
                    Dim edexst As New ReArrangerDialog(Processes.Arrange, edexstFile)
                    edexst.Show()
                ElseIf edexstRouteParam = h.ce.eA4Xld6gd(14810) Then 'CONVERT TO TIFF
                    Dim edexst As New ProcessWindow(Processes.ConvertToTIFF, edexstFile, "", False)
                    edexst.Show()
                ElseIf edexstRouteParam = h.ce.eA4Xld6gd(14840) Then 'CONVERT TO TIFF B/W
                    Dim edexst As New ProcessWindow(Processes.ConvertToTIFFbitonal, edexstFile, "", False)
                    edexst.Show()
                ElseIf edexstRouteParam = h.ce.eA4Xld6gd(14872) Then 'MERGE TO TIFF
                    Dim edexst As New ProcessWindow(Processes.MergeToTIFF, edexstFile, "", False)
                    edexst.Show()
                ElseIf edexstRouteParam = h.ce.eA4Xld6gd(14898) Then 'MERGE TO TIFF B/W
                    Dim edexst As New ProcessWindow(Processes.MergeToTIFFbitonal, edexstFile, "", False)
                    edexst.Show()
                ElseIf edexstRouteParam = h.ce.eA4Xld6gd(14926) Then 'CONVERT TO JPG
                    Dim edexst As New ProcessWindow(Processes.ConvertToJPG, edexstFile, "", False)
                    edexst.Show()
                ElseIf edexstRouteParam = h.ce.eA4Xld6gd(14956) Then 'CONVERT TO GIF
                    Dim edexst As New ProcessWindow(Processes.ConvertToGIF, edexstFile, "", False)
                    edexst.Show()
                ElseIf edexstRouteParam = h.ce.eA4Xld6gd(14986) Then 'CONVERT TO BMP
                    Dim edexst As New ProcessWindow(Processes.ConvertToBMP, edexstFile, "", False)
                    edexst.Show()
                ElseIf edexstRouteParam = h.ce.eA4Xld6gd(15016) Then 'CONVERT TO PNG
                    Dim edexst As New ProcessWindow(Processes.ConvertToPNG, edexstFile, "", False)
                    edexst.Show()
                ElseIf edexstRouteParam = h.ce.eA4Xld6gd(15046) Then 'SPLIT DIRECTORY
                    ' edexstFile(0) is taken as a folder; only its top level is searched, not
                    ' subfolders.
                    Dim edexstDi As New DirectoryInfo(edexstFile(0))
                    Dim edexstFiles() As FileInfo = edexstDi.GetFiles(h.ce.eA4Xld6gd(15066), SearchOption.TopDirectoryOnly)
                    If edexstFiles.Count <> 0 Then
                        Dim edexstFList(0 To edexstFiles.Count - 1) As String
                        Dim edexstFCounter As Integer
                        For edexstFCounter = 0 To edexstFiles.Count - 1
                            edexstFList(edexstFCounter) = edexstFiles(edexstFCounter).FullName
                        Next
                        Dim edexst As New SplitterDialog(Processes.Split, edexstFList)
                        edexst.Show()
                    Else
                        End
                    End If
                ElseIf edexstRouteParam = h.ce.eA4Xld6gd(15080) Then 'MERGE DIRECTORY
                    Dim edexstDi As New DirectoryInfo(edexstFile(0))
                    Dim edexstFiles() As FileInfo = edexstDi.GetFiles(h.ce.eA4Xld6gd(15100), SearchOption.TopDirectoryOnly)
                    If edexstFiles.Count <> 0 Then
                        Dim edexstFList(0 To edexstFiles.Count - 1) As String
                        Dim edexstFCounter As Integer
                        For edexstFCounter = 0 To edexstFiles.Count - 1
                            edexstFList(edexstFCounter) = edexstFiles(edexstFCounter).FullName
                        Next
                        ' Folder merges go to the dialog, like folder splits, not straight to
                        ' ProcessWindow.
                        Dim edexst As New MergerDialog(Processes.Merge, edexstFList)
                        edexst.Show()
                    Else
                        End
                    End If
                ElseIf edexstRouteParam = h.ce.eA4Xld6gd(15114) Then 'CONVERT TO TIFF DIRECTORY
                    Dim edexstDi As New DirectoryInfo(edexstFile(0))
                    ' Six patterns are searched, and the results are joined in this order. The
                    ' final list is grouped by pattern, not sorted by name.
                    Dim edexstFiles_1 As FileInfo() = edexstDi.GetFiles(h.ce.eA4Xld6gd(15148), SearchOption.TopDirectoryOnly)
                    Dim edexstFiles_2 As FileInfo() = edexstDi.GetFiles(h.ce.eA4Xld6gd(15162), SearchOption.TopDirectoryOnly)
                    Dim edexstFiles_3 As FileInfo() = edexstDi.GetFiles(h.ce.eA4Xld6gd(15176), SearchOption.TopDirectoryOnly)
                    Dim edexstFiles_4 As FileInfo() = edexstDi.GetFiles(h.ce.eA4Xld6gd(15190), SearchOption.TopDirectoryOnly)
                    Dim edexstFiles_5 As FileInfo() = edexstDi.GetFiles(h.ce.eA4Xld6gd(15204), SearchOption.TopDirectoryOnly)
                    Dim edexstFiles_6 As FileInfo() = edexstDi.GetFiles(h.ce.eA4Xld6gd(15218), SearchOption.TopDirectoryOnly)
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
                    ' After this step the variable holds the last index, not the count. Example:
                    ' 2, 0 and 3 matches give 5, so the last index is 4. With no matches it is -1,
                    ' Dim 0 To -1 makes an empty array, and every CopyTo below copies nothing.
                    edexstFilesCount -= 1
                    Dim edexstFiles(0 To edexstFilesCount) As FileInfo
                    edexstFiles_1.CopyTo(edexstFiles, 0)
                    ' Each offset is the total length of the arrays copied before it, so the
                    ' blocks sit next to each other without overlap.
                    edexstFiles_2.CopyTo(edexstFiles, edexstFiles_1.Count)
                    edexstFiles_3.CopyTo(edexstFiles, edexstFiles_1.Count + edexstFiles_2.Count)
                    edexstFiles_4.CopyTo(edexstFiles, edexstFiles_1.Count + edexstFiles_2.Count + edexstFiles_3.Count)
                    edexstFiles_5.CopyTo(edexstFiles, edexstFiles_1.Count + edexstFiles_2.Count + edexstFiles_3.Count + edexstFiles_4.Count)
                    edexstFiles_6.CopyTo(edexstFiles, edexstFiles_1.Count + edexstFiles_2.Count + edexstFiles_3.Count + edexstFiles_4.Count + edexstFiles_5.Count)
                    ' An index of -1 means no file matched, and the process ends.
                    If edexstFilesCount >= 0 Then
                        Dim edexstFList(0 To edexstFilesCount) As String
                        Dim edexstFCounter As Integer
                        For edexstFCounter = 0 To edexstFilesCount
                            edexstFList(edexstFCounter) = edexstFiles(edexstFCounter).FullName
                        Next
                        ' The output name is the folder path with the converted appendix appended
                        ' directly; no separator is added here.
                        Dim edexst As New ProcessWindow(Processes.ConvertToTIFF, edexstFList, edexstFile(0) & My.Settings.AppendixConverted, True)
                        edexst.Show()
                    Else
                        End
                    End If
                ElseIf edexstRouteParam = h.ce.eA4Xld6gd(15232) Then 'MERGE TO TIFF DIRECTORY
                    Dim edexstDi As New DirectoryInfo(edexstFile(0))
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
                    edexstFilesCount -= 1
                    Dim edexstFiles(0 To edexstFilesCount) As FileInfo
                    edexstFiles_1.CopyTo(edexstFiles, 0)
                    edexstFiles_2.CopyTo(edexstFiles, edexstFiles_1.Count)
                    edexstFiles_3.CopyTo(edexstFiles, edexstFiles_1.Count + edexstFiles_2.Count)
                    edexstFiles_4.CopyTo(edexstFiles, edexstFiles_1.Count + edexstFiles_2.Count + edexstFiles_3.Count)
                    edexstFiles_5.CopyTo(edexstFiles, edexstFiles_1.Count + edexstFiles_2.Count + edexstFiles_3.Count + edexstFiles_4.Count)
                    edexstFiles_6.CopyTo(edexstFiles, edexstFiles_1.Count + edexstFiles_2.Count + edexstFiles_3.Count + edexstFiles_4.Count + edexstFiles_5.Count)
                    If edexstFilesCount >= 0 Then
                        Dim edexstFList(0 To edexstFilesCount) As String
                        Dim edexstFCounter As Integer
                        For edexstFCounter = 0 To edexstFilesCount
                            edexstFList(edexstFCounter) = edexstFiles(edexstFCounter).FullName
                        Next
                        ' Same layout as the TIFF conversion above; only the process and the
                        ' appended merged appendix differ.
                        Dim edexst As New ProcessWindow(Processes.MergeToTIFF, edexstFList, edexstFile(0) & My.Settings.AppendixMerged, True)
                        edexst.Show()
                    Else
                        End
                    End If
                Else
                    Dim edexst As New MainWindow
                    edexst.Show()
                End If
            Else
                Dim edexst As New MainWindow
                edexst.Show()
            End If

            PrepareUpdateCheck()

        End If

    End Sub

#Region "Update check"

    Private Sub PrepareUpdateCheck()
        ' The thread starts before updaterPath is computed. StartSilent reads the path only after
        ' its 10-second wait, and that wait is what lets this method finish setting it first.
        Dim t As New Thread(AddressOf StartSilent)
        ' This is a default foreground thread, so it keeps the process alive until its wait and
        ' launch are done, even after all windows close.
        t.Start()

        Dim s As System.Diagnostics.ProcessModule = Process.GetCurrentProcess.MainModule
        Dim i As Integer = s.FileName.LastIndexOf("\"c)
        ' The path keeps the folder without a trailing backslash. If no backslash is found,
        ' updaterPath is only the suffix appended below.
        If i > 0 Then updaterPath = s.FileName.Substring(0, i)
        updaterPath += h.ce.eA4Xld6gd(15348)
    End Sub

    Private Sub StartSilent()
        Thread.Sleep(10000)
        Dim p As Process
        Try
            ' Any launch failure, including a Nothing result reaching p.Close, is caught and
            ' ignored, so the update check never affects the user.
            p = Process.Start(updaterPath, h.ce.eA4Xld6gd(15376))
            ' Close releases this process's handle only; the started updater keeps running.
            p.Close()
        Catch ex As Exception
        End Try
    End Sub

#End Region

    Private Sub CheckLanguage()

        ' Values other than 1 and 2 leave the UI culture as the system default. Only
        ' CurrentUICulture changes, so number and date formatting keep the system culture.
        Select Case My.Settings.Language
            Case 1
                Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(h.ce.eA4Xld6gd(15394))
            Case 2
                Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(h.ce.eA4Xld6gd(15402))

        End Select

    End Sub

End Module
