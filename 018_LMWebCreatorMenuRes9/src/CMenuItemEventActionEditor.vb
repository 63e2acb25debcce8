' Edits a menu item's event actions from the property grid by showing a RalreRel.UCEventAction
' control as a dialog. The control is filled with the item's event names and descriptions, and it
' writes any accepted changes back itself, so EditValue returns the incoming value unchanged.
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.Windows.Forms.Design

Imports RalreRel
Imports LMHypMenuWRP9

Public Class CMenuItemEventActionEditor
	Inherits UITypeEditor
	
	Public Sub New()
		MyBase.New()
	End Sub
	
	Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
		' Use a drop-down list box style picker.
	    If TypeOf context.Instance Is System.Array Then
			' With several items selected the grid offers no editor, so EditValue only deals with
			' a single NETComClassMenuItem.
			Return UITypeEditorEditStyle.None
		Else
			Return UITypeEditorEditStyle.DropDown
		End If
	End Function

	Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
		Dim arr() As String
		Dim arrn() As String
		Dim menu As CLMMenu
		Dim menuitem As CLMMenuItem
		Dim MenuItemEx As NETComClassMenuItem
		Dim kernel As LMHypKernelWrp9.CLMKernel
		Dim edSvc As IWindowsFormsEditorService
		Dim UCEventAction As RalreRel.UCEventAction
		Dim PositionDlgInPropertygrid As RalreRel.PositionDlgInPropertygrid
		Dim ItemName As Object = ""

		edSvc = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
		' The value is assigned without a cast, so the instance must be a NETComClassMenuItem
		' here.
		MenuItemEx = context.Instance
		menuitem = MenuItemEx.m_menuItem
		menu = MenuItemEx.m_menu
		' The logical name gets an underscore in front, for example Item1 becomes _Item1, before
		' it is passed to Init.
		ItemName = "_" & CType(menuitem, LMHypMenuWRP9.ILMMenuItem).LogicalName
		' Both arrays are filled through ByRef arguments and passed to Init as a pair.
		CType(menuitem, LMHypMenuWRP9.ILMMenuItem).GetEventsName(arrn)
		CType(menuitem, LMHypMenuWRP9.ILMMenuItem).GetEventsDescription(arr)
		CType(menu, LMHypMenuWRP9.ILMMenu).GetKernel(kernel)
		UCEventAction = New RalreRel.UCEventAction(kernel)
		UCEventAction.Init(edSvc, menu, ItemName, arrn, arr)
		
		PositionDlgInPropertygrid = New RalreRel.PositionDlgInPropertygrid
		' Places the control relative to the item's property grid before it is shown.
		PositionDlgInPropertygrid.Position(MenuItemEx.m_propertygrid, UCEventAction)
		edSvc.ShowDialog(UCEventAction)

		' Only an OK result commits the edits through SaveToObject; any other result drops them.
		If UCEventAction.DialogResult = DialogResult.OK Then
			UCEventAction.SaveToObject()
		End If
		Return value
	End Function
End Class
