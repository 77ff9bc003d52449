Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button_Scan = New System.Windows.Forms.Button()
        Me.Button_View = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel_View = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.ImageBox1 = New Cyotek.Windows.Forms.ImageBox()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Lbl_Rotate_Left = New System.Windows.Forms.Label()
        Me.NumUpDown_Rotation_Left = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.Lbl_OffsetHorizontal_Left = New System.Windows.Forms.Label()
        Me.NumUpDown_OffsetHorizontal_Left = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.Lbl_OffsetVertical_Left = New System.Windows.Forms.Label()
        Me.NumUpDown_OffsetVertical_Left = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.Lbl_Scale_Left = New System.Windows.Forms.Label()
        Me.NumUpDown_Scale_Left = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.NumUpDown_Scale_Right = New System.Windows.Forms.NumericUpDown()
        Me.Lbl_Scale_Right = New System.Windows.Forms.Label()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.NumUpDown_OffsetVertical_Right = New System.Windows.Forms.NumericUpDown()
        Me.Lbl_Offset_Vertical_Right = New System.Windows.Forms.Label()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.NumUpDown_OffsetHorizontal_Right = New System.Windows.Forms.NumericUpDown()
        Me.Lbl_OffsetHorizontal_Right = New System.Windows.Forms.Label()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.NumUpDown_Rotation_Right = New System.Windows.Forms.NumericUpDown()
        Me.Lbl_Rotate_Right = New System.Windows.Forms.Label()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.Lbl_DoublePage_Cut = New System.Windows.Forms.Label()
        Me.Lbl_DoublePage_Cut_Left = New System.Windows.Forms.Label()
        Me.Lbl_DoublePage_Cut_Right = New System.Windows.Forms.Label()
        Me.Lbl_DoublePage_Cut_Top = New System.Windows.Forms.Label()
        Me.Lbl_DoublePage_Cut_Bottom = New System.Windows.Forms.Label()
        Me.NumUpDown_Cut_Left = New System.Windows.Forms.NumericUpDown()
        Me.NumUpDown_Cut_Right = New System.Windows.Forms.NumericUpDown()
        Me.NumUpDown_Cut_Top = New System.Windows.Forms.NumericUpDown()
        Me.NumUpDown_Cut_Bottom = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_Edit_Store_Right = New System.Windows.Forms.Button()
        Me.Btn_Edit_Read_Right = New System.Windows.Forms.Button()
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_Edit_Store_Left = New System.Windows.Forms.Button()
        Me.Btn_Edit_Read_Left = New System.Windows.Forms.Button()
        Me.Panel_Scan = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.CamControl1 = New sceye_menucam2.CamControl()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RB_ScanRightPagesOnly = New System.Windows.Forms.RadioButton()
        Me.RB_ScanLeftPagesOnly = New System.Windows.Forms.RadioButton()
        Me.RB_ScanLeftRightPages = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AlleSeitenLöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.DoppelSeiteTeilen = New System.Windows.Forms.ToolStripMenuItem()
        Me.MitFolgeseiteVerbinden = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ScanEinfügen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.SeiteNachOben = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeiteNachUnten = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.Löschen = New System.Windows.Forms.ToolStripMenuItem()
        Me.GanzeSeiteLöschen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.LinkeHälfteLöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RechteHälfteLöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.LinkeHälfteLöschenUndAndereLinkeHälftenNachrückenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RechteHälfteLöschenUndFolgendeRechtenHälftenNachrückenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel_View.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        CType(Me.NumUpDown_Rotation_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel7.SuspendLayout()
        CType(Me.NumUpDown_OffsetHorizontal_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel8.SuspendLayout()
        CType(Me.NumUpDown_OffsetVertical_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel9.SuspendLayout()
        CType(Me.NumUpDown_Scale_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel10.SuspendLayout()
        CType(Me.NumUpDown_Scale_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel11.SuspendLayout()
        CType(Me.NumUpDown_OffsetVertical_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel12.SuspendLayout()
        CType(Me.NumUpDown_OffsetHorizontal_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel13.SuspendLayout()
        CType(Me.NumUpDown_Rotation_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel14.SuspendLayout()
        CType(Me.NumUpDown_Cut_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUpDown_Cut_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUpDown_Cut_Top, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUpDown_Cut_Bottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel15.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
        Me.Panel_Scan.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Button_Scan, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button_View, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(2095, 652)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Button_Scan
        '
        Me.Button_Scan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button_Scan.FlatAppearance.BorderSize = 0
        Me.Button_Scan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_Scan.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Scan.Location = New System.Drawing.Point(437, 0)
        Me.Button_Scan.Margin = New System.Windows.Forms.Padding(0)
        Me.Button_Scan.Name = "Button_Scan"
        Me.Button_Scan.Size = New System.Drawing.Size(828, 55)
        Me.Button_Scan.TabIndex = 1
        Me.Button_Scan.Text = "SCANNEN"
        Me.Button_Scan.UseVisualStyleBackColor = True
        '
        'Button_View
        '
        Me.Button_View.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button_View.FlatAppearance.BorderSize = 0
        Me.Button_View.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_View.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_View.Location = New System.Drawing.Point(1265, 0)
        Me.Button_View.Margin = New System.Windows.Forms.Padding(0)
        Me.Button_View.Name = "Button_View"
        Me.Button_View.Size = New System.Drawing.Size(830, 55)
        Me.Button_View.TabIndex = 2
        Me.Button_View.Text = "ANZEIGEN / BEARBEITEN"
        Me.Button_View.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel1, 2)
        Me.Panel1.Controls.Add(Me.Panel_View)
        Me.Panel1.Controls.Add(Me.Panel_Scan)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(437, 55)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1658, 597)
        Me.Panel1.TabIndex = 3
        '
        'Panel_View
        '
        Me.Panel_View.Controls.Add(Me.TableLayoutPanel5)
        Me.Panel_View.Location = New System.Drawing.Point(-189, 3)
        Me.Panel_View.Name = "Panel_View"
        Me.Panel_View.Size = New System.Drawing.Size(1419, 533)
        Me.Panel_View.TabIndex = 1
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 16
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 111.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.ImageBox1, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel6, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel7, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel8, 2, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel9, 3, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel10, 15, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel11, 14, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel12, 13, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel13, 12, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel14, 6, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel15, 11, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel16, 4, 1)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 2
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(1419, 533)
        Me.TableLayoutPanel5.TabIndex = 1
        '
        'ImageBox1
        '
        Me.TableLayoutPanel5.SetColumnSpan(Me.ImageBox1, 21)
        Me.ImageBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ImageBox1.GridDisplayMode = Cyotek.Windows.Forms.ImageBoxGridDisplayMode.None
        Me.ImageBox1.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.Bicubic
        Me.ImageBox1.Location = New System.Drawing.Point(3, 3)
        Me.ImageBox1.Name = "ImageBox1"
        Me.ImageBox1.Size = New System.Drawing.Size(1413, 447)
        Me.ImageBox1.TabIndex = 0
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.Lbl_Rotate_Left, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.NumUpDown_Rotation_Left, 0, 1)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(2, 453)
        Me.TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 2
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(108, 80)
        Me.TableLayoutPanel6.TabIndex = 1
        '
        'Lbl_Rotate_Left
        '
        Me.TableLayoutPanel6.SetColumnSpan(Me.Lbl_Rotate_Left, 2)
        Me.Lbl_Rotate_Left.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl_Rotate_Left.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Rotate_Left.ForeColor = System.Drawing.Color.White
        Me.Lbl_Rotate_Left.Location = New System.Drawing.Point(4, 1)
        Me.Lbl_Rotate_Left.Name = "Lbl_Rotate_Left"
        Me.Lbl_Rotate_Left.Size = New System.Drawing.Size(100, 47)
        Me.Lbl_Rotate_Left.TabIndex = 2
        Me.Lbl_Rotate_Left.Text = "Drehen"
        Me.Lbl_Rotate_Left.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NumUpDown_Rotation_Left
        '
        Me.TableLayoutPanel6.SetColumnSpan(Me.NumUpDown_Rotation_Left, 2)
        Me.NumUpDown_Rotation_Left.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NumUpDown_Rotation_Left.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumUpDown_Rotation_Left.Location = New System.Drawing.Point(4, 52)
        Me.NumUpDown_Rotation_Left.Maximum = New Decimal(New Integer() {45, 0, 0, 0})
        Me.NumUpDown_Rotation_Left.Minimum = New Decimal(New Integer() {45, 0, 0, -2147483648})
        Me.NumUpDown_Rotation_Left.Name = "NumUpDown_Rotation_Left"
        Me.NumUpDown_Rotation_Left.Size = New System.Drawing.Size(100, 22)
        Me.NumUpDown_Rotation_Left.TabIndex = 3
        Me.NumUpDown_Rotation_Left.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.Lbl_OffsetHorizontal_Left, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.NumUpDown_OffsetHorizontal_Left, 0, 1)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(110, 453)
        Me.TableLayoutPanel7.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 2
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(110, 80)
        Me.TableLayoutPanel7.TabIndex = 2
        '
        'Lbl_OffsetHorizontal_Left
        '
        Me.TableLayoutPanel7.SetColumnSpan(Me.Lbl_OffsetHorizontal_Left, 2)
        Me.Lbl_OffsetHorizontal_Left.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl_OffsetHorizontal_Left.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_OffsetHorizontal_Left.ForeColor = System.Drawing.Color.White
        Me.Lbl_OffsetHorizontal_Left.Location = New System.Drawing.Point(3, 0)
        Me.Lbl_OffsetHorizontal_Left.Name = "Lbl_OffsetHorizontal_Left"
        Me.Lbl_OffsetHorizontal_Left.Size = New System.Drawing.Size(104, 50)
        Me.Lbl_OffsetHorizontal_Left.TabIndex = 0
        Me.Lbl_OffsetHorizontal_Left.Text = "Verschieben" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "horizontal"
        Me.Lbl_OffsetHorizontal_Left.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NumUpDown_OffsetHorizontal_Left
        '
        Me.TableLayoutPanel7.SetColumnSpan(Me.NumUpDown_OffsetHorizontal_Left, 2)
        Me.NumUpDown_OffsetHorizontal_Left.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NumUpDown_OffsetHorizontal_Left.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumUpDown_OffsetHorizontal_Left.Location = New System.Drawing.Point(3, 53)
        Me.NumUpDown_OffsetHorizontal_Left.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumUpDown_OffsetHorizontal_Left.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.NumUpDown_OffsetHorizontal_Left.Name = "NumUpDown_OffsetHorizontal_Left"
        Me.NumUpDown_OffsetHorizontal_Left.Size = New System.Drawing.Size(104, 22)
        Me.NumUpDown_OffsetHorizontal_Left.TabIndex = 1
        Me.NumUpDown_OffsetHorizontal_Left.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.Lbl_OffsetVertical_Left, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.NumUpDown_OffsetVertical_Left, 0, 1)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(220, 453)
        Me.TableLayoutPanel8.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 2
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(110, 80)
        Me.TableLayoutPanel8.TabIndex = 3
        '
        'Lbl_OffsetVertical_Left
        '
        Me.TableLayoutPanel8.SetColumnSpan(Me.Lbl_OffsetVertical_Left, 2)
        Me.Lbl_OffsetVertical_Left.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl_OffsetVertical_Left.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_OffsetVertical_Left.ForeColor = System.Drawing.Color.White
        Me.Lbl_OffsetVertical_Left.Location = New System.Drawing.Point(3, 0)
        Me.Lbl_OffsetVertical_Left.Name = "Lbl_OffsetVertical_Left"
        Me.Lbl_OffsetVertical_Left.Size = New System.Drawing.Size(104, 50)
        Me.Lbl_OffsetVertical_Left.TabIndex = 0
        Me.Lbl_OffsetVertical_Left.Text = "Verschieben" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "vertikal"
        Me.Lbl_OffsetVertical_Left.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NumUpDown_OffsetVertical_Left
        '
        Me.TableLayoutPanel8.SetColumnSpan(Me.NumUpDown_OffsetVertical_Left, 2)
        Me.NumUpDown_OffsetVertical_Left.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NumUpDown_OffsetVertical_Left.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumUpDown_OffsetVertical_Left.Location = New System.Drawing.Point(3, 53)
        Me.NumUpDown_OffsetVertical_Left.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumUpDown_OffsetVertical_Left.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.NumUpDown_OffsetVertical_Left.Name = "NumUpDown_OffsetVertical_Left"
        Me.NumUpDown_OffsetVertical_Left.Size = New System.Drawing.Size(104, 22)
        Me.NumUpDown_OffsetVertical_Left.TabIndex = 1
        Me.NumUpDown_OffsetVertical_Left.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 2
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.Lbl_Scale_Left, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.NumUpDown_Scale_Left, 0, 1)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(330, 453)
        Me.TableLayoutPanel9.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 2
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(110, 80)
        Me.TableLayoutPanel9.TabIndex = 4
        '
        'Lbl_Scale_Left
        '
        Me.Lbl_Scale_Left.AutoSize = True
        Me.TableLayoutPanel9.SetColumnSpan(Me.Lbl_Scale_Left, 2)
        Me.Lbl_Scale_Left.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl_Scale_Left.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Scale_Left.ForeColor = System.Drawing.Color.White
        Me.Lbl_Scale_Left.Location = New System.Drawing.Point(3, 0)
        Me.Lbl_Scale_Left.Name = "Lbl_Scale_Left"
        Me.Lbl_Scale_Left.Size = New System.Drawing.Size(104, 50)
        Me.Lbl_Scale_Left.TabIndex = 0
        Me.Lbl_Scale_Left.Text = "Größe anpassen"
        Me.Lbl_Scale_Left.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NumUpDown_Scale_Left
        '
        Me.TableLayoutPanel9.SetColumnSpan(Me.NumUpDown_Scale_Left, 2)
        Me.NumUpDown_Scale_Left.DecimalPlaces = 2
        Me.NumUpDown_Scale_Left.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NumUpDown_Scale_Left.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumUpDown_Scale_Left.Location = New System.Drawing.Point(3, 53)
        Me.NumUpDown_Scale_Left.Name = "NumUpDown_Scale_Left"
        Me.NumUpDown_Scale_Left.Size = New System.Drawing.Size(104, 22)
        Me.NumUpDown_Scale_Left.TabIndex = 1
        Me.NumUpDown_Scale_Left.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.ColumnCount = 2
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.NumUpDown_Scale_Right, 0, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.Lbl_Scale_Right, 0, 0)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(1308, 453)
        Me.TableLayoutPanel10.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 2
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(111, 80)
        Me.TableLayoutPanel10.TabIndex = 5
        '
        'NumUpDown_Scale_Right
        '
        Me.TableLayoutPanel10.SetColumnSpan(Me.NumUpDown_Scale_Right, 2)
        Me.NumUpDown_Scale_Right.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NumUpDown_Scale_Right.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumUpDown_Scale_Right.Location = New System.Drawing.Point(3, 53)
        Me.NumUpDown_Scale_Right.Name = "NumUpDown_Scale_Right"
        Me.NumUpDown_Scale_Right.Size = New System.Drawing.Size(105, 22)
        Me.NumUpDown_Scale_Right.TabIndex = 0
        Me.NumUpDown_Scale_Right.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Lbl_Scale_Right
        '
        Me.TableLayoutPanel10.SetColumnSpan(Me.Lbl_Scale_Right, 2)
        Me.Lbl_Scale_Right.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl_Scale_Right.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Scale_Right.ForeColor = System.Drawing.Color.White
        Me.Lbl_Scale_Right.Location = New System.Drawing.Point(3, 0)
        Me.Lbl_Scale_Right.Name = "Lbl_Scale_Right"
        Me.Lbl_Scale_Right.Size = New System.Drawing.Size(105, 50)
        Me.Lbl_Scale_Right.TabIndex = 1
        Me.Lbl_Scale_Right.Text = "Größe anpassen"
        Me.Lbl_Scale_Right.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.ColumnCount = 2
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.NumUpDown_OffsetVertical_Right, 0, 1)
        Me.TableLayoutPanel11.Controls.Add(Me.Lbl_Offset_Vertical_Right, 0, 0)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(1198, 453)
        Me.TableLayoutPanel11.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 2
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(110, 80)
        Me.TableLayoutPanel11.TabIndex = 6
        '
        'NumUpDown_OffsetVertical_Right
        '
        Me.TableLayoutPanel11.SetColumnSpan(Me.NumUpDown_OffsetVertical_Right, 2)
        Me.NumUpDown_OffsetVertical_Right.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NumUpDown_OffsetVertical_Right.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumUpDown_OffsetVertical_Right.Location = New System.Drawing.Point(3, 53)
        Me.NumUpDown_OffsetVertical_Right.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumUpDown_OffsetVertical_Right.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.NumUpDown_OffsetVertical_Right.Name = "NumUpDown_OffsetVertical_Right"
        Me.NumUpDown_OffsetVertical_Right.Size = New System.Drawing.Size(104, 22)
        Me.NumUpDown_OffsetVertical_Right.TabIndex = 0
        Me.NumUpDown_OffsetVertical_Right.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Lbl_Offset_Vertical_Right
        '
        Me.TableLayoutPanel11.SetColumnSpan(Me.Lbl_Offset_Vertical_Right, 2)
        Me.Lbl_Offset_Vertical_Right.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl_Offset_Vertical_Right.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Offset_Vertical_Right.ForeColor = System.Drawing.Color.White
        Me.Lbl_Offset_Vertical_Right.Location = New System.Drawing.Point(3, 0)
        Me.Lbl_Offset_Vertical_Right.Name = "Lbl_Offset_Vertical_Right"
        Me.Lbl_Offset_Vertical_Right.Size = New System.Drawing.Size(104, 50)
        Me.Lbl_Offset_Vertical_Right.TabIndex = 1
        Me.Lbl_Offset_Vertical_Right.Text = "Verschieben" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "vertikal"
        Me.Lbl_Offset_Vertical_Right.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.ColumnCount = 2
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.NumUpDown_OffsetHorizontal_Right, 0, 1)
        Me.TableLayoutPanel12.Controls.Add(Me.Lbl_OffsetHorizontal_Right, 0, 0)
        Me.TableLayoutPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(1088, 453)
        Me.TableLayoutPanel12.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 2
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(110, 80)
        Me.TableLayoutPanel12.TabIndex = 7
        '
        'NumUpDown_OffsetHorizontal_Right
        '
        Me.TableLayoutPanel12.SetColumnSpan(Me.NumUpDown_OffsetHorizontal_Right, 2)
        Me.NumUpDown_OffsetHorizontal_Right.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NumUpDown_OffsetHorizontal_Right.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumUpDown_OffsetHorizontal_Right.Location = New System.Drawing.Point(3, 53)
        Me.NumUpDown_OffsetHorizontal_Right.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumUpDown_OffsetHorizontal_Right.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.NumUpDown_OffsetHorizontal_Right.Name = "NumUpDown_OffsetHorizontal_Right"
        Me.NumUpDown_OffsetHorizontal_Right.Size = New System.Drawing.Size(104, 22)
        Me.NumUpDown_OffsetHorizontal_Right.TabIndex = 0
        Me.NumUpDown_OffsetHorizontal_Right.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Lbl_OffsetHorizontal_Right
        '
        Me.TableLayoutPanel12.SetColumnSpan(Me.Lbl_OffsetHorizontal_Right, 2)
        Me.Lbl_OffsetHorizontal_Right.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl_OffsetHorizontal_Right.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_OffsetHorizontal_Right.ForeColor = System.Drawing.Color.White
        Me.Lbl_OffsetHorizontal_Right.Location = New System.Drawing.Point(3, 0)
        Me.Lbl_OffsetHorizontal_Right.Name = "Lbl_OffsetHorizontal_Right"
        Me.Lbl_OffsetHorizontal_Right.Size = New System.Drawing.Size(104, 50)
        Me.Lbl_OffsetHorizontal_Right.TabIndex = 1
        Me.Lbl_OffsetHorizontal_Right.Text = "Verschieben" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "horizontal"
        Me.Lbl_OffsetHorizontal_Right.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.ColumnCount = 2
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.NumUpDown_Rotation_Right, 0, 1)
        Me.TableLayoutPanel13.Controls.Add(Me.Lbl_Rotate_Right, 0, 0)
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(978, 453)
        Me.TableLayoutPanel13.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 2
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(110, 80)
        Me.TableLayoutPanel13.TabIndex = 8
        '
        'NumUpDown_Rotation_Right
        '
        Me.TableLayoutPanel13.SetColumnSpan(Me.NumUpDown_Rotation_Right, 2)
        Me.NumUpDown_Rotation_Right.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NumUpDown_Rotation_Right.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumUpDown_Rotation_Right.Location = New System.Drawing.Point(3, 53)
        Me.NumUpDown_Rotation_Right.Maximum = New Decimal(New Integer() {45, 0, 0, 0})
        Me.NumUpDown_Rotation_Right.Minimum = New Decimal(New Integer() {45, 0, 0, -2147483648})
        Me.NumUpDown_Rotation_Right.Name = "NumUpDown_Rotation_Right"
        Me.NumUpDown_Rotation_Right.Size = New System.Drawing.Size(104, 22)
        Me.NumUpDown_Rotation_Right.TabIndex = 0
        Me.NumUpDown_Rotation_Right.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Lbl_Rotate_Right
        '
        Me.TableLayoutPanel13.SetColumnSpan(Me.Lbl_Rotate_Right, 2)
        Me.Lbl_Rotate_Right.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl_Rotate_Right.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Rotate_Right.ForeColor = System.Drawing.Color.White
        Me.Lbl_Rotate_Right.Location = New System.Drawing.Point(3, 0)
        Me.Lbl_Rotate_Right.Name = "Lbl_Rotate_Right"
        Me.Lbl_Rotate_Right.Size = New System.Drawing.Size(104, 50)
        Me.Lbl_Rotate_Right.TabIndex = 1
        Me.Lbl_Rotate_Right.Text = "Drehen"
        Me.Lbl_Rotate_Right.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.ColumnCount = 4
        Me.TableLayoutPanel5.SetColumnSpan(Me.TableLayoutPanel14, 4)
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.Lbl_DoublePage_Cut, 0, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.Lbl_DoublePage_Cut_Left, 0, 1)
        Me.TableLayoutPanel14.Controls.Add(Me.Lbl_DoublePage_Cut_Right, 1, 1)
        Me.TableLayoutPanel14.Controls.Add(Me.Lbl_DoublePage_Cut_Top, 2, 1)
        Me.TableLayoutPanel14.Controls.Add(Me.Lbl_DoublePage_Cut_Bottom, 3, 1)
        Me.TableLayoutPanel14.Controls.Add(Me.NumUpDown_Cut_Left, 0, 2)
        Me.TableLayoutPanel14.Controls.Add(Me.NumUpDown_Cut_Right, 1, 2)
        Me.TableLayoutPanel14.Controls.Add(Me.NumUpDown_Cut_Top, 2, 2)
        Me.TableLayoutPanel14.Controls.Add(Me.NumUpDown_Cut_Bottom, 3, 2)
        Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(512, 456)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 3
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(394, 74)
        Me.TableLayoutPanel14.TabIndex = 9
        '
        'Lbl_DoublePage_Cut
        '
        Me.Lbl_DoublePage_Cut.AutoSize = True
        Me.TableLayoutPanel14.SetColumnSpan(Me.Lbl_DoublePage_Cut, 4)
        Me.Lbl_DoublePage_Cut.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl_DoublePage_Cut.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_DoublePage_Cut.ForeColor = System.Drawing.Color.White
        Me.Lbl_DoublePage_Cut.Location = New System.Drawing.Point(3, 0)
        Me.Lbl_DoublePage_Cut.Name = "Lbl_DoublePage_Cut"
        Me.Lbl_DoublePage_Cut.Size = New System.Drawing.Size(388, 25)
        Me.Lbl_DoublePage_Cut.TabIndex = 0
        Me.Lbl_DoublePage_Cut.Text = "die Ränder der Doppelseite zuschneiden"
        Me.Lbl_DoublePage_Cut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl_DoublePage_Cut_Left
        '
        Me.Lbl_DoublePage_Cut_Left.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl_DoublePage_Cut_Left.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_DoublePage_Cut_Left.ForeColor = System.Drawing.Color.White
        Me.Lbl_DoublePage_Cut_Left.Location = New System.Drawing.Point(3, 25)
        Me.Lbl_DoublePage_Cut_Left.Name = "Lbl_DoublePage_Cut_Left"
        Me.Lbl_DoublePage_Cut_Left.Size = New System.Drawing.Size(92, 25)
        Me.Lbl_DoublePage_Cut_Left.TabIndex = 1
        Me.Lbl_DoublePage_Cut_Left.Text = "links"
        Me.Lbl_DoublePage_Cut_Left.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl_DoublePage_Cut_Right
        '
        Me.Lbl_DoublePage_Cut_Right.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl_DoublePage_Cut_Right.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_DoublePage_Cut_Right.ForeColor = System.Drawing.Color.White
        Me.Lbl_DoublePage_Cut_Right.Location = New System.Drawing.Point(101, 25)
        Me.Lbl_DoublePage_Cut_Right.Name = "Lbl_DoublePage_Cut_Right"
        Me.Lbl_DoublePage_Cut_Right.Size = New System.Drawing.Size(92, 25)
        Me.Lbl_DoublePage_Cut_Right.TabIndex = 2
        Me.Lbl_DoublePage_Cut_Right.Text = "rechts"
        Me.Lbl_DoublePage_Cut_Right.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl_DoublePage_Cut_Top
        '
        Me.Lbl_DoublePage_Cut_Top.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl_DoublePage_Cut_Top.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_DoublePage_Cut_Top.ForeColor = System.Drawing.Color.White
        Me.Lbl_DoublePage_Cut_Top.Location = New System.Drawing.Point(199, 25)
        Me.Lbl_DoublePage_Cut_Top.Name = "Lbl_DoublePage_Cut_Top"
        Me.Lbl_DoublePage_Cut_Top.Size = New System.Drawing.Size(92, 25)
        Me.Lbl_DoublePage_Cut_Top.TabIndex = 3
        Me.Lbl_DoublePage_Cut_Top.Text = "oben"
        Me.Lbl_DoublePage_Cut_Top.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Lbl_DoublePage_Cut_Bottom
        '
        Me.Lbl_DoublePage_Cut_Bottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lbl_DoublePage_Cut_Bottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_DoublePage_Cut_Bottom.ForeColor = System.Drawing.Color.White
        Me.Lbl_DoublePage_Cut_Bottom.Location = New System.Drawing.Point(297, 25)
        Me.Lbl_DoublePage_Cut_Bottom.Name = "Lbl_DoublePage_Cut_Bottom"
        Me.Lbl_DoublePage_Cut_Bottom.Size = New System.Drawing.Size(94, 25)
        Me.Lbl_DoublePage_Cut_Bottom.TabIndex = 4
        Me.Lbl_DoublePage_Cut_Bottom.Text = "unten"
        Me.Lbl_DoublePage_Cut_Bottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NumUpDown_Cut_Left
        '
        Me.NumUpDown_Cut_Left.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumUpDown_Cut_Left.Location = New System.Drawing.Point(3, 53)
        Me.NumUpDown_Cut_Left.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.NumUpDown_Cut_Left.Name = "NumUpDown_Cut_Left"
        Me.NumUpDown_Cut_Left.Size = New System.Drawing.Size(92, 21)
        Me.NumUpDown_Cut_Left.TabIndex = 5
        Me.NumUpDown_Cut_Left.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumUpDown_Cut_Right
        '
        Me.NumUpDown_Cut_Right.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumUpDown_Cut_Right.Location = New System.Drawing.Point(101, 53)
        Me.NumUpDown_Cut_Right.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.NumUpDown_Cut_Right.Name = "NumUpDown_Cut_Right"
        Me.NumUpDown_Cut_Right.Size = New System.Drawing.Size(92, 21)
        Me.NumUpDown_Cut_Right.TabIndex = 6
        Me.NumUpDown_Cut_Right.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumUpDown_Cut_Top
        '
        Me.NumUpDown_Cut_Top.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumUpDown_Cut_Top.Location = New System.Drawing.Point(199, 53)
        Me.NumUpDown_Cut_Top.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.NumUpDown_Cut_Top.Name = "NumUpDown_Cut_Top"
        Me.NumUpDown_Cut_Top.Size = New System.Drawing.Size(92, 21)
        Me.NumUpDown_Cut_Top.TabIndex = 7
        Me.NumUpDown_Cut_Top.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumUpDown_Cut_Bottom
        '
        Me.NumUpDown_Cut_Bottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumUpDown_Cut_Bottom.Location = New System.Drawing.Point(297, 53)
        Me.NumUpDown_Cut_Bottom.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.NumUpDown_Cut_Bottom.Name = "NumUpDown_Cut_Bottom"
        Me.NumUpDown_Cut_Bottom.Size = New System.Drawing.Size(94, 21)
        Me.NumUpDown_Cut_Bottom.TabIndex = 8
        Me.NumUpDown_Cut_Bottom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel15
        '
        Me.TableLayoutPanel15.ColumnCount = 1
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel15.Controls.Add(Me.Btn_Edit_Store_Right, 0, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.Btn_Edit_Read_Right, 0, 1)
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(938, 453)
        Me.TableLayoutPanel15.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.RowCount = 2
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(40, 80)
        Me.TableLayoutPanel15.TabIndex = 10
        '
        'Btn_Edit_Store_Right
        '
        Me.Btn_Edit_Store_Right.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Edit_Store_Right.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Edit_Store_Right.Location = New System.Drawing.Point(5, 5)
        Me.Btn_Edit_Store_Right.Margin = New System.Windows.Forms.Padding(0)
        Me.Btn_Edit_Store_Right.Name = "Btn_Edit_Store_Right"
        Me.Btn_Edit_Store_Right.Size = New System.Drawing.Size(30, 30)
        Me.Btn_Edit_Store_Right.TabIndex = 0
        Me.Btn_Edit_Store_Right.Text = "M+"
        Me.Btn_Edit_Store_Right.UseVisualStyleBackColor = True
        '
        'Btn_Edit_Read_Right
        '
        Me.Btn_Edit_Read_Right.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Edit_Read_Right.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Edit_Read_Right.Location = New System.Drawing.Point(5, 45)
        Me.Btn_Edit_Read_Right.Margin = New System.Windows.Forms.Padding(0)
        Me.Btn_Edit_Read_Right.Name = "Btn_Edit_Read_Right"
        Me.Btn_Edit_Read_Right.Size = New System.Drawing.Size(30, 30)
        Me.Btn_Edit_Read_Right.TabIndex = 1
        Me.Btn_Edit_Read_Right.Text = "MR"
        Me.Btn_Edit_Read_Right.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel16
        '
        Me.TableLayoutPanel16.ColumnCount = 1
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel16.Controls.Add(Me.Btn_Edit_Store_Left, 0, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.Btn_Edit_Read_Left, 0, 1)
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(440, 453)
        Me.TableLayoutPanel16.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.RowCount = 2
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(40, 80)
        Me.TableLayoutPanel16.TabIndex = 11
        '
        'Btn_Edit_Store_Left
        '
        Me.Btn_Edit_Store_Left.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Edit_Store_Left.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Edit_Store_Left.Location = New System.Drawing.Point(5, 5)
        Me.Btn_Edit_Store_Left.Margin = New System.Windows.Forms.Padding(0)
        Me.Btn_Edit_Store_Left.Name = "Btn_Edit_Store_Left"
        Me.Btn_Edit_Store_Left.Size = New System.Drawing.Size(30, 30)
        Me.Btn_Edit_Store_Left.TabIndex = 0
        Me.Btn_Edit_Store_Left.Text = "M+"
        Me.Btn_Edit_Store_Left.UseVisualStyleBackColor = True
        '
        'Btn_Edit_Read_Left
        '
        Me.Btn_Edit_Read_Left.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Edit_Read_Left.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Edit_Read_Left.Location = New System.Drawing.Point(5, 45)
        Me.Btn_Edit_Read_Left.Margin = New System.Windows.Forms.Padding(0)
        Me.Btn_Edit_Read_Left.Name = "Btn_Edit_Read_Left"
        Me.Btn_Edit_Read_Left.Size = New System.Drawing.Size(30, 30)
        Me.Btn_Edit_Read_Left.TabIndex = 1
        Me.Btn_Edit_Read_Left.Text = "MR"
        Me.Btn_Edit_Read_Left.UseVisualStyleBackColor = True
        '
        'Panel_Scan
        '
        Me.Panel_Scan.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel_Scan.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel_Scan.Location = New System.Drawing.Point(3, 3)
        Me.Panel_Scan.Name = "Panel_Scan"
        Me.Panel_Scan.Size = New System.Drawing.Size(771, 533)
        Me.Panel_Scan.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.CamControl1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Button1, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox1, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 75.68396!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.15802!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.15802!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(771, 533)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'CamControl1
        '
        Me.CamControl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.CamControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CamControl1.Location = New System.Drawing.Point(7, 5)
        Me.CamControl1.Margin = New System.Windows.Forms.Padding(7, 5, 7, 5)
        Me.CamControl1.Name = "CamControl1"
        Me.CamControl1.Size = New System.Drawing.Size(757, 370)
        Me.CamControl1.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.AutoSize = True
        Me.Button1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button1.BackColor = System.Drawing.Color.LightSlateGray
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.MintCream
        Me.Button1.Image = My.Resources.Resources.scan_48
        Me.Button1.Location = New System.Drawing.Point(3, 413)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(765, 55)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "SCAN AUSLOESEN"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RB_ScanRightPagesOnly)
        Me.GroupBox1.Controls.Add(Me.RB_ScanLeftPagesOnly)
        Me.GroupBox1.Controls.Add(Me.RB_ScanLeftRightPages)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(3, 474)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(765, 56)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Seiten-Reihenfolge bei der Erfassung"
        '
        'RB_ScanRightPagesOnly
        '
        Me.RB_ScanRightPagesOnly.AutoSize = True
        Me.RB_ScanRightPagesOnly.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB_ScanRightPagesOnly.Location = New System.Drawing.Point(560, 39)
        Me.RB_ScanRightPagesOnly.Name = "RB_ScanRightPagesOnly"
        Me.RB_ScanRightPagesOnly.Size = New System.Drawing.Size(137, 22)
        Me.RB_ScanRightPagesOnly.TabIndex = 2
        Me.RB_ScanRightPagesOnly.Text = "nur rechte Seiten"
        Me.RB_ScanRightPagesOnly.UseVisualStyleBackColor = True
        '
        'RB_ScanLeftPagesOnly
        '
        Me.RB_ScanLeftPagesOnly.AutoSize = True
        Me.RB_ScanLeftPagesOnly.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB_ScanLeftPagesOnly.Location = New System.Drawing.Point(374, 39)
        Me.RB_ScanLeftPagesOnly.Name = "RB_ScanLeftPagesOnly"
        Me.RB_ScanLeftPagesOnly.Size = New System.Drawing.Size(126, 22)
        Me.RB_ScanLeftPagesOnly.TabIndex = 1
        Me.RB_ScanLeftPagesOnly.Text = "nur linke Seiten"
        Me.RB_ScanLeftPagesOnly.UseVisualStyleBackColor = True
        '
        'RB_ScanLeftRightPages
        '
        Me.RB_ScanLeftRightPages.AutoSize = True
        Me.RB_ScanLeftRightPages.Checked = True
        Me.RB_ScanLeftRightPages.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB_ScanLeftRightPages.Location = New System.Drawing.Point(58, 39)
        Me.RB_ScanLeftRightPages.Name = "RB_ScanLeftRightPages"
        Me.RB_ScanLeftRightPages.Size = New System.Drawing.Size(228, 22)
        Me.RB_ScanLeftRightPages.TabIndex = 0
        Me.RB_ScanLeftRightPages.TabStop = True
        Me.RB_ScanLeftRightPages.Text = "linke / rechte Seite im Wechsel"
        Me.RB_ScanLeftRightPages.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(3, 380)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(765, 30)
        Me.Label1.TabIndex = 3
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.ListView1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Button2, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Button3, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 55)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(414, 597)
        Me.TableLayoutPanel3.TabIndex = 4
        '
        'ListView1
        '
        Me.ListView1.BackColor = System.Drawing.Color.SlateGray
        Me.TableLayoutPanel3.SetColumnSpan(Me.ListView1, 2)
        Me.ListView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView1.ForeColor = System.Drawing.Color.MintCream
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(3, 3)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(408, 471)
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlleSeitenLöschenToolStripMenuItem, Me.ToolStripSeparator1, Me.DoppelSeiteTeilen, Me.MitFolgeseiteVerbinden, Me.ToolStripSeparator2, Me.ScanEinfügen, Me.ToolStripSeparator3, Me.SeiteNachOben, Me.SeiteNachUnten, Me.ToolStripSeparator4, Me.Löschen})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(231, 182)
        '
        'AlleSeitenLöschenToolStripMenuItem
        '
        Me.AlleSeitenLöschenToolStripMenuItem.Name = "AlleSeitenLöschenToolStripMenuItem"
        Me.AlleSeitenLöschenToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.AlleSeitenLöschenToolStripMenuItem.Text = "alle Seiten löschen"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(227, 6)
        '
        'DoppelSeiteTeilen
        '
        Me.DoppelSeiteTeilen.Name = "DoppelSeiteTeilen"
        Me.DoppelSeiteTeilen.Size = New System.Drawing.Size(230, 22)
        Me.DoppelSeiteTeilen.Text = "Doppelseite teilen"
        '
        'MitFolgeseiteVerbinden
        '
        Me.MitFolgeseiteVerbinden.Name = "MitFolgeseiteVerbinden"
        Me.MitFolgeseiteVerbinden.Size = New System.Drawing.Size(230, 22)
        Me.MitFolgeseiteVerbinden.Text = "mit Folgeseite verbinden"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(227, 6)
        '
        'ScanEinfügen
        '
        Me.ScanEinfügen.Name = "ScanEinfügen"
        Me.ScanEinfügen.Size = New System.Drawing.Size(230, 22)
        Me.ScanEinfügen.Text = "Scan an dieser Stelle einfügen"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(227, 6)
        '
        'SeiteNachOben
        '
        Me.SeiteNachOben.Name = "SeiteNachOben"
        Me.SeiteNachOben.Size = New System.Drawing.Size(230, 22)
        Me.SeiteNachOben.Text = "Seite nach oben verschieben"
        '
        'SeiteNachUnten
        '
        Me.SeiteNachUnten.Name = "SeiteNachUnten"
        Me.SeiteNachUnten.Size = New System.Drawing.Size(230, 22)
        Me.SeiteNachUnten.Text = "Seite nach unten verschieben"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(227, 6)
        '
        'Löschen
        '
        Me.Löschen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GanzeSeiteLöschen, Me.ToolStripSeparator6, Me.LinkeHälfteLöschenToolStripMenuItem, Me.RechteHälfteLöschenToolStripMenuItem, Me.ToolStripSeparator5, Me.LinkeHälfteLöschenUndAndereLinkeHälftenNachrückenToolStripMenuItem, Me.RechteHälfteLöschenUndFolgendeRechtenHälftenNachrückenToolStripMenuItem})
        Me.Löschen.Name = "Löschen"
        Me.Löschen.Size = New System.Drawing.Size(230, 22)
        Me.Löschen.Text = "Löschen"
        '
        'GanzeSeiteLöschen
        '
        Me.GanzeSeiteLöschen.Name = "GanzeSeiteLöschen"
        Me.GanzeSeiteLöschen.Size = New System.Drawing.Size(410, 22)
        Me.GanzeSeiteLöschen.Text = "Seite löschen"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(407, 6)
        '
        'LinkeHälfteLöschenToolStripMenuItem
        '
        Me.LinkeHälfteLöschenToolStripMenuItem.Name = "LinkeHälfteLöschenToolStripMenuItem"
        Me.LinkeHälfteLöschenToolStripMenuItem.Size = New System.Drawing.Size(410, 22)
        Me.LinkeHälfteLöschenToolStripMenuItem.Text = "linke Hälfte löschen"
        '
        'RechteHälfteLöschenToolStripMenuItem
        '
        Me.RechteHälfteLöschenToolStripMenuItem.Name = "RechteHälfteLöschenToolStripMenuItem"
        Me.RechteHälfteLöschenToolStripMenuItem.Size = New System.Drawing.Size(410, 22)
        Me.RechteHälfteLöschenToolStripMenuItem.Text = "rechte Hälfte löschen"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(407, 6)
        '
        'LinkeHälfteLöschenUndAndereLinkeHälftenNachrückenToolStripMenuItem
        '
        Me.LinkeHälfteLöschenUndAndereLinkeHälftenNachrückenToolStripMenuItem.Name = "LinkeHälfteLöschenUndAndereLinkeHälftenNachrückenToolStripMenuItem"
        Me.LinkeHälfteLöschenUndAndereLinkeHälftenNachrückenToolStripMenuItem.Size = New System.Drawing.Size(410, 22)
        Me.LinkeHälfteLöschenUndAndereLinkeHälftenNachrückenToolStripMenuItem.Text = "linke Hälfte löschen und folgende linke Hälften nachrücken"
        '
        'RechteHälfteLöschenUndFolgendeRechtenHälftenNachrückenToolStripMenuItem
        '
        Me.RechteHälfteLöschenUndFolgendeRechtenHälftenNachrückenToolStripMenuItem.Name = "RechteHälfteLöschenUndFolgendeRechtenHälftenNachrückenToolStripMenuItem"
        Me.RechteHälfteLöschenUndFolgendeRechtenHälftenNachrückenToolStripMenuItem.Size = New System.Drawing.Size(410, 22)
        Me.RechteHälfteLöschenUndFolgendeRechtenHälftenNachrückenToolStripMenuItem.Text = "rechte Hälfte löschen und folgende rechten Hälften nachrücken"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.LightSlateGray
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.MintCream
        Me.Button2.Image = My.Resources.Resources.save_48
        Me.Button2.Location = New System.Drawing.Point(3, 540)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(348, 54)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "EXPORT"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.LightSlateGray
        Me.Button3.BackgroundImage = My.Resources.Resources.Config
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Location = New System.Drawing.Point(357, 540)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(54, 54)
        Me.Button3.TabIndex = 2
        Me.Button3.UseVisualStyleBackColor = False
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 4
        Me.TableLayoutPanel3.SetColumnSpan(Me.TableLayoutPanel4, 2)
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Button4, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Button5, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.TextBox1, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Button6, 2, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 477)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(414, 60)
        Me.TableLayoutPanel4.TabIndex = 3
        '
        'Button4
        '
        Me.Button4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button4.Location = New System.Drawing.Point(31, 10)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(40, 40)
        Me.Button4.TabIndex = 0
        Me.Button4.Text = "<"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button5.Location = New System.Drawing.Point(341, 10)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(40, 40)
        Me.Button5.TabIndex = 1
        Me.Button5.Text = ">"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(155, 15)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(48, 29)
        Me.TextBox1.TabIndex = 2
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button6
        '
        Me.Button6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button6.Location = New System.Drawing.Point(237, 10)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(40, 40)
        Me.Button6.TabIndex = 3
        Me.Button6.Text = "->"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(240, 140)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(2095, 652)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "Form1"
        Me.Text = "Digitales Kaufbuch"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel_View.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        CType(Me.NumUpDown_Rotation_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel7.ResumeLayout(False)
        CType(Me.NumUpDown_OffsetHorizontal_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel8.ResumeLayout(False)
        CType(Me.NumUpDown_OffsetVertical_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        CType(Me.NumUpDown_Scale_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel10.ResumeLayout(False)
        CType(Me.NumUpDown_Scale_Right, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel11.ResumeLayout(False)
        CType(Me.NumUpDown_OffsetVertical_Right, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel12.ResumeLayout(False)
        CType(Me.NumUpDown_OffsetHorizontal_Right, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel13.ResumeLayout(False)
        CType(Me.NumUpDown_Rotation_Right, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel14.PerformLayout()
        CType(Me.NumUpDown_Cut_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUpDown_Cut_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUpDown_Cut_Top, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUpDown_Cut_Bottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.Panel_Scan.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
