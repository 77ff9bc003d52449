''' <summary>
''' The program's settings, stored as configuration.xml by Form1.WriteConfiguration.
''' </summary>
Public Class ClsProgramOptions

    ' JPEG quality of the exported colour pages, 1..98
    Public Compression As Integer = 98

    Public Sub CloneFrom(ByVal aObject As ClsProgramOptions)
        Me.Compression = aObject.Compression
    End Sub

End Class
