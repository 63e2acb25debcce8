''' <summary>
''' Font and text colour of a label, kept the GDI LOGFONT way: lfHeight negative in pixels, lfWeight
''' 700 for bold, lfItalic/lfUnderline 1 for on. In the strings a space in the face name is "~".
''' fontStr is "height weight italic underline face"; fontcolorStr adds " R G B A".
''' </summary>
Public Class CLogFont
   Public lfHeight As Int32
   Public lfWeight As Int32
   Public lfItalic As Byte = 0
   Public lfUnderline As Byte = 0
   Public lfFaceName As String
   Public col As Color = Color.Black
   Public Sub New(ByVal face As String, ByVal height As Int32, ByVal weight As Int32)
      lfFaceName = face
      lfHeight = height
      lfWeight = weight
   End Sub
   Public Property fontStr() As String
      Get
         Return lfHeight & " " & lfWeight & " " & lfItalic & " " & lfUnderline & " " & lfFaceName.Replace(" ", "~")
      End Get
      Set(ByVal value As String)
         Dim a() As String = value.Split(" "c)
         If a.Length < 5 Then Return
         lfHeight = CInt(a(0))
         lfWeight = CInt(a(1))
         lfItalic = CByte(a(2))
         lfUnderline = CByte(a(3))
         lfFaceName = a(4)
      End Set
   End Property
   Public Property fontcolorStr() As String
      Get
         Return fontStr & " " & col.R & " " & col.G & " " & col.B & " " & col.A
      End Get
      Set(ByVal value As String)
         fontStr = value
         Dim a() As String = value.Split(" "c)
         If a.Length < 9 Then Return
         col = Color.FromArgb(CInt(a(8)), CInt(a(5)), CInt(a(6)), CInt(a(7)))
      End Set
   End Property
   Public Function CreateFont() As Font
      Dim style As FontStyle = FontStyle.Regular
      If lfWeight >= 700 Then style = style Or FontStyle.Bold
      If lfItalic <> 0 Then style = style Or FontStyle.Italic
      If lfUnderline <> 0 Then style = style Or FontStyle.Underline
      Return New Font(lfFaceName.Replace("~", " "), Math.Max(1, Math.Abs(lfHeight)), style, GraphicsUnit.Pixel)
   End Function
End Class
