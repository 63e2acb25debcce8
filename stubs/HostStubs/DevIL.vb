' Stand-in for the native fallback image loader (not part of the project): loads what GDI+ loads, throws on the rest.
Namespace DevIL

    Public Class DevIL
        Public Shared Function LoadBitmap(ByVal fname As String) As System.Drawing.Bitmap
            Using bmp As New System.Drawing.Bitmap(fname)
                Return New System.Drawing.Bitmap(bmp)
            End Using
        End Function
    End Class

End Namespace
