' Supplies the property grid view of a sound object. Base properties that do not apply are
' shadowed with read-only overloads marked not browsable, so the grid hides them. Height is
' shadowed as read-only under the options category. The constructor binds the wrapped kernel
' object for the base class and keeps the owning sound object.
Imports LMHypKernelWrp9
Imports KernelManageObject
Imports RalreRel
Imports System.ComponentModel

Public Class SoundPropertyClass
    Inherits ClassBasePropertiesObject

    Public m_video As OBJSnd = Nothing
    Public m_ResMan As New System.Resources.ResourceManager("LMSnd.strings", Me.GetType().Assembly)

    Public Sub New(ByVal objet As CLMObject, ByVal manobjet As CLMManageObject)
        ' This must run so the base properties read from the wrapped object.
        SetObjectBase(objet)
        ' The owner must be an OBJSnd, or the implicit conversion throws at runtime.
        m_video = manobjet
    End Sub

    'hide options forbidden
    <Browsable(False)> Public Overloads ReadOnly Property Link() As CLink
        Get
            Return MyBase.Link
        End Get
    End Property
    <Browsable(False)> Public Overloads ReadOnly Property Maximize() As Boolean
        Get
            Return MyBase.Maximize
        End Get
    End Property

    'categories
    <GlobalizedCategory("CAT_OPTIONS")> Public Overloads ReadOnly Property Height() As Integer
        Get
            Return MyBase.Height
        End Get
    End Property
    <Browsable(False)> Public Overloads ReadOnly Property Visible() As Boolean
        Get
            Return MyBase.Visible
        End Get
    End Property
    <Browsable(False)> Public Overloads ReadOnly Property ToolTip() As String
        Get
            Return MyBase.ToolTip
        End Get
    End Property
    <Browsable(False)> Public Overloads ReadOnly Property RollOver() As String
        Get
            Return MyBase.RollOver
        End Get
    End Property
    <Browsable(False)> Public Overloads ReadOnly Property Effect() As String
        Get
            Return MyBase.Effect
        End Get
    End Property
    <Browsable(False)> Public Overloads ReadOnly Property Event_Action() As String
        Get
            Return MyBase.Event_Action
        End Get
    End Property
End Class
