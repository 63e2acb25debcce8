' Stand-in for the third-party FTP ActiveX control and its type library (not part of the project).
Namespace XceedFtpLib

    Public Enum EXFState
        EXF_STATE_NONE = 0
        EXF_STATE_CONNECTED = 1
        EXF_STATE_AUTHENTICATED = 2
    End Enum

    Public Enum EXFRepresentationType
        EXF_REPRESENTATION_TYPE_ASCII = 0
        EXF_REPRESENTATION_TYPE_BINARY = 1
    End Enum

    Public Enum EXFFirewallType
        EXF_FIREWALL_TYPE_NONE = 0
    End Enum

End Namespace

Namespace AxXceedFtpLib

    Public Class DXceedFtpEvents_FileTransferStatusEvent
        Public lBytesTransferred As Integer
        Public lBytesPerSecond As Integer
        Public Sub New(ByVal bytesTransferred As Integer, ByVal bytesPerSecond As Integer)
            lBytesTransferred = bytesTransferred
            lBytesPerSecond = bytesPerSecond
        End Sub
    End Class

    ' No licence key is accepted, so every FTP operation fails as in an unlicensed component.
    Public Class AxXceedFtp
        Inherits System.Windows.Forms.Control
        Implements System.ComponentModel.ISupportInitialize

        Private Const CLASS_E_NOTLICENSED As Integer = &H80040112

        ''' <summary>
        ''' Never raised by this stub, since no transfer ever runs; the real control raises it
        ''' during a transfer with the bytes sent so far and the rate.
        ''' </summary>
        Public Event FileTransferStatus(ByVal sender As Object, ByVal e As DXceedFtpEvents_FileTransferStatusEvent)

        Public OcxState As System.Windows.Forms.AxHost.State
        Public Abort As Boolean
        Public RepresentationType As XceedFtpLib.EXFRepresentationType
        Public PassiveMode As Boolean
        Public UserName As String = ""
        Public Password As String = ""
        Public ServerAddress As String = ""
        Public ServerPort As Integer = 21
        Public KeepAliveInterval As Integer
        Public FirewallType As XceedFtpLib.EXFFirewallType
        Public FirewallAddress As String = ""
        Public FirewallPort As Integer
        Public FirewallUserName As String = ""
        Public FirewallPassword As String = ""

        Public ReadOnly Property CurrentState() As XceedFtpLib.EXFState
            Get
                ' Fixed at no connection here; the real control reports whether it is connected or
                ' authenticated.
                Return XceedFtpLib.EXFState.EXF_STATE_NONE
            End Get
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Public Sub License(ByVal key As String)
        End Sub

        Private Sub NotLicensed()
            Throw New System.Runtime.InteropServices.COMException("The FTP component is not licensed.", CLASS_E_NOTLICENSED)
        End Sub

        Public Sub Connect()
            NotLicensed()
        End Sub

        Public Sub Disconnect()
            NotLicensed()
        End Sub

        Public Sub ChangeCurrentFolder(ByVal folder As String)
            NotLicensed()
        End Sub

        Public Sub SendFile(ByVal localFile As String, ByVal offset As Integer, ByVal remoteFile As String, ByVal append As Boolean)
            NotLicensed()
        End Sub

        Public Sub DeleteFile(ByVal remoteFile As String)
            NotLicensed()
        End Sub

        Public Sub CreateFolder(ByVal remoteFolder As String)
            NotLicensed()
        End Sub
    End Class

End Namespace
