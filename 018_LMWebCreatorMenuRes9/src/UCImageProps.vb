' User control that edits the image file name held in a menu properties object. Init must run
' before the buttons are used, because it stores the props and the kernel and loads the current
' name into the text box. The browse and delete buttons write the new name straight to the props,
' and the text box handler enables delete only while a name is present.
Imports System.Windows.Forms

Imports RalreRel

Public Class UCImageProps
	Inherits System.Windows.Forms.UserControl

    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Private m_props As LMHypMenuWRP9.CLMMenuProps
    Private OpenFile As New RalreRel.ClassOpenFile
    Private m_isMouseOver As Boolean = False
    Public lang As String
    Public slang As String
    ''' <summary>
    ''' Strings are looked up under LMWebCreatorMenuRes9.strings in this control's own assembly.
    ''' </summary>
    Private ResMan As New System.Resources.ResourceManager("LMWebCreatorMenuRes9.strings", Me.GetType().Assembly)


	Public Sub New()
		MyBase.New()

        'This call is necessary by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub Init(ByRef props As LMHypMenuWRP9.CLMMenuProps, ByRef kernel As LMHypKernelWrp9.CLMKernel, ByVal lng As String, ByVal slng As String, ByVal isMouseOver As Boolean)
        m_props = props
        m_kernel = kernel
        ' The file helper gets the same kernel before any browse takes place.
        OpenFile.m_kernel = m_kernel
        ' Setting Text raises TextChanged, which sets the delete button's state for the loaded
        ' name.
        txtBmpFilename.Text = CType(props, LMHypMenuWRP9.ILMMenuProps).BmpFilename
        lang = lng
        slang = slng
        m_isMouseOver = isMouseOver
    End Sub

    Private Sub butDelBmpFilename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelBmpFilename.Click
        txtBmpFilename.Text = ""
        ' Clears the stored property as well, not only the displayed text.
        CType(m_props, LMHypMenuWRP9.ILMMenuProps).BmpFilename = ""
    End Sub

    Private Sub butOpenBmpFilename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOpenBmpFilename.Click
        ' The current name is passed in, and whatever GetImageFile returns replaces both the text
        ' box and the props value.
        txtBmpFilename.Text = OpenFile.GetImageFile(Me, txtBmpFilename.Text, True)
        CType(m_props, LMHypMenuWRP9.ILMMenuProps).BmpFilename = txtBmpFilename.Text
    End Sub

    Private Sub butConfigure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtBmpFilename_TextChanged() Handles txtBmpFilename.TextChanged
        ' An empty name leaves nothing to delete.
        If txtBmpFilename.Text = "" Then
            butDelBmpFilename.Enabled = False
        Else
            butDelBmpFilename.Enabled = True
        End If
    End Sub
End Class
