''' <summary>
''' Lists the palette files of the application library (Lib\Palettes next to the executable).
''' </summary>
Public Class FormSelectPalette
    Private m_kernel As LMHypKernelWrp9.CLMKernel

    Public Sub New(ByRef kernel As LMHypKernelWrp9.CLMKernel)
        MyBase.New()
        InitializeComponent()
        m_kernel = kernel
        Dim fi As New System.IO.FileInfo(Application.ExecutablePath)
        Dim dir As String = System.IO.Path.Combine(fi.DirectoryName, "Lib", "Palettes")
        ' Lists every file in the folder itself, whatever its extension, without sub-folders.
        If System.IO.Directory.Exists(dir) Then ListBoxPalettes.Items.AddRange(System.IO.Directory.GetFiles(dir))
        ' Preselects the kernel's current palette only when its path string matches an entry
        ' exactly.
        ListBoxPalettes.SelectedIndex = ListBoxPalettes.Items.IndexOf(m_kernel.PaletteFilename)
        VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        ' OK closes the dialog only when a palette is selected.
        If ListBoxPalettes.SelectedIndex >= 0 Then Me.DialogResult = DialogResult.OK
    End Sub
End Class
