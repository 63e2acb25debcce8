''' <summary>
''' One mask zone of a shading image: the grey mask file (or "Value:n") and the palette colour laid
''' through it. bitmapmask, bits and ValueMask are working data of CBmp.ApplyMaskColor.
''' </summary>
Public Class CMask
   Public filename As String = ""
   Public maskcolor As New CMaskColor
   Public bitmapmask As CBmp = Nothing
   Public bits As IntPtr = Nothing
   Public ValueMask As Int32 = 0
End Class

''' <summary>
''' name is a palette colour name; r, g, b and transparence (0..1) are filled from
''' FindColorInPalette before the mask is applied.
''' </summary>
Public Class CMaskColor
   Public name As String = ""
   Public r As Int32 = 0
   Public g As Int32 = 0
   Public b As Int32 = 0
   Public transparence As Double = 1.0
End Class
