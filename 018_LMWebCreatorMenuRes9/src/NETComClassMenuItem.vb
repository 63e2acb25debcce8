' Exposes one menu item to a PropertyGrid: the outer class reads and writes the item's captions,
' link, tooltip, override flag and script rollover objects. It also owns two nested objects that
' edit the item's normal look and its mouse-over look. Init must run before any property is read,
' because every accessor goes through the kernel, menu, item, list box and grid that Init stores,
' and Init builds the two nested objects from them. Each class gives the grid a cached collection
' of wrapped property descriptors. The nested classes drop descriptors that do not fit the menu's
' style, and setters that change which ones fit clear that cache and refresh the grid. Styles are
' stored as numbers 0 to 2 and shown as localized labels loaded in the constructor.
Imports LMHypKernelWrp9
Imports LMHypMenuWRP9
Imports RalreRel
Imports LMScriptParserPrj9
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Design

#Region " CLASSE NETCOMCLASS "
Partial Public Class NETComClassMenuItem
Inherits GlobalizedObject

#Region "Variables publiques"
    ''' <summary>
    ''' Kernel, menu and item are handed in by Init and stay Nothing until then, so the properties
    ''' below must not be read before Init has run.
    ''' </summary>
    Public m_kernel As CLMKernel
    Public m_menu As CLMMenu
    Public m_menuItem As CLMMenuItem
    ''' <summary>
    ''' Created with the object; Init fills in its branch, kernel and grid, while the Link setter
    ''' can replace the whole object, and Init's setup is not reapplied to a replacement.
    ''' </summary>
    Public m_link As New CLink
    Public m_propertygrid As PropertyGrid
    ''' <summary>
    ''' Script parser used by the RollOver getter to find the objects named in the item's
    ''' mouse-enter function.
    ''' </summary>
    Public m_scriptparser As CLMScriptParser9 = New CLMScriptParser9Class
    ''' <summary>
    ''' List box whose selected row the caption setters repaint.
    ''' </summary>
    Public m_listbox As ListBox

    ' Choix de style
    Public m_StyleChoice(2) As String
#End Region

#Region "Constructeur"

    ''' <summary>
    ''' Loads the three style labels into the slots given by the TS_ constants, so both Style
    ''' properties can translate between stored numbers and the text shown in the grid.
    ''' </summary>
    Sub New()
        MyBase.New()

        ' Styles d'un menu item
        Dim rm As Object = New System.Resources.ResourceManager(GetType(UCLabelProps))
        ' rm is declared As Object, so GetString is bound late; the keys are looked up in the
        ' resources belonging to the UCLabelProps type.
        m_StyleChoice(TS_ENGRAVED) = rm.GetString("radEngraved.Text")
        m_StyleChoice(TS_NONE) = rm.GetString("radNone.Text")
        m_StyleChoice(TS_EMBOSSED) = rm.GetString("radEmbossed.Text")

    End Sub
#End Region

#Region "Initialisation des propriétés du controleur"
    ''' <summary>
    ''' Call once after construction and before the grid shows the object. The menu item has to be
    ''' stored before the nested property objects are built, because their constructors read its
    ''' PropsNormal and PropsOver.
    ''' </summary>
    Public Sub Init(ByVal _kernel As CLMKernel, ByVal _propertygrid As PropertyGrid, ByRef menu As CLMMenu, ByRef menuitem As CLMMenuItem, ByRef _listbox As ListBox)
        m_kernel = _kernel
        m_propertygrid = _propertygrid
        m_menu = menu
        m_menuItem = menuitem
        m_listbox = _listbox

        ' Branch du link
        Dim branch As CLMBranch
        ' GetBranch returns the branch through its argument, and the link keeps it.
        m_menuItem.GetBranch(branch)
        m_link.branch = branch

        ' Me.Link returns m_link, so this sets the kernel on the same object that just received
        ' its branch.
        Me.Link.Kernel = m_kernel

        ' Link propertygrid
        m_link.m_propertygrid = m_propertygrid

        ' Both nested objects get a reference to this outer object, which is how they reach the
        ' grid and the style labels.
        m_PropsNormal = New CPropsNormal(Me, menu, m_menuItem, m_kernel)
        m_PropsOver = New CPropsOver(Me, menu, m_menuItem, m_kernel)
    End Sub
#End Region

    ' Globalized Property 's interceptor
    Public Overrides Function DerivedClassGetPropertiesParam(ByVal attributes() As System.Attribute) As System.ComponentModel.PropertyDescriptorCollection
        Dim baseProps As System.ComponentModel.PropertyDescriptorCollection
        Dim basename As System.ComponentModel.PropertyDescriptor
        ' The collection is built once and cached in globalizedProps. Later calls return it
        ' unchanged even when other attributes are passed, until the field is set back to Nothing.
        ' Each base descriptor is wrapped in a CMenuItemPropertyDescriptor tied to this object.
        If (globalizedProps Is Nothing) Then
            baseProps = TypeDescriptor.GetProperties(Me, attributes, True)
            globalizedProps = New PropertyDescriptorCollection(Nothing)

            For Each basename In baseProps
                globalizedProps.Add(New CMenuItemPropertyDescriptor(basename, Me))
            Next
        End If

        Return globalizedProps
    End Function

    ' Globalized Property 's interceptor
    Public Overrides Function DerivedClassGetProperties() As PropertyDescriptorCollection
        Dim baseProps As System.ComponentModel.PropertyDescriptorCollection
        Dim basename As System.ComponentModel.PropertyDescriptor
        ' Same caching as the overload that takes attributes; whichever overload runs first fills
        ' the shared cache that both return.
        If (globalizedProps Is Nothing) Then
            baseProps = TypeDescriptor.GetProperties(Me, True)
            globalizedProps = New PropertyDescriptorCollection(Nothing)

            For Each basename In baseProps
                globalizedProps.Add(New CMenuItemPropertyDescriptor(basename, Me))
            Next
        End If

        Return globalizedProps
    End Function

#Region "Propriétés liées au menu item"
    <GlobalizedCategoryAttribute("CAT_OWNPROP", GetType(NETComClass))> _
    Public Overloads ReadOnly Property Name() As String
        Get
            ' Joins menu and item names with an underscore, e.g. menu "Menu1" and item "Item2"
            ' give "Menu1_Item2"; RollOver builds its script function name from the same pair.
            Return m_menu.ObjectName + "_" + m_menuItem.LogicalName
        End Get
    End Property

    <GlobalizedCategoryAttribute("CAT_OWNPROP", GetType(NETComClass))> _
    Public Property TextNormal() As String
        Get
            Return m_menuItem.CaptionNormal
        End Get
        Set(ByVal Value As String)
            m_menuItem.CaptionNormal = Value

            ' Invalidate the modified item
            Dim rect As Rectangle
            ' Only the selected row's rectangle is repainted, so the edited item is taken to be
            ' the selected one; GetItemRectangle needs SelectedIndex to be a valid row.
            rect = m_listbox.GetItemRectangle(m_listbox.SelectedIndex)
            m_listbox.Invalidate(rect)
        End Set
    End Property

    <GlobalizedCategoryAttribute("CAT_OWNPROP", GetType(NETComClass))> _
    Public Property TextOver() As String
        Get
            Return m_menuItem.CaptionRollover
        End Get
        Set(ByVal Value As String)
            m_menuItem.CaptionRollover = Value

            ' Invalidate the modified item
            Dim rect As Rectangle
            ' Repaints the selected row just as TextNormal does, with the same need for a valid
            ' selection.
            rect = m_listbox.GetItemRectangle(m_listbox.SelectedIndex)
            m_listbox.Invalidate(rect)
        End Set
    End Property
#End Region

#Region "Propriétés liées aux onglets"

    <GlobalizedCategoryAttribute("CAT_LINKSACTIONS"), Editor(GetType(CMenuItemLinkEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property Link() As CLink
        Get
            Return m_link
        End Get
        Set(ByVal Value As CLink)
            m_link = Value
        End Set
    End Property

    <GlobalizedCategoryAttribute("CAT_LINKSACTIONS"), Editor(GetType(CMenuItemToolTipEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property ToolTip() As String
        Get
            Dim tip As CLMToolTip
            ' The tooltip comes back through the argument, and its Message is the value the grid
            ' shows.
            m_menuItem.GetToolTip(tip)
            Return tip.Message
        End Get
        Set(ByVal Value As String)
            Dim tip As CLMToolTip
            m_menuItem.GetToolTip(tip)
            ' The new text is written on the tooltip object that GetToolTip returned; nothing is
            ' kept in this class.
            tip.Message = Value
        End Set
    End Property

    <GlobalizedCategoryAttribute("CAT_LINKSACTIONS"), Editor(GetType(CMenuItemRollOverEditor), GetType(System.Drawing.Design.UITypeEditor)), TypeConverter(GetType(StringComboNoEditableConverter))> _
    Public Property RollOver() As String
        Get
            Dim objs() As String
            Dim rollovertext
            Dim function_name

            ' Get les objets
            function_name = m_menu.ObjectName + "_" + m_menuItem.LogicalName + "_OnMouseEnter"
            ' The mouse-enter handler is looked up by name in the kernel's script, e.g.
            ' "Menu1_Item2_OnMouseEnter", and the parser fills objs with the objects found in it.
            m_scriptparser.GetRollOverObjectsInFunction(m_kernel.LMScript, function_name, objs)

            rollovertext = ""
            ' rollovertexte avec ","
            Dim i
            ' objs stays Nothing when the parser returns no array, which gives an empty result.
            ' Otherwise the names are joined with commas and no spaces, e.g. {"ImgA", "ImgB"}
            ' gives "ImgA,ImgB".
            If Not objs Is Nothing Then
                For i = 0 To UBound(objs)
                    If i <> 0 Then
                        rollovertext += ","
                    End If
                    rollovertext += objs(i)
                Next
            End If

            Return rollovertext
        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    <GlobalizedCategoryAttribute("CAT_LINKSACTIONS"), Editor(GetType(CMenuItemEventActionEditor), GetType(System.Drawing.Design.UITypeEditor)), TypeConverter(GetType(StringComboNoEditableConverter))> _
    Public Property Event_Action() As String
        Get
            Return ""
        End Get
        Set(ByVal Value As String)

        End Set
    End Property

#End Region

#Region "Propriétés d'affichage"
    <GlobalizedCategoryAttribute("CAT_OWNPROP", GetType(NETComClass)), TypeConverter(GetType(TrueFalseConverter))> _
    Public Property Override() As Boolean
        Get
            Return m_menuItem.IsOverride
        End Get
        Set(ByVal Value As Boolean)
            m_menuItem.IsOverride = Value
            ' Refresh makes the grid re-read its displayed values after the flag changes; unlike
            ' the nested setters, this one leaves the descriptor cache as it is.
            m_propertygrid.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Normal-state look of the item, created by Init.
    ''' </summary>
    Public m_PropsNormal As CPropsNormal
    <GlobalizedCategoryAttribute("CAT_OWNPROP", GetType(NETComClass))> _
    Public Property PropsNormal() As CPropsNormal
        Get
            Return m_PropsNormal
        End Get
        Set(ByVal Value As CPropsNormal)
            m_PropsNormal = Value
        End Set
    End Property

    ''' <summary>
    ''' Mouse-over look of the item, created by Init alongside m_PropsNormal.
    ''' </summary>
    Public m_PropsOver As CPropsOver
    <GlobalizedCategoryAttribute("CAT_OWNPROP", GetType(NETComClass))> _
    Public Property PropsOver() As CPropsOver
        Get
            Return m_PropsOver
        End Get
        Set(ByVal Value As CPropsOver)
            m_PropsOver = Value
        End Set
    End Property

    ' Styles
    Public Const TS_ENGRAVED As Integer = 0
    ''' <summary>
    ''' The three style codes double as indexes into m_StyleChoice, whose upper bound of 2 gives
    ''' exactly three slots.
    ''' </summary>
    Public Const TS_NONE As Integer = 1
    Public Const TS_EMBOSSED As Integer = 2
#End Region

    ''' <summary>
    ''' Binds the base property set to the item's PropsNormal block. It hides Texte, UseNormalStyle
    ''' and UseNormalLook, and it uses the base AddProp, which checks the normal-state invisibility
    ''' flags.
    ''' </summary>
    Public Class CPropsNormal
        Inherits CMenuProps

        Sub New(ByVal netclassmenuitems As NETComClassMenuItem, ByVal menu As CLMMenu, ByVal menuitem As CLMMenuItem, ByVal kernel As CLMKernel)
            MyBase.New(netclassmenuitems, menu, menuitem, kernel)

            ' m_props can be set only here, after the base constructor has stored m_menuitem.
            m_props = m_menuitem.PropsNormal
        End Sub

        <Browsable(False)> _
        Overrides ReadOnly Property IsMouseOver() As Boolean
            Get
                ' A fixed False marks this object as the normal state.
                Return False
            End Get
        End Property

        Overrides ReadOnly Property GetTexteColor() As String
            Get
                Return m_menuitem.PropsNormal.TextColorStr
            End Get
        End Property


        <System.ComponentModel.Browsable(False)> _
        Overrides Property Texte() As String
            Get
                Return ""
            End Get
            Set(ByVal Value As String)
            End Set
        End Property

        Overrides Property Position() As Integer
            Get
                Return (m_menuitem.PropsNormal.Position)
            End Get
            Set(ByVal Value As Integer)
                m_menuitem.PropsNormal.Position = Value
            End Set
        End Property

        ''' <summary>
        ''' Hidden in the grid; the empty getter yields the default False, and the setter discards
        ''' the value.
        ''' </summary>
        <Browsable(False)> _
           Overrides Property UseNormalStyle() As Boolean
            Get

            End Get
            Set(ByVal Value As Boolean)
            End Set
        End Property

        <Browsable(False)> _
         Overrides Property UseNormalLook() As Boolean
            Get

            End Get
            Set(ByVal Value As Boolean)


            End Set
        End Property

        Overrides Property Style() As String
            Get
                ' CInt turns the stored style into an index, e.g. 2 picks
                ' m_StyleChoice(TS_EMBOSSED); the stored value must stay within 0 to 2 for the
                ' lookup to succeed.
                Return (CType(m_netclassmenuitem.m_StyleChoice(CInt(m_menuitem.PropsNormal.Style)), String))
            End Get
            Set(ByVal Value As String)

                ' The incoming text is matched against the localized labels. Text that matches
                ' none leaves the stored style unchanged, and if two labels were equal the first
                ' case would win.
                Select Case value


                    Case m_netclassmenuitem.m_StyleChoice(TS_ENGRAVED)
                        m_menuitem.PropsNormal.Style = TS_ENGRAVED
                    Case m_netclassmenuitem.m_StyleChoice(TS_NONE)
                        m_menuitem.PropsNormal.Style = TS_NONE
                    Case m_netclassmenuitem.m_StyleChoice(TS_EMBOSSED)
                        m_menuitem.PropsNormal.Style = TS_EMBOSSED

                End Select

            End Set
        End Property

        Overrides Property Font() As [String]
            Get
                Return m_menuitem.PropsNormal.FontStr
            End Get
            Set(ByVal Value As String)
                m_menuitem.PropsNormal.FontStr = Value
            End Set
        End Property

        Overrides Property BGColor() As [String]
            Get
                Return m_menuitem.PropsNormal.BgColorStr
            End Get
            Set(ByVal Value As String)
                m_menuitem.PropsNormal.BgColorStr = Value
            End Set
        End Property

        Overrides Property BGColorInvisible() As Boolean
            Get
                Return m_menuitem.PropsNormal.BgColorInvisible
            End Get
            Set(ByVal Value As Boolean)
                ' Setting globalizedProps to Nothing makes the next descriptor request rerun
                ' AddProp. With menu style 0, that shows BGColor only while this flag is False.
                ' Refresh makes the grid ask again.
                m_menuitem.PropsNormal.BgColorInvisible = Value
                ' Refresh the properties datagrid
                globalizedProps = Nothing
                m_netclassmenuitem.m_propertygrid.Refresh()
            End Set
        End Property

        Overrides Property FrameColor() As [String]
            Get
                Return m_menuitem.PropsNormal.FrameColorStr
            End Get
            Set(ByVal Value As String)
                m_menuitem.PropsNormal.FrameColorStr = Value
            End Set
        End Property

        Overrides Property FrameColorInvisible() As Boolean
            Get
                Return m_menuitem.PropsNormal.FrameColorInvisible
            End Get
            Set(ByVal Value As Boolean)
                ' Same reset as BGColorInvisible: with menu style 0, FrameColor leaves the grid
                ' while this flag is True.
                m_menuitem.PropsNormal.FrameColorInvisible = Value
                ' Refresh the properties datagrid
                globalizedProps = Nothing
                m_netclassmenuitem.m_propertygrid.Refresh()
            End Set
        End Property

        Overrides Property FrameThickness() As [String]
            Get
                Return m_menuitem.PropsNormal.FrameWidth
            End Get
            Set(ByVal Value As String)
                ' Grid text is converted with CInt: "-3" is raised to 0 and "4.6" rounds to 5.
                ' Text that cannot be converted or overflows an Integer, such as "abc", is dropped
                ' by the empty Catch, so the old width stays.
                Try
                    Dim i As Integer = CInt(Value)
                    If i < 0 Then
                        i = 0
                    End If
                    m_menuitem.PropsNormal.FrameWidth = i
                Catch
                End Try
            End Set
        End Property

        Overrides Property ImageFilename() As String
            Get
                ' The stored file name is passed through the kernel's FileToRelatifPath for
                ' display, while the setter stores the value exactly as it arrives.
                Return m_kernel.FileToRelatifPath(CStr(m_menuitem.PropsNormal.BmpFilename))
            End Get
            Set(ByVal Value As String)
                m_menuitem.PropsNormal.BmpFilename = Value
            End Set
        End Property

        ''' <summary>
        ''' Overrides the default ToString, which would return the type name, with empty text.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return ""
        End Function
    End Class

    Partial Class CPropsOver
        Inherits CMenuProps

        ''' <summary>
        ''' Targets the item's PropsOver block. Compared with the normal state, it adds OffsetX and
        ''' OffsetY, shows UseNormalStyle and UseNormalLook, and filters descriptors with its own
        ''' AddProp.
        ''' </summary>
        Sub New(ByVal netclassmenuitems As NETComClassMenuItem, ByVal menu As CLMMenu, ByVal menuitem As CLMMenuItem, ByVal kernel As CLMKernel)
            MyBase.New(netclassmenuitems, menu, menuitem, kernel)

            m_props = m_menuitem.PropsOver
        End Sub

        <Browsable(False)> _
        Overrides ReadOnly Property IsMouseOver() As Boolean
            Get
                ' True marks this object as the mouse-over state.
                Return True
            End Get
        End Property

        ' Globalized Property 's interceptor
        Public Overrides Function DerivedClassGetPropertiesParam(ByVal attributes() As System.Attribute) As System.ComponentModel.PropertyDescriptorCollection
            Dim baseProps As System.ComponentModel.PropertyDescriptorCollection
            ' Same build-once cache as the base class, but it is filled by this class's AddProp,
            ' so the PropsOver invisibility flags decide what appears.
            If (globalizedProps Is Nothing) Then
                baseProps = TypeDescriptor.GetProperties(Me, attributes, True)
                globalizedProps = New PropertyDescriptorCollection(Nothing)

                AddProp(globalizedProps, baseProps)
            End If

            Return globalizedProps
        End Function

        ' Globalized Property 's interceptor
        Public Overrides Function DerivedClassGetProperties() As PropertyDescriptorCollection
            Dim baseProps As System.ComponentModel.PropertyDescriptorCollection
            If (globalizedProps Is Nothing) Then
                baseProps = TypeDescriptor.GetProperties(Me, True)
                globalizedProps = New PropertyDescriptorCollection(Nothing)
                AddProp(globalizedProps, baseProps)
            End If

            Return globalizedProps
        End Function

        ' Auxiliary sub 
        Private Sub AddProp(ByVal globalizedProps As System.ComponentModel.PropertyDescriptorCollection, ByVal baseprops As System.ComponentModel.PropertyDescriptorCollection)
            Dim basename As System.ComponentModel.PropertyDescriptor

            ' Menu style 0 shows the colour and frame entries and hides ImageFilename, while style
            ' 1 shows ImageFilename and hides those five; any other style shows none of the six. A
            ' colour entry also drops out while its invisible flag is set, e.g. style 0 with
            ' FrameColorInvisible True keeps FrameColorInvisible and FrameThickness but omits
            ' FrameColor.
            For Each basename In baseprops
                Select Case basename.Name
                    Case "BGColor"
                        If m_menu.Style = 0 And Not m_menuitem.PropsOver.BGColorInvisible Then
                            ' Kept entries are wrapped in CPropsOverPropertyDescriptor with the
                            ' menu and item, not in the GlobalizedBaseObjectPropertyDescriptor the
                            ' base class uses.
                            globalizedProps.Add(New CPropsOver.CPropsOverPropertyDescriptor(basename, m_menu, m_menuitem))
                        End If
                        Exit Select
                    Case "BGColorInvisible"
                        If m_menu.Style = 0 Then
                            globalizedProps.Add(New CPropsOver.CPropsOverPropertyDescriptor(basename, m_menu, m_menuitem))
                        End If
                        Exit Select
                    Case "FrameColor"
                        If m_menu.Style = 0 And Not m_menuitem.PropsOver.FrameColorInvisible Then
                            globalizedProps.Add(New CPropsOver.CPropsOverPropertyDescriptor(basename, m_menu, m_menuitem))
                        End If
                        Exit Select
                    Case "FrameColorInvisible"
                        If m_menu.Style = 0 Then
                            globalizedProps.Add(New CPropsOver.CPropsOverPropertyDescriptor(basename, m_menu, m_menuitem))
                        End If
                        Exit Select
                    Case "FrameThickness"
                        If m_menu.Style = 0 Then
                            globalizedProps.Add(New CPropsOver.CPropsOverPropertyDescriptor(basename, m_menu, m_menuitem))
                        End If
                        Exit Select
                    Case "ImageFilename"
                        If m_menu.Style = 1 Then
                            globalizedProps.Add(New CPropsOver.CPropsOverPropertyDescriptor(basename, m_menu, m_menuitem))
                        End If
                        Exit Select
                    Case Else
                        ' Every property not named above passes through unfiltered.
                        globalizedProps.Add(New CPropsOver.CPropsOverPropertyDescriptor(basename, m_menu, m_menuitem))
                        Exit Select
                End Select
            Next
        End Sub

        Overrides ReadOnly Property GetTexteColor() As String
            Get
                Return m_menuitem.PropsOver.TextColorStr
            End Get
        End Property

        <Browsable(False)> _
        Overrides Property Texte() As String
            Get
                Return ""
            End Get
            Set(ByVal Value As String)
            End Set
        End Property

        Overrides Property Position() As Integer
            Get
                Return (m_menuitem.PropsOver.Position)
            End Get
            Set(ByVal Value As Integer)
                m_menuitem.PropsOver.Position = Value
            End Set
        End Property

        <TypeConverter(GetType(TrueFalseConverter))> _
        Overrides Property UseNormalStyle() As Boolean
            Get
                Return m_menuitem.UseNormalStyle
            End Get
            Set(ByVal Value As Boolean)
                ' The flag is stored on the menu item itself, not in PropsOver. The setter then
                ' clears the descriptor cache and refreshes, so the grid rebuilds its entries.
                If Value = True Then
                    m_menuitem.UseNormalStyle = True
                Else
                    m_menuitem.UseNormalStyle = False
                End If

                ' Refresh the properties datagrid
                globalizedProps = Nothing
                m_netclassmenuitem.m_propertygrid.Refresh()
            End Set
        End Property

        <TypeConverter(GetType(TrueFalseConverter))> _
        Overrides Property UseNormalLook() As Boolean
            Get
                Return m_menuitem.UseNormalLook
            End Get
            Set(ByVal Value As Boolean)

                ' Same pattern as UseNormalStyle: an item-level flag, then a cache reset and a
                ' grid refresh.
                If Value = True Then
                    m_menuitem.UseNormalLook = True
                Else
                    m_menuitem.UseNormalLook = False
                End If

                ' Refresh the properties datagrid
                globalizedProps = Nothing
                m_netclassmenuitem.m_propertygrid.Refresh()


            End Set
        End Property

        Overrides Property Style() As String
            Get
                ' Same label lookup as the normal state, but it reads PropsOver.Style, which must
                ' also stay within 0 to 2.
                Return (CType(m_netclassmenuitem.m_StyleChoice(CInt(m_menuitem.PropsOver.Style)), String))
            End Get
            Set(ByVal Value As String)
                ' Text that matches no label leaves the rollover style as it was.
                Select Case value
                    Case m_netclassmenuitem.m_StyleChoice(TS_ENGRAVED)
                        m_menuitem.PropsOver.Style = TS_ENGRAVED
                    Case m_netclassmenuitem.m_StyleChoice(TS_NONE)
                        m_menuitem.PropsOver.Style = TS_NONE
                    Case m_netclassmenuitem.m_StyleChoice(TS_EMBOSSED)
                        m_menuitem.PropsOver.Style = TS_EMBOSSED
                End Select
            End Set
        End Property

        Overrides Property Font() As [String]
            Get
                Return m_menuitem.PropsOver.FontStr
            End Get
            Set(ByVal Value As String)
                m_menuitem.PropsOver.FontStr = Value
            End Set
        End Property

        Overrides Property BGColor() As [String]
            Get
                Return m_menuitem.PropsOver.BgColorStr
            End Get
            Set(ByVal Value As String)
                m_menuitem.PropsOver.BgColorStr = Value
            End Set
        End Property

        Overrides Property BGColorInvisible() As Boolean
            Get
                Return m_menuitem.PropsOver.BgColorInvisible
            End Get
            Set(ByVal Value As Boolean)
                ' Resets the cache so this class's AddProp can drop or restore BGColor according
                ' to the new flag.
                m_menuitem.PropsOver.BgColorInvisible = Value
                ' Refresh the properties datagrid
                globalizedProps = Nothing
                m_netclassmenuitem.m_propertygrid.Refresh()
            End Set
        End Property

        Overrides Property FrameColor() As [String]
            Get
                Return m_menuitem.PropsOver.FrameColorStr
            End Get
            Set(ByVal Value As String)
                m_menuitem.PropsOver.FrameColorStr = Value
            End Set
        End Property

        Overrides Property FrameColorInvisible() As Boolean
            Get
                Return m_menuitem.PropsOver.FrameColorInvisible
            End Get
            Set(ByVal Value As Boolean)
                m_menuitem.PropsOver.FrameColorInvisible = Value
                ' Refresh the properties datagrid
                globalizedProps = Nothing
                m_netclassmenuitem.m_propertygrid.Refresh()
            End Set
        End Property

        Overrides Property FrameThickness() As [String]
            Get
                Return m_menuitem.PropsOver.FrameWidth
            End Get
            Set(ByVal Value As String)
                Try
                    ' Same conversion and clamp as the normal state: negatives become 0, and text
                    ' that cannot be converted is ignored.
                    Dim i As Integer = CInt(Value)
                    If i < 0 Then
                        i = 0
                    End If
                    m_menuitem.PropsOver.FrameWidth = i
                Catch
                End Try
            End Set
        End Property

        Overrides Property ImageFilename() As String
            Get
                Return m_kernel.FileToRelatifPath(CStr(m_menuitem.PropsOver.BmpFilename))
            End Get
            Set(ByVal Value As String)
                m_menuitem.PropsOver.BmpFilename = Value
            End Set
        End Property

        ''' <summary>
        ''' Offsets exist only on the mouse-over state; the getter returns the stored number as
        ''' text.
        ''' </summary>
        Public Property OffsetX() As String
            Get
                Return m_menuitem.PropsOver.OffsetX
            End Get
            Set(ByVal Value As String)
                Try
                    ' Clamped like FrameThickness, e.g. "-2" stores 0 and "7" stores 7, while bad
                    ' text leaves the old offset.
                    Dim i As Integer = CInt(Value)
                    If i < 0 Then
                        i = 0
                    End If
                    m_menuitem.PropsOver.OffsetX = i
                Catch
                End Try
            End Set
        End Property

        Public Property OffsetY() As String
            Get
                Return m_menuitem.PropsOver.OffsetY
            End Get
            Set(ByVal Value As String)
                Try
                    ' Same rule as OffsetX.
                    Dim i As Integer = CInt(Value)
                    If i < 0 Then
                        i = 0
                    End If
                    m_menuitem.PropsOver.OffsetY = i
                Catch
                End Try
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return ""
        End Function
    End Class

    ''' <summary>
    ''' Shared shape for both state objects. The attributes here name the grid editors and
    ''' converters, and the properties have empty bodies that return defaults. Subclasses override
    ''' them to read and write their own props block.
    ''' </summary>
    <TypeConverter(GetType(CExpandableObjectConverter))> _
	Class CMenuProps
        Inherits GlobalizedObject
        
        Public m_netclassmenuitem As NETComClassMenuItem
        Public m_menu As CLMMenu
        Public m_menuitem As CLMMenuItem
        Public m_kernel As LMHypKernelWrp9.CLMKernel
        ''' <summary>
        ''' Props block for this state, set by the subclass constructor; the shown accessors read
        ''' m_menuitem.PropsNormal or PropsOver directly instead.
        ''' </summary>
        Public m_props As CLMMenuProps

        <Browsable(False)> _
        Public Overridable ReadOnly Property IsMouseOver() As Boolean
            Get
                Return False
            End Get
        End Property

        ' Globalized Property 's interceptor
        Public Overrides Function DerivedClassGetPropertiesParam(ByVal attributes() As System.Attribute) As System.ComponentModel.PropertyDescriptorCollection
            Dim baseProps As System.ComponentModel.PropertyDescriptorCollection
            ' Built once and cached until a setter sets globalizedProps to Nothing; CPropsNormal
            ' uses this version because it does not override it.
            If (globalizedProps Is Nothing) Then
                baseProps = TypeDescriptor.GetProperties(Me, attributes, True)
                globalizedProps = New PropertyDescriptorCollection(Nothing)

                AddProp(globalizedProps, baseProps)
            End If

            Return globalizedProps
        End Function

        ' Globalized Property 's interceptor
        Public Overrides Function DerivedClassGetProperties() As PropertyDescriptorCollection
            Dim baseProps As System.ComponentModel.PropertyDescriptorCollection
            If (globalizedProps Is Nothing) Then
                baseProps = TypeDescriptor.GetProperties(Me, True)
                globalizedProps = New PropertyDescriptorCollection(Nothing)
                AddProp(globalizedProps, baseProps)
            End If

            Return globalizedProps
        End Function

        ' Auxiliary sub 
        Private Sub AddProp(ByVal globalizedProps As System.ComponentModel.PropertyDescriptorCollection, ByVal baseprops As System.ComponentModel.PropertyDescriptorCollection)
            Dim basename As System.ComponentModel.PropertyDescriptor


            ' Same style rules as the CPropsOver filter, but the invisible flags are read from
            ' PropsNormal, and kept entries get a GlobalizedBaseObjectPropertyDescriptor bound to
            ' the menu. Example: menu style 1 keeps ImageFilename and drops BGColor,
            ' BGColorInvisible, FrameColor, FrameColorInvisible and FrameThickness.
            For Each basename In baseprops
                Select Case basename.Name
                    Case "BGColor"
                        If m_menu.Style = 0 And Not m_menuitem.PropsNormal.BGColorInvisible Then
                            globalizedProps.Add(New GlobalizedBaseObjectPropertyDescriptor(basename, m_menu))
                        End If
                        Exit Select
                    Case "BGColorInvisible"
                        If m_menu.Style = 0 Then
                            globalizedProps.Add(New GlobalizedBaseObjectPropertyDescriptor(basename, m_menu))
                        End If
                        Exit Select
                    Case "FrameColor"
                        If m_menu.Style = 0 And Not m_menuitem.PropsNormal.FrameColorInvisible Then
                            globalizedProps.Add(New GlobalizedBaseObjectPropertyDescriptor(basename, m_menu))
                        End If
                        Exit Select
                    Case "FrameColorInvisible"
                        If m_menu.Style = 0 Then
                            globalizedProps.Add(New GlobalizedBaseObjectPropertyDescriptor(basename, m_menu))
                        End If
                        Exit Select
                    Case "FrameThickness"
                        If m_menu.Style = 0 Then
                            globalizedProps.Add(New GlobalizedBaseObjectPropertyDescriptor(basename, m_menu))
                        End If
                        Exit Select
                    Case "ImageFilename"
                        If m_menu.Style = 1 Then
                            globalizedProps.Add(New GlobalizedBaseObjectPropertyDescriptor(basename, m_menu))
                        End If
                        Exit Select
                    Case Else
                        globalizedProps.Add(New GlobalizedBaseObjectPropertyDescriptor(basename, m_menu))
                        Exit Select
                End Select
            Next
        End Sub

        ''' <summary>
        ''' Empty in the base, so it reads False unless a subclass overrides it; CPropsOver maps it
        ''' to the menu item.
        ''' </summary>
        <TypeConverter(GetType(TrueFalseConverter))> _
        Public Overridable Property UseNormalStyle() As Boolean
            Get

            End Get
            Set(ByVal Value As Boolean)

            End Set
        End Property

        <TypeConverter(GetType(TrueFalseConverter))> _
        Public Overridable Property UseNormalLook() As Boolean
            Get

            End Get
            Set(ByVal Value As Boolean)


            End Set
        End Property

        ''' <summary>
        ''' Stores the shared references only; subclass constructors run after this and choose their
        ''' props block.
        ''' </summary>
        Public Sub New(ByVal netclassmenuitem As NETComClassMenuItem, ByVal menu As CLMMenu, ByVal menuitem As CLMMenuItem, ByVal kernel As CLMKernel)
            MyBase.New()
            m_netclassmenuitem = netclassmenuitem
            m_menuitem = menuitem
            m_menu = menu
            m_kernel = kernel
        End Sub

        ''' <summary>
        ''' The base text is empty, and both subclasses hide this property with Browsable(False).
        ''' </summary>
        Overridable Property Texte() As string
            Get
                Return ""
            End Get
            Set(ByVal Value As String)
            End Set
        End Property

        ''' <summary>
        ''' Hidden from the grid; each subclass returns its own state's TextColorStr.
        ''' </summary>
        <System.ComponentModel.Browsable(False)> _
        Overridable ReadOnly Property GetTexteColor() As String
            Get
            End Get
        End Property

        ''' <summary>
        ''' The base body returns 0; the subclasses read and write the state's stored position.
        ''' </summary>
        <Editor(GetType(CMenuItemPositionLabelEditor), _
         GetType(System.Drawing.Design.UITypeEditor)), _
        TypeConverter(GetType(CPositionConverter))> _
        Overridable Property Position() As Integer
            Get
            End Get
            Set(ByVal Value As Integer)
            End Set
        End Property

        ''' <summary>
        ''' The subclasses translate this text to and from the stored number through m_StyleChoice.
        ''' </summary>
        <TypeConverter(GetType(CMenuItemStyleChoice))> _
        Overridable Property Style() As String
            Get
            End Get
            Set(ByVal Value As String)
            End Set
        End Property

        <TypeConverter(GetType(CFontDisplayConverter)), _
         Editor(GetType(CMenuItemFontLabelEditor), GetType(UITypeEditor))> _
        Overridable Property Font() As String
            Get
            End Get
            Set(ByVal Value As String)
            End Set
        End Property

        <Editor(GetType(CMenuItemPropsBGColorEditor), _
        GetType(UITypeEditor))> _
        Overridable Property BGColor() As String
            Get
            End Get
            Set(ByVal Value As String)
            End Set
        End Property

        <TypeConverter(GetType(TrueFalseConverter))> _
        Overridable Property BGColorInvisible() As Boolean
            Get
            End Get
            Set(ByVal Value As Boolean)
            End Set
        End Property

        <Editor(GetType(CMenuItemPropsFrameColorEditor), _
            GetType(UITypeEditor))> _
        Overridable Property FrameColor() As String
            Get
            End Get
            Set(ByVal Value As String)
            End Set
        End Property

        <TypeConverter(GetType(TrueFalseConverter))> _
        Overridable Property FrameColorInvisible() As Boolean
            Get
            End Get
            Set(ByVal Value As Boolean)
            End Set
        End Property

        ''' <summary>
        ''' Declared as text so the grid passes in raw input, which the subclasses convert with CInt
        ''' and clamp at 0.
        ''' </summary>
        Overridable Property FrameThickness() As String
            Get
            End Get
            Set(ByVal Value As String)
            End Set
        End Property

        ''' <summary>
        ''' Unlike the other base properties, this one carries its own category, a file name
        ''' converter and a file-open editor.
        ''' </summary>
        <GlobalizedCategoryAttribute("CAT_OWNPROP", GetType(NETComClass)), TypeConverter(GetType(FilenameNoEditableConverter)), Editor(GetType(CMenuItemOpenFileEditor), GetType(System.Drawing.Design.UITypeEditor))> _
        Overridable Property ImageFilename() As String
            Get
            End Get
            Set(ByVal Value As String)
            End Set
        End Property

    End Class

End Class
#End Region
