''' <summary>
''' Covers bringing images into the book and getting them out as PDF. It imports a folder of TIFF,
''' PDF, JPEG and PNG files, exports the book at two quality settings, encodes one-bit TIFFs and
''' checks how clsPdfTask fails. Test input is built with the command-line tools tiffcp and img2pdf,
''' and the output is inspected with pdfinfo and pdfimages. Modal dialogs are answered through
''' AnswerNextDialog, which is always armed before the click that opens them because that click
''' blocks until the dialog closes.
''' </summary>
Public Class ImportExportTests

    ''' <summary>
    ''' Standard output is read to the end before WaitForExit, so a full pipe cannot stall the child
    ''' process; the exit code is ignored.
    ''' </summary>
    Private Shared Function Run(ByVal strProgram As String, ByVal strArguments As String) As String
        Dim psi As New ProcessStartInfo(strProgram, strArguments)
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        Using p As Process = Process.Start(psi)
            Dim strOutput As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return strOutput
        End Using
    End Function

    Private Shared Sub PressKey(ByVal f As Form1, ByVal aKey As Keys)
        ' Invokes the protected Control.OnKeyDown through reflection, so the form's key handling
        ' runs without a real keystroke.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {New KeyEventArgs(aKey)})
    End Sub

    ''' <summary>
    ''' Returns the saved path so calls can be placed inline in command-line argument lists.
    ''' </summary>
    Private Shared Function SavePage(ByVal strFolder As String, ByVal strName As String, ByVal aColor As Color, ByVal aFormat As Imaging.ImageFormat) As String
        Dim strPath As String = Path.Combine(strFolder, strName)
        NewPage(aColor).Save(strPath, aFormat)
        Return strPath
    End Function

    <Fact>
    Public Sub AFolderOfTiffPdfJpgAndPngFilesIsImportedInNameOrder()
        Dim strAppData As String = NewAppData()
        Dim strFolder As String = Directory.CreateDirectory(Path.Combine(strAppData, "import")).FullName
        Dim strWork As String = Directory.CreateDirectory(Path.Combine(strAppData, "work")).FullName
        ' tiffcp joins three single-page TIFFs into one three-page a.tif: red, lime, blue.
        Run("tiffcp", String.Join(" ", SavePage(strWork, "1.tif", Color.Red, Imaging.ImageFormat.Tiff), SavePage(strWork, "2.tif", Color.Lime, Imaging.ImageFormat.Tiff), SavePage(strWork, "3.tif", Color.Blue, Imaging.ImageFormat.Tiff), Path.Combine(strFolder, "a.tif")))
        ' b.pdf gets two pages, yellow then cyan.
        Run("img2pdf", String.Join(" ", "-o", Path.Combine(strFolder, "b.pdf"), SavePage(strWork, "1.jpg", Color.Yellow, Imaging.ImageFormat.Jpeg), SavePage(strWork, "2.jpg", Color.Cyan, Imaging.ImageFormat.Jpeg)))
        SavePage(strFolder, "c.jpg", Color.Magenta, Imaging.ImageFormat.Jpeg)
        SavePage(strFolder, "d.png", Color.White, Imaging.ImageFormat.Png)

        Dim f As Form1 = StartProgram(strAppData)
        ' Left-only mode makes each imported image the left half of its own page: 3 + 2 + 1 + 1 =
        ' 7 pages, in file-name order a, b, c, d.
        Scan(f, "L")
        AnswerNextDialog(Sub(d)
                             ' The private "owner" field of the open window leads to the
                             ' FolderBrowserDialog behind it, so SelectedPath can be set before OK
                             ' is chosen.
                             Dim fbd As FolderBrowserDialog = CType(d.GetType().GetField("owner", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(d), FolderBrowserDialog)
                             fbd.SelectedPath = strFolder
                             d.DialogResult = DialogResult.OK
                         End Sub)
        PressKey(f, Keys.I Or Keys.Control)
        Assert.Equal(7, f.ListView1.Items.Count)
        f.Close()
        Assert.Equal("R- G- B- Y- C- M- W-", Halves(strAppData))
    End Sub

    Private Shared Sub SetQuality(ByVal f As Form1, ByVal iQuality As Integer)
        AnswerNextDialog(Sub(d)
                             ' Sets the quality slider, then clicks the first button in Controls
                             ' order to close the dialog; Button3 opens it.
                             CType(d, frmChangeConfiguration).TrackBar1.Value = iQuality
                             d.Controls.OfType(Of Button)().First().PerformClick()
                         End Sub)
        f.Button3.PerformClick()
    End Sub

    Private Shared Function Export(ByVal f As Form1, ByVal strTarget As String) As String
        Dim strMessage As String = ""
        AnswerNextDialog(Sub(d)
                             ' The empty combo box is taken as the file-name field.
                             ' OverwritePrompt is turned off so that a second export to the same
                             ' file opens no extra question.
                             d.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = "").Text = strTarget
                             CType(d.GetType().GetField("owner", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(d), SaveFileDialog).OverwritePrompt = False
                             ' The message box is armed only inside this handler, so its timer
                             ' starts after the save dialog is handled and cannot grab the save
                             ' dialog itself.
                             AnswerNextDialog(Sub(m)
                                                  strMessage = m.Text
                                                  m.DialogResult = DialogResult.OK
                                              End Sub)
                             d.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
                         End Sub)
        f.Button2.PerformClick()
        ' Lets the message box be answered before the caption is returned: "Export" on success,
        ' "Fehler" on failure.
        Pump(300)
        Return strMessage
    End Function

    <Fact>
    Public Sub TheBookIsExportedAsOnePdfAtTheConfiguredQuality()
        Dim strAppData As String = NewAppData()
        Dim f As Form1 = StartProgram(strAppData)
        Dim bmpBlackWhite As Bitmap = NewPage(Color.White)
        Using g As Graphics = Graphics.FromImage(bmpBlackWhite)
            g.FillRectangle(Brushes.Black, 100, 100, 200, 50)
        End Using
        Dim bmpPhoto As Bitmap = NewPage(Color.Red)
        Using g As Graphics = Graphics.FromImage(bmpPhoto)
            g.FillEllipse(New Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(400, 600), Color.Blue, Color.Yellow), 0, 0, 400, 600)
        End Using
        Scan(f, "L")
        f.CamControl1.DeliverFrame(bmpBlackWhite)
        f.CamControl1.DeliverFrame(bmpPhoto)

        SetQuality(f, 5)
        Dim strLow As String = Path.Combine(strAppData, "low.pdf")
        Assert.Equal("Export", Export(f, strLow))
        Assert.Matches("Pages: +2\n", Run("pdfinfo", strLow))
        ' The black-and-white page must be stored as a one-bit grey image with CCITT compression.
        Assert.Matches("gray +1 +1 +ccitt", Run("pdfimages", "-list " & strLow))
        ' Opening low.pdf with FileShare.None blocks the writer, so the export has to report
        ' failure.
        Using New FileStream(strLow, FileMode.Open, FileAccess.Read, FileShare.None)
            Assert.Equal("Fehler", Export(f, strLow))
        End Using

        ' Quality 100 is saved and must survive a restart. The high-quality file has to be more
        ' than twice the size of the low one, and the trackbar value 100 appears in
        ' configuration.xml as Compression 98.
        SetQuality(f, 100)
        f.Close()
        f = StartProgram(strAppData)
        Dim strHigh As String = Path.Combine(strAppData, "high.pdf")
        Export(f, strHigh)
        f.Close()
        Assert.True(New FileInfo(strHigh).Length > New FileInfo(strLow).Length * 2)
        Assert.Contains("<Compression>98</Compression>", File.ReadAllText(Path.Combine(strAppData, "Sceye-Kaufbuch", "configuration.xml")))
    End Sub

    <Fact>
    Public Sub BlackAndWhitePagesBecomeOneBitTiffs()
        ' The width 101 leaves the last pixel, column 100, alone in the final byte of each one-bit
        ' row. Grey 100 must turn black, grey 200 white, and the neighbour at (4, 2) stay white,
        ' giving "KKWW".
        Dim bmp As Bitmap = NewPage(Color.White, 101, 20)
        bmp.SetPixel(3, 2, Color.Black)
        bmp.SetPixel(100, 19, Color.FromArgb(100, 100, 100))
        bmp.SetPixel(50, 10, Color.FromArgb(200, 200, 200))
        Using ms As New MemoryStream(clsLibTiffNet.GetTiffImageBytes(bmp, False)), aTiff As New Bitmap(ms)
            Assert.Equal("KKWW", ColorCode(aTiff.GetPixel(3, 2)) & ColorCode(aTiff.GetPixel(100, 19)) & ColorCode(aTiff.GetPixel(50, 10)) & ColorCode(aTiff.GetPixel(4, 2)))
        End Using
    End Sub

    ''' <summary>
    ''' Cases: a missing PDF, a missing TIFF, and an unknown task with an empty file name. The
    ''' options JPG, 400, 98 let renderall pass its format check and reach the external tool. Each
    ''' case must give a non-zero result, an ErrorCode other than "0" and no result files.
    ''' </summary>
    <Theory>
    <InlineData("renderall", "missing.pdf")>
    <InlineData("splittiff", "missing.tif")>
    <InlineData("unknown", "")>
    Public Sub AFailedPdfTaskGivesNoResultAndAnErrorCode(ByVal strTask As String, ByVal strFile As String)
        Dim pt As New clsPdfTask
        pt.Task = strTask
        pt.AddFile(Path.Combine(Path.GetTempPath(), strFile))
        pt.AddOption("JPG")
        pt.AddOption("400")
        pt.AddOption("98")
        pt.TargetFolder = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString)
        pt.TargetFilename = "page.tif"
        Assert.NotEqual(0L, pt.Execute(pt.SaveAndGetPathToJob()))
        Assert.NotEqual("0", pt.ErrorCode)
        Assert.Equal(0, pt.ResultCount)
    End Sub

End Class
