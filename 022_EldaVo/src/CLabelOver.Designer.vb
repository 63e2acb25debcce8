Option Strict Off
Option Explicit On

'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend Class CLabelOver

    Private Shared resourceMan As Global.System.Resources.ResourceManager

    Private Shared resourceCulture As Global.System.Globalization.CultureInfo

    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Friend Sub New()
        MyBase.New
    End Sub

    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(CLabelOver.resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("LMWebCreatorButtonRes9.CLabelOver", GetType(CLabelOver).Assembly)
                CLabelOver.resourceMan = temp
            End If
            Return CLabelOver.resourceMan
        End Get
    End Property

    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return CLabelOver.resourceCulture
        End Get
        Set
            CLabelOver.resourceCulture = value
        End Set
    End Property

    Friend Shared ReadOnly Property Font() As String
        Get
            Return CLabelOver.ResourceManager.GetString("Font", CLabelOver.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property OffsetX() As String
        Get
            Return CLabelOver.ResourceManager.GetString("OffsetX", CLabelOver.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property OffsetY() As String
        Get
            Return CLabelOver.ResourceManager.GetString("OffsetY", CLabelOver.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Position() As String
        Get
            Return CLabelOver.ResourceManager.GetString("Position", CLabelOver.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property SamePositionStyle() As String
        Get
            Return CLabelOver.ResourceManager.GetString("SamePositionStyle", CLabelOver.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property SameTexte() As String
        Get
            Return CLabelOver.ResourceManager.GetString("SameTexte", CLabelOver.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Texte() As String
        Get
            Return CLabelOver.ResourceManager.GetString("Texte", CLabelOver.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property TStyle() As String
        Get
            Return CLabelOver.ResourceManager.GetString("TStyle", CLabelOver.resourceCulture)
        End Get
    End Property
End Class
