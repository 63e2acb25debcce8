''' <summary>
''' Helpers shared by the parts: control setup, object names, export files.
''' </summary>
Public Class VBHelpers

    Private Shared s_reserved() As String = {"break", "case", "catch", "class", "const", "continue", "debugger", _
        "default", "delete", "do", "else", "enum", "export", "extends", "false", "finally", "for", "function", _
        "if", "import", "in", "instanceof", "new", "null", "return", "super", "switch", "this", "throw", "true", _
        "try", "typeof", "var", "void", "while", "with", "let", "static", "yield", "document", "window"}

    ' DONNE AUX CONTROLES DE SAISIE LA POLICE D'EDITION DU KERNEL, SUR TOUT L'ARBRE
    Public Shared Sub LMInitControls(ByVal controls As Control.ControlCollection, ByVal kernel As CLMKernel)
        If kernel Is Nothing Then Exit Sub
        For Each c As Control In controls
            If TypeOf c Is TextBoxBase Then
                c.Font = New Font(CStr(kernel.GetEditFont), c.Font.Size, c.Font.Style)
            End If
            LMInitControls(c.Controls, kernel)
        Next
    End Sub

    Public Shared Function LMSplitString(ByVal s As String, ByVal sep As String) As String()
        Return Split(s, sep)
    End Function

    ' UN NOM D'OBJET EST UN IDENTIFIANT JAVASCRIPT QUI N'EST PAS UN MOT RESERVE
    Public Function IsObjectNameValid(ByVal kernel As CLMKernel, ByVal name As String) As Boolean
        If name Is Nothing OrElse Not Regex.IsMatch(name, "^[A-Za-z_][A-Za-z0-9_]*$") Then Return False
        Return Array.IndexOf(s_reserved, name) < 0
    End Function

    ' GARDE LE FICHIER FINAL S'IL EST IDENTIQUE AU RENDU TEMPORAIRE, SINON LE REMPLACE ;
    ' RETOURNE LE CHEMIN WEB DU FICHIER FINAL
    Public Function OptimiseFileCompare(ByVal kernel As CLMKernel, ByVal finalFile As String, ByVal tmpFile As String) As String
        If File.Exists(tmpFile) Then
            If File.Exists(finalFile) AndAlso FilesEqual(finalFile, tmpFile) Then
                File.Delete(tmpFile)
            Else
                If File.Exists(finalFile) Then File.Delete(finalFile)
                File.Move(tmpFile, finalFile)
            End If
        End If
        Return kernel.FileToRelatifPathWeb(finalFile)
    End Function

    Private Shared Function FilesEqual(ByVal f1 As String, ByVal f2 As String) As Boolean
        If New FileInfo(f1).Length <> New FileInfo(f2).Length Then Return False
        Return File.ReadAllBytes(f1).SequenceEqual(File.ReadAllBytes(f2))
    End Function

    ' RECTANGLE QUI GARDE LES PROPORTIONS DE LA SOURCE, CENTRE DANS LA DESTINATION
    Public Sub GetBestFitRect(ByVal srcW As Integer, ByVal srcH As Integer, ByVal dstW As Integer, ByVal dstH As Integer, ByRef x As Integer, ByRef y As Integer, ByRef w As Integer, ByRef h As Integer)
        x = 0
        y = 0
        w = dstW
        h = dstH
        If srcW = 0 Or srcH = 0 Or dstW = 0 Or dstH = 0 Then Return
        If dstW / srcW > dstH / srcH Then
            w = Int((dstH * srcW) / srcH + 0.5)
            x = Int((dstW - w) / 2)
        ElseIf dstW / srcW < dstH / srcH Then
            h = Int((dstW * srcH) / srcW + 0.5)
            y = Int((dstH - h) / 2)
        End If
    End Sub

    ' COPIE UN FICHIER DE LA LIBRAIRIE DANS LE SOUS-DOSSIER subFolder DU PROJET (A COTE DE LA PAGE)
    Public Function CopyFileSrcToDest(ByVal owner As Form, ByVal kernel As CLMKernel, ByVal subFolder As String, ByVal src As String, ByRef dst As String) As Boolean
        Try
            Dim dir As String = Path.Combine(Path.GetDirectoryName(kernel.GetCurrentPageFilename()), subFolder)
            Directory.CreateDirectory(dir)
            dst = Path.Combine(dir, Path.GetFileName(src))
            If String.Compare(Path.GetFullPath(src), Path.GetFullPath(dst), True) <> 0 Then
                If Not (File.Exists(dst) AndAlso FilesEqual(src, dst)) Then File.Copy(src, dst, True)
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(owner, ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function

End Class
