''' <summary>
''' One mask of a design state: the grey mask file (or "Value:n") and its palette colour name.
''' </summary>
Public Class Mask
    Public Filename As String
    Public Color As String
End Class
