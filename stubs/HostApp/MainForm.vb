' Host stand-in: the main window (page canvas, object tabs, property grid, host menus).
Public Class MainForm
    Inherits Form

    Private m_page As HostPage
    Private m_file As String
    Private m_canvas As New Canvas
    Private m_tabs As New TabControl With {.Dock = DockStyle.Fill}
    Private m_grid As New PropertyGrid With {.Dock = DockStyle.Fill}
    Private m_selected As CLMManageObject
    Private m_last As Point
    Private m_box As Rectangle
    Private m_dragging As Boolean
    Private m_resizing As Boolean
    Private m_ratio As Double
    Private m_status As New ToolStripStatusLabel With {.ImageScaling = ToolStripItemImageScaling.None}
    Private Const WM_MOVE As Integer = &H3, WM_SIZE As Integer = &H5
    Private m_timer As New Timer With {.Interval = 300}
    Private m_notified As Integer

    Private Class Canvas
        Inherits Panel
        Public Sub New()
            DoubleBuffered = True
            BackColor = Color.White
            Dock = DockStyle.Fill
        End Sub
    End Class

    Public Sub New(ByVal page As HostPage, ByVal file As String)
        m_page = page
        m_file = file
        m_page.Grid = m_grid
        m_page.Kernel.PagePanel = m_canvas
        Text = "Host stand-in - " & m_page.Kernel.ScnPath
        Directory.CreateDirectory(m_page.Kernel.ScnPath)
        Size = New Size(1200, 800)
        Dim split As New SplitContainer With {.Dock = DockStyle.Fill}
        Dim right As New SplitContainer With {.Dock = DockStyle.Fill, .Orientation = Orientation.Horizontal}
        split.Panel1.Controls.Add(m_canvas)
        right.Panel1.Controls.Add(m_tabs)
        right.Panel2.Controls.Add(m_grid)
        split.Panel2.Controls.Add(right)
        Controls.Add(split)
        split.SplitterDistance = 700
        Dim menu As New MenuStrip
        Dim mFile As New ToolStripMenuItem("&File")
        mFile.DropDownItems.Add("&Open page...", Nothing, AddressOf OpenPage)
        mFile.DropDownItems.Add("&Save page...", Nothing, AddressOf SavePage)
        mFile.DropDownItems.Add("&Export page", Nothing, Sub() MessageBox.Show(Me, m_page.Export()))
        mFile.DropDownItems.Add("E&xit", Nothing, Sub() Close())
        Dim mInsert As New ToolStripMenuItem("&Insert")
        For Each t As Type In HostPage.PageObjectTypes()
            Dim typeName As String = t.FullName
            mInsert.DropDownItems.Add(typeName, Nothing, Sub() SelectObject(m_page.Insert(typeName)))
        Next
        Dim mEdit As New ToolStripMenuItem("&Edit")
        mEdit.DropDownItems.Add("&Copy object", Nothing, Sub() If m_selected IsNot Nothing Then SelectObject(m_page.Copy(m_selected)))
        mEdit.DropDownItems.Add("&Delete object", Nothing, AddressOf DeleteSelected)
        Dim mHost As New ToolStripMenuItem("&Host")
        HostMenu.Fill(mHost, m_page, Me, m_grid, m_tabs)
        menu.Items.AddRange(New ToolStripItem() {mFile, mInsert, mEdit, mHost})
        Controls.Add(menu)
        MainMenuStrip = menu
        Dim status As New StatusStrip
        status.Items.Add(m_status)
        Controls.Add(status)
        m_canvas.AllowDrop = True
        AddHandler m_canvas.DragEnter, Sub(s, e) e.Effect = If(e.Data.GetDataPresent(DataFormats.FileDrop), DragDropEffects.Copy, DragDropEffects.None)
        AddHandler m_canvas.DragDrop, AddressOf CanvasDragDrop
        AddHandler Move, Sub() SendToSelected(WM_MOVE, Location)
        AddHandler Resize, Sub() SendToSelected(WM_SIZE, New Point(ClientSize))
        AddHandler m_page.Kernel.Notified, Sub(n, o) If n = "ForceEventObjectModified" Then GridValueChanged(Nothing, Nothing)
        AddHandler m_canvas.Paint, AddressOf CanvasPaint
        AddHandler m_canvas.MouseDown, AddressOf CanvasMouseDown
        AddHandler m_canvas.MouseMove, AddressOf CanvasMouseMove
        AddHandler m_canvas.MouseUp, Sub()
                                         ' A move or resize shows the object's tabs again, on the same tab, as a grid change does.
                                         If m_dragging AndAlso BoxOf(m_selected) <> m_box Then
                                             Dim tab As Integer = m_tabs.SelectedIndex
                                             SelectObject(m_selected)
                                             m_tabs.SelectedIndex = tab
                                         End If
                                         m_dragging = False
                                         m_grid.Refresh()
                                     End Sub
        AddHandler m_canvas.MouseDoubleClick, AddressOf CanvasDoubleClick
        AddHandler m_timer.Tick, AddressOf CheckNotifications
        AddHandler m_grid.PropertyValueChanged, AddressOf GridValueChanged
        m_timer.Start()
    End Sub

    Private Sub CheckNotifications(ByVal sender As Object, ByVal e As EventArgs)
        If m_page.Kernel.Notifications.Count <> m_notified Then
            m_notified = m_page.Kernel.Notifications.Count
            m_canvas.Invalidate()
            ShowStatus()
        End If
    End Sub

    Private Sub CanvasPaint(ByVal sender As Object, ByVal e As PaintEventArgs)
        m_page.Draw(e.Graphics)
        If m_selected IsNot Nothing Then
            Dim wrp As CLMObject = m_page.WrapperOf(m_selected)
            e.Graphics.DrawRectangle(Pens.Blue, wrp.x - 1, wrp.y - 1, wrp.w + 1, wrp.h + 1)
            e.Graphics.FillRectangle(Brushes.Blue, Grip())
        End If
    End Sub

    Private Function HitTest(ByVal p As Point) As CLMManageObject
        For i As Integer = m_page.Objects.Count - 1 To 0 Step -1
            If BoxOf(m_page.Objects(i)).Contains(p) Then Return m_page.Objects(i)
        Next
        Return Nothing
    End Function

    Private Function BoxOf(ByVal obj As CLMManageObject) As Rectangle
        Dim wrp As CLMObject = m_page.WrapperOf(obj)
        Return New Rectangle(wrp.x, wrp.y, wrp.w, wrp.h)
    End Function

    ' The selected object's bottom-right corner, dragged to resize it.
    Private Function Grip() As Rectangle
        Dim wrp As CLMObject = m_page.WrapperOf(m_selected)
        Return New Rectangle(wrp.x + wrp.w - 4, wrp.y + wrp.h - 4, 8, 8)
    End Function

    Private Sub CanvasMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim obj As CLMManageObject = HitTest(e.Location)
        m_resizing = m_selected IsNot Nothing AndAlso Grip().Contains(e.Location)
        If m_resizing Then obj = m_selected : m_ratio = m_page.WrapperOf(obj).w / m_page.WrapperOf(obj).h
        If obj IsNot m_selected Then SelectObject(obj)
        m_dragging = obj IsNot Nothing
        If m_dragging Then m_box = BoxOf(obj)
        m_last = e.Location
        m_canvas.Focus()
    End Sub

    Private Sub CanvasMouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        If Not m_dragging Then Return
        Dim wrp As CLMObject = m_page.WrapperOf(m_selected)
        If m_resizing Then
            ResizeSelected(e.Location)
        Else
            wrp.x += e.X - m_last.X
            wrp.y += e.Y - m_last.Y
        End If
        m_last = e.Location
        m_canvas.Invalidate()
    End Sub

    ' The corner dragged to p, on the sides the object's anchors allow and in the ratio it forces; the object may
    ' correct the box, then builds its bitmap at the new size.
    Private Sub ResizeSelected(ByVal p As Point)
        Dim wrp As CLMObject = m_page.WrapperOf(m_selected)
        Dim bMove, bProportional, bLeft, bTop, bRight, bBottom As Boolean
        m_selected.GetAnchorFlags(bMove, bProportional, bLeft, bTop, bRight, bBottom)
        Dim x As Integer = wrp.x, y As Integer = wrp.y, w As Integer = wrp.w, h As Integer = wrp.h
        If bRight Then w = Math.Max(1, p.X - x)
        If bBottom Then h = Math.Max(1, p.Y - y)
        If bProportional And bRight Then
            h = Math.Max(1, CInt(w / m_ratio))
        ElseIf bProportional Then
            w = Math.Max(1, CInt(h * m_ratio))
        End If
        m_selected.SizeChange(x, y, w, h)
        wrp.x = x : wrp.y = y : wrp.w = w : wrp.h = h
        m_selected.ReGenerate()
    End Sub

    Private Sub CanvasDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs)
        If m_selected Is Nothing Then Return
        Dim wrp As CLMObject = m_page.WrapperOf(m_selected)
        m_selected.DoubleClick(e.X - wrp.x, e.Y - wrp.y)
        m_canvas.Invalidate()
    End Sub

    Public Sub SelectObject(ByVal obj As CLMManageObject)
        If m_selected IsNot Nothing Then m_selected.UnSelected() : m_page.WrapperOf(m_selected).IsSelected = False
        m_selected = obj
        m_tabs.TabPages.Clear()
        m_grid.SelectedObject = Nothing
        If obj IsNot Nothing Then
            m_page.WrapperOf(obj).IsSelected = True
            Dim tp As New TabPage(obj.GetPresetName()) With {.AutoScroll = True}
            m_tabs.TabPages.Add(tp)
            obj.ShowTabElement(tp)
            Dim general As Object = New RalreRel.LMTabGeneral
            general.SetKernel(m_page.Kernel)
            AddHostTab("Options", general, AddressOf obj.SetTabOptions)
            AddHostTab("Link", New HostTab, Sub(t) If obj.GetTabLink(t) IsNot Nothing Then t.InitLink(obj))
            AddHostTab("Actions", New HostTab, AddressOf obj.SetTabActions)
            AddHostTab("Roll-over", New HostTab, AddressOf obj.SetTabRollOver)
            AddHostTab("Position", New RalreRel.LMTabPosition, AddressOf obj.SetTabPosition)
            m_page.InitPropertyClass(obj)
            m_grid.SelectedObject = obj.GetPropertyClass()
            obj.OnActivated()
        End If
        ShowStatus()
        m_canvas.Invalidate()
    End Sub

    ' The status line: the selected object's thumbnail and info.
    Private Sub ShowStatus()
        m_status.Image = Nothing
        m_status.Text = ""
        If m_selected Is Nothing Then Return
        Dim bmp As New Bitmap(32, 32)
        Using g As Graphics = Graphics.FromImage(bmp)
            m_selected.DrawThumbnail(g, bmp.Width, bmp.Height)
        End Using
        m_status.Image = bmp
        m_status.Text = m_selected.GetInfo()
    End Sub

    ' The selected object hears of the window's moves and sizes.
    Private Sub SendToSelected(ByVal msg As Integer, ByVal p As Point)
        Dim ret As Integer
        If m_selected IsNot Nothing Then m_selected.WindowsMessage(msg, 0, (p.X And &HFFFF) Or (p.Y << 16), ret)
    End Sub

    ' A dropped file: an object of the first class that takes it, at the drop point.
    Private Sub CanvasDragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
        Dim p As Point = m_canvas.PointToClient(New Point(e.X, e.Y))
        Dim obj As CLMManageObject = m_page.Drop(CType(e.Data.GetData(DataFormats.FileDrop), String())(0), p.X, p.Y)
        If obj IsNot Nothing Then SelectObject(obj)
    End Sub

    ' The object's own tab is shown again so that it holds what the grid changed (while the grid holds the object).
    Private Sub GridValueChanged(ByVal sender As Object, ByVal e As PropertyValueChangedEventArgs)
        If m_selected Is Nothing OrElse m_grid.SelectedObject IsNot m_selected.GetPropertyClass() Then Return
        m_tabs.TabPages(0).Controls.Clear()
        m_selected.ShowTabElement(m_tabs.TabPages(0))
        m_canvas.Invalidate()
    End Sub

    Private Sub AddHostTab(ByVal title As String, ByVal tab As Control, ByVal setTab As Action(Of Object))
        Dim tp As New TabPage(title)
        tab.Dock = DockStyle.Fill
        tab.Visible = False
        tp.Controls.Add(tab)
        setTab(tab)
        If tab.Visible Then m_tabs.TabPages.Add(tp)
    End Sub

    Private Sub DeleteSelected(ByVal sender As Object, ByVal e As EventArgs)
        If m_selected Is Nothing Then Return
        m_page.Remove(m_selected)
        SelectObject(Nothing)
    End Sub

    Private Sub OpenPage(ByVal sender As Object, ByVal e As EventArgs)
        Using dlg As New OpenFileDialog With {.InitialDirectory = m_page.Kernel.ScnPath}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            m_file = dlg.FileName
            SelectObject(Nothing)
            m_page.Open(m_file)
        End Using
        m_canvas.Invalidate()
    End Sub

    Private Sub SavePage(ByVal sender As Object, ByVal e As EventArgs)
        Using dlg As New SaveFileDialog With {.InitialDirectory = m_page.Kernel.ScnPath, .FileName = If(m_file = "", "page.pag", Path.GetFileName(m_file))}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            m_file = dlg.FileName
            m_page.Save(m_file)
        End Using
    End Sub

End Class
