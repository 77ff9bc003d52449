' Main-form logic for a camera book scanner: switching between the scan and view panels, keyboard
' nudges of the selected double page, start-up wiring of controls and camera, and storing each
' scan with a thumbnail. Most paths share m_BookData, the ListView1 selection and ImageList1. In
' ImageList1, each thumbnail's key is its list index as a string. Every change to the book data is
' followed at once by a Save to bookdata.xml in m_strBookDataPath, so the file on disk tracks each
' edit. A scan is written twice under one GUID name: at full size in m_strBookDataPath and as a
' 320-pixel-high thumbnail in m_strBookThumbPath.
Imports System.Drawing.Imaging
Imports BitMiracle.LibTiff.Classic
Imports a3stitchsupport
Imports System.Xml
Imports System.IO
Imports System.Drawing.Printing
Imports System.Threading
Imports System.ComponentModel

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Created and started in Form1_Load with a 500 ms interval. Because it is declared WithEvents,
    ''' assigning the new Timer lets any Handles clause on its Tick bind to it.
    ''' </summary>
    Private WithEvents m_tmrRefreshLabelText As System.Windows.Forms.Timer
    ''' <summary>
    ''' Created disabled with a 100 ms interval in Form1_Load, so ticks only arrive once other code
    ''' enables it.
    ''' </summary>
    Private WithEvents m_tmrRefreshEditView As System.Windows.Forms.Timer     ' Periodischer Timer, bis aktaktuelle PictureBoxen die Bilder angezeit haben


    ''' <summary>
    ''' Walks the installed GDI+ decoder list and returns the first codec whose FormatID equals the
    ''' format's Guid, or Nothing if none matches.
    ''' </summary>
    Private Function GetEncoder(ByVal format As ImageFormat) As ImageCodecInfo

        Dim codecs As ImageCodecInfo() = ImageCodecInfo.GetImageDecoders()

        Dim codec As ImageCodecInfo
        For Each codec In codecs
            If codec.FormatID = format.Guid Then
                Return codec
            End If
        Next codec
        Return Nothing

    End Function

    ' --------------------------------------------------------------------------------------------
    ' 
    ' Switch between scanning and view mode
    '
    ' --------------------------------------------------------------------------------------------

    ' --------------------------------------------------------------------------------------------
    ' 
    ' Doku GUI
    ' 
    ' --------------------------------------------------------------------------------------------
    Private Sub TogglePanels(ByVal eSelectedPanel As PanelView)
        ' Docking the chosen panel to Fill and bringing it to the front while undocking and
        ' sending back the other makes only one panel visible. The active button and panel are
        ' shaded LightSlateGray.
        Select Case eSelectedPanel
            Case PanelView.Scan
                Panel_View.Dock = DockStyle.None
                Panel_View.SendToBack()

                Panel_Scan.Dock = DockStyle.Fill
                Panel_Scan.BringToFront()

                Button_Scan.BackColor = Color.LightSlateGray
                Button_View.BackColor = Me.BackColor
                Panel_Scan.BackColor = Color.LightSlateGray

                Button_Scan.Width = 200
                Button_Scan.Height = 50
                ' In Scan mode the flag is set True here and not reset in this method.
                m_bLockNumUpDownEvent = True

            Case PanelView.View
                Panel_Scan.Dock = DockStyle.None
                Panel_Scan.SendToBack()

                Panel_View.Dock = DockStyle.Fill
                Panel_View.BringToFront()

                Button_Scan.BackColor = Me.BackColor
                Button_View.BackColor = Color.LightSlateGray
                Panel_View.BackColor = Color.LightSlateGray

                ' The lock flag is held True only while UpdateEditValues_Form fills the edit
                ' controls, so code that reads it can tell those programmatic value changes from
                ' user input.
                m_bLockNumUpDownEvent = True
                UpdateEditValues_Form()
                m_bLockNumUpDownEvent = False

        End Select
        ' Records the visible panel; Button1_Click reads this to decide whether to advance the
        ' list selection.
        m_CurrentPanelVisible = eSelectedPanel
    End Sub

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        CamControl1.ExitControl()
    End Sub

    Private Sub Form1_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.I And e.Control Then
            Import()
            Return
        End If
        If e.KeyCode = Keys.Down And e.Control Then
            ' Each arrow shortcut acts only when exactly one list item is selected. e.Handled is
            ' still set when nothing changes, so the key does not reach further handling.
            If ListView1.SelectedIndices.Count <> 1 Then
                ' Fehler
            Else
                Dim currentPageInfo As DoublePage = m_BookData.PagesList(ListView1.SelectedIndices(0))
                ' Only the right half of a double page is adjusted, so a page flagged
                ' SingleFirstPage is skipped.
                If currentPageInfo.SingleFirstPage = False Then
                    ' Ctrl+Down moves the right page 20 units down, Ctrl+Up moves it 20 units up,
                    ' and Ctrl+Left or Ctrl+Right rotate it by -1 or +1. The book file is saved
                    ' before the thumbnail is rebuilt.
                    currentPageInfo.RightPageVerticalOffset += 20
                    m_BookData.Save(IO.Path.Combine(m_strBookDataPath, "bookdata.xml"))
                    ' The composite thumbnail is rebuilt from both thumb files with the new offset
                    ' and angle. It replaces the ImageList1 entry keyed by the index string, e.g.
                    ' "3" for the fourth item. The Using block releases both bitmap files
                    ' afterwards.
                    Using aLeftBitmapFile As New Bitmap(GetThumbPath(currentPageInfo, 0)), aRightBitmapFile As New Bitmap(GetThumbPath(currentPageInfo, 1))
                        ImageList1.Images.RemoveByKey(CStr(ListView1.SelectedIndices(0)))
                        ImageList1.Images.Add(CStr(ListView1.SelectedIndices(0)), CreateImageForImageList(aLeftBitmapFile, aRightBitmapFile, False, currentPageInfo.FullHeightRight, currentPageInfo.RightPageVerticalOffset, currentPageInfo.RightPageRotationAngle, currentPageInfo.DoublePageMode))
                    End Using

                End If
            End If
            e.Handled = True
        ElseIf e.KeyCode = Keys.Up And e.Control Then
            If ListView1.SelectedIndices.Count <> 1 Then
                ' Fehler
            Else
                Dim currentPageInfo As DoublePage = m_BookData.PagesList(ListView1.SelectedIndices(0))
                If currentPageInfo.SingleFirstPage = False Then
                    currentPageInfo.RightPageVerticalOffset -= 20
                    m_BookData.Save(IO.Path.Combine(m_strBookDataPath, "bookdata.xml"))
                    Using aLeftBitmapFile As New Bitmap(GetThumbPath(currentPageInfo, 0)), aRightBitmapFile As New Bitmap(GetThumbPath(currentPageInfo, 1))
                        ImageList1.Images.RemoveByKey(CStr(ListView1.SelectedIndices(0)))
                        ImageList1.Images.Add(CStr(ListView1.SelectedIndices(0)), CreateImageForImageList(aLeftBitmapFile, aRightBitmapFile, False, currentPageInfo.FullHeightRight, currentPageInfo.RightPageVerticalOffset, currentPageInfo.RightPageRotationAngle, currentPageInfo.DoublePageMode))
                    End Using

                End If
            End If
            e.Handled = True
        ElseIf (e.KeyCode = Keys.Left And e.Control) Then
            If ListView1.SelectedIndices.Count <> 1 Then
                ' Fehler
            Else
                Dim currentPageInfo As DoublePage = m_BookData.PagesList(ListView1.SelectedIndices(0))
                If currentPageInfo.SingleFirstPage = False Then
                    currentPageInfo.RightPageRotationAngle -= 1
                    m_BookData.Save(IO.Path.Combine(m_strBookDataPath, "bookdata.xml"))

                    Using aLeftBitmapFile As New Bitmap(GetThumbPath(currentPageInfo, 0)), aRightBitmapFile As New Bitmap(GetThumbPath(currentPageInfo, 1))
                        ImageList1.Images.RemoveByKey(CStr(ListView1.SelectedIndices(0)))
                        ImageList1.Images.Add(CStr(ListView1.SelectedIndices(0)), CreateImageForImageList(aLeftBitmapFile, aRightBitmapFile, False, currentPageInfo.FullHeightRight, currentPageInfo.RightPageVerticalOffset, currentPageInfo.RightPageRotationAngle, currentPageInfo.DoublePageMode))
                    End Using

                End If
            End If
            e.Handled = True
        ElseIf (e.KeyCode = Keys.Right And e.Control) Then
            If ListView1.SelectedIndices.Count <> 1 Then
                ' Fehler
            Else
                Dim currentPageInfo As DoublePage = m_BookData.PagesList(ListView1.SelectedIndices(0))
                If currentPageInfo.SingleFirstPage = False Then
                    currentPageInfo.RightPageRotationAngle += 1
                    m_BookData.Save(IO.Path.Combine(m_strBookDataPath, "bookdata.xml"))

                    Using aLeftBitmapFile As New Bitmap(GetThumbPath(currentPageInfo, 0)), aRightBitmapFile As New Bitmap(GetThumbPath(currentPageInfo, 1))
                        ImageList1.Images.RemoveByKey(CStr(ListView1.SelectedIndices(0)))
                        ImageList1.Images.Add(CStr(ListView1.SelectedIndices(0)), CreateImageForImageList(aLeftBitmapFile, aRightBitmapFile, False, currentPageInfo.FullHeightRight, currentPageInfo.RightPageVerticalOffset, currentPageInfo.RightPageRotationAngle, currentPageInfo.DoublePageMode))
                    End Using

                End If
            End If
            e.Handled = True
        End If

    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        m_tmrRefreshLabelText = New System.Windows.Forms.Timer()



        ' Label refresh ticks every 500 ms from the moment the form loads.
        m_tmrRefreshLabelText.Interval = 500
        m_tmrRefreshLabelText.Enabled = True

        m_iRefreshEditViewCounter = 0


        ' The left and right controls share the same four handlers, so each handler must tell the
        ' two sides apart through its sender.
        AddHandler NumUpDown_Rotation_Left.ValueChanged, AddressOf Handle_NumUpDown_EditRotationAngle
        AddHandler NumUpDown_OffsetHorizontal_Left.ValueChanged, AddressOf Handle_NumUpDown_EditHorizontalOffset
        AddHandler NumUpDown_OffsetVertical_Left.ValueChanged, AddressOf Handle_NumUpDown_EditVerticalOffset
        AddHandler NumUpDown_Scale_Left.ValueChanged, AddressOf Handle_NumUpDown_EditScale

        AddHandler NumUpDown_Rotation_Right.ValueChanged, AddressOf Handle_NumUpDown_EditRotationAngle
        AddHandler NumUpDown_OffsetHorizontal_Right.ValueChanged, AddressOf Handle_NumUpDown_EditHorizontalOffset
        AddHandler NumUpDown_OffsetVertical_Right.ValueChanged, AddressOf Handle_NumUpDown_EditVerticalOffset
        AddHandler NumUpDown_Scale_Right.ValueChanged, AddressOf Handle_NumUpDown_EditScale

        AddHandler NumUpDown_Cut_Left.ValueChanged, AddressOf Handle_NumUpDown_EditCut
        AddHandler NumUpDown_Cut_Right.ValueChanged, AddressOf Handle_NumUpDown_EditCut
        AddHandler NumUpDown_Cut_Top.ValueChanged, AddressOf Handle_NumUpDown_EditCut
        AddHandler NumUpDown_Cut_Bottom.ValueChanged, AddressOf Handle_NumUpDown_EditCut


        m_tmrRefreshEditView = New System.Windows.Forms.Timer()
        m_tmrRefreshEditView.Interval = 100
        m_tmrRefreshEditView.Enabled = False

        ' Limits are set after the handlers are attached, so a current Value outside a new range
        ' is clamped and raises ValueChanged during load.
        NumUpDown_Scale_Left.DecimalPlaces = 2
        NumUpDown_Scale_Left.Increment = 0.01
        ' Scale is editable from 0.5 to 2 in steps of 0.01.
        NumUpDown_Scale_Left.Minimum = 0.5
        NumUpDown_Scale_Left.Maximum = 2

        NumUpDown_Scale_Right.DecimalPlaces = 2
        NumUpDown_Scale_Right.Increment = 0.01
        NumUpDown_Scale_Right.Minimum = 0.5
        NumUpDown_Scale_Right.Maximum = 2

        ' Horizontal and vertical offsets both range from -2000 to 2000.
        NumUpDown_OffsetHorizontal_Left.Minimum = -2000
        NumUpDown_OffsetHorizontal_Right.Minimum = -2000

        NumUpDown_OffsetHorizontal_Left.Maximum = 2000
        NumUpDown_OffsetHorizontal_Right.Maximum = 2000

        NumUpDown_OffsetVertical_Left.Minimum = -2000
        NumUpDown_OffsetVertical_Right.Minimum = -2000

        NumUpDown_OffsetVertical_Left.Maximum = 2000
        NumUpDown_OffsetVertical_Right.Maximum = 2000

        ' Rotation is shown to one decimal, steps by 0.2 and is limited to ±45.
        NumUpDown_Rotation_Left.DecimalPlaces = 1
        NumUpDown_Rotation_Left.Increment = 0.2
        NumUpDown_Rotation_Right.DecimalPlaces = 1
        NumUpDown_Rotation_Right.Increment = 0.2

        NumUpDown_Rotation_Left.Minimum = -45
        NumUpDown_Rotation_Left.Maximum = 45

        NumUpDown_Rotation_Right.Minimum = -45
        NumUpDown_Rotation_Right.Maximum = 45

        ToolTip1.SetToolTip(Btn_Edit_Store_Left, "Die aktuellen Bearbeitungswerte der linken Hälfte speichern")
        ToolTip1.SetToolTip(Btn_Edit_Read_Left, "Die aktuell gespeicherten Bearbeitungswerte für die linke Hälfte übernehmen")

        ToolTip1.SetToolTip(Btn_Edit_Store_Right, "Die aktuellen Bearbeitungswerte der rechten Hälfte speichern")
        ToolTip1.SetToolTip(Btn_Edit_Read_Right, "Die aktuell gespeicherten Bearbeitungswerte für die rechte Hälfte übernehmen")

        m_oPageEditOptions_Left = New PageEditOptions
        m_oPageEditOptions_Right = New PageEditOptions
        ' ValuesSet = False marks that neither side has stored edit values yet.
        m_oPageEditOptions_Left.ValuesSet = False
        m_oPageEditOptions_Right.ValuesSet = False

        ' The form opens on the scan panel before the configuration is read.
        TogglePanels(PanelView.Scan)


        ' Load Configuration
        m_Configuration = New ClsProgramOptions
        ReadConfiguration()

        CamControl1.InitCameraExt(g_LicenceName, g_LicenceKey)

        ' A local one-shot timer defers camera start by 300 ms until the form is shown.
        ' Handle_post_load disables it on its first tick.
        Dim tmrAfterLoad As New System.Windows.Forms.Timer()
        tmrAfterLoad.Interval = 300

        AddHandler tmrAfterLoad.Tick, AddressOf Handle_post_load

        tmrAfterLoad.Enabled = True

        ' Fills the list with -1 as the argument; the meaning of -1 is decided inside
        ' RefreshListview.
        RefreshListview(-1)

    End Sub

    Private Sub Handle_post_load(sender As Object, e As EventArgs)

        ' Bypass that Win7 bug that initializes the camera with the toolbar disbled 
        Dim timer As System.Windows.Forms.Timer = CType(sender, System.Windows.Forms.Timer)
        ' Disabling the timer first keeps the camera set-up from running on every 300 ms tick.
        timer.Enabled = False

        ' Live view is started before the colour, brightness, contrast, DPI and selection settings
        ' are applied.
        Me.CamControl1.StartLive()

        CamControl1.SetColorMode(1)
        CamControl1.SetBrightness(&H10000)
        CamControl1.SetContrast(10)
        CamControl1.SetSaveDPI(300)
        CamControl1.SetSaveColorMode(1)
        CamControl1.SetSaveAddParam(7)

        Me.CamControl1.SetSelection(1, 343, 85, 459)

        Me.CamControl1.BackColor = Color.LightGray
        ' The first argument is built by adding powers of two, 8 + 1; the ^ operator yields a
        ' Double that is converted at the call.
        Me.CamControl1.SetSpecialFeatures(2 ^ 3 + 2 ^ 0, 1)


    End Sub

    ' --------------------------------------------------------------------------------------------
    ' 
    ' Scan panel controls
    ' 
    ' --------------------------------------------------------------------------------------------
    Private Sub Button_Scan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Scan.Click
        TogglePanels(PanelView.Scan)
    End Sub


    ' --------------------------------------------------------------------------------------------
    ' 
    ' Edit panel controls
    ' 
    ' --------------------------------------------------------------------------------------------
    Private Sub Button_View_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_View.Click
        TogglePanels(PanelView.View)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        If ListView1.SelectedIndices.Count > 0 Then
            ' The selected index, or -1 when nothing is selected, is saved before the selection is
            ' moved further down.
            m_iCurrentListPosition = ListView1.SelectedIndices(0)
        Else
            m_iCurrentListPosition = -1
        End If

        ' The last camera frame is written to a fixed path that is overwritten on every click.
        Me.CamControl1.GetLastFrameExt("c:\temp\dummy.jpg", 1)

        If m_CurrentPanelVisible = PanelView.Scan Then

            ' select following entry
            If RB_ScanLeftPagesOnly.Checked Then

                Dim index As Integer
                If ListView1.SelectedIndices.Count > 0 Then
                    index = ListView1.SelectedIndices(0)
                    If index < ListView1.Items.Count - 1 Then
                        If m_BookData.PagesList(index + 1).LeftPageID.Length = 0 Then
                            ' Every other item is deselected so item index+1 is the only
                            ' selection.
                            For iter As Integer = 0 To ListView1.Items.Count - 1
                                If iter <> index + 1 Then
                                    ListView1.Items(iter).Selected = False
                                Else
                                    ListView1.Items(iter).Selected = True
                                End If
                            Next
                        End If
                    End If
                End If

            ElseIf RB_ScanRightPagesOnly.Checked Then
                Dim index As Integer
                If ListView1.SelectedIndices.Count > 0 Then
                    index = ListView1.SelectedIndices(0)
                    If index < ListView1.Items.Count - 1 Then
                        If m_BookData.PagesList(index + 1).RightPageID.Length = 0 Then
                            For iter As Integer = 0 To ListView1.Items.Count - 1
                                If iter <> index + 1 Then
                                    ListView1.Items(iter).Selected = False
                                Else
                                    ListView1.Items(iter).Selected = True
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        End If


    End Sub


    Private Sub AddBitmapToBook(ByVal strFilename As String)
        ' Redrawing the file onto a white-cleared 24bpp bitmap of the same size sets any
        ' transparent areas to white and fixes the pixel format. The overload is then called with
        ' -1, and the Using blocks free both bitmaps once it returns.
        Using aOriginalBitmap As New Bitmap(strFilename)
            Using aShowBitmap As New Bitmap(aOriginalBitmap.Width, aOriginalBitmap.Height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
                Using aShowBitmapGraphic As Graphics = Graphics.FromImage(aShowBitmap)
                    aShowBitmapGraphic.Clear(Color.White)
                    aShowBitmapGraphic.DrawImage(aOriginalBitmap, New Rectangle(0, 0, aOriginalBitmap.Width, aOriginalBitmap.Height), New Rectangle(0, 0, aOriginalBitmap.Width, aOriginalBitmap.Height), GraphicsUnit.Pixel)
                End Using
                AddBitmapToBook(aShowBitmap, -1)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Returns True on every path that completes; the identifier and black-and-white result come
    ''' back through the ByRef parameters.
    ''' </summary>
    Private Function SaveScanAndThumbnail(ByRef aBitmap As Bitmap, ByRef strPageIdentifier As String, ByRef bImageIsBlackAndWhite As Boolean) As Boolean
        ' One new GUID names both the thumbnail and the full-size file.
        Dim strPageIDent As String = System.Guid.NewGuid().ToString()

        Dim iThumbnailHeight As Int32 = 320
        ' Width keeps the aspect ratio at a fixed 320 height; for a 2480x3508 scan, 320/3508*2480
        ' ≈ 226.2, which converts to 226.
        Dim iThumbnailWidth As Int32 = iThumbnailHeight / aBitmap.Height * aBitmap.Width

        Dim bIsBlackAndWhite As Boolean = True
        Using aThumbnailBitmap As New Bitmap(iThumbnailWidth, iThumbnailHeight, System.Drawing.Imaging.PixelFormat.Format24bppRgb)

            Using aThumbnailBitmapGraphic As Graphics = Graphics.FromImage(aThumbnailBitmap)
                aThumbnailBitmapGraphic.Clear(Color.White)
                aThumbnailBitmapGraphic.DrawImage(aBitmap, New Rectangle(0, 0, aThumbnailBitmap.Width, aThumbnailBitmap.Height), New Rectangle(0, 0, aBitmap.Width, aBitmap.Height), GraphicsUnit.Pixel)
            End Using

            ' The thumbnail is saved with the default JPEG encoder settings.
            aThumbnailBitmap.Save(IO.Path.Combine(m_strBookThumbPath, strPageIDent & ".jpg"), System.Drawing.Imaging.ImageFormat.Jpeg)

            Dim signalsByIntensity(255) As Int32
            Dim totalNumberOfSignals As Int32 = 0

            ' Samples every tenth pixel from 10 upward on both axes. An image 10 pixels or less in
            ' either direction yields no samples, total 0, and is then classed as not
            ' black-and-white.
            For y As Int32 = 10 To aBitmap.Height - 1 Step 10
                For x As Int32 = 10 To aBitmap.Width - 1 Step 10
                    Dim pixelColor As Color = aBitmap.GetPixel(x, y)
                    ' CInt on R makes the sum Integer, so adding three Byte values cannot overflow
                    ' Byte. The division gives a Double that CInt rounds into 0 to 255. For
                    ' example, (255,254,254) gives 254.33, which rounds to 254 and does not count
                    ' as white.
                    Dim intensity As Int32 = CInt((CInt(pixelColor.R) + pixelColor.G + pixelColor.B) / 3)
                    signalsByIntensity(intensity) = signalsByIntensity(intensity) + 1
                    totalNumberOfSignals = totalNumberOfSignals + 1
                Next
            Next

            ' The scan is black-and-white only if over 99% of the samples are pure black or pure
            ' white. With 1000 samples, 995 such pixels pass because 995 > 990, while any grey
            ' shading lowers the share.
            If (signalsByIntensity(0) + signalsByIntensity(255)) > totalNumberOfSignals * 0.99 Then
                bIsBlackAndWhite = True
            Else
                bIsBlackAndWhite = False
            End If

        End Using

        Dim myImageCodecInfo As ImageCodecInfo
        Dim myEncoder As Encoder
        Dim myEncoderParameter As EncoderParameter
        Dim myEncoderParameters As EncoderParameters

        ' Get an ImageCodecInfo object that represents the JPEG codec.
        myImageCodecInfo = GetEncoder(ImageFormat.Jpeg)


        ' Create an Encoder object based on the GUID

        ' for the Quality parameter category.
        myEncoder = Encoder.Quality

        ' Create an EncoderParameters object.
        ' An EncoderParameters object has an array of EncoderParameter
        ' objects. In this case, there is only one

        ' EncoderParameter object in the array.
        myEncoderParameters = New EncoderParameters(1)

        ' Save the bitmap as a JPG file with quality level 99.
        myEncoderParameter = New EncoderParameter(myEncoder, 99L)
        myEncoderParameters.Param(0) = myEncoderParameter

        ' The full image is stored in the book data folder at JPEG quality 99, under the same GUID
        ' name as its thumbnail.
        aBitmap.Save(IO.Path.Combine(m_strBookDataPath, strPageIDent & ".jpg"), myImageCodecInfo, myEncoderParameters)

        strPageIdentifier = strPageIDent
        bImageIsBlackAndWhite = bIsBlackAndWhite
        Return True

    End Function

    Private Sub AddBitmapToBook_AddFirstScan_RightSideMode(strPageIdentifier As String, iWidth As Int32, iHeight As Int32, bIsBlackWhite As Boolean)
        ' Passes mode 2 to AddFirstScan, while the sibling wrappers pass 1 and 0.
        m_BookData.AddFirstScan(2, strPageIdentifier, iWidth, iHeight, bIsBlackWhite)
        m_BookData.Save(IO.Path.Combine(m_strBookDataPath, "bookdata.xml"))
    End Sub

    Private Sub AddBitmapToBook_AddFirstScan_LeftSideMode(strPageIdentifier As String, iWidth As Int32, iHeight As Int32, bIsBlackWhite As Boolean)
        m_BookData.AddFirstScan(1, strPageIdentifier, iWidth, iHeight, bIsBlackWhite)
        m_BookData.Save(IO.Path.Combine(m_strBookDataPath, "bookdata.xml"))
    End Sub

    Private Sub AddBitmapToBook_AddFirstScan(strPageIdentifier As String, iWidth As Int32, iHeight As Int32, bIsBlackWhite As Boolean)
        m_BookData.AddFirstScan(0, strPageIdentifier, iWidth, iHeight, bIsBlackWhite)
        m_BookData.Save(IO.Path.Combine(m_strBookDataPath, "bookdata.xml"))
    End Sub


    Private Sub AddBitmapToBook_InsertScanAtPosition_RightSideMode(ByVal iPosition As Int32, strPageIdentifier As String, iWidth As Int32, iHeight As Int32, bIsBlackWhite As Boolean)
        ' Mirrors the first-scan wrappers, passing modes 2, 1 or 0 and the target position to
        ' InsertScanAtPosition.
        m_BookData.InsertScanAtPosition(2, iPosition, strPageIdentifier, iWidth, iHeight, bIsBlackWhite)
        m_BookData.Save(IO.Path.Combine(m_strBookDataPath, "bookdata.xml"))
    End Sub

    Private Sub AddBitmapToBook_InsertScanAtPosition_LeftSideMode(ByVal iPosition As Int32, strPageIdentifier As String, iWidth As Int32, iHeight As Int32, bIsBlackWhite As Boolean)
        m_BookData.InsertScanAtPosition(1, iPosition, strPageIdentifier, iWidth, iHeight, bIsBlackWhite)
        m_BookData.Save(IO.Path.Combine(m_strBookDataPath, "bookdata.xml"))
    End Sub

    Private Sub AddBitmapToBook_InsertScanAtPosition(ByVal iPosition As Int32, strPageIdentifier As String, iWidth As Int32, iHeight As Int32, bIsBlackWhite As Boolean)
        m_BookData.InsertScanAtPosition(0, iPosition, strPageIdentifier, iWidth, iHeight, bIsBlackWhite)
        m_BookData.Save(IO.Path.Combine(m_strBookDataPath, "bookdata.xml"))
    End Sub

    Private Sub AddBitmapToBook_AppendScanAtEndOfList_RightSideMode(ByVal strPageIdentifier As String, iWidth As Int32, iHeight As Int32, bIsBlackWhite As Boolean)
        ' Passes mode 2 to AppendScan, then saves the book so the appended scan is on disk
        ' straight away.
        m_BookData.AppendScan(2, strPageIdentifier, iWidth, iHeight, bIsBlackWhite)
        m_BookData.Save(IO.Path.Combine(m_strBookDataPath, "bookdata.xml"))
    End Sub
End Class
