' Property-grid front end for a menu object, exposed to COM under fixed class, interface and
' events identifiers. The constructor loads localized labels into the choice arrays that
' converters such as OrientationChoice and MenuStyleChoice later return as drop-down lists.
' Property descriptors are built once into globalizedProps by reflecting the declared properties
' and wrapping each one around the menu held in m_object. The nested CMenuProps does the same
' around its own menu, but filters out colour, frame and image properties that do not apply to the
' current menu style. Shadowed members hide or re-categorise inherited properties, and
' ModifyDialog opens FormMenu modally.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Imports System.Resources
Imports System.Runtime.InteropServices.Marshal
Imports RalreRel

<ComClass(NETComClass.ClassId, NETComClass.InterfaceId, NETComClass.EventsId)> _
Partial Public Class NETComClass
    Inherits RalreRel.ClassBasePropertiesObject


    ''' <summary>
    ''' Each array holds the labels offered by one converter; VB array bounds are inclusive, so (1)
    ''' gives two entries and (2) gives three.
    ''' </summary>
    Public m_OrientationChoice(1) As String
    Public m_MenuStyleChoice(1) As String
    Public m_FrameChoice(2) As String
    Public m_DimensionItemsRootChoice(2) As String
    Public m_DimensionSubItemsChoice(1) As String
    Public m_StyleChoice(2) As String

    ''' <summary>
    ''' These three identifiers are passed to ComClass; changing any of them changes the COM
    ''' identity that callers use to create and bind to this class.
    ''' </summary>
    Public Const ClassId As String = "6F7483F3-D324-4495-A7CF-CB261D2C7982"
    Public Const InterfaceId As String = "5CEAA0C3-1DD0-4380-89A0-43A978463F64"
    Public Const EventsId As String = "34F9283B-F3C3-4944-A48A-AA54234CD3A0"

    Public Sub New()
        MyBase.New()

        'texte des combos
        Dim ResFile As New ResourceManager(GetType(FormMenu))

        m_OrientationChoice(0) = ResFile.GetString("radHorz.Text")
        m_OrientationChoice(1) = ResFile.GetString("radVert.Text")
        m_MenuStyleChoice(0) = ResFile.GetString("rad2D.Text")
        m_MenuStyleChoice(1) = ResFile.GetString("radImage.Text")
        m_FrameChoice(0) = ResFile.GetString("radNone.Text")
        m_FrameChoice(1) = ResFile.GetString("radSimple.Text")
        m_FrameChoice(2) = ResFile.GetString("rad3D.Text")

        m_DimensionSubItemsChoice(0) = ResFile.GetString("radSubLargest.Text")
        m_DimensionSubItemsChoice(1) = ResFile.GetString("radSubFixed.Text")

        ' The style labels come from UCLabelProps' resources instead, and radNone.Text is looked
        ' up in both resource sets, so the two "none" entries can differ.
        ResFile = New ResourceManager(GetType(UCLabelProps))

        m_StyleChoice(0) = ResFile.GetString("radEngraved.Text")
        m_StyleChoice(1) = ResFile.GetString("radNone.Text")
        m_StyleChoice(2) = ResFile.GetString("radEmbossed.Text")

    End Sub


    ''' <summary>
    ''' Browsable(False) hides the property from the grid; the getter always returns Nothing and the
    ''' setter discards the value, so the inherited property is neither shown nor changed through
    ''' this type.
    ''' </summary>
    <Browsable(False)> Public Shadows Property Delai_App() As String
        Get
            Return Nothing
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    ''' <summary>
    ''' Hidden and inert in the same way as Delai_App.
    ''' </summary>
    <Browsable(False)> Public Shadows Property Delai_DisApp() As String
        Get
            Return Nothing
        End Get
        Set(ByVal Value As String)
        End Set
    End Property
    ''' <summary>
    ''' Builds the descriptor collection only while globalizedProps is Nothing and returns the
    ''' cached collection afterwards; passing True to TypeDescriptor.GetProperties skips custom type
    ''' descriptors, so the declared properties, filtered by attributes, are reflected directly.
    ''' </summary>
    Public Overrides Function DerivedClassGetPropertiesParam( _
        ByVal attributes() As System.Attribute) _
        As PropertyDescriptorCollection

        If globalizedProps Is Nothing Then
            Dim baseprops As PropertyDescriptorCollection = _
                TypeDescriptor.GetProperties(Me, attributes, True)
            globalizedProps = New PropertyDescriptorCollection(Nothing)
            AddProp(globalizedProps, baseprops)
        End If
        Return globalizedProps
    End Function

    ' <summary>
    ' Return properties for the component.
    ' </summary>
    ' <returns>Property descriptor collection.</returns>
    Public Overrides Function DerivedClassGetProperties() As PropertyDescriptorCollection

        ' Uses the same cache as DerivedClassGetPropertiesParam but applies no attribute filter;
        ' whichever of the two runs first fills globalizedProps for both.
        If globalizedProps Is Nothing Then
            Dim baseprops As PropertyDescriptorCollection = _
                TypeDescriptor.GetProperties(Me, True)
            globalizedProps = New PropertyDescriptorCollection(Nothing)
            AddProp(globalizedProps, baseprops)
        End If
        Return globalizedProps
    End Function
    ''' <summary>
    ''' Wraps every reflected property in a MenuPropPropertyDescriptor bound to m_object cast to the
    ''' menu type; CType throws if m_object holds an incompatible object.
    ''' </summary>
    Private Sub AddProp(ByVal globalizedProps As PropertyDescriptorCollection, ByVal baseprops As PropertyDescriptorCollection)
        Dim baseprop As PropertyDescriptor
        For Each baseprop In baseprops
            Dim propname As String = baseprop.Name
            globalizedProps.Add(New MenuPropPropertyDescriptor(baseprop, CType(Me.m_object, LMHypMenuWRP9.CLMMenu)))
        Next
    End Sub
    ''' <summary>
    ''' Forwards to SetObjectBase and returns True unconditionally once that call returns.
    ''' </summary>
    Public Shadows Function SetObject(ByRef obj As Object) As Boolean
        MyBase.SetObjectBase(obj)
        Return True
    End Function
    Public Overrides Sub Init(ByVal _kernel As Object, ByVal _propertygrid As PropertyGrid)
        MyBase.Init(_kernel, _propertygrid)
    End Sub
    ''' <summary>
    ''' Opens FormMenu modally for menuparam and returns True only when it closes with OK. The code
    ''' "cht-TW" is rewritten to "zh-TW" before FormMenu receives it; other codes pass through
    ''' unchanged. The form is disposed on both outcomes, because ShowDialog leaves a closed form
    ''' undisposed.
    ''' </summary>
    Public Shadows Function ModifyDialog(ByRef menuparam As Object, ByVal lang As String) As Boolean

        Dim DiaMenu As FormMenu
        If lang = "cht-TW" Then
            lang = "zh-TW"
        End If
        DiaMenu = New FormMenu(menuparam, lang)

        ModifyDialog = False
        If DiaMenu.ShowDialog() = DialogResult.OK Then
            ModifyDialog = True
        End If

        DiaMenu.Dispose()
        DiaMenu = Nothing
    End Function


#Region "custom type editor"
    ''' <summary>
    ''' Shown as expandable in the grid through ExpandableObjectConverter. Its properties return
    ''' fixed defaults and discard assignments; what AddProp uses from them are the names, types and
    ''' attributes it reflects and pairs with m_menu through GlobalizedBaseObjectPropertyDescriptor.
    ''' </summary>
    <TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class CMenuProps
        Inherits GlobalizedObject
        Public m_netclass As Object
        Public m_menu As LMHypMenuWRP9.CLMMenu
        Public m_kernel As LMHypKernelWrp9.CLMKernel
        Public m_props As Object
        ''' <summary>
        ''' The object passed in is cast to the menu type, and CType throws for an incompatible
        ''' object.
        ''' </summary>
        Public Sub New(ByVal netclass As Object, ByVal objet As Object, ByVal kernel As LMHypKernelWrp9.CLMKernel)
            MyBase.New()
            m_netclass = netclass
            m_menu = CType(objet, LMHypMenuWRP9.CLMMenu)
            m_kernel = kernel
        End Sub
#Region "textelabel"
        Public Overridable Property Texte() As String
            Get
                Return ""
            End Get
            Set(ByVal Value As String)
            End Set
        End Property

        <Browsable(False)> _
        Public Overridable ReadOnly Property IsMouseOver() As Boolean
            Get
                Return False
            End Get
        End Property
        <Browsable(False)> _
        Public Overridable ReadOnly Property GetTexteColor() As String
            Get
                Return Nothing
            End Get
        End Property
        <Editor(GetType(CPositionLabelEditor), GetType(UITypeEditor)), TypeConverter(GetType(CPositionConverter))> _
        Public Overridable Property Position() As Integer
            Get
                Return 0
            End Get
            Set(ByVal Value As Integer)
            End Set
        End Property

        <TypeConverter(GetType(StyleChoice))> _
        Public Overridable Property Style() As String
            Get
                Return Nothing
            End Get
            Set(ByVal Value As String)
            End Set
        End Property

        <Editor(GetType(CFontLabelEditor), GetType(UITypeEditor)), TypeConverter(GetType(CFontDisplayConverter))> _
         Public Overridable Property Font() As String
            Get
                Return Nothing
            End Get
            Set(ByVal Value As String)
            End Set
        End Property
#End Region

        <Editor(GetType(MenuPropsBGColorEditor), GetType(UITypeEditor))> _
        Public Overridable Property BGColor() As String
            Get
                Return Nothing
            End Get
            Set(ByVal Value As String)

            End Set
        End Property
        <TypeConverter(GetType(TrueFalseConverter))> _
        Public Overridable Property BGColorInvisible() As Boolean
            Get
                Return False
            End Get
            Set(ByVal Value As Boolean)

            End Set
        End Property

        <Editor(GetType(MenuPropsFrameColorEditor), GetType(UITypeEditor))> _
        Public Overridable Property FrameColor() As String
            Get
                Return Nothing
            End Get
            Set(ByVal Value As String)

            End Set
        End Property
        <TypeConverter(GetType(TrueFalseConverter))> _
        Public Overridable Property FrameColorInvisible() As Boolean
            Get
                Return False
            End Get
            Set(ByVal Value As Boolean)

            End Set
        End Property
        Public Overridable Property FrameThickness() As String
            Get
                Return Nothing
            End Get
            Set(ByVal Value As String)

            End Set
        End Property

        <TypeConverter(GetType(TrueFalseConverter))> _
           Public Overridable Property UseNormalStyle() As Boolean
            Get
                Return False
            End Get
            Set(ByVal Value As Boolean)

            End Set
        End Property

        <TypeConverter(GetType(TrueFalseConverter))> _
           Public Overridable Property UseNormalLook() As Boolean
            Get
                Return False
            End Get
            Set(ByVal Value As Boolean)

            End Set
        End Property

        ''' <summary>
        ''' Chooses the visible properties by menu style. BGColor, BGColorInvisible, FrameColor,
        ''' FrameColorInvisible and FrameThickness are kept only for the 2D style, and BGColor and
        ''' FrameColor are also dropped when m_props marks them invisible. ImageFilename is kept
        ''' only for the image style, and every other property is always kept. Example: an
        ''' image-style menu loses those five properties and keeps ImageFilename.
        ''' </summary>
        Private Sub AddProp(ByVal globalizedProps As PropertyDescriptorCollection, ByVal baseprops As PropertyDescriptorCollection)
            Dim baseprop As PropertyDescriptor
            For Each baseprop In baseprops
                Dim propname As String = baseprop.Name
                'If this is the button color property, override it by adding our own attributes
                If propname = "BGColor" Then
                    If m_menu.Style = LMHypMenuWRP9.eLMMenuStyle.LMMenuStyle2D AndAlso Not m_props.BgColorInvisible Then
                        globalizedProps.Add(New RalreRel.GlobalizedBaseObjectPropertyDescriptor(baseprop, m_menu))
                    End If
                ElseIf propname = "BGColorInvisible" Then
                    If m_menu.Style = LMHypMenuWRP9.eLMMenuStyle.LMMenuStyle2D Then
                        globalizedProps.Add(New RalreRel.GlobalizedBaseObjectPropertyDescriptor(baseprop, m_menu))
                    End If
                ElseIf propname = "FrameColor" Then
                    If m_menu.Style = LMHypMenuWRP9.eLMMenuStyle.LMMenuStyle2D AndAlso Not m_props.FrameColorInvisible Then
                        globalizedProps.Add(New RalreRel.GlobalizedBaseObjectPropertyDescriptor(baseprop, m_menu))
                    End If
                ElseIf propname = "FrameColorInvisible" Then
                    If m_menu.Style = LMHypMenuWRP9.eLMMenuStyle.LMMenuStyle2D Then
                        globalizedProps.Add(New RalreRel.GlobalizedBaseObjectPropertyDescriptor(baseprop, m_menu))
                    End If
                ElseIf propname = "FrameThickness" Then
                    If m_menu.Style = LMHypMenuWRP9.eLMMenuStyle.LMMenuStyle2D Then
                        globalizedProps.Add(New RalreRel.GlobalizedBaseObjectPropertyDescriptor(baseprop, m_menu))
                    End If

                ElseIf propname = "ImageFilename" Then
                    If m_menu.Style = LMHypMenuWRP9.eLMMenuStyle.LMMenuStyleImage Then
                        globalizedProps.Add(New RalreRel.GlobalizedBaseObjectPropertyDescriptor(baseprop, m_menu))
                    End If
                Else
                    globalizedProps.Add(New RalreRel.GlobalizedBaseObjectPropertyDescriptor(baseprop, m_menu))
                End If
            Next
        End Sub
        ''' <summary>
        ''' The AddProp filter runs only while globalizedProps is Nothing, so the visible set
        ''' reflects the menu style at that moment; later calls return the collection unchanged.
        ''' </summary>
        Public Overrides Function DerivedClassGetPropertiesParam(ByVal attributes() As System.Attribute) As PropertyDescriptorCollection
            If globalizedProps Is Nothing Then
                Dim baseprops As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Me, attributes, True)
                globalizedProps = New PropertyDescriptorCollection(Nothing)
                AddProp(globalizedProps, baseprops)
            End If
            Return globalizedProps
        End Function

        ''' <summary>
        ''' Attribute-free variant of the method above, sharing the same cache.
        ''' </summary>
        Public Overrides Function DerivedClassGetProperties() As PropertyDescriptorCollection
            If globalizedProps Is Nothing Then
                Dim baseprops As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Me, True)
                globalizedProps = New PropertyDescriptorCollection(Nothing)
                AddProp(globalizedProps, baseprops)
            End If
            Return globalizedProps
        End Function
    End Class
#End Region

    ''' <summary>
    ''' The shadowed members below change only how the grid presents inherited values.
    ''' Browsable(False) hides them, while Width and Height stay visible under CAT_OPTIONS and are
    ''' read-only because no setter is declared.
    ''' </summary>
    <Browsable(False)> Public Shadows ReadOnly Property Maximize() As Boolean
        Get
            Return MyBase.Maximize
        End Get
    End Property
    <GlobalizedCategoryAttribute("CAT_OPTIONS")> Public Shadows ReadOnly Property Width() As Integer
        Get
            Return MyBase.Width
        End Get
    End Property
    ''' <summary>
    ''' Unlike the other hidden members, Effect returns Nothing rather than the base value.
    ''' </summary>
    <Browsable(False)> Public Shadows ReadOnly Property Effect() As String
        Get
            Return Nothing
        End Get
    End Property
    <GlobalizedCategoryAttribute("CAT_OPTIONS")> Public Shadows ReadOnly Property Height() As Integer
        Get
            Return MyBase.Height
        End Get
    End Property
    <Browsable(False)> Public Shadows ReadOnly Property Link() As RalreRel.CLink
        Get
            Return MyBase.Link
        End Get

    End Property
    <Browsable(False)> Public Shadows ReadOnly Property ToolTip() As String
        Get
            Return MyBase.ToolTip
        End Get
    End Property

    <Browsable(False)> Public Shadows ReadOnly Property RollOver() As String
        Get
            Return MyBase.RollOver
        End Get
    End Property
    <Browsable(False)> Public Shadows ReadOnly Property Event_Action() As String
        Get
            Return MyBase.Event_Action
        End Get
    End Property

    ''' <summary>
    ''' The grid offers CItemsEditor for this property, and ItemsNoEditableConverter handles its
    ''' display; the getter returns an empty string and the setter ignores input, so no value is
    ''' stored here.
    ''' </summary>
    <GlobalizedCategoryAttribute("CAT_OWNPROP", GetType(NETComClass)), Editor(GetType(CItemsEditor), GetType(UITypeEditor)), TypeConverter(GetType(ItemsNoEditableConverter))> _
    Public Property Items() As String
        Get
            Return ""
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

End Class

''' <summary>
''' Drop-down converter following the same pattern as MenuStyleChoice, returning the two labels in
''' m_OrientationChoice of the edited NETComClass.
''' </summary>
Public Class OrientationChoice
    Inherits StringConverter

    Public Sub New()
        MyBase.New()
    End Sub 'New
    Public Overrides Function GetStandardValuesSupported(ByVal context _
    As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

    ' Restrict the list to only the strings in the ReturnValues array.
    Public Overrides Function GetStandardValuesExclusive(ByVal context _
    As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

    ' No changes to the valid values.
    Public Overloads Overrides Function GetStandardValues(ByVal context _
    As System.ComponentModel.ITypeDescriptorContext) _
    As System.ComponentModel.TypeConverter.StandardValuesCollection

        Dim netcom As NETComClass

        ' With a multi-selection the grid passes an array of instances and the first one's labels
        ' are used; a single instance is cast directly.
        If TypeOf context.Instance Is Array Then
            Dim CArr As Array = CType(context.Instance, Array)
            netcom = CArr(0)
        Else
            netcom = CType(context.Instance, NETComClass)
        End If

        Return New StandardValuesCollection(netcom.m_OrientationChoice)

    End Function


End Class 'OrientationChoice
