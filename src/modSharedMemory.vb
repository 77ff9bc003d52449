Imports System.Drawing.Imaging
Imports System.IO.MemoryMappedFiles
Imports System.Runtime.InteropServices

Namespace Global.a3stitchsupport

    ''' <summary>
    ''' Reads the camera's frame from its named shared memory block into a bitmap. The block holds
    ''' the rows top to bottom without padding, 3 bytes a pixel (blue, green, red) in colour and
    ''' 1 byte a pixel in greyscale. The result is False when the block can't be read.
    ''' </summary>
    Public Module modSharedMemory

        Public Function GetColorBitmapFromSharedMem(ByVal strName As String, ByVal iByteCount As Integer, ByVal aBitmap As Bitmap) As Boolean
            Return CopySharedMemToBitmap(strName, iByteCount, aBitmap, 3)
        End Function

        ''' <summary>
        ''' aBitmap is 8bpp indexed; it gets a grey palette.
        ''' </summary>
        Public Function GetGreyscaleBitmapFromSharedMem(ByVal strName As String, ByVal iByteCount As Integer, ByVal aBitmap As Bitmap) As Boolean
            Dim aPalette As ColorPalette = aBitmap.Palette
            For i As Integer = 0 To 255
                aPalette.Entries(i) = Color.FromArgb(i, i, i)
            Next
            aBitmap.Palette = aPalette
            Return CopySharedMemToBitmap(strName, iByteCount, aBitmap, 1)
        End Function

        Private Function CopySharedMemToBitmap(ByVal strName As String, ByVal iByteCount As Integer, ByVal aBitmap As Bitmap, ByVal iBytesPerPixel As Integer) As Boolean
            Dim abData(iByteCount - 1) As Byte
            Try
                Using mmf As MemoryMappedFile = MemoryMappedFile.OpenExisting(strName, MemoryMappedFileRights.Read)
                    Using view As MemoryMappedViewAccessor = mmf.CreateViewAccessor(0, iByteCount, MemoryMappedFileAccess.Read)
                        view.ReadArray(0, abData, 0, iByteCount)
                    End Using
                End Using
            Catch ex As Exception
                Return False
            End Try

            Dim iRowBytes As Integer = aBitmap.Width * iBytesPerPixel
            Dim aData As BitmapData = aBitmap.LockBits(New Rectangle(0, 0, aBitmap.Width, aBitmap.Height), ImageLockMode.WriteOnly, aBitmap.PixelFormat)
            For y As Integer = 0 To aBitmap.Height - 1
                Marshal.Copy(abData, y * iRowBytes, IntPtr.Add(aData.Scan0, y * aData.Stride), iRowBytes)
            Next
            aBitmap.UnlockBits(aData)
            Return True
        End Function

    End Module

End Namespace
