''' <summary>
''' Separator: a dark line with a light line under it, across the control's width.
''' </summary>
Public Class LMShadowLine
   Inherits Control
   Public Sub New()
      Me.SetStyle(ControlStyles.ResizeRedraw, True)
      Me.TabStop = False
      Me.Height = 2
   End Sub
   Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
      Dim y As Int32 = Me.Height \ 2 - 1
      e.Graphics.DrawLine(SystemPens.ControlDark, 0, y, Me.Width, y)
      e.Graphics.DrawLine(SystemPens.ControlLightLight, 0, y + 1, Me.Width, y + 1)
   End Sub
End Class
