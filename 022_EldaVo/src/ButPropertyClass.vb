Imports LMUtilRes9
Imports KernFileIO
Imports LMHypKernelWrp9
Imports RalreRel
Imports System.Drawing.Color
Imports KernelManageObject

''' <summary>
''' Keeps the button being edited in m_button and a display style for it, where a bitmap button
''' whose up-image file matches a fixed name pattern counts as the design style.
''' </summary>
Public Class ButPropertyClass
    Inherits ClassBasePropertiesObject

    Public m_button As OBJBut 'object button

    Public m_TypeChoice(4), m_StyleChoice(2) As String
    Private m_CurrentButtonStyle As Integer

    ''' <summary>
    ''' These values are compared against m_button.m_style, except BUT_DESIGN, which the constructor
    ''' derives from a bitmap button rather than reading it.
    ''' </summary>
    Const BUT_INVISIBLE = 0, BUT_2D = 1, BUT_3D = 2, BUT_BITMAP = 3, BUT_DESIGN = 4
    Const TS_ENGRAVED = 0, TS_NONE = 1, TS_EMBOSSED = 2

    Public Sub New(ByVal objet As CLMObject, ByVal manobjet As CLMManageObject)
        SetObjectBase(objet)
        m_button = manobjet

        objet.GetKernel(m_kernel)

        ' When the test passes, the stored bitmap style is replaced by BUT_DESIGN; otherwise
        ' m_style is copied unchanged.
        If isButtonDesign() = True Then
            m_CurrentButtonStyle = BUT_DESIGN
        Else
            m_CurrentButtonStyle = m_button.m_style
        End If

    End Sub

    Private Function isButtonDesign() As Boolean
        If m_button.m_style <> BUT_BITMAP Then
            Return False
        End If

        Dim filename As String = ""
        Dim fi As IO.FileInfo

        filename = m_button.m_srcfilenameUp
        If IO.File.Exists(filename) = False Then
            Return False
        End If
        fi = New IO.FileInfo(filename)

        ' Mid is 1-based, so "ab_cd_ef_x.src" passes with underscores at positions 3, 6 and 9; on
        ' a shorter name Mid returns an empty string and the test fails without an error.
        If filename.EndsWith(".src") And _
       Mid(fi.Name, 3, 1) = "_" And _
       Mid(fi.Name, 6, 1) = "_" And _
       Mid(fi.Name, 9, 1) = "_" Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
