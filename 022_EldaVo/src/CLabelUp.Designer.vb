Option Strict Off
Option Explicit On

'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend Class CLabelUp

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
            If Object.ReferenceEquals(CLabelUp.resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("LMWebCreatorButtonRes9.CLabelUp", GetType(CLabelUp).Assembly)
                CLabelUp.resourceMan = temp
            End If
            Return CLabelUp.resourceMan
        End Get
    End Property

    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return CLabelUp.resourceCulture
        End Get
        Set
            CLabelUp.resourceCulture = value
        End Set
    End Property

    Friend Shared ReadOnly Property Font() As String
        Get
            Return CLabelUp.ResourceManager.GetString("Font", CLabelUp.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Position() As String
        Get
            Return CLabelUp.ResourceManager.GetString("Position", CLabelUp.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Style() As String
        Get
            Return CLabelUp.ResourceManager.GetString("Style", CLabelUp.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Texte() As String
        Get
            Return CLabelUp.ResourceManager.GetString("Texte", CLabelUp.resourceCulture)
        End Get
    End Property
End Class
