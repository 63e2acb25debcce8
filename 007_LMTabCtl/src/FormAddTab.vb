' Runs a modal dialog that gathers the source and title for a new tab. The source box can be
' filled from a page chooser or a URL dialog, each seeded from the box's current text. OK closes
' the dialog only when both fields are filled, and GetCTab then builds a tab from the two boxes,
' so callers read it after an OK result.
Imports LMHypKernelWrp9
Imports RalreRel
Imports System.Resources

Public Class FormAddTab
    Private m_kernel As CLMKernel
    Public Sub New(ByVal kern As CLMKernel)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_kernel = kern
    End Sub

    Private Sub butPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPage.Click
        'Shows Page Chooser dialog page
        Dim frm As New FormPageChooser(m_kernel)
        'give actual path
        frm.PageName = txtSrc.Text
        frm.ShowDialog(Me)
        If frm.DialogResult = DialogResult.OK Then
            'get Page path
            txtSrc.Text = frm.PageName
        End If
        ' Disposed only after PageName is read, because a form shown with ShowDialog is not
        ' disposed when it closes.
        frm.Dispose()
    End Sub

    Private Sub butUrl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUrl.Click
        'show URL dialog box
        Dim frm As New FormURL(m_kernel)
        ' Text containing a backslash is taken as a page path and not passed on, so the URL dialog
        ' opens empty for it.
        If Me.txtSrc.Text.IndexOf("\") = -1 Then
            frm.txtURL.Text = Me.txtSrc.Text
        End If
        frm.ShowDialog(Me)
        If frm.DialogResult = System.Windows.Forms.DialogResult.OK Then
            'get Page path
            txtSrc.Text = frm.txtURL.Text
        End If
        frm.Dispose()
    End Sub

    Private Sub ButOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOk.Click
        'user pressed ok... return values
        Const myStringResources As String = "LMTabCtl.strings"
        Dim resourceManager As New ResourceManager(myStringResources, Me.GetType().Assembly)
        ' DialogResult stays unset when a field is empty, which keeps the modal form open after
        ' the message.
        If txtSrc.Text = "" Then
            MsgBox(resourceManager.GetString("RES_PAGEREQUIRED"), MsgBoxStyle.Exclamation, resourceManager.GetString("RES_ERROR"))
        ElseIf txtTitle.Text = "" Then
            MsgBox(resourceManager.GetString("RES_TITLEREQUIRED"), MsgBoxStyle.Exclamation, resourceManager.GetString("RES_ERROR"))
        Else
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
    ''' <summary>
    ''' Each call builds a new CTab carrying only the title and url, with offsets and metrics left
    ''' at their defaults.
    ''' </summary>
    Public Function GetCTab() As CTab
        'returns Ctab values
        Dim t As CTab
        t = New CTab
        t.title = txtTitle.Text
        t.url = txtSrc.Text
        Return t
    End Function
End Class
