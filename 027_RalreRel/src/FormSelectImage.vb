''' <summary>
''' Picks an image of the application library (Lib\Images next to the executable). A library image
''' may come with mask zones, listed in a file named as the image plus ".msk", one
''' "colour filename" line a zone, the file relative to the image's folder.
''' </summary>
Public Class FormSelectImage
    Public Class Mask
        Public Filename As String
        Public Color As String
    End Class

    Public Class ImageSelect
        Public Filename As String
        Public Masks As New Collection
    End Class

    ''' <summary>
    ''' Nothing until OK; Nothing after OK means no image was selected.
    ''' </summary>
    Public m_ImageSelect As ImageSelect = Nothing
    Private m_kernel As LMHypKernelWrp9.CLMKernel

    Public Sub New(ByRef kernel As LMHypKernelWrp9.CLMKernel)
        MyBase.New()
        InitializeComponent()
        m_kernel = kernel
        Dim fi As New System.IO.FileInfo(Application.ExecutablePath)
        Dim dir As String = System.IO.Path.Combine(fi.DirectoryName, "Lib", "Images")
        If System.IO.Directory.Exists(dir) Then
            ' Searches every sub-folder; the extension test uses ToLower, so "A.PNG" is listed
            ' too.
            For Each f As String In System.IO.Directory.GetFiles(dir, "*.*", System.IO.SearchOption.AllDirectories)
                Select Case System.IO.Path.GetExtension(f).ToLower
                    Case ".png", ".jpg", ".jpeg", ".gif", ".bmp"
                        lstImages.Items.Add(f)
                End Select
            Next
        End If
        VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

    Private Sub lstImages_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstImages.SelectedIndexChanged
        ' The old preview is disposed before it is replaced.
        If picPreview.Image IsNot Nothing Then picPreview.Image.Dispose()
        picPreview.Image = Nothing
        If lstImages.SelectedIndex < 0 Then Return
        Try
            ' The preview is a copy and the bitmap read from the file is disposed at once; a file
            ' that cannot be read leaves the preview empty.
            Using b As New Bitmap(CStr(lstImages.SelectedItem))
                picPreview.Image = New Bitmap(b)
            End Using
        Catch
        End Try
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        If lstImages.SelectedIndex < 0 Then
            m_ImageSelect = Nothing
        Else
            m_ImageSelect = New ImageSelect
            m_ImageSelect.Filename = lstImages.SelectedItem
            ' The mask list sits next to the image, e.g. "sky.png.msk" for "sky.png".
            Dim msk As String = m_ImageSelect.Filename & ".msk"
            If System.IO.File.Exists(msk) Then
                For Each line As String In System.IO.File.ReadAllLines(msk)
                    ' The first space of the trimmed line splits colour from file, and the file
                    ' part may itself hold spaces; lines with no space, empty ones included, are
                    ' skipped.
                    Dim p As Integer = line.Trim.IndexOf(" ")
                    If p <= 0 Then Continue For
                    Dim m As New Mask
                    m.Color = line.Trim.Substring(0, p)
                    m.Filename = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(msk), line.Trim.Substring(p + 1))
                    m_ImageSelect.Masks.Add(m)
                Next
            End If
        End If
        ' OK always closes the dialog, with or without a selection.
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
