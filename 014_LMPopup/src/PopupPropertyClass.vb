''' <summary>
''' Property-panel view of one popup. The effects are listed by their localised names and stored
''' under their jQuery names.
''' </summary>
Public Class PopupPropertyClass
    Inherits ClassBasePropertiesObject

    ''' <summary>
    ''' Popup whose effect fields and effect list the two properties read and write. It is public so
    ''' that jQueryEffectChoice can reach the list through the cast properties object.
    ''' </summary>
    Public m_Popup As OBJPopup = Nothing

    Sub New(ByVal objet As LMHypKernelWrp9.CLMObject, ByVal manobjet As OBJPopup)
        MyBase.New()
        Me.SetObjectBase(objet)
        m_Popup = manobjet
    End Sub

    <GlobalizedCategory("CAT_OWNPROP"), TypeConverter(GetType(jQueryEffectChoice))> _
    Public Property OpenEffect() As String
        Get
            ' The stored value is the physical (jQuery) name, so it is converted to its localised
            ' name for display.
            Return m_Popup.m_ListjQueryEffects.GetLocalisedName(m_Popup.m_EffectOpen)
        End Get
        Set(ByVal Value As String)
            ' The undo state is pushed before the field changes, so an undo brings back the
            ' previous effect.
            m_kernel.PushUndoModifyObject(m_object, False)
            m_Popup.m_EffectOpen = m_Popup.m_ListjQueryEffects.GetPhysicalName(Value)
        End Set
    End Property

    <GlobalizedCategory("CAT_OWNPROP"), TypeConverter(GetType(jQueryEffectChoice))> _
    Public Property CloseEffect() As String
        Get
            Return m_Popup.m_ListjQueryEffects.GetLocalisedName(m_Popup.m_EffectClose)
        End Get
        Set(ByVal Value As String)
            m_kernel.PushUndoModifyObject(m_object, False)
            m_Popup.m_EffectClose = m_Popup.m_ListjQueryEffects.GetPhysicalName(Value)
        End Set
    End Property

End Class

Public Class jQueryEffectChoice
    Inherits CBaseChoice
    Protected Overrides Function GetChoices(ByVal props As ClassBasePropertiesObject) As String()
        ' The cast expects the grid object to be a PopupPropertyClass. The choices are localised
        ' names, the same form the getters return.
        Return CType(props, PopupPropertyClass).m_Popup.m_ListjQueryEffects.GetLocalisedStrings()
    End Function
End Class
