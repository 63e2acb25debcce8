' Host stand-in: the other host entry points of the parts, offered from the Host menu.
Public Module HostMenu

    Public Sub Fill(ByVal menu As ToolStripMenuItem, ByVal page As HostPage, ByVal owner As Form, ByVal grid As PropertyGrid, ByVal tabs As TabControl)
        Dim kernel As CLMKernel = page.Kernel
        menu.DropDownItems.Add("Pa&ge properties", Nothing,
            Sub()
                Dim pc As New LMWebCreatorPageRes9.NETComClass
                pc.SetObject(kernel.Page)
                pc.Init(kernel, grid)
                grid.SelectedObject = pc
            End Sub)
        menu.DropDownItems.Add("Menu-s&ystem properties", Nothing,
            Sub()
                Dim mc As New LMWebCreatorMenuSystemRes9.NETComClass
                mc.SetObjectBase(PageMenuSystem(kernel))
                mc.Init(kernel, grid)
                grid.SelectedObject = mc
            End Sub)
        menu.DropDownItems.Add("&Menu properties", Nothing,
            Sub()
                Dim m As LMHypMenuWRP9.CLMMenu = PageMenu(kernel)
                Dim nc As New LMWebCreatorMenuRes9.NETComClass
                nc.SetObject(m)
                nc.Init(kernel, grid)
                grid.SelectedObject = nc
                tabs.TabPages.Clear()
                Dim tp As New TabPage("Menu")
                tp.Controls.Add(New LMWebCreatorMenuRes9.TabMenu(m))
                tabs.TabPages.Add(tp)
            End Sub)
        menu.DropDownItems.Add("Modify m&enu...", Nothing,
            Sub()
                Dim m As LMHypMenuWRP9.CLMMenu = PageMenu(kernel)
                Dim lang As String = ""
                kernel.GetAppliactionLanguage(lang)
                kernel.PushUndoModifyObject(m, False)
                If New LMWebCreatorMenuRes9.NETComClass().ModifyDialog(m, lang) Then
                    m.RecalcWH()
                    kernel.ReflectSizeChange(m.objectname)
                    ' The named template, in the project's data folder where FormSelectMenu lists them
                    m.MenuFilename = RalreRel.FormSelectMenu.TemplatePath(kernel.ScnPath, m.MenuFilename)
                    Directory.CreateDirectory(Path.GetDirectoryName(m.MenuFilename))
                    m.SaveEx()
                Else
                    kernel.UndoClick()
                End If
            End Sub)
        menu.DropDownItems.Add("&Palette...", Nothing, Sub() ShowPalette(kernel, owner))
        Dim project As New LMHypAppWRP9.CLMProject(kernel)
        menu.DropDownItems.Add("Project FTP se&ttings...", Nothing,
            Sub()
                project.FTPaddress = InputBox("FTP server", "Project publication", project.FTPaddress)
                project.FTPuser = InputBox("User name", "Project publication", project.FTPuser)
                project.FTPremotedir = InputBox("Remote folder", "Project publication", project.FTPremotedir)
            End Sub)
        menu.DropDownItems.Add("P&ublish...", Nothing,
            Sub()
                Directory.CreateDirectory(kernel.ScnPath)
                Call New GALLETO.LMUploader().UploadSite(owner, kernel, project, False)
            End Sub)
        menu.DropDownItems.Add("Imported &connections...", Nothing, Sub() ShowImported(New GALLETO.FormImportedConnections(project), owner))
        menu.DropDownItems.Add("&Trial hosting...", Nothing, Sub() ShowServer(New GALLETO.FormDemoWiz(project), owner))
        menu.DropDownItems.Add("&Sub-domain...", Nothing, Sub() ShowServer(New GALLETO.FormSubDomain(project), owner))
        menu.DropDownItems.Add("&Admin area...", Nothing, Sub() GenerateAdmin(kernel, owner))
        Dim mobile As New ToolStripMenuItem("jQuery Mobile site") With {.CheckOnClick = True, .Checked = kernel.jQueryMobile}
        AddHandler mobile.CheckedChanged, Sub() kernel.jQueryMobile = mobile.Checked
        AddHandler menu.DropDownOpening, Sub() mobile.Checked = kernel.jQueryMobile
        menu.DropDownItems.Add(mobile)
        menu.DropDownItems.Add("Link (RSS editor)...", Nothing, Sub() ShowText(New RSSEditor.FormLink(NewOwner(kernel)), "tbLink", owner))
        menu.DropDownItems.Add("Link (blog view)...", Nothing, Sub() ShowText(New LMBView.FormLink(NewOwner(kernel)), "tbLink", owner))
        menu.DropDownItems.Add("RSS name...", Nothing, Sub() ShowText(New BELVOTO.FormRSSName(NewOwner(kernel)), "txtRSSName", owner))
    End Sub

    ' The page's menu (a host object): the first one, or a new one with two items.
    Private Function PageMenu(ByVal kernel As CLMKernel) As LMHypMenuWRP9.CLMMenu
        For Each o As CLMObject In kernel.Page.Objects
            If TypeOf o Is LMHypMenuWRP9.CLMMenu Then Return o
        Next
        Dim m As New LMHypMenuWRP9.CLMMenu(kernel) With {.objectname = "Menu1"}
        kernel.Page.Objects.Add(m)
        m.AddMenuItem("Item1", "Home")
        m.AddMenuItem("Item2", "Contact")
        m.RecalcWH()
        Return m
    End Function

    ' The page's menu system (a host object): the first one, or a new one.
    Private Function PageMenuSystem(ByVal kernel As CLMKernel) As LMHypMenuSystemWRP9.CLMMenuSystem
        For Each o As CLMObject In kernel.Page.Objects
            If TypeOf o Is LMHypMenuSystemWRP9.CLMMenuSystem Then Return o
        Next
        Dim ms As New LMHypMenuSystemWRP9.CLMMenuSystem(kernel) With {.objectname = "MenuSystem"}
        kernel.Page.Objects.Add(ms)
        Return ms
    End Function

    Private Sub ShowPalette(ByVal kernel As CLMKernel, ByVal owner As Form)
        Dim f As New Form With {.Text = "Palette", .Size = New Size(420, 560)}
        Dim pal As New RalreRel.UCPalette With {.Dock = DockStyle.Fill}
        f.Controls.Add(pal)
        pal.Init(kernel)
        f.Show(owner)
    End Sub

    Private Sub ShowServer(ByVal f As Object, ByVal owner As Form)
        If f.ShowDialog(owner) = DialogResult.OK AndAlso f.m_server IsNot Nothing Then
            MessageBox.Show(owner, f.m_server.domain & vbCrLf & f.m_server.host & vbCrLf & f.m_server.username)
        End If
    End Sub

    ' The connection of the row chosen, shown as ShowServer shows a server.
    Private Sub ShowImported(ByVal f As GALLETO.FormImportedConnections, ByVal owner As Form)
        If f.ShowDialog(owner) <> DialogResult.OK Then Return
        Dim s As GALLETO.DALSATIXHostingServer = CType(f.Controls.Find("ListView1", True)(0), ListView).SelectedItems(0).Tag
        MessageBox.Show(owner, s.domain & vbCrLf & s.host & vbCrLf & s.username)
    End Sub

    Private Function NewOwner(ByVal kernel As CLMKernel) As RSSEditor.FormApp
        Return New RSSEditor.FormApp With {.m_filename = kernel.WebPath & "index.html", .m_path_link = kernel.WebPath}
    End Function

    Private Sub ShowText(ByVal f As Form, ByVal control As String, ByVal owner As Form)
        If f.ShowDialog(owner) = DialogResult.OK Then MessageBox.Show(owner, f.Controls.Find(control, True)(0).Text)
    End Sub

    Private Sub GenerateAdmin(ByVal kernel As CLMKernel, ByVal owner As Form)
        Using dlg As New FolderBrowserDialog With {.Description = "Admin files folder"}
            If dlg.ShowDialog(owner) <> DialogResult.OK Then Return
            Dim user As String = InputBox("User name", "Admin area")
            Dim pass As String = InputBox("Password", "Admin area")
            GenerateAdmin(kernel, dlg.SelectedPath, user, pass)
            MessageBox.Show(owner, kernel.WebPath & "admin")
        End Using
    End Sub

    ' The admin area of the exported pages of the web folder.
    Public Sub GenerateAdmin(ByVal kernel As CLMKernel, ByVal adminFiles As String, ByVal user As String, ByVal pass As String)
        Dim gen As New LannoRen.adminGenerator(kernel.ProjectDir, adminFiles, user, pass)
        gen.GenerateAdminEssentials()
        Dim pages() As FileInfo = New DirectoryInfo(kernel.WebPath).GetFiles("*.html")
        For Each f As FileInfo In pages
            gen.GeneratePHPAdminPage(f.Name)
        Next
        gen.GenerateManage(pages)
        gen.writeRedirectIndex()
    End Sub

End Module
