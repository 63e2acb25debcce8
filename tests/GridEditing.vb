' The property grid as an editor sees it: the edited instance, and the editor service, whose dialog Answer fills
' in before it is closed with OK.
Public Class GridEditing
    Implements IWindowsFormsEditorService, IServiceProvider, ITypeDescriptorContext
    ''' <summary>
    ''' Set by the test to the object whose property is edited; type editors read it from the
    ''' context they are given.
    ''' </summary>
    Public Property Instance As Object Implements ITypeDescriptorContext.Instance
    ''' <summary>
    ''' Called by ShowDialog with the dialog an editor opened, so a test can set the value a user
    ''' would pick. It must be assigned before any editor runs, since ShowDialog invokes it
    ''' unconditionally.
    ''' </summary>
    Public Answer As Action(Of Form)
    Public Function ShowDialog(ByVal dialog As Form) As DialogResult Implements IWindowsFormsEditorService.ShowDialog
        Answer(dialog)
        ' Marks the form as closed with OK, as pressing its OK button would, so code that reads
        ' the form's own DialogResult also sees OK.
        dialog.DialogResult = DialogResult.OK
        Return DialogResult.OK
    End Function
    Public Sub CloseDropDown() Implements IWindowsFormsEditorService.CloseDropDown
    End Sub
    Public Sub DropDownControl(ByVal control As Control) Implements IWindowsFormsEditorService.DropDownControl
    End Sub
    Public Function GetService(ByVal serviceType As Type) As Object Implements IServiceProvider.GetService
        ' Returns itself for every service type, so an editor asking its provider for
        ' IWindowsFormsEditorService gets this object and its ShowDialog.
        Return Me
    End Function
    Public ReadOnly Property Container As IContainer Implements ITypeDescriptorContext.Container
    Public ReadOnly Property PropertyDescriptor As PropertyDescriptor Implements ITypeDescriptorContext.PropertyDescriptor
    Public Sub OnComponentChanged() Implements ITypeDescriptorContext.OnComponentChanged
    End Sub
    ''' <summary>
    ''' True lets the edit go ahead; a False here would tell the editor the component refuses the
    ''' change.
    ''' </summary>
    Public Function OnComponentChanging() As Boolean Implements ITypeDescriptorContext.OnComponentChanging
        Return True
    End Function
End Class
