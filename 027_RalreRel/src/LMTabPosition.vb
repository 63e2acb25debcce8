''' <summary>
''' The host's position tab of an object: x, y, width and height with the rules and undo of
''' ClassBasePropertiesObject. With m_proportionnal the width/height ratio m_propWsurH is kept.
''' </summary>
Public Class LMTabPosition
    ''' <summary>
    ''' Width divided by height. At 0 or below, no ratio is applied.
    ''' </summary>
    Public m_propWsurH As Double = 0
    Public m_proportionnal As Boolean = False

    Private m_kernel As LMHypKernelWrp9.CLMKernel
    Private m_props As ClassBasePropertiesObject
    Private m_filling As Boolean = False

    ''' <summary>
    ''' The flags enable x, y, width, (4), the keep-ratio box, height, (7, 8, 9) in this order; an
    ''' object that keeps its ratio adds it and the ratio.
    ''' </summary>
    Public Sub InitTP(ByRef obj As LMHypKernelWrp9.CLMObject, ByVal bX As Boolean, ByVal bY As Boolean, ByVal bW As Boolean, ByVal b4 As Boolean, ByVal bRatio As Boolean, ByVal bH As Boolean, ByVal b7 As Boolean, ByVal b8 As Boolean, ByVal b9 As Boolean, Optional ByVal proportionnal As Boolean = False, Optional ByVal propWsurH As Double = 0)
        ' The kernel is always taken from the object here. b4, b7, b8 and b9 are not used by this
        ' method.
        obj.GetKernel(m_kernel)
        m_props = New ClassBasePropertiesObject
        m_props.SetObjectBase(obj)
        m_props.Init(m_kernel, Nothing)
        m_proportionnal = proportionnal
        m_propWsurH = propWsurH
        txtX.Enabled = bX
        txtY.Enabled = bY
        txtW.Enabled = bW
        txtH.Enabled = bH
        chkProportional.Visible = bRatio
        FillTab()
        VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

    ''' <summary>
    ''' Reloads the four boxes from m_props inside m_filling, so setting chkProportional does not
    ''' rerun its handler and values as m_props stores them replace the typed ones.
    ''' </summary>
    Private Sub FillTab()
        m_filling = True
        txtX.Text = m_props.X
        txtY.Text = m_props.Y
        txtW.Text = m_props.Width
        txtH.Text = m_props.Height
        chkProportional.Checked = m_proportionnal
        m_filling = False
    End Sub

    ''' <summary>
    ''' Only the box that raised the event is compared and written; unchanged text writes nothing.
    ''' </summary>
    Private Sub txt_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtX.Validated, txtY.Validated, txtW.Validated, txtH.Validated
        If m_filling Or m_props Is Nothing Then Return
        If sender Is txtX And txtX.Text <> m_props.X Then m_props.X = txtX.Text
        If sender Is txtY And txtY.Text <> m_props.Y Then m_props.Y = txtY.Text
        If sender Is txtW And txtW.Text <> m_props.Width Then
            m_props.Width = txtW.Text
            ' Height follows width. With a ratio of 1.5 and width 300, height is CInt(300 / 1.5) =
            ' 200. CInt rounds a .5 to the even integer.
            If m_proportionnal And m_propWsurH > 0 And IsNumeric(txtW.Text) Then m_props.Height = CStr(CInt(CDbl(txtW.Text) / m_propWsurH))
        End If
        If sender Is txtH And txtH.Text <> m_props.Height Then
            m_props.Height = txtH.Text
            ' Width follows height. With a ratio of 1.5 and height 101, width is CInt(151.5) =
            ' 152.
            If m_proportionnal And m_propWsurH > 0 And IsNumeric(txtH.Text) Then m_props.Width = CStr(CInt(CDbl(txtH.Text) * m_propWsurH))
        End If
        ' The refill also shows the side that was derived from the ratio.
        FillTab()
    End Sub

    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtX.KeyDown, txtY.KeyDown, txtW.KeyDown, txtH.KeyDown
        ' Enter applies the box at once. A later Validated finds no difference and writes nothing.
        If e.KeyCode = Keys.Enter Then txt_Validated(sender, e)
    End Sub

    Private Sub chkProportional_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProportional.CheckedChanged
        If m_filling Then Return
        m_proportionnal = chkProportional.Checked
        ' The ratio is captured from the current size when the box is checked; for example, 400 by
        ' 300 gives 1.333. With a zero or non-numeric height, the previous ratio stays.
        If m_proportionnal And m_props IsNot Nothing AndAlso IsNumeric(m_props.Height) AndAlso CDbl(m_props.Height) > 0 Then m_propWsurH = CDbl(m_props.Width) / CDbl(m_props.Height)
    End Sub
End Class
