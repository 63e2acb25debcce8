''' <summary>
''' Holds Win32 ShowWindow show-state constants and a helper that opens a font chooser on a label's
''' font color string.
''' </summary>
Module VBHelpers
  Public Const SW_NORMAL As Int32 = 1
  Public Const SW_MAXIMIZE As Int32 = 3
  Public Const SW_MINIMIZE As Int32 = 6

  Public Sub ChooseFontStr(ByVal kernel As LMHypKernelWrp9.CLMKernel, _
    ByVal hwnd As IntPtr, ByVal lang As String, ByVal slang As String, ByVal lbl As OBJBut.Label)
    Dim fcsr As New RalreRel.FormChooseFont(kernel)
    fcsr.ChooseFontStr(lbl.lf.fontcolorStr)

  End Sub
End Module
