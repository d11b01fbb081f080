Imports BitMiracle.LibTiff.Classic
Imports Resources = d.My.Resources

''' <summary>
''' Drives the windows through their buttons as a user would; every message is answered with
''' Support's Answer and logged in Said, and Dispose runs after each test.
''' </summary>
Public Class WindowTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Answer is No while every open form closes, so any question a closing form asks gets No;
        ' it then goes back to Yes, the value the other tests start from.
        Answer = DialogResult.No
        Application.OpenForms.Cast(Of Form)().ToList().ForEach(Sub(f) f.Close())
        Answer = DialogResult.Yes
    End Sub

    <Fact>
    Public Sub ASavedAppendixReachesTheNamesOfTheOutput()
        Dim folder As String = NewFolder()
        Dim source As String = MakeTiff(Path.Combine(folder, "doc.tif"), New Size(40, 30))
        Dim settings As New SettingsWindow
        ' Appendices is keyed by setting name; once saved, the split output for page 1 of doc.tif
        ' is named doc + "_page" + 1.
        settings.Appendices("AppendixSplit").Text = "_page"
        Click(settings, Resources.SettingsWindow.SaveChangesTxt)
        Try
            ShowAndWait(New ProcessWindow(Processes.Split, {source}, "", False))
            Assert.True(File.Exists(Path.Combine(folder, "doc_page1." & d.My.Settings.TIFFExtension)))
        Finally
            ' Reset and save again even when the assert fails, so later tests see the default
            ' appendix that the last line checks.
            Click(settings, Resources.SettingsWindow.ResetTxt)
            Click(settings, Resources.SettingsWindow.SaveChangesTxt)
        End Try
        Assert.Equal("- Split_Page_", d.My.Settings.AppendixSplit)
    End Sub

    <Fact>
    Public Sub TheMainWindowsButtonsOpenTheirWindowsAndMainMenuComesBack()
        Dim main As New MainWindow
        Dim opened As New List(Of Type)
        ' The captions are in the same order as the expected types, and each click's window is the
        ' last one in OpenForms; the product name is the caption that opens ComposerWindow.
        For Each caption As String In {Resources.SplitterWindow.SplitButton, Resources.MergerWindow.MergeButton, Resources.ExtractorWindow.ExtractorButton, Resources.ReArrangerWindow.RearrangeButton,
                                       Resources.ConverterWindow.ConvertButton, d.My.Application.Info.ProductName, Resources.MainWindow.SettingsButton, Resources.Globals.AboutButton}
            Click(main, caption)
            opened.Add(Application.OpenForms(Application.OpenForms.Count - 1).GetType())
        Next
        Assert.Equal({GetType(SplitterWindow), GetType(MergerWindow), GetType(ExtractorWindow), GetType(ReArrangerWindow), GetType(ConverterWindow), GetType(ComposerWindow), GetType(SettingsWindow), GetType(AboutDialog)}, opened)
        main.Close()
        Dim splitter As SplitterWindow = Application.OpenForms.OfType(Of SplitterWindow)().First()
        ' With the main window closed, ShowMainMenu finds none open, makes a new one and closes
        ' the splitter, which leaves exactly one MainWindow.
        Click(splitter, Resources.Globals.MainMenuButton)
        Assert.True(splitter.IsDisposed)
        Assert.Single(Application.OpenForms.OfType(Of MainWindow)())
    End Sub

    <Fact>
    Public Sub TheSplitterGivesEachFileASubfolderNamedAfterIt()
        Dim folder As String = NewFolder()
        Dim first As String = MakeTiff(Path.Combine(folder, "a.tif"), New Size(40, 30), New Size(50, 20))
        Dim second As String = MakeTiff(Path.Combine(folder, "b.tif"), New Size(60, 10))
        ' SplitterDialog fills Source with both paths joined by "; ", so Split sees two files.
        Dim splitter As New SplitterDialog(Processes.Split, {first, second})
        splitter.Target.Text = Path.Combine(folder, "out")
        splitter.Subfolders.Checked = True
        Click(splitter, Resources.SplitterWindow.SplitButton)
        Dim ext As String = "." & d.My.Settings.TIFFExtension
        ' With Subfolders, each file's pages go to a folder under out named after the file without
        ' its extension: a's second page, 50 by 20, is out\a\a + AppendixSplit + 2.
        Assert.Equal({(50, 20, 8, Compression.LZW)}, TiffPages(Path.Combine(folder, "out", "a", "a" & d.My.Settings.AppendixSplit & 2 & ext)))
        Assert.True(File.Exists(Path.Combine(folder, "out", "b", "b" & d.My.Settings.AppendixSplit & 1 & ext)))
        ' Run tells the done text once after all its jobs, so two files still give one message.
        Assert.Equal({Resources.SplitterWindow.Splitting_done}, Said)
    End Sub

    <Fact>
    Public Sub TheMergerMergesToBitonalAndAsksBeforeOverwriting()
        Dim folder As String = NewFolder()
        Dim target As String = Path.Combine(folder, "all.tif")
        Dim merger As New MergerDialog(Processes.Merge, {MakeTiff(Path.Combine(folder, "a.tif"), New Size(40, 30)), MakeTiff(Path.Combine(folder, "b.tif"), New Size(50, 20))})
        merger.Target.Text = target
        merger.Bitonal.Checked = True
        Click(merger, Resources.MergerWindow.MergeButton)
        Assert.Equal({(40, 30, 1, Compression.CCITTFAX4), (50, 20, 1, Compression.CCITTFAX4)}, TiffPages(target))
        ' The second merge finds the target present and asks; answering No leaves the 1-bit file
        ' in place, and no second done text is told.
        Answer = DialogResult.No
        merger.Bitonal.Checked = False
        Click(merger, Resources.MergerWindow.MergeButton)
        Assert.Equal({Resources.MergerWindow.Merging_done, Resources.MergerWindow.TargetExists}, Said)
        Assert.Equal(1, TiffPages(target)(0).Bits)
    End Sub

    <Fact>
    Public Sub PagesWithoutAResolutionAreMergedAtTheDefaultOne()
        Dim folder As String = NewFolder()
        Dim jpeg As String = Path.Combine(folder, "a.jpg"), tiff As String = Path.Combine(folder, "b.tif"), target As String = Path.Combine(folder, "all.tif")
        ' An unpainted 40 by 30 bitmap is saved both as JPEG and as TIFF, which gives two one-page
        ' sources of the same size.
        Using bmp As New Bitmap(40, 30)
            bmp.Save(jpeg, Imaging.ImageFormat.Jpeg)
            bmp.Save(tiff, Imaging.ImageFormat.Tiff)
        End Using
        Dim merger As New MergerDialog(Processes.Merge, {jpeg, tiff})
        merger.Target.Text = target
        Click(merger, Resources.MergerWindow.MergeButton)
        Assert.Equal({(40, 30, 8, Compression.LZW), (40, 30, 8, Compression.LZW)}, TiffPages(target))
        Using merged As Image = Image.FromFile(target)
            Assert.Equal(96.0F, merged.HorizontalResolution)
        End Using
    End Sub

    <Fact>
    Public Sub TheConverterHandsOnTheChosenFormat()
        Dim folder As String = NewFolder()
        Dim converter As New ConverterWindow
        converter.Files.Items.Add(MakeTiff(Path.Combine(folder, "doc.tif"), New Size(40, 30)))
        converter.Target.Text = Path.Combine(folder, "out")
        converter.Bitonal.Checked = True
        Click(converter, Resources.ConverterWindow.ConvertButton)
        Assert.Equal({(40, 30, 1, Compression.CCITTFAX4)}, TiffPages(Path.Combine(folder, "out", "doc" & d.My.Settings.AppendixConverted & "." & d.My.Settings.TIFFExtension)))
        ' Formats(4) is the choice that ends in a .png file, as the next assert shows.
        converter.Formats(4).Checked = True
        Click(converter, Resources.ConverterWindow.ConvertButton)
        Assert.True(File.Exists(Path.Combine(folder, "out", "doc" & d.My.Settings.AppendixConverted & ".png")))
    End Sub

    <Fact>
    Public Sub AnEmptyFieldIsRefusedAndNothingRuns()
        NewFolder()
        Click(New SplitterWindow, Resources.SplitterWindow.SplitButton)
        Click(New MergerWindow, Resources.MergerWindow.MergeButton)
        Dim merger As New MergerDialog(Processes.Merge, {"a.tif"})
        Click(merger, Resources.MergerWindow.MergeButton)
        Click(New ConverterWindow, Resources.ConverterWindow.ConvertButton)
        Click(New ExtractorWindow, Resources.ExtractorWindow.ExtractorButton)
        ' Each refusal tells one message and the window goes no further: an empty splitter, an
        ' empty merger, a merger with a file but no target, an empty converter, and an extractor
        ' with no PDF, in that order.
        Assert.Equal({Resources.SplitterWindow.Select_File_to_split, Resources.MergerWindow.SelectFiles, Resources.MergerWindow.SelectTarget,
                      Resources.ConverterWindow.SelectFile, Resources.Globals.OpenPDFFile}, Said)
        Assert.Empty(Application.OpenForms.OfType(Of ProcessWindow)())
    End Sub

    <Fact>
    Public Sub TheExtractorTakesARangeOfPairsAndSinglePagesInOrder()
        Dim folder As String = NewFolder()
        Dim extractor As New ExtractorDialog(Processes.Extract, {MakeTiff(Path.Combine(folder, "doc.tif"), New Size(40, 30), New Size(50, 20), New Size(60, 10), New Size(70, 5))})
        extractor.Target.Text = Path.Combine(folder, "out")
        ' Parts are taken in the order typed, so "4,1-2" gives pages 4, 1, 2 with widths 70, 40,
        ' 50; the name joins the first and last page given, "4-2".
        extractor.Range.Text = "4,1-2"
        extractor.Combine.Checked = True
        Click(extractor, Resources.ExtractorWindow.ExtractorButton)
        Assert.Equal({70, 40, 50}, TiffPages(Path.Combine(folder, "out", "doc" & d.My.Settings.AppendixExtracted & "4-2." & d.My.Settings.TIFFExtension)).Select(Function(p) p.Width))
        ' PageCount shows 4, the page count of the single source file.
        Assert.Equal("4", extractor.PageCount.Text)
    End Sub

    <Fact>
    Public Sub TheExtractorRefusesAPagePastTheEnd()
        Dim folder As String = NewFolder()
        Dim extractor As New ExtractorDialog(Processes.Extract, {MakeTiff(Path.Combine(folder, "doc.tif"), New Size(40, 30), New Size(50, 20))})
        extractor.Target.Text = Path.Combine(folder, "out")
        extractor.Range.Text = "1-3"
        Click(extractor, Resources.ExtractorWindow.ExtractorButton)
        ' Range 1-3 against two pages is refused with the page count, 2, and no output folder is
        ' made, so the check comes before any writing.
        Assert.Equal({String.Format(Resources.ExtractorWindow.OutOfRange, 2)}, Said)
        Assert.False(Directory.Exists(Path.Combine(folder, "out")))
    End Sub

    <Fact>
    Public Sub TheRearrangerWritesMovedAndTurnedPagesInTheirNewOrder()
        Dim folder As String = NewFolder()
        Dim rearranger As New ReArrangerDialog(Processes.Arrange, {MakeTiff(Path.Combine(folder, "doc.tif"), New Size(40, 30), New Size(50, 20), New Size(60, 10))})
        rearranger.PageList.SelectedIndex = 2
        ' Start with A, B, C and C selected: up gives A, C, B, up again gives C, A, B, and down
        ' gives A, C, B; the turn makes C 10 by 60, as the expected sizes show.
        rearranger.MovePage(-1)
        rearranger.MovePage(-1)
        rearranger.MovePage(1)
        rearranger.RotatePage()
        rearranger.Target.Text = Path.Combine(folder, "new")
        Click(rearranger, Resources.ReArrangerWindow.RearrangeButton)
        Assert.Equal({(40, 30), (10, 60), (50, 20)}, TiffPages(Path.Combine(folder, "new." & d.My.Settings.TIFFExtension)).Select(Function(p) (p.Width, p.Height)))
        Assert.Equal({Resources.ReArrangerWindow.Rearranging_done}, Said)
    End Sub

    <Fact>
    Public Sub TwoTargetsHoldTheSourcePagesGivenThemInOrder()
        Dim folder As String = NewFolder()
        Dim first As String = MakeTiff(Path.Combine(folder, "a.tif"), New Size(40, 30), New Size(50, 20))
        Dim second As String = MakeTiff(Path.Combine(folder, "b.tif"), New Size(60, 10))
        Dim composer As New ComposerWindow({first, second})
        ' Selects a source and some of its pages, then adds them to the target added last.
        Dim give = Sub(source As Integer, pages() As Integer)
                       composer.Sources.SelectedIndex = source
                       composer.SourcePages.ClearSelected()
                       Array.ForEach(pages, Sub(p) composer.SourcePages.SetSelected(p, True))
                       composer.AddSelectedPages()
                   End Sub
        composer.AddTarget(Path.Combine(folder, "one.tif"))
        give(1, {0})
        ' Pages {1, 0} are selected in that order but land as widths 40, 50, so selected pages are
        ' added in list order, after b's page 0 of width 60.
        give(0, {1, 0})
        composer.AddTarget(Path.Combine(folder, "two.tif"))
        give(0, {1})
        Assert.True(composer.SaveAll())
        Assert.Equal({60, 40, 50}, TiffPages(Path.Combine(folder, "one.tif")).Select(Function(p) p.Width))
        Assert.Equal({50}, TiffPages(Path.Combine(folder, "two.tif")).Select(Function(p) p.Width))
    End Sub

    <Fact>
    Public Sub AScannedPageEndsInATargetAndItsFileIsGoneAfterSaving()
        Dim folder As String = NewFolder()
        Dim composer As New ComposerWindow({})
        ' No answers the scanner's question whether to scan another page, so one scan is made and
        ' that question is the only message.
        Answer = DialogResult.No
        Dim scanner As New ScannerWindow(composer)
        scanner.Preset.SelectedIndex = 3
        scanner.Scan()
        Dim scanned As String = composer.Scanned.Single()
        composer.AddTarget(Path.Combine(folder, "scan.tif"))
        composer.SourcePages.SetSelected(0, True)
        composer.AddSelectedPages()
        Assert.True(composer.SaveAll())
        ' Preset 3 scans 1275 by 1650 pixels at 150 dpi, which is 8.5 by 11 inches, and the page
        ' is saved as 1-bit CCITT G4.
        Assert.Equal({(1275, 1650, 1, Compression.CCITTFAX4)}, TiffPages(Path.Combine(folder, "scan.tif")))
        Using saved As Image = Image.FromFile(Path.Combine(folder, "scan.tif"))
            Assert.Equal(150.0F, saved.HorizontalResolution)
        End Using
        ' The scanned page's own file is removed once SaveAll has written the target.
        Assert.False(File.Exists(scanned))
        Assert.Equal({Resources.Scanner.ScanAnotherPage}, Said)
    End Sub

    <Fact>
    Public Sub AKeyIsRefusedByTheServerAndAnEmptyOneBeforeIt()
        NewFolder()
        Dim licence As New LicInfoWindow
        licence.Key.Text = "ABCD-1234-EFGH"
        ' A non-empty key reaches LicenceServer.Activate, which answers NotValid, so LicNotValid
        ' is told.
        licence.Register()
        licence.Key.Text = " "
        ' A key of one space is refused with KeyNotValid instead.
        licence.Register()
        Assert.Equal({Resources.ProgressBar.LicNotValid, Resources.Globals.KeyNotValid}, Said)
        ' jt needs both a saved key and acceptance by LicenceServer.Accepts, which refuses every
        ' licence.
        Assert.False(c.au.jt())
    End Sub

End Class
