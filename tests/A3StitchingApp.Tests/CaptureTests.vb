''' <summary>
''' Feeds simulated camera frames to the main window and checks where each frame lands, by reading
''' the saved book back as colour words through Halves. Each test starts on a fresh folder from
''' NewAppData and delivers frames with CamControl1.DeliverFrame. It closes the form before
''' asserting, because the checks read bookdata.xml from disk. A dialog that a frame opens has to be
''' answered with AnswerNextDialog before that frame is delivered, since its timer only catches
''' windows that open later.
''' </summary>
Public Class CaptureTests

    <Fact>
    Public Sub AlternatingScansFillLeftThenRightAndSurviveARestart()
        Dim strAppData As String = NewAppData()
        Dim f As Form1 = StartProgram(strAppData)
        ' In LR mode Scan answers No to the first-page question, so red and blue pair on page 1
        ' and lime starts page 2 alone, which gives two list items.
        Scan(f, "LR", Color.Red, Color.Blue, Color.Lime)
        Assert.Equal(2, f.ListView1.Items.Count)
        f.Close()

        Assert.Equal("R-B G-", Halves(strAppData))
        ' The second page holds only the lime left half, and its thumbnail is stored under its
        ' LeftPageID.
        Dim aPage As DoublePage = LoadBook(strAppData).PagesList(1)
        Assert.True(File.Exists(Path.Combine(BookPath(strAppData), "thumbs", aPage.LeftPageID & ".jpg")))
        ' 400 is NewPage's default width, so the full left width is the unscaled frame width.
        Assert.Equal(400, aPage.FullWidthLeft)

        ' A restart on the same folder must rebuild both list items from the saved book.
        f = StartProgram(strAppData)
        Assert.Equal(2, f.ListView1.Items.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub ASingleFirstPageGetsNoRightHalf()
        Dim strAppData As String = NewAppData()
        Dim f As Form1 = StartProgram(strAppData)
        ' Answering Yes makes red a single first page with no right half, so blue and lime pair on
        ' page 2, giving "R- B-G".
        AnswerNextDialog(Sub(d) d.DialogResult = DialogResult.Yes)
        f.CamControl1.DeliverFrame(NewPage(Color.Red))
        f.CamControl1.DeliverFrame(NewPage(Color.Blue))
        f.CamControl1.DeliverFrame(NewPage(Color.Lime))
        f.Close()
        Assert.Equal("R- B-G", Halves(strAppData))
        Assert.True(LoadBook(strAppData).PagesList(0).SingleFirstPage)
    End Sub

    <Fact>
    Public Sub LeftAndRightOnlyModesFillTheirSideAtTheSelectedPage()
        Dim strAppData As String = NewAppData()
        Dim f As Form1 = StartProgram(strAppData)
        Scan(f, "L", Color.Red, Color.Blue, Color.Lime)
        ' Scan with no colours only switches to right-only mode.
        Scan(f, "R")
        For Each i As Integer In {0, 1}
            ' The selection is cleared first so that only item i is selected and the frame goes to
            ' page i: yellow to page 0, cyan to page 1, and lime's page stays unpaired.
            f.ListView1.SelectedItems.Clear()
            f.ListView1.Items(i).Selected = True
            f.Button1.PerformClick()
            f.CamControl1.DeliverFrame(NewPage({Color.Yellow, Color.Cyan}(i)))
        Next
        f.Close()
        Assert.Equal("R-Y B-C G-", Halves(strAppData))
    End Sub

    <Fact>
    Public Sub FramesAreReadFromSharedMemoryInColourAndGreyscale()
        Dim strAppData As String = NewAppData()
        Dim f As Form1 = StartProgram(strAppData)
        Dim bmpColour As Bitmap = NewPage(Color.Red, 300, 200)
        Using g As Graphics = Graphics.FromImage(bmpColour)
            g.FillRectangle(Brushes.Blue, 150, 0, 150, 100)
        End Using
        Dim bmpGrey As New Bitmap(300, 200, Imaging.PixelFormat.Format8bppIndexed)
        ' The rows are addressed through Stride because bitmap rows may be padded. The top 100
        ' rows get index 0 and the bottom 100 rows get 255.
        Dim aData As Imaging.BitmapData = bmpGrey.LockBits(New Rectangle(0, 0, 300, 200), Imaging.ImageLockMode.WriteOnly, bmpGrey.PixelFormat)
        For y As Integer = 0 To 199
            Runtime.InteropServices.Marshal.Copy(Enumerable.Repeat(CByte(If(y < 100, 0, 255)), 300).ToArray(), 0, IntPtr.Add(aData.Scan0, y * aData.Stride), 300)
        Next
        bmpGrey.UnlockBits(aData)

        Scan(f, "L")
        f.CamControl1.DeliverFrame(bmpColour)
        f.CamControl1.DeliverFrame(bmpGrey)
        f.Close()

        Dim aBook As clsBook = LoadBook(strAppData)
        Using bmp As New Bitmap(aBook.PagesList(0).GetImagePath(0, BookPath(strAppData)))
            ' The colour frame is red with a blue top-right quadrant, so sampling each quadrant
            ' gives R, B, R, R.
            Assert.Equal("RBRR", ColorCode(bmp.GetPixel(50, 50)) & ColorCode(bmp.GetPixel(250, 50)) & ColorCode(bmp.GetPixel(50, 150)) & ColorCode(bmp.GetPixel(250, 150)))
        End Using
        Using bmp As New Bitmap(aBook.PagesList(1).GetImagePath(0, BookPath(strAppData)))
            Assert.Equal("KW", ColorCode(bmp.GetPixel(150, 50)) & ColorCode(bmp.GetPixel(150, 150)))
        End Using
        ' Only the 8-bit frame marks its page black and white: 0 for the colour page, 1 for the
        ' grey one.
        Assert.Equal(0, aBook.PagesList(0).LeftBlackAndWhite)
        Assert.Equal(1, aBook.PagesList(1).LeftBlackAndWhite)
    End Sub

    <Theory>
    <InlineData(0, "Y- B-")>
    <InlineData(1, "Y- R- B-")>
    <InlineData(2, "Y- R- B-")>
    <InlineData(3, "R- B-")>
    Public Sub AnExistingHalfAsksWhatToDo(ByVal iButton As Integer, ByVal strExpected As String)
        Dim strAppData As String = NewAppData()
        Dim f As Form1 = StartProgram(strAppData)
        Scan(f, "L", Color.Red, Color.Blue)
        f.ListView1.Items(0).Selected = True
        f.Button1.PerformClick()
        ' iButton picks a button of frmInsertSelection by its Controls order. The InlineData shows
        ' the outcomes: 0 replaces red with yellow, 1 and 2 insert yellow before red, and 3 leaves
        ' the book unchanged.
        AnswerNextDialog(Sub(d) CType(d, frmInsertSelection).Controls.OfType(Of Button)().ElementAt(iButton).PerformClick())
        f.CamControl1.DeliverFrame(NewPage(Color.Yellow))
        f.Close()
        Assert.Equal(strExpected, Halves(strAppData))
    End Sub

    <Fact>
    Public Sub TheStatusLineSaysWhereTheNextScanGoes()
        Dim f As Form1 = StartProgram(NewAppData())
        Scan(f, "LR", Color.Red)
        ' The status text updates only while messages are processed, so the loop runs for 600 ms
        ' before it is read.
        Pump(600)
        Assert.Contains("rechte Hälfte von Seite 1", f.Label1.Text)
        f.ListView1.Items(0).Selected = True
        ' With page 1 selected in left-only mode, the label reports that its left half is already
        ' filled.
        f.RB_ScanLeftPagesOnly.Checked = True
        Pump(600)
        Assert.Contains("Linke Hälfte von Seite 1 existiert bereits", f.Label1.Text)
        f.Close()
    End Sub

End Class
