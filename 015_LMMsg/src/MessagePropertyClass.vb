' Wraps a base property descriptor so that a property grid shows a message's animation settings as
' editable or locked. The constructor stores the object and calls GetKernel on it. IsReadOnly
' checks the message's target and animation type on every query, so the lock follows the current
' values.
Option Strict Off
Option Explicit On

Imports LMHypKernelWrp9
Imports System.ComponentModel
Imports System.Windows.Forms
Imports LMCOMRes9
Imports RalreRel


Partial Public Class MessagePropertyClass
    Inherits ClassBasePropertiesObject
    Public Class ObjectPropertyDescriptor
        Inherits GlobalizedPropertyDescriptor
        Sub New(ByRef basePropertyDescriptor As PropertyDescriptor, ByVal _object As CLMObject)
            MyBase.New(basePropertyDescriptor)
            m_object = _object
            m_object.GetKernel(m_kernel)
        End Sub
        Public Overrides ReadOnly Property IsReadOnly() As Boolean
            Get
                With m_message
                    Select Case basePropertyDescriptor.Name
                        Case "AnimationType"
                            ' AnimationType is locked when the target is the content, and any
                            ' other target leaves it editable.
                            If .m_Target = OBJECT_CV_ANIMATE_TARGET.ANIME_TARGET_CONTENT Then
                                Return True
                            Else
                                Return False
                            End If
                        Case "Speed"
                            ' Speed is locked when the target is the content or the animation is
                            ' continuous, so a continuous animation on another target is still
                            ' read-only.
                            If .m_Target = OBJECT_CV_ANIMATE_TARGET.ANIME_TARGET_CONTENT Or .m_AnimationType = OBJECT_CV_ANIMATE_TYPE.ANIME_CONTINUOUS Then
                                Return True
                            Else
                                Return False
                            End If
                        Case Else
                            ' All other properties keep the base descriptor's own read-only flag.
                            Return basePropertyDescriptor.IsReadOnly
                    End Select
                End With
            End Get
        End Property
    End Class

End Class
