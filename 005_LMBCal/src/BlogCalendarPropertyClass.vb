' Lets a property grid show and edit a blog calendar object. The outer class wraps a CLMObject
' through SetObjectBase and keeps the matching OBJBCal in a field. It hides the inherited size and
' link properties from the grid, and shows four colour strings read straight from that OBJBCal.
' Each colour has a nested drop-down UITypeEditor that does the actual write. On OK it pushes undo
' for each selected object, stores the chosen colour in that object's OBJBCal and tells the kernel
' about the change. It then closes the undo mark and raises the modified event once.
#Region " Imports "

Imports System.ComponentModel
Imports System.Drawing.Design
Imports LMHypKernelWrp9
Imports KernelManageObject
Imports RalreRel

#End Region


Public Class BlogCalendarPropertyClass
    Inherits ClassBasePropertiesObject

#Region " Attributes "

    ''' <summary>
    ''' Holds the calendar whose colour fields every getter reads and every nested editor writes.
    ''' The editors reach this Private field directly, which works because they are nested inside
    ''' this class.
    ''' </summary>
    Private m_blogcalendar As OBJBCal = Nothing

#End Region ' Attributes


#Region " Constructor "

    ''' <summary>
    ''' The base object and the calendar are separate arguments, so a caller must pass the OBJBCal
    ''' that belongs to objet; the editors depend on both when they push undo and set colours.
    ''' </summary>
    Public Sub New(ByVal objet As CLMObject, ByVal manobjet As CLMManageObject)
        MyBase.New()
        ' Sets up the inherited state (m_object, m_kernel, m_propertygrid, Name) that the nested
        ' editors later use for undo, refresh and dialog placement.
        Me.SetObjectBase(objet)
        ' The CLMManageObject argument is converted to OBJBCal at run time, so passing any other
        ' manage-object type throws InvalidCastException here.
        Me.m_blogcalendar = manobjet
    End Sub

#End Region ' Constructor


#Region " Properties "

#Region " Move Property "

    ''' <summary>
    ''' Each Overloads ReadOnly member marked Browsable(False) keeps the inherited name out of the
    ''' grid. Maximize, Width and Height still return the base value for code that reads them.
    ''' </summary>
    <Browsable(False)> _
    Public Overloads ReadOnly Property Maximize() As Boolean
        Get
            Return MyBase.Maximize
        End Get
    End Property

    <Browsable(False)> _
    Public Overloads ReadOnly Property Width() As Integer
        Get
            Return MyBase.Width
        End Get
    End Property

    <Browsable(False)> _
    Public Overloads ReadOnly Property Height() As Integer
        Get
            Return MyBase.Height
        End Get
    End Property

#End Region ' Move Property

#Region " Link property "

    ''' <summary>
    ''' ToolTip and RollOver stay hidden from the grid but still pass through the base values.
    ''' </summary>
    <Browsable(False)> _
        Public Overloads ReadOnly Property ToolTip() As String
        Get
            Return MyBase.ToolTip
        End Get
    End Property

    <Browsable(False)> _
    Public Overloads ReadOnly Property RollOver() As String
        Get
            Return MyBase.RollOver
        End Get
    End Property

    ''' <summary>
    ''' Unlike the members above, this getter ignores the base value and always reports no link.
    ''' </summary>
    <Browsable(False)> _
    Public Overloads ReadOnly Property Link() As CLink
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Always reports an empty action, whatever the base object holds.
    ''' </summary>
    <Browsable(False)> _
    Public Overloads ReadOnly Property Event_Action() As String
        Get
            Return ""
        End Get
    End Property

#End Region ' Link property

#Region " Colors "

    ' The editors write the colour into OBJBCal themselves; the grid's write-back is ignored.

    <GlobalizedCategory("CAT_OWNPROP", GetType(BlogCalendarPropertyClass)), Editor(GetType(CChooseColorEditorHF_BKC), GetType(UITypeEditor))> _
    Public Property HeaderBackColor() As String
        Get
            ' The grid displays this raw string. Any change comes from CChooseColorEditorHF_BKC
            ' writing m_color_hf_bkc, after which the grid reads the getter again.
            Return m_blogcalendar.m_color_hf_bkc
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as HeaderBackColor, backed by m_color_hf_tc and edited by
    ''' CChooseColorEditorHF_TC.
    ''' </summary>
    <GlobalizedCategory("CAT_OWNPROP", GetType(BlogCalendarPropertyClass)), Editor(GetType(CChooseColorEditorHF_TC), GetType(UITypeEditor))> _
    Public Property HeaderTextColor() As String
        Get
            Return m_blogcalendar.m_color_hf_tc
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    ''' <summary>
    ''' Backed by m_color_c_bkc. Its editor is the only one that also sets a transparent label.
    ''' </summary>
    <GlobalizedCategory("CAT_OWNPROP", GetType(BlogCalendarPropertyClass)), Editor(GetType(CChooseColorEditorC_BKC), GetType(UITypeEditor))> _
    Public Property CalendarBackColor() As String
        Get
            Return m_blogcalendar.m_color_c_bkc
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    ''' <summary>
    ''' Backed by m_color_c_tc and edited by CChooseColorEditorC_TC.
    ''' </summary>
    <GlobalizedCategory("CAT_OWNPROP", GetType(BlogCalendarPropertyClass)), Editor(GetType(CChooseColorEditorC_TC), GetType(UITypeEditor))> _
    Public Property CalendarTextColor() As String
        Get
            Return m_blogcalendar.m_color_c_tc
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

#End Region ' Colors

#End Region ' Properties

#Region "Dialog defining background color of header"
    ''' <summary>
    ''' Color Choose(Transparent) - Editor used to set the background color of the header.
    ''' </summary>
    Public Class CChooseColorEditorHF_BKC
        Inherits UITypeEditor
        ''' <summary>
        ''' DropDown makes the grid show an arrow button for the property, and clicking it calls
        ''' EditValue below.
        ''' </summary>
        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            Return UITypeEditorEditStyle.DropDown
        End Function
        ''' <summary>
        ''' Seeds the chooser with the current header background colour, shows it and, only on OK,
        ''' applies the choice to every selected calendar. It returns the grid's own value, so the
        ''' grid's later call to the empty setter has no effect.
        ''' </summary>
        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
            Dim ld As OBJBCal
            Dim color As String = ""
            Dim hpattern As String = ""
            Dim dlg As UCClolorChooser
            Dim ar As System.Array
            Dim i As Object
            'recuperation de la couleur par defaut définie
            Dim oColorBCal As BlogCalendarPropertyClass

            ' With several objects selected, context.Instance is an array, and the dialog opens on
            ' the colour of element 0. For example, with three calendars selected, it shows the
            ' first one's m_color_hf_bkc even if the other two differ.
            If TypeOf context.Instance Is System.Array Then
                ar = (CType(context.Instance, System.Array))
                oColorBCal = ar(0)
                ld = oColorBCal.m_blogcalendar
                color = ld.m_color_hf_bkc
            Else
                ' With a single selection, the instance itself is this property class, converted
                ' implicitly from Object.
                oColorBCal = context.Instance
                ld = oColorBCal.m_blogcalendar
                color = ld.m_color_hf_bkc
            End If

            ' The editor service from the grid hosts the dialog, and the dialog also receives it,
            ' together with the kernel and the starting colour.
            Dim edsvc As System.Windows.Forms.Design.IWindowsFormsEditorService = provider.GetService(GetType(System.Windows.Forms.Design.IWindowsFormsEditorService))
            dlg = New UCClolorChooser(edsvc, oColorBCal.m_kernel, color, hpattern)
            dlg.UcLibColorCombo1.HideTrans = True
            ' CheckBoxTrans is True in the two background editors and False in the two text
            ' editors. HideTrans is True in all four.
            dlg.UcLibColorCombo1.CheckBoxTrans = True

            'chargement de la position par defaut de la boite de dialogue 
            Dim position As New PositionDlgInPropertygrid()

            'ici on met dans la propriétaire edsvc le nom de la dlg qui se trouve dans UcLibColorCombo.
            position.Position(oColorBCal.m_propertygrid, dlg)

            ' Blocks until the chooser closes. Its DialogResult then decides whether anything
            ' changes.
            edsvc.ShowDialog(dlg)

            ' Any result other than OK leaves every calendar untouched, but the dialog is still
            ' disposed below.
            If dlg.DialogResult = DialogResult.OK Then

                If TypeOf context.Instance Is System.Array Then
                    ar = CType(context.Instance, System.Array)
                    ' The loop variable is declared As Object, so indexing is late-bound. Each
                    ' selected object gets its own undo entry, assignment and refresh, in that
                    ' order.
                    For i = 0 To ar.Length - 1
                        oColorBCal = ar(i)

                        ' The undo snapshot is taken before the colour changes, so undo can
                        ' restore the old value.
                        oColorBCal.m_kernel.PushUndoModifyObject(oColorBCal.m_object, True)
                        ld = oColorBCal.m_blogcalendar
                        ld.m_color_hf_bkc = dlg.UcLibColorCombo1.Couleur

                        ' Reports the change under this object's Name after its OBJBCal is
                        ' updated.
                        oColorBCal.m_kernel.ReflectPropertyChange(oColorBCal.Name)

                    Next
                Else
                    oColorBCal.m_kernel.PushUndoModifyObject(oColorBCal.m_object, True)
                    ld = oColorBCal.m_blogcalendar
                    ld.m_color_hf_bkc = dlg.UcLibColorCombo1.Couleur

                    oColorBCal.m_kernel.ReflectPropertyChange(oColorBCal.Name)

                End If

                ' Runs once after all pushes, whether one object or many were changed.
                oColorBCal.m_kernel.UndoPropertyMarkEnd(True)

                ' One modified event for the whole edit, not one per object.
                oColorBCal.m_kernel.ForceEventObjectModified()

            End If

            ' Disposed on both the OK and non-OK paths, so no chooser instance outlives the call.
            dlg.Dispose()
            dlg = Nothing

            ' The new colour already lives in OBJBCal. Returning the unchanged value just
            ' satisfies the UITypeEditor contract.
            Return value

        End Function
    End Class

#End Region

#Region "Dialog defining text color of header"
    ''' <summary>
    ''' Color Choose - Editor used to set the text color of the header.
    ''' </summary>
    Public Class CChooseColorEditorHF_TC
        Inherits UITypeEditor
        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            Return UITypeEditorEditStyle.DropDown
        End Function
        ''' <summary>
        ''' Same flow as the header background editor, but it reads and writes m_color_hf_tc.
        ''' </summary>
        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
            Dim ld As OBJBCal
            Dim color As String = ""
            Dim hpattern As String = ""
            Dim dlg As UCClolorChooser
            Dim ar As System.Array
            Dim i As Object
            'recuperation de la couleur par defaut définie
            Dim oColorBCal As BlogCalendarPropertyClass

            ' Multi-selection again seeds the dialog from the first element only.
            If TypeOf context.Instance Is System.Array Then
                ar = (CType(context.Instance, System.Array))
                oColorBCal = ar(0)
                ld = oColorBCal.m_blogcalendar
                color = ld.m_color_hf_tc
            Else
                oColorBCal = context.Instance
                ld = oColorBCal.m_blogcalendar
                color = ld.m_color_hf_tc
            End If


            Dim edsvc As System.Windows.Forms.Design.IWindowsFormsEditorService = provider.GetService(GetType(System.Windows.Forms.Design.IWindowsFormsEditorService))
            dlg = New UCClolorChooser(edsvc, oColorBCal.m_kernel, color, hpattern)
            dlg.UcLibColorCombo1.HideTrans = True
            ' A text colour editor, so unlike the background editors it sets CheckBoxTrans to
            ' False.
            dlg.UcLibColorCombo1.CheckBoxTrans = False
            'chargement de la position par defaut de la boite de dialogue 
            Dim position As New PositionDlgInPropertygrid()

            'ici on met dans la propriétaire edsvc le nom de la dlg qui se trouve dans UcLibColorCombo.
            position.Position(oColorBCal.m_propertygrid, dlg)

            edsvc.ShowDialog(dlg)

            ' Only OK applies the chosen colour. Cancel or closing the drop-down skips to
            ' disposal.
            If dlg.DialogResult = DialogResult.OK Then

                If TypeOf context.Instance Is System.Array Then
                    ar = CType(context.Instance, System.Array)
                    For i = 0 To ar.Length - 1
                        oColorBCal = ar(i)

                        ' Undo is pushed before the header text colour is overwritten, once per
                        ' selected object.
                        oColorBCal.m_kernel.PushUndoModifyObject(oColorBCal.m_object, True)
                        ld = oColorBCal.m_blogcalendar
                        ld.m_color_hf_tc = dlg.UcLibColorCombo1.Couleur

                        oColorBCal.m_kernel.ReflectPropertyChange(oColorBCal.Name)

                    Next
                Else
                    oColorBCal.m_kernel.PushUndoModifyObject(oColorBCal.m_object, True)
                    ld = oColorBCal.m_blogcalendar
                    ld.m_color_hf_tc = dlg.UcLibColorCombo1.Couleur

                    oColorBCal.m_kernel.ReflectPropertyChange(oColorBCal.Name)

                End If

                ' Marks the end of the undo entries pushed above, once for the whole selection.
                oColorBCal.m_kernel.UndoPropertyMarkEnd(True)

                oColorBCal.m_kernel.ForceEventObjectModified()

            End If

            dlg.Dispose()
            dlg = Nothing

            ' The value is returned unchanged because the write already happened on OBJBCal.
            Return value

        End Function
    End Class

#End Region

#Region "Dialog defining calendar background color"
    ''' <summary>
    ''' Color Choose(Transparent) - Editor used to set the background color of the calendar.
    ''' </summary>
    Public Class CChooseColorEditorC_BKC
        Inherits UITypeEditor

        ''' <summary>
        ''' Each instance of this editor loads the strings resource from its own assembly, used only
        ''' for the transparent label.
        ''' </summary>
        Public m_ResMan As New System.Resources.ResourceManager("LMBCal.strings", Me.GetType.Assembly)

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            Return UITypeEditorEditStyle.DropDown
        End Function
        ''' <summary>
        ''' Same flow as the header background editor, applied to m_color_c_bkc, with a localized
        ''' transparent caption added.
        ''' </summary>
        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
            Dim ld As OBJBCal
            Dim color As String = ""
            Dim hpattern As String = ""
            Dim dlg As UCClolorChooser
            Dim ar As System.Array
            Dim i As Object
            'recuperation de la couleur par defaut définie
            Dim oColorBCal As BlogCalendarPropertyClass

            ' The initial colour comes from the first selected calendar when several are selected.
            If TypeOf context.Instance Is System.Array Then
                ar = (CType(context.Instance, System.Array))
                oColorBCal = ar(0)
                ld = oColorBCal.m_blogcalendar
                color = ld.m_color_c_bkc
            Else
                oColorBCal = context.Instance
                ld = oColorBCal.m_blogcalendar
                color = ld.m_color_c_bkc
            End If

            Dim edsvc As System.Windows.Forms.Design.IWindowsFormsEditorService = provider.GetService(GetType(System.Windows.Forms.Design.IWindowsFormsEditorService))
            dlg = New UCClolorChooser(edsvc, oColorBCal.m_kernel, color, hpattern)
            dlg.UcLibColorCombo1.HideTrans = True
            ' Background editors enable the transparent check box. The header background editor
            ' shares this setting but sets no caption.
            dlg.UcLibColorCombo1.CheckBoxTrans = True
            ' ResourceManager.GetString returns Nothing when the TRANSPARENT key is missing, so
            ' the caption would then be unset.
            dlg.UcLibColorCombo1.TransText = m_ResMan.GetString("TRANSPARENT")

            'chargement de la position par defaut de la boite de dialogue 
            Dim position As New PositionDlgInPropertygrid()

            'ici on met dans la propriétaire edsvc le nom de la dlg qui se trouve dans UcLibColorCombo.
            position.Position(oColorBCal.m_propertygrid, dlg)

            edsvc.ShowDialog(dlg)

            ' Only OK writes the calendar background colour to the selection.
            If dlg.DialogResult = DialogResult.OK Then

                If TypeOf context.Instance Is System.Array Then
                    ar = CType(context.Instance, System.Array)
                    For i = 0 To ar.Length - 1
                        oColorBCal = ar(i)

                        ' Undo snapshot of the object before its calendar background colour
                        ' changes.
                        oColorBCal.m_kernel.PushUndoModifyObject(oColorBCal.m_object, True)
                        ld = oColorBCal.m_blogcalendar
                        ld.m_color_c_bkc = dlg.UcLibColorCombo1.Couleur

                        oColorBCal.m_kernel.ReflectPropertyChange(oColorBCal.Name)

                    Next
                Else
                    oColorBCal.m_kernel.PushUndoModifyObject(oColorBCal.m_object, True)
                    ld = oColorBCal.m_blogcalendar
                    ld.m_color_c_bkc = dlg.UcLibColorCombo1.Couleur

                    oColorBCal.m_kernel.ReflectPropertyChange(oColorBCal.Name)

                End If

                ' Closes the undo mark after every selected object has been pushed and updated.
                oColorBCal.m_kernel.UndoPropertyMarkEnd(True)

                ' A single modified event follows the whole multi-object edit.
                oColorBCal.m_kernel.ForceEventObjectModified()

            End If

            dlg.Dispose()
            dlg = Nothing

            ' Returns the grid's value, so the empty setter changes nothing.
            Return value

        End Function
    End Class

#End Region

#Region "Dialog defining calendar text color"
    ''' <summary>
    ''' Color Choose - Editor used to set the text color of the calendar.
    ''' </summary>
    Public Class CChooseColorEditorC_TC
        Inherits UITypeEditor
        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            Return UITypeEditorEditStyle.DropDown
        End Function
        ''' <summary>
        ''' Same flow once more, on m_color_c_tc. CheckBoxTrans is False, as in the other text
        ''' colour editor.
        ''' </summary>
        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
            Dim ld As OBJBCal
            Dim color As String = ""
            Dim hpattern As String = ""
            Dim dlg As UCClolorChooser
            Dim ar As System.Array
            Dim i As Object
            'recuperation de la couleur par defaut définie
            Dim oColorBCal As BlogCalendarPropertyClass

            ' The dialog is seeded from element 0 when several calendars are selected.
            If TypeOf context.Instance Is System.Array Then
                ar = (CType(context.Instance, System.Array))
                oColorBCal = ar(0)
                ld = oColorBCal.m_blogcalendar
                color = ld.m_color_c_tc
            Else
                oColorBCal = context.Instance
                ld = oColorBCal.m_blogcalendar
                color = ld.m_color_c_tc
            End If

            Dim edsvc As System.Windows.Forms.Design.IWindowsFormsEditorService = provider.GetService(GetType(System.Windows.Forms.Design.IWindowsFormsEditorService))
            dlg = New UCClolorChooser(edsvc, oColorBCal.m_kernel, color, hpattern)
            dlg.UcLibColorCombo1.HideTrans = True
            dlg.UcLibColorCombo1.CheckBoxTrans = False

            'chargement de la position par defaut de la boite de dialogue 
            Dim position As New PositionDlgInPropertygrid()

            'ici on met dans la propriétaire edsvc le nom de la dlg qui se trouve dans UcLibColorCombo.
            position.Position(oColorBCal.m_propertygrid, dlg)

            edsvc.ShowDialog(dlg)

            ' Other results leave every calendar text colour as it was.
            If dlg.DialogResult = DialogResult.OK Then

                If TypeOf context.Instance Is System.Array Then
                    ar = CType(context.Instance, System.Array)
                    For i = 0 To ar.Length - 1
                        oColorBCal = ar(i)

                        ' Each selected object's state is pushed to undo before its text colour is
                        ' replaced.
                        oColorBCal.m_kernel.PushUndoModifyObject(oColorBCal.m_object, True)
                        ld = oColorBCal.m_blogcalendar
                        ld.m_color_c_tc = dlg.UcLibColorCombo1.Couleur

                        oColorBCal.m_kernel.ReflectPropertyChange(oColorBCal.Name)

                    Next
                Else
                    oColorBCal.m_kernel.PushUndoModifyObject(oColorBCal.m_object, True)
                    ld = oColorBCal.m_blogcalendar
                    ld.m_color_c_tc = dlg.UcLibColorCombo1.Couleur

                    oColorBCal.m_kernel.ReflectPropertyChange(oColorBCal.Name)

                End If

                ' Called once after the branch, ending the undo entries pushed above.
                oColorBCal.m_kernel.UndoPropertyMarkEnd(True)

                oColorBCal.m_kernel.ForceEventObjectModified()

            End If

            ' Released whatever the dialog result was.
            dlg.Dispose()
            dlg = Nothing

            Return value

        End Function
    End Class

#End Region

End Class
