' Shows a dialog where the user picks a target image size (original, 1600, 1024 or 640) and keeps
' that choice per user in the registry. The key path is the kernel's registry base followed by
' "Environnement\Galerie". The constructor restores the stored choice. OK saves the choice and
' then closes, while Cancel closes without saving. GetImageSize turns the checked radio button
' into a number, with 0 meaning original.
Option Explicit On
Option Strict On

Imports System
Imports Microsoft
Imports Microsoft.Win32
Imports LMHypKernelWrp9
Imports KernFileIO

Public Class FormImageSize

#Region "données"

    Private m_kernel As CLMKernel

#End Region

    Public Sub New(ByVal kern As CLMKernel)

        ' Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        m_kernel = kern

        ' This call comes after m_kernel is assigned because LoadWindowState exits at once when
        ' the kernel is Nothing, which would leave the designer's default selection.
        LoadWindowState()

    End Sub

    'OK
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The choice is saved only on OK, so a cancelled change is not remembered the next time
        ' the dialog opens.
        SaveWindowState()

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    'Annulation
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    'retourne 0 pour original
    Public Function GetImageSize() As Integer
        If Me.radOriginal.Checked Then
            Return 0

        ElseIf Me.rad1600.Checked Then
            Return 1600

        ElseIf Me.rad1024.Checked Then
            Return 1024

        ElseIf Me.rad640.Checked Then
            Return 640
        End If

        ' This line is reached only when no radio button is checked, and it returns the same 0 as
        ' Original.
        Return 0
    End Function

    ''' <summary>
    ''' While this flag is True, SaveWindowState returns without writing; LoadWindowState sets it
    ''' during the restore.
    ''' </summary>
    Private m_loadingReg As Boolean = False

    'Sauvegarde l'état de la fenêtre 
    Public Function SaveWindowState() As Object
        If m_kernel Is Nothing Then Exit Function
        If m_loadingReg = True Then Exit Function
        'REGISTRE
        Dim appPath As Microsoft.Win32.RegistryKey
        Dim strRegKeyBase As String
        m_kernel.GetRegKeyBase(strRegKeyBase)
        strRegKeyBase = strRegKeyBase + "Environnement\Galerie"
        appPath = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(strRegKeyBase, True)
        If appPath Is Nothing Then
            appPath = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(strRegKeyBase)
            If appPath Is Nothing Then Exit Function
        End If

        ' The size is stored as text, for example "1600", which is the same form the Select Case
        ' in LoadWindowState compares against.
        Call appPath.SetValue("Size", CStr(GetImageSize()))
        appPath.Close()

    End Function

    'Charge l'état de la fenêtre 
    Public Function LoadWindowState() As Object
        If m_kernel Is Nothing Then Exit Function
        m_loadingReg = True
        'REGISTRE
        Dim appPath As Microsoft.Win32.RegistryKey
        Dim sizeName As String
        Dim sizeVal As String
        Dim strRegKeyBase As String
        m_kernel.GetRegKeyBase(strRegKeyBase)
        strRegKeyBase = strRegKeyBase + "Environnement\Galerie"
        appPath = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(strRegKeyBase, True)
        If appPath Is Nothing Then
            ' The dialog is centred on its parent only when the key did not exist yet.
            Me.StartPosition = FormStartPosition.CenterParent
            appPath = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(strRegKeyBase)
            If appPath Is Nothing Then
                ' The flag is cleared here so that a failed creation does not block later saves.
                m_loadingReg = False
                Exit Function
            End If
        End If
        sizeName = "Size"
        ' When no Size value exists, the default "1024" selects rad1024. A value outside the four
        ' cases leaves the radio buttons as they were.
        sizeVal = CStr(appPath.GetValue(sizeName, "1024"))
        appPath.Close()
        Select Case sizeVal
            Case "0"
                radOriginal.Checked = True
            Case "1600"
                rad1600.Checked = True
            Case "1024"
                rad1024.Checked = True
            Case "640"
                rad640.Checked = True
        End Select

        m_loadingReg = False

    End Function

End Class
