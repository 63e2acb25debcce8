''' <summary>
''' Settings panel for one line object. Each change pushes an undo step, then regenerates the line.
''' </summary>
Public Class TabLine
    Inherits System.Windows.Forms.UserControl

    Public m_objwrp As CLMObject
    Public m_line As OBJLine
    Public m_kernel As CLMKernel
    ''' <summary>
    ''' False until Init has filled the controls; until then Setting_Changed writes nothing.
    ''' </summary>
    Dim m_blnInitDone As Boolean = False

    Public Sub New(ByVal objmanage As OBJLine, ByVal obj As CLMObject)
        m_line = objmanage
        m_objwrp = obj
        ' Fills m_kernel by reference; it must run before LMInitControls, which receives the
        ' kernel.
        m_objwrp.GetKernel(m_kernel)
        InitializeComponent()
        VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

    Public Sub Init()
        ' Init does its work once; later calls return at once, so the controls are not reloaded
        ' from the line.
        If m_blnInitDone Then Exit Sub

        UcLibColorGrad1.Init(m_kernel)
        UcLibColorGrad2.Init(m_kernel)
        UcLibColorShadow.Init(m_kernel)
        ' The controls are filled before the flag is set, so the change events this raises are
        ' ignored.
        FillLineTab()
        m_blnInitDone = True
    End Sub

    Private Sub FillLineTab()
        NumThickness.Value = m_line.m_Thickness
        UcLibColorGrad1.Couleur = m_line.m_GradientColor1
        UcLibColorGrad2.Couleur = m_line.m_GradientColor2
        ComboDashStyle.SelectedIndex = m_line.m_DashStyle
        ComboDashCap.SelectedIndex = m_line.m_DashCap
        ComboStartCap.SelectedIndex = m_line.m_StartCap
        ComboEndCap.SelectedIndex = m_line.m_EndCap
        UcLibColorShadow.Couleur = m_line.m_ShadowColor
        NumAngle.Value = m_line.m_LightAngle
        NumElevation.Value = m_line.m_Elevation
        NumBlur.Value = m_line.m_ShadowBlur
    End Sub

    ' Any setting changed in the tab: one undo step, every setting written back, the line regenerated.
    Private Sub Setting_Changed() Handles NumThickness.ValueChanged, UcLibColorGrad1.SettingChanged, UcLibColorGrad2.SettingChanged, _
            ComboDashStyle.SelectedIndexChanged, ComboDashCap.SelectedIndexChanged, ComboStartCap.SelectedIndexChanged, ComboEndCap.SelectedIndexChanged, _
            UcLibColorShadow.SettingChanged, NumAngle.ValueChanged, NumElevation.ValueChanged, NumBlur.ValueChanged
        If Not m_blnInitDone Then Exit Sub
        ' One undo step, taken before the writes. Every field is then copied from the controls,
        ' not only the changed one, which relies on the controls matching the line.
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_line.m_Thickness = NumThickness.Value
        m_line.m_GradientColor1 = UcLibColorGrad1.Couleur
        m_line.m_GradientColor2 = UcLibColorGrad2.Couleur
        m_line.m_DashStyle = ComboDashStyle.SelectedIndex
        m_line.m_DashCap = ComboDashCap.SelectedIndex
        m_line.m_StartCap = ComboStartCap.SelectedIndex
        m_line.m_EndCap = ComboEndCap.SelectedIndex
        m_line.m_ShadowColor = UcLibColorShadow.Couleur
        m_line.m_LightAngle = NumAngle.Value
        m_line.m_Elevation = NumElevation.Value
        m_line.m_ShadowBlur = NumBlur.Value
        m_line.ReGenerate()
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub
End Class
