''' <summary>
''' Tests the publishing code: connection lists kept under the registry key KEY, the upload form
''' opened by LMUploader, the hosting web service calls, the trial-code wizards, the local file
''' listing used by the date filter, and connections imported from other programs. The constructor
''' starts one shared BridgeService behind a loopback proxy, so service calls in every test reach
''' that listener. Modal forms are driven by timers, and message boxes are answered through
''' DialogsTests.Answer. Registry keys a test writes are deleted in its Finally block.
''' </summary>
<Collection("Forms")>
Public Class GalletoTests

    Private Const KEY As String = "Software\DALSATIX\GALLETO"
    ''' <summary>
    ''' Shared because xUnit builds a new instance for each test; the Nothing check in New starts
    ''' the listener only once per run.
    ''' </summary>
    Private Shared m_service As HostingService.BridgeService

    Public Sub New()
        'a proxy setting like the program's sends the bridge addresses to the service stand-in (another port than a running program's)
        If m_service Is Nothing Then
            ' The proxy must be set before Start, which asks DefaultWebProxy where bridge
            ' addresses go and listens on that loopback port, 18732.
            Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:18732")
            m_service = HostingService.BridgeService.Start()
        End If
    End Sub

    Private Shared Function NewProject() As LMHypAppWRP9.CLMProject
        ' A kernel rooted in a new temp folder; ScnPath and WebPath are created because tests
        ' write galleto.ini and index.html straight into them by joining with &, so both paths end
        ' with a separator.
        Dim k As New LMHypKernelWrp9.CLMKernel(Path.Combine(Path.GetTempPath(), "galleto_" & Guid.NewGuid().ToString("N")))
        Directory.CreateDirectory(k.ScnPath)
        Directory.CreateDirectory(k.WebPath)
        Return New LMHypAppWRP9.CLMProject(k)
    End Function

    Private Shared Function KernelOf(ByVal proj As LMHypAppWRP9.CLMProject) As LMHypKernelWrp9.CLMKernel
        Dim k As LMHypKernelWrp9.CLMKernel = Nothing
        ' GetKernel hands the kernel back through its ByRef argument.
        proj.GetKernel(k)
        Return k
    End Function

    <Fact>
    Public Sub PublishShowsSavedChoiceFailsOnLicenceAndSavesIt()
        Dim proj As LMHypAppWRP9.CLMProject = NewProject()
        Dim k As LMHypKernelWrp9.CLMKernel = KernelOf(proj)
        File.WriteAllText(k.WebPath & "index.html", "<html></html>")
        ' An existing galleto.ini with a [Filter] section and an unrelated [Other] section; the
        ' form must show this filter and, once it is cleared, rewrite only Active.
        File.WriteAllText(k.ScnPath & "galleto.ini", "[Filter]" & vbLf & "Active=True" & vbLf & "Date=2024-01-02" & vbLf & "Time=03:04:05" & vbLf & "[Other]" & vbLf & "A=1" & vbLf)
        Dim h As New DALSATIXHosting("", "", proj)
        h.m_servers.Add(New DALSATIXHostingServer("FIRST", "", "ftp.first.example", 21, "ann", "pw1", "/", "/", ConnectionType.CUSTOM, Today))
        h.m_servers.Add(New DALSATIXHostingServer("MY SITE", "", "ftp.mysite.example", 21, "bob", "pw2", "/www", "/www", ConnectionType.CUSTOM, Today))
        ' MY SITE, the second entry, is saved as default, so the form has to select it rather than
        ' the first.
        h.m_defaultCon = "MY SITE"
        Try
            h.Save()
            Dim seen As New List(Of String), state As String = ""
            Dim answer As Timer = DialogsTests.Answer("", DialogResult.OK, seen)
            ' The upload form is modal, so this timer polls every 300 ms until it appears, records
            ' its state, tries an upload, changes the filter and server, then quits.
            Dim t As New Timer With {.Interval = 300}
            AddHandler t.Tick, Sub()
                                   Dim f As FormMain2 = Application.OpenForms.OfType(Of FormMain2)().FirstOrDefault()
                                   If f Is Nothing Then Return
                                   t.Stop()
                                   Dim c = Function(n As String) f.Controls.Find(n, True)(0)
                                   state = String.Join("|", c("ComboBox1").Text, CType(c("ComboBox1"), ComboBox).Items.Count, c("txtHost").Text, c("txtLocalDir").Text,
                                                       CType(c("chkDatetimeFilter"), CheckBox).Checked, CType(c("dtDate"), DateTimePicker).Value.ToString("yyyy-MM-dd"), CType(c("dtTime"), DateTimePicker).Value.ToString("HH:mm:ss"))
                                   ' The upload fails on the FTP control's not-licensed error,
                                   ' shown in one message box that the answer timer closes with
                                   ' OK.
                                   CType(c("ButUpload"), Button).PerformClick()
                                   CType(c("chkDatetimeFilter"), CheckBox).Checked = False
                                   ' Index 0 makes FIRST, whose folder is /, the current server;
                                   ' quitting saves it as the default, as h2 shows below.
                                   CType(c("ComboBox1"), ComboBox).SelectedIndex = 0
                                   CType(c("ButQuit"), Button).PerformClick()
                               End Sub
            t.Start()
            ' UploadSite returns only after ButQuit has closed the form.
            Call New LMUploader().UploadSite(Nothing, k, proj, False)
            answer.Dispose()
            ' The form opened on the saved default, listed both servers, used the kernel's WebPath
            ' as local folder, and restored the filter date and time from galleto.ini.
            Assert.Equal("MY SITE|2|ftp.mysite.example|" & k.WebPath & "|True|2024-01-02|03:04:05", state)
            Assert.Contains("not licensed", seen.Single())
            Dim ini As String = File.ReadAllText(k.ScnPath & "galleto.ini")
            ' Line endings are normalised first; only Active changed, and the other section
            ' survived the rewrite.
            Assert.Contains("Active=False" & vbLf & "Date=2024-01-02" & vbLf & "Time=03:04:05", ini.Replace(vbCrLf, vbLf))
            Assert.Contains("[Other]", ini)
            Dim h2 As New DALSATIXHosting("", "", proj)
            h2.LoadAllServers()
            Assert.Equal("FIRST", h2.m_defaultCon)
            Assert.Equal("/", h2.m_remoteFolder)
            Assert.Equal(2, h2.m_servers.Count)
        Finally
            Registry.CurrentUser.DeleteSubKeyTree(KEY, False)
        End Try
    End Sub

    <Fact>
    Public Sub ConnectionPasswordIsEncryptedInRegistryAndReadBack()
        Dim proj As LMHypAppWRP9.CLMProject = NewProject()
        Dim h As New DALSATIXHosting("", "", proj)
        h.m_servers.Add(New DALSATIXHostingServer("SITE", "site.example", "ftp.site.example", 2121, "bob", "s3cret", "/www", "/", ConnectionType.WEBSOLUTION, New Date(2024, 5, 6)))
        h.m_defaultCon = "SITE"
        Try
            h.Save()
            ' The registry value differs from the plain password, yet Load below gives back
            ' s3cret.
            Assert.NotEqual("s3cret", Registry.CurrentUser.OpenSubKey(KEY & "\Connection1").GetValue("password"))
            Dim h2 As New DALSATIXHosting("", "", proj)
            h2.Load()
            Dim s As DALSATIXHostingServer = h2.m_servers(0)
            ' WEBSOLUTION reads back as 1 through CInt.
            Assert.Equal("SITE|site.example|ftp.site.example|2121|bob|s3cret|/www|/|1|2024-05-06",
                         String.Join("|", s.displayName, s.domain, s.host, s.port, s.username, s.password, s.folder, s.defaultFolder, CInt(s.type), s.creationDate.ToString("yyyy-MM-dd")))
        Finally
            Registry.CurrentUser.DeleteSubKeyTree(KEY, False)
        End Try
    End Sub

    <Fact>
    Public Sub WebSolutionsAnswerIsParsedAndUnknownSerialRefused()
        m_service.AddWebsite("S1", "K1", "my-site.example", "bob", "pw", "ftp.my-site.example", "/www/é")
        Dim h As New DALSATIXHosting("S1", "K1", NewProject())
        h.FetchWebSolutions()
        Dim s As DALSATIXHostingServer = h.m_servers.Cast(Of DALSATIXHostingServer).Single()
        ' The display name is the upper-cased domain, and the port is 21 because the answer
        ' carries none; created_date is the service's current time, hence Today.
        Assert.Equal("MY-SITE.EXAMPLE|my-site.example|ftp.my-site.example|21|bob|pw|/www/é|WEBSOLUTION|" & Today.ToString("yyyy-MM-dd"),
                     String.Join("|", s.displayName, s.domain, s.host, s.port, s.username, s.password, s.folder, s.type, s.creationDate.ToString("yyyy-MM-dd")))
        ' Empty serial and key make the account "/", which the service does not know; its refusal
        ' text ends up in m_lastError and no server is added.
        Dim refused As New DALSATIXHosting("", "", NewProject())
        refused.FetchWebSolutions()
        Assert.Equal(0, refused.m_servers.Count)
        Assert.Equal("Unknown serial number or activation key.", refused.m_lastError)
    End Sub

    <Fact>
    Public Sub TrialWizardRequestsAndActivatesACode()
        Dim wiz As New FormDemoWiz(NewProject())
        wiz.Show()
        Dim seen As New List(Of String)
        Dim answer As Timer = DialogsTests.Answer("", DialogResult.OK, seen)
        wiz.Controls.Find("txtEmail", True)(0).Text = "ann@mail.example"
        wiz.Controls.Find("txtSubDomain", True)(0).Text = "annsite"
        ' The first request reserves annsite and mails a code; the second asks for the same
        ' sub-domain and is refused, giving the second recorded message.
        CType(wiz.Controls.Find("butRequestCode", True)(0), Button).PerformClick()
        CType(wiz.Controls.Find("butRequestCode", True)(0), Button).PerformClick()
        wiz.Controls.Find("txtCode", True)(0).Text = "wrongcode"
        ' A wrong code is refused with the third message; the right code, read from the mail file
        ' after ": ", activates the trial without any further box.
        CType(wiz.Controls.Find("ButOK", True)(0), Button).PerformClick()
        Dim mail As String = File.ReadAllText(Path.Combine(m_service.MailFolder, "ann@mail.example.txt"))
        wiz.Controls.Find("txtCode", True)(0).Text = mail.Substring(mail.IndexOf(": ") + 2).Trim()
        CType(wiz.Controls.Find("ButOK", True)(0), Button).PerformClick()
        answer.Dispose()
        Assert.Equal(3, seen.Count)
        Assert.Contains("This sub-domain is already taken.", seen(1))
        Assert.Contains("Unknown activation code.", seen(2))
        ' The service returns the sub-domain as user name; only its first three letters are
        ' compared.
        Assert.Equal("annsite.sites.example|ann|/www|TRIAL", String.Join("|", wiz.m_server.domain, wiz.m_server.username.Substring(0, 3), wiz.m_server.folder, wiz.m_server.type))
        wiz.Close()
    End Sub

    <Fact>
    Public Sub LocalFilesAreListedWithDatesForTheFilter()
        Dim root As String = Path.Combine(Path.GetTempPath(), "galleto_" & Guid.NewGuid().ToString("N")) & "/"
        Directory.CreateDirectory(root & "sub")
        File.WriteAllText(root & "old.htm", "x")
        File.WriteAllText(root & "sub/new.htm", "xyz")
        ' These dates are set before sub2 and deep.htm are created, and creating sub2 updates
        ' sub's own write time, so of the five entries only old.htm, dated 2020, falls before the
        ' cut-off.
        File.SetLastWriteTime(root & "old.htm", New Date(2020, 1, 1, 10, 0, 0))
        File.SetLastWriteTime(root & "sub/new.htm", New Date(2024, 1, 1, 10, 0, 0))
        Directory.CreateDirectory(root & "sub/sub2")
        File.WriteAllText(root & "sub/sub2/deep.htm", "abcd")
        Dim args As Object() = {Nothing, root}
        ' GetLocalBranch is private and fills its first, ByRef, argument; Invoke writes that value
        ' back into args(0).
        GetType(FormMain).GetMethod("GetLocalBranch", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(New FormMain, args)
        Dim coll As Collection = args(0)
        ' sDate is compared as text, which orders correctly because the format runs from year down
        ' to second; directories are listed with size 0 and names relative to root.
        Dim newer = coll.Cast(Of FormMain.DirEntry).Where(Function(de) de.sDate >= "2023-06-01 00:00:00").Select(Function(de) de.filename & ":" & de.lSize)
        Assert.Equal({"sub:0", "sub\new.htm:3", "sub\sub2:0", "sub\sub2\deep.htm:4"}, newer.OrderBy(Function(x) x).ToArray())
        Assert.Equal(5, coll.Count)
        Directory.Delete(root, True)
    End Sub

    <Fact>
    Public Sub ImportedConnectionsListsEachSource()
        Dim proj As LMHypAppWRP9.CLMProject = NewProject()
        proj.FTPaddress = "ftp.project.example"
        proj.FTPuser = "pat"
        ' Three sources are seeded: another program's registry key, the project's own FTP fields,
        ' and the FTP Site Manager settings, whose password is stored DES-encrypted.
        Dim copy As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\DalsaTix\FTPCoyDirConfiguration")
        copy.SetValue("Server", "ftp.copy.example")
        copy.SetValue("Login", "cid")
        SaveSetting("DALSATIX FTP Site Manager", "Connections", "count", "1")
        SaveSetting("DALSATIX FTP Site Manager", "Connections\Connection1", "HostName", "ftp.manager.example")
        SaveSetting("DALSATIX FTP Site Manager", "Connections\Connection1", "Port", "21")
        SaveSetting("DALSATIX FTP Site Manager", "Connections\Connection1", "Password", New Crypto(Crypto.Providers.DES).Encrypt("mpw", "DalsaTix.GalleTo.Globals"))
        Try
            Dim f As New FormImportedConnections(proj)
            Dim rows = CType(f.Controls.Find("ListView1", True)(0), ListView).Items.Cast(Of ListViewItem)
            ' One row per source, in this order, with the server in the second column.
            Assert.Equal({"FTPCopyDir:ftp.copy.example", "FTP Site Uploader:ftp.project.example", "FTP Site Manager:ftp.manager.example"}, rows.Select(Function(r) r.Text & ":" & r.SubItems(1).Text).ToArray())
            ' The Site Manager password comes back decrypted in the row's connection object.
            Assert.Equal("mpw", CType(rows(2).Tag, DALSATIXHostingServer).password)
        Finally
            Registry.CurrentUser.DeleteSubKeyTree("Software\DalsaTix\FTPCoyDirConfiguration", False)
            ' DeleteSetting removes the whole Site Manager section written by SaveSetting.
            DeleteSetting("DALSATIX FTP Site Manager")
        End Try
    End Sub

    <Fact>
    Public Sub RefusedTrialCodeLeavesTheWizardOpen()
        ' Both trial forms must behave alike: a refused code shows a message and keeps the form
        ' open.
        For Each wiz As Form In {New FormDemoWiz(NewProject()), New FormSubDomain(NewProject())}
            Dim seen As New List(Of String)
            Dim answer As Timer = DialogsTests.Answer("", DialogResult.OK, seen)
            Dim clicks As Integer = 0
            Dim drive As New Timer With {.Interval = 300}
            AddHandler drive.Tick, Sub()
                                       ' While a message box is up, this timer waits and leaves
                                       ' the box to the answer timer, so each tick takes one step.
                                       If Application.OpenForms.Cast(Of Form).Any(Function(f) f.GetType().Name = "MessageBoxForm") Then Return
                                       ' The first tick clicks OK with an empty code and the
                                       ' second with a wrong code, each refused with one message;
                                       ' the third sets Cancel, which closes the modal wizard so
                                       ' ShowDialog returns.
                                       If clicks = 2 Then wiz.DialogResult = DialogResult.Cancel : Return
                                       wiz.Controls.Find("txtCode", True)(0).Text = If(clicks = 0, "", "wrongcode")
                                       clicks += 1
                                       CType(wiz.Controls.Find("ButOK", True)(0), Button).PerformClick()
                                   End Sub
            drive.Start()
            Dim result As DialogResult = wiz.ShowDialog()
            drive.Dispose()
            answer.Dispose()
            Assert.Equal({2, DialogResult.Cancel}, {clicks, result})
            Assert.Equal(2, seen.Count)
        Next
    End Sub

End Class
