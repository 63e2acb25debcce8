' Passes a kernel object to the base property class and keeps its managing tab control, with
' localized strings read from this assembly.
Imports System.Resources


Public Class TabCtlPropertyClass
    Inherits RalreRel.ClassBasePropertiesObject
    Private m_tabctl As OBJTabCtl = Nothing
    ''' <summary>
    ''' An upper bound of 5 gives six entries, indices 0 through 5.
    ''' </summary>
    Public m_ResGradientStyle(5) As String
    Public m_ResMan As ResourceManager = New ResourceManager("LMtabctl.strings", Me.GetType().Assembly)
    Sub New(ByVal objet As LMHypKernelWrp9.CLMObject, ByVal manobjet As KernelManageObject.CLMManageObject)
        MyBase.SetObjectBase(objet)
        Me.m_tabctl = manobjet
    End Sub

    
End Class
