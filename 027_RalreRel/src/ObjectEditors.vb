''' <summary>
''' Tooltip text of the selected elements, edited in UCStringEditor next to the grid.
''' </summary>
Public Class CToolTipEditor
    Inherits UITypeEditor

    ''' <summary>
    ''' DropDown makes the grid offer the button that calls EditValue.
    ''' </summary>
    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.DropDown
    End Function

    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        ' The first instance returned supplies the kernel and the grid for the dialog; the edited
        ' text is later applied to all of them.
        Dim objs() As Object = CColorEditor.GetInstances(context)
        Dim props As ClassBasePropertiesObject = objs(0)
        Dim ess As IWindowsFormsEditorService = provider.GetService(GetType(IWindowsFormsEditorService))
        Dim form As New UCStringEditor(props.m_kernel)
        ' A Nothing value opens the editor with empty text.
        form.EditText = If(value Is Nothing, "", CStr(value))
        form.TxtBackColor = Color.FromArgb(255, 255, 225)
        form.m_service = ess
        Dim pos As New PositionDlgInPropertygrid
        pos.Position(props.m_propertygrid, form)
        ess.ShowDialog(form)
        ' Only on OK is the text written to every selected object through its ToolTip setter. The
        ' original value is returned, since the change has already gone through the objects.
        If form.DialogResult = DialogResult.OK Then
            For Each p As ClassBasePropertiesObject In objs
                p.ToolTip = form.EditText
            Next
        End If
        form.Dispose()
        Return value
    End Function
End Class

''' <summary>
''' Objects that react when the mouse enters the element: the checked ones of UCRollOver are
''' written into the element's OnMouseEnter (-1) and OnMouseLeave (0) script functions.
''' </summary>
Public Class CRollOverEditor
    Inherits UITypeEditor

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.DropDown
    End Function

    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        Dim objs() As Object = CColorEditor.GetInstances(context)
        Dim props As ClassBasePropertiesObject = objs(0)
        Dim kernel As CLMKernel = props.m_kernel
        Dim ess As IWindowsFormsEditorService = provider.GetService(GetType(IWindowsFormsEditorService))
        Dim parser As CLMScriptParser9 = props.m_scriptparser
        Dim targets As String() = Nothing
        Dim i As Integer

        ' LES CIBLES EXISTANTES NE SONT LUES QUE POUR UN SEUL OBJET
        If objs.Length = 1 Then
            ' With several objects selected, targets stays Nothing and the dialog opens without
            ' existing choices.
            parser.GetRollOverObjectsInFunction(kernel.LMScript, props.m_object.objectname & "_OnMouseEnter", targets)
        End If

        Dim form As New UCRollOver(kernel)
        form.Init(ess, kernel, targets)
        Dim pos As New PositionDlgInPropertygrid
        pos.Position(props.m_propertygrid, form)
        ess.ShowDialog(form)

        If form.DialogResult = DialogResult.OK Then
            ' The list is rebuilt from the checked items. With none checked it stays Nothing, and
            ' Nothing is what is written for each object.
            targets = Nothing
            For i = 0 To form.lbRollOver.CheckedItemsCount - 1
                ReDim Preserve targets(i)
                targets(i) = form.lbRollOver.GetCheckedItem(i)
            Next
            ' Each selected object gets the same target list: in its OnMouseEnter with -1 and in
            ' its OnMouseLeave with 0. The script is both read and replaced by each call.
            For Each p As ClassBasePropertiesObject In objs
                Dim func As String = p.m_object.objectname & "_OnMouseEnter"
                parser.SetRollOverObjectsInFunction(kernel.LMScript, func, targets, -1, kernel.LMScript)
                func = p.m_object.objectname & "_OnMouseLeave"
                parser.SetRollOverObjectsInFunction(kernel.LMScript, func, targets, 0, kernel.LMScript)
            Next
        End If
        form.Dispose()
        Return value
    End Function
End Class

''' <summary>
''' Script actions of the element's events, edited in UCEventAction (one element at a time).
''' </summary>
Public Class CEventActionEditor
    Inherits UITypeEditor

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        ' A multiple selection arrives as an array and gets no editor, so EditValue can treat
        ' Instance as a single ClassBasePropertiesObject.
        If TypeOf context.Instance Is Array Then
            Return UITypeEditorEditStyle.None
        End If
        Return UITypeEditorEditStyle.DropDown
    End Function

    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        Dim props As ClassBasePropertiesObject = context.Instance
        Dim arrn() As String = Nothing
        Dim arr() As String = Nothing
        Dim edSvc As IWindowsFormsEditorService = provider.GetService(GetType(IWindowsFormsEditorService))
        ' Names and descriptions come as parallel arrays; UCEventAction shows the name wherever
        ' the description array is shorter.
        props.m_object.GetEventsName(arrn)
        props.m_object.GetEventsDescription(arr)
        Dim form As New UCEventAction(props.m_kernel)
        ' The item name is empty here, so the handler of event E is the object name & "_" & E.
        form.Init(edSvc, props.m_object, "", arrn, arr)
        Dim pos As New PositionDlgInPropertygrid
        pos.Position(props.m_propertygrid, form)
        edSvc.ShowDialog(form)
        ' Only OK writes the actions into the script; Cancel leaves the script as it was.
        If form.DialogResult = DialogResult.OK Then
            form.SaveToObject()
        End If
        form.Dispose()
        Return value
    End Function
End Class
