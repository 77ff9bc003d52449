''' <summary>
''' Checks the page view. It covers moving between pages with the buttons, the edit fields and how
''' they are saved, copying stored values from one page to another, and moving the right half with
''' Ctrl+arrow keys. ShowPage types a 1-based page number into TextBox1 and clicks Button6, while
''' the ListView indices are 0-based. Image sizes follow from 400×600 frames: a page with two halves
''' is shown as 800×600.
''' </summary>
Public Class ViewTests

    Private Shared Sub ShowPage(ByVal f As Form1, ByVal iPageNumber As Integer)
        f.TextBox1.Text = CStr(iPageNumber)
        f.Button6.PerformClick()
    End Sub

    <Fact>
    Public Sub APageIsShownFittedAndTheButtonsMoveThroughThePages()
        Dim f As Form1 = StartProgram(NewAppData())
        Scan(f, "LR", Color.Red, Color.Blue, Color.Lime)
        f.Button_View.PerformClick()
        ShowPage(f, 1)
        Assert.Equal(New Size(800, 600), f.ImageBox1.Image.Size)
        ' With Zoom in percent, 800 × Zoom / 100 = Zoom × 8, so the check means the whole 800×600
        ' page fits in the box.
        Assert.True(f.ImageBox1.Zoom * 8 <= f.ImageBox1.Width And f.ImageBox1.Zoom * 6 <= f.ImageBox1.Height)

        ' Button5 moves to page 2, which holds only lime and is therefore 400×600; Button4 moves
        ' back to index 0.
        f.Button5.PerformClick()
        Assert.Equal("2", f.TextBox1.Text)
        Assert.Equal(New Size(400, 600), f.ImageBox1.Image.Size)
        f.Button4.PerformClick()
        Assert.Equal(0, f.ListView1.SelectedIndices(0))
        ' Starting from the out-of-range page numbers 9 and -3, neither button may move the
        ' selection off page 0.
        For Each aCase As Tuple(Of String, Button) In {Tuple.Create("9", f.Button4), Tuple.Create("-3", f.Button5)}
            f.TextBox1.Text = aCase.Item1
            aCase.Item2.PerformClick()
            Assert.Equal(0, f.ListView1.SelectedIndices(0))
        Next
        f.TextBox1.Text = "1"

        ' The page buttons must still work after switching back to scan mode.
        f.Button_Scan.PerformClick()
        f.Button5.PerformClick()
        Assert.Equal("2", f.TextBox1.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub EditFieldsChangeTheShownPageAndAreSaved()
        Dim strAppData As String = NewAppData()
        Dim f As Form1 = StartProgram(strAppData)
        Scan(f, "LR", Color.Red, Color.Blue, Color.Lime, Color.Yellow)
        f.Button_View.PerformClick()
        ShowPage(f, 2)
        f.NumUpDown_Rotation_Left.Value = 1.2D
        f.NumUpDown_Scale_Right.Value = 1.1D
        f.NumUpDown_OffsetHorizontal_Left.Value = 30
        f.NumUpDown_OffsetVertical_Right.Value = -40
        f.NumUpDown_Cut_Left.Value = 100
        f.NumUpDown_Cut_Bottom.Value = 50
        Pump(300)
        ' Page 2 is 800×600 and the cuts take 100 off the width and 50 off the height, giving
        ' 700×550.
        Assert.Equal(New Size(700, 550), f.ImageBox1.Image.Size)
        f.Close()

        Dim aPage As DoublePage = LoadBook(strAppData).PagesList(1)
        ' The book stores rotation 1.2 as 12 and scale 1.1 as 10, while offsets and cuts keep
        ' their values. Page 1 must stay untouched.
        Assert.Equal("12 10 30 -40 100 50", String.Join(" ", aPage.EditRotation_Left, aPage.EditScale_Right, aPage.EditHorizontalOffset_Left, aPage.EditVerticalOffset_Right, aPage.EditCut_Left, aPage.EditCut_Bottom))
        Assert.Equal(0, LoadBook(strAppData).PagesList(0).EditCut_Left)

        f = StartProgram(strAppData)
        f.Button_View.PerformClick()
        ShowPage(f, 2)
        ' After a restart the stored integers must come back as the original decimals.
        Assert.Equal(1.2D, f.NumUpDown_Rotation_Left.Value)
        Assert.Equal(1.1D, f.NumUpDown_Scale_Right.Value)
        f.Close()
    End Sub

    <Fact>
    Public Sub StoredValuesOfAHalfAreGivenToAnotherPage()
        Dim strAppData As String = NewAppData()
        Dim f As Form1 = StartProgram(strAppData)
        Scan(f, "LR", Color.Red, Color.Blue, Color.Lime, Color.Yellow)
        f.Button_View.PerformClick()
        ShowPage(f, 2)
        ' Storing the left half carries only left values: the right offset of 15 never reaches
        ' page 1. Page 1 saves -2 and 0.9 as -20 and -10, and its right offset stays 0.
        f.Btn_Edit_Read_Left.PerformClick()
        f.NumUpDown_Rotation_Left.Value = -2D
        f.NumUpDown_Scale_Left.Value = 0.9D
        f.NumUpDown_OffsetVertical_Right.Value = 15
        f.Btn_Edit_Store_Left.PerformClick()
        ShowPage(f, 1)
        f.Btn_Edit_Read_Left.PerformClick()
        f.Btn_Edit_Read_Right.PerformClick()
        Assert.Equal(-2D, f.NumUpDown_Rotation_Left.Value)
        f.Close()

        Dim aPage As DoublePage = LoadBook(strAppData).PagesList(0)
        Assert.Equal("-20 -10 0", String.Join(" ", aPage.EditRotation_Left, aPage.EditScale_Left, aPage.EditVerticalOffset_Right))
    End Sub

    <Fact>
    Public Sub ARightPageAloneIsScaledByItsOwnValue()
        Dim f As Form1 = StartProgram(NewAppData())
        Scan(f, "R", Color.Blue)
        f.Button_View.PerformClick()
        ShowPage(f, 1)
        f.NumUpDown_Scale_Right.Value = 0.5D
        Pump(300)
        Dim bmp As Bitmap = CType(f.ImageBox1.Image, Bitmap)
        ' At scale 0.5 the lone right half no longer fills the image, so the bottom-right corner
        ' is white while the top left stays blue.
        Assert.Equal("WB", ColorCode(bmp.GetPixel(bmp.Width - 5, bmp.Height - 5)) & ColorCode(bmp.GetPixel(5, 5)))
        f.Close()
    End Sub

    <Fact>
    Public Sub ControlArrowKeysMoveAndTurnTheRightHalf()
        Dim strAppData As String = NewAppData()
        Dim f As Form1 = StartProgram(strAppData)
        Scan(f, "LR", Color.Red, Color.Blue)
        f.ListView1.Items(0).Selected = True
        Dim aOnKeyDown As Reflection.MethodInfo = GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        ' Down, Down, Up gives a net of 1 step and Right, Right, Left, Right a net of 2. The saved
        ' offset is 20 and the angle 2, so each Ctrl+Down step adds 10 to the offset and each
        ' Ctrl+Right step adds 1 to the angle.
        For Each aKey As Keys In {Keys.Down, Keys.Down, Keys.Up, Keys.Right, Keys.Right, Keys.Left, Keys.Right}
            aOnKeyDown.Invoke(f, {New KeyEventArgs(aKey Or Keys.Control)})
        Next
        f.Close()
        Dim aPage As DoublePage = LoadBook(strAppData).PagesList(0)
        Assert.Equal("20 2", aPage.RightPageVerticalOffset & " " & aPage.RightPageRotationAngle)
    End Sub

End Class
