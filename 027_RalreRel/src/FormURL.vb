''' <summary>
''' Asks for a web address. The full mode offers the protocols; SetSimpleMode leaves the address box alone.
''' </summary>
Public Class FormURL
    Private m_kernel As LMHypKernelWrp9.CLMKernel

    Public Sub New(ByRef kernel As LMHypKernelWrp9.CLMKernel)
        MyBase.New()
        InitializeComponent()
        m_kernel = kernel
        cboProtocol.Items.AddRange(New String() {"http://", "https://", "ftp://", "mailto:"})
        VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

    Public Sub SetSimpleMode()
        lblProtocol.Visible = False
        cboProtocol.Visible = False
    End Sub

    Private Sub cboProtocol_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProtocol.SelectedIndexChanged
        ' the chosen protocol replaces the one the address starts with
        Dim s As String = txtURL.Text
        For Each p As String In cboProtocol.Items
            If s.ToLower.StartsWith(p) Then s = s.Substring(p.Length) : Exit For
        Next
        txtURL.Text = cboProtocol.SelectedItem & s
    End Sub
End Class
