Option Strict Off
Option Explicit On

<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")> _
Friend Class CPropsOver
    
    Private Shared resourceMan As Global.System.Resources.ResourceManager
    
    Private Shared resourceCulture As Global.System.Globalization.CultureInfo
    
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Friend Sub New()
        MyBase.New
    End Sub
    
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("LMWebCreatorMenuRes9.CPropsOver", GetType(CPropsOver).Assembly)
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
    
    Friend Shared ReadOnly Property BGColor() As String
        Get
            Return ResourceManager.GetString("BGColor", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property BGColorInvisible() As String
        Get
            Return ResourceManager.GetString("BGColorInvisible", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Font() As String
        Get
            Return ResourceManager.GetString("Font", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property FrameColor() As String
        Get
            Return ResourceManager.GetString("FrameColor", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property FrameColorInvisible() As String
        Get
            Return ResourceManager.GetString("FrameColorInvisible", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property FrameThickness() As String
        Get
            Return ResourceManager.GetString("FrameThickness", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property ImageFilename() As String
        Get
            Return ResourceManager.GetString("ImageFilename", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property OffsetX() As String
        Get
            Return ResourceManager.GetString("OffsetX", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property OffsetY() As String
        Get
            Return ResourceManager.GetString("OffsetY", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Position() As String
        Get
            Return ResourceManager.GetString("Position", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Style() As String
        Get
            Return ResourceManager.GetString("Style", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property UseNormalLook() As String
        Get
            Return ResourceManager.GetString("UseNormalLook", resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property UseNormalStyle() As String
        Get
            Return ResourceManager.GetString("UseNormalStyle", resourceCulture)
        End Get
    End Property
End Class
