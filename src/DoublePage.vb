' Holds the state of one pair of scanned pages: for each side, an ID that doubles as the image
' file name, the scan's full size, a black-and-white flag and editing adjustments, plus four cut
' values and a double-page flag. SetLeft and SetRight load one side and zero that side's edits,
' and only SetLeft changes DoublePageMode, so SetRight can follow it without undoing the mode. The
' Copy methods move one side within this instance or into another instance, and they differ in
' which fields they carry or reset. GetImagePath turns a side's ID into a .jpg path and falls back
' to an icon when the file is missing.
Imports System.IO
Public Class DoublePage

#Region "Member Variables"
    ''' <summary>
    ''' An empty ID means the side holds no page (see LeftPagePresent), and the ID is also the base
    ''' of the .jpg file name in GetImagePath.
    ''' </summary>
    Private m_strLeftPageID As String
    Private m_strRightPageID As String
    Private m_bSingleFirstPage As Boolean
    Private m_iRightPageVerticalOffset As Integer
    Private m_iRightPageRotationAngle As Integer
    Private m_iFullWidth_Left As Integer
    Private m_iFullHeight_Left As Integer
    Private m_iFullWidth_Right As Integer
    Private m_iFullHeight_Right As Integer
    ''' <summary>
    ''' The Boolean overloads of SetLeft and SetRight store 0 or 1 here, but the Integer overloads
    ''' and the properties accept any value.
    ''' </summary>
    Private m_iLeftBlackAndWhite As Integer
    Private m_iRightBlackAndWhite As Integer

    ''' <summary>
    ''' Per-side edit values, zeroed whenever that side is loaded through SetLeft or SetRight or
    ''' cleared.
    ''' </summary>
    Private m_iEditHorizontalOffset_Left As Integer
    Private m_iEditHorizontalOffset_Right As Integer
    Private m_iEditVerticalOffset_Left As Integer
    Private m_iEditVerticalOffset_Right As Integer
    Private m_iEditRotation_Left As Integer
    Private m_iEditRotation_Right As Integer
    Private m_iEditScale_Left As Integer
    Private m_iEditScale_Right As Integer

    ''' <summary>
    ''' Cut values are not per side; only Clear and their own setters change them, and no Copy
    ''' method moves them to another instance.
    ''' </summary>
    Private m_iEditCut_Left As Integer
    Private m_iEditCut_Right As Integer
    Private m_iEditCut_Bottom As Integer
    Private m_iEditCut_Top As Integer

    'Keep the first page as single or set double
    Private m_bDoublePageMode As Boolean

#End Region

#Region "Constructor"
    Public Sub New()
        ' Clear sets both IDs to "" rather than leaving them Nothing, which LeftPagePresent and
        ' RightPagePresent need because they read .Length.
        Clear()
    End Sub

    Public Sub Clear()
        ' A full reset covers both sides, the double-page mode and the cuts; Clear_Left and
        ' Clear_Right alone leave the mode and the cuts as they are.
        Clear_Left()
        Clear_Right()
        m_bDoublePageMode = False   'Default this to false
        m_iEditCut_Left = 0         'Global cut values
        m_iEditCut_Right = 0
        m_iEditCut_Bottom = 0
        m_iEditCut_Top = 0
    End Sub

    Public Sub Clear_Left()
        m_strLeftPageID = ""
        ' The single-first-page flag belongs to the left side here, so Clear_Right keeps it.
        m_bSingleFirstPage = False
        m_iFullWidth_Left = 0
        m_iFullHeight_Left = 0
        m_iLeftBlackAndWhite = 0

        m_iEditHorizontalOffset_Left = 0
        m_iEditRotation_Left = 0
        m_iEditVerticalOffset_Left = 0
        m_iEditScale_Left = 0
    End Sub

    Public Sub Clear_Right()
        m_strRightPageID = ""
        m_iRightPageVerticalOffset = 0
        m_iFullWidth_Right = 0
        m_iFullHeight_Right = 0
        m_iRightPageRotationAngle = 0
        m_iRightBlackAndWhite = 0

        m_iEditHorizontalOffset_Right = 0
        m_iEditRotation_Right = 0
        m_iEditVerticalOffset_Right = 0
        m_iEditScale_Right = 0
    End Sub

    Public Sub CopyLeftToRight()
        ' Duplicates the left scan onto the right of this same instance; the right rotation,
        ' vertical offset and edits are zeroed, so the copy starts unedited, while the left side
        ' is not touched.
        m_strRightPageID = m_strLeftPageID
        m_iFullWidth_Right = m_iFullWidth_Left
        m_iFullHeight_Right = m_iFullHeight_Left
        m_iRightBlackAndWhite = m_iLeftBlackAndWhite
        m_iRightPageRotationAngle = 0
        m_iRightPageVerticalOffset = 0

        m_iEditHorizontalOffset_Right = 0
        m_iEditRotation_Right = 0
        m_iEditVerticalOffset_Right = 0
        m_iEditScale_Right = 0
    End Sub

    Public Sub SetLeft(ByVal strPageID As String, ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal bLeftBlackAndWhite As Boolean, ByVal bSingleFirstPage As Boolean, ByVal bDoublePage As Boolean)
        ' Maps the Boolean to 0 or 1 and delegates, e.g. True stores LeftBlackAndWhite = 1.
        If (bLeftBlackAndWhite = False) Then
            SetLeft(strPageID, iWidth, iHeight, 0, bSingleFirstPage, bDoublePage)
        Else
            SetLeft(strPageID, iWidth, iHeight, 1, bSingleFirstPage, bDoublePage)
        End If
    End Sub

    Public Sub SetLeft(ByVal strPageID As String, ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal iLeftBlackAndWhite As Integer, ByVal bSingleFirstPage As Boolean, ByVal bDoublePage As Boolean)
        ' SetLeft is the only loader that sets DoublePageMode, so call it before relying on the
        ' mode for the pair.
        m_strLeftPageID = strPageID
        m_iFullWidth_Left = iWidth
        m_iFullHeight_Left = iHeight
        m_iLeftBlackAndWhite = iLeftBlackAndWhite
        m_bSingleFirstPage = bSingleFirstPage

        'Set the first page as single or double page
        m_bDoublePageMode = bDoublePage

        'Reset the editing parameters
        m_iEditHorizontalOffset_Left = 0
        m_iEditVerticalOffset_Left = 0
        m_iEditRotation_Left = 0
        m_iEditScale_Left = 0
    End Sub

    Public Sub SetRight(ByVal strPageID As String, ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal bRightBlackAndWhite As Boolean, ByVal iRightPageRotationAngle As Integer, ByVal iRightPageVerticalOffset As Integer, ByVal bDoublePage As Boolean)
        ' Maps the Boolean to 0 or 1 and delegates to the Integer overload, as SetLeft does.
        If (bRightBlackAndWhite = False) Then
            SetRight(strPageID, iWidth, iHeight, 0, iRightPageRotationAngle, iRightPageVerticalOffset, bDoublePage)
        Else
            SetRight(strPageID, iWidth, iHeight, 1, iRightPageRotationAngle, iRightPageVerticalOffset, bDoublePage)
        End If
    End Sub

    Public Sub SetRight(ByVal strPageID As String, ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal iRightBlackAndWhite As Integer, ByVal iRightPageRotationAngle As Integer, ByVal iRightPageVerticalOffset As Integer, ByVal bDoublePage As Boolean)
        ' Rotation and vertical offset come from the caller, while the edit values below are
        ' always reset to 0.
        m_strRightPageID = strPageID
        m_iFullWidth_Right = iWidth
        m_iFullHeight_Right = iHeight
        m_iRightBlackAndWhite = iRightBlackAndWhite
        m_iRightPageRotationAngle = iRightPageRotationAngle
        m_iRightPageVerticalOffset = iRightPageVerticalOffset

        'm_bDoublePageMode is set in SetLeft.

        'Reset the editing parameters
        m_iEditHorizontalOffset_Right = 0
        m_iEditRotation_Right = 0
        m_iEditVerticalOffset_Right = 0
        m_iEditScale_Right = 0
    End Sub

    Public Sub CopyRightToLeft(ByRef aOtherDoublePage As DoublePage)
        ' Writes this instance's right scan into the other instance's left side; private fields of
        ' the other instance are reachable because it is the same class, and fields not listed
        ' keep their old values in the target.
        aOtherDoublePage.m_strLeftPageID = m_strRightPageID
        aOtherDoublePage.m_iFullWidth_Left = m_iFullWidth_Right
        aOtherDoublePage.m_iFullHeight_Left = m_iFullHeight_Right
        aOtherDoublePage.m_iLeftBlackAndWhite = m_iRightBlackAndWhite

        'Reset the editing parameters
        aOtherDoublePage.m_iEditHorizontalOffset_Left = 0
        aOtherDoublePage.m_iEditRotation_Left = 0
        aOtherDoublePage.m_iEditVerticalOffset_Left = 0
    End Sub

    Public Sub CopyLeftToRight(ByRef aOtherDoublePage As DoublePage)
        ' Writes this instance's left scan into the other instance's right side; unlike the
        ' parameterless overload, the target's right rotation angle and vertical offset are left
        ' as they were.
        aOtherDoublePage.m_strRightPageID = m_strLeftPageID
        aOtherDoublePage.m_iFullWidth_Right = m_iFullWidth_Left
        aOtherDoublePage.m_iFullHeight_Right = m_iFullHeight_Left
        aOtherDoublePage.m_iRightBlackAndWhite = m_iLeftBlackAndWhite

        'Reset the editing parameters
        aOtherDoublePage.m_iEditHorizontalOffset_Right = 0
        aOtherDoublePage.m_iEditRotation_Right = 0
        aOtherDoublePage.m_iEditVerticalOffset_Right = 0
    End Sub

    'Copy the whole left page into another double page
    Public Sub CopyLeftToLeft(ByRef aOtherDoublePage As DoublePage)
        ' Unlike the cross-side copies, the edit values travel with the scan, so the target left
        ' page looks exactly as edited here.
        aOtherDoublePage.m_strLeftPageID = m_strLeftPageID
        aOtherDoublePage.m_iFullWidth_Left = m_iFullWidth_Left
        aOtherDoublePage.m_iFullHeight_Left = m_iFullHeight_Left
        aOtherDoublePage.m_iLeftBlackAndWhite = m_iLeftBlackAndWhite

        'Copy the editing parameters
        aOtherDoublePage.m_iEditHorizontalOffset_Left = m_iEditHorizontalOffset_Left
        aOtherDoublePage.m_iEditRotation_Left = m_iEditRotation_Left
        aOtherDoublePage.m_iEditVerticalOffset_Left = m_iEditVerticalOffset_Left
        aOtherDoublePage.m_iEditScale_Left = m_iEditScale_Left
    End Sub

    'Copy the whole right page into another double page
    Public Sub CopyRightToRight(ByRef aOtherDoublePage As DoublePage)
        ' Also carries the right-only rotation angle and vertical offset, together with all four
        ' edit values.
        aOtherDoublePage.m_strRightPageID = m_strRightPageID
        aOtherDoublePage.m_iFullWidth_Right = m_iFullWidth_Right
        aOtherDoublePage.m_iFullHeight_Right = m_iFullHeight_Right
        aOtherDoublePage.m_iRightBlackAndWhite = m_iRightBlackAndWhite
        aOtherDoublePage.m_iRightPageRotationAngle = m_iRightPageRotationAngle
        aOtherDoublePage.m_iRightPageVerticalOffset = m_iRightPageVerticalOffset

        'Copy the editing parameters
        aOtherDoublePage.m_iEditHorizontalOffset_Right = m_iEditHorizontalOffset_Right
        aOtherDoublePage.m_iEditRotation_Right = m_iEditRotation_Right
        aOtherDoublePage.m_iEditVerticalOffset_Right = m_iEditVerticalOffset_Right
        aOtherDoublePage.m_iEditScale_Right = m_iEditScale_Right

    End Sub

#End Region

    'Find the correct path and filename for a specific page.
    Public Function GetImagePath(ByVal iLeftRight As Integer, ByVal strBasePath As String) As String
        ' Stays "" if iLeftRight is neither 0 nor 1, and File.Exists("") is False, so any other
        ' value falls through to the icon.
        Dim strReturnPath As String = ""

        Select Case iLeftRight
            Case 0
                ' For base "scans" and ID "p001" this gives "scans\p001.jpg"; the extension is
                ' always .jpg whatever the original scan was.
                strReturnPath = IO.Path.Combine(strBasePath, Me.LeftPageID & ".jpg")
            Case 1
                strReturnPath = IO.Path.Combine(strBasePath, Me.RightPageID & ".jpg")
        End Select

        ' When the image is missing the icon from the application folder is returned in its place,
        ' so the caller always gets a path but cannot tell from it whether the page image exists.
        If Not File.Exists(strReturnPath) Then
            strReturnPath = IO.Path.Combine(My.Application.Info.DirectoryPath, "icon.png")
        End If

        Return strReturnPath
    End Function
    Public Function LeftPagePresent() As Boolean
        ' Presence is judged only by a non-empty ID, not by whether the image file exists.
        Return (Me.LeftPageID.Length > 0)
    End Function

    Public Function RightPagePresent() As Boolean
        Return (Me.RightPageID.Length > 0)
    End Function

    Public Function BothPagesPresent() As Boolean
        ' VB's And evaluates both calls; that is harmless here because both only read a string.
        If LeftPagePresent() And RightPagePresent() Then Return True
        Return False
    End Function

#Region "Properties"
    ''' <summary>
    ''' Besides this setter, SetLeft overwrites the mode and Clear sets it back to False.
    ''' </summary>
    Public Property DoublePageMode() As Boolean
        'Get the double page mode.
        Get
            Return m_bDoublePageMode
        End Get

        'Set the double page mode.
        Set(ByVal value As Boolean)
            m_bDoublePageMode = value
        End Set
    End Property

    ''' <summary>
    ''' Integer rather than Boolean; the Boolean overloads of SetLeft store 0 for colour and 1 for
    ''' black and white.
    ''' </summary>
    Public Property LeftBlackAndWhite() As Integer
        'Get black and white page setting.
        Get
            Return m_iLeftBlackAndWhite
        End Get
        'Set black and white page setting.
        Set(ByVal value As Integer)
            m_iLeftBlackAndWhite = value
        End Set
    End Property
    Public Property RightBlackAndWhite() As Integer
        'Get black and white page setting.
        Get
            Return m_iRightBlackAndWhite
        End Get
        'Set black and white page setting.
        Set(ByVal value As Integer)
            m_iRightBlackAndWhite = value
        End Set
    End Property

    ''' <summary>
    ''' Only the right page keeps an angle; it is separate from EditRotation_Right, which SetRight
    ''' resets to 0 while keeping this value.
    ''' </summary>
    Public Property RightPageRotationAngle() As Integer
        Get
            Return m_iRightPageRotationAngle
        End Get
        'Set the page rotation angle
        Set(ByVal value As Integer)
            m_iRightPageRotationAngle = value
        End Set
    End Property

    ''' <summary>
    ''' Full scan sizes are copied with the page ID by every Copy method, so they stay paired with
    ''' the image they describe.
    ''' </summary>
    Public Property FullWidthLeft() As Integer
        Get
            Return m_iFullWidth_Left
        End Get
        'Set the full width of the left scan
        Set(ByVal value As Integer)
            m_iFullWidth_Left = value
        End Set
    End Property

    Public Property FullHeightLeft() As Integer
        Get
            Return m_iFullHeight_Left
        End Get
        'Set the full height of the left scan
        Set(ByVal value As Integer)
            m_iFullHeight_Left = value
        End Set
    End Property

    Public Property FullWidthRight() As Integer
        Get
            Return m_iFullWidth_Right
        End Get
        'Set the full width of the right scan
        Set(ByVal value As Integer)
            m_iFullWidth_Right = value
        End Set
    End Property

    Public Property FullHeightRight() As Integer
        Get
            Return m_iFullHeight_Right
        End Get
        'Set the full height of the right scan
        Set(ByVal value As Integer)
            m_iFullHeight_Right = value
        End Set
    End Property

    ''' <summary>
    ''' Separate from EditVerticalOffset_Right: SetRight takes this from its argument but zeroes the
    ''' edit offset.
    ''' </summary>
    Public Property RightPageVerticalOffset() As Integer
        Get
            Return m_iRightPageVerticalOffset
        End Get
        'Set the page vertical offset.
        Set(ByVal value As Integer)
            m_iRightPageVerticalOffset = value
        End Set
    End Property

    ''' <summary>
    ''' Setting "" marks the left side as empty for LeftPagePresent and BothPagesPresent, and
    ''' GetImagePath then looks for ".jpg".
    ''' </summary>
    Public Property LeftPageID() As String
        Get
            Return m_strLeftPageID
        End Get
        Set(ByVal value As String)
            m_strLeftPageID = value
        End Set
    End Property

    Public Property RightPageID() As String
        Get
            Return m_strRightPageID
        End Get
        Set(ByVal value As String)
            m_strRightPageID = value
        End Set
    End Property

    ''' <summary>
    ''' Loaded by SetLeft and cleared by Clear_Left, but no Copy method carries it to another
    ''' instance.
    ''' </summary>
    Public Property SingleFirstPage() As Boolean
        'Get the state of the output file; one page and all the others doubles or all doubles.
        Get
            Return m_bSingleFirstPage
        End Get
        'Set the state of the output file; one page and all the others doubles or all doubles.
        Set(ByVal value As Boolean)
            m_bSingleFirstPage = value
        End Set
    End Property



    Public Property EditVerticalOffset_Left() As Integer
        Get
            Return m_iEditVerticalOffset_Left
        End Get
        Set(ByVal value As Integer)
            m_iEditVerticalOffset_Left = value
        End Set
    End Property

    Public Property EditVerticalOffset_Right() As Integer
        Get
            Return m_iEditVerticalOffset_Right
        End Get
        Set(ByVal value As Integer)
            m_iEditVerticalOffset_Right = value
        End Set
    End Property

    Public Property EditHorizontalOffset_Left() As Integer
        Get
            Return m_iEditHorizontalOffset_Left
        End Get
        Set(ByVal value As Integer)
            m_iEditHorizontalOffset_Left = value
        End Set
    End Property

    Public Property EditHorizontalOffset_Right() As Integer
        Get
            Return m_iEditHorizontalOffset_Right
        End Get
        Set(ByVal value As Integer)
            m_iEditHorizontalOffset_Right = value
        End Set
    End Property

    Public Property EditRotation_Left() As Integer
        Get
            Return m_iEditRotation_Left
        End Get
        Set(ByVal value As Integer)
            m_iEditRotation_Left = value
        End Set
    End Property

    Public Property EditRotation_Right() As Integer
        Get
            Return m_iEditRotation_Right
        End Get
        Set(ByVal value As Integer)
            m_iEditRotation_Right = value
        End Set
    End Property

    ''' <summary>
    ''' Scale starts at 0 after every reset, so code reading it must treat 0 as the unedited state.
    ''' </summary>
    Public Property EditScale_Left() As Integer
        Get
            Return m_iEditScale_Left
        End Get
        Set(ByVal value As Integer)
            m_iEditScale_Left = value
        End Set
    End Property

    Public Property EditScale_Right() As Integer
        Get
            Return m_iEditScale_Right
        End Get
        Set(ByVal value As Integer)
            m_iEditScale_Right = value
        End Set
    End Property

    'Global cut values (for all pages)
    Public Property EditCut_Left() As Integer
        Get
            Return m_iEditCut_Left
        End Get
        Set(ByVal value As Integer)
            m_iEditCut_Left = value
        End Set
    End Property

    ''' <summary>
    ''' Like the other cut values, this one keeps its value through SetLeft, SetRight and every Copy
    ''' method; only Clear resets it.
    ''' </summary>
    Public Property EditCut_Right() As Integer
        Get
            Return m_iEditCut_Right
        End Get
        Set(ByVal value As Integer)
            m_iEditCut_Right = value
        End Set
    End Property

    Public Property EditCut_Bottom() As Integer
        Get
            Return m_iEditCut_Bottom
        End Get
        Set(ByVal value As Integer)
            m_iEditCut_Bottom = value
        End Set
    End Property

    Public Property EditCut_Top() As Integer
        Get
            Return m_iEditCut_Top
        End Get
        Set(ByVal value As Integer)
            m_iEditCut_Top = value
        End Set
    End Property

#End Region

End Class
