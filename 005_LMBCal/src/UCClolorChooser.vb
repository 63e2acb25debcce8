''' <summary>
''' Colour dialog of the blog calendar's grid editors: one palette colour combo, OK and Cancel.
''' The caller reads UcLibColorCombo1.Couleur when DialogResult is OK.
''' </summary>
Public Class UCClolorChooser

    Public m_service As IWindowsFormsEditorService
    Public m_hpattern As String

    Public Sub New(ByVal edsvc As IWindowsFormsEditorService, ByVal kernel As CLMKernel, ByVal color As String, ByVal hpattern As String)
        MyBase.New()
        InitializeComponent()
        VBHelpers.LMInitControls(Me.Controls, kernel)

        m_service = edsvc
        m_hpattern = hpattern
        UcLibColorCombo1.Init(kernel)
        UcLibColorCombo1.Couleur = color
    End Sub

End Class
