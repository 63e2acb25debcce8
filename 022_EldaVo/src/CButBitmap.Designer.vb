Option Strict Off
Option Explicit On

'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend Class CButBitmap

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
            If Object.ReferenceEquals(CButBitmap.resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("LMWebCreatorButtonRes9.CButBitmap", GetType(CButBitmap).Assembly)
                CButBitmap.resourceMan = temp
            End If
            Return CButBitmap.resourceMan
        End Get
    End Property

    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return CButBitmap.resourceCulture
        End Get
        Set
            CButBitmap.resourceCulture = value
        End Set
    End Property

    Friend Shared ReadOnly Property ImageMask() As String
        Get
            Return CButBitmap.ResourceManager.GetString("ImageMask", CButBitmap.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ImageOver() As String
        Get
            Return CButBitmap.ResourceManager.GetString("ImageOver", CButBitmap.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ImagePress() As String
        Get
            Return CButBitmap.ResourceManager.GetString("ImagePress", CButBitmap.resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ImageUnPress() As String
        Get
            Return CButBitmap.ResourceManager.GetString("ImageUnPress", CButBitmap.resourceCulture)
        End Get
    End Property
End Class
