Partial Public Class DALSATIXHosting

    Public Sub Load()
        'load servers saved in registry
        Dim k As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\DALSATIX\GALLETO")
        Dim kk As RegistryKey
        If Not k Is Nothing Then
            ' The "count" value tells how many subkeys Connection1 to ConnectionN there are,
            ' numbered from 1; without it the default 0 adds no server. Reading in order keeps the
            ' saved order of the list.
            For iloc As Integer = 1 To CInt(k.GetValue("count", 0))
                kk = k.OpenSubKey("Connection" + iloc.ToString)
                ' The password is stored encrypted with the fixed phrase "Password", and the
                ' creation date is read as yyyy-MM-dd text in the invariant culture, so any other
                ' date layout throws here.
                m_servers.Add(New DALSATIXHostingServer(kk.GetValue("displayName"), kk.GetValue("domain"), kk.GetValue("host"), kk.GetValue("port"), _
                    kk.GetValue("username"), g_crypto.Decrypt(kk.GetValue("password"), "Password"), kk.GetValue("folder"), kk.GetValue("defaultFolder"), _
                    CType(kk.GetValue("type"), ConnectionType), Date.ParseExact(kk.GetValue("creationDate"), "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)))
                kk.Close()
            Next
            k.Close()
        End If

        'project connection from XML\0.scn\galleto.ini
        Dim kernel As LMHypKernelWrp9.CLMKernel
        m_proj.GetKernel(kernel)
        Dim f As String = kernel.ScnPath + "galleto.ini"
        ' The 256 size keeps at most 255 characters; a missing file or key leaves an empty string.
        GetPrivateProfileString("Connection", "DisplayName", "", m_defaultCon, 256, f)
        GetPrivateProfileString("Connection", "RemoteFolder", "", m_remoteFolder, 256, f)
    End Sub

End Class
