Imports KernFileIO
Imports System.Drawing.Color
Imports LMUtilRes9


''' <summary>
''' Reads a button's settings from a stream in an older page format, one LoadStringW call per stored
''' value, so every read must stay in the order the data was written.
''' </summary>
Public Class CLoadOld

    Public m_button As OBJBut 'object button
    Public m_kernel As LMHypKernelWrp9.CLMKernel

    Public Sub New(ByRef but As OBJBut, ByRef kern As LMHypKernelWrp9.CLMKernel)
        m_button = but
        m_kernel = kern
    End Sub

    ''' <summary>
    ''' Reads a count, then a filename and a mask colour name for each mask, then one source
    ''' filename if the count is above zero; returns False without changing masks or srcfilename
    ''' when the first string contains "}".
    ''' </summary>
    Public Function LoadMaskList(ByVal fio As KernFileIO.KernFileIO, ByRef masks() As LMUtilRes9.CMask, ByRef srcfilename As String) As Boolean
        Dim buffer As String = ""
        Dim nb, ii As Integer

        fio.LoadStringW(buffer)
        If buffer.IndexOf("}") >= 0 Then
            'file is in ASCII format
            Return False
        Else
            nb = CInt(buffer)

            ' A count of zero gives an empty array and no source filename is read; non-numeric
            ' text makes CInt throw.
            ReDim masks(nb - 1)
            For ii = 0 To nb - 1
                masks(ii) = New CMask
                With masks(ii)
                    fio.LoadStringW(.filename)
                    ' The stored name is made absolute before its existence is checked, so the
                    ' check and the later use see the same path.
                    .filename = m_kernel.FileToAbsolutePath(.filename)
                    m_kernel.CheckFile(.filename, -1, 0, m_kernel.GetCurrentPageFilename, m_button.ObjectName, "BUTTON:LoadMaskList: mask->filename does not exist")
                    fio.LoadStringW(.maskcolor.name)
                End With
            Next
            If nb > 0 Then
                fio.LoadStringW(srcfilename)
                ' Source names containing "Value:" are kept as read, with no path conversion or
                ' check.
                If srcfilename.IndexOf("Value:") < 0 Then
                    srcfilename = m_kernel.FileToAbsolutePath(srcfilename)
                    Call m_kernel.CheckFile(srcfilename, -1, 0, m_kernel.GetCurrentPageFilename, m_button.ObjectName, "BUTTON:LoadMaskList: srcFilename does not exist")
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Turns "r g b flag" text into "ARGB:AARRGGBB", where flag 1 gives alpha 00 and any other flag
    ''' gives FF; for example "255 0 16 0" becomes "ARGB:FFFF0010". Fewer than four fields throws.
    ''' </summary>
    Public Function SetStrColor(ByVal buffer As String) As String
        Dim str As String = buffer
        Dim ar() As String
        Dim r0, g0, b0, alpha As Integer

        ar = str.Split(" ")
        r0 = CInt(ar(0))
        g0 = CInt(ar(1))

        b0 = CInt(ar(2))
        alpha = CInt(ar(3))

        If alpha = 1 Then
            ' Each channel is padded to two hex digits and cut to its last two, so 256 gives "00".
            str = "ARGB:00" & Right("00" & Hex(r0), 2) & Right("00" & Hex(g0), 2) & Right("00" & Hex(b0), 2)

        Else

            str = "ARGB:FF" & Right("00" & Hex(r0), 2) & Right("00" & Hex(g0), 2) & Right("00" & Hex(b0), 2)

        End If

        Return str

    End Function

    ''' <summary>
    ''' Reads a label as four strings: text, a line of "textstyle position dx dy", a font string and
    ''' a colour line "r g b flag".
    ''' </summary>
    Sub LoadLabel(ByVal fio As KernFileIO.KernFileIO, ByRef label As OBJBut.Label)
        Dim str As String = ""
        Dim buffer() As String

        fio.LoadStringW(label.text)

        ' "NULL" stands for an empty label, and a leading "TT:" is removed from the text.
        If label.text = "NULL" Then
            label.text = ""
        ElseIf label.text.IndexOf("TT:") = 0 Then
            label.text = label.text.Substring(3)
        End If

        fio.LoadStringW(str)
        buffer = str.Split(" ")
        label.textstyle = CInt(buffer(0))
        label.position = CInt(buffer(1))
        label.dx = CInt(buffer(2))
        label.dy = CInt(buffer(3))

        fio.LoadStringW(label.lf.fontStr)
        fio.LoadStringW(str)
        buffer = str.Split(" ")
        ' Alpha is (1 - flag) * 255, so flag 0 gives an opaque colour and flag 1 a fully
        ' transparent one, the same meaning the flag has in SetStrColor.
        label.lf.col = System.Drawing.Color.FromArgb((1 - CInt(buffer(3))) * 255, CInt(buffer(0)), CInt(buffer(1)), CInt(buffer(2)))
    End Sub

    Sub LoadLabelDn(ByVal fio As KernFileIO.KernFileIO)
        Dim str As String = ""
        Dim buffer() As String

        ' After the label comes one line with two flags; CBool accepts "True"/"False" or numeric
        ' text, with zero as False.
        LoadLabel(fio, m_button.m_labeldn)
        fio.LoadStringW(str)

        buffer = str.Split(" ")
        m_button.m_DownUseTxtUpSetting = CBool(buffer(0))
        m_button.m_DownUseTxtUpText = CBool(buffer(1))

    End Sub

    Sub LoadLabelOver(ByVal fio As KernFileIO.KernFileIO)
        Dim str As String = ""
        Dim buffer() As String

        LoadLabel(fio, m_button.m_labelover)
        fio.LoadStringW(str)

        buffer = str.Split(" ")
        m_button.m_OverUseTxtUpSetting = CBool(buffer(0))
        m_button.m_OverUseTxtUpText = CBool(buffer(1))

    End Sub

    ''' <summary>
    ''' Reads nothing and always returns True, so older layouts consume no data here.
    ''' </summary>
    Public Function LoadBefore6(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim a As Boolean
        a = True
        Return a
    End Function

    Public Function Load2(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim buffer As String = ""
        Dim buf() As String
        Dim a As Boolean


        If m_kernel.GetCurPageVersion() <= m_kernel.VersionStringToDouble("6.0.0.1") Then
            Return LoadBefore6(fio)

        ElseIf m_kernel.GetCurPageVersion() >= m_kernel.VersionStringToDouble("6.0.0.2") And _
               m_kernel.GetCurPageVersion() <= m_kernel.VersionStringToDouble("6.0.0.3") Then

            a = LoadBefore6(fio)
            If a = False Then
                Return False
            End If
            ' If a list is found to be in ASCII form, the remaining lists are not read, yet the
            ' result is still True.
            a = LoadMaskList(fio, m_button.m_masksUp, m_button.m_srcfilenameUp)
            If a = False Then
                Return True
            End If
            a = LoadMaskList(fio, m_button.m_masksDn, m_button.m_srcfilenameDn)
            If a = False Then
                Return True
            End If
            a = LoadMaskList(fio, m_button.m_masksOver, m_button.m_srcfilenameOver)
            If a = False Then
                Return True
            End If

            If (m_button.m_masksUp.Count) > 0 Then
                m_button.m_FilenameUp = "" 'On ne prend garde que de m_srcfilenameup dans ce cas
            End If
            ' The file check runs only on names that are still set after the mask test above.
            If m_button.m_FilenameUp <> "" Then
                m_kernel.CheckFile(m_button.m_FilenameUp, -1, 0, m_kernel.GetCurrentPageFilename, m_button.ObjectName, "BUTTON:Load - FilenameUp not found")
            End If
            If (m_button.m_masksDn.Count) > 0 Then
                m_button.m_FilenameDn = "" 'On ne prend garde que de m_srcfilenameup dans ce cas
            End If
            If m_button.m_FilenameDn <> "" Then
                m_kernel.CheckFile(m_button.m_FilenameDn, -1, 0, m_kernel.GetCurrentPageFilename, m_button.ObjectName, "BUTTON:Load - FilenameDn not found")
            End If
            If (m_button.m_masksOver.Count) > 0 Then
                m_button.m_FilenameOver = "" 'On ne prend garde que de m_srcfilenameup dans ce cas
            End If
            If m_button.m_FilenameOver <> "" Then
                m_kernel.CheckFile(m_button.m_FilenameOver, -1, 0, m_kernel.GetCurrentPageFilename, m_button.ObjectName, "BUTTON:Load - FilenameOver not found")
            End If

            Return True
        Else

            fio.LoadStringW(buffer)
            ' Newer layouts start with the style number, which decides which blocks follow.
            m_button.m_style = CInt(buffer)

            If m_kernel.GetCurPageVersion() = m_kernel.VersionStringToDouble("6.0.0.4") Then
                fio.LoadStringW(buffer)
                m_button.m_EpaisseurUp = CInt(buffer)
                fio.LoadStringW(buffer)
                m_button.m_ContourUp = SetStrColor(buffer)
                fio.LoadStringW(buffer)
                m_button.m_BackgroundUp = SetStrColor(buffer)
            End If

            fio.LoadStringW(buffer)
            buf = buffer.Split(" ")
            ' The line holds "is2state initpress"; fewer than two fields throws.
            m_button.m_is2state = CBool(buf(0))
            m_button.m_initpress = CBool(buf(1))

            ' Style 1 matches BUT_2D in ButPropertyClass: each state stores contour, background
            ' and a line whose first field is the thickness, while the down and over lines add a
            ' flag for reusing the up colours.
            If m_button.m_style = 1 Then

                If m_kernel.GetCurPageVersion() >= m_kernel.VersionStringToDouble("6.0.0.5") And _
                   m_kernel.GetCurPageVersion() < m_kernel.VersionStringToDouble("7.0.0.0") Then
                    fio.LoadStringW(buffer)
                    m_button.m_ContourUp = SetStrColor(buffer)
                    fio.LoadStringW(buffer)
                    m_button.m_BackgroundUp = SetStrColor(buffer)
                    fio.LoadStringW(buffer)
                    buf = buffer.Split(" ")
                    m_button.m_EpaisseurUp = CInt(buf(0))

                    fio.LoadStringW(buffer)
                    m_button.m_ContourDn = SetStrColor(buffer)
                    fio.LoadStringW(buffer)
                    m_button.m_BackgroundDn = SetStrColor(buffer)
                    fio.LoadStringW(buffer)
                    buf = buffer.Split(" ")
                    m_button.m_EpaisseurDn = CInt(buf(0))

                    m_button.m_DownUse2DUpColorSetting = CBool(buf(1))

                    fio.LoadStringW(buffer)
                    m_button.m_ContourOver = SetStrColor(buffer)
                    fio.LoadStringW(buffer)
                    m_button.m_BackgroundOver = SetStrColor(buffer)

                    fio.LoadStringW(buffer)
                    buf = buffer.Split(" ")
                    m_button.m_EpaisseurOver = CInt(buf(0))
                    m_button.m_OverUse2DUpColorSetting = CBool(buf(1))

                ElseIf m_kernel.GetCurPageVersion() >= m_kernel.VersionStringToDouble("7.0.0.0") Then

                    fio.LoadStringW(m_button.m_ContourUp)
                    fio.LoadStringW(m_button.m_BackgroundUp)
                    fio.LoadStringW(buffer)
                    buf = buffer.Split(" ")
                    m_button.m_EpaisseurUp = CInt(buf(0))

                    fio.LoadStringW(m_button.m_ContourDn)
                    fio.LoadStringW(m_button.m_BackgroundDn)
                    fio.LoadStringW(buffer)
                    buf = buffer.Split(" ")
                    m_button.m_EpaisseurDn = CInt(buf(0))

                    m_button.m_DownUse2DUpColorSetting = CBool(buf(1))

                    fio.LoadStringW(m_button.m_ContourOver)
                    fio.LoadStringW(m_button.m_BackgroundOver)
                    fio.LoadStringW(buffer)
                    buf = buffer.Split(" ")
                    m_button.m_EpaisseurOver = CInt(buf(0))
                    m_button.m_OverUse2DUpColorSetting = CBool(buf(1))
                End If

            ElseIf m_button.m_style = 3 Then

                fio.LoadStringW(m_button.m_FilenameUp)

                If m_button.m_FilenameUp = "NULL" Then
                    'For compatibility with old object
                    m_button.m_FilenameUp = ""

                End If

                fio.LoadStringW(buffer) 'srcfile name
                fio.LoadStringW(buffer)
                fio.LoadStringW(buffer)
                fio.LoadStringW(m_button.m_FilenameDn)

                If m_button.m_FilenameDn = "NULL" Then
                    'For compatibility with old object
                    m_button.m_FilenameDn = ""
                End If

                fio.LoadStringW(buffer)
                fio.LoadStringW(buffer)
                fio.LoadStringW(buffer)
                fio.LoadStringW(m_button.m_FilenameOver)

                If m_button.m_FilenameOver = "NULL" Then
                    'For compatibility with old object
                    m_button.m_FilenameOver = ""
                End If
                fio.LoadStringW(buffer)
                fio.LoadStringW(buffer)
                fio.LoadStringW(buffer)
                fio.LoadStringW(buffer)
            End If

            ' Every style reaches the labels, read in up, down, over order.
            LoadLabel(fio, m_button.m_labelup)
            LoadLabelDn(fio)
            LoadLabelOver(fio)

            ' Stopping at an ASCII-form list still returns True, keeping the style and labels
            ' already loaded.
            a = LoadMaskList(fio, m_button.m_masksUp, m_button.m_srcfilenameUp)
            If a = False Then
                Return True
            End If
            a = LoadMaskList(fio, m_button.m_masksDn, m_button.m_srcfilenameDn)
            If a = False Then
                Return True
            End If
            a = LoadMaskList(fio, m_button.m_masksOver, m_button.m_srcfilenameOver)
            If a = False Then
                Return True
            End If

            If m_button.m_FilenameUp <> "" Then
                m_button.m_FilenameUp = m_kernel.FileToAbsolutePath(m_button.m_FilenameUp)
            End If
            If m_button.m_FilenameDn <> "" Then
                m_button.m_FilenameDn = m_kernel.FileToAbsolutePath(m_button.m_FilenameDn)
            End If

            If m_button.m_FilenameOver <> "" Then
                m_button.m_FilenameOver = m_kernel.FileToAbsolutePath(m_button.m_FilenameOver)
            End If

            Return True
        End If
    End Function

    ''' <summary>
    ''' A name containing "_gen_" but not "http:" has its file deleted, with any delete error
    ''' ignored; the name is cleared either way, and because it is passed ByRef the caller's field
    ''' is cleared.
    ''' </summary>
    Public Sub CleanGenFile(ByRef filename As String)
        If filename.IndexOf("_gen_") >= 0 And filename.IndexOf("http:") < 0 Then
            Try
                System.IO.File.Delete(filename)
            Catch e As Exception

            End Try
            filename = ""
        End If
    End Sub

    ''' <summary>
    ''' Runs Load2, then cleans the three image names and resets the border frame whatever Load2
    ''' returned, and passes its result back.
    ''' </summary>
    Public Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim a As Boolean

        a = Load2(fio)

        CleanGenFile(m_button.m_FilenameUp)
        CleanGenFile(m_button.m_FilenameDn)
        CleanGenFile(m_button.m_FilenameOver)

        m_button.m_objectwrp.BorderFrame = ""

        Return a
    End Function

End Class
