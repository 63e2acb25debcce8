' Exposes a page element to a Windows Forms PropertyGrid as a COM-visible class built on
' ClassBasePropertiesObject. The property list is built once and cached in globalizedProps, and
' each descriptor is wrapped in an ObjectPropertyDescriptor bound to m_object; Width is left out
' when the kernel reports a jQuery Mobile version. Many inherited properties are hidden or made
' read-only here. Each editable setter pushes an undo point on m_kernel, then writes to m_object,
' then asks the kernel to re-place or regenerate objects. Nearly every accessor dereferences
' m_object or m_kernel, so SetObject and Init must run before the grid queries properties.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports LMHypKernelWrp9
Imports RalreRel
Imports LMWebCreatorButtonLibRes9

''' <summary>
''' The three GUID constants below give the COM class, interface and events identities, so changing
''' them breaks clients registered against the old ones.
''' </summary>
<ComClass(NETComClass.ClassId, NETComClass.InterfaceId, NETComClass.EventsId)> _
Public Class NETComClass
    Inherits ClassBasePropertiesObject


#Region "Resources Management"
    ' Member for storing the resources.
    Public m_ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("LMWebCreatorPageRes9.strings", Me.GetType.Assembly)
#End Region

    Public Const ClassId As String = "F03FA227-A365-4C6C-9741-A33F55FFA0AC"
    Public Const InterfaceId As String = "E861BF74-6CF3-4000-B00A-276C310A177D"
    Public Const EventsId As String = "87A09140-F729-42E6-B11F-7C068C3701D7"

    ''' <summary>
    ''' Passes the object to the base class and always returns True; obj is not reassigned even
    ''' though it is ByRef.
    ''' </summary>
    Public Overloads Function SetObject(ByRef obj As Object) As Boolean
        MyBase.SetObjectBase(obj)
        Return True
    End Function

    Public Overrides Sub Init(ByVal _kernel As Object, ByVal _propertygrid As System.Windows.Forms.PropertyGrid)
        MyBase.Init(_kernel, _propertygrid)
    End Sub

    ''' <summary>
    ''' Shares the globalizedProps cache with DerivedClassGetProperties, so whichever runs first
    ''' builds the list. The attributes filter therefore only takes effect on that first build;
    ''' later calls return the cached collection whatever attributes they pass.
    ''' </summary>
    Public Overrides Function DerivedClassGetPropertiesParam(ByVal attributes() As Attribute) As System.ComponentModel.PropertyDescriptorCollection
        Dim retour As PropertyDescriptorCollection
        If globalizedProps Is Nothing Then ' This prevents the object being redone if it has already been done.
            retour = TypeDescriptor.GetProperties(Me, attributes, True)
            globalizedProps = New PropertyDescriptorCollection(Nothing)

            For Each propDesc As PropertyDescriptor In retour
                ' And does not short-circuit, so isjQueryMobileVersion is called for every
                ' descriptor, not just the one named Width.
                If m_kernel.isjQueryMobileVersion() And propDesc.Name = "Width" Then
                    'Do nothing.
                Else
                    globalizedProps.Add(New ObjectPropertyDescriptor(propDesc, m_object))
                End If
            Next
        End If
        Return globalizedProps
    End Function

    ''' <summary>
    ''' Does the same as the attribute-filtered version but takes every property, and it fills the
    ''' same cache.
    ''' </summary>
    Public Overrides Function DerivedClassGetProperties() As System.ComponentModel.PropertyDescriptorCollection
        Dim retour As PropertyDescriptorCollection
        If globalizedProps Is Nothing Then ' This prevents the object being redone if it has already been done.
            retour = TypeDescriptor.GetProperties(Me, True)
            globalizedProps = New PropertyDescriptorCollection(Nothing)

            For Each propDesc As PropertyDescriptor In retour
                If m_kernel.isjQueryMobileVersion() And propDesc.Name = "Width" Then
                    'Do nothing.
                Else
                    globalizedProps.Add(New ObjectPropertyDescriptor(propDesc, m_object))
                End If
            Next
        End If
        Return globalizedProps
    End Function

    <Browsable(False)> _
    Public Overloads ReadOnly Property RollOver() As String
        Get
            Return MyBase.RollOver
        End Get
    End Property

    <Browsable(False)> _
    Public Overloads ReadOnly Property Floating() As String
        Get
            ' Tableau de conversion
            Floating = m_ResFloating(m_object.floating)
        End Get
    End Property

    <Browsable(False)> _
    Public Overloads ReadOnly Property Display() As Boolean
        Get
            Display = False
            ' Only an exact 1 counts as displayed; 0 and any other value give False.
            If m_object.display = 1 Then
                Display = True
            End If
        End Get
    End Property

    <Browsable(False)> _
    Public Overloads ReadOnly Property Margin() As String
        Get
            Margin = m_object.margin
        End Get
    End Property

    <Browsable(False)> _
    Public Overloads ReadOnly Property Margin_Left() As String
        Get
            Margin_Left = m_object.margin_left
        End Get
    End Property

    <Browsable(False)> _
    Public Overloads ReadOnly Property Margin_Top() As String
        Get
            Margin_Top = m_object.margin_top
        End Get
    End Property

    <Browsable(False)> _
    Public Overloads ReadOnly Property Margin_Right() As String
        Get
            Margin_Right = m_object.margin_right
        End Get
    End Property

    <Browsable(False)> _
    Public Overloads ReadOnly Property Margin_Bottom() As String
        Get
            Margin_Bottom = m_object.margin_bottom
        End Get
    End Property

    ''' <summary>
    ''' Overrides the padding properties only to give them the options category and make them
    ''' browsable; get and set pass straight through to the base.
    ''' </summary>
    <GlobalizedCategoryAttribute("CAT_OPTIONS")> _
    <Browsable(True)> _
    Public Overrides Property Padding() As Integer
        Get
            Padding = MyBase.Padding
        End Get
        Set(ByVal Value As Integer)
            MyBase.Padding = Value
        End Set
    End Property

    <GlobalizedCategoryAttribute("CAT_OPTIONS")> _
    <Browsable(True)> _
    Public Overrides Property Padding_Left() As Integer
        Get
            Padding_Left = MyBase.Padding_Left
        End Get
        Set(ByVal Value As Integer)
            MyBase.Padding_Left = Value
        End Set
    End Property

    <Browsable(True)> _
    <GlobalizedCategoryAttribute("CAT_OPTIONS")> _
    Public Overrides Property Padding_Top() As Integer
        Get
            Padding_Top = MyBase.Padding_Top
        End Get
        Set(ByVal Value As Integer)
            MyBase.Padding_Top = Value
        End Set
    End Property

    <GlobalizedCategoryAttribute("CAT_OPTIONS")> _
    <Browsable(True)> _
    Public Overrides Property Padding_Right() As Integer
        Get
            Padding_Right = MyBase.Padding_Right
        End Get
        Set(ByVal Value As Integer)
            MyBase.Padding_Right = Value
        End Set
    End Property

    <GlobalizedCategoryAttribute("CAT_OPTIONS")> _
    <Browsable(True)> _
    Public Overrides Property Padding_Bottom() As Integer
        Get
            Padding_Bottom = MyBase.Padding_Bottom
        End Get
        Set(ByVal Value As Integer)
            MyBase.Padding_Bottom = Value
        End Set
    End Property

    ''' <summary>
    ''' TrueFalseConverter controls how the grid shows and parses this Boolean.
    ''' </summary>
    <GlobalizedCategoryAttribute("CAT_OPTIONS")> _
    <TypeConverter(GetType(TrueFalseConverter))> _
    Public Property AutoHeight() As Boolean
		Get
			AutoHeight = m_object.autoheight
		End Get
		Set(ByVal Value As Boolean)
			Dim objectname As String

			' Nom de l'objet pour lequel on cree un point d'UNDO
			objectname = m_object.objectname

			' Creation du point d'UNDO sur la propriete
			m_kernel.PushUndoPropertyBoolean(objectname, "autoheight", m_object.autoheight, True)

			Try
                ' Any exception from the write or from re-placing the floating boxes is swallowed,
                ' and the grid shows no error.
                m_object.autoheight = Value
                m_kernel.PlaceFloatingBoxs()
			Catch
			End Try
		End Set
	End Property

	<GlobalizedCategoryAttribute("CAT_OPTIONS")> _
	Public Property MinHeight() As String
		Get
			MinHeight = m_object.min_height
		End Get
		Set(ByVal Value As String)
			Dim objectname As String

			' Nom de l'objet pour lequel on cree un point d'UNDO
			objectname = m_object.objectname

			' Creation du point d'UNDO sur la propriete
			m_kernel.PushUndoPropertyLong(objectname, "min_height", m_object.min_height, True)

			Try
				' CInt rounds text such as "12.5" to 12 (banker's rounding); text such as "abc"
				' throws, is caught, and leaves min_height unchanged, while the undo point pushed
				' above stays.
				m_object.min_height = CInt(Value)
                m_kernel.PlaceFloatingBoxs()
			Catch
			End Try
		End Set
	End Property

	<Browsable(False)> _
	Public Overloads ReadOnly Property X() As String
		Get
			X = m_object.x
		End Get
	End Property

	<Browsable(False)> _
	Public Overloads ReadOnly Property Y() As String
		Get
			Y = m_object.y
		End Get
	End Property

    <GlobalizedCategoryAttribute("CAT_OPTIONS")> _
    Public Overloads Property Width() As String
        Get
            Width = MyBase.Width
        End Get
        Set(ByVal Value As String)
            Dim objectname As String
            ' These receive the element's coordinates from the two conversion calls below.
            Dim x2, y2, w2, h2 As Integer

            ' Nom de l'objet pour lequel on cree un point d'UNDO
            objectname = m_object.objectname

            ' Creation d'un point d'UNDO composite
            ' pour valider la modification de position en pixels
            m_kernel.UndoPropertyMarkBegin(True)

            ' Creation du point d'UNDO sur la propriete
            m_kernel.PushUndoPropertyLong(objectname, "W", m_object.w, True)

            Try
                ' Calcul des nouvelles coordonnees a partir des coordonnees en pixels saisies

                ' Coordonnées 100%
                m_object.CalculElementToFullSize(0, 0, 0, 0, x2, y2, w2, h2)
                ' Coordonnées Pixels
                m_object.CalculFullSizeToElement(x2, y2, CInt(Value), h2, x2, y2, w2, h2)

                m_object.w = w2

            Catch
            End Try

            ' Forcage de la regeneration des objets + raffrachissement de la grille de propriete
            m_kernel.ReflectSizeChange(objectname)
            m_kernel.RegenerateObjects()
        End Set
    End Property

    <GlobalizedCategoryAttribute("CAT_OPTIONS")> _
    Public Overloads Property Height() As String
        Get
            Height = MyBase.Height
        End Get
        Set(ByVal Value As String)
            Dim objectname As String
            Dim x2, y2, w2, h2 As Integer

            ' Nom de l'objet pour lequel on cree un point d'UNDO
            objectname = m_object.objectname

            ' Creation du point d'UNDO sur la propriete
            m_kernel.PushUndoPropertyLong(objectname, "H", m_object.h, True)

            Try
                ' Calcul des nouvelles coordonnees a partir des coordonnees en pixels saisies

                ' Coordonnées 100%
                m_object.CalculElementToFullSize(0, 0, 0, 0, x2, y2, w2, h2)

                ' Coordonnées Pixels
                m_object.CalculFullSizeToElement(x2, y2, w2, CInt(Value), x2, y2, w2, h2)

                m_object.h = h2

            Catch
            End Try

            ' Forcage de la regeneration des objets + raffrachissement de la grille de propriete
            m_kernel.ReflectSizeChange(objectname)
            m_kernel.RegenerateObjects()
        End Set
    End Property

    ''' <summary>
    ''' Shadows the base member so the grid sees Name as read-only; unlike the other shadowed
    ''' members here it stays browsable.
    ''' </summary>
    Public Shadows ReadOnly Property Name() As String
        Get
            Name = MyBase.Name
        End Get
    End Property

    <Browsable(False)> _
    Public Shadows ReadOnly Property Visible() As Boolean
        Get
            Visible = MyBase.Visible
        End Get
    End Property

    <Browsable(False)> _
    Public Shadows ReadOnly Property PublishOnInternet() As Boolean
        Get
            PublishOnInternet = MyBase.PublishOnInternet
        End Get
    End Property

    <Browsable(False)> _
    Public Shadows ReadOnly Property Delai_App() As String
        Get
            Delai_App = MyBase.Delai_App
        End Get
    End Property

    <Browsable(False)> _
    Public Shadows ReadOnly Property Delai_DisApp() As String
        Get
            Delai_DisApp = MyBase.Delai_DisApp
        End Get
    End Property

    <Browsable(False)> _
    Public Overloads ReadOnly Property Maximize() As Boolean
        Get
            ' Reads IsMaximize from the wrapped object instead of going through the base class.
            Maximize = m_object.IsMaximize
        End Get
    End Property

    <Browsable(False)> _
    Public Shadows Property Effect() As String
        Get
            Effect = MyBase.Effect
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    <Browsable(False)> _
    Public Shadows ReadOnly Property ToolTip() As String
        Get
            ToolTip = MyBase.ToolTip
        End Get
    End Property

End Class
