' Exposes one kernel layout object to a WinForms PropertyGrid, turning each grid edit into an undo
' entry, a change on the wrapped CLMObject and, where layout is affected, a kernel relayout.
' SetObjectBase stores the object. Init then stores the kernel and grid, loads the effect and
' border lists, fills the resource labels for the floating and clear choices and rebuilds one
' CLink per branch of the object. Property descriptors are built once through the globalized
' descriptor type and then cached. Most setters follow one order: push an undo entry holding the
' old value, assign, call ReflectSizeChange, then call PlaceFloatingBoxs when the object floats or
' has children.
Imports System
Imports LMHypKernelWrp9
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Resources
Imports LMScriptParserPrj9


''' <summary>
''' The grid reads and writes the public properties below, and every getter and setter goes through
''' m_object and m_kernel. Both must therefore be set, through SetObjectBase and then Init, before
''' an instance is shown in a grid.
''' </summary>
Public Class ClassBasePropertiesObject
    Inherits GlobalizedObject

    ''' <summary>
    ''' Strings are looked up in the resources tied to this type. The floating and clear labels and
    ''' the error messages therefore follow the current UI culture.
    ''' </summary>
    Private m_ResMan As ResourceManager = New ResourceManager(GetType(ClassBasePropertiesObject))
    Private vbhelper As VBHelpers = New VBHelpers

    ' LINK BEETWEN PROPERTY GRID AND KERNEL AND OBJECT
    Public m_kernel As CLMKernel
    ''' <summary>
    ''' The wrapped kernel object. The setters edit its fields directly, and it is the object handed
    ''' to each property descriptor and each link.
    ''' </summary>
    Public m_object As CLMObject
    Public m_propertygrid As PropertyGrid

    ''' <summary>
    ''' Display labels indexed by the object's floating code: 0 none, 1 left, 2 right, so three
    ''' entries for an upper bound of 2. The Floating getter uses the code as the index, and its
    ''' setter maps a label back to the code.
    ''' </summary>
    Public m_ResFloating(2) As String
    ''' <summary>
    ''' Same scheme for the clear code, with four entries: 0 none, 1 left, 2 right, 3 both. Labels 0
    ''' to 2 use the same resource keys as m_ResFloating.
    ''' </summary>
    Public m_ResClear(3) As String
    ''' <summary>
    ''' Filled together with m_ListIDApp by the kernel and read as parallel arrays, so the name at
    ''' index i belongs to the id at index i. Both stay Nothing until Init runs.
    ''' </summary>
    Public m_ListEffects() As String = Nothing
    ''' <summary>
    ''' Border frame lists loaded by Init through the kernel. The Nothing test on
    ''' m_ListBorderPhysName alone decides whether all four lists are fetched.
    ''' </summary>
    Public m_ListBorderPhysName() As String = Nothing
    Public m_ListBorderLogicName() As String = Nothing
    Public m_ListBorderExtention() As String = Nothing
    Public m_ListBorderPath() As String = Nothing
    Public m_ListIDApp() As Integer


    ' GESTION DES LIENS
    Public m_Links As New CLinkCollection

    ' SCRIPT PARSER
    Public m_scriptparser As CLMScriptParser9 = New CLMScriptParser9Class

    ' INIT DES OBJETS BASE POUR LA PAGE
    ' PEUT ETRE APPELE POUR L'INIT DES CHILD OBJECTS
    ' DE L'OBJET PAGE ( LES ENFANTS
    ' DE LA PAGE DIRECTE )
    Public Sub SetObjectBase(ByRef obj As Object)
        ' Stores the wrapped object and adds one link per branch of it. The links made here get no
        ' kernel reference; Init clears them and builds them again with the kernel set.
        Dim branch As CLMBranch
        Dim i As Object

        m_object = obj
        For i = 0 To m_object.NBranch - 1
            m_object.GetBranch(i, branch)
            Dim link As New CLink
            link.m_netobject = Me
            link.branch = branch
            link.Objet = obj
            m_Links.Add(link)
        Next

    End Sub

    ' INIT DE L'OBJET
    Public Overridable Sub Init(ByVal kernel As Object, ByVal propertygrid As PropertyGrid)
        Dim i As Object
        Dim branch As CLMBranch

        m_kernel = kernel
        m_propertygrid = propertygrid
        ' Each list is fetched only while it is still Nothing, so a second Init on the same
        ' instance keeps the lists from the first call.
        If (m_ListEffects Is Nothing) Then m_kernel.GetListEffectApp(m_ListIDApp, m_ListEffects)
        If (m_ListBorderPhysName Is Nothing) Then m_kernel.GetListBorderFrames(m_ListBorderPhysName, m_ListBorderLogicName, m_ListBorderPath, m_ListBorderExtention)
        ' The resource labels are reloaded on every Init, so they follow the culture in effect at
        ' that call.
        m_ResFloating(0) = m_ResMan.GetString("RES_NONE") 'RES_NO_FLOATING
        m_ResFloating(1) = m_ResMan.GetString("RES_LEFT") 'RES_FLOATING_LEFT
        m_ResFloating(2) = m_ResMan.GetString("RES_RIGHT") 'RES_FLOATING_RIGHT

        m_ResClear(0) = m_ResMan.GetString("RES_NONE") 'RES_NO_CLEAR
        m_ResClear(1) = m_ResMan.GetString("RES_LEFT") 'RES_CLEAR_LEFT
        m_ResClear(2) = m_ResMan.GetString("RES_RIGHT") 'RES_CLEAR_RIGHT
        m_ResClear(3) = m_ResMan.GetString("RES_BOTH") 'RES_CLEAR_BOTH


        ' CREE LES LIENNS DE LA PAGE
        Links.Clear()
        ' The links were cleared just above, so after Init the collection holds exactly one link
        ' per branch, each carrying this wrapper, the object and the kernel. m_object must already
        ' be set because NBranch is read from it. For an object with 3 branches, indexes 0 to 2
        ' are fetched.
        For i = 0 To m_object.NBranch - 1
            m_object.GetBranch(i, branch)
            Dim link As New CLink
            link.m_netobject = Me
            link.branch = branch
            link.Objet = m_object
            link.Kernel = m_kernel
            m_Links.Add(link)
        Next
    End Sub

    ' PROPERPTE AJOUTEE PAR LE CONSTRUCTEUR ==> GLOBALIZED

    Public Overrides Function DerivedClassGetPropertiesParam(ByVal attributes() As System.Attribute) As System.ComponentModel.PropertyDescriptorCollection

        ' The descriptor set is built on the first call only and kept in globalizedProps. Later
        ' calls return that set whatever attributes they pass, so the filter of the first call
        ' decides the set.
        If globalizedProps Is Nothing Then
            'get the properties normally through a TypeDescriptor
            Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Me, attributes, True)

            globalizedProps = New PropertyDescriptorCollection(Nothing)

            ' Each plain descriptor is wrapped with the m_object current at the first call, which
            ' ties the cached set to that object.
            For Each pd As PropertyDescriptor In props
                'create a new globalized property for the object
                'then add it to the globalizedProps collection
                globalizedProps.Add(New GlobalizedBaseObjectPropertyDescriptor(pd, m_object))
            Next
        End If

        Return globalizedProps

    End Function

    Public Overrides Function DerivedClassGetProperties() As System.ComponentModel.PropertyDescriptorCollection

        ' Same caching as the overload above, without an attribute filter. Whichever of the two
        ' runs first fills the cache that both share.
        If globalizedProps Is Nothing Then
            Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Me, True)

            globalizedProps = New PropertyDescriptorCollection(Nothing)

            For Each pd As PropertyDescriptor In props
                'create a new globalized property for the object
                'then add it to the globalizedProps collection
                globalizedProps.Add(New GlobalizedBaseObjectPropertyDescriptor(pd, m_object))
            Next
        End If

        Return globalizedProps

    End Function

    ' PROPRIETES GENERALES
    ' L'attribute GlobalizedCategory permet la gestion du multi-language sur les messages generaux du kernel
    ' par le fichier enreg. en multi-langues
    ' l'attribut GlobalizedDescription ainsi que le localized reccurant, laissé en lieu ( possibilité desactivation)
    ' ne fsont pas utilisés

    ' PROPRIETES GENERALES
    <GlobalizedCategory("CAT_OPTIONS")> Public Overridable Property Name() As String
        Get
            Return m_object.objectname
        End Get
        Set(ByVal Value As String)
            ' VERIFIE SI LE NOM EST COMPATIBLE AVEC LA SYNTAXE JAVASCRIPT
            If Value = "" Then
                ' The checks run in order and stop at the first failure, which shows a message and
                ' leaves the name unchanged. The order is: empty text, then a name the helper
                ' rejects for this kernel, then a name the kernel already knows or the reserved
                ' word Page.
                MsgBox(m_ResMan.GetString("RES_GENERAL_EMPTY_NAME"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, m_ResMan.GetString("RES_ERROR"))
            ElseIf Not vbhelper.IsObjectNameValid(m_kernel, Value) Then
                MsgBox(m_ResMan.GetString("RES_GENERAL_BAD_JAVASCRIPT_NAME"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, m_ResMan.GetString("RES_ERROR"))
            ElseIf m_kernel.IsObjectNameExist(Value) = True Or Value = "Page" Then
                MsgBox(m_ResMan.GetString("RES_GENERAL_BAD_NAME_EXISTS"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, m_ResMan.GetString("RES_ERROR"))
            Else
                ' MODIF DERNIER MOMENT

                Dim oldName As String = m_object.objectname

                ' The undo entry is keyed by the new name, holds the old name as the value to
                ' restore, and is pushed before the rename takes place.
                m_kernel.PushUndoPropertyBSTR(Value, "ObjectName", oldName, True)

                ' The object is notified before objectname is assigned, so it still carries the
                ' old name while it handles the change.
                m_object.ObjectNameChanged(oldName, Value)
                m_object.objectname = Value

            End If
        End Set

    End Property


    ''' <summary>
    ''' Turning maximize on places the object at 0,0 with the kernel's width and height. Turning it
    ''' off gives the object its default size at a position chosen by the kernel.
    ''' </summary>
    <TypeConverter(GetType(TrueFalseConverter)), GlobalizedCategory("CAT_OPTIONS")> Public Property Maximize() As Boolean
        Get
            Return m_object.IsMaximize()
        End Get
        Set(ByVal Value As Boolean)

            Dim sauveString As String = m_object.objectname

            ' All five values are pushed before any of them changes, so an undo restores both the
            ' flag and the previous geometry.
            m_kernel.PushUndoPropertyBoolean(sauveString, "IsMaximize", m_object.IsMaximize, True)
            m_kernel.PushUndoPropertyLong(sauveString, "X", m_object.x, True)
            m_kernel.PushUndoPropertyLong(sauveString, "Y", m_object.y, True)
            m_kernel.PushUndoPropertyLong(sauveString, "W", m_object.w, True)
            m_kernel.PushUndoPropertyLong(sauveString, "H", m_object.h, True)

            ' The undo entries were pushed before the Try, so they stay recorded when a step
            ' inside throws and the exception is dropped.
            Try

                Dim xPos As Integer = Nothing
                Dim yPos As Integer = Nothing
                Dim w As Integer = Nothing
                Dim h As Integer = Nothing
                ' Example: with Value True and a kernel size of 800 by 600, the object ends at x
                ' 0, y 0, w 800, h 600.
                If (Value = True) Then
                    xPos = 0
                    yPos = 0
                    m_kernel.GetWH(w, h)
                Else
                    ' The default size is read first because w and h are then passed to the kernel
                    ' to choose the position.
                    m_object.GetDefaultWH(w, h)
                    m_kernel.GetDefaultPosition(xPos, yPos, w, h)
                End If
                m_object.IsMaximize = Value

                m_object.x = xPos
                m_object.y = yPos
                m_object.w = w
                m_object.h = h

                m_kernel.ReflectSizeChange(m_object.objectname)
                ' floating is a numeric code here, and any nonzero code counts as true.
                If m_object.floating Then
                    m_kernel.PlaceFloatingBoxs()
                End If
            Catch
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Shows the label for the floating code and maps a chosen label back to 0, 1 or 2. A value
    ''' matching no label leaves the code as it was, though the undo entry and the relayout still
    ''' run.
    ''' </summary>
    <TypeConverter(GetType(FloatingChoice)), GlobalizedCategory("CAT_OPTIONS")> Public Property Floating() As String
        Get
            ' RETOURNE UNE CHAINE DE LA RESOURCE
            Return m_ResFloating(m_object.floating)
        End Get
        Set(ByVal Value As String)
            ' The whole object is saved for undo rather than a single property.
            m_kernel.PushUndoModifyObject(m_object, True) ' POUR NE PAS IDENT LE Floating EST TRAITE PAR LUI MEME
            If (Value = m_ResFloating(0)) Then ' RES_NO_FLOATING
                m_object.floating = 0
            ElseIf (Value = m_ResFloating(1)) Then ' RES_FLOATING_LEFT
                m_object.floating = 1
            ElseIf (Value = m_ResFloating(2)) Then ' RES_FLOATING_RIGHT
                m_object.floating = 2
            End If
            ' Unlike most setters here, the floating boxes are placed again even when the new code
            ' is 0.
            m_kernel.ReflectSizeChange(m_object.objectname)
            m_kernel.PlaceFloatingBoxs()
        End Set
    End Property

    ''' <summary>
    ''' Same label mapping as Floating, over four codes. For example, choosing the label held in
    ''' m_ResClear(3) stores clear = 3.
    ''' </summary>
    <TypeConverter(GetType(ClearChoice)), GlobalizedCategory("CAT_OPTIONS")> Public Property Clear() As String
        Get
            Return m_ResClear(m_object.clear)
        End Get
        Set(ByVal Value As String)
            m_kernel.PushUndoModifyObject(m_object, True) ' POUR NE PAS IDENT LE FLOAT EST TRAITE PAR LUI MEME

            If (Value = m_ResClear(0)) Then
                m_object.clear = 0
            ElseIf (Value = m_ResClear(1)) Then
                m_object.clear = 1
            ElseIf (Value = m_ResClear(2)) Then
                m_object.clear = 2
            ElseIf (Value = m_ResClear(3)) Then
                m_object.clear = 3
            End If
            m_kernel.ReflectSizeChange(m_object.objectname)
            ' The boxes are placed again only when the object floats, judged by a nonzero floating
            ' code.
            If m_object.floating <> 0 Then
                m_kernel.PlaceFloatingBoxs()
            End If

        End Set

    End Property


    <TypeConverter(GetType(TrueFalseConverter)), GlobalizedCategory("CAT_OPTIONS")> Public Property Display() As Boolean
        Get
            ' Only a display code of exactly 1 reads as True; 0 or any other code reads as False.
            ' The setter writes only 1 or 0.
            If (m_object.display = 1) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            Dim sauveString As String = m_object.objectname
            m_kernel.PushUndoPropertyLong(sauveString, "display", m_object.display, True)
            Try
                If (Value = True) Then
                    m_object.display = 1
                Else
                    m_object.display = 0
                End If
                m_kernel.ReflectSizeChange(m_object.objectname)
                If m_object.floating Then
                    m_kernel.PlaceFloatingBoxs()
                End If

            Catch
            End Try
        End Set
    End Property


    ''' <summary>
    ''' Margins are held and edited as text and passed to the object exactly as typed.
    ''' </summary>
    <GlobalizedCategory("CAT_OPTIONS")> Public Property Margin() As String
        Get
            Return m_object.margin
        End Get
        Set(ByVal Value As String)
            Dim sauveString As String = m_object.objectname
            ' The old margin is saved under the key MARGIN. The side margins below use
            ' MARGIN_LEFT, MARGIN_TOP, MARGIN_RIGHT and MARGIN_BOTTOM in the same way.
            m_kernel.PushUndoPropertyLong(sauveString, "MARGIN", m_object.margin, True)

            Try
                m_object.margin = Value
                m_kernel.ReflectSizeChange(m_object.objectname)
                If m_object.floating Then
                    m_kernel.PlaceFloatingBoxs()
                End If
            Catch
            End Try
        End Set
    End Property

    <GlobalizedCategory("CAT_OPTIONS")> Public Property Margin_Left() As String
        Get
            Return m_object.margin_left
        End Get
        Set(ByVal Value As String)
            Dim sauveString As String = m_object.objectname
            m_kernel.PushUndoPropertyLong(sauveString, "MARGIN_LEFT", m_object.margin_left, True)
            Try
                m_object.margin_left = Value
                m_kernel.ReflectSizeChange(m_object.objectname)
                If m_object.floating Then
                    m_kernel.PlaceFloatingBoxs()
                End If
            Catch
            End Try
        End Set
    End Property

    <GlobalizedCategory("CAT_OPTIONS")> Public Property Margin_Top() As String
        Get
            Return m_object.margin_top
        End Get
        Set(ByVal Value As String)
            Dim sauveString As String = m_object.objectname
            m_kernel.PushUndoPropertyLong(sauveString, "MARGIN_TOP", m_object.margin_top, True)
            Try
                m_object.margin_top = Value
                m_kernel.ReflectSizeChange(m_object.objectname)
                If m_object.floating Then
                    m_kernel.PlaceFloatingBoxs()
                End If

            Catch
            End Try
        End Set
    End Property

    <GlobalizedCategory("CAT_OPTIONS")> Public Property Margin_Right() As String
        Get
            Return m_object.margin_right
        End Get
        Set(ByVal Value As String)
            Dim sauveString As String = m_object.objectname
            m_kernel.PushUndoPropertyLong(sauveString, "MARGIN_RIGHT", m_object.margin_right, True)
            Try
                m_object.margin_right = Value
                m_kernel.ReflectSizeChange(m_object.objectname)
                If m_object.floating Then
                    m_kernel.PlaceFloatingBoxs()
                End If
            Catch
            End Try
        End Set
    End Property

    <GlobalizedCategory("CAT_OPTIONS")> Public Property Margin_Bottom() As String
        Get
            Return m_object.margin_bottom
        End Get
        Set(ByVal Value As String)
            Dim sauveString As String = m_object.objectname
            m_kernel.PushUndoPropertyLong(sauveString, "MARGIN_BOTTOM", m_object.margin_bottom, True)
            Try
                m_object.margin_bottom = Value
                m_kernel.ReflectSizeChange(m_object.objectname)
                If m_object.floating Then
                    m_kernel.PlaceFloatingBoxs()
                End If
            Catch
            End Try
        End Set
    End Property


    ''' <summary>
    ''' Hidden from the grid. Setting it places the floating boxes again only when the object has at
    ''' least one child.
    ''' </summary>
    <GlobalizedCategory("CAT_OPTIONS"), Browsable(False)> Public Overridable Property Padding() As Integer
        Get
            Return m_object.padding
        End Get
        Set(ByVal Value As Integer)
            Dim sauveString As String = m_object.objectname

            m_kernel.PushUndoPropertyBSTR(sauveString, "padding", m_object.padding, True)

            Try
                m_object.padding = Value
                ' The padding values affect the placement of children, so an object with no
                ' children skips the relayout.
                If m_object.ChildCount > 0 Then
                    m_kernel.PlaceFloatingBoxs()
                End If
            Catch e As Exception
            End Try
        End Set
    End Property

    <GlobalizedCategory("CAT_OPTIONS"), Browsable(False)> Public Overridable Property Padding_Left() As Integer
        Get
            Return m_object.padding_left
        End Get
        Set(ByVal Value As Integer)

            Dim sauveString As String = m_object.objectname

            m_kernel.PushUndoPropertyBSTR(sauveString, "padding_left", m_object.padding_left, True)

            Try

                m_object.padding_left = Value
                If m_object.ChildCount > 0 Then
                    m_kernel.PlaceFloatingBoxs()
                End If
            Catch e As Exception
            End Try

        End Set
    End Property


    <GlobalizedCategory("CAT_OPTIONS"), Browsable(False)> Public Overridable Property Padding_Top() As Integer
        Get
            Return m_object.padding_top
        End Get
        Set(ByVal Value As Integer)
            Dim sauveString As String = m_object.objectname

            m_kernel.PushUndoPropertyBSTR(sauveString, "padding_top", m_object.padding_top, True)

            Try

                m_object.padding_top = Value
                If m_object.ChildCount > 0 Then
                    m_kernel.PlaceFloatingBoxs()
                End If
            Catch e As Exception
            End Try
        End Set
    End Property


    <GlobalizedCategory("CAT_OPTIONS"), Browsable(False)> Public Overridable Property Padding_Right() As Integer
        Get
            Return m_object.padding_right
        End Get
        Set(ByVal Value As Integer)
            Dim sauveString As String = m_object.objectname

            m_kernel.PushUndoPropertyBSTR(sauveString, "padding_right", m_object.padding_right, True)
            Try
                m_object.padding_right = Value
                ' Of the five padding setters, only this one calls ReflectSizeChange before the
                ' child check.
                m_kernel.ReflectSizeChange(m_object.objectname)
                If m_object.ChildCount > 0 Then
                    m_kernel.PlaceFloatingBoxs()
                End If
            Catch e As Exception
            End Try
        End Set
    End Property

    <GlobalizedCategory("CAT_OPTIONS"), Browsable(False)> Public Overridable Property Padding_Bottom() As Integer
        Get
            Return m_object.padding_bottom
        End Get
        Set(ByVal Value As Integer)
            Dim sauveString As String = m_object.objectname


            m_kernel.PushUndoPropertyBSTR(sauveString, "padding_bottom", m_object.padding_bottom, True)

            Try
                m_object.padding_bottom = Value
                If m_object.ChildCount > 0 Then
                    m_kernel.PlaceFloatingBoxs()
                End If
            Catch e As Exception
            End Try
        End Set
    End Property


    ' => PLACEMENT DES ELEMENTS ( NE SERA PLUS VERIFIE DANS LE KERNEL
    ' C'EST A LA RESPONSABILITE UNIQUE DE LA COUCHE AUTHOR )

    <GlobalizedCategory("CAT_OPTIONS")> Public Property X() As String
        Get
            ' The object's values are converted to full-size values with four zero inputs. X, Y,
            ' Width and Height each return one of the four outputs as text.
            Dim xFull, yFull, w, h As Integer
            m_object.CalculElementToFullSize(0, 0, 0, 0, xFull, yFull, w, h)
            Return CStr(xFull)
        End Get
        Set(ByVal Value As String)
            Dim xf, yf, wf, hf As Integer
            ' A maximized object keeps its geometry: the edit is dropped with no undo entry and no
            ' message. Y, Width and Height do the same.
            If (m_object.IsMaximize) Then Exit Property

            Dim sauveString As String = m_object.objectname
            m_kernel.PushUndoPropertyLong(sauveString, "X", m_object.x, True)

            Try
                Dim xFull As Integer
                Dim yFull As Integer
                Dim w As Integer
                Dim h As Integer
                ' The current full-size values are read first, then the new x replaces only the x
                ' input and the result is converted back to element values. Only xf is stored.
                ' Example: typing 120 calls CalculFullSizeToElement(120, yFull, w, h) and sets
                ' m_object.x to the returned xf.
                m_object.CalculElementToFullSize(0, 0, 0, 0, xFull, yFull, w, h)
                ' A value that CInt cannot convert, such as letters, throws here and ends in the
                ' bad-left message, leaving x unchanged.
                m_object.CalculFullSizeToElement(CInt(Value), yFull, w, h, xf, yf, wf, hf)

                m_object.x = xf
                m_kernel.ReflectSizeChange(m_object.objectname)
                If m_object.floating Then
                    m_kernel.PlaceFloatingBoxs()
                End If
            Catch
                MsgBox(m_ResMan.GetString("RES_GENERAL_BAD_LEFT"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            End Try
        End Set

    End Property

    <GlobalizedCategory("CAT_OPTIONS")> Public Property Y() As String
        Get
            Dim xFull, yFull, w, h As Integer
            m_object.CalculElementToFullSize(0, 0, 0, 0, xFull, yFull, w, h)
            Return CStr(yFull)
        End Get
        Set(ByVal Value As String)
            Dim xf, yf, wf, hf As Integer
            If (m_object.IsMaximize) Then Exit Property
            Dim sauveString As String = m_object.objectname

            m_kernel.PushUndoPropertyLong(sauveString, "Y", m_object.y, True)

            Try
                Dim xFull As Integer
                Dim yFull As Integer
                Dim w As Integer
                Dim h As Integer
                m_object.CalculElementToFullSize(0, 0, 0, 0, xFull, yFull, w, h)
                ' Same conversion as in X, with the new y in the second slot; only yf is stored.
                m_object.CalculFullSizeToElement(xFull, CInt(Value), w, h, xf, yf, wf, hf)

                m_object.y = yf
                m_kernel.ReflectSizeChange(m_object.objectname)
                If m_object.floating Then
                    m_kernel.PlaceFloatingBoxs()
                End If
            Catch
                MsgBox(m_ResMan.GetString("RES_GENERAL_BAD_TOP"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            End Try
        End Set

    End Property

    <GlobalizedCategory("CAT_OPTIONS")> Public Property Width() As String
        Get
            Dim xFull, yFull, w, h As Integer
            m_object.CalculElementToFullSize(0, 0, 0, 0, xFull, yFull, w, h)
            Return CStr(w)
        End Get
        Set(ByVal Value As String)
            Dim xf, yf, wf, hf As Integer
            If (m_object.IsMaximize) Then Exit Property

            Dim sauveString As String = m_object.objectname
            ' The width undo is opened with UndoPropertyMarkBegin. When this object is the page, a
            ' page change is also pushed, so undoing a page resize restores the page as well.
            m_kernel.UndoPropertyMarkBegin(True)
            ' Me.Name goes through the Name getter, which returns m_object.objectname.
            If _
                Me.Name = _
                m_kernel.GetPageObjectName() Then

                m_kernel.PushUndoPageChange()
            End If

            ' BUG ( 12/12/02 )
            ' appel mural au kernel pour la restauration de la taille courante de la page
            m_kernel.PushUndoPropertyLong(sauveString, "W", m_object.w, True)
            Try
                Dim xFull As Integer
                Dim yFull As Integer
                Dim w As Integer
                Dim h As Integer
                m_object.CalculElementToFullSize(0, 0, 0, 0, xFull, yFull, w, h)
                ' The new width goes in the third slot, alongside the current full-size x, y and
                ' height; only wf is stored.
                m_object.CalculFullSizeToElement(xFull, yFull, CInt(Value), h, xf, yf, wf, hf)
                m_object.w = wf
                m_kernel.ReflectSizeChange(m_object.objectname)
                If m_object.floating Then

                    m_kernel.PlaceFloatingBoxs()
                End If
            Catch
                MsgBox(m_ResMan.GetString("RES_GENERAL_BAD_WIDTH"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            End Try
        End Set

    End Property


    <GlobalizedCategory("CAT_OPTIONS")> Public Property Height() As String
        Get
            Dim xFull, yFull, w, h As Integer
            m_object.CalculElementToFullSize(0, 0, 0, 0, xFull, yFull, w, h)
            Return CStr(h)
        End Get
        Set(ByVal Value As String)
            Dim xf, yf, wf, hf As Integer
            If (m_object.IsMaximize) Then Exit Property
            Dim sauveString As String = m_object.objectname

            m_kernel.PushUndoPropertyLong(sauveString, "H", m_object.h, True)

            Try
                Dim xFull As Integer
                Dim yFull As Integer
                Dim w As Integer
                Dim h As Integer
                m_object.CalculElementToFullSize(0, 0, 0, 0, xFull, yFull, w, h)
                ' The new height goes in the fourth slot; only hf is stored, and bad text ends in
                ' the bad-height message.
                m_object.CalculFullSizeToElement(xFull, yFull, w, CInt(Value), xf, yf, wf, hf)
                m_object.h = hf
                m_kernel.ReflectSizeChange(m_object.objectname)
                If m_object.floating Then
                    m_kernel.PlaceFloatingBoxs()
                End If
            Catch
                MsgBox(m_ResMan.GetString("RES_GENERAL_BAD_HEIGHT"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            End Try
        End Set
    End Property


    ' PROPRIETES DELAIS APPARITIONS DISPARITION

    <TypeConverter(GetType(TrueFalseConverter)), GlobalizedCategory("CAT_APPEARDISAPPEAR")> Public Property Visible() As Boolean
        Get
            Return m_object.IsInitialyVisible
        End Get
        Set(ByVal Value As Boolean)
            Dim sauveString As String = m_object.objectname
            ' Edits the object's IsInitialyVisible flag, which is saved for undo under the same
            ' key before the change.
            m_kernel.PushUndoPropertyBoolean(sauveString, "IsInitialyVisible", m_object.IsInitialyVisible, True)
            Try
                m_object.IsInitialyVisible = Value
                m_kernel.ReflectSizeChange(m_object.objectname)
                If m_object.floating Then
                    m_kernel.PlaceFloatingBoxs()
                End If
            Catch
            End Try
        End Set
    End Property

    ' this flag is only for Images and is temporary not suppressed from kernel
    ' so we hide this property on other objects
    <TypeConverter(GetType(TrueFalseConverter)), GlobalizedCategory("CAT_APPEARDISAPPEAR"), Browsable(False)> Public Property PublishOnInternet() As Boolean
        Get
            ' Hidden from the grid by Browsable(False). The setter pushes an undo entry and
            ' assigns the value without any relayout.
            Return m_object.PublishOnInternet
        End Get
        Set(ByVal Value As Boolean)
            Dim sauveString As String = m_object.objectname
            m_kernel.PushUndoPropertyBoolean(sauveString, "PublishOnInternet", m_object.PublishOnInternet, True)
            m_object.PublishOnInternet = Value
        End Set
    End Property


    <GlobalizedCategory("CAT_APPEARDISAPPEAR")> Public Property Delai_App() As String
        Get
            Return m_object.DelayApp()
        End Get
        Set(ByVal Value As String)
            Dim sauveString As String = m_object.objectname

            ' The old delay is pushed as a double before the conversion, so a rejected value still
            ' leaves an undo entry.
            m_kernel.PushUndoPropertyDouble(sauveString, "DelayApp", m_object.DelayApp, True)

            Try
                ' CDbl follows the current culture, so the decimal separator typed must match it.
                ' Text it cannot convert throws and shows the appear-delay message.
                m_object.DelayApp = CDbl(Value)

            Catch
                MsgBox(m_ResMan.GetString("RES_GENERAL_BAD_APP_DELAY"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            End Try
        End Set
    End Property

    <GlobalizedCategory("CAT_APPEARDISAPPEAR")> Public Property Delai_DisApp() As String
        Get
            Return m_object.DelayDisp()
        End Get
        Set(ByVal Value As String)
            Dim sauveString As String = m_object.objectname
            ' Same pattern for the disappear delay, with its own undo key and error message.
            m_kernel.PushUndoPropertyDouble(sauveString, "DelayDisp", m_object.DelayDisp, True)

            Try
                m_object.DelayDisp = CDbl(Value)

            Catch
                MsgBox(m_ResMan.GetString("RES_GENERAL_BAD_DISP_DELAY"), MsgBoxStyle.Exclamation, m_ResMan.GetString("RES_ERROR"))
            End Try

        End Set
    End Property

    ''' <summary>
    ''' Converts between the object's effect id and the effect name shown in the grid, using the
    ''' parallel lists loaded by Init.
    ''' </summary>
    <TypeConverter(GetType(EffectList)), GlobalizedCategory("CAT_APPEARDISAPPEAR")> Public Property Effect() As String
        Get
            Dim i As Object
            ' Example: with ids {0, 4, 9} and EffectAppId 4, the loop returns the name at index 1.
            For i = 0 To UBound(m_ListIDApp)
                If (CInt(m_object.EffectAppId) = CInt(m_ListIDApp(i))) Then
                    Return m_ListEffects(i)
                End If
            Next i
            ' An id missing from the list falls back to the first effect name.
            Return m_ListEffects(0)

        End Get
        Set(ByVal Value As String)

            Dim i As Object
            ' A name with no match ends the loop without pushing undo or changing the id.
            For i = 0 To UBound(m_ListEffects)
                If (CStr(Value) = CStr(m_ListEffects(i))) Then
                    Dim sauveString As String = m_object.objectname
                    ' BUG 25/05/02 MANQUAIT UNDO
                    m_kernel.PushUndoPropertyLong(sauveString, "EffectAppId", m_object.EffectAppId, True)
                    ' Only the first matching name counts, because Exit For stops at it.
                    m_object.EffectAppId = (m_ListIDApp(i))
                    Exit For
                End If
            Next i
        End Set
    End Property


    ''' <summary>
    ''' Exposes only the first link, the one built for branch 0. With no links, the getter returns
    ''' Nothing and the setter does nothing.
    ''' </summary>
    <Editor(GetType(CLinkEditor), GetType(UITypeEditor)), GlobalizedCategory("CAT_LINKSACTIONS"), Browsable(False)> Public Property Link() As CLink
        Get
            If m_Links.Count = 0 Then
                Return Nothing
            Else
                Return m_Links.Item(0)
            End If
        End Get
        Set(ByVal Value As CLink)
            If m_Links.Count = 0 Then
                Exit Property
            End If
            m_Links.Item(0) = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the collection itself, so the links editor and Init both work on the same links this
    ''' wrapper holds.
    ''' </summary>
    <TypeConverter(GetType(CLinkCollectionConverter))> _
    <GlobalizedCategory("CAT_LINKSACTIONS"), Browsable(False)> _
    <Editor(GetType(CLinksEditor), GetType(UITypeEditor))> _
    Public ReadOnly Property Links() As CLinkCollection
        Get
            Return m_Links
        End Get
    End Property

    ''' <summary>
    ''' The tooltip text is saved for undo under TextToolTip and assigned without any relayout.
    ''' </summary>
    <GlobalizedCategory("CAT_LINKSACTIONS"), Editor(GetType(CToolTipEditor), GetType(UITypeEditor)), Browsable(False)> _
    Public Property ToolTip() As String
        Get
            Return m_object.TextToolTip
        End Get
        Set(ByVal Value As String)
            Dim sauveString As String = m_object.objectname
            m_kernel.PushUndoPropertyBSTR(sauveString, "TextToolTip", m_object.TextToolTip, True)

            m_object.TextToolTip = Value
        End Set
    End Property

    ''' <summary>gets the objects used as rollover targets
    ''' in the onmouseenter script of this object</summary>
    <GlobalizedCategory("CAT_LINKSACTIONS"), _
      TypeConverter(GetType(StringComboNoEditableConverter)), _
      Editor(GetType(CRollOverEditor), GetType(UITypeEditor)), _
      Browsable(False)> _
    Public Property RollOver() As String
        Get
            ' The rollover targets are read from the script function named after the object. For
            ' example, an object named Button1 is looked up in Button1_OnMouseEnter within the
            ' kernel's script.
            Dim onmouseenterFcnName As Object = m_object.objectname & "_OnMouseEnter"


            Dim rollOverObjects() As String
            m_scriptparser.GetRollOverObjectsInFunction(m_kernel.LMScript, onmouseenterFcnName, rollOverObjects)

            Dim result As Object
            result = ""

            Dim i As Object
            ' The names are joined with commas, so two targets img1 and img2 give "img1,img2".
            ' When none are found, the result stays an empty string.
            If Not rollOverObjects Is Nothing Then
                For i = 0 To UBound(rollOverObjects)
                    If i <> 0 Then
                        result = result & ","
                    End If
                    result = result & rollOverObjects(i)
                Next
            End If

            Return result
        End Get

        Set(ByVal Value As String)

        End Set

    End Property

    ''' <summary>
    ''' Hidden from the grid and reached through the event-action editor attached to it; the value
    ''' read back is always empty text.
    ''' </summary>
    <GlobalizedCategory("CAT_LINKSACTIONS"), _
      Browsable(False), _
      TypeConverter(GetType(StringComboNoEditableConverter)), _
      Editor(GetType(CEventActionEditor), GetType(UITypeEditor))> _
    Public Property Event_Action() As String
        Get
            Return ""
        End Get
        Set(ByVal Value As String)

        End Set
    End Property
End Class
