' Lets the user pick a web page and puts into tbLink its path relative to the parent form's
' document folder, refusing files outside that folder tree; the parent, held as Object, is reached
' by late binding, which Option Strict Off allows.
Option Strict Off
Option Explicit On
Public Class FormLink
    Dim m_formparent As Object

    Public Sub New(ByRef f As Object)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        m_formparent = f
    End Sub

    Private Sub ButItemLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButLink.Click
        Dim ffilter As String = "(*.htm,*.html,*.asp,*.php)|*.htm;*.html;*.asp;*.php|(*.*)|*.*"
        Dim openfile As New OpenFileDialog
        openfile.InitialDirectory = m_formparent.m_path_link
        openfile.RestoreDirectory = True

        openfile.AddExtension = True
        openfile.CheckFileExists = True
        openfile.CheckPathExists = True
        openfile.Filter = ffilter
        openfile.Multiselect = False
        openfile.ShowReadOnly = False
        openfile.ValidateNames = True
        openfile.ShowDialog(Me.Parent)

        Dim fname As String = openfile.FileName
        openfile.Dispose()
        ' Cancelling leaves FileName empty, so tbLink stays unchanged.
        If fname = "" Then Exit Sub
        Dim fidest As IO.FileInfo = New IO.FileInfo(fname)
        ' Saved before the folder check, so even a rejected pick becomes the next start folder.
        m_formparent.m_path_link = fidest.DirectoryName

        Dim fisource As IO.FileInfo = New IO.FileInfo(m_formparent.m_filename)

        ' Only 1 means the picked folder is the document's folder or lies under it.
        Dim res As Integer = InStr(fidest.DirectoryName & IO.Path.DirectorySeparatorChar, fisource.DirectoryName & IO.Path.DirectorySeparatorChar)
        If res <> 1 Then
            MsgBox(m_formparent.m_ResMan.GetString("RES_BADLINKPATH"), MsgBoxStyle.Exclamation Or MsgBoxStyle.RetryCancel, m_formparent.m_ResMan.GetString("RES_ERROR"))
            Exit Sub
        End If
        ' Adding 2 skips the document folder and its separator: document in C:\site, pick
        ' C:\site\a\b.htm gives a\b.htm, then ./a/b.htm.
        Dim rellink As String = Mid$(fname, fisource.DirectoryName.Length + 2)
        Me.tbLink.Text = "./" & rellink.Replace("\", "/")
    End Sub
End Class
