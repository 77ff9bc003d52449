''' <summary>
''' Asks what to do with a scan whose half already exists. m_iSelectedButton tells the choice:
''' 0 replace, 1 new page, 2 insert and shift the following halves, 3 discard (also when the
''' window is closed).
''' </summary>
Public Class frmInsertSelection
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Label1 and the four buttons get no text in this constructor; being Friend, they can be
    ''' filled from elsewhere in the assembly.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button

    ''' <summary>
    ''' Starts at 3 so a window closed without a button click reports discard.
    ''' </summary>
    Public m_iSelectedButton As Integer = 3

    Public Sub New()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Size = New System.Drawing.Size(476, 60)
        Me.Controls.Add(Me.Label1)
        ' The buttons stack downward 66 pixels apart (60 high with a 6-pixel gap) from y = 80;
        ' after all four, iTop is 80 + 4 * 66 = 344, and the client height becomes 350.
        Dim iTop As Integer = 80
        For Each aButton As System.Windows.Forms.Button In New System.Windows.Forms.Button() {Button1, Button2, Button3, Button4}
            aButton.Location = New System.Drawing.Point(12, iTop)
            aButton.Size = New System.Drawing.Size(476, 60)
            Me.Controls.Add(aButton)
            iTop += 66
        Next
        Me.ClientSize = New System.Drawing.Size(500, iTop + 6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Text = "Scan einfügen"
        Me.ResumeLayout(False)
    End Sub

    Private Sub Buttons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, Button2.Click, Button3.Click, Button4.Click
        ' The array order fixes the mapping: Button1 gives 0 through Button4 gives 3. Each click
        ' closes the dialog at once.
        m_iSelectedButton = Array.IndexOf(New Object() {Button1, Button2, Button3, Button4}, sender)
        Me.Close()
    End Sub

End Class
