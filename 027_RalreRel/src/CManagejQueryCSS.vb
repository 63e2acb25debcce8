''' <summary>
''' Reads a stylesheet string stored under the application data key "CSS_Swatchs" when the object is
''' constructed, then answers two questions from it: which button swatches it defines, and what
''' colours and text shadow one swatch's up-state button uses. GetSwatchs looks for ".ui-btn-up-"
''' class names by letter. GetjQButtonCSS cuts out the rule block for one of those letters and picks
''' single properties out of it with plain string searches, converting hex colours through GetColor.
''' Both methods depend on the m_ccstring and m_blnInitDone values set by the constructor.
''' </summary>
Public Class CManagejQueryCSS
    Private m_ccstring As String = ""
    Private m_blnInitDone As Boolean = False

    Public Sub New(ByVal kernel As LMHypKernelWrp9.CLMKernel)
        kernel.GetApplicationData("CSS_Swatchs", m_ccstring)
        m_blnInitDone = True
    End Sub

    Public Function GetSwatchs() As Collection
        Dim col As New Collection
        ' "None" is always added first, so a caller gets at least one item even when
        ' initialisation has not happened.
        col.Add(New cItem("None", "None"))
        If m_blnInitDone = False Then
            Return col
        End If
        ' Each index i gives the value Chr(97 + i) and the display text Chr(65 + i), so i = 1
        ' gives value "b" shown as "B". A letter is listed if its class name occurs anywhere in
        ' the stylesheet.
        For i As Integer = 0 To 26
            Dim cc As String = ".ui-btn-up-" & Chr(97 + i)
            If m_ccstring.IndexOf(cc) >= 0 Then
                col.Add(New cItem(Chr(65 + i), Chr(97 + i)))
            End If
        Next
        Return col
    End Function

    ''' <summary>
    ''' Pairs a display text with the value that callers pass back as themevalue, and ToString lets
    ''' list controls show the text.
    ''' </summary>
    Public Class cItem
        Public text As String
        Public value As String
        Public Overrides Function ToString() As String
            Return text
        End Function
        Public Sub New(ByVal t As String, ByVal v As String)
            text = t
            value = v
        End Sub
    End Class

    ''' <summary>
    ''' Reads the first six characters as three two-digit hex pairs, so "2f3e46" gives R=47, G=62,
    ''' B=70. Input shorter than six characters makes Substring throw.
    ''' </summary>
    Public Sub GetColor(ByVal strcolor As String, ByRef R As Integer, ByRef G As Integer, ByRef B As Integer)
        R = System.Convert.ToInt32(strcolor.Substring(0, 2), 16)
        G = System.Convert.ToInt32(strcolor.Substring(2, 2), 16)
        B = System.Convert.ToInt32(strcolor.Substring(4, 2), 16)
    End Sub

    Public Sub GetjQButtonCSS(ByVal themevalue As String, ByRef textcolor As Color, ByRef textshadowX As Integer, ByRef textshadowY As Integer, ByRef textshadowBlur As Integer, ByRef textshadowColor As Color, ByRef bgcol1 As Color, ByRef bgcol2 As Color, ByRef colborder As Color)
        If m_blnInitDone = False Then
            themevalue = "None"
        End If

        ' These defaults are returned whenever the swatch block, or any one property inside it, is
        ' not found.
        textcolor = Color.FromArgb(255, 47, 62, 70)
        textshadowX = 0
        textshadowY = 1
        textshadowBlur = 0
        textshadowColor = Color.FromArgb(255, 255, 255, 255)
        bgcol1 = Color.FromArgb(255, 255, 255, 255)
        bgcol2 = Color.FromArgb(255, 241, 241, 241)
        colborder = Color.FromArgb(255, 204, 204, 204)

        Dim strTmp As String
        Dim strTheme As String = ".ui-btn-up-" & themevalue
        Dim intPos1 As Integer = m_ccstring.IndexOf(strTheme)
        Dim intPos2 As Integer
        Dim str As String
        Dim R As Integer, G As Integer, B As Integer
        If intPos1 >= 0 Then
            ' The block runs from the class name up to the first closing brace after it, and all
            ' later searches look only inside it.
            intPos2 = m_ccstring.IndexOf("}", intPos1)
            strTmp = m_ccstring.Substring(intPos1, intPos2 - intPos1)
            ' This text also appears inside names such as background-color; those occurrences
            ' are skipped.
            intPos1 = strTmp.IndexOf("color:#")
            Do While intPos1 > 0 AndAlso strTmp(intPos1 - 1) = "-"c
                intPos1 = strTmp.IndexOf("color:#", intPos1 + 1)
            Loop
            If intPos1 >= 0 Then
                Dim intStart As Integer = intPos1 + "color:#".Length
                str = strTmp.Substring(intStart, Math.Min(6, strTmp.Length - intStart))
                ' A three-digit short form such as "#333;" yields "333; ", whose fourth character
                ' is not hex, so each digit is doubled to "333333", which gives 51,51,51.
                If str.Length < 6 OrElse Not Uri.IsHexDigit(str(3)) Then
                    str = New String(New Char() {str(0), str(0), str(1), str(1), str(2), str(2)})
                End If
                GetColor(str, R, G, B)
                textcolor = Color.FromArgb(255, R, G, B)
            End If
            intPos1 = strTmp.IndexOf("linear-gradient( #")
            If intPos1 >= 0 Then
                str = strTmp.Substring(intPos1 + "linear-gradient( #".Length, 6)
                GetColor(str, R, G, B)
                bgcol1 = Color.FromArgb(255, R, G, B)
                ' The second gradient stop is the first ",#" found after the opening one.
                intPos1 = strTmp.IndexOf(",#", intPos1)
                str = strTmp.Substring(intPos1 + ",#".Length, 6)
                GetColor(str, R, G, B)
                bgcol2 = Color.FromArgb(255, R, G, B)
            End If
            intPos1 = strTmp.IndexOf("border:")
            If intPos1 >= 0 Then
                intPos2 = strTmp.IndexOf(";", intPos1)
                str = strTmp.Substring(intPos1, intPos2 - intPos1)
                ' Expects "border:<width> <style> #rrggbb", so the third space-separated part
                ' holds the colour.
                Dim strs As String() = str.Split(" "c)
                GetColor(strs(2).Substring(1, 6), R, G, B)
                colborder = Color.FromArgb(255, R, G, B)
            End If
            intPos1 = strTmp.IndexOf("text-shadow:")
            If intPos1 >= 0 Then
                intPos2 = strTmp.IndexOf(";", intPos1)
                Dim len As Integer = "text-shadow:".Length
                str = strTmp.Substring(intPos1 + len, intPos2 - intPos1 - len)
                ' Parts 0, 2, 4 and 6 of the space-split value are read as x, y, blur and colour,
                ' and "px" is removed from the numbers before CInt.
                Dim strs As String() = str.Split(" "c)
                strs(0) = strs(0).Replace("px", "")
                strs(2) = strs(2).Replace("px", "")
                strs(4) = strs(4).Replace("px", "")
                textshadowX = CInt(strs(0))
                textshadowY = CInt(strs(2))
                textshadowBlur = CInt(strs(4))
                GetColor(strs(6).Substring(1, 6), R, G, B)
                textshadowColor = Color.FromArgb(255, R, G, B)
            End If

        End If
    End Sub

End Class
