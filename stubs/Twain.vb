Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

' Stand-in for the TWAIN data source manager and its scanners: a device layer with a Windows data
' source manager that can't be had here. It has one data source, and its acquire returns a blank
' (white) page of the asked paper size, in the asked colour mode, at 150 dpi.
Namespace Twain

    Friend Enum ColourMode
        BlackAndWhite
        Gray
        Colour
    End Enum

    Friend Class DataSourceManager

        Private Const Resolution As Integer = 150

        Friend Shared Function Sources() As String()
            Return {"Stand-in scanner"}
        End Function

        Friend Shared Function Acquire(source As String, widthInches As Single, heightInches As Single, mode As ColourMode) As Bitmap
            If Not Sources().Contains(source) Then Throw New InvalidOperationException(source)
            Dim format As PixelFormat = {PixelFormat.Format1bppIndexed, PixelFormat.Format8bppIndexed, PixelFormat.Format24bppRgb}(mode)
            Dim page As New Bitmap(CInt(widthInches * Resolution), CInt(heightInches * Resolution), format)
            page.SetResolution(Resolution, Resolution)
            If mode = ColourMode.Gray Then
                Dim palette As ColorPalette = page.Palette
                For i As Integer = 0 To 255
                    palette.Entries(i) = Color.FromArgb(i, i, i)
                Next
                page.Palette = palette
            End If
            Dim data As BitmapData = page.LockBits(New Rectangle(Point.Empty, page.Size), ImageLockMode.WriteOnly, format)
            Dim white(data.Stride * page.Height - 1) As Byte
            For i As Integer = 0 To white.Length - 1
                white(i) = 255
            Next
            Marshal.Copy(white, 0, data.Scan0, white.Length)
            page.UnlockBits(data)
            Return page
        End Function

    End Class

End Namespace
