'upload dialog on a saved connection
Public Class FormMain2

    Public m_hosting As DALSATIXHosting

    Public Sub New(ByVal hosting As DALSATIXHosting, ByVal licence As LMHypAppWRP9.CLMLicence)
        MyBase.New()
        InitializeComponent()
        m_hosting = hosting
        ' With no explicit selection, the connection named in galleto.ini is preselected.
        FillServers(Nothing)
    End Sub

    ''' <summary>
    ''' Rebuilds the combo from the hosting's list. An explicit server is matched by reference.
    ''' Otherwise every server whose display name equals m_defaultCon is selected in turn, so the
    ''' last such match wins. With no match the first item is chosen, and an empty list selects
    ''' nothing.
    ''' </summary>
    Private Sub FillServers(ByVal selected As DALSATIXHostingServer)
        ComboBox1.Items.Clear()
        For Each s As DALSATIXHostingServer In m_hosting.m_servers
            ComboBox1.Items.Add(s)
            If s Is selected Or (selected Is Nothing And s.displayName = m_hosting.m_defaultCon) Then ComboBox1.SelectedItem = s
        Next
        If ComboBox1.SelectedIndex = -1 And ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Also fires while FillServers reselects, so the upload boxes always show the current server.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim s As DALSATIXHostingServer = CType(ComboBox1.SelectedItem, DALSATIXHostingServer)
        txtHost.Text = s.host
        txtPort.Text = s.port
        txtUsername.Text = s.username
        txtPassword.Text = s.password
        txtRemoteDir.Text = s.folder
    End Sub

    Private Sub ButNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButNew.Click, ButEdit.Click
        Dim s As DALSATIXHostingServer = CType(ComboBox1.SelectedItem, DALSATIXHostingServer)
        ' Edit falls back to creating a server when nothing is selected; a new server starts on
        ' port 21, CUSTOM type, with the current time as its creation date.
        Dim isNew As Boolean = sender Is ButNew Or s Is Nothing
        If isNew Then s = New DALSATIXHostingServer("", "", "", 21, "", "", "", "", ConnectionType.CUSTOM, Now)
        ' After OK the combo is rebuilt and the new or edited server is reselected by reference.
        If New FormConnection(s, m_hosting.m_proj, isNew, m_hosting).ShowDialog(Me) = DialogResult.OK Then FillServers(s)
    End Sub

    Private Sub chkDatetimeFilter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDatetimeFilter.CheckedChanged
        ' Keeps the check box and the two radio buttons in step: checked selects the date filter,
        ' unchecked selects all files.
        radByDateTime.Checked = chkDatetimeFilter.Checked
        radAllFiles.Checked = Not chkDatetimeFilter.Checked
    End Sub

End Class
