''' <summary>
''' Lists the objects of the current page but one (the caller itself), optionally without the page.
''' </summary>
Public Class FormObjectChooser
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    ''' <summary>
    ''' Holds the value given to ObjectName and is returned when no list entry is selected, e.g.
    ''' when that name is not among the objects.
    ''' </summary>
    Private m_objectname As String = ""

    Public Sub New(ByRef kernel As LMHypKernelWrp9.CLMKernel, ByVal skipPage As Boolean, ByVal excludeName As String)
        MyBase.New()
        InitializeComponent()
        m_kernel = kernel
        Dim names() As String
        ' The kernel fills names by reference; if it stays Nothing the list is left empty.
        m_kernel.GetListObjectName(names)
        If names IsNot Nothing Then
            ' entry 0 is the page
            For i As Integer = If(skipPage, 1, 0) To names.Length - 1
                If names(i) <> excludeName Then lstObjects.Items.Add(names(i))
            Next
        End If
        VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

    Public Property ObjectName() As String
        Get
            If lstObjects.SelectedIndex >= 0 Then Return lstObjects.SelectedItem
            Return m_objectname
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = ""
            ' A leading "OBJ:" is dropped, so "OBJ:Btn1" selects "Btn1".
            If value.StartsWith("OBJ:") Then value = value.Substring(4)
            m_objectname = value
            ' IndexOf gives -1 for a name not listed, which clears the selection.
            lstObjects.SelectedIndex = lstObjects.Items.IndexOf(value)
        End Set
    End Property

    Private Sub lstObjects_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstObjects.DoubleClick
        If lstObjects.SelectedIndex >= 0 Then Me.DialogResult = DialogResult.OK
    End Sub
End Class
