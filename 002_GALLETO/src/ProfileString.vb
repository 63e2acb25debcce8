'managed equivalents of kernel32's Get/WritePrivateProfileString
Friend Module ProfileString

    ''' <summary>
    ''' A line matches when the text before its first "=", trimmed, equals the key regardless of
    ''' case; a line without "=" never matches.
    ''' </summary>
    Private Function IsKey(ByVal line As String, ByVal key As String) As Boolean
        Return line.Contains("=") AndAlso String.Compare(line.Substring(0, line.IndexOf("=")).Trim(), key, True) = 0
    End Function

    ''' <summary>
    ''' A "[name]" line switches the current section; any other line keeps the one passed in, so
    ''' keys above the first header belong to no named section.
    ''' </summary>
    Private Function SectionOf(ByVal line As String, ByVal section As String) As String
        If line.StartsWith("[") And line.EndsWith("]") Then Return line.Substring(1, line.Length - 2).Trim()
        Return section
    End Function

    ''' <summary>
    ''' The first matching key wins and its value is trimmed; a missing file, section or key gives
    ''' lpDefault. The result is cut to nSize - 1 characters, so nSize 256 keeps 255, and its length
    ''' is returned.
    ''' </summary>
    Friend Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByRef lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim value As String = lpDefault, section As String = ""
        If File.Exists(lpFileName) Then
            For Each l As String In File.ReadAllLines(lpFileName)
                section = SectionOf(l.Trim(), section)
                If String.Compare(section, lpApplicationName, True) = 0 And IsKey(l, lpKeyName) Then
                    value = l.Substring(l.IndexOf("=") + 1).Trim()
                    Exit For
                End If
            Next
        End If
        If value.Length > nSize - 1 Then value = value.Substring(0, nSize - 1)
        lpReturnedString = value
        Return value.Length
    End Function

    Friend Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        ' last tracks the last non-blank line of the target section, so a new key lands right
        ' after it, ahead of trailing blank lines or the next header.
        Dim lines As New List(Of String), section As String = "", last As Integer = -1
        If File.Exists(lpFileName) Then lines.AddRange(File.ReadAllLines(lpFileName))
        For i As Integer = 0 To lines.Count - 1
            section = SectionOf(lines(i).Trim(), section)
            If String.Compare(section, lpApplicationName, True) = 0 Then
                If IsKey(lines(i), lpKeyName) Then
                    ' The line is rewritten as key=value, dropping any spacing around "=" and
                    ' keeping the caller's spelling of the key.
                    lines(i) = lpKeyName & "=" & lpString
                    File.WriteAllLines(lpFileName, lines)
                    Return 1
                End If
                If lines(i).Trim() <> "" Then last = i
            End If
        Next
        ' When the section is absent, its header is appended at the end of the file and the key
        ' follows it.
        If last = -1 Then
            lines.Add("[" & lpApplicationName & "]")
            last = lines.Count - 1
        End If
        lines.Insert(last + 1, lpKeyName & "=" & lpString)
        ' An IOException on this write returns 0; other failures propagate to the caller.
        Try
            File.WriteAllLines(lpFileName, lines)
        Catch ex As IOException
            Return 0
        End Try
        Return 1
    End Function

End Module
