Imports System.Drawing.Imaging
Imports BitMiracle.LibTiff.Classic

''' <summary>
''' Runs each kind of job through ProcessWindow directly, waits for the window to close itself, then
''' reads back what it wrote.
''' </summary>
Public Class ProcessWindowTests

    <Fact>
    Public Sub SplitWritesEachPageAsItsOwnTiff()
        Dim folder As String = NewFolder()
        ' Three pages, 40 by 30, 50 by 20 and 60 by 10, each filled with its own colour.
        Dim source As String = MakeTiff(Path.Combine(folder, "doc.tif"), New Size(40, 30), New Size(50, 20), New Size(60, 10))
        ShowAndWait(New ProcessWindow(Processes.Split, {source}, Path.Combine(folder, "out"), False))
        For n As Integer = 1 To 3
            Dim written = TiffPages(Path.Combine(folder, "out", "doc" & d.My.Settings.AppendixSplit & n & "." & d.My.Settings.TIFFExtension))
            ' Page n of doc.tif becomes its own one-page file, numbered from 1: n = 1 gives 40 by
            ' 30 and n = 3 gives 60 by 10, each kept at 8 bits with LZW.
            Assert.Equal({(30 + 10 * n, 40 - 10 * n, 8, Compression.LZW)}, written)
        Next
    End Sub

    <Fact>
    Public Sub MergeToBitonalPutsAllPagesInOrderInOneG4Tiff()
        Dim folder As String = NewFolder()
        Dim first As String = MakeTiff(Path.Combine(folder, "a.tif"), New Size(40, 30), New Size(50, 20))
        Dim second As String = Path.Combine(folder, "b.png")
        Call New Bitmap(70, 25).Save(second, ImageFormat.Png)
        ShowAndWait(New ProcessWindow(Processes.MergeToTIFFbitonal, {first, second}, Path.Combine(folder, "all"), False))
        ' Pages keep source order across files, with a.tif's two pages before the PNG, and every
        ' page is turned into 1-bit CCITT G4.
        Assert.Equal({(40, 30, 1, Compression.CCITTFAX4), (50, 20, 1, Compression.CCITTFAX4), (70, 25, 1, Compression.CCITTFAX4)},
                     TiffPages(Path.Combine(folder, "all." & d.My.Settings.TIFFExtension)))
    End Sub

    <Fact>
    Public Sub ExtractWithCombineRendersTheChosenPdfPagesIntoOneTiff()
        Dim folder As String = NewFolder()
        Dim pdf As String = MakePdf(Path.Combine(folder, "doc.pdf"), 4)
        ' Pages 2 and 4 are combined into one file, and its name carries the first and last page,
        ' "2-4".
        ShowAndWait(New ProcessWindow(Processes.Extract, {pdf}, folder, False, {2, 4}, True))
        Dim written = TiffPages(Path.Combine(folder, "doc" & d.My.Settings.AppendixExtracted & "2-4." & d.My.Settings.TIFFExtension))
        Assert.Equal(2, written.Count)
        Assert.All(written, Sub(p) Assert.Equal((1, Compression.CCITTFAX4), (p.Bits, p.Compression)))
        ' An A4 page is 595 points wide at 72 points per inch, so at PDFResolution dpi the width
        ' is PDFResolution * 595 \ 72; at 200 dpi that is 1652, and two pixels either way allow
        ' for rounding.
        Assert.InRange(written(0).Width, d.My.Settings.PDFResolution * 595 \ 72 - 2, d.My.Settings.PDFResolution * 595 \ 72 + 2)
    End Sub

    <Fact>
    Public Sub ArrangeWritesThePagesInTheGivenOrderWithTheirTurns()
        Dim folder As String = NewFolder()
        Dim source As String = MakeTiff(Path.Combine(folder, "doc.tif"), New Size(40, 30), New Size(50, 20), New Size(60, 10))
        ' Order {3, 1, 2} with turns {0, 1, 0} turns only the page placed second, source page 1,
        ' so its 40 by 30 becomes 30 by 40; an empty target writes beside the source.
        ShowAndWait(New ProcessWindow(Processes.Arrange, {source}, "", False, {3, 1, 2}, turns:={0, 1, 0}))
        Assert.Equal({(60, 10, 8, Compression.LZW), (30, 40, 8, Compression.LZW), (50, 20, 8, Compression.LZW)},
                     TiffPages(Path.Combine(folder, "doc" & d.My.Settings.AppendixRearranged & "." & d.My.Settings.TIFFExtension)))
    End Sub

    <Fact>
    Public Sub ConvertToTiffMakesOneTiffOfEachFileBesideIt()
        Dim folder As String = NewFolder()
        Dim png As String = Path.Combine(folder, "pic.png")
        Call New Bitmap(33, 44).Save(png, ImageFormat.Png)
        ShowAndWait(New ProcessWindow(Processes.ConvertToTIFF, {png}, "", False))
        Assert.Equal({(33, 44, 8, Compression.LZW)}, TiffPages(Path.Combine(folder, "pic" & d.My.Settings.AppendixConverted & "." & d.My.Settings.TIFFExtension)))
    End Sub

    <Fact>
    Public Sub ConvertToJpgNumbersThePagesOfAMultiPageFile()
        Dim folder As String = NewFolder()
        Dim source As String = MakeTiff(Path.Combine(folder, "doc.tif"), New Size(40, 30), New Size(50, 20))
        ShowAndWait(New ProcessWindow(Processes.ConvertToJPG, {source}, Path.Combine(folder, "jpg"), False))
        For n As Integer = 1 To 2
            ' A multi-page source gives one JPEG per page, named with "_" and the page number, and
            ' page n is 30 + 10n pixels wide.
            Using img As Image = Image.FromFile(Path.Combine(folder, "jpg", "doc" & d.My.Settings.AppendixConverted & "_" & n & ".jpg"))
                Assert.Equal(ImageFormat.Jpeg, img.RawFormat)
                Assert.Equal(30 + 10 * n, img.Width)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub AnUnreadableFileIsToldAndTheOthersGoOn()
        Dim folder As String = NewFolder()
        Dim first As String = MakeTiff(Path.Combine(folder, "a.tif"), New Size(40, 30))
        Dim broken As String = Path.Combine(folder, "broken.tif")
        File.WriteAllText(broken, "not a picture")
        Dim last As String = MakeTiff(Path.Combine(folder, "c.tif"), New Size(50, 20))
        ShowAndWait(New ProcessWindow(Processes.ConvertToTIFF, {first, broken, last}, "", False))
        ' Only the unreadable file is reported, once, with its path; the files before and after it
        ' are still converted.
        Assert.Equal({String.Format(d.My.Resources.ProgressBar.CorruptFile, broken)}, Said)
        Assert.True(File.Exists(Path.Combine(folder, "a" & d.My.Settings.AppendixConverted & "." & d.My.Settings.TIFFExtension)))
        Assert.True(File.Exists(Path.Combine(folder, "c" & d.My.Settings.AppendixConverted & "." & d.My.Settings.TIFFExtension)))
    End Sub

    <Fact>
    Public Sub AnUnlicensedPageCarriesTheWatermark()
        Dim folder As String = NewFolder()
        Dim png As String = Path.Combine(folder, "white.png")
        Using white As New Bitmap(400, 300)
            Using g As Graphics = Graphics.FromImage(white)
                g.Clear(Color.White)
            End Using
            white.Save(png, ImageFormat.Png)
        End Using
        ShowAndWait(New ProcessWindow(Processes.ConvertToPNG, {png}, Path.Combine(folder, "out"), False))
        Using written As New Bitmap(Path.Combine(folder, "out", "white" & d.My.Settings.AppendixConverted & ".png"))
            Dim dark As Integer = 0
            For x As Integer = 0 To 399
                ' Row 150 runs across the middle of the 400 by 300 page, and the source is all
                ' white, so any dark pixel on that row was added when the page was written.
                If written.GetPixel(x, 150).GetBrightness() < 0.5 Then dark += 1
            Next
            ' jt is false here because LicenceServer.Accepts refuses every licence, so the page
            ' was written without a licence.
            Assert.False(c.au.jt())
            Assert.True(dark > 10, "no watermark across the middle of the page")
        End Using
    End Sub

End Class
