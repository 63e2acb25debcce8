''' <summary>
''' One state of a design: the shading source (.src, or "Value:n") and its masks. Masks is
''' one-based (Item(1) .. Item(Count)) and holds Mask objects.
''' </summary>
Public Class SrcMask
    Public Filename As String
    Public Masks As New Collection
End Class
