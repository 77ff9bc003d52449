' Renders the book's stored double pages as bitmaps, moves the selection through the page list,
' imports image, TIFF and PDF files into the book, and exports every page to one PDF. The code
' assumes ListView1.Items and m_BookData.PagesList line up, so one index names the same DoublePage
' in both. GetImage is shared by the on-screen view (RefreshEditView) and the export loop. The
' navigation handlers read a 1-based page number from TextBox1, select the matching item and
' re-render the view when the view panel is showing. Multi-page TIFF and PDF files are split into
' single pages by clsPdfTask jobs before each page goes through AddBitmapToBook, and program
' options are stored as XML through XmlSerializer.
Imports Cyotek.Windows.Forms
Imports BitMiracle.LibTiff.Classic
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Xml.Serialization


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Private member variables"

#End Region

    ''' <summary>
    ''' Returns Nothing for an index outside the list. bIsBlackAndWhite is passed by reference to
    ''' the page helpers so they can report the page type, and the export uses that flag to choose
    ''' between TIFF and JPEG.
    ''' </summary>
    Private Function GetImage(ByVal iPageIndex As Integer, ByRef bIsBlackAndWhite As Boolean) As Bitmap

        Dim bmpImage As Bitmap = Nothing

        ' The range is checked against the ListView item count, not PagesList, so the lookup below
        ' relies on both having the same number of entries.
        If (iPageIndex >= 0 And iPageIndex < Me.ListView1.Items.Count) Then

            Dim dPage As DoublePage
            dPage = m_BookData.PagesList(iPageIndex)

            ' A page is drawn alone when it is flagged as a single first page or when exactly one
            ' half is present. Only a page with both halves and no single-first flag takes the
            ' double-page path.
            If dPage.SingleFirstPage _
            Or (Not dPage.LeftPagePresent() And dPage.RightPagePresent()) _
            Or (dPage.LeftPagePresent() And Not dPage.RightPagePresent()) Then

                bmpImage = GetImage_SinglePage(dPage, bIsBlackAndWhite, dPage.DoublePageMode)

            Else
                ' It is a double page
                bmpImage = GetImage_DoublePage(dPage, bIsBlackAndWhite)

            End If

        End If

        Return bmpImage

    End Function


    ''' <summary>
    ''' The old bitmap is disposed before the new one is assigned so its resources are released. The
    ''' new image comes from the first selected list item, so a selection must exist when this runs.
    ''' </summary>
    Private Sub RefreshEditView(ByVal bZoomToFit As Boolean)

        If Me.ImageBox1.Image IsNot Nothing Then
            Me.ImageBox1.Image.Dispose()
            Me.ImageBox1.Image = Nothing
        End If

        Dim bIsBlackAndWhite As Boolean = False
        Me.ImageBox1.Image = GetImage(Me.ListView1.SelectedIndices(0), bIsBlackAndWhite)

        If bZoomToFit = True Then

            ' Fit to width with a 5% margin, then fall back to fitting the height if the image
            ' would be too tall. Example: a box of 1000x800 and an image of 2000x1000 give
            ' 950/2000 = 0.475; the height 475 fits, so Zoom is 47.5. An image of 1000x2000 gives
            ' 0.95 and a height of 1900, which is over 800, so 760/2000 = 0.38 and Zoom is 38.
            Dim dblCurrentZoom As Double = (Me.ImageBox1.Width * 0.95) / Me.ImageBox1.Image.Width
            If (Me.ImageBox1.Image.Height * dblCurrentZoom) > Me.ImageBox1.Height Then
                dblCurrentZoom = (Me.ImageBox1.Height * 0.95) / Me.ImageBox1.Image.Height
            End If
            ' ImageBox zoom is a percentage, so the factor is multiplied by 100.
            Me.ImageBox1.Zoom = dblCurrentZoom * 100

        End If

    End Sub

    ''' <summary>
    ''' The view panel is shown before rendering, so the box sizes used for zoom-to-fit are those of
    ''' the visible view.
    ''' </summary>
    Private Sub RefreshView(ByVal bZoomToFit As Boolean)
        Me.TogglePanels(PanelView.View)
        RefreshEditView(bZoomToFit)
    End Sub

    Private Sub ListView1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseDoubleClick
        If Me.ListView1.SelectedItems.Count = 1 Then
            ' The index is stored in m_iEditSelectedIndex first, so the view opened next refers to
            ' this page.
            Me.m_iEditSelectedIndex = Me.ListView1.SelectedIndices(0)
            RefreshView(True)
        End If
    End Sub


    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        If Me.ListView1.SelectedItems.Count = 1 Then
            ' Shows the 1-based page number. The navigation buttons read their starting point from
            ' this same box, and selecting an item from code also raises this event, which keeps
            ' the box current.
            Me.TextBox1.Text = Me.ListView1.SelectedIndices(0) + 1
        End If
    End Sub


    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        m_iCurrentListPosition = -1
        ' InitBookPath must run first because it sets m_strBookDataPath, which the book object
        ' needs for its data path and for loading bookdata.xml.
        Me.InitBookPath()

        m_BookData = New clsBook
        m_BookData.SetBookDataPath(Me.m_strBookDataPath)
        m_BookData.Load(IO.Path.Combine(Me.m_strBookDataPath, "bookdata.xml"))

        Me.ListView1.TileSize = New Size(280, 120)

        m_iEditSelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Builds the German status text that tells where the next scan will go. The text depends on
    ''' which of the three scan-mode radio buttons is checked, whether the list is empty, whether an
    ''' item is selected, and which halves of the last or the selected page already exist.
    ''' </summary>
    Private Sub RefreshLabelText()

        If Me.ListView1.Items.Count = 0 Then

            If Me.RB_ScanLeftRightPages.Checked Then
                Me.Label1.Text = "Aktuelle Konfiguration: Eine Seite in Liste einfügen. Sie haben die Wahl, ob der Scan als Einzelseite oder linke Seite einer Doppelseite eingefügt wird."
            ElseIf Me.RB_ScanLeftPagesOnly.Checked Then
                Me.Label1.Text = "Aktuelle Konfiguration: Der Scan wird als linke Seite einer Doppelseite (Seite 1) eingefügt."
            ElseIf Me.RB_ScanRightPagesOnly.Checked Then
                Me.Label1.Text = "Aktuelle Konfiguration: Der Scan wird als rechte Seite einer Doppelseite (Seite 1) eingefügt."
            End If

        Else

            Dim dp As DoublePage
            ' With no selection, the last page decides the text. Example: with three pages, where
            ' the last has only a left half and is not a single first page, the both-pages mode
            ' reports that the scan becomes the right half of page 3.
            dp = Me.m_BookData.PagesList(Me.ListView1.Items.Count - 1)

            If Me.ListView1.SelectedItems.Count = 0 Then

                If Me.RB_ScanLeftRightPages.Checked Then
                    If dp.BothPagesPresent Then
                        Me.Label1.Text = "Aktuelle Konfiguration: Der Scan wird als neue Seite " & Me.ListView1.Items.Count + 1 & " am Ende der Liste hinzugefügt."
                    ElseIf dp.LeftPagePresent Then
                        If dp.SingleFirstPage Then
                            Me.Label1.Text = "Aktuelle Konfiguration: Der Scan wird als neue Seite " & Me.ListView1.Items.Count + 1 & " am Ende der Liste hinzugefügt."
                        Else
                            Me.Label1.Text = "Aktuelle Konfiguration: Der Scan wird als rechte Hälfte von Seite " & Me.ListView1.Items.Count & " am Ende der Liste hinzugefügt."
                        End If
                    ElseIf dp.RightPagePresent Then
                        Me.Label1.Text = "Aktuelle Konfiguration: Der Scan wird als rechte Hälfte von Seite " & Me.ListView1.Items.Count & " am Ende der Liste hinzugefügt."
                    End If
                ElseIf Me.RB_ScanLeftPagesOnly.Checked Then
                    Me.Label1.Text = "Aktuelle Konfiguration: Der Scan wird als linke Hälfte einer neuen Doppelseite (Seite " & Me.ListView1.Items.Count + 1 & ")  am Ende der Liste hinzugefügt."
                ElseIf Me.RB_ScanRightPagesOnly.Checked Then
                    Me.Label1.Text = "Aktuelle Konfiguration: Der Scan wird als rechte Hälfte einer neuen Doppelseite (Seite " & Me.ListView1.Items.Count + 1 & ") am Ende der Liste hinzugefügt."
                End If

            Else

                Dim dpSelectedCur As DoublePage
                ' With a selection, the selected page decides instead. In both-pages mode, a page
                ' with neither half matches no branch, and the label keeps its previous text.
                dpSelectedCur = Me.m_BookData.PagesList(Me.ListView1.SelectedIndices(0))

                If Me.RB_ScanLeftPagesOnly.Checked Then
                    If dpSelectedCur.LeftPagePresent Then
                        Me.Label1.Text = "Aktuelle Konfiguration: Linke Hälfte von Seite " & Me.ListView1.SelectedIndices(0) + 1 & " existiert bereits."
                    Else
                        Me.Label1.Text = "Aktuelle Konfiguration: Linke Hälfte von Seite " & Me.ListView1.SelectedIndices(0) + 1 & " hinzufügen."
                    End If
                End If

                If Me.RB_ScanRightPagesOnly.Checked Then
                    If dpSelectedCur.RightPagePresent Then
                        Me.Label1.Text = "Aktuelle Konfiguration: Rechte Hälfte von Seite " & Me.ListView1.SelectedIndices(0) + 1 & " existiert bereits."
                    Else
                        Me.Label1.Text = "Aktuelle Konfiguration: Rechte Hälfte von Seite " & Me.ListView1.SelectedIndices(0) + 1 & " hinzufügen."
                    End If
                End If

                If Me.RB_ScanLeftRightPages.Checked Then
                    If dpSelectedCur.BothPagesPresent Then
                        Me.Label1.Text = "Aktuelle Konfiguration: Der Scan wird als neue Seite " & Me.ListView1.SelectedIndices(0) + 1 & " eingefügt."
                    ElseIf dpSelectedCur.LeftPagePresent And (Not dpSelectedCur.RightPagePresent) Then
                        Me.Label1.Text = "Aktuelle Konfiguration: Der Scan wird als rechte Hälfte auf Seite " & Me.ListView1.SelectedIndices(0) + 1 & " eingefügt."
                    ElseIf (Not dpSelectedCur.LeftPagePresent) And dpSelectedCur.RightPagePresent Then
                        Me.Label1.Text = "Aktuelle Konfiguration: Der Scan wird als linke Hälfte auf Seite " & Me.ListView1.SelectedIndices(0) + 1 & " eingefügt."
                    End If
                End If


            End If


        End If

    End Sub

    ''' <summary>
    ''' Builds the book data folder under APPDATA with a thumbs subfolder. Creation errors are only
    ''' shown in a message box, and both path fields are assigned either way. Program configuration
    ''' uses a separately named folder (see GetConfigPath).
    ''' </summary>
    Public Sub InitBookPath()

        Dim strBookPath As String = ""
        strBookPath = IO.Path.Combine(Environment.GetEnvironmentVariable("APPDATA"), "SceyeKaufbuch")

        If Not Directory.Exists(strBookPath) Then
            Try
                Directory.CreateDirectory(strBookPath)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Fehler")
            End Try
        End If

        If Not Directory.Exists(IO.Path.Combine(strBookPath, "thumbs")) Then
            Try
                Directory.CreateDirectory(IO.Path.Combine(strBookPath, "thumbs"))
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Fehler")
            End Try
        End If


        Me.m_strBookThumbPath = IO.Path.Combine(strBookPath, "thumbs")
        Me.m_strBookDataPath = strBookPath

    End Sub

    ''' <summary>
    ''' Scales to the target height while keeping the aspect ratio, then shrinks further if the
    ''' width would exceed the target. Example: a 2000x1000 image with a target of 300 high by 400
    ''' wide first gives 600 wide. That is over 400, so the width becomes 400 and the height
    ''' 400/2000*1000 = 200. VB's / is floating-point division, and the result is rounded to
    ''' Integer.
    ''' </summary>
    Public Function ScaleImage(ByRef OldImage As System.Drawing.Image, ByVal TargetHeight As Integer, ByVal TargetWidth As Integer) As Image

        Dim th As Integer = TargetHeight
        Dim tw As Integer = CType(th / OldImage.Height * OldImage.Width, Integer)
        If tw > TargetWidth Then
            tw = TargetWidth
            th = tw / OldImage.Width * OldImage.Height
        End If

        'Return the scaled image
        Return New Bitmap(OldImage, tw, th)

    End Function


    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Seite vor

        If Me.TextBox1.Text IsNot Nothing AndAlso Me.TextBox1.Text.Length > 0 Then
            Dim newValue As Integer = -1

            If Integer.TryParse(Me.TextBox1.Text, newValue) Then

                ' The box holds the current 1-based page number, so adding one gives the next
                ' page.
                newValue += 1
                ' Past the last page, or before the first, nothing changes and only focus returns
                ' to the list.
                If (newValue > Me.ListView1.Items.Count Or newValue < 1) Then
                    Me.ListView1.Select()
                    Return
                End If

                If (newValue <= Me.ListView1.Items.Count) Then

                    ' The target item is selected and every other item is cleared, leaving exactly
                    ' one selection for SelectedIndices(0) below. EnsureVisible scrolls the item
                    ' into view, and the selection change updates TextBox1 for the next button
                    ' press.
                    For i As Integer = 0 To Me.ListView1.Items.Count - 1
                        If i = newValue - 1 Then
                            Me.ListView1.Items(i).Selected = True
                            Me.ListView1.Select()
                            Me.ListView1.Items(i).EnsureVisible()
                        Else
                            Me.ListView1.Items(i).Selected = False
                        End If
                    Next

                End If

                ' When the view panel is showing, it follows the new page and is zoomed to fit
                ' again.
                If m_CurrentPanelVisible = PanelView.View Then
                    Me.m_iEditSelectedIndex = Me.ListView1.SelectedIndices(0)
                    RefreshView(True)
                End If

            End If
        End If

        Me.ListView1.Refresh()

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Seite zurück

        If Me.TextBox1.Text IsNot Nothing AndAlso Me.TextBox1.Text.Length > 0 Then
            Dim newValue As Integer = -1

            If Integer.TryParse(Me.TextBox1.Text, newValue) Then

                ' newValue is now the previous page's 1-based number. On page 1 it becomes 0 and
                ' nothing moves, as it does past the last page.
                newValue -= 1
                If newValue = 0 Or newValue > Me.ListView1.Items.Count Then
                    Me.ListView1.Select()
                    Return
                End If

                If newValue >= 0 Then

                    ' The same single-selection loop as for the next page; newValue - 1 turns the
                    ' 1-based page number into the list index.
                    For i As Integer = 0 To Me.ListView1.Items.Count - 1
                        If i = newValue - 1 Then
                            Me.ListView1.Items(i).Selected = True
                            Me.ListView1.Select()
                            Me.ListView1.Items(i).EnsureVisible()
                        Else
                            Me.ListView1.Items(i).Selected = False
                        End If
                    Next

                End If

                If m_CurrentPanelVisible = PanelView.View Then
                    Me.m_iEditSelectedIndex = Me.ListView1.SelectedIndices(0)
                    RefreshView(True)
                End If

            End If
        End If

        Me.ListView1.Refresh()

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Navigation_JumpToPage()
    End Sub

    ''' <summary>
    ''' Jumps to the 1-based page number in TextBox1. Text that is not a number does nothing, and a
    ''' number outside 1..count selects the first page instead. Example: with 10 pages, entering 25
    ''' selects page 1.
    ''' </summary>
    Private Sub Navigation_JumpToPage()
        ' Seitensprung

        If Me.TextBox1.Text IsNot Nothing AndAlso Me.TextBox1.Text.Length > 0 Then
            Dim newValue As Integer = -1

            If Integer.TryParse(Me.TextBox1.Text, newValue) Then

                If newValue >= 1 And newValue <= Me.ListView1.Items.Count Then

                    For i As Integer = 0 To Me.ListView1.Items.Count - 1
                        If i = newValue - 1 Then
                            Me.ListView1.Items(i).Selected = True
                            Me.ListView1.Select()
                            Me.ListView1.Items(i).EnsureVisible()
                        Else
                            Me.ListView1.Items(i).Selected = False
                        End If
                    Next

                    If m_CurrentPanelVisible = PanelView.View Then
                        Me.m_iEditSelectedIndex = Me.ListView1.SelectedIndices(0)
                        RefreshView(True)
                    End If

                Else

                    ' Fallback for an out-of-range number: the first item is selected and every
                    ' other item is cleared.
                    For i As Integer = 0 To Me.ListView1.Items.Count - 1
                        If i = 0 Then
                            Me.ListView1.Items(i).Selected = True
                            Me.ListView1.Select()
                            Me.ListView1.Items(i).EnsureVisible()
                        Else
                            Me.ListView1.Items(i).Selected = False
                        End If
                    Next

                    If m_CurrentPanelVisible = PanelView.View Then
                        Me.m_iEditSelectedIndex = Me.ListView1.SelectedIndices(0)
                        RefreshView(True)
                    End If

                End If

            End If
        End If

    End Sub


    Private Sub AlleSeitenLöschenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlleSeitenLöschenToolStripMenuItem.Click


        ' Only Yes continues; No and Cancel both leave the book untouched.
        If MsgBox("Sind Sie sicher ?", MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel, "Alle Seiten löschen") = MsgBoxResult.Yes Then

            Dim bOK As Boolean = False

            Try
                ' Deletes the whole data folder recursively, including thumbs and bookdata.xml.
                ' The rest runs only if this delete succeeded.
                Directory.Delete(m_strBookDataPath, True)
                bOK = True
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            If bOK = True Then
                Me.ListView1.Items.Clear()
                If Me.ImageBox1.Image IsNot Nothing Then
                    Me.ImageBox1.Image.Dispose()
                    Me.ImageBox1.Image = Nothing
                End If

                TogglePanels(PanelView.Scan)

                ' The folders are re-created before the new book object is built, in the same
                ' order as in the constructor, so the book starts empty in fresh folders.
                InitBookPath()

                m_BookData = New clsBook
                m_BookData.SetBookDataPath(Me.m_strBookDataPath)
                m_BookData.Load(IO.Path.Combine(Me.m_strBookDataPath, "bookdata.xml"))

                Me.TextBox1.Text = ""
            End If
        End If


    End Sub

    ''' <summary>
    ''' Asks for a folder and imports its top-level jpg, png, tif, tiff and pdf files in sorted path
    ''' order. A progress form stays open during the import, and the list is refreshed once at the
    ''' end.
    ''' </summary>
    Private Sub Import()

        Dim FBD As FolderBrowserDialog = New FolderBrowserDialog
        FBD.ShowNewFolderButton = False
        FBD.Description = "Bitte das Import-Verzeichnis auswählen." & vbCrLf & "Es werden alle jpg, png und tif Dateien in diesem Verzeichnis alphabetisch sortiert importiert."
        If FBD.ShowDialog(Me) = DialogResult.OK Then

            Dim files As List(Of String) = New List(Of String)
            Dim jpg As String() = Directory.GetFiles(FBD.SelectedPath, "*.jpg", SearchOption.TopDirectoryOnly)
            Dim png As String() = Directory.GetFiles(FBD.SelectedPath, "*.png", SearchOption.TopDirectoryOnly)
            ' Windows matches a three-letter extension pattern as a prefix, so *.tif also returns
            ' .tiff files; the Contains checks below keep such a file from being imported twice.
            Dim tif As String() = Directory.GetFiles(FBD.SelectedPath, "*.tif", SearchOption.TopDirectoryOnly)
            Dim tiff As String() = Directory.GetFiles(FBD.SelectedPath, "*.tiff", SearchOption.TopDirectoryOnly)
            Dim pdf As String() = Directory.GetFiles(FBD.SelectedPath, "*.pdf", SearchOption.TopDirectoryOnly)

            For Each sf As String In jpg
                If Not files.Contains(sf) Then files.Add(sf)
            Next
            For Each sf As String In png
                If Not files.Contains(sf) Then files.Add(sf)
            Next
            For Each sf As String In tif
                If Not files.Contains(sf) Then files.Add(sf)
            Next
            For Each sf As String In tiff
                If Not files.Contains(sf) Then files.Add(sf)
            Next
            For Each sf As String In pdf
                If Not files.Contains(sf) Then files.Add(sf)
            Next

            ' Sorting the full paths with the default string comparison sets the order in which
            ' the pages are appended to the book.
            files.Sort()

            Dim fProgress As frmProgress = New frmProgress
            fProgress.ProgressBar1.Minimum = 0
            fProgress.ProgressBar1.Maximum = files.Count
            fProgress.StartPosition = FormStartPosition.CenterParent
            fProgress.Show(Me)


            For Each sf As String In files
                fProgress.Label1.Text = sf
                fProgress.ProgressBar1.Increment(1)
                fProgress.Refresh()
                ' Multi-page TIFFs are split by a "splittiff" job into a fresh GUID-named temp
                ' folder. Each resulting page is appended in order, then the job and temp folders
                ' are deleted, and delete failures are ignored. Lowercasing the path first makes
                ' the extension test case-insensitive.
                If sf.ToLower.EndsWith(".tif") Or sf.ToLower.EndsWith(".tiff") Then

                    Dim pt As clsPdfTask
                    pt = New clsPdfTask
                    pt.AddFile(sf)
                    Dim strTempFolder As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, Guid.NewGuid.ToString)
                    pt.TargetFolder = strTempFolder
                    pt.Task = "splittiff"

                    Dim strJobPath As String = pt.SaveAndGetPathToJob()
                    fProgress.Label1.Text = sf & " (teile Datei in Einzelseiten auf)"
                    fProgress.Label1.Refresh()
                    Application.DoEvents()

                    Dim lExitcode As Int64 = pt.Execute(strJobPath)

                    ' A negative exit code skips all pages of this file.
                    If lExitcode >= 0 Then
                        For i As Integer = 0 To pt.ResultCount - 1
                            Dim Resultfile As String = pt.GetResult(i)
                            fProgress.Label1.Text = sf & " (importiere Seite " & i + 1 & ")"
                            Me.AddBitmapToBook(Resultfile)
                            fProgress.Label1.Refresh()
                            Application.DoEvents()
                        Next
                        If Directory.Exists(strJobPath) Then
                            Try
                                Directory.Delete(strJobPath, True)
                            Catch ex As Exception

                            End Try
                        End If

                        If Directory.Exists(strTempFolder) Then
                            Try
                                Directory.Delete(strTempFolder, True)
                            Catch ex As Exception

                            End Try
                        End If
                    End If

                ElseIf sf.ToLower.EndsWith(".pdf") Then
                    Dim pt As clsPdfTask
                    pt = New clsPdfTask
                    pt.AddFile(sf)
                    Dim strTempFolder As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, Guid.NewGuid.ToString)
                    pt.TargetFolder = strTempFolder
                    ' PDFs are rendered page by page through a "renderall" job, with the options
                    ' listed below, and their results are imported the same way as TIFF pages.
                    pt.TargetFilename = "page.tif"
                    pt.AddOption("JPG")
                    pt.AddOption("400") ' DPI
                    pt.AddOption("98") ' Compression
                    pt.Task = "renderall"

                    Dim strJobPath As String = pt.SaveAndGetPathToJob()
                    fProgress.Label1.Text = sf & " (teile Datei in Einzelseiten auf)"
                    fProgress.Label1.Refresh()
                    Application.DoEvents()

                    Dim lExitcode As Int64 = pt.Execute(strJobPath)

                    If lExitcode >= 0 Then
                        For i As Integer = 0 To pt.ResultCount - 1
                            Dim Resultfile As String = pt.GetResult(i)
                            fProgress.Label1.Text = sf & " (importiere Seite " & i + 1 & ")"
                            Me.AddBitmapToBook(Resultfile)
                            fProgress.Label1.Refresh()
                            Application.DoEvents()
                        Next
                        If Directory.Exists(strJobPath) Then
                            Try
                                Directory.Delete(strJobPath, True)
                            Catch ex As Exception

                            End Try
                        End If

                        If Directory.Exists(strTempFolder) Then
                            Try
                                Directory.Delete(strTempFolder, True)
                            Catch ex As Exception

                            End Try
                        End If
                    End If


                Else
                    ' Single-image files (jpg, png) go straight into the book.
                    Me.AddBitmapToBook(sf)
                End If

                ' Lets the progress form repaint and the UI stay responsive between files.
                Application.DoEvents()

            Next
            fProgress.Hide()
            fProgress.Close()
            fProgress.Dispose()
            Me.BringToFront()
            Me.Refresh()
            ' Rebuilds the list once so all imported pages appear at the end.
            Me.RefreshListview(-1)
        End If

    End Sub


    Private Sub TextBox1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            Navigation_JumpToPage()
            ' Marking the key handled keeps Enter from being processed further by the text box.
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Exports every page to one PDF. Each page goes through GetImage and is written into a
    ''' GUID-named temp folder, a "multimergefromtiff" job merges the files in order into
    ''' target.pdf, and the result is copied to the chosen path, replacing any existing file.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim strWork As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, Guid.NewGuid.ToString)
        If Not Directory.Exists(strWork) Then
            Directory.CreateDirectory(strWork)
        End If

        Dim sfd As SaveFileDialog = New SaveFileDialog
        sfd.AddExtension = True
        sfd.Filter = "*.pdf|*.pdf|*.*|*.*"
        sfd.DefaultExt = ".pdf"
        sfd.OverwritePrompt = True

        If sfd.ShowDialog(Me) = DialogResult.OK Then

            Dim pg As frmProgress = New frmProgress
            pg.StartPosition = FormStartPosition.CenterParent
            pg.Text = "Exportiere Seiten ..."
            pg.ProgressBar1.Minimum = 0
            pg.ProgressBar1.Maximum = Me.ListView1.Items.Count
            pg.Show(Me)

            Dim pages As List(Of String) = New List(Of String)

            Me.Cursor = Cursors.WaitCursor
            For i As Integer = 0 To Me.ListView1.Items.Count - 1

                Dim bIsBlackAndWhite As Boolean = False
                Dim bmp As Bitmap = GetImage(i, bIsBlackAndWhite)

                Try
                    If Not bIsBlackAndWhite Then
                        ' Sets only the stored dpi value; the pixel data is not resampled.
                        bmp.SetResolution(300, 300)  ' resolution of 300 dpi

                        ' Four-digit zero padding keeps name order equal to page order. Example:
                        ' index 7 becomes 0007.jpg, which sorts before 0010.jpg.
                        Dim pagepath As String = IO.Path.Combine(strWork, String.Format("{0:0000}", i) & ".jpg")
                        pages.Add(pagepath)

                        Dim ImageCodecInfo_Encoder As ImageCodecInfo = GetEncoder(System.Drawing.Imaging.ImageFormat.Jpeg)
                        Dim myEncoder As System.Drawing.Imaging.Encoder = System.Drawing.Imaging.Encoder.Quality
                        Dim myEncoderParameters As EncoderParameters = New EncoderParameters(1)
                        ' The JPEG quality comes from the saved configuration, which Button3
                        ' limits to 1..98. The value is passed as Long to use the integer
                        ' EncoderParameter constructor.
                        Dim myEncoderParameter As EncoderParameter = New EncoderParameter(myEncoder, CLng(m_Configuration.Compression))
                        myEncoderParameters.Param(0) = myEncoderParameter
                        bmp.Save(pagepath, ImageCodecInfo_Encoder, myEncoderParameters)
                    Else
                        ' Black-and-white pages are encoded as TIFF bytes through clsLibTiffNet
                        ' instead of as JPEG.
                        Dim data() As Byte = clsLibTiffNet.GetTiffImageBytes(bmp, False)
                        Dim pagepath As String = IO.Path.Combine(strWork, String.Format("{0:0000}", i) & ".tif")
                        pages.Add(pagepath)
                        File.WriteAllBytes(pagepath, data)
                    End If

                    pg.ProgressBar1.Increment(1)
                    pg.Label1.Text = "Seite " & i + 1
                    pg.Refresh()

                    Application.DoEvents()

                Finally
                    ' Disposing in Finally frees each page's bitmap before the next page is
                    ' rendered, even if saving throws.
                    If bmp IsNot Nothing Then
                        bmp.Dispose()
                    End If
                End Try
            Next

            pg.Hide()
            pg.Close()
            pg.Dispose()
            Me.Cursor = Cursors.Default

            Me.Cursor = Cursors.WaitCursor

            Dim pdft As clsPdfTask = New clsPdfTask
            pdft.Task = "multimergefromtiff"
            pdft.TargetFolder = strWork
            pdft.TargetFilename = "target.pdf"
            For Each p As String In pages
                pdft.AddFile(p)
            Next
            ' ErrorCode is set to "0" before the job is saved. Success below requires both a zero
            ' exit code and an ErrorCode still equal to zero.
            pdft.ErrorCode = "0"
            Dim strJobPath As String = pdft.SaveAndGetPathToJob()

            Dim lExitcode As Int64 = pdft.Execute(strJobPath)
            If lExitcode = 0 AndAlso pdft.ErrorCode = 0 Then
                Dim bCopied As Boolean = False
                ' If the job produced no target.pdf, nothing is copied and no success message
                ' follows.
                If File.Exists(IO.Path.Combine(strWork, "target.pdf")) Then
                    Try
                        File.Copy(IO.Path.Combine(strWork, "target.pdf"), sfd.FileName, True)
                        bCopied = True
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "Fehler")
                    End Try

                End If

                Try
                    Directory.Delete(strWork, True)
                    Directory.Delete(strJobPath, True)
                Catch ex As Exception

                End Try

                ' Success is reported only if the new PDF was copied to the chosen path.
                If bCopied Then
                    MsgBox("Export erfolgreich.", MsgBoxStyle.Information, "Export")
                End If
            End If

            Me.Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Creates the configuration folder when needed. When APPDATA is not an existing folder, the
    ''' result is configuration.xml directly under APPDATA.
    ''' </summary>
    Private Function GetConfigPath() As String
        Dim strConfigPath As String = ""
        strConfigPath = Environment.GetEnvironmentVariable("APPDATA")
        If Directory.Exists(strConfigPath) Then
            strConfigPath = IO.Path.Combine(strConfigPath, "Sceye-Kaufbuch")
            If Not Directory.Exists(strConfigPath) Then
                Try
                    Directory.CreateDirectory(strConfigPath)
                Catch ex As Exception
                    MsgBox("Failed to create directory: " & strConfigPath & vbCrLf & vbCrLf & ex.Message)

                End Try
            End If
        End If
        ' Even when creating the folder fails, the returned path still points inside that folder.
        strConfigPath = IO.Path.Combine(strConfigPath, "configuration.xml")

        Return strConfigPath
    End Function

    Private Sub ReadConfiguration()
        ' If no file exists, m_Configuration keeps its current values.
        If File.Exists(GetConfigPath()) Then
            Using sr As StreamReader = New StreamReader(GetConfigPath())
                Dim pConfig As ClsProgramOptions = New ClsProgramOptions
                Dim serializer As XmlSerializer = New XmlSerializer(pConfig.GetType())
                pConfig = CType(serializer.Deserialize(sr), ClsProgramOptions)
                ' The loaded values are copied into the existing m_Configuration object instead of
                ' replacing it, so code holding that object sees the new settings.
                m_Configuration.CloneFrom(pConfig)
                serializer = Nothing
                pConfig = Nothing
            End Using
        End If

    End Sub

    Private Sub WriteConfiguration()
        ' Passing False overwrites any existing file instead of appending to it.
        Using sw As StreamWriter = New StreamWriter(GetConfigPath(), False)
            Dim serializer As XmlSerializer = New XmlSerializer(Me.m_Configuration.GetType())
            serializer.Serialize(sw, Me.m_Configuration)
            sw.Flush()
            sw.Close()
        End Using
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim cfig As frmChangeConfiguration = New frmChangeConfiguration
        ' The dialog starts from the current compression value.
        cfig.TrackBar1.Value = m_Configuration.Compression
        cfig.StartPosition = FormStartPosition.CenterScreen
        cfig.ShowDialog(Me)

        If cfig.m_bOK Then
            ' Only a confirmed dialog changes anything. The value is clamped to 1..98 and saved at
            ' once; for example, 100 becomes 98 and 0 becomes 1.
            Me.m_Configuration.Compression = Math.Min(98, Math.Max(1, cfig.TrackBar1.Value))
            WriteConfiguration()
        End If
        cfig.Dispose()
    End Sub

    Private Sub DoppelSeiteTeilen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoppelSeiteTeilen.Click
        Me.Cursor = Cursors.WaitCursor
        ' Needs a selection. The page at that index is split in the book data, the data is saved
        ' to bookdata.xml, and the list is rebuilt with the same index passed back.
        Dim selectedIndex As Integer = ListView1.SelectedIndices(0)
        m_BookData.SplitDoublePage(selectedIndex)
        m_BookData.Save(IO.Path.Combine(m_strBookDataPath, "bookdata.xml"))
        Me.RefreshListview(selectedIndex)
        Me.Cursor = Cursors.Default
    End Sub

End Class
