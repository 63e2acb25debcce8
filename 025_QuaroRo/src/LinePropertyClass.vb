''' <summary>
''' Property grid object for the line; each setter pushes an undo step, then regenerates the line.
''' </summary>
Public Class LinePropertyClass
    Inherits ClassBasePropertiesObject

    Public m_line As OBJLine = Nothing

    Public Sub New(ByVal objet As CLMObject, ByVal manobjet As CLMManageObject)
        SetObjectBase(objet)
        m_line = manobjet
    End Sub

    Private Sub UpdateLine()
        m_line.ReGenerate()
        m_kernel.ReflectPropertyChange(m_object.objectname)
    End Sub

    <Category("Line")> Public Property Thickness() As Integer
        Get
            Return m_line.m_Thickness
        End Get
        Set(ByVal Value As Integer)
            m_kernel.PushUndoModifyObject(m_object, False)
            m_line.m_Thickness = Value
            UpdateLine()
        End Set
    End Property

    <Category("Line")> Public Property GradientColor1() As String
        Get
            Return m_line.m_GradientColor1
        End Get
        Set(ByVal Value As String)
            m_kernel.PushUndoModifyObject(m_object, False)
            m_line.m_GradientColor1 = Value
            UpdateLine()
        End Set
    End Property

    <Category("Line")> Public Property GradientColor2() As String
        Get
            Return m_line.m_GradientColor2
        End Get
        Set(ByVal Value As String)
            m_kernel.PushUndoModifyObject(m_object, False)
            m_line.m_GradientColor2 = Value
            UpdateLine()
        End Set
    End Property

    ' 0 Solid, 1 Dash, 2 Dot, 3 DashDot, 4 DashDotDot
    <Category("Line")> Public Property DashStyle() As Integer
        Get
            Return m_line.m_DashStyle
        End Get
        Set(ByVal Value As Integer)
            m_kernel.PushUndoModifyObject(m_object, False)
            m_line.m_DashStyle = Value
            UpdateLine()
        End Set
    End Property

    ' 0 Flat, 1 Round, 2 Triangle
    <Category("Line")> Public Property DashCap() As Integer
        Get
            Return m_line.m_DashCap
        End Get
        Set(ByVal Value As Integer)
            m_kernel.PushUndoModifyObject(m_object, False)
            m_line.m_DashCap = Value
            UpdateLine()
        End Set
    End Property

    ' 0 Flat, 1 Square, 2 Round, 3 Triangle, 4 NoAnchor, 5 SquareAnchor, 6 RoundAnchor, 7 DiamondAnchor, 8 ArrowAnchor
    <Category("Line")> Public Property StartCap() As Integer
        Get
            Return m_line.m_StartCap
        End Get
        Set(ByVal Value As Integer)
            m_kernel.PushUndoModifyObject(m_object, False)
            m_line.m_StartCap = Value
            UpdateLine()
        End Set
    End Property

    <Category("Line")> Public Property EndCap() As Integer
        Get
            Return m_line.m_EndCap
        End Get
        Set(ByVal Value As Integer)
            m_kernel.PushUndoModifyObject(m_object, False)
            m_line.m_EndCap = Value
            UpdateLine()
        End Set
    End Property

    <Category("Shadow")> Public Property ShadowColor() As String
        Get
            Return m_line.m_ShadowColor
        End Get
        Set(ByVal Value As String)
            m_kernel.PushUndoModifyObject(m_object, False)
            m_line.m_ShadowColor = Value
            UpdateLine()
        End Set
    End Property

    <Category("Shadow")> Public Property LightAngle() As Integer
        Get
            Return m_line.m_LightAngle
        End Get
        Set(ByVal Value As Integer)
            m_kernel.PushUndoModifyObject(m_object, False)
            m_line.m_LightAngle = Value
            UpdateLine()
        End Set
    End Property

    <Category("Shadow")> Public Property Elevation() As Integer
        Get
            Return m_line.m_Elevation
        End Get
        Set(ByVal Value As Integer)
            m_kernel.PushUndoModifyObject(m_object, False)
            m_line.m_Elevation = Value
            UpdateLine()
        End Set
    End Property

    <Category("Shadow")> Public Property ShadowBlur() As Integer
        Get
            Return m_line.m_ShadowBlur
        End Get
        Set(ByVal Value As Integer)
            m_kernel.PushUndoModifyObject(m_object, False)
            m_line.m_ShadowBlur = Value
            UpdateLine()
        End Set
    End Property
End Class
