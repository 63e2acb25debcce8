' Stand-in for the host's menu-system wrapper LMHypMenuSystemWRP9 (not part of the project).
Namespace LMHypMenuSystemWRP9

    Public Class CLMMenuSystem
        Inherits LMHypKernelWrp9.CLMObject
        Public frameStyle As LMHypMenuWRP9.TextFrameStyle = LMHypMenuWRP9.TextFrameStyle.TFSNone
        Public sizingRoot As LMHypMenuWRP9.SizingType = LMHypMenuWRP9.SizingType.stLargest
        Public sizingSub As LMHypMenuWRP9.SizingType = LMHypMenuWRP9.SizingType.stLargest

        Public Sub New()
        End Sub

        Public Sub New(ByVal kernel As LMHypKernelWrp9.CLMKernel)
            MyBase.New(kernel)
        End Sub
    End Class

End Namespace
