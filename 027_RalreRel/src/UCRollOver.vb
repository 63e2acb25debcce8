''' <summary>
''' Drop-down list of the page's objects; the ticked ones are the rollover targets.
''' </summary>
Public Class UCRollOver
    Private m_service As IWindowsFormsEditorService
    Private m_kernel As LMHypKernelWrp9.CLMKernel

    ''' <summary>
    ''' LMInitControls has to come after InitializeComponent, because it walks the child controls,
    ''' and they exist only once InitializeComponent has created them.
    ''' </summary>
    Public Sub New(ByRef kernel As LMHypKernelWrp9.CLMKernel)
        MyBase.New()
        InitializeComponent()
        m_kernel = kernel
        VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

    ''' <summary>
    ''' The list is rebuilt on every call from the kernel's object names. For example, with names
    ''' {"Page","Img1","Txt1"} and targets {"Txt1"}, the list shows Img1 unticked and Txt1 ticked.
    ''' </summary>
    Public Sub Init(ByVal edSvc As IWindowsFormsEditorService, ByRef kernel As LMHypKernelWrp9.CLMKernel, ByVal currentTargets As String())
        m_service = edSvc
        m_kernel = kernel
        Dim names() As String
        m_kernel.GetListObjectName(names)
        lbRollOver.Items.Clear()
        ' When the kernel gives no names, the list stays empty.
        If names Is Nothing Then Return
        ' entry 0 is the page
        For i As Integer = 1 To names.Length - 1
            ' Array.IndexOf needs an exact, case-sensitive match. When currentTargets is Nothing,
            ' no item is ticked.
            Dim checked As Boolean = currentTargets IsNot Nothing AndAlso Array.IndexOf(currentTargets, names(i)) >= 0
            lbRollOver.Items.Add(names(i), checked)
        Next
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        ' DialogResult is set before the drop-down closes, so the caller can read it once
        ' CloseDropDown returns.
        Me.DialogResult = DialogResult.OK
        If m_service IsNot Nothing Then m_service.CloseDropDown()
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.DialogResult = DialogResult.Cancel
        If m_service IsNot Nothing Then m_service.CloseDropDown()
    End Sub
End Class

''' <summary>
''' Checked list read by position among the ticked items.
''' </summary>
Public Class LMCheckedList
    Inherits CheckedListBox

    Public ReadOnly Property CheckedItemsCount() As Integer
        Get
            Return CheckedItems.Count
        End Get
    End Property

    ''' <summary>
    ''' i counts only the ticked items. With A, B and C listed and only B and C ticked,
    ''' GetCheckedItem(0) is "B".
    ''' </summary>
    Public Function GetCheckedItem(ByVal i As Integer) As String
        Return CheckedItems(i).ToString
    End Function
End Class
