' Supplies the PropertyGrid type editors and string converters for menu item properties:
' background and frame color, position, font, style list, image file, link, tooltip and rollover
' script. Each editor reads context.Instance, which is a single object or, when several items are
' selected in the grid, an array of them. Most editors take the kernel and the owner grid from the
' first selected item and write the result back to every selected item. The color, position and
' font editors derive from shared base editors and only map the edited object to its kernel, owner
' window and property setter. The image, link, tooltip and rollover editors open dialogs and
' assign results directly on the items, so the value they return is mostly the one they received.
Imports LMHypMenuWRP9
Imports LMHypKernelWrp9
Imports RalreRel
Imports LMUtilCom9
Imports LMScriptParserPrj9
Imports System.Windows.Forms.Design
Imports LMWebCreatorMenuRes9.NETComClassMenuItem

''' <summary>
''' Background color editor for CMenuProps. Its overrides map the edited object to the kernel, the
''' owner form and the BGColor setter for the CColorEditor base.
''' </summary>
Public Class CMenuItemPropsBGColorEditor
    Inherits CColorEditor

    ''' <summary>
    ''' Returns None, which hides the editor button, as soon as any selected item is in its
    ''' mouse-over state while using the normal look. For example, with three items selected and
    ''' only the second having both flags set, editing is disabled for all three.
    ''' </summary>
    Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        Dim props As CMenuProps
        If TypeOf context.Instance Is System.Array Then
            Dim arr As System.Array = context.Instance
            Dim i As Object
            For i = 0 To arr.Length - 1
                props = arr(i)
                If props.IsMouseOver And props.UseNormalLook Then
                    Return Drawing.Design.UITypeEditorEditStyle.None
                End If
            Next
        Else
            props = context.Instance
            If props.IsMouseOver And props.UseNormalLook Then
                Return Drawing.Design.UITypeEditorEditStyle.None
            End If
        End If

        Return Drawing.Design.UITypeEditorEditStyle.Modal
    End Function

    Public Overrides Function GetKernel(ByVal objet As Object) As Object
        ' The implicit conversion throws InvalidCastException if the edited object is not a
        ' CMenuProps.
        Dim props As CMenuProps = objet
        Return props.m_kernel
    End Function

    Public Overrides Function GetFormOwner(ByVal objet As Object) As System.Windows.Forms.Form
        Dim props As CMenuProps = objet
        ' The owner is the form that hosts the item's property grid, reached through the item's
        ' menu item wrapper.
        Return props.m_netclassmenuitem.m_propertygrid.ParentForm
    End Function

    Public Overrides Sub SetValue(ByVal objet As Object, ByVal str As String)
        Dim props As CMenuProps = objet
        ' The chosen color arrives as a string and is applied only through the BGColor property
        ' setter.
        props.BGColor = str
    End Sub

End Class
''' <summary>
''' Same rules as the background color editor, including the mouse-over and normal-look check, but
''' the result goes to FrameColor.
''' </summary>
Public Class CMenuItemPropsFrameColorEditor
    Inherits CColorEditor

    Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        Dim props As CMenuProps
        If TypeOf context.Instance Is System.Array Then
            Dim arr As System.Array = context.Instance
            Dim i As Object
            For i = 0 To arr.Length - 1
                props = arr(i)
                If props.IsMouseOver And props.UseNormalLook Then
                    Return Drawing.Design.UITypeEditorEditStyle.None
                End If
            Next
        Else
            props = context.Instance
            If props.IsMouseOver And props.UseNormalLook Then
                Return Drawing.Design.UITypeEditorEditStyle.None
            End If
        End If

        Return Drawing.Design.UITypeEditorEditStyle.Modal
    End Function

    Public Overrides Function GetKernel(ByVal objet As Object) As Object
        Dim props As CMenuProps = objet
        Return props.m_kernel
    End Function

    Public Overrides Function GetFormOwner(ByVal objet As Object) As System.Windows.Forms.Form
        Dim props As CMenuProps = objet
        Return props.m_netclassmenuitem.m_propertygrid.ParentForm
    End Function

    Public Overrides Sub SetValue(ByVal objet As Object, ByVal str As String)
        Dim props As CMenuProps = objet
        props.FrameColor = str
    End Sub

End Class
''' <summary>
''' Position editor. Unlike the color editors, it hands the base the property grid itself rather
''' than its parent form, and writes the result to Position.
''' </summary>
Public Class CMenuItemPositionLabelEditor
    Inherits CPositionEditor

    Public Overrides Function GetKernel(ByVal objet As Object) As Object
        Dim props As CMenuProps = objet
        Return props.m_kernel
    End Function

    Public Overrides Function GetPropertygrid(ByVal objet As Object) As System.Windows.Forms.PropertyGrid
        Dim props As CMenuProps = objet
        Return props.m_netclassmenuitem.m_propertygrid
    End Function

    Public Overrides Sub SetValue(ByVal objet As Object, ByVal str As String)
        Dim props As CMenuProps = objet
        props.Position = str
    End Sub

End Class
Public Class CMenuItemStyleChoice
    Inherits System.ComponentModel.StringConverter

    'We can select a value within an offered values list, but we cannot add a new choice to that list
    Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

    'Creating the drop-down list
    Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
        Dim props As CMenuProps
        If TypeOf context.Instance Is System.Array Then
            Dim arr As System.Array = context.Instance
            ' With several items selected, only the first item's style list is offered, so every
            ' selected item is shown the same choices.
            props = arr(0)
        Else
            props = context.Instance
        End If

        Return New System.ComponentModel.TypeConverter.StandardValuesCollection(props.m_netclassmenuitem.m_StyleChoice)
    End Function

End Class
''' <summary>
''' Font editor. Its disabling rule checks UseNormalStyle instead of UseNormalLook.
''' </summary>
Public Class CMenuItemFontLabelEditor
    Inherits CFontEditor


    'Return edit style
    Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        Dim props As CMenuProps
        If TypeOf context.Instance Is System.Array Then
            Dim arr As System.Array = context.Instance
            Dim i As Object
            For i = 0 To arr.Length - 1
                props = arr(i)
                If props.IsMouseOver And props.UseNormalStyle Then
                    Return Drawing.Design.UITypeEditorEditStyle.None
                End If
            Next
        Else
            props = context.Instance
            If props.IsMouseOver And props.UseNormalStyle Then
                Return Drawing.Design.UITypeEditorEditStyle.None
            End If
        End If

        Return Drawing.Design.UITypeEditorEditStyle.Modal
    End Function

    Public Overrides Function GetKernel(ByVal objet As Object) As Object
        Dim props As CMenuProps = objet
        Return props.m_kernel
    End Function

    Public Overrides Function GetHWNDOwner(ByVal objet As Object) As IntPtr
        Dim props As CMenuProps = objet
        ' The owner is given as the native window handle of the property grid, not as a form.
        Return props.m_netclassmenuitem.m_propertygrid.Handle
    End Function

    Public Overrides Sub SetValue(ByVal objet As Object, ByVal str As String)
        Dim props As CMenuProps = objet
        props.Font = str
    End Sub

    ''' <summary>
    ''' Expects GetTexteColor to return at least three comma-separated parts, read as red, green and
    ''' blue. For example, "255,0,0" splits into three strings that convert implicitly to the
    ''' integers 255, 0 and 0. Fewer parts would throw an index error.
    ''' </summary>
    Public Overrides Function GetColor(ByVal objet As Object) As System.Drawing.Color
        Dim props As CMenuProps = objet
        Dim strColor As Object
        strColor = props.GetTexteColor

        Dim str() As String = Split(strColor, ",")
        Return Color.FromArgb(str(0), str(1), str(2))
    End Function

End Class
''' <summary>
''' Image file editor. It is disabled under the same mouse-over and normal-look rule, and otherwise
''' opens a file chooser.
''' </summary>
Public Class CMenuItemOpenFileEditor
    Inherits System.Drawing.Design.UITypeEditor


    Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        Dim props As CMenuProps
        If TypeOf context.Instance Is System.Array Then
            Dim arr As System.Array = context.Instance
            Dim i As Object
            For i = 0 To arr.Length - 1
                props = arr(i)
                If props.IsMouseOver And props.UseNormalLook Then
                    Return Drawing.Design.UITypeEditorEditStyle.None
                End If
            Next

        Else
            props = context.Instance
            If props.IsMouseOver And props.UseNormalLook Then
                Return Drawing.Design.UITypeEditorEditStyle.None
            End If
        End If

        Return Drawing.Design.UITypeEditorEditStyle.Modal
    End Function

    Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object

        ' The kernel and the owner grid for the dialog come from the first selected item only.
        Dim props As CMenuProps
        If TypeOf context.Instance Is System.Array Then
            Dim arr As System.Array = context.Instance
            props = arr(0)
        Else
            props = context.Instance
        End If

        Dim open As ClassOpenFile = New ClassOpenFile
        open.m_kernel = props.m_kernel

        Dim str As String = ""
        str = open.GetImageFile(props.m_netclassmenuitem.m_propertygrid, "", True)

        ' An empty result means no file was chosen, and every item is left unchanged. Otherwise
        ' the same file name is written to each selected item. The original value is returned
        ' because the items were already updated through ImageFilename.
        If str <> "" Then
            If TypeOf context.Instance Is System.Array Then
                Dim arr As System.Array = context.Instance
                Dim item As Object
                Dim p As CMenuProps
                For item = 0 To arr.Length - 1
                    p = arr(item)
                    p.ImageFilename = str
                Next
            Else
                props.ImageFilename = str
            End If
        End If

        Return value
    End Function
End Class
''' <summary>
''' Offers no drop-down list of standard values. The exclusive flag only matters once a list is
''' supported.
''' </summary>
Public Class MenuItemNoEditableConverter
    Inherits System.ComponentModel.StringConverter

    Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return False
    End Function

    Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function
End Class
''' <summary>
''' Link editor. Each selected entry may be a CLink or a NETComClassMenuItem whose link is held in
''' m_link.
''' </summary>
Public Class CMenuItemLinkEditor
    Inherits Drawing.Design.UITypeEditor

    Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        Return Drawing.Design.UITypeEditorEditStyle.Modal
    End Function

    Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
        ' The dialog edits this fresh branch rather than the link's own branch, so cancelling
        ' leaves every link untouched.
        Dim destination As CLMBranch = New CLMBranchClass
        Dim link As CLink
        If TypeOf context.Instance Is Array Then
            Dim arr As Array = context.Instance
            If TypeOf arr(0) Is CLink Then
                link = arr(0)
            Else
                Dim men As NETComClassMenuItem = arr(0)
                link = men.m_link
            End If
        Else
            If TypeOf context.Instance Is CLink Then
                link = context.Instance
            Else
                ' For a single instance that is not a CLink, the property value itself is used as
                ' the link.
                link = value
            End If
        End If

        link.branch.CopyTo(destination)
        Dim frmBr As FormBranch
        Dim LangExp As String
        Dim kernel As CLMKernel
        kernel = link.Kernel
        ' The application language is read into LangExp by reference and passed to the dialog
        ' together with the kernel.
        kernel.GetAppliactionLanguage(LangExp)
        frmBr = New FormBranch(LangExp, kernel)
        frmBr.SetKernelBranch(kernel, destination)
        If frmBr.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ' If the chosen target cannot open in a new window, the new-window flag is cleared
            ' before the branch is copied to any item.
            If Not link.IsCanOpenInNewWindow(destination.LinkTo) Then
                destination.BrowserOpenInNewWindow = False
            End If
            If TypeOf context.Instance Is Array Then
                Dim arr As Array = context.Instance
                Dim i As Object
                Dim branch As CLMBranch

                ' Every selected item's branch is overwritten with the same edited branch,
                ' whichever of the two types that item is.
                For i = 0 To arr.Length - 1
                    If TypeOf arr(i) Is CLink Then
                        Dim l As CLink
                        l = arr(i)
                        branch = l.branch
                    Else
                        Dim m As NETComClassMenuItem
                        m = arr(i)
                        branch = m.m_link.branch
                    End If
                    destination.CopyTo(branch)
                Next
            Else
                If TypeOf context.Instance Is CLink Then
                    link = context.Instance
                Else
                    link = value
                End If
                destination.CopyTo(link.branch)
            End If
        End If
        ' The dialog is disposed whether or not the user confirmed.
        frmBr.Dispose()
        frmBr = Nothing
        Return value
    End Function

End Class
''' <summary>
''' Tooltip editor. It shows a text-editing control inside the grid's drop-down area through the
''' Windows Forms editor service.
''' </summary>
Public Class CMenuItemToolTipEditor
    Inherits Drawing.Design.UITypeEditor


    Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        Return Drawing.Design.UITypeEditorEditStyle.DropDown
    End Function

    Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
        Dim menu As NETComClassMenuItem
        Dim str As String

        If TypeOf context.Instance Is System.Array Then 'multi selection
            Dim arr As System.Array = context.Instance
            menu = arr(0)
            ' In multi-selection, a Nothing value is turned into an empty string so the editor
            ' opens with blank text.
            If value Is Nothing Then
                str = ""
            Else
                str = value
            End If
        Else
            menu = context.Instance
            str = value
        End If

        Dim ess As IWindowsFormsEditorService = provider.GetService(GetType(IWindowsFormsEditorService))
        Dim form As UCStringEditor = New UCStringEditor(menu.m_kernel)
        form.EditText = str
        form.TxtBackColor = Color.FromArgb(255, 255, 225) ' 255 255 225
        form.m_service = ess

        ' The control is positioned relative to the item's property grid before the service shows
        ' it.
        Dim pos As New PositionDlgInPropertygrid
        pos.Position(menu.m_propertygrid, form)
        ess.ShowDialog(form)

        Dim i As Object
        ' Only an OK result changes anything. The same text is assigned to every selected item,
        ' and the new text is returned so the grid displays it.
        If form.DialogResult = Windows.Forms.DialogResult.OK Then
            value = form.EditText
            If TypeOf context.Instance Is System.Array Then 'multi selection
                Dim arr As System.Array = context.Instance
                Dim Men As NETComClassMenuItem
                For i = 0 To arr.Length - 1
                    Men = arr(i)
                    Men.ToolTip = form.EditText
                Next

            Else
                menu.ToolTip = form.EditText
            End If
        End If
        form.Dispose()
        form = Nothing

        Return value
    End Function
End Class
''' <summary>
''' Rollover editor. It lets the user pick which objects react when the pointer enters this menu
''' item, and stores that choice in the item's script handlers.
''' </summary>
Public Class CMenuItemRollOverEditor
    Inherits Drawing.Design.UITypeEditor

    Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        Return Drawing.Design.UITypeEditorEditStyle.DropDown
    End Function

    Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object

        Dim str As String = ""
        Dim ess As IWindowsFormsEditorService = provider.GetService(GetType(IWindowsFormsEditorService))
        ' The kernel used to build the dialog comes from the first selected item's menu through
        ' GetKernel.
        Dim men As NETComClassMenuItem = If(TypeOf context.Instance Is System.Array, CType(context.Instance, System.Array).GetValue(0), context.Instance)

        Dim kernel As CLMKernel
        Dim menu As CLMMenu = men.m_menu
        menu.GetKernel(kernel)

        Dim form As UCRollOver = New UCRollOver(kernel)
        Dim i As Object

        If TypeOf context.Instance Is System.Array Then 'multi selection
            Dim arr As System.Array = context.Instance
            men = arr(0)
        Else
            men = context.Instance
        End If

        Dim item As CLMMenuItem = men.m_menuItem
        ' The kernel is then replaced by the item's own m_kernel. Its LMScript is both parsed and
        ' updated below.
        kernel = men.m_kernel
        menu = men.m_menu

        ' Builds the handler name suffix. For example, menu "Menu1" and item "Item3" give the
        ' function "Menu1_Item3_OnMouseEnter".
        str = "_" & item.LogicalName

        Dim parser As CLMScriptParser9
        Dim objs As String()
        parser = New CLMScriptParser9Class
        ' Only a single selection preloads the current rollover objects. In multi-selection, objs
        ' stays Nothing, so the dialog starts with nothing checked.
        If Not TypeOf context.Instance Is System.Array Then
            Dim func As String = menu.ObjectName & str & "_" & "OnMouseEnter"
            parser.GetRollOverObjectsInFunction(kernel.LMScript, func, objs)
        End If

        form.Init(ess, kernel, objs)

        Dim pos As New PositionDlgInPropertygrid
        pos.Position(men.m_propertygrid, form)
        ess.ShowDialog(form)


        If form.DialogResult = Windows.Forms.DialogResult.OK Then

            ' The list is rebuilt from the checked items, growing the array by one element per
            ' item. If nothing is checked, objs stays Nothing.
            objs = Nothing
            For i = 0 To form.lbRollOver.CheckedItemsCount - 1
                ReDim Preserve objs(i)
                objs(i) = form.lbRollOver.GetCheckedItem(i)
            Next

            If TypeOf context.Instance Is System.Array Then 'multi selection
                Dim arr As System.Array = context.Instance

                ' Each item gets the same object list in both its OnMouseEnter and OnMouseLeave
                ' functions, with -1 and 0 passed respectively. All items use the kernel script
                ' taken from the first selected item.
                For i = 0 To arr.Length - 1
                    men = arr(i)
                    menu = men.m_menu
                    str = "_" & men.m_menuItem.LogicalName
                    Dim func As String = menu.ObjectName & str & "_" & "OnMouseEnter"
                    parser.SetRollOverObjectsInFunction(kernel.LMScript, func, objs, -1, kernel.LMScript)
                    func = menu.ObjectName & str & "_" & "OnMouseLeave"
                    parser.SetRollOverObjectsInFunction(kernel.LMScript, func, objs, 0, kernel.LMScript)
                Next
            Else
                men = context.Instance
                menu = men.m_menu
                str = "_" & men.m_menuItem.LogicalName
                Dim func As String = menu.ObjectName & str & "_" & "OnMouseEnter"
                parser.SetRollOverObjectsInFunction(kernel.LMScript, func, objs, -1, kernel.LMScript)
                func = menu.ObjectName & str & "_" & "OnMouseLeave"
                parser.SetRollOverObjectsInFunction(kernel.LMScript, func, objs, 0, kernel.LMScript)
            End If
        End If
        form.Dispose()
        form = Nothing
        Return value
    End Function
End Class
