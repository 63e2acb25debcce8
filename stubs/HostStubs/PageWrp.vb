' Stand-in for the host kernel's page wrapper LMHypPageWRP9 (not part of the project).

Namespace LMHypPageWRP9

    Public Class CLMPage
        Inherits LMHypKernelWrp9.CLMObject

        Public Objects As New List(Of LMHypKernelWrp9.CLMObject)
        Public IsPassword As Boolean
        Public UseProjectMeta As Boolean = True
        Public BGColor As String = "GlobalColor2"
        Public BackgroundFile As String = ""
        Public TileImage As Bitmap

        Public Sub New()
        End Sub

        Public Sub New(ByVal kernel As LMHypKernelWrp9.CLMKernel)
            MyBase.New(kernel)
            w = kernel.PageW
            h = kernel.PageH
        End Sub

        ' Writes the page's tile image to the temp folder and returns its path
        Public Sub ExportTileImageToTemp(ByRef path As String)
            path = System.IO.Path.Combine(System.IO.Path.GetTempPath(), objectname & "_tile.png")
            Using bmp As New Bitmap(If(TileImage Is Nothing, 1, TileImage.Width), If(TileImage Is Nothing, 1, TileImage.Height))
                If TileImage IsNot Nothing Then
                    Using g As Graphics = Graphics.FromImage(bmp)
                        g.DrawImage(TileImage, 0, 0)
                    End Using
                End If
                bmp.Save(path, Imaging.ImageFormat.Png)
            End Using
        End Sub

    End Class

End Namespace
