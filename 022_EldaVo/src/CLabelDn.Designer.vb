Option Strict Off
Option Explicit On

'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")> _
Friend Class CLabelDn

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
            If Object.ReferenceEquals(CLabelDn.resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("LMWebCreatorButtonRes9.CLabelDn", GetType(CLabelDn).Assembly)
                CLabelDn.resourceMan = temp
            End If
            Return CLabelDn.resourceMan
        End Get
    End Property

    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return CLabelDn.resourceCulture
        End Get
        Set
            CLabelDn.resourceCulture = value
        End Set
    End Property

    Friend Shared ReadOnly Property Font() As String
        Get
            Return CLabelDn.ResourceManager.GetString("Font", CLabelDn.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property OffsetX() As String
        Get
            Return CLabelDn.ResourceManager.GetString("OffsetX", CLabelDn.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property OffsetY() As String
        Get
            Return CLabelDn.ResourceManager.GetString("OffsetY", CLabelDn.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Position() As String
        Get
            Return CLabelDn.ResourceManager.GetString("Position", CLabelDn.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property SamePositionStyle() As String
        Get
            Return CLabelDn.ResourceManager.GetString("SamePositionStyle", CLabelDn.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property SameTexte() As String
        Get
            Return CLabelDn.ResourceManager.GetString("SameTexte", CLabelDn.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Texte() As String
        Get
            Return CLabelDn.ResourceManager.GetString("Texte", CLabelDn.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property TStyle() As String
        Get
            Return CLabelDn.ResourceManager.GetString("TStyle", CLabelDn.resourceCulture)
        End Get
    End Property
End Class
