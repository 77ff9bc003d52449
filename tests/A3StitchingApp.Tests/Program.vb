<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program's main window on a book folder of its own, works its dialogs and reads the
''' book back from bookdata.xml.
''' </summary>
Public Module Program

    Public Function NewAppData() As String
        Dim strAppData As String = Path.Combine(Path.GetTempPath(), "a3test-" & Guid.NewGuid().ToString())
        Directory.CreateDirectory(strAppData)
        Return strAppData
    End Function

    Public Function StartProgram(ByVal strAppData As String) As Form1
        Environment.SetEnvironmentVariable("APPDATA", strAppData)
        Dim aForm As New Form1()
        aForm.Show()
        Pump(400)
        Return aForm
    End Function

    Public Sub Pump(ByVal iMilliseconds As Integer)
        Dim dtEnd As DateTime = DateTime.Now.AddMilliseconds(iMilliseconds)
        While DateTime.Now < dtEnd
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>
    ''' The next window that opens over the main window is handed to aAnswer.
    ''' </summary>
    Public Sub AnswerNextDialog(ByVal aAnswer As Action(Of Form))
        Dim tmr As New Timer()
        tmr.Interval = 100
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms
                                     If Not TypeOf f Is Form1 AndAlso f.Visible Then
                                         tmr.Stop()
                                         aAnswer(f)
                                         Return
                                     End If
                                 Next
                             End Sub
        tmr.Start()
    End Sub

    Public Function NewPage(ByVal aColor As Color, Optional ByVal iWidth As Integer = 400, Optional ByVal iHeight As Integer = 600) As Bitmap
        Dim bmp As New Bitmap(iWidth, iHeight, Imaging.PixelFormat.Format24bppRgb)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(aColor)
        End Using
        Return bmp
    End Function

    ''' <summary>
    ''' Scans pages of the given colours in the chosen mode: "L" left pages only, "R" right pages
    ''' only, "LR" alternating (answering No to the first-page question).
    ''' </summary>
    Public Sub Scan(ByVal f As Form1, ByVal strMode As String, ByVal ParamArray aColors As Color())
        f.RB_ScanLeftPagesOnly.Checked = (strMode = "L")
        f.RB_ScanRightPagesOnly.Checked = (strMode = "R")
        f.RB_ScanLeftRightPages.Checked = (strMode = "LR")
        For Each aColor As Color In aColors
            If strMode = "LR" And f.ListView1.Items.Count = 0 Then AnswerNextDialog(Sub(d) d.DialogResult = DialogResult.No)
            f.CamControl1.DeliverFrame(NewPage(aColor))
        Next
    End Sub

    Public Function BookPath(ByVal strAppData As String) As String
        Return Path.Combine(strAppData, "SceyeKaufbuch")
    End Function

    Public Function LoadBook(ByVal strAppData As String) As clsBook
        Dim aBook As New clsBook
        aBook.SetBookDataPath(BookPath(strAppData))
        Assert.True(aBook.Load(Path.Combine(BookPath(strAppData), "bookdata.xml")))
        Return aBook
    End Function

    ''' <summary>
    ''' The saved book as its halves' colours, a page a word: "R-B G-" is red left and blue right,
    ''' then green left alone. Colours are the corners of the RGB cube: R G B Y C M W K.
    ''' </summary>
    Public Function Halves(ByVal strAppData As String) As String
        Dim aBook As clsBook = LoadBook(strAppData)
        Dim aWords As New List(Of String)
        For i As Integer = 0 To aBook.GetPageCount() - 1
            Dim aPage As DoublePage = aBook.PagesList(i)
            aWords.Add(ColorOf(aPage.LeftPageID, strAppData) & "-" & ColorOf(aPage.RightPageID, strAppData))
        Next
        Return String.Join(" ", aWords)
    End Function

    Private Function ColorOf(ByVal strPageID As String, ByVal strAppData As String) As String
        If strPageID.Length = 0 Then Return ""
        Using bmp As New Bitmap(Path.Combine(BookPath(strAppData), strPageID & ".jpg"))
            Return ColorCode(bmp.GetPixel(bmp.Width \ 2, bmp.Height \ 2))
        End Using
    End Function

    Public Function ColorCode(ByVal c As Color) As String
        Return "KRGYBMCW".Substring(If(c.R > 128, 1, 0) + If(c.G > 128, 2, 0) + If(c.B > 128, 4, 0), 1)
    End Function

End Module
