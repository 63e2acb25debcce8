''' <summary>
''' Shows a full colour dialog seeded with inColor and the kernel's custom colours. On OK it sets
''' outColor, stores the edited custom colours back in the kernel and returns True; on Cancel it
''' returns False and leaves outColor unchanged.
''' </summary>
Public Class Util

    ' CHOIX D'UNE COULEUR AVEC LES COULEURS PERSONNALISEES DU KERNEL ; FAUX SI ANNULE
    Public Function ChooseColor(ByVal kernel As CLMKernel, ByVal owner As Form, ByVal inColor As Color, ByRef outColor As Color) As Boolean
        Dim dlg As New ColorDialog
        Dim custom As System.Array = Nothing
        dlg.Color = inColor
        dlg.FullOpen = True
        kernel.GetCustomColors(custom)
        If Not custom Is Nothing Then dlg.CustomColors = CType(custom, Integer())
        Dim ok As Boolean = (dlg.ShowDialog(owner) = DialogResult.OK)
        If ok Then
            outColor = dlg.Color
            kernel.SetCustomColors(dlg.CustomColors)
        End If
        dlg.Dispose()
        Return ok
    End Function

End Class
