''' <summary>
''' Checks the page menu commands. Each test builds a book, selects a page, clicks a menu item, then
''' checks the selection, the list length, the saved halves and the page count after a restart.
''' </summary>
Public Class MenuTests

    ''' <summary>
    ''' Five pages: R-B Y-C M-W G-K and a single left page R-.
    ''' </summary>
    Private Shared Function StartWithFivePages(ByVal strAppData As String) As Form1
        Dim f As Form1 = StartProgram(strAppData)
        Scan(f, "LR", Color.Red, Color.Blue, Color.Yellow, Color.Cyan, Color.Magenta, Color.White, Color.Lime, Color.Black, Color.Red)
        Return f
    End Function

    ''' <summary>
    ''' From "R-B Y-C M-W G-K R-". Deleting the left half of the lone last page removes that page
    ''' and moves the selection to 3. At the last page MitFolgeseiteVerbinden changes nothing, and
    ''' so does SeiteNachOben on the first page. Shifting left halves turns pages 1–4 into M-C G-W
    ''' R-K.
    ''' </summary>
    <Theory>
    <InlineData("GanzeSeiteLöschen", 1, "R-B M-W G-K R-", 1)>
    <InlineData("LinkeHälfteLöschenToolStripMenuItem", 1, "R-B -C M-W G-K R-", 1)>
    <InlineData("RechteHälfteLöschenToolStripMenuItem", 0, "R- Y-C M-W G-K R-", 0)>
    <InlineData("LinkeHälfteLöschenToolStripMenuItem", 4, "R-B Y-C M-W G-K", 3)>
    <InlineData("LinkeHälfteLöschenUndAndereLinkeHälftenNachrückenToolStripMenuItem", 1, "R-B M-C G-W R-K", 1)>
    <InlineData("RechteHälfteLöschenUndFolgendeRechtenHälftenNachrückenToolStripMenuItem", 1, "R-B Y-W M-K G- R-", 1)>
    <InlineData("MitFolgeseiteVerbinden", 3, "R-B Y-C M-W G-R", 3)>
    <InlineData("MitFolgeseiteVerbinden", 4, "R-B Y-C M-W G-K R-", 4)>
    <InlineData("SeiteNachOben", 2, "R-B M-W Y-C G-K R-", 1)>
    <InlineData("SeiteNachOben", 0, "R-B Y-C M-W G-K R-", 0)>
    <InlineData("SeiteNachUnten", 3, "R-B Y-C M-W R- G-K", 4)>
    Public Sub MenuItemsChangeTheSelectedPage(ByVal strItem As String, ByVal iPage As Integer, ByVal strExpected As String, ByVal iSelected As Integer)
        Dim strAppData As String = NewAppData()
        Dim f As Form1 = StartWithFivePages(strAppData)
        f.ListView1.Items(iPage).Selected = True
        ' The item is found by its name as a non-public instance property of Form1.
        CType(GetType(Form1).GetProperty(strItem, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f), ToolStripMenuItem).PerformClick()
        Assert.Equal(iSelected, f.ListView1.SelectedIndices(0))
        ' The expected string has one word per page, so its word count is the list length.
        Assert.Equal(strExpected.Split(" "c).Length, f.ListView1.Items.Count)
        f.Close()
        Assert.Equal(strExpected, Halves(strAppData))
        f = StartProgram(strAppData)
        Assert.Equal(strExpected.Split(" "c).Length, f.ListView1.Items.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub ABookWhoseLastPageIsDeletedStillLoads()
        Dim strAppData As String = NewAppData()
        Dim f As Form1 = StartProgram(strAppData)
        Scan(f, "L", Color.Red)
        f.ListView1.Items(0).Selected = True
        ' Deleting the only page must leave a book that still loads empty and still accepts a new
        ' scan.
        f.GanzeSeiteLöschen.PerformClick()
        f.Close()
        f = StartProgram(strAppData)
        Assert.Equal(0, f.ListView1.Items.Count)
        Scan(f, "L", Color.Blue)
        f.Close()
        Assert.Equal("B-", Halves(strAppData))
    End Sub

    <Fact>
    Public Sub AScanIsInsertedAtTheSelectedPage()
        Dim strAppData As String = NewAppData()
        Dim f As Form1 = StartWithFivePages(strAppData)
        f.ListView1.Items(2).Selected = True
        ' The new yellow page is inserted before the selected page 2 and fills only a left half.
        f.ScanEinfügen.PerformClick()
        f.CamControl1.DeliverFrame(NewPage(Color.Yellow))
        f.Close()
        Assert.Equal("R-B Y-C Y- M-W G-K R-", Halves(strAppData))
    End Sub

    <Fact>
    Public Sub DeletingAllPagesEmptiesTheBook()
        Dim strAppData As String = NewAppData()
        Dim f As Form1 = StartWithFivePages(strAppData)
        ' Confirms the delete-all question with Yes.
        AnswerNextDialog(Sub(d) d.DialogResult = DialogResult.Yes)
        f.AlleSeitenLöschenToolStripMenuItem.PerformClick()
        Assert.Equal(0, f.ListView1.Items.Count)
        Scan(f, "L", Color.Blue)
        f.Close()
        Assert.Equal("B-", Halves(strAppData))
    End Sub

End Class
