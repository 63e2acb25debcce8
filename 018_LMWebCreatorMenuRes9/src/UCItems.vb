''' <summary>
''' User control editing the items of a menu: add, delete, rename, move and indent them. The rows
''' show the normal or the rollover captions, indented by level; the selected items are edited in
''' the property grid through NETComClassMenuItem.
''' </summary>
Public Class UCItems
    ''' <summary>
    ''' Supplies the tab titles, the warning texts and the placeholder drawn for empty captions.
    ''' </summary>
    Dim ResMan As New System.Resources.ResourceManager("LMWebCreatorMenuRes9.strings", Me.GetType.Assembly)

    Private m_menu As CLMMenu
    ''' <summary>
    ''' Fetched from the menu in Init and handed to each NETComClassMenuItem built for the grid.
    ''' </summary>
    Private m_kernel As CLMKernel

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        tabNormal.Text = ResMan.GetString("RES_TABNORMAL")
        tabRollOver.Text = ResMan.GetString("RES_TABROLLOVER")
    End Sub

    Public Sub Init(ByRef menu As CLMMenu)
        m_menu = menu
        m_menu.GetKernel(m_kernel)
        ' Selects the first row when there is one. With an empty menu, no row is selected and the
        ' grid is left empty.
        FillList(0)
    End Sub

    ' False while a caption is being edited in place, so Enter and Escape go to the editor.
    Public ReadOnly Property CanClose() As Boolean
        Get
            Return Not txtCaption.Visible
        End Get
    End Property

    Private Function GetItem(ByVal index As Integer) As CLMMenuItem
        Dim item As CLMMenuItem
        m_menu.GetMenuItem(index, item)
        Return item
    End Function

    Private Function GetCount() As Integer
        Dim count As Integer
        m_menu.GetMenuItemsCount(count)
        Return count
    End Function

    ''' <summary>
    ''' Each row holds the item's logical name, which butAdd checks for uniqueness, while DrawItem
    ''' paints the caption instead. A selected value of -1 or one out of range leaves no row
    ''' selected.
    ''' </summary>
    Private Sub FillList(ByVal selected As Integer)
        Dim i As Integer
        lstItems.BeginUpdate()
        lstItems.Items.Clear()
        For i = 0 To GetCount() - 1
            lstItems.Items.Add(GetItem(i).LogicalName)
        Next
        lstItems.EndUpdate()
        If selected >= 0 And selected < lstItems.Items.Count Then
            lstItems.SelectedIndex = selected
        End If
        ' Called here so the grid matches the rebuilt list even when no row ends up selected.
        ShowProps()
    End Sub

    Private Sub ShowProps()
        Dim objs As New List(Of Object)
        Dim i As Integer
        ' One wrapper is built for each selected row, and the grid edits them all together as a
        ' multi-selection.
        For Each i In lstItems.SelectedIndices
            Dim netitem As New NETComClassMenuItem
            netitem.Init(m_kernel, gridItem, m_menu, GetItem(i), lstItems)
            objs.Add(netitem)
        Next
        gridItem.SelectedObjects = objs.ToArray()
    End Sub

    Private Function HasSelection() As Boolean
        If lstItems.SelectedIndices.Count = 0 Then
            MsgBox(ResMan.GetString("RES_MUST_SELECT_ITEM"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, ResMan.GetString("RES_WARNING"))
            Return False
        End If
        Return True
    End Function

    Private Sub lstItems_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lstItems.DrawItem
        ' The list can paint before Init has set m_menu, and e.Index is -1 when there is no item
        ' to draw.
        If e.Index < 0 Or m_menu Is Nothing Then
            Exit Sub
        End If
        Dim item As CLMMenuItem = GetItem(e.Index)
        Dim text As String = item.CaptionNormal
        If tabCaptions.SelectedTab Is tabRollOver Then
            text = item.CaptionRollover
        End If
        If text = "" Then
            text = ResMan.GetString("RES_EMPTY_CAPTION")
        End If
        e.DrawBackground()
        Using brush As New SolidBrush(e.ForeColor)
            ' The text is indented 16 pixels per level, so a level-2 item starts 32 pixels right.
            ' butRename_Click uses the same offset to place the edit box.
            e.Graphics.DrawString(text, e.Font, brush, e.Bounds.X + 16 * item.Level, e.Bounds.Y)
        End Using
        e.DrawFocusRectangle()
    End Sub

    Private Sub lstItems_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstItems.SelectedIndexChanged
        ShowProps()
    End Sub

    Private Sub tabCaptions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabCaptions.SelectedIndexChanged
        ' Only a repaint is needed, because the rows store logical names and only the drawn
        ' caption depends on the tab.
        lstItems.Invalidate()
    End Sub

    ' The new item follows the last selected item and its sub-items, at the same level.
    Private Sub butAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAdd.Click
        ' With nothing selected, the new item is appended at the end at level 0.
        Dim count As Integer = GetCount()
        Dim index As Integer = count
        Dim level As Integer = 0
        Dim n As Integer = count + 1
        If lstItems.SelectedIndices.Count > 0 Then
            ' SelectedIndices is in ascending order, so its last entry is the lowest selected row.
            index = lstItems.SelectedIndices(lstItems.SelectedIndices.Count - 1)
            level = GetItem(index).Level
            index = index + 1
            ' Skips the selected item's sub-items. With levels [0,1,1,0] and row 0 selected, index
            ' goes 1, 2, 3 and stops at 3, where the level-0 item is, so the new item goes in at
            ' 3.
            While index < count AndAlso GetItem(index).Level > level
                index = index + 1
            End While
        End If
        ' The logical name names the item's script functions, so it must be unique in the menu.
        While lstItems.Items.Contains("Item" & n)
            ' The count starts at count+1 and climbs until the name is free. For example, with 3
            ' items and an existing Item4, the new item becomes Item5.
            n = n + 1
        End While
        m_menu.AddMenuItem("Item" & n, "Item " & n, level, index)
        ' The list allows several selected rows, so it is cleared first and the new row is then
        ' the only one selected.
        lstItems.ClearSelected()
        FillList(index)
    End Sub

    ' The selected items are deleted with their sub-items.
    Private Sub butDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelete.Click
        If Not HasSelection() Then
            Exit Sub
        End If
        If MsgBox(ResMan.GetString("RES_DELETE_ITEMS_CONFIRM"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, ResMan.GetString("RES_WARNING")) <> MsgBoxResult.Yes Then
            Exit Sub
        End If
        Dim count As Integer = GetCount()
        Dim remove(count - 1) As Boolean
        Dim i, j As Integer
        For Each i In lstItems.SelectedIndices
            remove(i) = True
            j = i + 1
            ' The sub-item block ends at the first item whose level is not deeper than row i's.
            ' With levels [0,1,2,0], deleting row 1 marks rows 1 and 2.
            While j < count AndAlso GetItem(j).Level > GetItem(i).Level
                remove(j) = True
                j = j + 1
            End While
        Next
        ' Removing from the end keeps the lower indices still to be removed valid. Going upward
        ' would shift them after each removal.
        For i = count - 1 To 0 Step -1
            If remove(i) Then
                m_menu.RemoveMenuItem(i)
            End If
        Next
        lstItems.ClearSelected()
        FillList(-1)
    End Sub

    Private Sub butUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUp.Click
        MoveSelected(-1)
    End Sub

    Private Sub butDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDown.Click
        MoveSelected(1)
    End Sub

    Private Sub MoveSelected(ByVal offset As Integer)
        If Not HasSelection() Then
            Exit Sub
        End If
        ' SelectedIndex is the first selected row, so with several rows selected only that one
        ' moves, and its sub-items stay where they are.
        Dim index As Integer = lstItems.SelectedIndex
        ' Moving row 0 up, or the last row down, would leave the list, so nothing happens.
        If index + offset < 0 Or index + offset >= GetCount() Then
            Exit Sub
        End If
        m_menu.MoveMenuItem(index, index + offset)
        lstItems.ClearSelected()
        ' The selection follows the moved item to its new row.
        FillList(index + offset)
    End Sub

    ' An item goes one level deeper at most below the item above it.
    Private Sub butIndent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butIndent.Click
        If Not HasSelection() Then
            Exit Sub
        End If
        Dim i As Integer
        For Each i In lstItems.SelectedIndices
            ' Row 0 never indents, and an item goes at most one level deeper than the row above.
            ' Rows are visited in ascending order, so a row indented earlier in the same pass
            ' raises the limit for the row below it.
            If i > 0 AndAlso GetItem(i).Level <= GetItem(i - 1).Level Then
                GetItem(i).Level = GetItem(i).Level + 1
            End If
        Next
        lstItems.Invalidate()
    End Sub

    Private Sub butOutdent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOutdent.Click
        If Not HasSelection() Then
            Exit Sub
        End If
        Dim i As Integer
        For Each i In lstItems.SelectedIndices
            ' Levels never go below 0.
            If GetItem(i).Level > 0 Then
                GetItem(i).Level = GetItem(i).Level - 1
            End If
        Next
        lstItems.Invalidate()
    End Sub

    ' The caption of the shown tab is edited in a box over the first selected row.
    Private Sub butRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRename.Click, lstItems.DoubleClick
        If Not HasSelection() Then
            Exit Sub
        End If
        Dim item As CLMMenuItem = GetItem(lstItems.SelectedIndex)
        Dim rect As Rectangle = lstItems.GetItemRectangle(lstItems.SelectedIndex)
        ' The row rectangle is relative to the list, so the list's Left and Top are added. The box
        ' is shifted and narrowed by the same 16-pixel indent as the drawn text.
        txtCaption.Bounds = New Rectangle(lstItems.Left + rect.X + 16 * item.Level, lstItems.Top + rect.Y, rect.Width - 16 * item.Level, txtCaption.Height)
        If tabCaptions.SelectedTab Is tabRollOver Then
            txtCaption.Text = item.CaptionRollover
        Else
            txtCaption.Text = item.CaptionNormal
        End If
        txtCaption.Visible = True
        txtCaption.BringToFront()
        txtCaption.Focus()
        ' Selecting all the text lets typing replace the whole caption.
        txtCaption.SelectAll()
    End Sub

    Private Sub EndRename(ByVal save As Boolean)
        ' Hiding the focused box makes it lose focus, and its Leave handler calls this again. This
        ' guard makes that second call do nothing.
        If Not txtCaption.Visible Then
            Exit Sub
        End If
        ' Hidden before anything is saved, so that after Escape the Leave call finds the box
        ' hidden and does not save the discarded text.
        txtCaption.Visible = False
        ' The caption is written to the row selected when editing ends.
        If save And lstItems.SelectedIndex >= 0 Then
            Dim item As CLMMenuItem = GetItem(lstItems.SelectedIndex)
            If tabCaptions.SelectedTab Is tabRollOver Then
                item.CaptionRollover = txtCaption.Text
            Else
                item.CaptionNormal = txtCaption.Text
            End If
            lstItems.Invalidate()
            ' The grid shows the captions too, so it is redrawn with the new text.
            gridItem.Refresh()
        End If
        lstItems.Focus()
    End Sub

    Private Sub txtCaption_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCaption.KeyDown
        If e.KeyCode = Keys.Enter Then
            EndRename(True)
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            EndRename(False)
            e.Handled = True
        End If
    End Sub

    Private Sub txtCaption_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCaption.Leave
        ' Moving focus elsewhere commits the edit, the same as Enter.
        EndRename(True)
    End Sub

    Private Sub lstItems_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstItems.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' F2 reuses the rename handler, passing its KeyEventArgs as the EventArgs.
            butRename_Click(sender, e)
        End If
    End Sub
End Class
