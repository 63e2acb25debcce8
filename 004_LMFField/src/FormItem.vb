''' <summary>
''' Dialog for one list entry: its value and optional associated value.
''' </summary>
Public Class FormItem

    Public Sub New(ByVal kernel As CLMKernel)
        MyBase.New()
        InitializeComponent()
        VBHelpers.LMInitControls(Me.Controls, kernel)
    End Sub

End Class
