''' <summary>
''' Lists the page files (.pag) of the project, the folder of the current page and its sub-folders.
''' </summary>
Public Class FormPageChooser
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Private m_pagename As String = ""

    Public Sub New(ByRef kernel As LMHypKernelWrp9.CLMKernel)
        MyBase.New()
        InitializeComponent()
        m_kernel = kernel
        ' The search starts in the folder of the current page file.
        Dim fi As New System.IO.FileInfo(m_kernel.GetCurrentPageFilename)
        If fi.Directory.Exists Then ProcessDirectory(fi.DirectoryName)
        VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

    ''' <summary>
    ''' Items are full paths, so PageName returns a full path and a set value is selected only on an
    ''' exact path match; otherwise it is kept and returned as given.
    ''' </summary>
    Public Property PageName() As String
        Get
            If lstPages.SelectedIndex >= 0 Then Return lstPages.SelectedItem
            Return m_pagename
        End Get
        Set(ByVal value As String)
            m_pagename = value
            lstPages.SelectedIndex = lstPages.Items.IndexOf(value)
        End Set
    End Property

    ''' <summary>
    ''' Depth first: a folder's own .pag files are listed before those of its sub-folders.
    ''' </summary>
    Private Sub ProcessDirectory(ByVal targetDirectory As String)
        lstPages.Items.AddRange(System.IO.Directory.GetFiles(targetDirectory, "*.pag"))
        For Each d As String In System.IO.Directory.GetDirectories(targetDirectory)
            ProcessDirectory(d)
        Next
    End Sub

    Private Sub lstPages_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPages.DoubleClick
        ' Double-clicking an entry closes the dialog with OK.
        If lstPages.SelectedIndex >= 0 Then Me.DialogResult = DialogResult.OK
    End Sub
End Class
