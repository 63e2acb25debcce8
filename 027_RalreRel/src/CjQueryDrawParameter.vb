''' <summary>
''' What CManagejQuery draws and measures for one jQuery Mobile element.
''' </summary>
Public Class CjQueryDrawParameter
    ''' <summary>
    ''' Every field has a default, so a new instance describes an unlabelled "Button" with no icon,
    ''' theme, shadow, rounded corners or margins until the caller sets what it needs.
    ''' </summary>
    Public m_type As String = "Button"
    Public m_label As String = ""
    Public m_data_icon As String = "None"
    Public m_data_iconpos As String = "left"
    Public m_data_inline As Boolean = False
    Public m_data_mini As Boolean = False
    Public m_data_shadow As Boolean = False
    Public m_data_iconshadow As Boolean = False
    Public m_data_roundedcorners As Boolean = False
    Public m_data_theme As String = ""
    Public m_border_radius As Integer = 0
    Public m_shadow_hozizontal As Integer = 0
    Public m_shadow_vertical As Integer = 0
    Public m_shadow_blur As Integer = 0
    ''' <summary>
    ''' Color.Empty, whose IsEmpty is True, is the default shadow colour.
    ''' </summary>
    Public m_shadowcolor As Color = Color.Empty
    Public m_margin_top As Integer = 0
    Public m_margin_bottom As Integer = 0
    Public m_margin_left As Integer = 0
    Public m_margin_right As Integer = 0
    Public m_Icon As Bitmap = Nothing
End Class
