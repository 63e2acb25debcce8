' Lets the user pick a web page file and puts its path, relative to the project file's folder,
' into tbLink. It reads the project filename from the FormApp given to the constructor and shares
' that form's last-used link folder, so the next dialog opens where the last pick was made.
Partial Public Class FormLink

    Private m_formapp As FormApp

    Public Sub New(ByRef f As FormApp)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        m_formapp = f

    End Sub

    Private Sub ButItemLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButLink.Click
        Dim s As String = "(*.htm,*.html,*.asp,*.php)|*.htm;*.html;*.asp;*.php|(*.*)|*.*"
        Dim ob As OpenFileDialog
        ob = New OpenFileDialog
        ob.InitialDirectory = m_formapp.m_path_link
        ob.RestoreDirectory = True
        ob.AddExtension = True
        ob.CheckFileExists = True
        ob.CheckPathExists = True
        ob.Filter = s
        ob.Multiselect = False
        ob.ShowReadOnly = False
        ob.ValidateNames = True
        ob.ShowDialog(Parent)
        Dim file As String = ob.FileName
        ob.Dispose()
        ' A cancelled dialog leaves FileName empty, so the text box stays unchanged.
        If file = "" Then Exit Sub
        Dim fidest As System.IO.FileInfo
        fidest = New IO.FileInfo(file)
        ' The folder is remembered even when the file is rejected below.
        m_formapp.m_path_link = fidest.DirectoryName

        Dim fisource As System.IO.FileInfo = New IO.FileInfo(m_formapp.m_filename)
        ' InStr gives 1 only when the file's folder is the project folder or lies under it.
        Dim res As Integer = InStr(fidest.DirectoryName & IO.Path.DirectorySeparatorChar, fisource.DirectoryName.TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar)
        If res <> 1 Then
            MsgBox("lnik file must be under the project folder")
            Exit Sub
        End If
        Dim rellink As String = Mid(file, fisource.DirectoryName.Length + 2)
        tbLink.Text = "./" & rellink.Replace("\", "/")
    End Sub

End Class
