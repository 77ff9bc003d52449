''' <summary>
''' Sets the JPEG quality of the export. m_bOK is True only when the dialog was left with OK.
''' </summary>
Public Class frmChangeConfiguration
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' TrackBar1's Value is neither set nor read in this form; being Friend, it can be reached from
    ''' elsewhere in the assembly.
    ''' </summary>
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents Button1 As System.Windows.Forms.Button

    Public m_bOK As Boolean = False

    Public Sub New()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.TrackBar1.Minimum = 0
        Me.TrackBar1.Maximum = 100
        Me.TrackBar1.TickFrequency = 10
        Me.TrackBar1.Location = New System.Drawing.Point(12, 12)
        Me.TrackBar1.Size = New System.Drawing.Size(360, 45)
        Me.Button1.Text = "OK"
        Me.Button1.Location = New System.Drawing.Point(297, 63)
        Me.Button1.Size = New System.Drawing.Size(75, 25)
        Me.Controls.Add(Me.TrackBar1)
        Me.Controls.Add(Me.Button1)
        ' AcceptButton lets Enter click Button1, so Enter also sets m_bOK; closing the window any
        ' other way leaves it False.
        Me.AcceptButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(384, 100)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Text = "JPEG-Qualität"
        Me.ResumeLayout(False)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        m_bOK = True
        Me.Close()
    End Sub

End Class
