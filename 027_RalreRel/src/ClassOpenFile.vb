''' <summary>
''' The application's image file-open dialog.
''' </summary>
Public Class ClassOpenFile
    Public m_kernel As CLMKernel

    ''' <summary>
    ''' Two filter pairs: "Images" with five extensions joined by semicolons, then "*.*" for every
    ''' file; the dialog opens on the first pair.
    ''' </summary>
    Private Const IMAGE_FILTER As String = "Images|*.png;*.jpg;*.jpeg;*.gif;*.bmp|*.*|*.*"

    ''' <summary>
    ''' Shared by both pickers: with a current file the dialog opens in its folder with its name
    ''' filled in, while Nothing or "" leaves the dialog's own defaults.
    ''' </summary>
    Private Function CreateDialog(ByVal currentFile As String) As OpenFileDialog
        Dim dlg As New OpenFileDialog
        dlg.Filter = IMAGE_FILTER
        If Not currentFile Is Nothing AndAlso currentFile <> "" Then
            dlg.InitialDirectory = IO.Path.GetDirectoryName(currentFile)
            dlg.FileName = IO.Path.GetFileName(currentFile)
        End If
        Return dlg
    End Function

    ' RETOURNE "" SI ANNULE
    Public Function GetImageFile(ByVal owner As Control, ByVal currentFile As String, ByVal bPreview As Boolean) As String
        Dim dlg As OpenFileDialog = CreateDialog(currentFile)
        Dim str As String = ""
        ' The dialog is owned by the form holding the control; only OK replaces the empty result.
        If dlg.ShowDialog(owner.FindForm()) = DialogResult.OK Then str = dlg.FileName
        dlg.Dispose()
        Return str
    End Function

    ' RETOURNE Nothing SI ANNULE
    Public Function GetImageFiles(ByVal owner As Control, ByVal initial As String, ByVal bPreview As Boolean, ByVal bCurrentPage As Boolean) As String()
        Dim dlg As OpenFileDialog = CreateDialog(initial)
        Dim files() As String = Nothing
        ' Multiselect lets FileNames hold every chosen file; on cancel files stays Nothing.
        dlg.Multiselect = True
        If dlg.ShowDialog(owner.FindForm()) = DialogResult.OK Then files = dlg.FileNames
        dlg.Dispose()
        Return files
    End Function
End Class
