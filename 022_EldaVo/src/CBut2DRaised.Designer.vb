Option Strict Off
Option Explicit On

'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend Class CBut2DRaised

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
            If Object.ReferenceEquals(CBut2DRaised.resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("LMWebCreatorButtonRes9.CBut2DRaised", GetType(CBut2DRaised).Assembly)
                CBut2DRaised.resourceMan = temp
            End If
            Return CBut2DRaised.resourceMan
        End Get
    End Property

    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return CBut2DRaised.resourceCulture
        End Get
        Set
            CBut2DRaised.resourceCulture = value
        End Set
    End Property

    Friend Shared ReadOnly Property BGColor() As String
        Get
            Return CBut2DRaised.ResourceManager.GetString("BGColor", CBut2DRaised.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property BGColorInvisible() As String
        Get
            Return CBut2DRaised.ResourceManager.GetString("BGColorInvisible", CBut2DRaised.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FrameColor() As String
        Get
            Return CBut2DRaised.ResourceManager.GetString("FrameColor", CBut2DRaised.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FrameColorInvisible() As String
        Get
            Return CBut2DRaised.ResourceManager.GetString("FrameColorInvisible", CBut2DRaised.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FrameThickness() As String
        Get
            Return CBut2DRaised.ResourceManager.GetString("FrameThickness", CBut2DRaised.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Same2DStyle() As String
        Get
            Return CBut2DRaised.ResourceManager.GetString("Same2DStyle", CBut2DRaised.resourceCulture)
        End Get
    End Property
End Class
