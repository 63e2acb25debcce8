Partial Public Class OBJGal

    ''' <summary>
    ''' Sets the gallery defaults; strings come from the "LMGal.strings" resources of this assembly.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        m_images = New ArrayList
        m_ResMan = New System.Resources.ResourceManager("LMGal.strings", Me.GetType().Assembly)
        delay = 5000
        ShowDescription = True
        ShowMultipage = True
        ShowPageNumbers = True
        AllowPopup = True
        UseHalves = True
        FullPage = True
        AllowLoop = True
    End Sub

    ''' <summary>
    ''' Mosaic: grid above the page-controls band. Slide: picture, then description band, then
    ''' thumbnail strip at the bottom.
    ''' </summary>
    Private Sub RecalcRectangles(ByVal r As Rectangle)
        ' The mosaic reserves a controls band of height ctl. The slide reserves a description band
        ' and a thumbnail strip.
        Dim ctl As Integer = GetControlHeight(True)
        Dim desc As Integer = GetControlHeight(False)
        Dim frise As Integer = GetFriseThumbnailHeight()
        ' With r = (0,0,400,300) and ctl 30, the grid is (0,0,400,270) and the controls band is
        ' (0,270,400,30). With desc 40 and frise 60, the slide is 200 high, the description runs
        ' from y 200 to 240, and the strip from y 240 to 300.
        m_rectGrid = New Rectangle(r.X, r.Y, r.Width, r.Height - ctl)
        m_rectGridControls = New Rectangle(r.X, r.Bottom - ctl, r.Width, ctl)
        m_rectSlide = New Rectangle(r.X, r.Y, r.Width, r.Height - desc - frise)
        m_rectSlideDesc = New Rectangle(r.X, m_rectSlide.Bottom, r.Width, desc)
        m_rectSlideFrise = New Rectangle(r.X, r.Bottom - frise, r.Width, frise)
    End Sub
End Class
