' Turns changes in a thickness text box and in two color combos, one for the frame and one for the
' background, into argument-free events of this control. SetKernel hands both combos the same
' kernel.
Imports LMHypKernelWrp9
Imports System

Public Class UC2D

#Region "<Interface implementation>"
  ''' <summary>
  ''' A handler learns only which setting changed, not its new value, and must read that from the
  ''' controls.
  ''' </summary>
  Public Event EpaisseurChanged()
  Public Event SettingFrameChanged()
  Public Event SettingBgChanged()
  Public Event BeginPaletteFrameChanged()
  Public Event EndPaletteFrameChanged()
  Public Event BeginPaletteBgChanged()
  Public Event EndPaletteBgChanged()
#End Region

  Sub SetKernel(ByVal kernel As CLMKernel)
    UcLibColorComboFrame.Init(kernel)
    UcLibColorComboBg.Init(kernel)
  End Sub

  ''' <summary>
  ''' Fires on every edit, including partial or non-numeric text, since nothing here parses it.
  ''' </summary>
  Private Sub txtEpaisseur_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtEpaisseur.TextChanged
    RaiseEvent EpaisseurChanged()
  End Sub

  Private Sub UcLibColorComboFrame_SettingChanged() Handles UcLibColorComboFrame.SettingChanged
    RaiseEvent SettingFrameChanged()
  End Sub

  Private Sub UcLibColorComboBg_SettingChanged() Handles UcLibColorComboBg.SettingChanged
    RaiseEvent SettingBgChanged()
  End Sub

  Private Sub UcLibColorComboFrame_BeginPaletteChanged() Handles UcLibColorComboFrame.BeginPaletteChanged
    RaiseEvent BeginPaletteFrameChanged()
  End Sub

  Private Sub UcLibColorComboBg_BeginPaletteChanged() Handles UcLibColorComboBg.BeginPaletteChanged
    RaiseEvent BeginPaletteBgChanged()
  End Sub

  Private Sub UcLibColorComboFrame_EndPaletteChanged() Handles UcLibColorComboFrame.EndPaletteChanged
    RaiseEvent EndPaletteFrameChanged()
  End Sub

  ''' <summary>
  ''' This handler is wired to the background combo's EndPaletteChanged, matching the frame handler
  ''' above.
  ''' </summary>
  Private Sub UcLibColorComboBg_PaletteChanged() Handles UcLibColorComboBg.EndPaletteChanged
    RaiseEvent EndPaletteBgChanged()
  End Sub

End Class
