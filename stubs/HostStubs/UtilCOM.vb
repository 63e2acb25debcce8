' Stand-in for the host's utility COM library LMUtilCOM9 (not part of the project).

Namespace LMUtilCOM9

    Public Class CLMUtil
        Public Const GFL_NONE As Integer = 0
        Public Const GFL_LOCAL As Integer = 1
        Public Const GFL_URL As Integer = 2
        Public Const GFL_UNC As Integer = 4

        Public Function GetFileLocation(ByVal path As String) As Integer
            If path Is Nothing OrElse path = "" Then Return GFL_NONE
            If path.Contains("://") Then Return GFL_URL
            If path.StartsWith("\\") Then Return GFL_UNC
            If path.StartsWith("/") OrElse (path.Length > 2 AndAlso path(1) = ":"c) Then Return GFL_LOCAL
            Return GFL_NONE
        End Function

        ' Characters other than letters, digits, ".", "-", "_" and separators become "_" in the part after base
        Public Function ValidateNameForFTP(ByRef name As String, ByVal base As String) As String
            Dim start As Integer = If(base <> "" AndAlso name.StartsWith(base, StringComparison.OrdinalIgnoreCase), base.Length, 0)
            name = name.Substring(0, start) & Regex.Replace(name.Substring(start), "[^A-Za-z0-9._\-\\/]", "_")
            Return name
        End Function

        Public Function FileToAbsolutePath(ByVal base As String, ByVal rel As String) As String
            If rel Is Nothing OrElse rel = "" OrElse GetFileLocation(rel) <> GFL_NONE Then Return rel
            Return Path.Combine(base, rel.Replace("\"c, Path.DirectorySeparatorChar).TrimStart(Path.DirectorySeparatorChar))
        End Function

        ' Host colour dialog: nonzero when the user confirms
        Public Function LMChooseFontMenuV4(ByVal hwnd As IntPtr, ByRef font As Long, ByRef customColors As Array, ByRef r As Long, ByRef g As Long, ByRef b As Long, ByVal lang As String, ByVal slang As String) As Integer
            Using dlg As New ColorDialog
                dlg.Color = Color.FromArgb(CInt(r And 255), CInt(g And 255), CInt(b And 255))
                If customColors IsNot Nothing Then dlg.CustomColors = customColors.Cast(Of Object).Select(Function(c) CInt(c)).ToArray()
                If dlg.ShowDialog() <> DialogResult.OK Then Return 0
                r = dlg.Color.R : g = dlg.Color.G : b = dlg.Color.B
                customColors = dlg.CustomColors
                Return 1
            End Using
        End Function
    End Class

    Public Class CLMUtilClass
        Inherits CLMUtil
    End Class

End Namespace
