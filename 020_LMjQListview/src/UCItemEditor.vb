''' <summary>
''' Row editor of the list view: categories hold their items in a tree under MIstruct.root, drawn
''' as jQuery Mobile rows. Every change is written back to the list view's m_items.
''' </summary>
Public Class UCItemEditor
    Public Enum ITEM_TYPE
        ITEM = 0
        CATEGORY = 1
    End Enum

    Public Class MIstruct
        ''' <summary>
        ''' Shared by every instance and replaced on each BuildTree. The root itself has no list
        ''' item.
        ''' </summary>
        Public Shared root As MIstruct
        Public m_jQListItem As jQListItem
        Public m_parent As MIstruct
        Public m_children As New List(Of MIstruct)
        ''' <summary>
        ''' Set by RefreshTree in control coordinates and used for both painting and hit-testing.
        ''' </summary>
        Public m_rect As Rectangle
    End Class

    ''' <summary>
    ''' The item is Nothing when a click hits no row.
    ''' </summary>
    Public Event SelectionChanged(ByRef item As jQListItem)
    Public Event NeedsRefresh()

    ''' <summary>
    ''' The selected node. BuildTree finds it again by its list item, because rebuilding creates new
    ''' node objects.
    ''' </summary>
    Public mis_edit As MIstruct = Nothing
    Private m_jQListview As OBJjQListview
    Private m_panel As Panel
    Private m_kernel As CLMKernel
    ''' <summary>
    ''' Rows in display order, depth first, as laid out by RefreshTree.
    ''' </summary>
    Private m_rows As New List(Of MIstruct)

    Public Sub Init(ByVal obj As OBJjQListview, ByVal panel As Panel)
        m_jQListview = obj
        m_panel = panel
        m_jQListview.GetKernel(m_kernel)
        BuildTree()
        RefreshTree(MIstruct.root)
    End Sub

    ' Items before the first category stay at the root; the others belong to the category above them.
    Private Sub BuildTree()
        MIstruct.root = New MIstruct
        Dim cat As MIstruct = MIstruct.root
        Dim sel As jQListItem = Nothing
        If mis_edit IsNot Nothing Then sel = mis_edit.m_jQListItem
        mis_edit = Nothing
        For Each item As jQListItem In m_jQListview.m_items
            Dim mis As New MIstruct
            mis.m_jQListItem = item
            ' Categories are always top-level. For example, [A, cat C1, B, cat C2, D] gives root
            ' children A, C1 and C2, with B under C1 and D under C2.
            If item.m_itemType = ITEM_TYPE.CATEGORY Then
                mis.m_parent = MIstruct.root
                cat = mis
            Else
                mis.m_parent = cat
            End If
            mis.m_parent.m_children.Add(mis)
            If item Is sel Then mis_edit = mis
        Next
    End Sub

    Public Sub CommitItemsToListLisview()
        ' The list is flattened depth first, so each category is followed by its items, which is
        ' the order BuildTree reads back.
        m_jQListview.m_items.Clear()
        AddToList(MIstruct.root)
    End Sub

    Private Sub AddToList(ByVal mis As MIstruct)
        For Each child As MIstruct In mis.m_children
            m_jQListview.m_items.Add(child.m_jQListItem)
            AddToList(child)
        Next
    End Sub

    ' Lays the rows out from the top of the tree and repaints them.
    Public Sub RefreshTree(ByVal mis As MIstruct)
        ' Only the top-level call clears the rows. Recursive calls append below the last row laid
        ' out.
        If mis Is MIstruct.root Then m_rows.Clear()
        Dim y As Integer = butAddCategory.Bottom + 6
        If m_rows.Count > 0 Then y = m_rows(m_rows.Count - 1).m_rect.Bottom
        For Each child As MIstruct In mis.m_children
            Dim w As Integer, h As Integer
            Dim param As CjQueryDrawParameter = m_jQListview.GetDrawParam(child.m_jQListItem)
            m_jQListview.CalculateElementSize(child.m_jQListItem, param, w, h)
            ' The row width follows the control's width, and only the height comes from
            ' CalculateElementSize.
            child.m_rect = New Rectangle(4, y, Me.Width - 8, h)
            m_rows.Add(child)
            RefreshTree(child)
            ' Continues below the last descendant just laid out.
            y = m_rows(m_rows.Count - 1).m_rect.Bottom
        Next
        If mis Is MIstruct.root Then
            ' At least the panel's height, so the control fills the panel when there are few rows
            ' and grows taller, for scrolling, when there are many.
            Me.Height = Math.Max(y + 6, m_panel.ClientSize.Height)
            Me.Invalidate()
        End If
    End Sub

    Public Sub ReajustScrollbars()
        ' Leaves room for the vertical scrollbar, then lays the rows out again because their
        ' widths depend on Width.
        Me.Width = m_panel.ClientSize.Width - SystemInformation.VerticalScrollBarWidth
        RefreshTree(MIstruct.root)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        For Each mis As MIstruct In m_rows
            Dim item As jQListItem = mis.m_jQListItem
            Dim r As Rectangle = mis.m_rect
            m_jQListview.m_CManagejQuery.Draw(e.Graphics, m_jQListview.GetDrawParam(item), r.X, r.Y, r.Width, r.Height)
            If item.m_bubbleVisible Then
                TextRenderer.DrawText(e.Graphics, "(" & item.m_bubbleCount & ")", Me.Font, New Point(r.Right - 60, r.Y + r.Height \ 2 - 7), Color.DimGray)
            End If
            ' The outline is inset so the 2-pixel pen stays inside the row.
            If mis Is mis_edit Then e.Graphics.DrawRectangle(New Pen(SystemColors.Highlight, 2), r.X + 1, r.Y + 1, r.Width - 3, r.Height - 3)
        Next
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        Dim hit As MIstruct = Nothing
        For Each mis As MIstruct In m_rows
            ' Rows do not overlap. A click outside every row leaves hit as Nothing, which clears
            ' the selection.
            If mis.m_rect.Contains(e.Location) Then hit = mis
        Next
        SelectNode(hit)
    End Sub

    Private Sub SelectNode(ByVal mis As MIstruct)
        mis_edit = mis
        Dim item As jQListItem = Nothing
        If mis IsNot Nothing Then item = mis.m_jQListItem
        RaiseEvent SelectionChanged(item)
        Me.Invalidate()
    End Sub

    ' Writes the tree to the list, rebuilds it from there, selects and previews the result.
    Private Sub Changed()
        ' The tree is committed first because BuildTree reads only m_items. Rebuilding then makes
        ' the tree match the list exactly.
        CommitItemsToListLisview()
        BuildTree()
        RefreshTree(MIstruct.root)
        ' Raises SelectionChanged for the node that BuildTree found again, or Nothing.
        SelectNode(mis_edit)
        RaiseEvent NeedsRefresh()
    End Sub

    Private Sub InsertNew(ByVal type As ITEM_TYPE, ByVal caption As String, ByVal parent As MIstruct, ByVal idx As Integer)
        m_kernel.PushUndoModifyObject(m_jQListview.m_objectwrp, False)
        Dim mis As New MIstruct
        ' The item's final place in m_items comes from parent and idx, because Changed clears
        ' m_items and refills it from the tree.
        m_jQListview.AppendListItem(mis.m_jQListItem)
        mis.m_jQListItem.m_itemType = type
        mis.m_jQListItem.m_caption = caption
        mis.m_parent = parent
        parent.m_children.Insert(idx, mis)
        mis_edit = mis
        Changed()
    End Sub

    Private Sub butAddCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAddCategory.Click
        Dim idx As Integer = MIstruct.root.m_children.Count
        Dim cat As MIstruct = mis_edit
        ' With an item selected, its category is used. A selected root-level item stays as it is,
        ' so the new category goes right after it. With nothing selected, the category is appended
        ' at the end.
        If cat IsNot Nothing AndAlso cat.m_parent IsNot MIstruct.root Then cat = cat.m_parent
        If cat IsNot Nothing Then idx = MIstruct.root.m_children.IndexOf(cat) + 1
        InsertNew(ITEM_TYPE.CATEGORY, "Category", MIstruct.root, idx)
    End Sub

    Private Sub butAddItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAddItem.Click
        Dim parent As MIstruct = MIstruct.root
        If MIstruct.root.m_children.Count > 0 Then parent = MIstruct.root.m_children(MIstruct.root.m_children.Count - 1)
        ' The default parent is the last top-level node if that node is a category, otherwise the
        ' root.
        If parent.m_jQListItem IsNot Nothing AndAlso parent.m_jQListItem.m_itemType <> ITEM_TYPE.CATEGORY Then parent = MIstruct.root
        Dim idx As Integer = parent.m_children.Count
        ' A selected category gets the new item as its last child. A selected item gets it right
        ' after itself, under the same parent.
        If mis_edit IsNot Nothing AndAlso mis_edit.m_jQListItem.m_itemType = ITEM_TYPE.CATEGORY Then
            parent = mis_edit
            idx = parent.m_children.Count
        ElseIf mis_edit IsNot Nothing Then
            parent = mis_edit.m_parent
            idx = parent.m_children.IndexOf(mis_edit) + 1
        End If
        InsertNew(ITEM_TYPE.ITEM, "Item", parent, idx)
    End Sub

    Private Sub butDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelete.Click
        If mis_edit Is Nothing Then Exit Sub
        m_kernel.PushUndoModifyObject(m_jQListview.m_objectwrp, False)
        ' A category's items live only in its children list, so they are removed with it when the
        ' list is rewritten.
        mis_edit.m_parent.m_children.Remove(mis_edit)
        mis_edit = Nothing
        Changed()
    End Sub

    Private Sub MoveSelected(ByVal delta As Integer)
        If mis_edit Is Nothing Then Exit Sub
        Dim siblings As List(Of MIstruct) = mis_edit.m_parent.m_children
        Dim idx As Integer = siblings.IndexOf(mis_edit) + delta
        ' For example, moving the first sibling up gives -1, so nothing changes and no undo is
        ' pushed.
        If idx < 0 Or idx >= siblings.Count Then Exit Sub
        m_kernel.PushUndoModifyObject(m_jQListview.m_objectwrp, False)
        siblings.Remove(mis_edit)
        ' With siblings [A,B,C], moving B down gives idx 2: after the removal the list is [A,C],
        ' and inserting at 2 gives [A,C,B].
        siblings.Insert(idx, mis_edit)
        Changed()
    End Sub

    Private Sub butUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUp.Click
        MoveSelected(-1)
    End Sub

    Private Sub butDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDown.Click
        MoveSelected(1)
    End Sub
End Class
