' Shows a dialog that lists server connections gathered from four sources, one row per server,
' labelled with its source and showing host, port, username and folder. The constructor builds one
' DALSATIXHosting object from the licence and project, then calls its four loaders in turn, each
' filling the shared m_servers list. Each row's Tag holds its server object so the caller can read
' the chosen connection after the dialog closes with OK.
Imports LMHypAppWRP9
Imports System.Resources

Public Class FormImportedConnections
    ''' <summary>
    ''' Looks up localized messages under the base name GALLETO.strings in this assembly.
    ''' </summary>
    Dim m_resman As New ResourceManager("GALLETO.strings", Me.GetType().Assembly)

    Public Sub New(ByVal proj As CLMProject)
        ' Cet appel est requis par le Concepteur.
        InitializeComponent()

        Dim wmm As DALSATIXHosting


        Dim oLicence As New CLMLicence
        Dim lresp As Integer
        lresp = oLicence.IsValid(0)
        ' The licence serial number and activation key, with the project, set up the one hosting
        ' object used by all four loaders.
        wmm = New DALSATIXHosting(oLicence.GetSerialNumber(), oLicence.GetActivationKey(), proj)

        'On charge tout
        wmm.LoadFTPCopyDirConnection()
        For Each server As DALSATIXHostingServer In wmm.m_servers
            Dim item As ListViewItem = ListView1.Items.Add("FTPCopyDir")
            item.SubItems.Add(server.host)
            item.SubItems.Add(server.port.ToString())
            item.SubItems.Add(server.username)
            item.SubItems.Add(server.folder)
            ' Keeps the server object itself, so the caller does not need to rebuild it from the
            ' displayed text.
            item.Tag = server
        Next
        ' A fresh list before each loader keeps servers already listed out of the next loop's
        ' rows.
        wmm.m_servers = New ArrayList
        wmm.LoadProjectConnection()
        For Each server As DALSATIXHostingServer In wmm.m_servers
            Dim item As ListViewItem = ListView1.Items.Add("FTP Site Uploader")
            item.SubItems.Add(server.host)
            item.SubItems.Add(server.port.ToString())
            item.SubItems.Add(server.username)
            item.SubItems.Add(server.folder)
            item.Tag = server
        Next
        wmm.m_servers = New ArrayList
        wmm.LoadSiteManagerServers()
        For Each server As DALSATIXHostingServer In wmm.m_servers
            Dim item As ListViewItem = ListView1.Items.Add("FTP Site Manager")
            item.SubItems.Add(server.host)
            item.SubItems.Add(server.port.ToString())
            item.SubItems.Add(server.username)
            item.SubItems.Add(server.folder)
            item.Tag = server
        Next
        wmm.m_servers = New ArrayList
        wmm.FetchWebSolutions()
        For Each server As DALSATIXHostingServer In wmm.m_servers
            Dim item As ListViewItem = ListView1.Items.Add("Web Solution")
            item.SubItems.Add(server.host)
            item.SubItems.Add(server.port.ToString())
            item.SubItems.Add(server.username)
            item.SubItems.Add(server.folder)
            item.Tag = server
        Next

    End Sub

    Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click
        ' With no selection, the message is shown and DialogResult stays unset, so the dialog
        ' remains open.
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox(m_resman.GetString("RES_SELECT1CON"))
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
    Private Sub ButQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButQuit.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ' Only acts when exactly one row is selected, then reuses the OK button's logic.
        If ListView1.SelectedItems.Count = 1 Then
            ButOK_Click(Nothing, Nothing)
        End If
    End Sub
End Class
