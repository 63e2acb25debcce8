''' <summary>
''' Property grid object for the line; each setter pushes an undo step, then regenerates the line.
''' </summary>
Public Class LinePropertyClass
    Inherits ClassBasePropertiesObject

    ''' <summary>
    ''' The line whose fields every property reads and writes; it is set from manobjet in the
    ''' constructor.
    ''' </summary>
    Public m_line As OBJLine = Nothing
    ''' <summary>
    ''' Display texts for the combo indexes, read from TabLine's resources so the grid shows the
    ''' same words as the tab. The counts 5, 3 and 9 must match the number of items in each combo.
    ''' </summary>
    Public m_ResDashStyle() As String = TabList("ComboDashStyle", 5)
    Public m_ResDashCap() As String = TabList("ComboDashCap", 3)
    Public m_ResCap() As String = TabList("ComboStartCap", 9)

    Public Sub New(ByVal objet As CLMObject, ByVal manobjet As CLMManageObject)
        SetObjectBase(objet)
        m_line = manobjet
    End Sub

    ' The choices of the tab's combo box, in its order.
    Private Shared Function TabList(ByVal combo As String, ByVal count As Integer) As String()
        ' Resource keys are the combo name plus ".Items", then ".Items1", ".Items2" and so on. For
        ' a count of 3 on "ComboDashCap" the keys are "ComboDashCap.Items", "ComboDashCap.Items1"
        ' and "ComboDashCap.Items2".
        Dim res As New ComponentResourceManager(GetType(TabLine))
        Return Enumerable.Range(0, count).Select(Function(i) res.GetString(combo & ".Items" & If(i = 0, "", CStr(i)))).ToArray()
    End Function

    ''' <summary>
    ''' Every setter calls this after storing its value: the line is rebuilt, then the kernel is
    ''' told which object changed so other views can refresh.
    ''' </summary>
    Private Sub UpdateLine()
        m_line.ReGenerate()
        m_kernel.ReflectPropertyChange(m_object.objectname)
    End Sub

    <Category("Line")> Public Property Thickness() As Integer
        Get
            Return m_line.m_Thickness
        End Get
        Set(ByVal Value As Integer)
            ' The undo step is pushed before the field changes, so the snapshot holds the old
            ' value.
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
    <Category("Line"), TypeConverter(GetType(LineDashStyleChoice))> Public Property DashStyle() As String
        Get
            ' The stored index selects the display text; an index outside the array throws.
            Return m_ResDashStyle(m_line.m_DashStyle)
        End Get
        Set(ByVal Value As String)
            ' A text that is not in the list is ignored, with no undo step and no change.
            ' Otherwise the stored index is the text's position in the array.
            If Array.IndexOf(m_ResDashStyle, Value) < 0 Then Return
            m_kernel.PushUndoModifyObject(m_object, False)
            m_line.m_DashStyle = Array.IndexOf(m_ResDashStyle, Value)
            UpdateLine()
        End Set
    End Property

    ' 0 Flat, 1 Round, 2 Triangle
    <Category("Line"), TypeConverter(GetType(LineDashCapChoice))> Public Property DashCap() As String
        Get
            Return m_ResDashCap(m_line.m_DashCap)
        End Get
        Set(ByVal Value As String)
            If Array.IndexOf(m_ResDashCap, Value) < 0 Then Return
            m_kernel.PushUndoModifyObject(m_object, False)
            m_line.m_DashCap = Array.IndexOf(m_ResDashCap, Value)
            UpdateLine()
        End Set
    End Property

    ' 0 Flat, 1 Square, 2 Round, 3 Triangle, 4 NoAnchor, 5 SquareAnchor, 6 RoundAnchor, 7 DiamondAnchor, 8 ArrowAnchor
    <Category("Line"), TypeConverter(GetType(LineCapChoice))> Public Property StartCap() As String
        Get
            Return m_ResCap(m_line.m_StartCap)
        End Get
        Set(ByVal Value As String)
            If Array.IndexOf(m_ResCap, Value) < 0 Then Return
            m_kernel.PushUndoModifyObject(m_object, False)
            m_line.m_StartCap = Array.IndexOf(m_ResCap, Value)
            UpdateLine()
        End Set
    End Property

    ''' <summary>
    ''' The end cap uses the same choice list and the same converter as the start cap.
    ''' </summary>
    <Category("Line"), TypeConverter(GetType(LineCapChoice))> Public Property EndCap() As String
        Get
            Return m_ResCap(m_line.m_EndCap)
        End Get
        Set(ByVal Value As String)
            If Array.IndexOf(m_ResCap, Value) < 0 Then Return
            m_kernel.PushUndoModifyObject(m_object, False)
            m_line.m_EndCap = Array.IndexOf(m_ResCap, Value)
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

''' <summary>
''' Feeds the grid's drop-down the same array the DashStyle property maps, so both agree on texts
''' and order; props must be a LinePropertyClass.
''' </summary>
Public Class LineDashStyleChoice
    Inherits CBaseChoice
    Protected Overrides Function GetChoices(ByVal props As ClassBasePropertiesObject) As String()
        Return CType(props, LinePropertyClass).m_ResDashStyle
    End Function
End Class

''' <summary>
''' Drop-down choices for DashCap, taken from m_ResDashCap.
''' </summary>
Public Class LineDashCapChoice
    Inherits CBaseChoice
    Protected Overrides Function GetChoices(ByVal props As ClassBasePropertiesObject) As String()
        Return CType(props, LinePropertyClass).m_ResDashCap
    End Function
End Class

''' <summary>
''' Drop-down choices shared by StartCap and EndCap, taken from m_ResCap.
''' </summary>
Public Class LineCapChoice
    Inherits CBaseChoice
    Protected Overrides Function GetChoices(ByVal props As ClassBasePropertiesObject) As String()
        Return CType(props, LinePropertyClass).m_ResCap
    End Function
End Class
