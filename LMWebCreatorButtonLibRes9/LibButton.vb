''' <summary>
''' A button design: raised, pressed and over states. Over may be Nothing.
''' </summary>
Public Class LibButton
    Public Description As String
    Public Raise As SrcMask
    Public Press As SrcMask
    Public Over As SrcMask
End Class
