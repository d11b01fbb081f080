Imports TIFFComposer.Helper
Imports System.IO

''' <summary>Splits multi-page TIFF files into one TIFF for each page.</summary>
Friend Class SplitterWindow
    Inherits ToolWindow

    ''' <summary>
    ''' Holds one or more paths separated by ';'; Paths trims each part and drops empty ones, so
    ''' "a.tif; ;b.tif" gives two files.
    ''' </summary>
    Friend ReadOnly Source As TextBox
    Friend ReadOnly PageCount As New Label
    Friend ReadOnly Target As TextBox
    Friend ReadOnly Subfolders As CheckBox
    Friend ReadOnly ShowFiles As CheckBox

    Friend Sub New()
        MyBase.New(My.Resources.SplitterWindow.SplitButton)
        AddText(My.Resources.SplitterWindow.DialogInfo)
        Source = AddPath(My.Resources.Globals.SourceFile, My.Resources.Globals.FileDialogFilter_TIFF)
        AddRow(My.Resources.Globals.Page_Count, PageCount)
        ' Target is picked as a folder (no filter); left empty it is passed on as "" unless
        ' Subfolders is checked, when each file's own folder is used instead.
        Target = AddPath(My.Resources.SplitterWindow.Specifiy_Target_File, Nothing)
        Subfolders = AddRow(Nothing, New CheckBox With {.Text = My.Resources.SplitterWindow.CreateSubfolders})
        ShowFiles = AddRow(Nothing, New CheckBox With {.Text = My.Resources.SplitterWindow.ShowFiles_after_splitting})
        AddButton(My.Resources.SplitterWindow.SplitButton, AddressOf Split)
        ' Each edit of Source recounts pages, and a number shows only when the box holds exactly
        ' one existing file.
        AddHandler Source.TextChanged, Sub() ShowPageCount(Source, PageCount)
    End Sub

    ''' <summary>
    ''' With Subfolders, each file gets its own job, run one after another: C:\x\a.tif with Target
    ''' "out" goes to out\a, or to C:\x\a when Target is empty.
    ''' </summary>
    Private Sub Split()
        Dim files() As String = Paths(Source)
        If files.Length = 0 Then
            Message(My.Resources.SplitterWindow.Select_File_to_split, MessageBoxButtons.OK)
        ElseIf Subfolders.Checked Then
            Run(My.Resources.SplitterWindow.Splitting_done, files.Select(Function(file) New ProcessWindow(Processes.Split, {file},
                Path.Combine(If(Target.Text = "", Path.GetDirectoryName(Path.GetFullPath(file)), Target.Text), Path.GetFileNameWithoutExtension(file)), ShowFiles.Checked)).ToArray())
        Else
            Run(My.Resources.SplitterWindow.Splitting_done, New ProcessWindow(Processes.Split, files, Target.Text, ShowFiles.Checked))
        End If
    End Sub

End Class

''' <summary>The splitter on the files that the command line gives.</summary>
Friend Class SplitterDialog
    Inherits SplitterWindow

    Friend Sub New(process As Processes, files() As String)
        ' Setting the text fires Source.TextChanged, so the page count of a single file shows at
        ' once.
        Source.Text = String.Join("; ", files)
    End Sub

End Class
