''' <summary>
''' Drop-down text editor of the property grid (tool tips, code): OK and Cancel close the drop-down.
''' </summary>
Public Class UCStringEditor
    ''' <summary>
    ''' Nothing in this class assigns it; the owner does. While it is Nothing, OK and Cancel only
    ''' set DialogResult.
    ''' </summary>
    Public m_service As IWindowsFormsEditorService
    Private m_kernel As LMHypKernelWrp9.CLMKernel

    ''' <summary>
    ''' The kernel's edit font is applied after InitializeComponent, once the text box exists.
    ''' </summary>
    Public Sub New(ByRef kernel As LMHypKernelWrp9.CLMKernel)
        MyBase.New()
        InitializeComponent()
        m_kernel = kernel
        VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

    Public Property EditText() As String
        Get
            Return txtEdit.Text
        End Get
        Set(ByVal value As String)
            txtEdit.Text = value
        End Set
    End Property

    ''' <summary>
    ''' This changes only the edit box's colour, not the control's.
    ''' </summary>
    Public WriteOnly Property TxtBackColor() As Color
        Set(ByVal value As Color)
            txtEdit.BackColor = value
        End Set
    End Property

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        ' DialogResult is set first, so the owner sees OK or Cancel after the drop-down has
        ' closed.
        Me.DialogResult = DialogResult.OK
        If m_service IsNot Nothing Then m_service.CloseDropDown()
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.DialogResult = DialogResult.Cancel
        If m_service IsNot Nothing Then m_service.CloseDropDown()
    End Sub
End Class
