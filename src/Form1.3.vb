' Turns each scan delivered by the camera control into a book page, and keeps the page thumbnails
' and full-size page images in step with the book data. A scan arrives through the shared-memory
' callback and is redrawn as 24-bit RGB. It is then passed to SaveScanAndThumbnail and entered
' into m_BookData by a dispatcher chosen by scan mode. The append helpers shown here rewrite
' bookdata.xml right after appending, and the list view is then rebuilt from the stored
' thumbnails. m_iCurrentListPosition is shared state: a non-negative value makes the next scan an
' insertion at that index, and the callback resets it to -1 so later scans append. The GetImage
' functions compose full-resolution page images from the stored scans, applying each side's
' rotation, offset, scale and crop values.
Option Explicit On
Option Infer Off


Imports System.Runtime.InteropServices
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Constant values"

    ' Shared memory name

#End Region

#Region "Formfields and properties"

    ' Global variables for Multithreading access

    ' The path to the book data folder

    ' The path to the book data thumbnail images

    ' When a new image is being inserted, this is the position to insert it
    ' if -1, it is inserted at the end

#End Region

#Region "BookData"

    ''' <summary>
    ''' Differs from AddBitmapToBook_AppendScanAtEndOfList only in passing 1 instead of 0 as
    ''' AppendScan's first argument. Like it, it saves the whole book data straight after the
    ''' append, so bookdata.xml matches m_BookData after every scan.
    ''' </summary>
    Private Sub AddBitmapToBook_AppendScanAtEndOfList_LeftSideMode(ByVal strPageIdentifier As String, _
                                                         ByVal iWidth As Integer, ByVal iHeight As Integer, _
                                                         ByVal bIsBlackWhite As Boolean)

        m_BookData.AppendScan(1, strPageIdentifier, iWidth, iHeight, bIsBlackWhite)
        m_BookData.Save(IO.Path.Combine(m_strBookDataPath, "bookdata.xml"))

    End Sub

    ''' <summary>
    ''' Append routine for left-and-right mode. It passes 0 as AppendScan's first argument and then
    ''' writes bookdata.xml into the book data folder.
    ''' </summary>
    Private Sub AddBitmapToBook_AppendScanAtEndOfList(ByVal strPageIdentifier As String, _
                                                         ByVal iWidth As Integer, ByVal iHeight As Integer, _
                                                         ByVal bIsBlackWhite As Boolean)

        m_BookData.AppendScan(0, strPageIdentifier, iWidth, iHeight, bIsBlackWhite)
        m_BookData.Save(IO.Path.Combine(m_strBookDataPath, "bookdata.xml"))

    End Sub

    ''' <summary>
    ''' aBitmap is only read here; it is never reassigned.
    ''' </summary>
    Private Sub AddBitmapToBook(ByRef aBitmap As Bitmap, ByVal iPosition As Integer)

        Dim strPageIdentifier As String = ""
        Dim bIsBlackWhite As Boolean = True
        ' The scan is saved before any mode is checked. If none of the three mode radio buttons is
        ' checked, the method ends after this call and m_BookData is left unchanged.
        SaveScanAndThumbnail(aBitmap, strPageIdentifier, bIsBlackWhite)

        ' All three modes follow the same pattern: an empty book uses the mode's first-scan
        ' routine, iPosition -1 appends, and any other value inserts at that list index.
        If Me.RB_ScanLeftRightPages.Checked = True Then
            ' The empty-book test comes first, so an insert position is ignored while the book has
            ' no pages.
            If m_BookData.GetPageCount() = 0 Then
                Call AddBitmapToBook_AddFirstScan(strPageIdentifier, aBitmap.Width, aBitmap.Height, bIsBlackWhite)
            Else
                If iPosition = -1 Then
                    AddBitmapToBook_AppendScanAtEndOfList(strPageIdentifier, aBitmap.Width, aBitmap.Height, bIsBlackWhite)
                Else
                    AddBitmapToBook_InsertScanAtPosition(iPosition, strPageIdentifier, aBitmap.Width, aBitmap.Height, bIsBlackWhite)
                End If
            End If
        ElseIf Me.RB_ScanLeftPagesOnly.Checked = True Then
            If m_BookData.GetPageCount() = 0 Then
                Call AddBitmapToBook_AddFirstScan_LeftSideMode(strPageIdentifier, aBitmap.Width, aBitmap.Height, bIsBlackWhite)
            Else
                If iPosition = -1 Then
                    AddBitmapToBook_AppendScanAtEndOfList_LeftSideMode(strPageIdentifier, aBitmap.Width, aBitmap.Height, bIsBlackWhite)
                Else
                    AddBitmapToBook_InsertScanAtPosition_LeftSideMode(iPosition, strPageIdentifier, aBitmap.Width, aBitmap.Height, bIsBlackWhite)
                End If
            End If
        ElseIf Me.RB_ScanRightPagesOnly.Checked = True Then
            If m_BookData.GetPageCount() = 0 Then
                Call AddBitmapToBook_AddFirstScan_RightSideMode(strPageIdentifier, aBitmap.Width, aBitmap.Height, bIsBlackWhite)
            Else
                If iPosition = -1 Then
                    AddBitmapToBook_AppendScanAtEndOfList_RightSideMode(strPageIdentifier, aBitmap.Width, aBitmap.Height, bIsBlackWhite)
                Else
                    AddBitmapToBook_InsertScanAtPosition_RightSideMode(iPosition, strPageIdentifier, aBitmap.Width, aBitmap.Height, bIsBlackWhite)
                End If
            End If
        End If
    End Sub

#End Region

#Region "Control callbacks"


    ''' <summary>
    ''' Runs when the camera control reports a finished image. The pixels are not taken from pImg;
    ''' they are read from the shared memory block named g_SharedMemName, using the reported width,
    ''' height and bit depth.
    ''' </summary>
    Private Sub CamControl1_NotifyImageReadyOnMemory2(ByRef pImg As Integer, ByVal width As Integer, ByVal height As Integer, ByVal bitperpixel As Integer, ByVal DPI As Integer, ByRef handled As Boolean) Handles CamControl1.NotifyImageReadyOnMemory2

        Dim bmpFormat As System.Drawing.Imaging.PixelFormat

        ' Depths of 1 and 8 bits both become an 8-bit indexed bitmap and are read as one byte per
        ' pixel. A depth other than 1, 8 or 24 matches no branch.
        If bitperpixel = 1 Then
            bmpFormat = System.Drawing.Imaging.PixelFormat.Format8bppIndexed
        ElseIf bitperpixel = 8 Then
            bmpFormat = System.Drawing.Imaging.PixelFormat.Format8bppIndexed
        ElseIf bitperpixel = 24 Then
            bmpFormat = System.Drawing.Imaging.PixelFormat.Format24bppRgb
        End If

        Using activeBitmap As New Bitmap(width, height, bmpFormat)

            If bmpFormat = System.Drawing.Imaging.PixelFormat.Format24bppRgb Then
                ' The byte count is three bytes per pixel, so a 2000 x 3000 colour scan reads
                ' 18,000,000 bytes. If either read fails, the method returns early without adding
                ' a page and without setting handled.
                If GetColorBitmapFromSharedMem(g_SharedMemName, width * height * 3, activeBitmap) = False Then
                    Return
                End If
            Else
                If GetGreyscaleBitmapFromSharedMem(g_SharedMemName, width * height, activeBitmap) = False Then
                    Return
                End If
            End If

            ' Graphics.FromImage cannot draw on indexed pixel formats, so every scan is redrawn
            ' onto a fresh 24bpp canvas. This means AddBitmapToBook and the later drawing code
            ' always receive RGB data.
            Using bmpNew As New Bitmap(activeBitmap.Width, activeBitmap.Height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
                Using g As Graphics = Graphics.FromImage(bmpNew)
                    g.DrawImage(activeBitmap, New Point(0, 0))
                End Using
                ' A value of -1 appends the scan; any other value inserts it at that list index.
                AddBitmapToBook(bmpNew, m_iCurrentListPosition)
                RefreshListview()
                ' After an insert, the rebuilt list has scrolled to its end. This block selects
                ' only the inserted page and scrolls back to it.
                If m_iCurrentListPosition <> -1 Then
                    For i As Integer = 0 To ListView1.Items.Count - 1
                        If i = m_iCurrentListPosition Then
                            ListView1.Items(i).Selected = True
                        Else
                            ListView1.Items(i).Selected = False
                        End If
                    Next
                    ListView1.EnsureVisible(m_iCurrentListPosition)
                End If
                ' Resetting here makes the insert position apply to exactly one scan.
                m_iCurrentListPosition = -1
            End Using
        End Using
        ' Reached only when the bitmap was read and added, so the control sees the image as
        ' handled only on success.
        handled = True

    End Sub

#End Region

#Region "Helper functions"

    ''' <summary>
    ''' Builds a 15-character, zero-padded local timestamp: a four-digit year, two-digit month and
    ''' day, an underscore, then 24-hour hour, minute and second. Because every field has a fixed
    ''' width, these strings sort alphabetically in time order.
    ''' </summary>
    Private Function GetTimestamp() As String
        Dim dtCurr As DateTime = DateTime.Now
        Return String.Format("{0:0000}{1:00}{2:00}_{3:00}{4:00}{5:00}", _
                             dtCurr.Year, dtCurr.Month, dtCurr.Day, dtCurr.Hour, _
                             dtCurr.Minute, dtCurr.Second)
    End Function

    ''' <summary>
    ''' Draws one list-view thumbnail of ImageList1's size on the list view's background colour.
    ''' Which sides are passed decides the layout. A left-only page is centred when bSinglePage is
    ''' set, placed at x 0 when bDoublePage is set, and otherwise laid out like the left half of a
    ''' spread. If both bitmaps are Nothing, a blank tile is returned. The caller owns the returned
    ''' bitmap.
    ''' </summary>
    Private Function CreateImageForImageList(ByRef aBitmapLeft As Bitmap, ByRef aBitmapRight As Bitmap, _
                                             ByVal bSinglePage As Boolean, ByVal iFullHeightRight As Integer, _
                                             ByVal iVerticalOffsetRight As Integer, ByVal iRotationAngleRight As Integer, _
                                             ByVal bDoublePage As Boolean) As Bitmap

        Dim bmpNew As New Bitmap(Me.ImageList1.ImageSize.Width, Me.ImageList1.ImageSize.Height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
        Using g As Graphics = Graphics.FromImage(bmpNew)
            g.Clear(Me.ListView1.BackColor)

            ' With both sides, the left page ends at the centre line and the right page starts
            ' there, so they meet like an open book. In this branch, bSinglePage and bDoublePage
            ' play no part.
            If Not aBitmapLeft Is Nothing And Not aBitmapRight Is Nothing Then
                ' Erste Methode: linke und rechte Hälfte mit speziellen Rotationen rendern
                Using bmpLeftScaled As Bitmap = ScaleImage(aBitmapLeft, CInt(Me.ImageList1.ImageSize.Width / 2), Me.ImageList1.ImageSize.Height)
                    ' The right side is always fitted to a fixed 120 x 180 box, whatever the
                    ' thumbnail size, while the left side follows ImageList1.ImageSize.
                    Using bmpRightScaled As Bitmap = ScaleImage(aBitmapRight, 120, 180)

                        ' rect for the left bitmap
                        Dim rectLeft As New Rectangle(CInt(bmpNew.Width / 2 - bmpLeftScaled.Width), _
                                                      CInt((bmpNew.Height - bmpLeftScaled.Height) / 2), _
                                                      bmpLeftScaled.Width, bmpLeftScaled.Height)
                        g.FillRectangle(Brushes.White, rectLeft)

                        ' rect for the right bitmap
                        Dim iFixedVerticalOffset As Integer = iVerticalOffsetRight
                        ' The stored offset is in full-resolution pixels, so it is scaled to
                        ' thumbnail height. For example, an offset of 300 on a 3000-pixel page in
                        ' a 180-pixel-high thumbnail gives a factor of 0.06 and an offset of 18. A
                        ' full height of 0 or less leaves the offset unscaled.
                        If iFullHeightRight > 0 Then
                            Dim dFactor As Double = (bmpNew.Height / iFullHeightRight)
                            iFixedVerticalOffset = CInt(iFixedVerticalOffset * dFactor)
                        End If
                        Dim rectRight As New Rectangle(CInt(bmpNew.Width / 2), _
                                                       CInt((bmpNew.Height - bmpRightScaled.Height) / 2 + iFixedVerticalOffset), _
                                                       bmpRightScaled.Width, bmpRightScaled.Height)
                        g.FillRectangle(Brushes.White, rectRight)

                        ' left
                        g.DrawImage(bmpLeftScaled, rectLeft, bmpLeftScaled.GetBounds(GraphicsUnit.Pixel), GraphicsUnit.Pixel)

                        ' right
                        Dim mRotate As New Drawing2D.Matrix()
                        ' The rotation pivots on the centre of the thumbnail's right half. It is
                        ' set only after the left page has been drawn, so the left page stays
                        ' upright. The white rectangle behind the right page was filled before the
                        ' rotation, so it is not rotated.
                        mRotate.RotateAt(iRotationAngleRight, New Point(CInt(bmpNew.Width * 3 / 4), CInt(bmpNew.Height / 2)))
                        g.Transform = mRotate
                        g.DrawImage(bmpRightScaled, rectRight, bmpRightScaled.GetBounds(GraphicsUnit.Pixel), GraphicsUnit.Pixel)

                        ' Returning inside the Using blocks disposes the scaled copies and the
                        ' Graphics, but not bmpNew, which the caller receives.
                        Return bmpNew
                    End Using
                End Using

            ElseIf Not aBitmapLeft Is Nothing And aBitmapRight Is Nothing Then

                ' Zweite Methode: linke Hälfte zentriert rendern
                Using bmpLeftScaled As Bitmap = ScaleImage(aBitmapLeft, CInt(Me.ImageList1.ImageSize.Width / 2), Me.ImageList1.ImageSize.Height)
                    Dim rectLeft As Rectangle
                    ' A double-page thumbnail is placed at the left edge, regardless of
                    ' bSinglePage.
                    If bDoublePage = False Then
                        If bSinglePage = True Then
                            rectLeft = New Rectangle(CInt((bmpNew.Width - bmpLeftScaled.Width) / 2), _
                                                     CInt((bmpNew.Height - bmpLeftScaled.Height) / 2), _
                                                         bmpLeftScaled.Width, bmpLeftScaled.Height)
                        Else
                            rectLeft = New Rectangle(CInt(bmpNew.Width / 2 - bmpLeftScaled.Width), _
                                                     CInt((bmpNew.Height - bmpLeftScaled.Height) / 2), _
                                                         bmpLeftScaled.Width, bmpLeftScaled.Height)
                        End If
                    Else
                        rectLeft = New Rectangle(0, _
                                                CInt((bmpNew.Height - bmpLeftScaled.Height) / 2), _
                                                bmpLeftScaled.Width, bmpLeftScaled.Height)
                    End If
                    g.DrawImage(bmpLeftScaled, rectLeft, bmpLeftScaled.GetBounds(GraphicsUnit.Pixel), GraphicsUnit.Pixel)
                End Using

            ElseIf aBitmapLeft Is Nothing And Not aBitmapRight Is Nothing Then

                ' Third method: right bitmap only, rotated by the given angle
                Using bmpRightScaled As Bitmap = ScaleImage(aBitmapRight, 120, 180)
                    ' In the right-only layout, only the rotation is applied. iVerticalOffsetRight
                    ' and iFullHeightRight are not used, and no white backing is drawn.
                    Dim rectRight As New Rectangle(CInt(bmpNew.Width / 2), CInt((bmpNew.Height - bmpRightScaled.Height) / 2), bmpRightScaled.Width, bmpRightScaled.Height)
                    Dim mRotate As New Drawing2D.Matrix()
                    mRotate.RotateAt(iRotationAngleRight, New Point(CInt(bmpNew.Width * 3 / 4), CInt(bmpNew.Height / 2)))
                    g.Transform = mRotate
                    g.DrawImage(bmpRightScaled, rectRight, bmpRightScaled.GetBounds(GraphicsUnit.Pixel), GraphicsUnit.Pixel)
                End Using
            End If
        End Using

        ' Reached by the left-only, right-only and empty layouts; the both-sides layout returns
        ' earlier.
        Return bmpNew
    End Function

    ''' <summary>
    ''' Side 0 or 1 is passed through to GetImagePath, using the thumbnail folder as the base. Any
    ''' other side value returns an empty string.
    ''' </summary>
    Private Function GetThumbPath(ByRef aPage As DoublePage, ByVal iLeftRight As Integer) As String
        Dim strThumbFile As String = ""
        Select Case iLeftRight
            Case 0
                strThumbFile = aPage.GetImagePath(0, m_strBookThumbPath)
            Case 1
                strThumbFile = aPage.GetImagePath(1, m_strBookThumbPath)
        End Select
        Return strThumbFile
    End Function

#End Region

#Region "Listview"

    ''' <summary>
    ''' Rebuilds the whole list from m_BookData: the image list and the items are cleared and
    ''' refilled, so every refresh reloads every thumbnail file from disk. With a non-negative
    ''' index, the view also scrolls to that page and selects it.
    ''' </summary>
    Private Sub RefreshListview(Optional ByVal iEnsureVisibleAndHighlightIndex As Integer = -1)

        ' Fill the listview with the images
        Me.ListView1.SuspendLayout()
        ' BeginUpdate and SuspendLayout keep the list from repainting for each cleared or added
        ' item. They are paired with EndUpdate and ResumeLayout below.
        Me.ListView1.BeginUpdate()
        Me.ListView1.Items.Clear()

        Me.ImageList1.Images.Clear()

        If m_BookData.GetPageCount() > 0 Then
            ' i counts pages in PagesList order. Its string form is the image key, which later
            ' links item i to its thumbnail.
            Dim i As Integer = 0

            ' Process all pages in the book object
            For Each aPage As DoublePage In m_BookData.PagesList

                ' Two cases:
                If (aPage.SingleFirstPage = True) Or _
                    (aPage.LeftPagePresent() = False And aPage.RightPagePresent() = True) Or _
                    (aPage.LeftPagePresent() = True And aPage.RightPagePresent() = False) Then
                    ' this is the case if we have just one page in the whole document / 
                    ' if this is a single page on the right side
                    If aPage.LeftPagePresent() = True Then
                        ' Reached for the first-page-only case or when exactly one side exists. If
                        ' a left side exists, only it is shown, centred, even on a first single
                        ' page that also has a right side. Bitmaps created from a path keep the
                        ' file open until they are disposed, so each is disposed as soon as its
                        ' thumbnail copy exists.
                        Using bmpLeft As New Bitmap(GetThumbPath(aPage, 0))
                            ImageList1.Images.Add(CStr(i), CreateImageForImageList(bmpLeft, Nothing, True, aPage.FullHeightLeft, 0, 0, aPage.DoublePageMode))
                        End Using

                    ElseIf aPage.RightPagePresent() = True Then
                        Using bmpRight As New Bitmap(GetThumbPath(aPage, 1))
                            ' A right-only page keeps its vertical offset and rotation in the
                            ' thumbnail.
                            ImageList1.Images.Add(CStr(i), CreateImageForImageList(Nothing, bmpRight, True, aPage.FullHeightRight, aPage.RightPageVerticalOffset, aPage.RightPageRotationAngle, aPage.DoublePageMode))
                        End Using
                    End If
                Else
                    ' Reached when both sides or neither side are flagged present. When both are
                    ' present, the inner Else draws both halves of the spread.
                    If aPage.RightPagePresent() = False Then
                        Using bmpLeft As New Bitmap(GetThumbPath(aPage, 0))
                            ImageList1.Images.Add(CStr(i), CreateImageForImageList(bmpLeft, Nothing, False, aPage.FullHeightRight, aPage.RightPageVerticalOffset, aPage.RightPageRotationAngle, aPage.DoublePageMode))
                        End Using
                    Else
                        Using bmpLeft As New Bitmap(GetThumbPath(aPage, 0))
                            Using bmpRight As New Bitmap(GetThumbPath(aPage, 1))
                                ' The right page's full height, offset and angle are passed so the
                                ' thumbnail mirrors the right page's alignment on the full page.
                                ImageList1.Images.Add(CStr(i), CreateImageForImageList(bmpLeft, bmpRight, False, aPage.FullHeightRight, aPage.RightPageVerticalOffset, aPage.RightPageRotationAngle, aPage.DoublePageMode))
                            End Using
                        End Using
                    End If
                End If

                i += 1
            Next
        End If

        ' Set image lists as databinded images
        ListView1.SmallImageList = ImageList1
        ' The same image list serves both view sizes, so switching views shows the same
        ' thumbnails.
        ListView1.LargeImageList = ImageList1

        ' Fill listview, add images to list
        ListView1.View = View.LargeIcon

        ' Items are made from the image count, not the page count. Labels are numbered from 1, and
        ' each label's number is one more than its image key.
        For i As Integer = 0 To ImageList1.Images.Count - 1

            ' Fill list
            Dim lvi As ListViewItem = ListView1.Items.Add("Seite " & CStr(i + 1))
            lvi.ImageKey = CStr(i)

        Next

        ListView1.EndUpdate()
        ListView1.ResumeLayout()
        If ListView1.Items.Count > 0 Then
            ' After each rebuild, the view scrolls to the newest page.
            ListView1.EnsureVisible(ListView1.Items.Count - 1)
        End If

        ' Additionally highlight a specific page
        If iEnsureVisibleAndHighlightIndex >= 0 Then
            ' Scrolling is clamped to the valid range, but selection needs an exact match. For
            ' example, index 10 with 5 items scrolls to item 4 and selects nothing.
            ListView1.EnsureVisible(Math.Min(ListView1.Items.Count - 1, Math.Max(0, iEnsureVisibleAndHighlightIndex)))
            For i As Integer = 0 To ListView1.Items.Count - 1
                If i = iEnsureVisibleAndHighlightIndex Then
                    ListView1.Items(i).Selected = True
                Else
                    ListView1.Items(i).Selected = False
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Renders a full-resolution spread from both stored scans, applying each side's edit settings
    ''' and then the crop. If the page does not have both sides, it returns Nothing and leaves
    ''' bIsBlackAndWhite unchanged. The caller owns the returned bitmap.
    ''' </summary>
    Private Function GetImage_DoublePage(ByRef aPage As DoublePage, ByRef bIsBlackAndWhite As Boolean) As Bitmap

        Dim bmpLargeBoth As Bitmap = Nothing
        If aPage.BothPagesPresent = True Then

            ' The canvas width is the sum of the two widths and its height is the taller page. For
            ' example, two 2000 x 3000 scans give a 4000 x 3000 canvas. A 2800-high right page
            ' would then be centred 100 pixels down, before its own offset is added.
            bmpLargeBoth = New Bitmap(aPage.FullWidthLeft + aPage.FullWidthRight, _
                                      Math.Max(aPage.FullHeightLeft, aPage.FullHeightRight), _
                                      System.Drawing.Imaging.PixelFormat.Format24bppRgb)

            ' bmpTemp is a scratch canvas of the same size. Each side is drawn transformed onto
            ' it, and only that side's own rectangle is copied to the result. Anything a rotation
            ' or offset pushes outside that rectangle is dropped, so one page never paints over
            ' the other.
            Using bmpTemp As Bitmap = CType(bmpLargeBoth.Clone(), Bitmap)
                Using bmpLeft As New Bitmap(aPage.GetImagePath(0, m_strBookDataPath))
                    Using bmpRight As New Bitmap(aPage.GetImagePath(1, m_strBookDataPath))
                        Dim iFixedVerticalOffset As Integer = aPage.RightPageVerticalOffset
                        ' The left page ends at the canvas centre line and the right page starts
                        ' there. Only the right page gets the stored vertical offset.
                        Dim rectLeft As New Rectangle(CInt(bmpLargeBoth.Width / 2 - bmpLeft.Width), _
                                                      CInt((bmpLargeBoth.Height - bmpLeft.Height) / 2), _
                                                      bmpLeft.Width, bmpLeft.Height)
                        Dim rectRight As New Rectangle(CInt(bmpLargeBoth.Width / 2), _
                                                       CInt((bmpLargeBoth.Height - bmpRight.Height) / 2 + iFixedVerticalOffset), _
                                                       bmpRight.Width, bmpRight.Height)
                        ' Draw on temp bmp
                        Using g2 As Graphics = Graphics.FromImage(bmpTemp)
                            g2.Clear(Color.White)

                            ' left
                            Dim mRotateLeft As New Drawing2D.Matrix()
                            ' Stored rotations are in tenths of a degree, so a value of 15 turns
                            ' the page by 1.5 degrees. This pivot is the centre of a
                            ' left-page-sized area at the canvas origin.
                            mRotateLeft.RotateAt(CSng(aPage.EditRotation_Left / 10), New Point(CInt(bmpLeft.Width / 2), CInt(bmpLeft.Height / 2)))
                            ' Matrix calls prepend by default, so a drawn point is scaled first
                            ' (about the canvas origin), then translated, then rotated.
                            mRotateLeft.Translate(aPage.EditHorizontalOffset_Left, aPage.EditVerticalOffset_Left)
                            ' Scale is stored as a percentage change: 10 gives a factor of 1.1, 0
                            ' leaves the size unchanged, and -100 shrinks the page to nothing.
                            Dim dFaktorLeft As Double = (aPage.EditScale_Left + 100) / 100
                            mRotateLeft.Scale(CSng(dFaktorLeft), CSng(dFaktorLeft))
                            g2.Transform = mRotateLeft
                            g2.DrawImage(bmpLeft, rectLeft, bmpLeft.GetBounds(GraphicsUnit.Pixel), GraphicsUnit.Pixel)

                            ' Draw on large bmp
                            Using g As Graphics = Graphics.FromImage(bmpLargeBoth)
                                ' This Graphics has no transform, and the source and destination
                                ' rectangles are the same, so the left half is copied 1:1.
                                g.DrawImage(bmpTemp, rectLeft, rectLeft, GraphicsUnit.Pixel)
                            End Using

                            ' right
                            g2.Clear(Color.White)
                            Dim mRotateRight As New Drawing2D.Matrix()
                            ' The right page pivots on the centre of the canvas's right half, not
                            ' on its own rectangle.
                            mRotateRight.RotateAt(CSng(aPage.EditRotation_Right / 10), New Point(CInt(bmpTemp.Width * 3 / 4), CInt(bmpTemp.Height / 2)))
                            mRotateRight.Translate(aPage.EditHorizontalOffset_Right, aPage.EditVerticalOffset_Right)
                            Dim dFaktorRight As Double = (aPage.EditScale_Right + 100) / 100
                            mRotateRight.Scale(CSng(dFaktorRight), CSng(dFaktorRight))
                            g2.Transform = mRotateRight
                            g2.DrawImage(bmpRight, rectRight, bmpRight.GetBounds(GraphicsUnit.Pixel), GraphicsUnit.Pixel)
                            ' Draw on large bmp
                            Using g As Graphics = Graphics.FromImage(bmpLargeBoth)
                                g.DrawImage(bmpTemp, rectRight, rectRight, GraphicsUnit.Pixel)
                            End Using
                        End Using
                    End Using
                End Using
            End Using
            Using g As Graphics = Graphics.FromImage(bmpLargeBoth)
                ' Cropping happens on the combined image, so the left and right cuts trim the
                ' outer edges of the spread. For example, a 4000 x 3000 spread with cuts of 100 on
                ' each side and 50 top and bottom becomes 3800 x 2900, taken from (100, 50).
                If aPage.EditCut_Left <> 0 Or aPage.EditCut_Top <> 0 Or aPage.EditCut_Bottom <> 0 Or aPage.EditCut_Right <> 0 Then
                    Dim W As Integer = bmpLargeBoth.Width - aPage.EditCut_Left - aPage.EditCut_Right
                    Dim H As Integer = bmpLargeBoth.Height - aPage.EditCut_Top - aPage.EditCut_Bottom
                    Using aBMP As New Bitmap(W, H, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
                        Using g2 As Graphics = Graphics.FromImage(aBMP)
                            g2.DrawImage(bmpLargeBoth, _
                                         New Rectangle(0, 0, aBMP.Width, aBMP.Height), _
                                         New Rectangle(aPage.EditCut_Left, aPage.EditCut_Top, W, H), _
                                         GraphicsUnit.Pixel)
                        End Using
                        ' The uncropped spread is released and replaced by a copy of the crop,
                        ' because aBMP is disposed when its Using block ends.
                        bmpLargeBoth.Dispose()
                        bmpLargeBoth = CType(aBMP.Clone(), Bitmap)
                    End Using
                End If
            End Using

            ' The spread counts as black and white only when both sides are flagged 1.
            If aPage.LeftBlackAndWhite = 1 And aPage.RightBlackAndWhite = 1 Then
                bIsBlackAndWhite = True
            Else
                bIsBlackAndWhite = False
            End If
        End If

        Return bmpLargeBoth

    End Function

    ''' <summary>
    ''' Renders one page at full resolution. If a left side exists it is used; otherwise the right
    ''' side is used. The page is drawn to a canvas sized from the page's stored full dimensions, so
    ''' a scan file of a different size is stretched to fit. With bDoublePage set, the canvas is
    ''' twice as wide and the page goes in its own half.
    ''' </summary>
    Private Function GetImage_SinglePage(ByRef aPage As DoublePage, ByRef bIsBlackAndWhite As Boolean, ByVal bDoublePage As Boolean) As Bitmap

        Dim rectDest As RectangleF
        Dim bmpSingle As Bitmap = Nothing
        ' Without bDoublePage, the page fills the whole canvas.
        If bDoublePage = False Then
            If aPage.LeftPagePresent() = True Then
                bmpSingle = New Bitmap(aPage.FullWidthLeft, _
                                      aPage.FullHeightLeft, _
                                      System.Drawing.Imaging.PixelFormat.Format24bppRgb)
                rectDest = bmpSingle.GetBounds(GraphicsUnit.Pixel)
            Else
                bmpSingle = New Bitmap(aPage.FullWidthRight, _
                                      aPage.FullHeightRight, _
                                      System.Drawing.Imaging.PixelFormat.Format24bppRgb)
                rectDest = bmpSingle.GetBounds(GraphicsUnit.Pixel)
            End If
        Else
            If aPage.LeftPagePresent() = True Then
                bmpSingle = New Bitmap(aPage.FullWidthLeft * 2, _
                                      aPage.FullHeightLeft, _
                                      System.Drawing.Imaging.PixelFormat.Format24bppRgb)
                ' In double-page layout, a left page takes the left half, starting at x 0.
                rectDest = New RectangleF(0, 0, aPage.FullWidthLeft, aPage.FullHeightLeft)
            Else
                bmpSingle = New Bitmap(aPage.FullWidthRight * 2, _
                                      aPage.FullHeightRight, _
                                      System.Drawing.Imaging.PixelFormat.Format24bppRgb)
                ' A right page takes the right half, starting at its own width.
                rectDest = New RectangleF(aPage.FullWidthRight, 0, aPage.FullWidthRight, aPage.FullHeightRight)
            End If
        End If

        ' White fills any area the transformed page leaves uncovered, including the empty half of
        ' a double-page canvas.
        Using g As Graphics = Graphics.FromImage(bmpSingle)
            g.Clear(Color.White)
        End Using
        If aPage.LeftPagePresent() = True Then
            Using bmpLeft As New Bitmap(aPage.GetImagePath(0, m_strBookDataPath))
                Using g2 As Graphics = Graphics.FromImage(bmpSingle)
                    Dim mRotateLeft As New Drawing2D.Matrix()
                    ' The same rotate, translate and scale sequence as the spread is used, with
                    ' the pivot at the centre of a page-sized area at the canvas origin.
                    mRotateLeft.RotateAt(CSng(aPage.EditRotation_Left / 10), New Point(CInt(aPage.FullWidthLeft / 2), CInt(aPage.FullHeightLeft / 2)))
                    mRotateLeft.Translate(aPage.EditHorizontalOffset_Left, aPage.EditVerticalOffset_Left)
                    Dim dFaktorLeft As Double = (aPage.EditScale_Left + 100) / 100
                    mRotateLeft.Scale(CSng(dFaktorLeft), CSng(dFaktorLeft))
                    g2.Transform = mRotateLeft
                    g2.DrawImage(bmpLeft, rectDest, bmpLeft.GetBounds(GraphicsUnit.Pixel), GraphicsUnit.Pixel)
                End Using
            End Using
            ' The returned flag follows the side that was drawn. If neither side is present, the
            ' canvas stays white and the flag is left unchanged.
            If aPage.LeftBlackAndWhite = 1 Then
                bIsBlackAndWhite = True
            Else
                bIsBlackAndWhite = False
            End If
        ElseIf aPage.RightPagePresent = True Then
            Using bmpRight As New Bitmap(aPage.GetImagePath(1, m_strBookDataPath))
                Using g2 As Graphics = Graphics.FromImage(bmpSingle)
                    Dim mRotateRight As New Drawing2D.Matrix()
                    mRotateRight.RotateAt(CSng(aPage.EditRotation_Right / 10), New Point(CInt(aPage.FullWidthRight / 2), CInt(aPage.FullHeightRight / 2)))
                    mRotateRight.Translate(aPage.EditHorizontalOffset_Right, aPage.EditVerticalOffset_Right)
                    Dim dFaktorRight As Double = (aPage.EditScale_Right + 100) / 100
                    mRotateRight.Scale(CSng(dFaktorRight), CSng(dFaktorRight))
                    g2.Transform = mRotateRight
                    g2.DrawImage(bmpRight, rectDest, bmpRight.GetBounds(GraphicsUnit.Pixel), GraphicsUnit.Pixel)
                End Using
            End Using
            If aPage.RightBlackAndWhite = 1 Then
                bIsBlackAndWhite = True
            Else
                bIsBlackAndWhite = False
            End If
        End If

        ' The caller owns and must dispose the returned bitmap.
        Return bmpSingle

    End Function

#End Region

End Class
