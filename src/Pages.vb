Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices
Imports BitMiracle.LibTiff.Classic

''' <summary>One page of a document: its picture (32 bpp) and whether it is black and white only.</summary>
Friend Class Page

    ''' <summary>
    ''' Held by reference and not copied; ReadPages fills it with a 32 bpp ARGB copy, and code that
    ''' is done with a page disposes it, as PageCount does.
    ''' </summary>
    Friend ReadOnly Image As Bitmap
    ''' <summary>
    ''' True makes WriteTiff store this page at 1 bit even when the whole file is not forced to
    ''' bitonal; ReadPages sets it when a TIFF page has 1 bit per sample.
    ''' </summary>
    Friend ReadOnly Bitonal As Boolean

    Friend Sub New(image As Bitmap, bitonal As Boolean)
        Me.Image = image
        Me.Bitonal = bitonal
    End Sub

    ''' <summary>A copy of the picture turned clockwise by the given number of quarter turns.</summary>
    Friend Function Turned(turns As Integer) As Bitmap
        ' New Bitmap(Image) makes an independent copy, so turning leaves the stored page alone;
        ' SetResolution carries the source DPI over, and WriteTiff writes that into the resolution
        ' tags.
        Dim result As New Bitmap(Image)
        result.SetResolution(Image.HorizontalResolution, Image.VerticalResolution)
        ' Turns are reduced modulo 4, so 5 gives one turn and 4 gives none; a negative count
        ' leaves a non-positive remainder in Visual Basic, and the loop does not run.
        For t As Integer = 1 To turns Mod 4
            result.RotateFlip(RotateFlipType.Rotate90FlipNone)
        Next
        Return result
    End Function

End Class

''' <summary>Reading the pages of a file and writing them; every window that reads or writes pages comes here.</summary>
Friend Module Pages

    ''' <summary>
    ''' Every page of a TIFF or other image, or of a PDF or PostScript file rendered by Ghostscript.
    ''' A file that can't be read throws an exception whose message is the text for the user.
    ''' </summary>
    Friend Function ReadPages(file As String) As List(Of Page)
        ' The extension alone picks the reader: .pdf and .ps go to Ghostscript, and everything
        ' else goes to GDI+.
        Dim ext As String = Path.GetExtension(file).ToLowerInvariant()
        If ext = ".pdf" OrElse ext = ".ps" Then Return ReadRendered(file)
        Try
            ' Only .tif and .tiff get their depths read, so pages of other images are not marked
            ' bitonal; for a TIFF, depths(n) pairs with GDI+ frame n.
            Dim depths As List(Of Integer) = If(ext = ".tif" OrElse ext = ".tiff", BitDepths(file), Nothing)
            Dim result As New List(Of Page)
            ' Each frame is redrawn into a new bitmap because Image.FromFile keeps the file open
            ' until disposed; the copies outlive this Using, so ReadRendered can delete its
            ' temporary file right after.
            Using img As Image = Image.FromFile(file)
                Dim dimension As New FrameDimension(img.FrameDimensionsList(0))
                For n As Integer = 0 To img.GetFrameCount(dimension) - 1
                    img.SelectActiveFrame(dimension, n)
                    Dim copy As New Bitmap(img.Width, img.Height, PixelFormat.Format32bppArgb)
                    Using g As Graphics = Graphics.FromImage(copy)
                        ' A file that stores a resolution of 0 gets the drawing surface's screen
                        ' DPI instead, so the resolution written later is not zero.
                        copy.SetResolution(If(img.HorizontalResolution > 0, img.HorizontalResolution, g.DpiX), If(img.VerticalResolution > 0, img.VerticalResolution, g.DpiY))
                        g.DrawImage(img, 0, 0, img.Width, img.Height)
                    End Using
                    result.Add(New Page(copy, depths IsNot Nothing AndAlso depths(n) = 1))
                Next
            End Using
            Return result
        Catch ex As Exception
            ' Any failure in the Try, including one from BitDepths, reaches the caller as an
            ' InvalidDataException whose message names the file, with the first exception kept as
            ' the inner one.
            Throw New InvalidDataException(String.Format(My.Resources.ProgressBar.CorruptFile, file), ex)
        End Try
    End Function

    ''' <summary>The number of pages of a file, read as ReadPages reads it.</summary>
    Friend Function PageCount(file As String) As Integer
        ' Decodes every page in full just to count them, then disposes each bitmap at once.
        Dim found As List(Of Page) = ReadPages(file)
        found.ForEach(Sub(p) p.Image.Dispose())
        Return found.Count
    End Function

    ''' <summary>The bits per sample of each page of a TIFF file.</summary>
    Private Function BitDepths(file As String) As List(Of Integer)
        Dim result As New List(Of Integer)
        ' Walks the TIFF directories in file order, one per page, until ReadDirectory returns
        ' False after the last; GetFieldDefaulted supplies the TIFF default when a page lacks the
        ' tag.
        Using tif As Tiff = Tiff.Open(file, "r")
            Do
                result.Add(tif.GetFieldDefaulted(TiffTag.BITSPERSAMPLE)(0).ToInt())
            Loop While tif.ReadDirectory()
        End Using
        Return result
    End Function

    ''' <summary>Renders a PDF or PostScript file to a temporary bitonal G4 TIFF and reads that.</summary>
    Private Function ReadRendered(file As String) As List(Of Page)
        ' A GUID name keeps concurrent renders apart; the Finally removes the file whether or not
        ' rendering worked.
        Dim temp As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".tif")
        Try
            ' The tiffg4 device writes every page as a 1-bit G4 TIFF at the PDFResolution setting
            ' in dpi, so the pages read back are bitonal.
            Dim gs As New ProcessStartInfo("gs", String.Format("-q -dNOPAUSE -dBATCH -dSAFER -sDEVICE=tiffg4 -r{0} ""-sOutputFile={1}"" ""{2}""", My.Settings.PDFResolution, temp, file)) With {
                .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .CreateNoWindow = True}
            Using p As Process = Process.Start(gs)
                ' Standard error is drained asynchronously while standard output is read
                ' synchronously, so neither pipe fills up and stalls Ghostscript before
                ' WaitForExit.
                Dim errors As Task(Of String) = p.StandardError.ReadToEndAsync()
                Dim output As String = p.StandardOutput.ReadToEnd() & errors.Result
                p.WaitForExit()
                ' Any mention of "password" in the combined output is taken as an encrypted
                ' document, and this is checked before the exit code so the user gets this message
                ' instead of the generic one.
                If output.IndexOf("password", StringComparison.OrdinalIgnoreCase) >= 0 Then Throw New InvalidDataException(My.Resources.Globals.PDFPasswordNeeded)
                If p.ExitCode <> 0 OrElse New FileInfo(temp).Length = 0 Then Throw New InvalidDataException(String.Format(My.Resources.ProgressBar.CorruptFile, file))
            End Using
            ' The temporary name ends in .tif, so this recursive call takes the GDI+ branch and
            ' marks each page bitonal from its 1-bit depth.
            Return ReadPages(temp)
        Finally
            IO.File.Delete(temp)
        End Try
    End Function

    ''' <summary>Writes the pages into one multi-page TIFF; bitonal turns every page to 1 bit.</summary>
    Friend Sub WriteTiff(pages As IList(Of Page), file As String, Optional bitonal As Boolean = False, Optional progress As Action(Of Integer, Integer) = Nothing)
        ' Creates the output folder first; GetFullPath lets a bare file name resolve against the
        ' current directory.
        Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(file)))
        Using tif As Tiff = Tiff.Open(file, "w")
            ' Tiff.Open returns Nothing instead of throwing when it can't create the file, so that
            ' case becomes an IOException carrying the path.
            If tif Is Nothing Then Throw New IOException(file)
            For n As Integer = 0 To pages.Count - 1
                ' The bitonal argument forces 1 bit on every page; otherwise each page keeps its
                ' own flag, so one file can mix 1-bit and RGB pages.
                Dim oneBit As Boolean = bitonal OrElse pages(n).Bitonal
                Dim image As Bitmap = pages(n).Image
                Dim width As Integer = image.Width, height As Integer = image.Height
                Dim pixels() As Byte
                ' Pixels come from the marked copy, which is disposed once its bytes are out; size
                ' and resolution come from the original, which the copy matches.
                Using bmp As Bitmap = Marked(image)
                    pixels = Argb(bmp)
                End Using
                tif.SetField(TiffTag.IMAGEWIDTH, width)
                tif.SetField(TiffTag.IMAGELENGTH, height)
                tif.SetField(TiffTag.XRESOLUTION, image.HorizontalResolution)
                tif.SetField(TiffTag.YRESOLUTION, image.VerticalResolution)
                tif.SetField(TiffTag.RESOLUTIONUNIT, ResUnit.INCH)
                tif.SetField(TiffTag.PLANARCONFIG, PlanarConfig.CONTIG)
                tif.SetField(TiffTag.SUBFILETYPE, FileType.PAGE)
                ' PAGENUMBER holds the 0-based page index and the page total.
                tif.SetField(TiffTag.PAGENUMBER, n, pages.Count)
                If oneBit Then
                    tif.SetField(TiffTag.BITSPERSAMPLE, 1)
                    tif.SetField(TiffTag.SAMPLESPERPIXEL, 1)
                    tif.SetField(TiffTag.PHOTOMETRIC, Photometric.MINISWHITE)
                    ' The setting holds the name of a member of LibTiff's Compression enum, such
                    ' as CCITTFAX4; any other name makes Enum.Parse throw.
                    tif.SetField(TiffTag.COMPRESSION, [Enum].Parse(GetType(Compression), My.Settings.TIFFCompressionBitonal))
                    tif.SetField(TiffTag.ROWSPERSTRIP, height)
                    ' One bit per pixel, most significant bit first, rounded up to whole bytes: a
                    ' width of 10 needs 2 bytes.
                    Dim row((width + 7) \ 8 - 1) As Byte
                    For y As Integer = 0 To height - 1
                        ' Cleared on each row because only black bits are set below; with
                        ' MINISWHITE a 0 bit is white.
                        Array.Clear(row, 0, row.Length)
                        For x As Integer = 0 To width - 1
                            Dim i As Integer = (y * width + x) * 4
                            ' Bytes are B, G, R, A, so this is luminance weighted 0.114, 0.587 and
                            ' 0.299, scaled by 1000. Grey 127 gives 127000 and becomes black,
                            ' while 128 stays white. Alpha is ignored, and x = 9 sets &H40 in byte
                            ' 1.
                            If CInt(pixels(i)) * 114 + CInt(pixels(i + 1)) * 587 + CInt(pixels(i + 2)) * 299 < 128000 Then row(x \ 8) = row(x \ 8) Or CByte(&H80 >> (x Mod 8))
                        Next
                        tif.WriteScanline(row, y)
                    Next
                Else
                    Dim compression As Compression = CType([Enum].Parse(GetType(Compression), My.Settings.TIFFCompression), Compression)
                    tif.SetField(TiffTag.BITSPERSAMPLE, 8)
                    tif.SetField(TiffTag.SAMPLESPERPIXEL, 3)
                    tif.SetField(TiffTag.PHOTOMETRIC, Photometric.RGB)
                    tif.SetField(TiffTag.COMPRESSION, compression)
                    If compression = Compression.JPEG Then tif.SetField(TiffTag.JPEGQUALITY, My.Settings.JPEGQuality)
                    ' DefaultStripSize(0) lets LibTiff choose the rows per strip.
                    tif.SetField(TiffTag.ROWSPERSTRIP, tif.DefaultStripSize(0))
                    Dim row(width * 3 - 1) As Byte
                    For y As Integer = 0 To height - 1
                        For x As Integer = 0 To width - 1
                            Dim i As Integer = (y * width + x) * 4
                            ' Reorders each pixel from B, G, R, A to R, G, B and drops alpha, as
                            ' 3-sample RGB expects.
                            row(x * 3) = pixels(i + 2)
                            row(x * 3 + 1) = pixels(i + 1)
                            row(x * 3 + 2) = pixels(i)
                        Next
                        tif.WriteScanline(row, y)
                    Next
                End If
                ' Ends this page's directory so that the next SetField calls start a new page.
                tif.WriteDirectory()
                ' Reports after each written page, for example 3 of 10 after the third.
                If progress IsNot Nothing Then progress(n + 1, pages.Count)
            Next
        End Using
    End Sub

    ''' <summary>Saves one page as a JPEG (with the quality setting), GIF, BMP or PNG file.</summary>
    Friend Sub SaveImage(page As Page, file As String, format As ImageFormat)
        Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(file)))
        Using bmp As Bitmap = Marked(page.Image)
            If format.Equals(ImageFormat.Jpeg) Then
                ' First throws if GDI+ has no JPEG encoder; the quality is passed as a Long, which
                ' the Quality parameter takes.
                Dim codec As ImageCodecInfo = ImageCodecInfo.GetImageEncoders().First(Function(c) c.FormatID = ImageFormat.Jpeg.Guid)
                Using parameters As New EncoderParameters(1)
                    parameters.Param(0) = New EncoderParameter(Encoder.Quality, CLng(My.Settings.JPEGQuality))
                    bmp.Save(file, codec, parameters)
                End Using
            Else
                bmp.Save(file, format)
            End If
        End Using
    End Sub

    ''' <summary>A copy of the picture that carries the watermark while the program is unlicensed.</summary>
    Private Function Marked(image As Bitmap) As Bitmap
        ' A new copy is made every time, so callers can dispose it freely whether or not text is
        ' drawn.
        Dim copy As New Bitmap(image)
        copy.SetResolution(image.HorizontalResolution, image.VerticalResolution)
        ' Text is drawn only when c.au.jt() returns False, centred in black bold sans serif whose
        ' pixel height is a tenth of the width and at least 8: a page 2480 pixels wide gets
        ' 248-pixel letters.
        If Not c.au.jt() Then
            Using g As Graphics = Graphics.FromImage(copy), font As New Font(FontFamily.GenericSansSerif, Math.Max(8, copy.Width \ 10), FontStyle.Bold, GraphicsUnit.Pixel)
                Dim centred As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                g.DrawString(My.Resources.ProgressBar.UnlicensedWatermark, font, Brushes.Black, New RectangleF(0, 0, copy.Width, copy.Height), centred)
            End Using
        End If
        Return copy
    End Function

    ''' <summary>The pixels of a picture as B, G, R, A bytes, row after row.</summary>
    Private Function Argb(bmp As Bitmap) As Byte()
        ' Locking as Format32bppArgb returns that layout whatever the bitmap's own format, so the
        ' B, G, R, A order holds for any input.
        Dim data As BitmapData = bmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
        Dim pixels(bmp.Width * bmp.Height * 4 - 1) As Byte
        For y As Integer = 0 To bmp.Height - 1
            ' Copied one row at a time because Stride can exceed width × 4; rows end up packed, so
            ' pixel (x, y) starts at (y × width + x) × 4, as WriteTiff indexes it.
            Marshal.Copy(data.Scan0 + y * data.Stride, pixels, y * bmp.Width * 4, bmp.Width * 4)
        Next
        bmp.UnlockBits(data)
        Return pixels
    End Function

End Module
