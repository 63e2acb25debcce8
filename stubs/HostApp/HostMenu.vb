' Host stand-in: the other host entry points of the parts, offered from the Host menu.
Public Module HostMenu

    Public Sub Fill(ByVal menu As ToolStripMenuItem, ByVal page As HostPage, ByVal owner As Form)
        Dim kernel As CLMKernel = page.Kernel
        menu.DropDownItems.Add("&Palette...", Nothing, Sub() ShowPalette(kernel, owner))
        menu.DropDownItems.Add("P&ublish...", Nothing,
            Sub()
                Directory.CreateDirectory(kernel.ScnPath)
                Call New GALLETO.LMUploader().UploadSite(owner, kernel, New LMHypAppWRP9.CLMProject(kernel), False)
            End Sub)
        menu.DropDownItems.Add("Imported &connections...", Nothing, Sub() Call New GALLETO.FormImportedConnections(New LMHypAppWRP9.CLMProject(kernel)).ShowDialog(owner))
        menu.DropDownItems.Add("&Trial hosting...", Nothing, Sub() ShowServer(New GALLETO.FormDemoWiz(New LMHypAppWRP9.CLMProject(kernel)), owner))
        menu.DropDownItems.Add("&Sub-domain...", Nothing, Sub() ShowServer(New GALLETO.FormSubDomain(New LMHypAppWRP9.CLMProject(kernel)), owner))
        menu.DropDownItems.Add("&Admin area...", Nothing, Sub() GenerateAdmin(kernel, owner))
        menu.DropDownItems.Add("Link (RSS editor)...", Nothing, Sub() ShowText(New RSSEditor.FormLink(NewOwner(kernel)), "tbLink", owner))
        menu.DropDownItems.Add("Link (blog view)...", Nothing, Sub() ShowText(New LMBView.FormLink(NewOwner(kernel)), "tbLink", owner))
        menu.DropDownItems.Add("RSS name...", Nothing, Sub() ShowText(New BELVOTO.FormRSSName(NewOwner(kernel)), "txtRSSName", owner))
    End Sub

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
            Dim gen As New LannoRen.adminGenerator(kernel.ProjectDir, dlg.SelectedPath, user, pass)
            gen.GenerateAdminEssentials()
            Dim pages() As FileInfo = New DirectoryInfo(kernel.WebPath).GetFiles("*.html")
            For Each f As FileInfo In pages
                gen.GeneratePHPAdminPage(f.Name)
            Next
            gen.GenerateManage(pages)
            gen.writeRedirectIndex()
            MessageBox.Show(owner, kernel.WebPath & "admin")
        End Using
    End Sub

End Module
