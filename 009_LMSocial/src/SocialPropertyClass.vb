' Wraps a social object for the property grid, so that only its Code string can be edited, through
' a drop-down text editor. The inherited Link, ToolTip, RollOver and Event_Action properties are
' hidden from the grid. The editor takes the current text from the selected instance, or from the
' first of several selected ones. It shows a UCStringEditor placed inside the grid, and on OK
' writes the text to the Code of every selected instance. It then ends the undo mark and raises
' the object-modified event.
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Drawing.Design
Imports LMHypKernelWrp9
Imports RalreRel
Imports KernelManageObject

Public Class SocialPropertyClass
    Inherits ClassBasePropertiesObject

    ''' <summary>
    ''' Set once by the constructor. Code reads and writes its m_socialobj field directly.
    ''' </summary>
    Private m_Social As OBJSocial = Nothing

    Sub New(ByVal objet As LMHypKernelWrp9.CLMObject, ByVal manobjet As KernelManageObject.CLMManageObject)
        MyBase.New()
        Me.SetObjectBase(objet)
        ' The cast throws if the managed object passed in is not an OBJSocial.
        m_Social = CType(manobjet, OBJSocial)
    End Sub

#Region "Properties"

    'empêche les propriétés d'être visible dans la dropdownlist
    <Browsable(False)> _
    Public Shadows ReadOnly Property Link() As CLink
        Get
            Return MyBase.Link
        End Get
    End Property

    <Browsable(False)> _
    Public Shadows ReadOnly Property ToolTip() As String
        Get
            Return MyBase.ToolTip
        End Get
    End Property

    <Browsable(False)> _
    Public Shadows ReadOnly Property RollOver() As String
        Get
            Return MyBase.RollOver
        End Get
    End Property

    <Browsable(False)> _
    Public Shadows ReadOnly Property Event_Action() As String
        Get
            Return MyBase.Event_Action
        End Get
    End Property

    <GlobalizedCategoryAttribute("CAT_OWNPROP", GetType(SocialPropertyClass)), _
    Editor(GetType(CSocialEditor), GetType(UITypeEditor))> _
    Public Property Code() As String
        Get

            Return m_Social.m_socialobj

        End Get
        Set(ByVal Value As String)
            Try
                ' The undo record is pushed before the assignment so that undo can restore the old
                ' text. If the push throws, Exit Property skips the assignment and the value stays
                ' unchanged.
                m_kernel.PushUndoModifyObject(m_object, True)
                m_Social.m_socialobj = Value
            Catch
                Exit Property
            End Try
        End Set
    End Property


#End Region

End Class

Public Class CSocialEditor

    Inherits UITypeEditor

    Public Overloads Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.DropDown
    End Function

    Public Overloads Overrides Function EditValue(ByVal context As _
                        ITypeDescriptorContext, ByVal provider As IServiceProvider, _
                        ByVal value As Object) As Object


        Dim uctpe As UCStringEditor
        Dim ButtonCollection As Object
        Dim selctrl As SocialPropertyClass
        Dim strstart As String
        Dim editorService As IWindowsFormsEditorService
        Dim pddlg As PositionDlgInPropertygrid
        Dim arrayinstance As System.Array
        Dim I As Object
        Dim ctrlCurrent As SocialPropertyClass

        ' With several objects selected, the grid passes an array of instances. The first one
        ' supplies the kernel and the grid used to host the editor.
        If TypeOf (context.Instance) Is System.Array Then

            arrayinstance = CType(context.Instance, System.Array)

            With arrayinstance
                selctrl = CType(arrayinstance(0), SocialPropertyClass)
            End With

            If value Is Nothing Then
                strstart = ""
            Else
                strstart = CStr(value)
            End If

        Else
            selctrl = CType(context.Instance, SocialPropertyClass)
            strstart = CStr(value)

        End If


        editorService = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
        uctpe = New UCStringEditor(selctrl.m_kernel)

        uctpe.EditText = strstart
        uctpe.m_service = editorService

        pddlg = New PositionDlgInPropertygrid
        pddlg.Position(selctrl.m_propertygrid, uctpe)

        'affiche la fenetre via le editorService
        editorService.ShowDialog(uctpe)
        ' Cancel or close leaves every instance untouched, and no undo mark is ended.
        If uctpe.DialogResult = Windows.Forms.DialogResult.OK Then

            If TypeOf (context.Instance) Is System.Array Then
                arrayinstance = CType(context.Instance, System.Array)
                ' Each instance's Code setter pushes its own undo record. UndoPropertyMarkEnd is
                ' called only once, after the whole loop.
                For I = 0 To arrayinstance.Length - 1
                    With arrayinstance
                        ctrlCurrent = CType(arrayinstance(I), SocialPropertyClass)
                    End With
                    ctrlCurrent.Code = uctpe.EditText
                Next
            Else
                selctrl.Code = uctpe.EditText
            End If

            selctrl.m_kernel.UndoPropertyMarkEnd(True)
            selctrl.m_kernel.ForceEventObjectModified()
        End If

        ' The editor control is created for each edit and disposed here on every path.
        uctpe.Dispose()
        uctpe = Nothing
        ' Returns the value it was given, because the new text has already been written through
        ' the Code setters.
        Return value

    End Function

End Class
