Imports System
Imports System.Threading
Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.Win32

Public Class LMUploader

    ''' <summary>
    ''' Runs the whole upload dialog synchronously on the caller's thread by handing off to
    ''' UploadSiteInternal.
    ''' </summary>
    Public Sub UploadSite(ByRef parent As System.Windows.Forms.Form, ByVal kernel As LMHypKernelWrp9.CLMKernel, ByVal project As LMHypAppWRP9.CLMProject, ByVal ftpOffer As Boolean)
        'upload a new page in thread
        UploadSiteInternal(parent, kernel, project, ftpOffer)
    End Sub

    ''' <summary>
    ''' Builds the server list and shows the dialog with the saved date/time filter already filled
    ''' in. After the dialog closes it saves the filter, the chosen connection and all servers,
    ''' whatever DialogResult came back.
    ''' </summary>
    Public Sub UploadSiteInternal(ByRef parent As System.Windows.Forms.Form, ByVal kernel As LMHypKernelWrp9.CLMKernel, ByVal project As LMHypAppWRP9.CLMProject, ByVal ftpOffer As Boolean)

        'check if valid licence
        Dim licence As LMHypAppWRP9.CLMLicence = New LMHypAppWRP9.CLMLicence
        Dim r As Integer = licence.IsValid(0)

        'get hosting servers
        Dim hosting As New DALSATIXHosting(licence.GetSerialNumber(), licence.GetActivationKey(), project)
        hosting.LoadAllServers()

        'show ftp dialog
        Dim frm As New FormMain2(hosting, licence)
        frm.txtLocalDir.Text = kernel.WebPath

        'setting where the ini file is.  XML\0.scn\galleto.ini
        Dim descPath As String = kernel.ScnPath & "galleto.ini"
        Dim dateFilter As String = Format(Now(), "yyyy-MM-dd")
        Dim timeFilter As String = Format(Now(), "HH:mm:ss")
        'get settings from config ini file
        Dim dateFilterActive As String = "False"
        ' A buffer of 6 fits "False" plus its terminating null. The value is cut at the first null
        ' so the later comparison with "True" works.
        GetPrivateProfileString("Filter", "Active", "False", dateFilterActive, 6, descPath)
        'Fix for VB strings not null terminated by converting the non null terminated string to VB null terminated string
        Dim z As Integer = dateFilterActive.IndexOf(Chr(0))
        If z >= 0 Then
            dateFilterActive = Microsoft.VisualBasic.Left(dateFilterActive, z)
        End If
        ' Lengths 11 and 9 hold yyyy-MM-dd and HH:mm:ss plus a null. The fixed-position Substring
        ' calls below ignore anything that follows.
        GetPrivateProfileString("Filter", "Date", Format(Now(), "yyyy-MM-dd"), dateFilter, 11, descPath)
        GetPrivateProfileString("Filter", "Time", Format(Now(), "HH:mm:ss"), timeFilter, 9, descPath)
        Try
            ' Reads the year from characters 0 to 3, the month from 5 to 6 and the day from 8 to
            ' 9; any malformed value falls back to now.
            frm.dtDate.Value = New Date(CInt(dateFilter.Substring(0, 4)), CInt(dateFilter.Substring(5, 2)), CInt(dateFilter.Substring(8, 2)))
        Catch
            'ignore errors
            frm.dtDate.Value = Now()
        End Try
        Try
            ' Only the time comes from the file; it is placed on today's date.
            frm.dtTime.Value = New Date(Now.Year, Now.Month, Now.Day, CInt(timeFilter.Substring(0, 2)), CInt(timeFilter.Substring(3, 2)), CInt(timeFilter.Substring(6, 2)))
        Catch
            'ignore errors
            frm.dtTime.Value = Now()
        End Try

        Dim rv As Windows.Forms.DialogResult
        Try
            frm.chkDatetimeFilter.Checked = (dateFilterActive = "True")
            frm.dtDate.Enabled = frm.chkDatetimeFilter.Checked
            frm.dtTime.Enabled = frm.chkDatetimeFilter.Checked
        Catch
            'ignore errors
            frm.chkDatetimeFilter.Checked = False
        End Try
        rv = frm.ShowDialog(parent)

        'set working dir as defined in hosting
        Dim ftp As DALSATIXHostingServer = CType(frm.ComboBox1.SelectedItem, DALSATIXHostingServer)
        If Not ftp Is Nothing Then
            frm.m_hosting.m_defaultCon = ftp.displayName
            frm.m_hosting.m_remoteFolder = ftp.folder
        Else
            frm.m_hosting.m_defaultCon = ""
            frm.m_hosting.m_remoteFolder = ""
        End If
        'save filter to ini file
        dateFilter = Format(CType(frm.dtDate.Value, Date), "yyyy-MM-dd")
        timeFilter = Format(CType(frm.dtTime.Value, Date), "HH:mm:ss")

        If frm.chkDatetimeFilter.Checked Then
            dateFilterActive = "True"
        Else
            dateFilterActive = "False"
        End If
        WritePrivateProfileString("Filter", "Active", dateFilterActive, descPath)
        WritePrivateProfileString("Filter", "Date", dateFilter, descPath)
        WritePrivateProfileString("Filter", "Time", timeFilter, descPath)

        'save servers to disk
        frm.m_hosting.Save()
        frm.Dispose()

    End Sub


End Class
