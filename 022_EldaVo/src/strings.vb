' Supplies localized text for the application by looking up named entries in the embedded resource
' set through one shared ResourceManager. Each string property reads the ResourceManager property,
' which builds the manager on first use, then asks it for its key under the culture held in the
' shared Culture field. Setting Culture before reading a property changes which translation later
' lookups return.
Option Strict Off
Option Explicit On

'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")> _
Friend Class strings

    ''' <summary>
    ''' Stays Nothing until the ResourceManager property is first read; after that every lookup
    ''' reuses the same instance.
    ''' </summary>
    Private Shared resourceMan As Global.System.Resources.ResourceManager

    ''' <summary>
    ''' Nothing unless Culture is set; a Nothing culture makes GetString fall back to the calling
    ''' thread's CurrentUICulture.
    ''' </summary>
    Private Shared resourceCulture As Global.System.Globalization.CultureInfo

    Friend Sub New()
        MyBase.New
    End Sub

    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            ' Built only on the first read; the base name must match the name of the embedded
            ' resource in this assembly, or lookups throw MissingManifestResourceException.
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("EldaVo.strings", GetType(strings).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property

    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set
            resourceCulture = value
        End Set
    End Property

    ''' <summary>
    ''' Each property below passes its own name as the key; GetString returns Nothing when the key
    ''' is absent from every fallback culture.
    ''' </summary>
    Friend Shared ReadOnly Property RES_ERROR() As String
        Get
            Return ResourceManager.GetString("RES_ERROR", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_LANG() As String
        Get
            Return ResourceManager.GetString("RES_LANG", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_MUST_SINGLE_SEL() As String
        Get
            Return ResourceManager.GetString("RES_MUST_SINGLE_SEL", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_SLANG() As String
        Get
            Return ResourceManager.GetString("RES_SLANG", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_TABNORMAL() As String
        Get
            Return ResourceManager.GetString("RES_TABNORMAL", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_TABPRESSED() As String
        Get
            Return ResourceManager.GetString("RES_TABPRESSED", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property RES_TABROLLOVER() As String
        Get
            Return ResourceManager.GetString("RES_TABROLLOVER", resourceCulture)
        End Get
    End Property
End Class
