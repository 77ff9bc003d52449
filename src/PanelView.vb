''' <summary>
''' The panel shown beside the page list: the camera (Scan) or the page view with its edit fields
''' (View).
''' </summary>
Public Enum PanelView
    Scan
    View
End Enum
