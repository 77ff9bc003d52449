Imports System.IO
Imports System.Xml.Serialization

Public Class clsBook

    ''' <summary>
    ''' Folder passed to GetImagePath in Cleanup; being private it is not written by XmlSerializer,
    ''' and Load takes over only the pages, so the value set on this instance stays in effect after
    ''' loading.
    ''' </summary>
    Private m_strBookDataPath As String

    ''' <summary>
    ''' Public so XmlSerializer writes and reads it; it stays Nothing until a scan is added or a
    ''' file is loaded, and most methods here index it without a Nothing check, so they expect at
    ''' least one page.
    ''' </summary>
    Public PagesList() As DoublePage

    ''' <summary>
    ''' XmlSerializer needs a public parameterless constructor to create the instance it fills in
    ''' Load, so this one has to stay.
    ''' </summary>
    Public Sub New()
        'empty
    End Sub

    Public Sub SetBookDataPath(ByVal strBookDataPath As String)
        m_strBookDataPath = strBookDataPath
    End Sub

    ''' <summary>
    ''' Returns True only when the book was written completely; it returns False when there are no
    ''' pages, when an old file cannot be deleted or when writing throws, each case after showing a
    ''' message box.
    ''' </summary>
    Public Function Save(ByVal strFilename As String) As Boolean
        Dim bReturnValue As Boolean

        bReturnValue = False

        ' An unset book is not written at all, and Exit Function yields the default False.
        If (PagesList Is Nothing) Then
            MsgBox("Die Liste ist leer. Es wird nichts gespeichert.", MsgBoxStyle.Information, "Hinweis")
            Exit Function
        End If

        ' The old file is removed first; if Delete throws, the file is still there, so the check
        ' below skips writing and Save returns False instead of overwriting it.
        If IO.File.Exists(strFilename) Then
            Try
                IO.File.Delete(strFilename)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Fehler")
            End Try
        End If

        If Not IO.File.Exists(strFilename) Then
            Try
                Using fileWriter As StreamWriter = New StreamWriter(strFilename, False)
                    ' Serializing with Me.GetType writes the public members of this object, which
                    ' here means PagesList; the private data path is left out.
                    Dim Serializer As New XmlSerializer(Me.GetType)
                    Serializer.Serialize(fileWriter, Me)
                    fileWriter.Flush()
                    fileWriter.Close()
                End Using

                ' Reached only when no exception was thrown while writing.
                bReturnValue = True
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Fehler")
            End Try
        End If

        Return bReturnValue
    End Function

    ''' <summary>
    ''' Returns False without a message when the file does not exist; unlike Save it has no Try, so
    ''' exceptions from reading, deserializing or from Cleanup reach the caller.
    ''' </summary>
    Public Function Load(ByVal strFilename As String) As Boolean
        Dim bReturnValue As Boolean

        bReturnValue = False

        If (System.IO.File.Exists(strFilename)) Then
            Using fileReader As New StreamReader(strFilename)
                Dim Deserializer As New XmlSerializer(Me.GetType)
                Dim Container As clsBook
                ' Deserialize returns Object, so this assignment depends on the implicit
                ' conversion that Option Strict Off allows.
                Container = Deserializer.Deserialize(fileReader)
                ' Only the page array is taken over, so the data path already set on this instance
                ' is the one Cleanup uses on the next line.
                Me.CloneFrom(Container)
                Cleanup()
                bReturnValue = True
                Deserializer = Nothing
                Container = Nothing
            End Using
        End If

        Return bReturnValue
    End Function

    ''' <summary>
    ''' Takes over the other book's array reference rather than a copy, so both books share the same
    ''' DoublePage array afterwards.
    ''' </summary>
    Public Sub CloneFrom(ByRef aObject As clsBook)
        Me.PagesList = aObject.PagesList
    End Sub

    ''' <summary>
    ''' Called by Load after the pages are taken over; it first rebuilds PagesList from the pages
    ''' that have at least one ID, keeping their order, then fills width and height of each used
    ''' half whose size is still 0 from its image file when that exists. Example: pages with IDs (a,
    ''' empty), (empty, empty), (empty, b) become two pages.
    ''' </summary>
    Public Sub Cleanup()
        Dim NewPagesList() As DoublePage

        For Each Page As DoublePage In Me.PagesList
            If Page.LeftPageID.Length > 0 Or Page.RightPageID.Length > 0 Then
                If NewPagesList Is Nothing Then
                    ReDim NewPagesList(0)
                    NewPagesList(0) = Page
                Else
                    ' Grows the array by one, since the new upper bound equals the old length, and
                    ' puts the page into the new last slot; for example length 2 becomes 3 and the
                    ' page lands at index 2.
                    ReDim Preserve NewPagesList(NewPagesList.GetLength(0))
                    NewPagesList(NewPagesList.GetLength(0) - 1) = Page
                End If
            End If
        Next

        ' A book with no page left keeps an empty list, so that it is saved and loaded as such.
        Me.PagesList = If(NewPagesList, New DoublePage() {})

        ' Runs over the filtered list, so the images of dropped pages are never opened.
        For Each Page As DoublePage In Me.PagesList
            If Page.LeftPageID.Length > 0 Then
                ' Sizes are read only when one of the stored values is 0, so known sizes are kept;
                ' the code passes 0 to GetImagePath for the left half and 1 for the right half.
                If (Page.FullHeightLeft = 0 Or Page.FullWidthLeft = 0) Then
                    If (System.IO.File.Exists(Page.GetImagePath(0, m_strBookDataPath))) Then
                        ' Using disposes the Bitmap, so the image file is not kept open after its
                        ' size has been read.
                        Using BMP As New System.Drawing.Bitmap(Page.GetImagePath(0, m_strBookDataPath))
                            Page.FullHeightLeft = BMP.Height
                            Page.FullWidthLeft = BMP.Width
                        End Using
                    End If
                End If
            End If
            If Page.RightPageID.Length > 0 Then
                If (Page.FullHeightRight = 0 Or Page.FullWidthRight = 0) Then
                    If (System.IO.File.Exists(Page.GetImagePath(1, m_strBookDataPath))) Then
                        Using BMP As New System.Drawing.Bitmap(Page.GetImagePath(1, m_strBookDataPath))
                            Page.FullHeightRight = BMP.Height
                            Page.FullWidthRight = BMP.Width
                        End Using
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Both indices must lie between 0 and Length-1, otherwise nothing happens and no error is
    ''' raised; with 3 pages, CopyLeftPageTo(2, 3) is ignored. The work is done by CopyLeftToLeft on
    ''' the source page, with the target page as argument.
    ''' </summary>
    Public Sub CopyLeftPageTo(ByVal iSourcePageIndex As Integer, ByVal iTargetPageIndex As Integer)
        If (iSourcePageIndex >= 0 And iSourcePageIndex <= Me.PagesList.GetLength(0) - 1) AndAlso _
            (iTargetPageIndex >= 0 And iTargetPageIndex <= Me.PagesList.GetLength(0) - 1) Then
            Me.PagesList(iSourcePageIndex).CopyLeftToLeft(Me.PagesList(iTargetPageIndex))
        End If
    End Sub
    Public Sub CopyRightPageTo(ByVal iSourcePageIndex As Integer, ByVal iTargetPageIndex As Integer)
        If (iSourcePageIndex >= 0 And iSourcePageIndex <= Me.PagesList.GetLength(0) - 1) AndAlso _
            (iTargetPageIndex >= 0 And iTargetPageIndex <= Me.PagesList.GetLength(0) - 1) Then
            Me.PagesList(iSourcePageIndex).CopyRightToRight(Me.PagesList(iTargetPageIndex))
        End If
    End Sub

    ''' <summary>
    ''' Shifts left halves one page toward the end from iPageIndex on, walking backwards so each
    ''' half is copied before its slot is overwritten. Example with 4 pages and iPageIndex 1: copies
    ''' 2 to 3, then 1 to 2; the left half that was on the last page is overwritten, and page 1 is
    ''' left for the caller to fill.
    ''' </summary>
    Public Sub MoveLeftPagesDown(ByVal iPageIndex As Integer)
        For i As Integer = Me.PagesList.GetLength(0) - 1 To iPageIndex + 1 Step -1
            Me.CopyLeftPageTo(i - 1, i)
        Next
    End Sub
    ''' <summary>
    ''' Same backward shift for right halves.
    ''' </summary>
    Public Sub MoveRightPagesDown(ByVal iPageIndex As Integer)
        For i As Integer = Me.PagesList.GetLength(0) - 1 To iPageIndex + 1 Step -1
            Me.CopyRightPageTo(i - 1, i)
        Next
    End Sub

    ''' <summary>
    ''' Removes the left half at iPageIndex by pulling each later left half one page forward.
    ''' Example with 3 pages and iPageIndex 0: copies 1 to 0 and 2 to 1, clears the left half of
    ''' page 2 and drops page 2 if its right half is empty too.
    ''' </summary>
    Public Sub MoveLeftPagesUp(ByVal iPageIndex As Integer)
        ' Move all following pages up
        For i As Integer = iPageIndex To Me.PagesList.GetLength(0) - 2
            'Copy from i+1 to i
            Me.CopyLeftPageTo(i + 1, i)
        Next
        ' Clear last page
        Me.PagesList(Me.PagesList.GetLength(0) - 1).Clear_Left()
        ' Reduce size if last page was empty
        If (Me.PagesList(Me.PagesList.GetLength(0) - 1).LeftPageID = "") And _
                (Me.PagesList(Me.PagesList.GetLength(0) - 1).RightPageID = "") Then
            ' An upper bound of Length-2 keeps all but the last page; with a single page this
            ' leaves an empty array, not Nothing.
            ReDim Preserve Me.PagesList(Me.PagesList.GetLength(0) - 2)
        End If
    End Sub
    ''' <summary>
    ''' Mirror of MoveLeftPagesUp for right halves; the shrink test still checks both IDs of the
    ''' last page.
    ''' </summary>
    Public Sub MoveRightPagesUp(ByVal iPageIndex As Integer)
        ' Move all following pages up
        For i As Integer = iPageIndex To Me.PagesList.GetLength(0) - 2
            'Copy from i+1 to i
            Me.CopyRightPageTo(i + 1, i)
        Next
        ' Clear last page
        Me.PagesList(Me.PagesList.GetLength(0) - 1).Clear_Right()
        ' Reduce size if last page was empty
        If (Me.PagesList(Me.PagesList.GetLength(0) - 1).LeftPageID = "") And _
                (Me.PagesList(Me.PagesList.GetLength(0) - 1).RightPageID = "") Then
            ReDim Preserve Me.PagesList(Me.PagesList.GetLength(0) - 2)
        End If
    End Sub

    ''' <summary>
    ''' iInsertMode picks the branch: 0 puts the scan into the left half at iPosition, moving the
    ''' old left half or inserting a page as needed, 1 targets the left half and 2 the right half,
    ''' asking the user through frmInsertSelection when that half is taken. iPosition must be a
    ''' valid index, and other mode values change nothing.
    ''' </summary>
    Public Sub InsertScanAtPosition(ByVal iInsertMode As Integer, ByVal iPosition As Integer, _
                                    ByVal strPageIdentifier As String, ByVal iWidth As Integer, _
                                    ByVal iHeight As Integer, ByVal bIsBlackWhite As Boolean)

        Select Case iInsertMode
            Case 0
                'hält temporär die Doppelseite für die Zustandsprüfung
                Dim tmpDoublePage As DoublePage
                ' Read once to test which halves are set before the page is changed.
                tmpDoublePage = PagesList(iPosition)

                'Zustandsbedingung: rechte Seite leer
                If (tmpDoublePage.RightPageID.Length = 0) Then
                    'linke Scanseite an rechte Seitenposition kopieren, danach den neuen Scan als linke Seite setzen
                    PagesList(iPosition).CopyLeftToRight()
                    PagesList(iPosition).SetLeft(strPageIdentifier, iWidth, iHeight, bIsBlackWhite, False, False)

                    'Zustandsbedingung: rechte Seite besetzt, linke Seite leer: Überschreibung der bestehenden Seite
                ElseIf tmpDoublePage.LeftPageID.Length = 0 Then
                    PagesList(iPosition).SetLeft(strPageIdentifier, iWidth, iHeight, bIsBlackWhite, False, False)

                    'Zustandsbedingung: rechte Seite besetzt, linke Seite gefüllt: Erweiterung des Array um eine Seite
                Else
                    ' Grows the array by one slot, then walks back from the new last index to
                    ' iPosition+1, moving each entry one place on. Example: 3 pages and iPosition
                    ' 1 give length 4, slot 3 gets page 2, slot 2 gets page 1, and slot 1 receives
                    ' the new page.
                    ReDim Preserve PagesList(PagesList.GetLength(0))
                    For i As Integer = PagesList.GetLength(0) - 1 To iPosition + 1 Step -1
                        PagesList(i) = PagesList(i - 1)
                    Next

                    Dim tmpDoublePage2 As New DoublePage
                    tmpDoublePage2.SetLeft(strPageIdentifier, iWidth, iHeight, bIsBlackWhite, False, False)

                    PagesList(iPosition) = tmpDoublePage2
                End If

            Case 1
                Dim tmpDoublePage As DoublePage
                tmpDoublePage = PagesList(iPosition)

                ' An empty left half is filled without asking.
                If (tmpDoublePage.LeftPageID.Length = 0) Then
                    tmpDoublePage.SetLeft(strPageIdentifier, iWidth, iHeight, bIsBlackWhite, False, True)
                Else
                    Dim FormInsertSelection1 As New frmInsertSelection

                    FormInsertSelection1.Label1.Text = "Die linke Hälfte existiert bereits." & vbCrLf & vbCrLf & "Wählen Sie bitte aus, was passieren soll ?"
                    FormInsertSelection1.Button1.Text = "Die linke Hälfte durch den neuen Scan ersetzen"
                    FormInsertSelection1.Button2.Text = "Den Scan als linke Hälfte einer neuen Seite " & iPosition + 1 & " einfügen."
                    FormInsertSelection1.Button3.Text = "Die linke Hälfte auf der aktuellen Seite " & iPosition + 1 & " einfügen" & vbCrLf & _
                        "UND" & vbCrLf & _
                        "alle nachfolgenden linken Hälften um eine Seite weiterschieben"
                    FormInsertSelection1.Button4.Text = "Scan verwerfen und Operation abbrechen"
                    FormInsertSelection1.StartPosition = FormStartPosition.CenterParent
                    ' ShowDialog blocks until the user has chosen; the branches below treat
                    ' m_iSelectedButton 0 as replace, 1 as insert a new page and 2 as shift, and
                    ' any other value leaves the book unchanged.
                    FormInsertSelection1.ShowDialog()

                    If (FormInsertSelection1.m_iSelectedButton = 0) Then
                        tmpDoublePage.SetLeft(strPageIdentifier, iWidth, iHeight, bIsBlackWhite, False, True)

                    ElseIf (FormInsertSelection1.m_iSelectedButton = 1) Then
                        ' Same grow-and-shift as in mode 0: the new page holds only the left half
                        ' and each later page moves one index on.
                        ReDim Preserve PagesList(PagesList.GetLength(0))

                        For i As Integer = PagesList.GetLength(0) - 1 To iPosition + 1 Step -1
                            PagesList(i) = PagesList(i - 1)
                        Next

                        Dim tmpDoublePage2 As New DoublePage
                        tmpDoublePage2.SetLeft(strPageIdentifier, iWidth, iHeight, bIsBlackWhite, False, True)
                        PagesList(iPosition) = tmpDoublePage2

                    ElseIf (FormInsertSelection1.m_iSelectedButton = 2) Then
                        ' A new empty page is appended first when the last left half is taken,
                        ' because MoveLeftPagesDown overwrites the last left half; if that half is
                        ' empty, the shift moves into it without growing the array.
                        If (PagesList(PagesList.GetLength(0) - 1).LeftPageID.Length <> 0) Then
                            ReDim Preserve PagesList(PagesList.GetLength(0))
                            PagesList(PagesList.GetLength(0) - 1) = New DoublePage
                        End If
                        Me.MoveLeftPagesDown(iPosition)

                        ' After the shift, the left half at iPosition is set to the new scan, and
                        ' the one it had before now sits at iPosition+1.
                        tmpDoublePage.SetLeft(strPageIdentifier, iWidth, iHeight, bIsBlackWhite, False, True)
                    End If
                End If

            Case 2
                Dim tmpDoublePage As DoublePage
                tmpDoublePage = PagesList(iPosition)

                ' A right half is placed only on a page whose left half is set; when the left half
                ' is empty, neither branch matches and the scan is not added.
                If (tmpDoublePage.LeftPageID.Length > 0) And (tmpDoublePage.RightPageID.Length = 0) Then
                    tmpDoublePage.SetRight(strPageIdentifier, iWidth, iHeight, bIsBlackWhite, 0, 0, True)

                ElseIf (tmpDoublePage.LeftPageID.Length > 0) And (tmpDoublePage.RightPageID.Length > 0) Then
                    Dim FormInsertSelection1 As New frmInsertSelection

                    FormInsertSelection1.Label1.Text = "Die rechte Hälfte existiert bereits." & vbCrLf & vbCrLf & "Wählen Sie bitte aus, was passieren soll ?"
                    FormInsertSelection1.Button1.Text = "Die rechte Hälfte durch den neuen Scan ersetzen"
                    FormInsertSelection1.Button2.Text = "Den Scan als rechte Hälfte einer neuen Seite " & iPosition + 1 & " einfügen."
                    FormInsertSelection1.Button3.Text = "Die rechte Hälfte auf der aktuellen Seite " & iPosition + 1 & " einfügen" & vbCrLf & _
                        "UND" & vbCrLf & _
                        "alle nachfolgenden rechten Hälften um eine Seite weiterschieben"
                    FormInsertSelection1.Button4.Text = "Scan verwerfen und Operation abbrechen"
                    FormInsertSelection1.StartPosition = FormStartPosition.CenterParent
                    FormInsertSelection1.ShowDialog()

                    ' Same three choices as in mode 1, applied to right halves.
                    If FormInsertSelection1.m_iSelectedButton = 0 Then
                        tmpDoublePage.SetRight(strPageIdentifier, iWidth, iHeight, bIsBlackWhite, 0, 0, True)

                    ElseIf FormInsertSelection1.m_iSelectedButton = 1 Then
                        ReDim Preserve PagesList(PagesList.GetLength(0))

                        For i As Integer = PagesList.GetLength(0) - 1 To iPosition + 1 Step -1
                            PagesList(i) = PagesList(i - 1)
                        Next

                        Dim tmpDoublePage2 As New DoublePage
                        tmpDoublePage2.SetRight(strPageIdentifier, iWidth, iHeight, bIsBlackWhite, 0, 0, True)
                        PagesList(iPosition) = tmpDoublePage2

                    ElseIf FormInsertSelection1.m_iSelectedButton = 2 Then
                        ' Mirrors the left-half case: the array grows only when the last right
                        ' half is taken.
                        If (PagesList(PagesList.GetLength(0) - 1).RightPageID.Length <> 0) Then
                            ReDim Preserve PagesList(PagesList.GetLength(0))
                            PagesList(PagesList.GetLength(0) - 1) = New DoublePage
                        End If
                        Me.MoveRightPagesDown(iPosition)

                        tmpDoublePage.SetRight(strPageIdentifier, iWidth, iHeight, bIsBlackWhite, 0, 0, True)
                    End If
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Turns the double page at iIndex into two pages, each holding its scan as left half, and
    ''' moves everything after iIndex one place on. Pages marked SingleFirstPage or with an empty
    ''' half are refused with a message. Example: [p0, p1, p2] with iIndex 1 becomes [p0, left of
    ''' p1, right of p1, p2].
    ''' </summary>
    Public Sub SplitDoublePage(ByVal iIndex As Integer)
        Dim aP1 As DoublePage = PagesList(iIndex)

        If (aP1.SingleFirstPage) Or (aP1.LeftPageID.Length = 0) Or (aP1.RightPageID.Length = 0) Then
            MsgBox("Einzelseiten können nicht geteilt werden.", MsgBoxStyle.Exclamation, "Doppelseiten teilen")
            Exit Sub
        End If

        Dim SplittedP1 As New DoublePage
        aP1.CopyLeftToLeft(SplittedP1)

        Dim SplittedP2 As New DoublePage
        aP1.CopyRightToLeft(SplittedP2)

        ' hP1 keeps all page references because the ReDim below has no Preserve and would
        ' otherwise discard them.
        Dim hP1(PagesList.GetLength(0) - 1) As DoublePage

        For i As Integer = 0 To PagesList.GetLength(0) - 1
            hP1(i) = PagesList(i)
        Next
        ' An upper bound equal to the old length gives one extra slot; every slot starts empty and
        ' is refilled by the loop.
        ReDim PagesList(PagesList.GetLength(0))

        For i As Integer = 0 To hP1.GetLength(0) - 1
            If (i < iIndex) Then
                PagesList(i) = hP1(i)
            ElseIf i = iIndex Then
                PagesList(i) = SplittedP1
                PagesList(i + 1) = SplittedP2
            Else
                PagesList(i + 1) = hP1(i)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Joins the pages at iIndex and iIndex+1 into one double page, built by CopyLeftToLeft from
    ''' the first and CopyLeftToRight from the second; iIndex+1 must be a valid index. Example: [p0,
    ''' p1, p2, p3] with iIndex 1 becomes [p0, merged, p3].
    ''' </summary>
    Public Sub MergeSinglePages(ByVal iIndex As Integer)
        Dim aP1 As DoublePage = PagesList(iIndex)
        Dim aP2 As DoublePage = PagesList(iIndex + 1)

        Dim MergedPage As New DoublePage
        aP1.CopyLeftToLeft(MergedPage)
        aP2.CopyLeftToRight(MergedPage)

        'Neue Doppelseite einfügen
        PagesList(iIndex) = MergedPage

        ' Closes the gap left by iIndex+1 by moving each later page one index back; the last slot
        ' then holds a duplicate reference, which the ReDim below drops.
        For i As Integer = iIndex + 1 To PagesList.GetLength(0) - 2
            PagesList(i) = PagesList(i + 1)
        Next

        ReDim Preserve PagesList(PagesList.GetLength(0) - 2)

    End Sub

    ''' <summary>
    ''' Adds a scan after the last page; PagesList must already hold at least one page, as
    ''' AddFirstScan provides. Mode 0 fills the right half of the last page when it is free and
    ''' otherwise starts a new page with the scan as left half; modes 1 and 2 always append a new
    ''' page that holds the scan as left or right half.
    ''' </summary>
    Public Sub AppendScan(ByVal iInsertMode As Integer, ByVal strPageIdentifier As String, _
                            ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal bIsBlackWhite As Boolean)

        Select Case iInsertMode
            Case 0
                Dim i As Integer = PagesList.GetLength(0) - 1
                ' A single start page stays alone: when it is the only page, the scan goes to a
                ' new second page even though its right half is free.
                If (PagesList(i).SingleFirstPage = True) And (i = 0) Then
                    ReDim Preserve PagesList(PagesList.GetLength(0))
                    i = i + 1
                    Dim tmpDoublePage2 As New DoublePage
                    tmpDoublePage2.SetLeft(strPageIdentifier, iWidth, iHeight, bIsBlackWhite, False, False)
                    PagesList(i) = tmpDoublePage2
                ElseIf (PagesList(i).RightPageID.Length = 0) Then
                    PagesList(i).SetRight(strPageIdentifier, iWidth, iHeight, bIsBlackWhite, 0, 0, True)
                Else
                    ReDim Preserve PagesList(PagesList.GetLength(0))
                    i = i + 1
                    Dim tmpDoublePage1 As New DoublePage
                    tmpDoublePage1.SetLeft(strPageIdentifier, iWidth, iHeight, bIsBlackWhite, False, False)

                    PagesList(i) = tmpDoublePage1
                End If

            Case 1
                Dim i As Integer = PagesList.GetLength(0) - 1
                ReDim Preserve PagesList(PagesList.GetLength(0))
                i = i + 1
                Dim tmpDoublePage1 As New DoublePage
                tmpDoublePage1.SetLeft(strPageIdentifier, iWidth, iHeight, bIsBlackWhite, False, True)
                PagesList(i) = tmpDoublePage1

            Case 2
                Dim i As Integer = PagesList.GetLength(0) - 1
                ReDim Preserve PagesList(PagesList.GetLength(0))
                i = i + 1
                Dim tmpDoublePage1 As New DoublePage
                tmpDoublePage1.SetRight(strPageIdentifier, iWidth, iHeight, bIsBlackWhite, 0, 0, True)
                PagesList(i) = tmpDoublePage1

        End Select
    End Sub

    ''' <summary>
    ''' Creates the first page and discards any earlier pages, since ReDim without Preserve replaces
    ''' the array with one empty slot. Mode 0 asks whether the book starts with a single page and
    ''' passes the answer as the fifth SetLeft argument; modes 1 and 2 store the scan as left or
    ''' right half without asking.
    ''' </summary>
    Public Sub AddFirstScan(ByVal iInsertMode As Integer, ByVal strPageIdentifier As String, _
                                            ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal bIsBlackWhite As Boolean)
        Select Case iInsertMode
            Case 0
                ReDim PagesList(0)
                Dim tmpDoublePage As New DoublePage
                Dim bConfirmFirst As Boolean

                bConfirmFirst = False

                If MsgBox("Möchten Sie eine Einzelseite als Startseite ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Einzelseite oder Doppelseite als Startseite") = MsgBoxResult.Yes Then
                    bConfirmFirst = True
                Else
                    bConfirmFirst = False
                End If

                tmpDoublePage.SetLeft(strPageIdentifier, iWidth, iHeight, bIsBlackWhite, bConfirmFirst, False)
                PagesList(0) = tmpDoublePage

            Case 1
                ReDim PagesList(0)
                Dim tmpDoublePage As New DoublePage
                tmpDoublePage.SetLeft(strPageIdentifier, iWidth, iHeight, bIsBlackWhite, False, True)
                PagesList(0) = tmpDoublePage

            Case 2
                ReDim PagesList(0)
                Dim tmpDoublePage As New DoublePage
                tmpDoublePage.SetRight(strPageIdentifier, iWidth, iHeight, bIsBlackWhite, 0, 0, True)
                PagesList(0) = tmpDoublePage
        End Select

    End Sub

    ''' <summary>
    ''' Swaps the page at iPageIndex with the next one in a new array and then replaces PagesList
    ''' with it; iPageIndex+1 must be a valid index. Example: [p0, p1, p2, p3] with iPageIndex 1
    ''' becomes [p0, p2, p1, p3].
    ''' </summary>
    Public Sub MoveDoublePageDown(ByVal iPageIndex As Integer)
        Dim tmpPagesList(PagesList.GetLength(0) - 1) As DoublePage

        ' Copy everything until the slected page
        For i As Integer = 0 To iPageIndex - 1
            tmpPagesList(i) = PagesList(i)
        Next
        'Copy the following page one page up
        tmpPagesList(iPageIndex) = PagesList(iPageIndex + 1)
        ' replace this page with the selected page
        tmpPagesList(iPageIndex + 1) = PagesList(iPageIndex)
        ' copy all following pages
        For i As Integer = iPageIndex + 2 To PagesList.GetLength(0) - 1
            tmpPagesList(i) = PagesList(i)
        Next
        'copy the tmp array back
        PagesList = tmpPagesList
    End Sub

    ''' <summary>
    ''' Swaps the page at iPageIndex with the one before it, so iPageIndex must be at least 1.
    ''' Example: [p0, p1, p2] with iPageIndex 2 becomes [p0, p2, p1].
    ''' </summary>
    Public Sub MoveDoublePageUp(ByVal iPageIndex As Integer)
        Dim tmpPagesList(PagesList.GetLength(0) - 1) As DoublePage

        ' Copy everything until the slected page -1
        For i As Integer = 0 To iPageIndex - 2
            tmpPagesList(i) = PagesList(i)
        Next
        'Copy the selected page to iPageIndex-1
        tmpPagesList(iPageIndex - 1) = PagesList(iPageIndex)
        ' replace this page with the page -1
        tmpPagesList(iPageIndex) = PagesList(iPageIndex - 1)
        ' copy all following pages
        For i As Integer = iPageIndex + 1 To PagesList.GetLength(0) - 1
            tmpPagesList(i) = PagesList(i)
        Next
        'copy the tmp array back
        PagesList = tmpPagesList
    End Sub

    ''' <summary>
    ''' An unset list counts as 0 pages; a book that Cleanup emptied also gives 0, because it keeps
    ''' an empty array.
    ''' </summary>
    Public Function GetPageCount() As Integer
        If (PagesList Is Nothing) Then
            Return 0
        Else
            Return Me.PagesList.GetLength(0)
        End If
    End Function

End Class
