''' <summary>
''' Chooses a menu template file in the project data folder, or names a new one there.
''' </summary>
Public Class FormSelectMenu
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Private m_scnpath As String

    Public Sub New(ByRef kernel As LMHypKernelWrp9.CLMKernel, ByVal scnPath As String, ByVal currentFile As String)
        MyBase.New()
        InitializeComponent()
        m_kernel = kernel
        m_scnpath = scnPath
        ' the templates share the extension of the current one
        Dim ext As String = System.IO.Path.GetExtension(currentFile)
        If System.IO.Directory.Exists(scnPath) Then
            For Each f As String In System.IO.Directory.GetFiles(scnPath, "*" & If(ext = "", ".*", ext))
                lstMenus.Items.Add(System.IO.Path.GetFileName(f))
            Next
        End If
        txtFilename.Text = System.IO.Path.GetFileName(currentFile)
        lstMenus.SelectedIndex = lstMenus.Items.IndexOf(txtFilename.Text)
        VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

    Public ReadOnly Property Filename() As String
        Get
            If txtFilename.Text = "" Then Return ""
            Return System.IO.Path.Combine(m_scnpath, txtFilename.Text)
        End Get
    End Property

    Private Sub lstMenus_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMenus.SelectedIndexChanged
        If lstMenus.SelectedIndex >= 0 Then txtFilename.Text = lstMenus.SelectedItem
    End Sub
End Class
