' Host stand-in: a plain host tab (actions, roll-over) where the code names no class for it.
Public Class HostTab
    Inherits UserControl

    Private m_text As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True}

    Public Sub New()
        Controls.Add(m_text)
    End Sub

    Public Sub Init(ByVal obj As Object, ByVal name As String)
        m_text.Text = obj.objectname & " " & name
    End Sub

    Public Sub Init(ByVal obj As Object, ByVal name As String, ByVal b1 As Boolean, ByVal b2 As Boolean, ByVal names() As String, ByVal descs() As String)
        m_text.Text = obj.objectname & vbCrLf & String.Join(vbCrLf, names) & vbCrLf & String.Join(vbCrLf, descs)
    End Sub

End Class
