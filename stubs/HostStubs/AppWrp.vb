' Stand-in for the host application's COM wrapper LMHypAppWRP9: project settings and the licence server (not part of the project).
Namespace LMHypAppWRP9

    Public Enum appSubscriptionType
        appSubscriptionNone = 0
        appSubscriptionValid = 1
    End Enum

    Public Enum IgnoreValues
        ignNone = 0
    End Enum

    Public Class CLMProject
        Public FTPaddress As String = ""
        Public FTPport As Integer = 21
        Public FTPuser As String = ""
        Public FTPpassword As String = ""
        Public FTPremotedir As String = ""
        Private m_kernel As LMHypKernelWrp9.CLMKernel

        Public Sub New(ByVal kernel As LMHypKernelWrp9.CLMKernel)
            m_kernel = kernel
        End Sub

        Public Sub GetKernel(ByRef k As LMHypKernelWrp9.CLMKernel)
            k = m_kernel
        End Sub
    End Class

    ' No licence server is reachable: every check refuses and no serial, key or batch is given.
    Public Class CLMLicence
        Public Function IsValid(ByVal ignore As IgnoreValues) As appSubscriptionType
            Return appSubscriptionType.appSubscriptionNone
        End Function

        Public Function GetSerialNumber() As String
            Return ""
        End Function

        Public Function GetActivationKey() As String
            Return ""
        End Function

        Public Function GetBatchNumber() As String
            Return ""
        End Function
    End Class

    Public Class CLMLicenceClass
        Inherits CLMLicence
    End Class

End Namespace
