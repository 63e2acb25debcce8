'edits one FTP connection; a new one is added to the hosting's list
Public Class FormConnection

    Private m_server As DALSATIXHostingServer
    Private m_new As Boolean
    Private m_hosting As DALSATIXHosting

    ''' <summary>
    ''' Only the text boxes are filled here; nothing reaches the server until OK, so closing the
    ''' dialog any other way leaves it unchanged.
    ''' </summary>
    Public Sub New(ByVal server As DALSATIXHostingServer, ByVal proj As LMHypAppWRP9.CLMProject, ByVal isNew As Boolean, ByVal hosting As DALSATIXHosting)
        InitializeComponent()
        m_server = server
        m_new = isNew
        m_hosting = hosting
        txtName.Text = server.displayName
        txtHost.Text = server.host
        txtPort.Text = server.port
        txtUsername.Text = server.username
        txtPassword.Text = server.password
        txtFolder.Text = server.folder
    End Sub

    Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click
        m_server.displayName = txtName.Text
        m_server.host = txtHost.Text
        ' Val reads the leading number of the text, so "21abc" gives 21 and text without digits
        ' gives 0.
        m_server.port = CInt(Val(txtPort.Text))
        m_server.username = txtUsername.Text
        m_server.password = txtPassword.Text
        m_server.folder = txtFolder.Text
        ' Only a new server is added; an edited one is already in the list and would otherwise
        ' appear twice.
        If m_new Then m_hosting.m_servers.Add(m_server)
        DialogResult = DialogResult.OK
    End Sub

End Class
