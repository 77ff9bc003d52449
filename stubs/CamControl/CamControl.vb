Imports System.IO.MemoryMappedFiles

''' <summary>
''' Stand-in for the document camera control (a device that is not on this machine). It keeps the
''' licence check: InitCameraExt refuses every key, the control then says on its face that the
''' camera is not licensed, and GetLastFrameExt delivers nothing. DeliverFrame is the one call for
''' tests and tries: it hands a bitmap over as the licensed device hands over its last frame.
''' </summary>
Public Class CamControl
    Inherits UserControl

    ' The device's shared memory block for NotifyImageReadyOnMemory2
    Private Const SharedMemName As String = "Sceye_OCX_NotifyImage"

    Private m_bLicensed As Boolean = False
    Private m_bInitialised As Boolean = False
    Private m_iSaveDPI As Integer = 300

    ''' <summary>
    ''' Raised when a frame lies in shared memory: rows top to bottom, no padding, 3 bytes a pixel
    ''' (blue, green, red) for 24 bits and 1 byte a pixel for 8 bits.
    ''' </summary>
    Public Event NotifyImageReadyOnMemory2(ByRef pImg As Integer, ByVal width As Integer, ByVal height As Integer, ByVal bitperpixel As Integer, ByVal DPI As Integer, ByRef handled As Boolean)

    Public Function InitCameraExt(ByVal strLicenceName As String, ByVal strLicenceKey As String) As Boolean
        ' No key is valid for this stand-in.
        m_bLicensed = False
        m_bInitialised = True
        Invalidate()
        Return m_bLicensed
    End Function

    Public Sub GetLastFrameExt(ByVal strFilename As String, ByVal iMode As Integer)
        ' Without a licence the device hands over no frame, and there is no device behind it here.
    End Sub

    ''' <summary>
    ''' Writes the bitmap's pixels into the shared memory block and raises
    ''' NotifyImageReadyOnMemory2 with 8 bits (the grey level of each palette entry) for an 8bpp
    ''' indexed bitmap, otherwise 24 bits.
    ''' </summary>
    Public Sub DeliverFrame(ByVal aBitmap As Bitmap)
        Dim bGrey As Boolean = (aBitmap.PixelFormat = Imaging.PixelFormat.Format8bppIndexed)
        Dim iBytesPerPixel As Integer = If(bGrey, 1, 3)
        Dim iRowBytes As Integer = aBitmap.Width * iBytesPerPixel
        Dim abData(iRowBytes * aBitmap.Height - 1) As Byte
        Dim aData As Imaging.BitmapData = aBitmap.LockBits(New Rectangle(0, 0, aBitmap.Width, aBitmap.Height), Imaging.ImageLockMode.ReadOnly, If(bGrey, aBitmap.PixelFormat, Imaging.PixelFormat.Format24bppRgb))
        For y As Integer = 0 To aBitmap.Height - 1
            Runtime.InteropServices.Marshal.Copy(IntPtr.Add(aData.Scan0, y * aData.Stride), abData, y * iRowBytes, iRowBytes)
        Next
        aBitmap.UnlockBits(aData)
        If bGrey Then
            ' the grey level of each palette index
            Dim aEntries As Color() = aBitmap.Palette.Entries
            For i As Integer = 0 To abData.Length - 1
                abData(i) = aEntries(abData(i)).R
            Next
        End If

        Using mmf As MemoryMappedFile = MemoryMappedFile.CreateOrOpen(SharedMemName, abData.Length)
            Using view As MemoryMappedViewAccessor = mmf.CreateViewAccessor(0, abData.Length)
                view.WriteArray(0, abData, 0, abData.Length)
            End Using
            Dim pImg As Integer = 0
            Dim bHandled As Boolean = False
            RaiseEvent NotifyImageReadyOnMemory2(pImg, aBitmap.Width, aBitmap.Height, iBytesPerPixel * 8, m_iSaveDPI, bHandled)
        End Using
    End Sub

    Public Sub ExitControl()
        m_bInitialised = False
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        If m_bInitialised And Not m_bLicensed Then
            TextRenderer.DrawText(e.Graphics, "Kamera nicht lizenziert", Font, ClientRectangle, Color.DarkRed, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End If
    End Sub

    ' The settings of the live view and of the saved frame: there is no device here to receive them.
    Public Sub StartLive()
    End Sub

    Public Sub SetColorMode(ByVal iMode As Integer)
    End Sub

    Public Sub SetBrightness(ByVal iValue As Integer)
    End Sub

    Public Sub SetContrast(ByVal iValue As Integer)
    End Sub

    Public Sub SetSaveDPI(ByVal iDPI As Integer)
        m_iSaveDPI = iDPI
    End Sub

    Public Sub SetSaveColorMode(ByVal iMode As Integer)
    End Sub

    Public Sub SetSaveAddParam(ByVal iParam As Integer)
    End Sub

    Public Sub SetSelection(ByVal iLeft As Integer, ByVal iTop As Integer, ByVal iRight As Integer, ByVal iBottom As Integer)
    End Sub

    Public Sub SetSpecialFeatures(ByVal iFeatures As Integer, ByVal iValue As Integer)
    End Sub

End Class
