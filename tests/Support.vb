Imports System.Threading
Imports BitMiracle.LibTiff.Classic

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Files for the tests, and a way to let a window run as the program runs it.</summary>
Friend Module Support

    ''' <summary>The messages shown since the test began; none waits for the user.</summary>
    Friend ReadOnly Said As New List(Of String)
    Friend Answer As DialogResult = DialogResult.Yes

    Friend Function NewFolder() As String
        Said.Clear()
        Helper.Message = Function(text, buttons)
                             Said.Add(text)
                             Return Answer
                         End Function
        Dim folder As String = Path.Combine(Path.GetTempPath(), "tiff-tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>A colour TIFF with one page of each size, each page filled with its own colour.</summary>
    Friend Function MakeTiff(file As String, ParamArray sizes() As Size) As String
        Dim made As New List(Of Page)
        For i As Integer = 0 To sizes.Length - 1
            Dim bmp As New Bitmap(sizes(i).Width, sizes(i).Height)
            bmp.SetResolution(100, 100)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.FromArgb(200, 40 * i, 90))
            End Using
            made.Add(New Page(bmp, False))
        Next
        WriteTiff(made, file)
        Return file
    End Function

    ''' <summary>An A4 PDF with the given number of pages, each with its number on it, made by ps2pdf.</summary>
    Friend Function MakePdf(pdf As String, count As Integer) As String
        Dim ps As String = Path.ChangeExtension(pdf, ".ps")
        Dim text As String = "%!PS" & vbLf & "<< /PageSize [595 842] >> setpagedevice /Helvetica findfont 72 scalefont setfont" & vbLf
        For n As Integer = 1 To count
            text &= "100 500 moveto (Page " & n & ") show showpage" & vbLf
        Next
        File.WriteAllText(ps, text)
        Process.Start("ps2pdf", """" & ps & """ """ & pdf & """").WaitForExit()
        Return pdf
    End Function

    ''' <summary>Shows the window and lets it run until it has closed itself.</summary>
    Friend Sub ShowAndWait(window As Form)
        window.Show()
        Dim until As Date = Date.Now.AddSeconds(60)
        While Not window.IsDisposed AndAlso Date.Now < until
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        Assert.True(window.IsDisposed, "the window did not close")
    End Sub

    ''' <summary>Shows the window and clicks its button with the caption, as the user would.</summary>
    Friend Sub Click(window As Form, caption As String)
        window.Show()
        Dim found As Control = Nothing
        Dim search As Action(Of Control) = Sub(parent)
                                               For Each child As Control In parent.Controls
                                                   If TypeOf child Is Button AndAlso child.Text = caption Then found = child
                                                   search(child)
                                               Next
                                           End Sub
        search(window)
        CType(found, Button).PerformClick()
    End Sub

    ''' <summary>Width, height, bits per sample and compression of each page of a TIFF.</summary>
    Friend Function TiffPages(file As String) As List(Of (Width As Integer, Height As Integer, Bits As Integer, Compression As Compression))
        Dim result As New List(Of (Integer, Integer, Integer, Compression))
        Using tif As Tiff = Tiff.Open(file, "r")
            Do
                result.Add((tif.GetField(TiffTag.IMAGEWIDTH)(0).ToInt(), tif.GetField(TiffTag.IMAGELENGTH)(0).ToInt(),
                            tif.GetFieldDefaulted(TiffTag.BITSPERSAMPLE)(0).ToInt(), CType(tif.GetField(TiffTag.COMPRESSION)(0).ToInt(), Compression)))
            Loop While tif.ReadDirectory()
        End Using
        Return result
    End Function

End Module
