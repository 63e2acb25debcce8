''' <summary>
''' Acts as a composite control that forwards its children's notifications outward: two color combo
''' controls, three buttons and the FN text box each raise a matching public event, so the hosting
''' form can react without touching the child controls. Events from the first combo surface with the
''' suffix 1 and those from the second with 2. SetKernel hands one kernel to both combos.
''' </summary>
Public Class UCImage

  Public Sub New()

    ' Cet appel est requis par le concepteur.
    InitializeComponent()
    Dim fiapp As System.IO.FileInfo

    fiapp = New System.IO.FileInfo(System.Windows.Forms.Application.ExecutablePath)
    ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
    butMask.Visible = True
  End Sub

  Public Event Setting1Changed()

  Public Event Setting2Changed()

  Public Sub SetKernel(ByVal kernel As LMHypKernelWrp9.CLMKernel)
    ' Both combos receive the same kernel instance, so their Init calls share it.
    Me.UcLibColorCombo1.Init(kernel)
    Me.UcLibColorCombo2.Init(kernel)
  End Sub

  Private Sub UcLibColorCombo1_SettingChanged() Handles UcLibColorCombo1.SettingChanged
    RaiseEvent Setting1Changed()
  End Sub

  Private Sub UcLibColorCombo2_SettingChanged() Handles UcLibColorCombo2.SettingChanged
    RaiseEvent Setting2Changed()
  End Sub


#Region " FN  Up"


  Public Event FNClick()
  ''' <summary>
  ''' Despite the Up suffix in its name, this handler is wired to butFNSel.
  ''' </summary>
  Private Sub butFNSelUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFNSel.Click
    RaiseEvent FNClick()
  End Sub
#End Region

#Region " Del"

  Public Event DelClick()
  Private Sub butDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDel.Click
    RaiseEvent DelClick()
  End Sub
#End Region

#Region " Mask "

  Public Event MaskClick()

  Private Sub butMask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMask.Click
    RaiseEvent MaskClick()
  End Sub

#End Region

  ''' <summary>
  ''' Notifiaction d'un changement du text de la FN dans Le text Box
  ''' </summary>
  ''' <remarks></remarks>
  Public Event FNTextChanged()

  Private Sub txtFN_TextChanged() Handles txtFN.TextChanged
    RaiseEvent FNTextChanged()
  End Sub

  Public Event BeginPalette1Changed()
  Public Event BeginPalette2Changed()

  Public Event EndPalette1Changed()
  Public Event EndPalette2Changed()

  Private Sub UcLibColorCombo1_BeginPaletteChanged() Handles UcLibColorCombo1.BeginPaletteChanged
    RaiseEvent BeginPalette1Changed()
  End Sub

  Private Sub UcLibColorCombo2_BeginPaletteChanged() Handles UcLibColorCombo2.BeginPaletteChanged
    RaiseEvent BeginPalette2Changed()
  End Sub

  Private Sub UcLibColorCombo1_EndPaletteChanged() Handles UcLibColorCombo1.EndPaletteChanged
    RaiseEvent EndPalette1Changed()
  End Sub

  ''' <summary>
  ''' Handles the second combo's EndPaletteChanged despite its shorter name, completing the four
  ''' begin/end palette forwards.
  ''' </summary>
  Private Sub UcLibColorCombo2_PaletteChanged() Handles UcLibColorCombo2.EndPaletteChanged
    RaiseEvent EndPalette2Changed()
  End Sub

End Class
