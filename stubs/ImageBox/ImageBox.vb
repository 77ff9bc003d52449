''' <summary>
''' Stand-in for the image box control: draws Image at Zoom percent, centred when smaller than the
''' control and scrollable when larger.
''' </summary>
Public Class ImageBox
    Inherits ScrollableControl

    Private m_Image As Image
    Private m_iZoom As Integer = 100

    ''' <summary>
    ''' Only stored, and painting here ignores it; the library's ImageBox draws a transparency grid
    ''' behind the image in its Client and Image modes, which this stub's enum lacks.
    ''' </summary>
    Public Property GridDisplayMode As ImageBoxGridDisplayMode
    Public Property InterpolationMode As Drawing2D.InterpolationMode

    Public Sub New()
        Me.DoubleBuffered = True
        Me.AutoScroll = True
        Me.ResizeRedraw = True
    End Sub

    Public Property Image As Image
        Get
            Return m_Image
        End Get
        Set(ByVal value As Image)
            m_Image = value
            UpdateScrollSize()
        End Set
    End Property

    Public Property Zoom As Integer
        Get
            Return m_iZoom
        End Get
        Set(ByVal value As Integer)
            m_iZoom = Math.Max(1, value)
            UpdateScrollSize()
        End Set
    End Property

    Private Sub UpdateScrollSize()
        If m_Image Is Nothing Then
            Me.AutoScrollMinSize = Size.Empty
        Else
            Me.AutoScrollMinSize = New Size(CInt(m_Image.Width * m_iZoom / 100), CInt(m_Image.Height * m_iZoom / 100))
        End If
        Invalidate()
    End Sub

    Protected Overrides Sub OnScroll(ByVal se As ScrollEventArgs)
        MyBase.OnScroll(se)
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        If m_Image Is Nothing Then Return
        Dim aSize As Size = Me.AutoScrollMinSize
        Dim iLeft As Integer = Math.Max(0, (ClientSize.Width - aSize.Width) \ 2) + AutoScrollPosition.X
        Dim iTop As Integer = Math.Max(0, (ClientSize.Height - aSize.Height) \ 2) + AutoScrollPosition.Y
        e.Graphics.InterpolationMode = Me.InterpolationMode
        e.Graphics.DrawImage(m_Image, New Rectangle(iLeft, iTop, aSize.Width, aSize.Height))
    End Sub

End Class

Public Enum ImageBoxGridDisplayMode
    None
End Enum
