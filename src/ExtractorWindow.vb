Imports TIFFComposer.Helper

''' <summary>Extracts a range of pages from a TIFF, PDF or PostScript file.</summary>
Friend Class ExtractorWindow
    Inherits ToolWindow

    Friend ReadOnly Source As TextBox
    ''' <summary>
    ''' Filled by ShowPageCount whenever the source path changes.
    ''' </summary>
    Friend ReadOnly PageCount As New Label
    Friend ReadOnly Range As TextBox
    Friend ReadOnly Target As TextBox
    Friend ReadOnly Combine As CheckBox

    Friend Sub New()
        MyBase.New(My.Resources.ExtractorWindow.ExtractorButton)
        AddText(My.Resources.ExtractorWindow.DialogInfo)
        AddText(My.Resources.ExtractorWindow.DialogInfo2)
        Source = AddPath(My.Resources.Globals.SourceFile, My.Resources.Globals.FileDialogFilter_AllSupported_PDF)
        AddRow(My.Resources.Globals.Page_Count, PageCount)
        Range = AddRow(My.Resources.ExtractorWindow.EnterRange, New TextBox)
        AddText(My.Resources.ExtractorWindow.RangeDesc)
        Target = AddPath(My.Resources.Globals.TargetFolder, Nothing)
        Combine = AddRow(Nothing, New CheckBox With {.Text = My.Resources.ExtractorWindow.CombinePagesInOneTargetFile})
        AddButton(My.Resources.ExtractorWindow.ExtractorButton, AddressOf Extract)
        ' Each edit of the source path refreshes the page count.
        AddHandler Source.TextChanged, Sub() ShowPageCount(Source, PageCount)
    End Sub

    ''' <summary>The pages of a range, read as Startup's extract route reads it: parts at ',', and a-b is every page from a to b.</summary>
    Friend Shared Function RangePages(text As String) As List(Of Integer)
        ' "1,3-5,,8" gives 1, 3, 4, 5, 8, and the empty part is skipped. Duplicates stay, and
        ' "5-3" adds nothing because the loop never runs. Text that isn't a number, as in "a" or
        ' "3-", makes CInt throw InvalidCastException.
        Dim result As New List(Of Integer)
        Dim parts() As String = Nothing
        For i As Integer = 1 To ParseString(parts, text, ",")
            ' InStr returns a position, and any non-zero position counts as True.
            If InStr(parts(i), "-") Then
                Dim limits() As String = Nothing
                ParseString(limits, parts(i), "-")
                ' limits(1) and limits(2) are the parts before and after the first '-'; anything
                ' after a second '-' is ignored.
                For page As Integer = CInt(limits(1)) To CInt(limits(2))
                    result.Add(page)
                Next
            ElseIf parts(i) <> "" Then
                result.Add(CInt(parts(i)))
            End If
        Next
        Return result
    End Function

    Private Sub Extract()
        If Source.Text = "" Then
            Message(My.Resources.Globals.OpenPDFFile, MessageBoxButtons.OK)
        ElseIf Target.Text = "" Then
            Message(My.Resources.ExtractorWindow.SelectTarget, MessageBoxButtons.OK)
        Else
            Dim count As Integer
            Try
                ' The count is read first, so an unreadable source stops with its own message
                ' before the range is checked.
                count = Pages.PageCount(Source.Text)
            Catch ex As Exception
                Message(ex.Message, MessageBoxButtons.OK)
                Return
            End Try
            Dim chosen As List(Of Integer) = Nothing
            Try
                ' Only InvalidCastException is caught; it leaves chosen as Nothing, which is then
                ' reported as out of range.
                chosen = RangePages(Range.Text)
            Catch ex As InvalidCastException
            End Try
            ' A range that is empty, can't be read, or has any page outside 1 to count gets the
            ' same message with count. With 10 pages, "0-3" and "11" are both refused.
            If chosen Is Nothing OrElse chosen.Count = 0 OrElse chosen.Any(Function(page) page < 1 OrElse page > count) Then
                Message(String.Format(My.Resources.ExtractorWindow.OutOfRange, count), MessageBoxButtons.OK)
            Else
                ' Pages are passed in the order they were typed, duplicates included.
                Run(My.Resources.ExtractorWindow.Extracting_done, New ProcessWindow(Processes.Extract, {Source.Text}, Target.Text, False, chosen.ToArray(), Combine.Checked))
            End If
        End If
    End Sub

End Class

''' <summary>The extractor on the first file that the command line gives.</summary>
Friend Class ExtractorDialog
    Inherits ExtractorWindow

    Friend Sub New(process As Processes, files() As String)
        ' The first command-line file fills the source box. The handler from the base constructor
        ' is already attached, so the page count shows at once.
        Source.Text = files(0)
    End Sub

End Class
