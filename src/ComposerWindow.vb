Imports System.IO
Imports TIFFComposer.Helper

''' <summary>Composes target TIFFs from the pages of source files and of scanned pages.</summary>
Friend Class ComposerWindow
    Inherits ToolWindow

    ''' <summary>A page of a source or target, shown as its file's name and page number.</summary>
    Friend Class ComposedPage
        ''' <summary>
        ''' The path of the file the page was read from; ToString shows only its name.
        ''' </summary>
        Friend File As String
        ''' <summary>
        ''' The page's 1-based position in File, fixed when the file was read.
        ''' </summary>
        Friend Number As Integer
        ''' <summary>
        ''' The page whose Image is previewed on double-click and written by SaveAll.
        ''' </summary>
        Friend Page As Page

        Public Overrides Function ToString() As String
            ' For a page 3 of "C:\in\scan.tif" the list shows "scan.tif - 3".
            Return Path.GetFileName(File) & " - " & Number
        End Function
    End Class

    ''' <summary>A target file and its pages; Saved while nothing changed since it was written or opened.</summary>
    Friend Class Target
        Friend File As String
        ''' <summary>
        ''' SaveAll writes pages in this list's order. The entries are the same ComposedPage objects
        ''' as in the sources' lists, so a page added twice appears twice.
        ''' </summary>
        Friend ReadOnly Pages As New List(Of ComposedPage)
        Friend Saved As Boolean

        Public Overrides Function ToString() As String
            ' A target with changes shows a trailing mark, e.g. "out.tif *".
            Return Path.GetFileName(File) & If(Saved, "", " *")
        End Function
    End Class

    ''' <summary>
    ''' Holds source paths as strings; each one is a key of loaded.
    ''' </summary>
    Friend ReadOnly Sources As New ListBox With {.Height = 90, .HorizontalScrollbar = True}
    ''' <summary>
    ''' MultiExtended lets several pages be picked for AddSelectedPages; the items are ComposedPage
    ''' objects.
    ''' </summary>
    Friend ReadOnly SourcePages As New ListBox With {.Height = 110, .SelectionMode = SelectionMode.MultiExtended}
    ''' <summary>
    ''' Holds Target objects, whose ToString gives the shown text.
    ''' </summary>
    Friend ReadOnly Targets As New ListBox With {.Height = 90, .HorizontalScrollbar = True}
    Friend ReadOnly TargetPages As New ListBox With {.Height = 110}
    ''' <summary>The temporary files of scanned pages, deleted once the targets are saved.</summary>
    Friend ReadOnly Scanned As New List(Of String)
    Private ReadOnly ScannedList As New Label With {.AutoSize = True}
    ''' <summary>
    ''' Pages read from each source, keyed by path. AddSources skips paths already here, so each
    ''' file is read and listed once.
    ''' </summary>
    Private ReadOnly loaded As New Dictionary(Of String, List(Of ComposedPage))

    Friend Sub New(files() As String)
        MyBase.New(My.Resources.ComposerWindow.SaveAllTargets)
        ClientSize = New Size(760, 600)
        AddRow(My.Resources.Globals.SourceFiles, Sources, Column(
            (My.Resources.Globals.BrowseButton, Sub() AddSources(Pick(My.Resources.Globals.FileDialogFilter_AllSupported, multiple:=True, title:=My.Resources.ComposerWindow.OpenSourceFile))),
            (My.Resources.Globals.RemoveFile, AddressOf RemoveSource),
            (My.Resources.Globals.RemoveAllButton, Sub() Array.ForEach(Sources.Items.Cast(Of String)().ToArray(), AddressOf RemoveSourceFile)),
            (My.Resources.Scanner.StartScannerButton, Sub() Call New ScannerWindow(Me).ShowDialog(Me))))
        AddRow(My.Resources.Globals.SourceFile, SourcePages, Column((">>", AddressOf AddSelectedPages)))
        AddRow(My.Resources.Globals.TargetFiles, Targets, Column(("+", AddressOf NewTarget), (My.Resources.ComposerWindow.OpenTargetFile, AddressOf OpenTarget)))
        AddRow(My.Resources.Globals.TargetFile, TargetPages)
        AddText(My.Resources.ComposerWindow.ScanPages)
        AddRow(Nothing, ScannedList)
        AddText(My.Resources.Globals.DeleteScannedPages)
        AddButton(My.Resources.ComposerWindow.SaveAllTargets, AddressOf SaveAll)
        Dim tip As New ToolTip
        For Each list As ListBox In {SourcePages, TargetPages}
            tip.SetToolTip(list, My.Resources.Globals.PreviewTip)
            ' A per-iteration local, so each handler previews from the list it is attached to.
            Dim pages As ListBox = list
            ' A double-click with no selected page does nothing.
            AddHandler list.DoubleClick, Sub() If pages.SelectedItem IsNot Nothing Then ShowPreview(CType(pages.SelectedItem, ComposedPage).Page.Image)
        Next
        ' Looking up loaded needs every item of Sources to have an entry; AddSources and
        ' RemoveSourceFile keep the two in step. With no selection the page list is cleared.
        AddHandler Sources.SelectedIndexChanged, Sub() ShowPages(SourcePages, If(Sources.SelectedItem Is Nothing, Nothing, loaded(CStr(Sources.SelectedItem))))
        AddHandler Targets.SelectedIndexChanged, Sub() ShowPages(TargetPages, If(Targets.SelectedItem Is Nothing, Nothing, CType(Targets.SelectedItem, Target).Pages))
        ' Files are added after the handlers are attached, so selecting each added file fills
        ' SourcePages.
        AddSources(files)
    End Sub

    ''' <summary>A column of buttons.</summary>
    Private Shared Function Column(ParamArray buttons() As (Caption As String, Click As Action)) As FlowLayoutPanel
        Dim panel As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .AutoSize = True, .WrapContents = False}
        For Each button In buttons
            ' Copied into a local so each button's handler calls its own action.
            Dim click As Action = button.Click
            Dim control As New Button With {.Text = button.Caption, .AutoSize = True}
            AddHandler control.Click, Sub() click()
            panel.Controls.Add(control)
        Next
        Return panel
    End Function

    Private Shared Sub ShowPages(list As ListBox, pages As List(Of ComposedPage))
        list.Items.Clear()
        If pages IsNot Nothing Then list.Items.AddRange(pages.ToArray())
    End Sub

    ''' <summary>Adds source files with their pages; one that can't be read is told and left out.</summary>
    Friend Sub AddSources(files() As String)
        ' A Nothing array adds nothing.
        If files Is Nothing Then Return
        ' Where is evaluated as the loop runs. A path repeated in the same array is skipped once
        ' its first copy is loaded, but is tried again if that first copy failed.
        For Each file As String In files.Where(Function(f) Not loaded.ContainsKey(f))
            Try
                Dim found As List(Of Page) = ReadPages(file)
                ' Pages are numbered from 1: the page at index 0 gets Number 1.
                loaded(file) = found.Select(Function(p, i) New ComposedPage With {.File = file, .Number = i + 1, .Page = p}).ToList()
                Sources.Items.Add(file)
                ' Each added file becomes the selection, so the pages of the last readable file
                ' are shown.
                Sources.SelectedItem = file
            Catch ex As Exception
                ' An unreadable file is reported by its exception message and the loop goes on;
                ' nothing is added to loaded or Sources for it.
                Message(ex.Message, MessageBoxButtons.OK)
            End Try
        Next
    End Sub

    ''' <summary>Adds a scanned page's temporary file as a source.</summary>
    Friend Sub AddScanned(file As String)
        Scanned.Add(file)
        ' One temporary file name per line; two scans show two lines.
        ScannedList.Text = String.Join(vbLf, Scanned.Select(Function(f) Path.GetFileName(f)))
        AddSources({file})
    End Sub

    Private Sub RemoveSource()
        If Sources.SelectedItem IsNot Nothing Then RemoveSourceFile(CStr(Sources.SelectedItem))
    End Sub

    Private Sub RemoveSourceFile(file As String)
        ' Pages already copied from this source stay in their targets, since targets hold their
        ' own references.
        loaded.Remove(file)
        Sources.Items.Remove(file)
        SourcePages.Items.Clear()
    End Sub

    ''' <summary>Adds a target file; one that exists is opened as a TIFF and keeps its pages.</summary>
    Friend Function AddTarget(file As String) As Target
        ' An existing file starts as saved, since its pages are read as they are on disk; a
        ' missing file has nothing written yet.
        Dim added As New Target With {.File = file, .Saved = IO.File.Exists(file)}
        ' ReadPages can throw on an unreadable file before the target is listed. OpenTarget
        ' catches that and reports the message.
        If added.Saved Then added.Pages.AddRange(ReadPages(file).Select(Function(p, i) New ComposedPage With {.File = file, .Number = i + 1, .Page = p}))
        Targets.Items.Add(added)
        Targets.SelectedItem = added
        Return added
    End Function

    ''' <summary>Asks the name of a new target, offering the first source's name with the composed appendix.</summary>
    Private Sub NewTarget()
        ' With a first source "C:\in\scan.pdf" and the default settings, the offered name is
        ' "scan- Composed.tif"; with no sources nothing is offered.
        Dim offered As String = If(Sources.Items.Count = 0, "", Path.GetFileNameWithoutExtension(CStr(Sources.Items(0))) & My.Settings.AppendixComposed & "." & My.Settings.TIFFExtension)
        ' The title is formatted with the number this target will have, e.g. 2 when one target is
        ' already listed.
        Dim picked() As String = Pick(My.Resources.Globals.FileDialogFilter_TIFF, True, title:=String.Format(My.Resources.ComposerWindow.NewTargetFile, Targets.Items.Count + 1), offered:=offered)
        ' Marked unsaved even when the chosen file exists, so SaveAll writes it again with the
        ' pages AddTarget read from it.
        If picked IsNot Nothing Then AddTarget(picked(0)).Saved = False
    End Sub

    Private Sub OpenTarget()
        Dim picked() As String = Pick(My.Resources.Globals.FileDialogFilter_TIFF, title:=My.Resources.ComposerWindow.OpenTargetFile)
        If picked Is Nothing Then Return
        Try
            AddTarget(picked(0))
        Catch ex As Exception
            Message(ex.Message, MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>The selected source pages go, in order, to the end of the selected target.</summary>
    Friend Sub AddSelectedPages()
        Dim target As Target = CType(Targets.SelectedItem, Target)
        ' With no target selected the cast yields Nothing and no pages are added.
        If target Is Nothing Then Return
        ' SelectedItems follows list order, so the pages keep their source order whatever order
        ' they were clicked in.
        target.Pages.AddRange(SourcePages.SelectedItems.Cast(Of ComposedPage)())
        target.Saved = False
        ' Setting the item again makes the ListBox redraw its text, so the unsaved mark appears.
        Targets.Items(Targets.SelectedIndex) = target
        ShowPages(TargetPages, target.Pages)
    End Sub

    ''' <summary>Writes every unsaved target; once all are saved, the scanned pages' files are deleted.</summary>
    Friend Function SaveAll() As Boolean
        ' The title is swapped for a saving text during the writes and restored after them.
        Dim title As String = Text
        Text = My.Resources.ComposerWindow.SavingTitle
        Dim failed As Boolean = False
        For i As Integer = 0 To Targets.Items.Count - 1
            Dim target As Target = CType(Targets.Items(i), Target)
            If target.Saved Then Continue For
            Try
                ' A failing write leaves the target unsaved and the loop goes on with the rest. No
                ' single message is shown; one general message follows the loop.
                WriteTiff(target.Pages.Select(Function(p) p.Page).ToList(), target.File)
                target.Saved = True
                ' Redraws the item so the unsaved mark disappears.
                Targets.Items(i) = target
            Catch ex As Exception
                failed = True
            End Try
        Next
        Text = title
        If failed Then
            Message(My.Resources.ComposerWindow.AskSavingFiles, MessageBoxButtons.OK)
        Else
            ' Scanned files are deleted only when no write failed; otherwise they stay for another
            ' attempt.
            Scanned.ForEach(Sub(f) IO.File.Delete(f))
            Scanned.Clear()
            ScannedList.Text = ""
        End If
        ' True also when nothing needed saving.
        Return Not failed
    End Function

    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        ' The question is asked only if some target is unsaved.
        If Targets.Items.Cast(Of Target)().Any(Function(t) Not t.Saved) Then
            Select Case Message(My.Resources.Globals.Question_Save, MessageBoxButtons.YesNoCancel)
                Case DialogResult.Yes
                    ' Yes saves the targets, and the window stays open if any of them failed. No
                    ' closes without saving, and Cancel keeps the window open.
                    e.Cancel = Not SaveAll()
                Case DialogResult.Cancel
                    e.Cancel = True
            End Select
        End If
        ' Called after e.Cancel is decided, so the base handling sees the answer.
        MyBase.OnFormClosing(e)
    End Sub

End Class
