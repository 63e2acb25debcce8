''' <summary>
''' Editing panel that binds a list-view object's list-wide settings and its currently selected
''' item's properties to form controls, and writes user changes back to that object. Construction
''' takes the kernel from the wrapped object and splits the application language, then Init fills
''' the controls once and sets m_blnInitDone, which the list-level handlers check so the values
''' loaded by Init are not written back. Every edit first pushes an undo snapshot with
''' PushUndoModifyObject, then changes the value, then calls RedrawObject or RedrawPage. Item edits
''' go through UcItemEditor1.mis_edit, followed by CommitItemsToListLisview and usually a tree
''' refresh.
''' </summary>
Public Class TabjQListview
    Public m_objwrp As LMHypKernelWrp9.CLMObject
    Public m_jQListview As OBJjQListview
    Public m_kernel As LMHypKernelWrp9.CLMKernel
    Public lang As String
    Public slang As String
    ''' <summary>
    ''' Stays False until Init completes. The theme, checkbox, search and bubble handlers exit while
    ''' it is False, so setting control values in FilljQListviewTab pushes no undo entry and writes
    ''' nothing back.
    ''' </summary>
    Private m_blnInitDone As Boolean = False
    ''' <summary>
    ''' Declared WithEvents so that assigning panScroller to it in Init attaches
    ''' m_panel_SizeChanged. Before that assignment, size changes are not handled.
    ''' </summary>
    Private WithEvents m_panel As System.Windows.Forms.Panel
    ''' <summary>
    ''' Looks up strings in the LMjQListview.strings resource of this assembly.
    ''' </summary>
    Private ResMan As New System.Resources.ResourceManager("LMjQListview.strings", Me.GetType().Assembly)

    Public Sub New(ByVal objmanage As OBJjQListview, ByVal obj As LMHypKernelWrp9.CLMObject)
        m_jQListview = objmanage
        m_objwrp = obj
        ' GetKernel fills m_kernel by reference, and it must run before the language lookup and
        ' LMInitControls, which both use the kernel.
        m_objwrp.GetKernel(m_kernel)

        Dim tabstr() As String
        Dim lang_region As String
        m_kernel.GetAppliactionLanguage(lang_region)
        ' The language string is expected to hold a region part after a hyphen. For example,
        ' "fr-FR" gives lang "fr" and slang "FR", while a value with no hyphen leaves tabstr with
        ' one element, so tabstr(1) would be out of range.
        tabstr = lang_region.Split("-")
        lang = tabstr(0)
        slang = tabstr(1)

        'Add any initialization after the InitializeComponent() call.
        InitializeComponent()

        ' Runs after InitializeComponent because it walks Me.Controls, which exist only once the
        ' designer code has created them.
        RalreRel.VBHelpers.LMInitControls(Me.Controls, m_kernel)

    End Sub

    Public Sub Init()
        ' Makes repeated calls harmless: only the first call loads values and wires the panel.
        If m_blnInitDone Then Exit Sub
        ' Any exception from the name control or from filling the tab is swallowed, and the
        ' scroller, item editor and icon setup below still run.
        Try
            UcManageNameAndAlt1.Init(m_kernel, m_objwrp, m_jQListview.GetPresetName)
            FilljQListviewTab()
        Catch
        End Try

        ' This assignment is what hooks panScroller's SizeChanged event, through the WithEvents
        ' field.
        m_panel = panScroller
        UcItemEditor1.Init(m_jQListview, panScroller)
        UCjQueryIcon1.Init()

        ' Calls the resize handler directly, with no sender or arguments, so the scrollbars are
        ' laid out once before any real resize happens.
        Me.m_panel_SizeChanged(Nothing, Nothing)
        ' Set last, so control events raised during the steps above are ignored by the guarded
        ' handlers.
        m_blnInitDone = True

    End Sub

    ''' <summary>
    ''' Reloads the browser view only, without telling the kernel that a property changed.
    ''' </summary>
    Private Sub RedrawPage()
        m_jQListview.ReLoadInBrowser()
    End Sub
    ''' <summary>
    ''' Reports the property change to the kernel under the object's name, then reloads the browser
    ''' view.
    ''' </summary>
    Private Sub RedrawObject()
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        m_jQListview.ReLoadInBrowser()
    End Sub


    'JQLIST TAB
    Private Sub FilljQListviewTab()
        CSSCategorie.Init(m_kernel, m_jQListview.m_themeCategorie)
        CSSBubbleCategorie.Init(m_kernel, m_jQListview.m_themeBubbleCategorie)
        CSSItem.Init(m_kernel, m_jQListview.m_themeItem)
        CSSBubbleItem.Init(m_kernel, m_jQListview.m_themeBubbleItem)
        CheckRoundedCorners.Checked = m_jQListview.m_roundedcorners
        CheckNumberedItems.Checked = m_jQListview.m_numberedItems
        CheckSplit.Checked = m_jQListview.m_splitbutton
        CheckSearch.Checked = m_jQListview.m_search
        txtSearchQ.Text = m_jQListview.m_searchQ
        CheckAutoCats.Checked = m_jQListview.m_auto_categorie
        CheckAutoBubbles.Checked = m_jQListview.m_auto_bubbles
        ' Enabling automatic categories disables the auto-bubbles checkbox.
        ' CheckAutoCats_CheckedChanged keeps the same rule when the user toggles it.
        If m_jQListview.m_auto_categorie Then
            Me.CheckAutoBubbles.Enabled = False
        Else
            Me.CheckAutoBubbles.Enabled = True
        End If
    End Sub
    'JQLIST TAB


    Private Sub m_panel_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_panel.SizeChanged
        Try
            ' Captures the scroll offset before ReajustScrollbars and puts it back afterwards. Any
            ' error in the readjustment is swallowed.
            Dim position As Point = Me.panScroller.AutoScrollPosition
            UcItemEditor1.ReajustScrollbars()
            Me.panScroller.AutoScrollPosition = position
        Catch
        End Try
    End Sub

    Private Sub UcItemEditor1_SelectionChanged(ByRef newitem As jQListItem) Handles UcItemEditor1.SelectionChanged
        ' When an item is selected, its values are loaded into the panel. When the selection is
        ' cleared, the property and advanced panels are hidden. The tree is refreshed in both
        ' cases.
        If Not newitem Is Nothing Then
            FillItemPanel(newitem)
        Else
            panProps.Visible = False
            panAdvanced.Visible = False
        End If
        UcItemEditor1.RefreshTree(UCItemEditor.MIstruct.root)
    End Sub

    Private Sub UcItemEditor1_NeedsRefresh() Handles UcItemEditor1.NeedsRefresh
        Me.RedrawPage()
    End Sub


    Private Sub chkAdvanced_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAdvanced.CheckedChanged
        If chkAdvanced.Checked = True Then
            panAdvanced.Visible = True
        Else
            panAdvanced.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The four theme handlers follow one pattern: an undo snapshot is taken before the field
    ''' changes, so undo restores the previous theme, and then the object is redrawn.
    ''' </summary>
    Private Sub CSSCategorie_SelectionChanged(ByVal value As String) Handles CSSCategorie.SelectionChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQListview.m_themeCategorie = value
        RedrawObject()
    End Sub

    Private Sub CSSBubbleCategorie_SelectionChanged(ByVal value As String) Handles CSSBubbleCategorie.SelectionChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQListview.m_themeBubbleCategorie = value
        RedrawObject()
    End Sub

    Private Sub CSSItem_SelectionChanged(ByVal value As String) Handles CSSItem.SelectionChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQListview.m_themeItem = value
        RedrawObject()
    End Sub

    Private Sub CSSBubbleItem_SelectionChanged(ByVal value As String) Handles CSSBubbleItem.SelectionChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQListview.m_themeBubbleItem = value
        RedrawObject()
    End Sub


    Private Sub CheckRoundedCorners_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckRoundedCorners.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQListview.m_roundedcorners = CheckRoundedCorners.Checked
        RedrawObject()
    End Sub

    Private Sub CheckNumberedItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckNumberedItems.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQListview.m_numberedItems = CheckNumberedItems.Checked
        RedrawObject()
    End Sub

    ''' <summary>
    ''' Besides redrawing, this refills the panel for the item being edited, because FillItemPanel
    ''' shows PanelSplit only when m_splitbutton is set.
    ''' </summary>
    Private Sub CheckSplit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckSplit.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQListview.m_splitbutton = CheckSplit.Checked
        RedrawObject()

        If UcItemEditor1.mis_edit IsNot Nothing Then
            FillItemPanel(UcItemEditor1.mis_edit.m_jQListItem)

        End If

    End Sub
    'm_search
    Private Sub CheckSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckSearch.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQListview.m_search = CheckSearch.Checked
        Me.RedrawPage()
    End Sub
    'txtSearchQ.Text
    Private Sub txtSearchQ_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchQ.KeyDown
        If Not m_blnInitDone Then Exit Sub
        ' Enter is suppressed and routed to the LostFocus logic, so pressing Enter and leaving the
        ' box commit the query the same way.
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            Me.txtSearchQ_LostFocus(Nothing, Nothing)
        End If
    End Sub
    Private Sub txtSearchQ_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchQ.LostFocus
        If Not m_blnInitDone Then Exit Sub
        ' The old and new query are not compared here, so every commit pushes an undo entry, even
        ' when the text is unchanged.
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQListview.m_searchQ = txtSearchQ.Text
        m_kernel.ReflectPropertyChange(m_jQListview.ObjectName)
        Me.RedrawObject()
    End Sub

    Private Sub CheckAutoCats_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAutoCats.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQListview.m_auto_categorie = CheckAutoCats.Checked
        ' Applies the same rule as FilljQListviewTab: auto categories turn the auto-bubbles
        ' checkbox off, and clearing it turns the checkbox back on.
        If m_jQListview.m_auto_categorie Then
            Me.CheckAutoBubbles.Enabled = False
        Else
            Me.CheckAutoBubbles.Enabled = True
        End If
        'refresh page
        Me.RedrawPage()
    End Sub

    Private Sub CheckAutoBubbles_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAutoBubbles.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_jQListview.m_auto_bubbles = CheckAutoBubbles.Checked
        Me.RedrawObject()
    End Sub

    ''' <summary>
    ''' Loads one item into the editing controls. Setting CheckBubbleVisible here raises its event,
    ''' but that handler exits because the item already holds the same value. The caption box gets
    ''' focus with its text selected.
    ''' </summary>
    Private Sub FillItemPanel(ByRef item As jQListItem)
        txtCaption.Text = item.m_caption
        txtCaption.SelectAll()
        txtCaption.Focus()
        txtBubbleCount.Text = item.m_bubbleCount.ToString
        CheckBubbleVisible.Checked = item.m_bubbleVisible
        PanelBubbleCount.Enabled = item.m_bubbleVisible
        UCjQueryIcon1.SelectIcon(item.m_data_icon)
        RefreshTextLinkInPanel(item.m_branchLeft, txtLinkLeft)
        RefreshTextLinkInPanel(item.m_branchRight, txtLinkRight)
        panProps.Visible = True

        ' Category items never show the advanced panel or its checkbox. Other item types show the
        ' checkbox, and the panel follows its current state.
        If item.m_itemType = UCItemEditor.ITEM_TYPE.CATEGORY Then
            panAdvanced.Visible = False
            chkAdvanced.Visible = False
        Else
            panAdvanced.Visible = chkAdvanced.Checked
            chkAdvanced.Visible = True
        End If

        PanelSplit.Visible = m_jQListview.m_splitbutton

    End Sub

    Private Sub txtCaption_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCaption.KeyDown
        ' Does nothing when no item is being edited. Enter is suppressed and handled like leaving
        ' the box.
        If UcItemEditor1.mis_edit Is Nothing Then Exit Sub

        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            Me.txtCaption_LostFocus(Nothing, Nothing)
        End If

    End Sub
    Private Sub txtCaption_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCaption.LostFocus
        If UcItemEditor1.mis_edit Is Nothing Then Exit Sub
        ' Leaving the box with an unchanged caption exits here, so merely moving focus adds no
        ' undo entry. A real change is committed to the list, the tree is refreshed and the object
        ' is redrawn, in that order.
        If UcItemEditor1.mis_edit.m_jQListItem.m_caption = txtCaption.Text Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        UcItemEditor1.mis_edit.m_jQListItem.m_caption = txtCaption.Text
        UcItemEditor1.CommitItemsToListLisview()
        UcItemEditor1.RefreshTree(UCItemEditor.MIstruct.root)
        RedrawObject()

    End Sub

    Private Sub CheckBubbleVisible_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBubbleVisible.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        ' This equality check is what stops the event raised by FillItemPanel from pushing undo or
        ' re-committing.
        If UcItemEditor1.mis_edit.m_jQListItem.m_bubbleVisible = CheckBubbleVisible.Checked Then Exit Sub

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        ' The count panel is usable only while the bubble is visible, matching how FillItemPanel
        ' sets it.
        Me.PanelBubbleCount.Enabled = CheckBubbleVisible.Checked

        UcItemEditor1.mis_edit.m_jQListItem.m_bubbleVisible = CheckBubbleVisible.Checked
        UcItemEditor1.CommitItemsToListLisview()
        UcItemEditor1.RefreshTree(UCItemEditor.MIstruct.root)

        RedrawObject()
    End Sub

    Private Sub txtBubbleCount_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBubbleCount.KeyDown
        If UcItemEditor1.mis_edit Is Nothing Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            Me.txtBubbleCount_LostFocus(Nothing, Nothing)
        End If
    End Sub
    Private Sub txtBubbleCount_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBubbleCount.LostFocus
        If UcItemEditor1.mis_edit Is Nothing Then Exit Sub
        ' Text that is not numeric, such as "12a", is ignored and the stored count stays as it
        ' was. Text whose converted value equals the current count, such as "07" when the count is
        ' 7, also exits without an undo entry.
        If Not IsNumeric(txtBubbleCount.Text) Then Exit Sub
        If UcItemEditor1.mis_edit.m_jQListItem.m_bubbleCount = CInt(txtBubbleCount.Text) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        UcItemEditor1.mis_edit.m_jQListItem.m_bubbleCount = CInt(txtBubbleCount.Text)
        UcItemEditor1.CommitItemsToListLisview()
        UcItemEditor1.RefreshTree(UCItemEditor.MIstruct.root)
        RedrawObject()
    End Sub

    Private Sub ComboIcon_SelectedIndexChanged(ByVal value As String) Handles UCjQueryIcon1.IconChanged
        If UcItemEditor1.mis_edit Is Nothing Then Exit Sub
        ' Ignores icon events that carry the item's current icon, for example the one raised when
        ' FillItemPanel calls SelectIcon.
        If UcItemEditor1.mis_edit.m_jQListItem.m_data_icon = value Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        UcItemEditor1.mis_edit.m_jQListItem.m_data_icon = value
        UcItemEditor1.CommitItemsToListLisview()
        UcItemEditor1.RefreshTree(UCItemEditor.MIstruct.root)
        RedrawObject()
    End Sub

    ''' <summary>
    ''' Builds the display text for a link. The prefix and suffix checks are case-insensitive and
    ''' all set the same text, so in practice the raw LinkTo is shown unless one of the gadget or
    ''' anchor rules below overrides it. A missing branch or an empty LinkTo leaves the box empty.
    ''' </summary>
    Private Sub RefreshTextLinkInPanel(ByVal b As LMHypKernelWrp9.CLMBranch, ByVal tb As System.Windows.Forms.TextBox)
        tb.Text = ""
        If b Is Nothing OrElse b.LinkTo = "" Then Exit Sub
        If UCase(Mid(b.LinkTo, 1, 6)) = "MAILTO" Then tb.Text = b.LinkTo
        If UCase(Mid(b.LinkTo, 1, 4)) = "TEL:" Then tb.Text = b.LinkTo
        If UCase(Mid(b.LinkTo, 1, 8)) = "#ANCHOR_" Then tb.Text = b.LinkTo
        If UCase(Mid(b.LinkTo, 1, 11)) = "JAVASCRIPT:" Then tb.Text = b.LinkTo
        If InStr(b.LinkTo, "://", CompareMethod.Text) Then tb.Text = b.LinkTo
        If UCase(Strings.Right(b.LinkTo, 3)) = "PAG" Then tb.Text = b.LinkTo
        If UCase(Strings.Right(b.LinkTo, 3)) = "EXE" Then tb.Text = b.LinkTo
        If UCase(Strings.Right(b.LinkTo, 3)) = "COM" Then tb.Text = b.LinkTo

        ' Gadget links show the gadget's name, found by matching GadgetID in the kernel's parallel
        ' id and text arrays. For example, ids {3,5}, texts {"A","B"} and GadgetID 5 give "GADGET
        ' : B".
        If UCase(Mid(b.LinkTo, 1, 6)) = "GADGET" And b.GadgetID > 0 Then
            Dim ids() As Integer
            Dim texts() As String
            Dim txt As String
            m_kernel.GetListGadget(ids, texts)
            Dim i As Integer
            For i = 0 To UBound(ids)
                If ids(i) = b.GadgetID Then txt = texts(i)
            Next i
            tb.Text = "GADGET : " & txt
        End If


        Dim lt As String = b.LinkTo
        lt = lt.ToLower()
        ' A link to a .pag target whose parameter starts with "#ANCHOR_" shows both joined
        ' together. For example, "page2.pag" with "#anchor_top" gives "page2.pag#anchor_top".
        If UCase(Mid(b.Parameter, 1, 8)) = "#ANCHOR_" And lt.EndsWith(".pag") Then tb.Text = b.LinkTo & b.Parameter
        ' Fallback: whatever no rule above set is shown as the raw LinkTo.
        If tb.Text = "" Then tb.Text = b.LinkTo
    End Sub

    ''' <summary>
    ''' The dialog edits a copy of the item's left branch, so Cancel leaves the item untouched and
    ''' pushes no undo entry. The first open form is passed as the dialog's owner.
    ''' </summary>
    Private Sub butLinkLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLinkLeft.Click
        If UcItemEditor1.mis_edit Is Nothing Then Exit Sub
        Dim lang As String
        m_kernel.GetAppliactionLanguage(lang)
        Dim b As LMHypKernelWrp9.CLMBranch
        b = New LMHypKernelWrp9.CLMBranchClass
        Me.UcItemEditor1.mis_edit.m_jQListItem.m_branchLeft.CopyTo(b)
        Dim fb As New RalreRel.FormBranch(lang, m_kernel)
        fb.SetKernelBranch(m_kernel, b)
        Dim frm As Form = Application.OpenForms(0)
        If fb.ShowDialog(frm) = Windows.Forms.DialogResult.Cancel Then
            fb.Dispose()
            fb = Nothing
            Exit Sub
        End If
        ' The undo snapshot is taken only after OK, just before the edited copy is written back
        ' into the item and committed.
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        b.CopyTo(UcItemEditor1.mis_edit.m_jQListItem.m_branchLeft)
        Me.UcItemEditor1.CommitItemsToListLisview()
        Me.RefreshTextLinkInPanel(b, txtLinkLeft)
        fb.Dispose()
        fb = Nothing
    End Sub

    ''' <summary>
    ''' Clears only the link target of the left branch, then commits and refreshes the link text,
    ''' which becomes empty.
    ''' </summary>
    Private Sub butLinkDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLinkLeftDelete.Click
        If UcItemEditor1.mis_edit Is Nothing Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        UcItemEditor1.mis_edit.m_jQListItem.m_branchLeft.LinkTo = ""
        UcItemEditor1.CommitItemsToListLisview()
        RefreshTextLinkInPanel(UcItemEditor1.mis_edit.m_jQListItem.m_branchLeft, txtLinkLeft)
    End Sub

    ''' <summary>
    ''' Same flow as the left link, applied to the right branch and txtLinkRight.
    ''' </summary>
    Private Sub butLinkRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLinkRight.Click
        If UcItemEditor1.mis_edit Is Nothing Then Exit Sub
        Dim lang As String
        m_kernel.GetAppliactionLanguage(lang)
        Dim b As LMHypKernelWrp9.CLMBranch
        b = New LMHypKernelWrp9.CLMBranchClass
        UcItemEditor1.mis_edit.m_jQListItem.m_branchRight.CopyTo(b)
        Dim fb As New RalreRel.FormBranch(lang, m_kernel)
        fb.SetKernelBranch(m_kernel, b)
        Dim frm As Form = Application.OpenForms(0)
        If fb.ShowDialog(frm) = Windows.Forms.DialogResult.Cancel Then
            fb.Dispose()
            fb = Nothing
            Exit Sub
        End If
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        b.CopyTo(UcItemEditor1.mis_edit.m_jQListItem.m_branchRight)
        UcItemEditor1.CommitItemsToListLisview()
        RefreshTextLinkInPanel(b, txtLinkRight)
        fb.Dispose()
        fb = Nothing
    End Sub

    ''' <summary>
    ''' Clears the right branch's link target, commits the items and refreshes the right link text.
    ''' </summary>
    Private Sub butLinkRightDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLinkRightDelete.Click
        If UcItemEditor1.mis_edit Is Nothing Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        UcItemEditor1.mis_edit.m_jQListItem.m_branchRight.LinkTo = ""
        UcItemEditor1.mis_edit.m_jQListItem.m_branchRight.CopyTo(UcItemEditor1.mis_edit.m_jQListItem.m_branchRight)
        UcItemEditor1.CommitItemsToListLisview()
        RefreshTextLinkInPanel(UcItemEditor1.mis_edit.m_jQListItem.m_branchRight, txtLinkRight)
    End Sub

End Class
