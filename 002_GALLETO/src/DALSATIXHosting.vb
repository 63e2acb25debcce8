Imports System
Imports System.IO
Imports System.Threading
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports Microsoft.Win32


''' <summary>
''' Holds one FTP connection entry as a plain set of public fields. Entries come from the registry,
''' the project settings, the web service or other local tools, and all of them end up in
''' DALSATIXHosting.m_servers.
''' </summary>
Public Class DALSATIXHostingServer

    Public displayName As String
    Public domain As String
    Public host As String
    Public port As Integer
    Public username As String
    ''' <summary>
    ''' Kept as plain text in memory; Save encrypts it only when writing to the registry.
    ''' </summary>
    Public password As String
    Public folder As String
    Public defaultFolder As String
    ''' <summary>
    ''' Web fetches merge only into entries whose type is WEBSOLUTION, and Save stores this as its
    ''' integer value.
    ''' </summary>
    Public type As ConnectionType
    ''' <summary>
    ''' Left at Date.MinValue for entries that do not come from the web service; Save keeps only the
    ''' date part, as yyyy-MM-dd.
    ''' </summary>
    Public creationDate As DateTime

    Public Sub New(ByVal p_displayName As String, ByVal p_domain As String, ByVal p_host As String, ByVal p_port As Integer, ByVal p_username As String, ByVal p_password As String, ByVal p_folder As String, ByVal p_defaultFolder As String, ByVal p_type As ConnectionType, ByVal p_creation As DateTime)
        displayName = p_displayName
        domain = p_domain
        host = p_host
        port = p_port
        username = p_username
        password = p_password
        folder = p_folder
        defaultFolder = p_defaultFolder
        type = p_type
        creationDate = p_creation
    End Sub

    'used for combo list display
    Public Overrides Function ToString() As String
        Return displayName
    End Function

End Class

Partial Public Class DALSATIXHosting

    ''' <summary>
    ''' Cleared at the start of each web fetch and set only to the server's error message. A timeout
    ''' or other WebException leaves it empty, so this field alone does not show a network failure.
    ''' </summary>
    Public m_lastError As String = ""
    ''' <summary>
    ''' Ordered list of DALSATIXHostingServer entries. Save numbers its registry subkeys by this
    ''' order, and web fetches merge into it by domain.
    ''' </summary>
    Public m_servers As New ArrayList
    ''' <summary>
    ''' Shared DES helper. Save encrypts passwords with it and LoadSiteManagerServers decrypts with
    ''' it, and each passes its own second argument.
    ''' </summary>
    Public g_crypto As New Crypto(Crypto.Providers.DES)
    ''' <summary>
    ''' Display name of the server chosen in the dialog. The uploader sets it after the dialog
    ''' closes, and Save trims it and writes it to the project ini file.
    ''' </summary>
    Public m_defaultCon As String
    Public m_remoteFolder As String = ""

    ''' <summary>
    ''' Serial and key are appended unescaped as path segments of the account lookup URL in
    ''' FetchWebSolutions.
    ''' </summary>
    Private m_serial As String
    Private m_key As String
    Public m_proj As LMHypAppWRP9.CLMProject

    Public Sub New(ByVal serial As String, ByVal key As String, ByVal proj As LMHypAppWRP9.CLMProject)
        m_serial = serial
        m_key = key
        m_proj = proj
    End Sub

    ''' <summary>
    ''' Replaces the list with a new one before filling it, so repeated calls do not pile up
    ''' entries. Web accounts are fetched after the stored ones, so a returned domain updates a
    ''' matching WEBSOLUTION entry instead of being added a second time.
    ''' </summary>
    Public Sub LoadAllServers()
        'reset list
        m_servers = New ArrayList

        'load previous connections
        Me.Load()
        'look for web solutions
        Me.FetchWebSolutions()
    End Sub

    ''' <summary>
    ''' Writes the whole list to the registry and the chosen connection to the project's ini file.
    ''' </summary>
    Public Sub Save()

        'save all servers to registry
        Dim k As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\DALSATIX\GALLETO")
        Dim kk As RegistryKey
        Dim s As DALSATIXHostingServer
        Dim iloc As Integer = 1

        'save servers count
        k.SetValue("count", Me.m_servers.Count)

        For Each s In m_servers
            kk = k.CreateSubKey("Connection" + iloc.ToString)
            kk.SetValue("displayName", s.displayName)
            kk.SetValue("domain", s.domain)
            kk.SetValue("host", s.host)
            kk.SetValue("port", s.port)
            kk.SetValue("username", s.username)
            'encypt pwd
            kk.SetValue("password", g_crypto.Encrypt(s.password, "Password"))
            kk.SetValue("folder", s.folder)
            kk.SetValue("defaultFolder", s.defaultFolder)
            kk.SetValue("type", CInt(s.type))
            ' Only the date is stored; the time of day is dropped.
            kk.SetValue("creationDate", s.creationDate.ToString("yyyy-MM-dd"))


            kk.Close()
            iloc = iloc + 1
        Next
        k.Close()

        'save project connection to ini file in XML\0.scn\galleto.ini
        Dim kernel As LMHypKernelWrp9.CLMKernel
        ' The kernel supplies the scene folder path. The file name is appended with no separator
        ' added, so ScnPath has to end with one.
        m_proj.GetKernel(kernel)
        Dim f As String = kernel.ScnPath + "galleto.ini"
        m_defaultCon = m_defaultCon.Trim
        ' LMUploader reads and writes the Filter section of this same galleto.ini, so both
        ' sections live in one file.
        WritePrivateProfileString("Connection", "DisplayName", m_defaultCon, f)
        WritePrivateProfileString("Connection", "RemoteFolder", m_remoteFolder, f)

    End Sub

    Public Sub LoadProjectConnection()
        If Me.m_proj.FTPaddress <> "" And Me.m_proj.FTPaddress <> "ftp://" Then
            'connection set in project /publication properties
            'load ftp connection
            Dim sv As New DALSATIXHostingServer( _
                Me.m_proj.FTPaddress, Me.m_proj.FTPaddress, Me.m_proj.FTPaddress, Me.m_proj.FTPport, _
                Me.m_proj.FTPuser, Me.m_proj.FTPpassword, Me.m_proj.FTPremotedir, Me.m_proj.FTPremotedir, _
                ConnectionType.CUSTOM, Date.MinValue)
            Me.m_servers.Add(sv)
        End If
    End Sub

    ''' <summary>
    ''' Imports the single connection cached by the FTPCopyDir tool when its registry key exists;
    ''' the key is opened read-only.
    ''' </summary>
    Public Sub LoadFTPCopyDirConnection()
        'check ftp copydir cache
        Dim key As Microsoft.Win32.RegistryKey = Registry.CurrentUser.OpenSubKey("Software\DalsaTix\FTPCoyDirConfiguration", False)
        If Not key Is Nothing Then
            Dim server As New DALSATIXHostingServer("", "", "", 21, "", "", "", "", ConnectionType.CUSTOM, Date.MinValue)
            ' Each value is read in its own Try, so a missing or unconvertible value keeps the
            ' empty default for that field and the other values are still read.
            Try
                server.host = key.GetValue("Server")
            Catch
            End Try
            Try
                server.username = key.GetValue("Login")
            Catch
            End Try
            Try
                ' Stored exactly as read from the registry, with no decryption.
                server.password = key.GetValue("Password")
            Catch
            End Try
            Try
                server.folder = key.GetValue("ServerPath")
                server.defaultFolder = server.folder
            Catch
            End Try
            server.domain = ""
            server.displayName = "DALSATIX FTPCopyDir"
            ' The port is fixed at 21 whatever the cache holds.
            server.port = 21
            Me.m_servers.Add(server)
            key.Close()
        End If
    End Sub

    ''' <summary>
    ''' Queries the account web service with the licence serial and key and merges the returned
    ''' accounts into m_servers. A wait form covers the blocking request, and the Finally block
    ''' always removes it.
    ''' </summary>
    Public Sub FetchWebSolutions()
        Dim wait_form As FormWait = New FormWait
        wait_form.Show()
        ' Lets the wait form paint before the request blocks the UI thread.
        Application.DoEvents()
        Try


            m_lastError = ""
            'default en
            Dim m_lang As String = "en"
            ' Only French, Spanish, Dutch and German get their own code. Any other UI language,
            ' for example "it", falls back to "en".
            Dim t As String = Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName
            If t = "fr" Then
                m_lang = "fr"
            ElseIf t = "es" Then
                m_lang = "es"
            ElseIf t = "nl" Then
                m_lang = "nl"
            ElseIf t = "de" Then
                m_lang = "de"
            Else
                m_lang = "en"
            End If
            'DALSATIX Web Solution
            Dim getAccountWebsitesUrl As String = "http://bridge.example/bridge/wc/getAccountWebsites/" + m_lang + "/" + m_serial + "/" + m_key
            Dim getReq As WebRequest = WebRequest.Create(getAccountWebsitesUrl)
            ' Given in milliseconds, so the request gives up after ten seconds; the WebException
            ' that follows is swallowed below.
            getReq.Timeout = 10000
            Try
                Dim getResp As WebResponse = getReq.GetResponse()
                Dim getResult As String
                Try
                    Dim getReader As StreamReader = New StreamReader(getResp.GetResponseStream())
                    getResult = getReader.ReadToEnd()

                    'close connections
                    getReader.Close()
                Finally
                    getResp.Close()
                End Try

                'parse result
                Dim myreg As Regex = New Regex("\\[uU]([0-9A-Fa-f]{4})")
                getResult = myreg.Replace(getResult, Function(match As Match) ChrW(Integer.Parse(match.Value.Substring(2), System.Globalization.NumberStyles.HexNumber)).ToString())
                Dim sa As StringArray = New StringArray(getResult)
                ' The line at the success tag decides the path; any text there that contains
                ' "true" counts as success.
                Dim i As Integer = sa.LocateTag("success")
                Dim s As String = sa(i)
                Dim accounts As ArrayList
                Dim account As DALSATIXHostingServer
                Dim b As Boolean

                If s.Contains("true") Then
                    accounts = Me.ParseJSON(sa, ConnectionType.WEBSOLUTION)
                    For Each account In accounts
                        b = False
                        For Each ftp As DALSATIXHostingServer In m_servers
                            ' Merging is by domain and only against WEBSOLUTION entries. A match
                            ' keeps the existing display name, folder and type and refreshes the
                            ' connection details and creation date. Every matching entry is
                            ' updated, not just the first.
                            If account.domain = ftp.domain And ftp.type = ConnectionType.WEBSOLUTION Then
                                'found the same domain
                                b = True
                                ftp.host = account.host
                                ftp.port = account.port
                                ftp.username = account.username
                                ftp.password = account.password
                                ftp.defaultFolder = account.defaultFolder
                                ftp.creationDate = account.creationDate

                            End If
                        Next
                        ' Accounts with no matching domain are appended with their WEBSOLUTION
                        ' type.
                        If b = False Then
                            'new entry
                            m_servers.Add(account)
                        End If
                    Next
                Else
                    'error message
                    s = sa(i + 1)
                    ' The message is read from the element after the success one. The "message":
                    ' prefix and the surrounding quotes are stripped, so "message": "Bad key"
                    ' becomes Bad key.
                    s = s.Replace("""message"": ", "")
                    s = s.Trim(Chr(34))
                    m_lastError = s
                End If
            Catch wex As WebException
            End Try
        Finally
            wait_form.Hide()
            wait_form.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same flow as FetchWebSolutions, but calls the trial activation endpoint with a
    ''' code and parses the accounts as TRIAL.
    ''' </summary>
    Public Sub FetchDemoHosting(ByVal code As String)
        Dim wait_form As FormWait = New FormWait
        wait_form.Show()
        Application.DoEvents()
        Try


            m_lastError = ""
            'default en
            Dim m_lang As String = "en"
            Dim t As String = Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName
            If t = "fr" Then
                m_lang = "fr"
            ElseIf t = "es" Then
                m_lang = "es"
            ElseIf t = "nl" Then
                m_lang = "nl"
            ElseIf t = "de" Then
                m_lang = "de"
            Else
                m_lang = "en"
            End If
            'DALSATIX Web Solution
            Dim getAccountWebsitesUrl As String = "http://bridge.example/bridge/wcdemo/activatehostingtrial/" + m_lang + "/" + code.ToLower
            Dim getReq As WebRequest = WebRequest.Create(getAccountWebsitesUrl)
            getReq.Timeout = 10000
            Try
                Dim getResp As WebResponse = getReq.GetResponse()
                Dim getReader As StreamReader = New StreamReader(getResp.GetResponseStream())
                Dim getResult As String = getReader.ReadToEnd()

                'close connections
                getResp.Close()
                getReader.Close()

                'parse result
                Dim myreg As Regex = New Regex("\\[uU]([0-9A-Fa-f]{4})")
                getResult = myreg.Replace(getResult, Function(match As Match) ChrW(Integer.Parse(match.Value.Substring(2), System.Globalization.NumberStyles.HexNumber)).ToString())
                Dim sa As StringArray = New StringArray(getResult)
                Dim i As Integer = sa.LocateTag("success")
                Dim s As String = sa(i)
                Dim accounts As ArrayList
                Dim account As DALSATIXHostingServer
                Dim b As Boolean

                If s.Contains("true") Then
                    accounts = Me.ParseJSON(sa, ConnectionType.TRIAL)
                    For Each account In accounts
                        b = False
                        For Each ftp As DALSATIXHostingServer In m_servers
                            ' A match still requires an existing WEBSOLUTION entry. A trial domain
                            ' already present as a web solution updates that entry, while a TRIAL
                            ' entry added earlier is never matched and is appended again on a
                            ' later call.
                            If account.domain = ftp.domain And ftp.type = ConnectionType.WEBSOLUTION Then
                                'found the same domain
                                b = True
                                ftp.host = account.host
                                ftp.port = account.port
                                ftp.username = account.username
                                ftp.password = account.password
                                ftp.defaultFolder = account.defaultFolder
                                ftp.creationDate = account.creationDate

                            End If
                        Next
                        If b = False Then
                            'new entry
                            m_servers.Add(account)
                        End If
                    Next
                Else
                    'error message
                    s = sa(i + 1)
                    s = s.Replace("""message"": ", "")
                    s = s.Trim(Chr(34))
                    m_lastError = s
                End If
            Catch wex As WebException
            End Try

        Finally
            wait_form.Hide()
            wait_form.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Walks the response line by line. A line ending in ": {" opens an account block unless it
    ''' mentions dalsatix.request, and the lines up to the next one containing "}" supply that
    ''' account's fields.
    ''' </summary>
    Private Function ParseJSON(ByRef sa As StringArray, ByVal contype As ConnectionType) As ArrayList

        Dim i As Integer
        Dim ret As New ArrayList
        i = 0
        While (i < sa.Count)
            'should be at account node
            Dim s As String = sa(i)
            'should be at account name
            If s.EndsWith(": {") And Not s.Contains("dalsatix.request") Then
                Dim username As String
                Dim password As String
                Dim host As String
                Dim folder As String
                Dim j As Integer
                Dim created As DateTime
                Dim tmp As String
                Dim date1() As String
                Dim datei As Integer

                ' Strips quotes, spaces, colons and braces from both ends, so "mysite.example": {
                ' becomes mysite.example.
                Dim account As String = s.Trim(Chr(34), " "c, ":"c, "{"c)
                username = ""
                password = ""
                host = ""
                folder = ""
                For j = i + 1 To sa.Count - 1
                    s = sa(j)
                    ' Any line containing "}" closes the block. i jumps to that line so the outer
                    ' loop resumes after the block instead of scanning its lines again.
                    If s.Contains("}") Then
                        'end of account block
                        i = j
                        ' Blocks without a username are dropped. Kept ones get the upper-cased
                        ' name as display name, the name as domain, port 21, and the same folder
                        ' as both current and default.
                        If username <> "" Then
                            ret.Add(New DALSATIXHostingServer(account.ToUpper, account, host, 21, username, password, folder, folder, contype, created))
                        End If
                        Exit For
                    Else
                        ' Keys are tested in this order, and the first match decides which field a
                        ' line sets.
                        If s.Contains("username"": ") Then
                            username = sa.ParseValue(s)
                        ElseIf s.Contains("password"": ") Then
                            password = sa.ParseValue(s)
                        ElseIf s.Contains("host"": ") Or s.Contains("server"": ") Then
                            host = sa.ParseValue(s)
                        ElseIf s.Contains("folder"": ") Or s.Contains("remotefolder"": ") Then
                            folder = sa.ParseValue(s)
                            ' Undoes JSON slash escaping, so "\/www\/" becomes "/www/".
                            folder = folder.Replace("\/", "/")
                        ElseIf s.Contains("created_date"": ") Or s.Contains("createdDate"": ") Then
                            tmp = sa.ParseValue(s)
                            datei = tmp.IndexOf(" ")
                            If datei <> -1 Then
                                'strip hour from date
                                tmp = tmp.Substring(0, datei)
                            End If
                            date1 = tmp.Split("-"c)
                            ' A value such as "d-m-y hh:mm" is cut at the space and split on
                            ' dashes. Part 2 is read as the year, part 1 as the month and part 0
                            ' as the day.
                            created = New DateTime(CInt(date1(2)), CInt(date1(1)), CInt(date1(0)))
                        ElseIf s.Contains("subdomain"": ") Then
                            'trial only
                            account = sa.ParseValue(s)
                            account += ".sites.example"
                        End If
                    End If
                Next
            End If
            i = i + 1
        End While

        Return ret

    End Function

    ''' <summary>
    ''' Imports connections saved by the DALSATIX FTP Site Manager through VB's GetSetting store,
    ''' numbered Connection1 to Connection{count}. When no count is stored, the default "0" adds
    ''' nothing.
    ''' </summary>
    Public Sub LoadSiteManagerServers()
        'check if DALSATIXSiteManager servers installed
        Dim server As DALSATIXHostingServer
        Dim count As Integer = CInt(GetSetting("DALSATIX FTP Site Manager", "Connections", "count", "0"))
        Dim i As Integer
        For i = 1 To count
            server = New DALSATIXHostingServer("", "", "", 21, "", "", "", "", ConnectionType.CUSTOM, Date.MinValue)
            server.displayName = GetSetting("DALSATIX FTP Site Manager", "Connections\Connection" & i, "EntryName", "")
            server.domain = ""
            server.host = GetSetting("DALSATIX FTP Site Manager", "Connections\Connection" & i, "HostName", "")
            server.port = CInt(GetSetting("DALSATIX FTP Site Manager", "Connections\Connection" & i, "Port", ""))
            server.username = GetSetting("DALSATIX FTP Site Manager", "Connections\Connection" & i, "Username", "")
            ' Decrypted with the shared DES helper but with a second argument that differs from
            ' the one Save passes.
            server.password = g_crypto.Decrypt(GetSetting("DALSATIX FTP Site Manager", "Connections\Connection" & i, "Password", ""), "DalsaTix.GalleTo.Globals")
            server.folder = GetSetting("DALSATIX FTP Site Manager", "Connections\Connection" & i, "RemoteDir", "")
            ' The default folder copies the stored remote directory because this source keeps only
            ' one folder.
            server.defaultFolder = server.folder
            Me.m_servers.Add(server)
        Next
    End Sub


End Class
