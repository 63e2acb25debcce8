Option Strict Off
Option Explicit On

'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend Class CBut2DOver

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
            If Object.ReferenceEquals(CBut2DOver.resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("LMWebCreatorButtonRes9.CBut2DOver", GetType(CBut2DOver).Assembly)
                CBut2DOver.resourceMan = temp
            End If
            Return CBut2DOver.resourceMan
        End Get
    End Property

    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return CBut2DOver.resourceCulture
        End Get
        Set
            CBut2DOver.resourceCulture = value
        End Set
    End Property

    Friend Shared ReadOnly Property BGColor() As String
        Get
            Return CBut2DOver.ResourceManager.GetString("BGColor", CBut2DOver.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property BGColorInvisible() As String
        Get
            Return CBut2DOver.ResourceManager.GetString("BGColorInvisible", CBut2DOver.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FrameColor() As String
        Get
            Return CBut2DOver.ResourceManager.GetString("FrameColor", CBut2DOver.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FrameColorInvisible() As String
        Get
            Return CBut2DOver.ResourceManager.GetString("FrameColorInvisible", CBut2DOver.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FrameThickness() As String
        Get
            Return CBut2DOver.ResourceManager.GetString("FrameThickness", CBut2DOver.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Same2DStyle() As String
        Get
            Return CBut2DOver.ResourceManager.GetString("Same2DStyle", CBut2DOver.resourceCulture)
        End Get
    End Property
End Class
