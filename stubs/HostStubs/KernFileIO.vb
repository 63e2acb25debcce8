' Stand-in for the host kernel's page-file and export stream KernFileIO (not part of the project).

Namespace KernFileIO

    Public Class KernFileIO
        Public strindent As String = ""
        Public LastLine As String = ""
        Private m_writer As TextWriter
        Private m_reader As TextReader

        Public Sub OpenWrite(ByVal file As String)
            m_writer = New StreamWriter(file, False, New System.Text.UTF8Encoding(False))
            m_writer.NewLine = vbCrLf
        End Sub

        Public Sub OpenRead(ByVal file As String)
            m_reader = New StreamReader(file, System.Text.Encoding.UTF8)
        End Sub

        Public Sub Close()
            If m_writer IsNot Nothing Then m_writer.Close()
            If m_reader IsNot Nothing Then m_reader.Close()
            m_writer = Nothing
            m_reader = Nothing
        End Sub

        ' One line, prefixed by strindent
        Public Sub WriteString(ByVal s As String)
            m_writer.WriteLine(strindent & s)
        End Sub

        ' The next line, without its terminator; False (and "") at the end of the file
        Public Function LoadStringW(ByRef s As String) As Boolean
            Dim l As String = m_reader.ReadLine()
            LastLine = If(l, "")
            s = LastLine
            Return l IsNot Nothing
        End Function
    End Class

End Namespace
