Option Strict Off
Option Explicit On

'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")> _
Friend Class strings

    Private Shared resourceMan As Global.System.Resources.ResourceManager

    Private Shared resourceCulture As Global.System.Globalization.CultureInfo

    Friend Sub New()
        MyBase.New()
    End Sub

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("LMWebCreatorMenuRes9.strings", GetType(strings).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set(ByVal value As Global.System.Globalization.CultureInfo)
            resourceCulture = value
        End Set
    End Property

    Friend Shared ReadOnly Property RES_BAD_JAVASCRIPT_NAME() As String
        Get
            Return ResourceManager.GetString("RES_BAD_JAVASCRIPT_NAME", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_BAD_NAME_EXISTS() As String
        Get
            Return ResourceManager.GetString("RES_BAD_NAME_EXISTS", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_DELETE_ITEMS_CONFIRM() As String
        Get
            Return ResourceManager.GetString("RES_DELETE_ITEMS_CONFIRM", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_EMPTY_CAPTION() As String
        Get
            Return ResourceManager.GetString("RES_EMPTY_CAPTION", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_EMPTY_NAME() As String
        Get
            Return ResourceManager.GetString("RES_EMPTY_NAME", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_ERROR() As String
        Get
            Return ResourceManager.GetString("RES_ERROR", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_MODEL_CHANGE_WARN() As String
        Get
            Return ResourceManager.GetString("RES_MODEL_CHANGE_WARN", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_MUST_SELECT_ITEM() As String
        Get
            Return ResourceManager.GetString("RES_MUST_SELECT_ITEM", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_MUST_SUPPLY_IMAGE() As String
        Get
            Return ResourceManager.GetString("RES_MUST_SUPPLY_IMAGE", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_MUST_SUPPLY_IMAGE_FOR_CUSTOM_ITEMS() As String
        Get
            Return ResourceManager.GetString("RES_MUST_SUPPLY_IMAGE_FOR_CUSTOM_ITEMS", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_MUST_SUPPLY_ROOT_HEIGHT() As String
        Get
            Return ResourceManager.GetString("RES_MUST_SUPPLY_ROOT_HEIGHT", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_MUST_SUPPLY_ROOT_WIDTH() As String
        Get
            Return ResourceManager.GetString("RES_MUST_SUPPLY_ROOT_WIDTH", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_MUST_SUPPLY_SUB_HEIGHT() As String
        Get
            Return ResourceManager.GetString("RES_MUST_SUPPLY_SUB_HEIGHT", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_MUST_SUPPLY_SUB_WIDTH() As String
        Get
            Return ResourceManager.GetString("RES_MUST_SUPPLY_SUB_WIDTH", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_MUST_SUPPLY_TEMPLATE_NAME() As String
        Get
            Return ResourceManager.GetString("RES_MUST_SUPPLY_TEMPLATE_NAME", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_SEPARATOR_TEXT() As String
        Get
            Return ResourceManager.GetString("RES_SEPARATOR_TEXT", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_TABNORMAL() As String
        Get
            Return ResourceManager.GetString("RES_TABNORMAL", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_TABROLLOVER() As String
        Get
            Return ResourceManager.GetString("RES_TABROLLOVER", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_TEMPLATE_ALREADY_EXISTS() As String
        Get
            Return ResourceManager.GetString("RES_TEMPLATE_ALREADY_EXISTS", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_TEMPLATE_NAME_EMPTY() As String
        Get
            Return ResourceManager.GetString("RES_TEMPLATE_NAME_EMPTY", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_WARNING() As String
        Get
            Return ResourceManager.GetString("RES_WARNING", resourceCulture)
        End Get
    End Property
End Class
