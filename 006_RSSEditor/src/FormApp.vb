''' <summary>
''' Form holding two empty path strings and a resource manager over the assembly's RSSEditor.strings
''' resources.
''' </summary>
Public Class FormApp
    Inherits System.Windows.Forms.Form

    Public m_filename As String = ""
    Public m_path_link As String = ""
    Public m_ResMan As New System.Resources.ResourceManager("RSSEditor.strings", GetType(FormApp).Assembly)

End Class
