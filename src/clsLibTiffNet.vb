Imports BitMiracle.LibTiff.Classic
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Namespace Global.a3stitchsupport

    ''' <summary>
    ''' Writes a page as a 1-bit black-and-white TIFF (CCITT group 4) with LibTiff.NET.
    ''' </summary>
    Public Class clsLibTiffNet

        ''' <summary>
        ''' Pixels darker than mid grey become black. bMinIsBlack False stores black as 1 (the fax
        ''' convention), True stores white as 1.
        ''' </summary>
        Public Shared Function GetTiffImageBytes(ByVal aBitmap As Bitmap, ByVal bMinIsBlack As Boolean) As Byte()
            Dim iWidth As Integer = aBitmap.Width
            Dim iHeight As Integer = aBitmap.Height
            ' Holds one source row as 24-bit pixels, 3 bytes each, without the stride padding of
            ' the locked bitmap.
            Dim abPixels(iWidth * 3 - 1) As Byte
            ' One packed output row, a bit per pixel rounded up to whole bytes: width 10 gives (10
            ' + 7) \ 8 = 2 bytes.
            Dim abRow((iWidth + 7) \ 8 - 1) As Byte

            Using ms As New IO.MemoryStream()
                Using tif As Tiff = Tiff.ClientOpen("page", "w", ms, New TiffStream())
                    tif.SetField(TiffTag.IMAGEWIDTH, iWidth)
                    tif.SetField(TiffTag.IMAGELENGTH, iHeight)
                    tif.SetField(TiffTag.BITSPERSAMPLE, 1)
                    tif.SetField(TiffTag.SAMPLESPERPIXEL, 1)
                    tif.SetField(TiffTag.ROWSPERSTRIP, iHeight)
                    tif.SetField(TiffTag.COMPRESSION, Compression.CCITTFAX4)
                    tif.SetField(TiffTag.PHOTOMETRIC, If(bMinIsBlack, Photometric.MINISBLACK, Photometric.MINISWHITE))
                    tif.SetField(TiffTag.FILLORDER, FillOrder.MSB2LSB)
                    tif.SetField(TiffTag.PLANARCONFIG, PlanarConfig.CONTIG)
                    tif.SetField(TiffTag.XRESOLUTION, aBitmap.HorizontalResolution)
                    tif.SetField(TiffTag.YRESOLUTION, aBitmap.VerticalResolution)
                    tif.SetField(TiffTag.RESOLUTIONUNIT, ResUnit.INCH)

                    ' Locking as Format24bppRgb converts any source format to 3 bytes a pixel,
                    ' which the x * 3 indexing below relies on.
                    Dim aData As BitmapData = aBitmap.LockBits(New Rectangle(0, 0, iWidth, iHeight), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
                    Try
                        For y As Integer = 0 To iHeight - 1
                            Marshal.Copy(IntPtr.Add(aData.Scan0, y * aData.Stride), abPixels, 0, abPixels.Length)
                            ' Bits are only ever set below, never cleared, so each row must start
                            ' at all zeros.
                            Array.Clear(abRow, 0, abRow.Length)
                            For x As Integer = 0 To iWidth - 1
                                ' Dark when the channel sum is below 384, so the mean is below
                                ' 128: (100, 130, 140) sums to 370 and is dark. CInt makes the sum
                                ' an Integer, so it can reach 765.
                                Dim bDark As Boolean = (CInt(abPixels(x * 3)) + abPixels(x * 3 + 1) + abPixels(x * 3 + 2)) < 384
                                ' A bit is set for dark pixels when black is 1 (MINISWHITE) and
                                ' for light pixels when white is 1 (MINISBLACK).
                                If bDark <> bMinIsBlack Then
                                    ' Most significant bit first, as FILLORDER MSB2LSB declares: x
                                    ' = 10 sets bit &H20 of byte 1.
                                    abRow(x \ 8) = abRow(x \ 8) Or CByte(&H80 >> (x Mod 8))
                                End If
                            Next
                            tif.WriteScanline(abRow, y)
                        Next
                    Finally
                        aBitmap.UnlockBits(aData)
                    End Try
                End Using
                ' Read after the inner Using has closed the Tiff, so everything it wrote is in the
                ' stream.
                Return ms.ToArray()
            End Using
        End Function

    End Class

End Namespace
