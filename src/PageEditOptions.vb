''' <summary>
''' The edit values of one half, stored with M+ and applied to another page with MR. The units
''' are those of DoublePage: rotation in tenths of a degree, scale as a percentage change,
''' offsets in pixels.
''' </summary>
Public Class PageEditOptions
    Public ValuesSet As Boolean
    Public Rotation As Integer
    Public HorizontalOffset As Integer
    Public VerticalOffset As Integer
    Public Scale As Integer
End Class
