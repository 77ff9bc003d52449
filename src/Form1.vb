' Partial Windows Forms class that holds the disposal override, the page-cut and left/right edit
' controls, a native SendMessage import with list-view message constants, and the form's state
' fields. Dispose releases the component container before handing off to the base form. The
' constants and fields hold naming, licensing, list-position and page-editing state for the form's
' other members to read and update.
Imports System.Threading
Imports System.Windows
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports BitMiracle.LibTiff.Classic
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if releasing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from finalization, so the managed components
            ' are left alone. The Nothing check covers the case where the container was never
            ' created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Lbl_DoublePage_Cut As Label
    Friend WithEvents Lbl_DoublePage_Cut_Left As Label
    Friend WithEvents Lbl_DoublePage_Cut_Right As Label
    Friend WithEvents Lbl_DoublePage_Cut_Top As Label
    Friend WithEvents Lbl_DoublePage_Cut_Bottom As Label
    Friend WithEvents NumUpDown_Cut_Left As NumericUpDown
    Friend WithEvents NumUpDown_Cut_Right As NumericUpDown
    Friend WithEvents NumUpDown_Cut_Top As NumericUpDown
    Friend WithEvents NumUpDown_Cut_Bottom As NumericUpDown
    Friend WithEvents TableLayoutPanel15 As TableLayoutPanel
    Friend WithEvents Btn_Edit_Store_Right As Button
    Friend WithEvents Btn_Edit_Read_Right As Button
    Friend WithEvents TableLayoutPanel16 As TableLayoutPanel
    Friend WithEvents Btn_Edit_Store_Left As Button
    Friend WithEvents Btn_Edit_Read_Left As Button
    Friend WithEvents ToolTip1 As ToolTip

    ''' <summary>
    ''' SetLastError lets Marshal.GetLastWin32Error report a failure after the call. Handle-sized
    ''' arguments are IntPtr so the import works in both 32-bit and 64-bit processes.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=System.Runtime.InteropServices.CharSet.Auto, SetLastError:=True)>
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As UInt32, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function

    Const LVM_FIRST As Integer = &H1000
    ''' <summary>
    ''' &amp;H1000 + 53 gives &amp;H1035 (4149), the list-view message that sets icon spacing.
    ''' </summary>
    Const LVM_SETICONSPACING As Integer = LVM_FIRST + 53

    Private Const g_LicenceName As String = "sceye-explorer-3rd"
    Private Const g_LicenceKey As String = "YOUR_LICENCE_KEY"
    Private Const g_SharedMemName As String = "Sceye_OCX_NotifyImage"

    Private m_Configuration As ClsProgramOptions
    Private m_BookData As clsBook
    Private m_strBookDataPath As String
    Private m_strBookThumbPath As String
    Private m_iCurrentListPosition As Integer
    Private m_iEditSelectedIndex As Integer
    Private m_bLockNumUpDownEvent As Boolean
    Private m_iRefreshEditViewCounter As Integer
    Private m_oPageEditOptions_Left As PageEditOptions
    Private m_oPageEditOptions_Right As PageEditOptions
    Private m_CurrentPanelVisible As PanelView

End Class
