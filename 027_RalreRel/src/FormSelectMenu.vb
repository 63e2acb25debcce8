''' <summary>
''' Chooses a menu template file in the project data folder, or names a new one there.
''' </summary>
Public Class FormSelectMenu
    ' Menu templates are files of their own kind.
    Public Const TemplateExtension As String = ".mnu"
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Private m_scnpath As String

    Public Sub New(ByRef kernel As LMHypKernelWrp9.CLMKernel, ByVal scnPath As String, ByVal currentFile As String)
        MyBase.New()
        InitializeComponent()
        m_kernel = kernel
        m_scnpath = scnPath
        If System.IO.Directory.Exists(scnPath) Then
            For Each f As String In System.IO.Directory.GetFiles(scnPath, "*" & TemplateExtension)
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
            Return TemplatePath(m_scnpath, txtFilename.Text)
        End Get
    End Property

    ' A template's file in the data folder: a name of another kind gets the templates' extension.
    Public Shared Function TemplatePath(ByVal scnPath As String, ByVal name As String) As String
        If Not name.EndsWith(TemplateExtension, StringComparison.OrdinalIgnoreCase) Then name &= TemplateExtension
        Return System.IO.Path.Combine(scnPath, name)
    End Function

    ' No template without a file name.
    Private Sub txtFilename_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFilename.TextChanged
        butOK.Enabled = txtFilename.Text <> ""
    End Sub

    Private Sub lstMenus_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMenus.SelectedIndexChanged
        If lstMenus.SelectedIndex >= 0 Then txtFilename.Text = lstMenus.SelectedItem
    End Sub
End Class
