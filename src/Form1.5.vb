Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

#Region "Edit panel"

    ''' <summary>
    ''' The page shown in the view panel, or Nothing when none is.
    ''' </summary>
    Private Function GetEditPage() As DoublePage
        ' Checks the index against the current page count, so an index left over after pages were
        ' removed gives Nothing instead of an out-of-range error from PagesList.
        If m_iEditSelectedIndex < 0 Or m_iEditSelectedIndex >= m_BookData.GetPageCount() Then
            Return Nothing
        End If
        Return m_BookData.PagesList(m_iEditSelectedIndex)
    End Function

    ''' <summary>
    ''' Writes the shown page's edit values into the fields. Rotation is stored in tenths of a
    ''' degree and scale as a percentage change, so 15 shows as 1.5 and 10 as 1.10.
    ''' </summary>
    Private Sub UpdateEditValues_Form()
        ' Callers that must not have these writes saved again set m_bLockNumUpDownEvent first, as
        ' Btn_Edit_Read_Click does; GetPageForEdit then makes any edit handler that runs for these
        ' writes return without changing the page.
        Dim aPage As DoublePage = GetEditPage()
        If aPage Is Nothing Then Return

        ' Dividing the stored integer by 10 gives a fractional value: 15 becomes 1.5, -7 becomes
        ' -0.7.
        NumUpDown_Rotation_Left.Value = aPage.EditRotation_Left / 10
        NumUpDown_OffsetHorizontal_Left.Value = aPage.EditHorizontalOffset_Left
        NumUpDown_OffsetVertical_Left.Value = aPage.EditVerticalOffset_Left
        ' Stored 10 gives 1 + 10 / 100 = 1.1, stored 0 gives 1.0 (no scaling), stored -20 gives
        ' 0.8.
        NumUpDown_Scale_Left.Value = 1 + aPage.EditScale_Left / 100

        NumUpDown_Rotation_Right.Value = aPage.EditRotation_Right / 10
        NumUpDown_OffsetHorizontal_Right.Value = aPage.EditHorizontalOffset_Right
        NumUpDown_OffsetVertical_Right.Value = aPage.EditVerticalOffset_Right
        NumUpDown_Scale_Right.Value = 1 + aPage.EditScale_Right / 100

        ' Cut values are copied one to one, with no unit conversion.
        NumUpDown_Cut_Left.Value = aPage.EditCut_Left
        NumUpDown_Cut_Right.Value = aPage.EditCut_Right
        NumUpDown_Cut_Top.Value = aPage.EditCut_Top
        NumUpDown_Cut_Bottom.Value = aPage.EditCut_Bottom
    End Sub

    ''' <summary>
    ''' The page that an edit field changes: Nothing while the fields are written by the program
    ''' or no page is shown.
    ''' </summary>
    Private Function GetPageForEdit() As DoublePage
        ' While the flag is set, every edit handler below gets Nothing and returns without
        ' touching the page or saving.
        If m_bLockNumUpDownEvent Then Return Nothing
        Return GetEditPage()
    End Function

    ''' <summary>
    ''' Saves the edited book and restarts the redraw timer, so a run of changes redraws once.
    ''' </summary>
    Private Sub EditDone()
        ' Every single field change writes the whole book to bookdata.xml at once; only the redraw
        ' is deferred.
        m_BookData.Save(IO.Path.Combine(m_strBookDataPath, "bookdata.xml"))
        ' Stop before Start restarts the interval, so while changes come faster than the interval
        ' the tick keeps moving back and the view redraws once, after the last change.
        m_tmrRefreshEditView.Stop()
        m_tmrRefreshEditView.Start()
    End Sub

    ''' <summary>
    ''' One handler serves both rotation fields, and any sender other than the left field updates
    ''' the right half. The field value is multiplied back by 10: 1.5 gives 15 tenths, and CInt
    ''' rounds halves to even, so 1.25 gives 12.
    ''' </summary>
    Private Sub Handle_NumUpDown_EditRotationAngle(ByVal sender As Object, ByVal e As EventArgs)
        Dim aPage As DoublePage = GetPageForEdit()
        If aPage Is Nothing Then Return
        If sender Is NumUpDown_Rotation_Left Then
            aPage.EditRotation_Left = CInt(NumUpDown_Rotation_Left.Value * 10)
        Else
            aPage.EditRotation_Right = CInt(NumUpDown_Rotation_Right.Value * 10)
        End If
        EditDone()
    End Sub

    ''' <summary>
    ''' Offsets are stored as whole numbers; CInt rounds a fractional field value to the nearest
    ''' integer, halves to even.
    ''' </summary>
    Private Sub Handle_NumUpDown_EditHorizontalOffset(ByVal sender As Object, ByVal e As EventArgs)
        Dim aPage As DoublePage = GetPageForEdit()
        If aPage Is Nothing Then Return
        If sender Is NumUpDown_OffsetHorizontal_Left Then
            aPage.EditHorizontalOffset_Left = CInt(NumUpDown_OffsetHorizontal_Left.Value)
        Else
            aPage.EditHorizontalOffset_Right = CInt(NumUpDown_OffsetHorizontal_Right.Value)
        End If
        EditDone()
    End Sub

    Private Sub Handle_NumUpDown_EditVerticalOffset(ByVal sender As Object, ByVal e As EventArgs)
        Dim aPage As DoublePage = GetPageForEdit()
        If aPage Is Nothing Then Return
        If sender Is NumUpDown_OffsetVertical_Left Then
            aPage.EditVerticalOffset_Left = CInt(NumUpDown_OffsetVertical_Left.Value)
        Else
            aPage.EditVerticalOffset_Right = CInt(NumUpDown_OffsetVertical_Right.Value)
        End If
        EditDone()
    End Sub

    ''' <summary>
    ''' Inverse of the display conversion in UpdateEditValues_Form: 1.10 gives (1.10 - 1) * 100 =
    ''' 10, and 0.8 gives -20.
    ''' </summary>
    Private Sub Handle_NumUpDown_EditScale(ByVal sender As Object, ByVal e As EventArgs)
        Dim aPage As DoublePage = GetPageForEdit()
        If aPage Is Nothing Then Return
        If sender Is NumUpDown_Scale_Left Then
            aPage.EditScale_Left = CInt((NumUpDown_Scale_Left.Value - 1) * 100)
        Else
            aPage.EditScale_Right = CInt((NumUpDown_Scale_Right.Value - 1) * 100)
        End If
        EditDone()
    End Sub

    ''' <summary>
    ''' The value is read from the sender itself, so the cast needs a NumericUpDown sender; any
    ''' sender that is not the left, right or top field is taken as the bottom cut.
    ''' </summary>
    Private Sub Handle_NumUpDown_EditCut(ByVal sender As Object, ByVal e As EventArgs)
        Dim aPage As DoublePage = GetPageForEdit()
        If aPage Is Nothing Then Return
        Dim iValue As Integer = CInt(CType(sender, NumericUpDown).Value)
        If sender Is NumUpDown_Cut_Left Then
            aPage.EditCut_Left = iValue
        ElseIf sender Is NumUpDown_Cut_Right Then
            aPage.EditCut_Right = iValue
        ElseIf sender Is NumUpDown_Cut_Top Then
            aPage.EditCut_Top = iValue
        Else
            aPage.EditCut_Bottom = iValue
        End If
        EditDone()
    End Sub

    Private Sub m_tmrRefreshEditView_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_tmrRefreshEditView.Tick
        ' Stopping first makes the timer fire once per run of edits, until EditDone starts it
        ' again.
        m_tmrRefreshEditView.Stop()
        ' With no row selected in the page list there is nothing to redraw, so the pending refresh
        ' is dropped.
        If ListView1.SelectedIndices.Count > 0 Then
            RefreshEditView(False)
        End If
    End Sub

    ''' <summary>
    ''' Not stopped here: RefreshLabelText runs on every tick for as long as the timer is enabled.
    ''' </summary>
    Private Sub m_tmrRefreshLabelText_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_tmrRefreshLabelText.Tick
        RefreshLabelText()
    End Sub

    ''' <summary>
    ''' M+: keeps the shown page's values of that half for MR.
    ''' </summary>
    Private Sub Btn_Edit_Store_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Edit_Store_Left.Click, Btn_Edit_Store_Right.Click
        ' Only rotation, offsets and scale are kept; the cut values are not part of the stored
        ' set. Storing neither saves the book nor changes the page.
        Dim aPage As DoublePage = GetEditPage()
        If aPage Is Nothing Then Return
        If sender Is Btn_Edit_Store_Left Then
            m_oPageEditOptions_Left.Rotation = aPage.EditRotation_Left
            m_oPageEditOptions_Left.HorizontalOffset = aPage.EditHorizontalOffset_Left
            m_oPageEditOptions_Left.VerticalOffset = aPage.EditVerticalOffset_Left
            m_oPageEditOptions_Left.Scale = aPage.EditScale_Left
            m_oPageEditOptions_Left.ValuesSet = True
        Else
            m_oPageEditOptions_Right.Rotation = aPage.EditRotation_Right
            m_oPageEditOptions_Right.HorizontalOffset = aPage.EditHorizontalOffset_Right
            m_oPageEditOptions_Right.VerticalOffset = aPage.EditVerticalOffset_Right
            m_oPageEditOptions_Right.Scale = aPage.EditScale_Right
            m_oPageEditOptions_Right.ValuesSet = True
        End If
    End Sub

    ''' <summary>
    ''' MR: gives the shown page's half the values stored with M+; nothing before the first M+.
    ''' </summary>
    Private Sub Btn_Edit_Read_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Edit_Read_Left.Click, Btn_Edit_Read_Right.Click
        Dim aPage As DoublePage = GetEditPage()
        If aPage Is Nothing Then Return
        If sender Is Btn_Edit_Read_Left Then
            ' Each half has its own store, so M+ on the left half never feeds MR on the right, and
            ' an unfilled store leaves the page untouched.
            If Not m_oPageEditOptions_Left.ValuesSet Then Return
            aPage.EditRotation_Left = m_oPageEditOptions_Left.Rotation
            aPage.EditHorizontalOffset_Left = m_oPageEditOptions_Left.HorizontalOffset
            aPage.EditVerticalOffset_Left = m_oPageEditOptions_Left.VerticalOffset
            aPage.EditScale_Left = m_oPageEditOptions_Left.Scale
        Else
            If Not m_oPageEditOptions_Right.ValuesSet Then Return
            aPage.EditRotation_Right = m_oPageEditOptions_Right.Rotation
            aPage.EditHorizontalOffset_Right = m_oPageEditOptions_Right.HorizontalOffset
            aPage.EditVerticalOffset_Right = m_oPageEditOptions_Right.VerticalOffset
            aPage.EditScale_Right = m_oPageEditOptions_Right.Scale
        End If
        ' The fields are rewritten with the lock set so the edit handlers ignore the writes; the
        ' single EditDone afterwards saves the book and schedules the redraw once instead of once
        ' per field.
        m_bLockNumUpDownEvent = True
        UpdateEditValues_Form()
        m_bLockNumUpDownEvent = False
        EditDone()
    End Sub

#End Region

#Region "Page context menu"

    ''' <summary>
    ''' Changes the book at the selected page, drops pages left with no half, saves the book and
    ''' refreshes the list with the page at the selected index plus iSelectionShift selected (the
    ''' last page when that is gone).
    ''' </summary>
    Private Sub ChangeBookAtSelectedPage(ByVal aChange As Action(Of Integer), Optional ByVal iSelectionShift As Integer = 0)
        ' Acts only on the first selected row, even when several rows are selected.
        If ListView1.SelectedIndices.Count = 0 Then Return
        Me.Cursor = Cursors.WaitCursor
        Dim selectedIndex As Integer = ListView1.SelectedIndices(0)
        aChange(selectedIndex)
        ' Cleanup runs after every change and may remove pages, so the selected index is only sure
        ' to name the changed page before this call.
        m_BookData.Cleanup()
        m_BookData.Save(IO.Path.Combine(m_strBookDataPath, "bookdata.xml"))
        ' Clamps to the last page: with 5 pages and row 4 selected, deleting the whole page leaves
        ' 4 pages and Min(4 + 0, 3) selects row 3. With no page left the value is -1.
        Me.RefreshListview(Math.Min(selectedIndex + iSelectionShift, m_BookData.GetPageCount() - 1))
        ' Only while the view panel is shown do the edit index follow the new selection and the
        ' view redraw.
        If m_CurrentPanelVisible = PanelView.View And ListView1.SelectedIndices.Count > 0 Then
            m_iEditSelectedIndex = ListView1.SelectedIndices(0)
            RefreshView(True)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub GanzeSeiteLöschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GanzeSeiteLöschen.Click
        ' Clears both halves; Cleanup in ChangeBookAtSelectedPage then drops the page, since it
        ' has no half left.
        ChangeBookAtSelectedPage(Sub(i) m_BookData.PagesList(i).Clear())
    End Sub

    Private Sub LinkeHälfteLöschenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkeHälfteLöschenToolStripMenuItem.Click
        ChangeBookAtSelectedPage(Sub(i) m_BookData.PagesList(i).Clear_Left())
    End Sub

    Private Sub RechteHälfteLöschenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RechteHälfteLöschenToolStripMenuItem.Click
        ChangeBookAtSelectedPage(Sub(i) m_BookData.PagesList(i).Clear_Right())
    End Sub

    Private Sub LinkeHälfteLöschenUndAndereLinkeHälftenNachrückenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkeHälfteLöschenUndAndereLinkeHälftenNachrückenToolStripMenuItem.Click
        ChangeBookAtSelectedPage(Sub(i) m_BookData.MoveLeftPagesUp(i))
    End Sub

    Private Sub RechteHälfteLöschenUndFolgendeRechtenHälftenNachrückenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RechteHälfteLöschenUndFolgendeRechtenHälftenNachrückenToolStripMenuItem.Click
        ChangeBookAtSelectedPage(Sub(i) m_BookData.MoveRightPagesUp(i))
    End Sub

    Private Sub MitFolgeseiteVerbinden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MitFolgeseiteVerbinden.Click
        ' Merging needs a following page, so it runs only with exactly one row selected and that
        ' row not the last.
        If ListView1.SelectedIndices.Count = 1 AndAlso ListView1.SelectedIndices(0) < m_BookData.GetPageCount() - 1 Then
            ChangeBookAtSelectedPage(Sub(i) m_BookData.MergeSinglePages(i))
        End If
    End Sub

    Private Sub SeiteNachOben_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SeiteNachOben.Click
        ' The shift of -1 keeps the moved page selected: page 3 moved up is selected at index 2.
        ' The first page cannot move up, so it is excluded.
        If ListView1.SelectedIndices.Count = 1 AndAlso ListView1.SelectedIndices(0) > 0 Then
            ChangeBookAtSelectedPage(Sub(i) m_BookData.MoveDoublePageUp(i), -1)
        End If
    End Sub

    Private Sub SeiteNachUnten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SeiteNachUnten.Click
        ' Mirror of SeiteNachOben_Click: the shift of 1 follows the page down, and the last page
        ' is excluded because it cannot move down.
        If ListView1.SelectedIndices.Count = 1 AndAlso ListView1.SelectedIndices(0) < m_BookData.GetPageCount() - 1 Then
            ChangeBookAtSelectedPage(Sub(i) m_BookData.MoveDoublePageDown(i), 1)
        End If
    End Sub

    Private Sub ScanEinfügen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScanEinfügen.Click
        ' Runs the same code as Button1's click, with this menu item as the sender.
        Button1_Click(sender, e)
    End Sub

#End Region

#Region "Ctrl+arrow keys on the page list"

    ''' <summary>
    ''' Registered on load and removed on FormClosed, so the application's message loop stops
    ''' calling this form's filter once the form is closed.
    ''' </summary>
    Private Sub AddKeyFilter(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Application.AddMessageFilter(Me)
    End Sub

    Private Sub RemoveKeyFilter(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Application.RemoveMessageFilter(Me)
    End Sub

    ''' <summary>
    ''' Mono's ListView moves its selection on Ctrl+arrow keys before the form's KeyPreview sees
    ''' them, so these keys are handed to Form1_KeyDown here while the page list has the focus.
    ''' Mono's ListView does not redraw when an ImageList image is replaced, so it is redrawn here.
    ''' </summary>
    Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        Const WM_KEYDOWN As Integer = &H100
        ' Or evaluates every operand; the message passes on unless it is a key-down, Ctrl is the
        ' only modifier held (Ctrl+Shift does not match) and the focus is in ListView1 or one of
        ' its children.
        If m.Msg <> WM_KEYDOWN Or Control.ModifierKeys <> Keys.Control Or Not ListView1.ContainsFocus Then Return False
        ' For WM_KEYDOWN, WParam holds the virtual-key code, which equals the Keys values of the
        ' arrow keys.
        Dim aKey As Keys = CType(m.WParam.ToInt32(), Keys)
        If aKey <> Keys.Up And aKey <> Keys.Down And aKey <> Keys.Left And aKey <> Keys.Right Then Return False
        ' Keys.Control is added back so Form1_KeyDown gets the same key data a Ctrl+arrow press
        ' would give it through KeyPreview.
        Form1_KeyDown(Me, New KeyEventArgs(aKey Or Keys.Control))
        ListView1.Invalidate()
        ' Returning True takes the message out of the queue, so ListView1 never sees it and cannot
        ' move its own selection.
        Return True
    End Function

#End Region

End Class
