' Uploads a local folder tree to an FTP server through the Xceed FTP ActiveX control, either every
' entry or only those dated at or after a chosen moment. The Upload button checks the input,
' connects with EstablishConnection and lists the top level of the local folder; RemoteUploadFiles
' then flattens every directory into one ordered list, applies the date filter, creates remote
' folders and sends files with per-file retries and reconnects, and logs failures to a
' FormTransferLog whose retry list can start another pass. While files are sent, the control's
' FileTransferStatus events drive the UCProgress view from byte counters that the upload loop
' keeps up to date. AbortFtpOperation sets a flag that the loop checks between entries and also
' tells the control to cancel the current command.
Imports System.IO

Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Milliseconds from Environment.TickCount, used for elapsed-time and refresh-interval
    ''' arithmetic in the progress display.
    ''' </summary>
    Public Shared Function GetTickCount() As Integer
        Return Environment.TickCount
    End Function
    Public ResMan As Resources.ResourceManager
    ''' <summary>
    ''' Set by AbortFtpOperation and read by the upload loop and by the exception filters, which
    ''' treat any exception raised while it is True as a user abort rather than an error.
    ''' </summary>
    Private m_abortBatch As Boolean = False
    Public Const DATE_FORMAT = "yyyy-MM-dd HH:mm:ss" 'Date format used in flags files

    ''' <summary>
    ''' Set True while an upload pass runs and back to False at AfterUpload and in the Finally
    ''' block.
    ''' </summary>
    Private m_failSafeTransferActive = False
    ''' <summary>
    ''' Tick count at which the current transfer started; TransferInProgress treats a value above
    ''' zero as "a transfer is running".
    ''' </summary>
    Private m_transferStart As Long
    ''' <summary>
    ''' Tick count of the last full refresh of the speed and time labels, used to refresh them at
    ''' most about every 2000 ms.
    ''' </summary>
    Private m_lastUpdate As Long
    Private m_UCProgress As UCProgress

    ''' <summary>
    ''' Counts only files that have finished sending; the bytes of the file in flight are added from
    ''' each FileTransferStatus event.
    ''' </summary>
    Private m_totalTransfered As Long = 0 'Total number of bytes transferred in batch
    Private m_totalBytes As Long = 0 'Estimated total number of bytes in batch
    ''' <summary>
    ''' Nesting counter behind FtpOperationInProgress: each True assignment adds one and each False
    ''' assignment removes one.
    ''' </summary>
    Public g_ftpOperationInProgress As Long = 0 'if !=0, at least one FTP command is in progress
    Private relativeRemotePath, relativeLocalPath As String
    ''' <summary>
    ''' Size of the file being sent, taken from its DirEntry and raised by FileTransferStatus if the
    ''' control reports more bytes than that.
    ''' </summary>
    Private m_currentFileSize As Long = 0

    ''' <summary>
    ''' Empty means upload everything; otherwise a "yyyy-MM-dd HH:mm:ss" threshold that is compared
    ''' as a string against DirEntry.sDate.
    ''' </summary>
    Dim m_siteUploadDate As String = ""

    ''' <summary>
    ''' Only DET_FILE and DET_DIRECTORY are produced and handled by the code in this form.
    ''' </summary>
    Public Enum DirEntryType
        DET_FILE = 0
        DET_DIRECTORY = 1
        DET_DESKTOP = 3
        DET_MY_COMPUTER = 4
        DET_MY_DOCUMENTS = 5
        DET_DRIVE = 6
        DET_SYMBOLIC_LINK = 7
    End Enum

    ''' <summary>
    ''' One local entry. filename is the path relative to the upload root and is used as the remote
    ''' name; fullpath is the local path (ending in "\" for directories); sDate uses DATE_FORMAT so
    ''' it can be compared as text.
    ''' </summary>
    Public Structure DirEntry
        Dim filename As String
        Dim fullpath As String

        Dim sDate As String
        Dim lSize As Long
        Dim dType As DirEntryType
    End Structure

#Region "Construction"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Create new resource manager (default culture is location of application files)
        ResMan = New System.Resources.ResourceManager("GALLETO.strings", Me.GetType().Assembly)

        'Get the current culture so we can send it to the thread when the event comes back (it is necessary
        'to reassign the culture to the thread)
        m_cultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture

        ' The control is licensed in the constructor, before any connection or transfer method is
        ' called on it.
        AxXceedFtp1.License("YOUR-XCEED-FTP-LICENSE-KEY")

        ' The progress view fills the whole form and stays hidden until ToggleTransferWindow swaps
        ' it in place of the parameter panels.
        m_UCProgress = New UCProgress(Me)
        m_UCProgress.Dock = DockStyle.Fill

        m_UCProgress.Hide()
        Me.Controls.Add(m_UCProgress)
        m_UCProgress.BringToFront()
    End Sub
#End Region


    ''' <summary>
    ''' Looks up the key "XCeedMsg_" followed by the error number, so an error number of 5 would
    ''' look up "XCeedMsg_5"; GetString returns Nothing when no resource has that key, and the
    ''' English text is then used.
    ''' </summary>
    Private Function TranslateXceedMsg(ByVal englishMsg As String, ByVal errNum As Integer) As String
        'This function is used to translate error messages if the current language requires it
        'It will look for the XCeedMsg_[Number] in the strings.resx file of the current language
        'If no translation is available, the English XCeed message will be returned

        Dim translation As String = Me.ResMan.GetString("XCeedMsg_" + CStr(errNum))
        If Not translation Is Nothing Then
            Return translation
        Else
            Return englishMsg
        End If
    End Function

#Region "Properties"
    ''' <summary>
    ''' Reading the property reports busy when the control is in any state other than none,
    ''' connected or authenticated, or when the counter is above zero. If reading the state throws,
    ''' it reports not busy.
    ''' </summary>
    Private Property FtpOperationInProgress() As Boolean
        'This function tells if an FTP operation is in progress. It is useful
        'to check in order to delay any FTP operation that cannot be launched
        'during a previous one (this would happen when Quit is clicked during
        'an action, closing the form in the process.
        Get
            Try
                If Not AxXceedFtp1.CurrentState = XceedFtpLib.EXFState.EXF_STATE_AUTHENTICATED And _
                   Not AxXceedFtp1.CurrentState = XceedFtpLib.EXFState.EXF_STATE_CONNECTED And _
                   Not AxXceedFtp1.CurrentState = XceedFtpLib.EXFState.EXF_STATE_NONE Then Return True
                Return (g_ftpOperationInProgress > 0)

            Catch
                Return False
            End Try
        End Get

        Set(ByVal value As Boolean)
            ' Assigning True and False must come in pairs; assigning False when the counter is
            ' already zero throws instead of letting it go negative.
            If value Then
                g_ftpOperationInProgress += 1
                If g_ftpOperationInProgress = 1 Then
                End If
            Else
                If g_ftpOperationInProgress = 0 Then
                    Throw New Exception("Abort requested but no operation is in progress")
                Else
                    g_ftpOperationInProgress -= 1
                    If g_ftpOperationInProgress = 0 Then
                    End If
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assigning True starts a transfer: it records the start tick, resets every progress label and
    ''' bar and the completed-byte count, and shows the progress view. Assigning False clears the
    ''' start tick and brings back the parameter panels.
    ''' </summary>
    Private Property TransferInProgress() As Boolean
        Get
            If m_transferStart > 0 Then
                Return True
            Else
                Return False
            End If
        End Get

        Set(ByVal value As Boolean)
            If value = True Then
                m_transferStart = GetTickCount

                m_lastUpdate = m_transferStart

                m_UCProgress.lblFilename.Text = ResMan.GetString("NA")
                m_UCProgress.lblAllBytes.Text = ResMan.GetString("NA")
                m_UCProgress.lblAllFiles.Text = ResMan.GetString("NA")
                m_UCProgress.lblAllTime.Text = ResMan.GetString("NA")
                m_UCProgress.lblCurrentBytes.Text = ResMan.GetString("NA")
                m_UCProgress.lblCurrentTime.Text = ResMan.GetString("NA")
                m_UCProgress.pbCurrent.Value = 0
                m_UCProgress.pbAll.Value = 0
                m_totalTransfered = 0
                m_UCProgress.TransferComplete = False
                ToggleTransferWindow(True)
            Else
                m_transferStart = 0
                m_UCProgress.TransferComplete = True
                ToggleTransferWindow(False)
            End If
        End Set
    End Property
#End Region

#Region "Add-ins and other app-dependant features"
    ''' <summary>
    ''' Does nothing if it is called before the constructor has created the progress view.
    ''' </summary>
    Sub ToggleTransferWindow(ByVal active As Boolean)
        If m_UCProgress Is Nothing Then Return
        If active Then
            Me.panParams.Hide()
            Me.Panel1.Hide()
            m_UCProgress.Show()
        Else
            m_UCProgress.Hide()
            Me.Panel1.Show()
            Me.panParams.Show()

        End If
    End Sub
#End Region

#Region "Form Controls Actions"
    ''' <summary>
    ''' Validates host, user name and local folder before anything touches the network, then
    ''' connects, uploads and always disconnects.
    ''' </summary>
    Private Sub ButUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButUpload.Click
        Dim localFiles As Collection

        If txtHost.Text = "" Then
            MsgBox(ResMan.GetString("EmptyHostName"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If txtUsername.Text = "" Then
            MsgBox(ResMan.GetString("EmptyUsername"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Try
            'Make sure the local directory exists
            Dim localDir As DirectoryInfo
            ' The DirectoryInfo constructor throws on a malformed path, so that case gets the same
            ' invalid-folder message as a missing folder.
            localDir = New DirectoryInfo(txtLocalDir.Text)
            If Not localDir.Exists Then
                MsgBox(ResMan.GetString("InvalidSourceDir"), MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        Catch
            MsgBox(ResMan.GetString("InvalidSourceDir"), MsgBoxStyle.Exclamation)
            Exit Sub
        End Try

        'Initialize local variables
        If Not radAllFiles.Checked Then
            ' Both pickers are formatted into the same fixed-width, zero-padded layout as
            ' DATE_FORMAT, so an ordinary string comparison against entry dates orders them in
            ' time.
            m_siteUploadDate = Format(dtDate.Value, "yyyy-MM-dd") & " " & Format(dtTime.Value, "HH:mm:ss")
        Else
            m_siteUploadDate = ""
        End If


        'Connect to the FTP and proceed to upload
        EstablishConnection()
        ' EstablishConnection has already shown its own message on failure, so nothing is uploaded
        ' and no message is added here when it fails.
        If CurrentlyConnected() Then
            Try
                ' GetLocalFiles builds paths as folder + name, so the folder must end with a
                ' backslash; an empty folder text is left as it is.
                If txtLocalDir.Text.Length <> 0 AndAlso Not txtLocalDir.Text.EndsWith("\") Then
                    txtLocalDir.Text = txtLocalDir.Text + "\"
                End If

                localFiles = New Collection
                ' Only the top level is listed here, with relativeLocalPath at its empty default;
                ' RemoteUploadFiles expands each subdirectory itself.
                GetLocalFiles(localFiles, txtLocalDir.Text, False)
                RemoteUploadFiles(localFiles)

            Catch ex As Exception
                MsgBox(ResMan.GetString("ExceptionMsg") & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Finally
                ' The connection is always closed after an upload attempt, including after an
                ' exception, which is reported here.
                Disconnect()
            End Try
        End If
    End Sub

    Private Sub ButQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButQuit.Click
        Me.Close()
    End Sub
#End Region

#Region "Connections FTP functions"
    ''' <summary>
    ''' With confirm True the user may refuse and nothing changes (returns False). Otherwise the
    ''' batch flag is set and the control's Abort makes the running command fail, which the upload
    ''' loop's filters treat as an abort.
    ''' </summary>
    Public Function AbortFtpOperation(ByVal confirm As Boolean) As Boolean
        If confirm Then
            'Ask for confirmation and exit function if not confirmed by the user
            If MsgBox(ResMan.GetString("AbortConfirm"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) <> MsgBoxResult.Yes Then Return False
        End If

        m_abortBatch = True
        AxXceedFtp1.Abort = True
        Return True
    End Function

    ''' <summary>
    ''' Configures a binary, passive-mode session on port 21 with no FTP firewall, connects and
    ''' switches to the remote folder if one is given. It returns False after showing a message if
    ''' the connection or the folder change fails, disconnecting in the latter case. It also clears
    ''' m_abortBatch, so a reconnect during a batch cancels any pending abort.
    ''' </summary>
    Public Function EstablishConnection() As Boolean
        Dim con As Boolean
        Dim dirLocal As DirectoryInfo

        m_abortBatch = False
        con = False

        Try
            AxXceedFtp1.RepresentationType = XceedFtpLib.EXFRepresentationType.EXF_REPRESENTATION_TYPE_BINARY
            AxXceedFtp1.PassiveMode = True

            AxXceedFtp1.UserName = Me.txtUsername.Text
            AxXceedFtp1.Password = Me.txtPassword.Text
            AxXceedFtp1.ServerAddress = Me.txtHost.Text
            AxXceedFtp1.ServerPort = 21

            'This  will cause the connection to be kept alive during any 15 second period of inactivity
            AxXceedFtp1.KeepAliveInterval = 15

            'See the help on "FirewallType" in our technical documentation for more details.
            'This is NOT the Windows firewall. 
            AxXceedFtp1.FirewallType = XceedFtpLib.EXFFirewallType.EXF_FIREWALL_TYPE_NONE

            'Tell the control what to use as a firewall.
            AxXceedFtp1.FirewallAddress = ""
            AxXceedFtp1.FirewallPort = 0
            AxXceedFtp1.FirewallUserName = ""
            AxXceedFtp1.FirewallPassword = ""

            'Try to connect
            Try
                ' A failed Connect throws; the server's message is shown under the localized
                ' connection-failed text.
                AxXceedFtp1.Connect()

            Catch ex As Exception
                MsgBox(ResMan.GetString("ConnectionFailed") + "" + vbCrLf + vbCrLf + ResMan.GetString("ServerMsg") + vbCrLf + ex.Message, MsgBoxStyle.Exclamation)
                Return False

            End Try

            'If we could connect, this means we have found the host and the port, so set con to True
            con = True

            'Try the remote directory, and if it fails then disconnect and warn the user
            If txtRemoteDir.Text <> "" Then
                ' The remote folder becomes the current folder, so every later relative remote
                ' name (SendFile, CreateFolder, DeleteFile) is resolved under it, including after
                ' a reconnect.
                Try
                    AxXceedFtp1.ChangeCurrentFolder(txtRemoteDir.Text)

                Catch ex As Exception
                    MsgBox(ResMan.GetString("RemoteDirMustExist"), MsgBoxStyle.Exclamation)
                    Disconnect()
                    Return False

                End Try
            End If

            'Check the local directory
            If txtLocalDir.Text <> "" Then
                dirLocal = New DirectoryInfo(txtLocalDir.Text)
                If Not dirLocal.Exists Then
                End If
            End If

            Return True


        Catch ex As Exception When m_abortBatch

        Catch ex As Exception
            MsgBox(ResMan.GetString("ExceptionMsg") & vbCrLf & ex.Message, MsgBoxStyle.Critical)

        End Try

        ' Reached only through the outer handlers; exceptions raised while an abort is pending are
        ' swallowed without a message, and con is True only if Connect had already succeeded.
        Return con
    End Function

    ''' <summary>
    ''' Disconnection errors are shown to the user and not rethrown, so callers in Finally blocks
    ''' are not interrupted.
    ''' </summary>
    Private Sub Disconnect()
        Try
            AxXceedFtp1.Disconnect()
        Catch ex As Exception
            MsgBox(ResMan.GetString("DisconnectFailed") + "" + vbCrLf + vbCrLf + ResMan.GetString("ServerMsg") + vbCrLf + ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Any control state other than none counts as connected, including states in which a command
    ''' is running; a failure reading the state counts as disconnected.
    ''' </summary>
    Private Function CurrentlyConnected() As Boolean
        Try
            If AxXceedFtp1.CurrentState <> XceedFtpLib.EXFState.EXF_STATE_NONE Then Return True
        Catch
            Return False
        End Try
        Return False
    End Function
#End Region

#Region "Helper functions"
    ''' <summary>
    ''' With append False the caller's collection is replaced by a new one through ByRef; with True
    ''' the entries are added to its end. Names are prefixed with relativeLocalPath when it is not
    ''' empty, so with the prefix "img" a file "a.png" becomes "img\a.png".
    ''' </summary>
    Private Sub GetLocalFiles(ByRef colFiles As Collection, ByVal path As String, ByVal append As Boolean)
        Dim de As DirEntry, s As String

        If append = False Then colFiles = New Collection

        ' Dir with the Hidden and Directory attributes returns ordinary files, hidden files and
        ' subdirectories; each later Dir() call without arguments returns the next match of this
        ' same search, and an empty string ends it.
        s = Dir(path + "*.*", FileAttribute.Hidden + FileAttribute.Directory)
        While s <> ""
            de = New DirEntry
            If relativeLocalPath <> "" Then
                de.filename = relativeLocalPath + "\" + s
            Else
                de.filename = s
            End If
            de.fullpath = path + s

            ' Directories get size 0, their creation time and a trailing backslash so their
            ' fullpath can be passed straight back as a listing folder. Files get their length and
            ' their last-write time.
            If (GetAttr(path + s) And FileAttribute.Directory) <> 0 Then
                Dim dirInfo As DirectoryInfo = New DirectoryInfo(path + s)
                de.dType = DirEntryType.DET_DIRECTORY
                de.lSize = 0
                de.sDate = Format(dirInfo.CreationTime, DATE_FORMAT)
                de.fullpath = de.fullpath + "\"
                dirInfo = Nothing
            Else
                de.dType = DirEntryType.DET_FILE
                de.lSize = FileLen(path + s)
                de.sDate = Format(FileDateTime(path + s), DATE_FORMAT)
            End If

            colFiles.Add(de)

            s = Dir()
        End While
    End Sub

    ''' <summary>
    ''' The loop bound is read on every pass, so entries appended by the inner calls are visited by
    ''' this loop too. relativeLocalPath must hold the branch's prefix on entry and is cleared on exit.
    ''' </summary>
    Private Sub GetLocalBranch(ByRef colFiles As Collection, ByVal directory As String)
        ' Breadth-first walk. For a root holding dir "a" and "x.txt", the first listing gives [a,
        ' x.txt]; index 1 appends a's children named "a\..." after x.txt, and the loop then
        ' reaches them at indexes 3 and later, descending further wherever one of them is a
        ' directory.
        Dim index As Integer, de As DirEntry

        GetLocalFiles(colFiles, directory, False)
        index = 1
        While index <= colFiles.Count
            de = CType(colFiles.Item(index), FormMain.DirEntry)
            If de.dType = DirEntryType.DET_DIRECTORY Then
                ' Each child's name already carries the full relative prefix, so using it as the
                ' next prefix yields names such as "a\b\c.txt".
                relativeLocalPath = de.filename
                GetLocalFiles(colFiles, de.fullpath, True)
            End If
            index += 1
        End While
        relativeLocalPath = ""
    End Sub
#End Region

#Region "Uploads to FTP"
    ''' <summary>
    ''' Uploads the entries in colde and everything beneath its directories, then offers a retry
    ''' pass through the transfer log. It returns True only when it finishes still connected. The
    ''' busy and transfer flags set here are cleared in the Finally block, and both are set only
    ''' after the early not-connected return.
    ''' </summary>
    Private Function RemoteUploadFiles(ByRef colde As Collection) As Boolean
        ' Limit on consecutive reconnection attempts. consFail is shared by all entries and is
        ' reset by a successful reconnect or when an entry is given up.
        Const MAX_CONS_FAIL = 5

        m_abortBatch = False
        If Not CurrentlyConnected() Then Return False

        Dim index As Integer, de As DirEntry, consFail As Long = 0, retries As Collection
        Dim conn As Boolean = False
        retries = New Collection
        FtpOperationInProgress = True
        TransferInProgress = True

        Try
            Dim totalBytes As Long, unitBytes As Long, numFiles As Long, numDone As Long
            Dim sdi As FormTransferLog, cde As DirEntry
            Dim failCnt As Integer, tmpInt As Integer, i As Integer
            m_failSafeTransferActive = True

            'Expand branches
            For index = 1 To colde.Count
                de = CType(colde.Item(index), FormMain.DirEntry)
                ' Each top-level entry is followed directly by its whole branch, so a directory's
                ' CreateFolder always comes before the files and folders under it.
                retries.Add(de)
                If de.dType = DirEntryType.DET_DIRECTORY Then
                    Dim subde As DirEntry, coll As Collection, subindex As Integer

                    coll = New Collection
                    relativeLocalPath = de.filename
                    GetLocalBranch(coll, de.fullpath)
                    For subindex = 1 To coll.Count
                        subde = CType(coll.Item(subindex), FormMain.DirEntry)
                        retries.Add(subde)
                    Next
                End If
            Next

            'If the upload time is specified, remove all files that are older than it
            If m_siteUploadDate <> "" Then
                ' tmpInt counts only files that pass the filter; directories are kept or dropped
                ' by their creation time, but they do not count.
                tmpInt = 0
                ' Walks backwards so that Remove(index) shifts only entries already visited.
                For index = retries.Count To 1 Step -1
                    de = CType(retries.Item(index), FormMain.DirEntry)
                    If de.sDate < m_siteUploadDate Then
                        retries.Remove(index)
                    Else
                        If de.dType = DirEntryType.DET_FILE Then tmpInt += 1
                    End If
                Next
                If tmpInt = 0 Then
                    MsgBox(ResMan.GetString("SiteUploadNoFiles"), MsgBoxStyle.Exclamation)
                    ' Both this jump and the one for a "No" answer reach AfterUpload with sdi
                    ' still Nothing, so no transfer log is shown.
                    GoTo AfterUpload
                End If
                i = MsgBox(CStr(tmpInt) & " " + ResMan.GetString("SiteUploadNbFiles"), MsgBoxStyle.Question + MsgBoxStyle.YesNo)
                If i <> MsgBoxResult.Yes Then GoTo AfterUpload
            End If

            'Create a new status window for the current collection
Restart:    sdi = New FormTransferLog(Me)

            'Initialize local variables
            totalBytes = 0
            unitBytes = 0
            ' Restart comes back here with the retry collection, so totals, file counts and a
            ' fresh log window are rebuilt for each pass. Directory entries add 0 to the byte
            ' total.
            For index = 1 To retries.Count
                cde = CType(retries.Item(index), FormMain.DirEntry)
                totalBytes += cde.lSize
                If cde.lSize > unitBytes Then unitBytes = cde.lSize
            Next
            numFiles = 0
            numDone = 0
            For index = 1 To retries.Count
                cde = CType(retries.Item(index), FormMain.DirEntry)
                If cde.dType = DirEntryType.DET_FILE Then numFiles += 1
            Next

            'Configure progress bars' max value and init values
            m_UCProgress.pbAll.Minimum = 0
            ' Only the starting estimate; FileTransferStatus raises the total if the bytes sent go
            ' past it.
            m_totalBytes = totalBytes
            ' m_totalBytes must be set before ScaleForBar, because ScaleForBar derives its step
            ' from it.
            m_UCProgress.pbAll.Maximum = ScaleForBar(totalBytes)
            m_UCProgress.pbAll.Value = 0
            m_totalTransfered = 0

            'Upload everything
            For index = 1 To retries.Count
                ' The counter shows files only, as numFiles skips directories, so for three files
                ' with one already sent it reads "1 / 3".
                m_UCProgress.lblAllFiles.Text = CStr(numDone) + " / " + CStr(numFiles)

                de = CType(retries.Item(index), FormMain.DirEntry)

                ' Checked before each entry, so an abort requested between commands takes effect
                ' here; the flag is cleared and the loop exits to AfterUpload.
                If m_abortBatch Then
                    m_abortBatch = False
                    Exit For
                End If

                m_UCProgress.lblFilename.Text = de.fullpath
                ' FileTransferStatus reads this size for the current file's labels and progress
                ' bar.
                m_currentFileSize = de.lSize

                failCnt = 0

                If de.dType = DirEntryType.DET_FILE Then
                    'Send the file
                    m_UCProgress.pbCurrent.Value = 0


                    ' One attempt per pass through this loop. Exit Do moves on to the next entry,
                    ' and Continue Do sends the same file again.
                    Do
                        Try
                            'Send the file, and check if the progress bar is full before proceeding.
                            'The latter really is to detect an error in the XActive ActiveX component... :/
                            AxXceedFtp1.SendFile(de.fullpath, 0, de.filename, False)
                            ' After a successful send, the bar is forced full and the file's size
                            ' joins the completed total that FileTransferStatus adds its running
                            ' count to.
                            m_UCProgress.pbCurrent.Value = m_UCProgress.pbCurrent.Maximum
                            m_totalTransfered += de.lSize
                            numDone += 1
                            Exit Do

                        Catch ex As Exception When m_abortBatch
                            'Delete the incomplete file if possible
                            Try
                                ' The remote name may not exist yet, so a failed delete is ignored
                                ' before the jump to AfterUpload.
                                AxXceedFtp1.DeleteFile(de.filename)
                            Catch
                            End Try
                            GoTo AfterUpload

                        Catch com As System.Runtime.InteropServices.COMException When com.ErrorCode = -2147213307
                            ' For this one error code, the failure is logged only when the bar is
                            ' not already full. It is then retried only through a successful
                            ' reconnect; if the connection still looks open, the entry is given up
                            ' without the failCnt retries.
                            If m_UCProgress.pbCurrent.Value >= m_UCProgress.pbCurrent.Maximum Then
                            Else
                                sdi.PushDirEntry(de, TranslateXceedMsg(com.Message, com.ErrorCode))
                            End If
                            ' Calling Disconnect on the control when the state already reads as
                            ' none is wrapped in an ignored Try, and the state is checked again
                            ' afterwards.
                            If CurrentlyConnected() = False Then
                                Try
                                    AxXceedFtp1.Disconnect()
                                Catch
                                End Try
                            End If
                            If CurrentlyConnected() = False Then
                                ' After MAX_CONS_FAIL failed reconnects the entry is logged and
                                ' skipped, and consFail restarts at 0 so the next entry gets its
                                ' own attempts.
                                If consFail >= MAX_CONS_FAIL Then
                                    consFail = 0
                                    sdi.PushDirEntry(de, TranslateXceedMsg(com.Message, com.ErrorCode))
                                    Exit Do
                                End If
                                consFail += 1
                                If EstablishConnection() Then
                                    consFail = 0
                                    Continue Do
                                End If
                            End If
                            Exit Do

                        Catch ex2 As System.Runtime.InteropServices.COMException
                            ' A failed reconnect leaves consFail raised and falls through to the
                            ' local retry count, so the next failure tries to reconnect again
                            ' until the limit is reached.
                            If CurrentlyConnected() = False Then
                                If consFail >= MAX_CONS_FAIL Then
                                    consFail = 0
                                    sdi.PushDirEntry(de, TranslateXceedMsg(ex2.Message, ex2.ErrorCode))
                                    Exit Do
                                End If
                                consFail += 1
                                If EstablishConnection() Then
                                    consFail = 0
                                    Continue Do
                                End If
                            End If
                            ' While connected, a file is tried up to six times: failCnt goes 0 to
                            ' 5 over five Continue Do retries, and the sixth failure is logged.
                            If failCnt < 5 Then
                                failCnt += 1
                                Continue Do
                            End If
                            If m_UCProgress.pbCurrent.Value >= m_UCProgress.pbCurrent.Maximum Then
                            Else
                                sdi.PushDirEntry(de, TranslateXceedMsg(ex2.Message, ex2.ErrorCode))
                            End If
                            Exit Do

                        Catch ex3 As Exception
                            ' Same reconnect-then-retry scheme as for COM errors, for exceptions
                            ' of any other type; the log gets the exception text untranslated.
                            If CurrentlyConnected() = False Then
                                If consFail >= MAX_CONS_FAIL Then
                                    consFail = 0
                                    sdi.PushDirEntry(de, ex3.Message)
                                    Exit Do
                                End If
                                consFail += 1
                                If EstablishConnection() Then
                                    consFail = 0
                                    Continue Do
                                End If
                            End If
                            If failCnt < 5 Then
                                failCnt += 1
                                Continue Do
                            End If
                            If m_UCProgress.pbCurrent.Value >= m_UCProgress.pbCurrent.Maximum Then
                            Else
                                sdi.PushDirEntry(de, ex3.Message)
                            End If
                            Exit Do

                        End Try
                    Loop

                ElseIf de.dType = DirEntryType.DET_DIRECTORY Then
                    'Create the folder under the remote server
                    Do
                        ' A folder has no local retry count: after the connection check, any
                        ' failure (for example a folder that already exists) is logged and the
                        ' loop moves on.
                        Try
                            AxXceedFtp1.CreateFolder(de.filename)
                            Exit Do

                        Catch com As System.Runtime.InteropServices.COMException
                            If CurrentlyConnected() = False Then
                                If consFail >= MAX_CONS_FAIL Then
                                    consFail = 0
                                    sdi.PushDirEntry(de, TranslateXceedMsg(com.Message, com.ErrorCode))
                                    Exit Do
                                End If
                                consFail += 1
                                If EstablishConnection() Then
                                    consFail = 0
                                    Continue Do
                                End If
                            End If
                            sdi.PushDirEntry(de, TranslateXceedMsg(com.Message, com.ErrorCode))
                            Exit Do

                        Catch ex As Exception
                            If CurrentlyConnected() = False Then
                                If consFail >= MAX_CONS_FAIL Then
                                    consFail = 0
                                    sdi.PushDirEntry(de, ex.Message)
                                    Exit Do
                                End If
                                consFail += 1
                                If EstablishConnection() Then
                                    consFail = 0
                                    Continue Do
                                End If
                            End If
                            sdi.PushDirEntry(de, ex.Message)
                            Exit Do

                        End Try
                    Loop
                End If
            Next

' Reached after the last entry, an abort between entries, a filtered-out batch or a declined
' prompt.
AfterUpload:
            m_failSafeTransferActive = False
            m_UCProgress.lblAllFiles.Text = CStr(numDone) + " / " + CStr(numFiles)

            'Have the FormTransferLog windows added the available retries to the collection?
            If Not sdi Is Nothing AndAlso sdi.ShowRequired Then
                ' The log window is modal. A non-empty RetriesCollection replaces the work list
                ' and restarts the pass. EstablishConnection returns a Boolean, so CInt gives 0
                ' when reconnecting fails, and the same log is then shown again.
                sdi.ShowDialog()
                If Not sdi.RetriesCollection Is Nothing Then
                    retries = sdi.RetriesCollection
                    conn = True
                    m_abortBatch = False
                    If CurrentlyConnected() = False Then
                        i = CInt(EstablishConnection())
                        If i = 0 Then GoTo AfterUpload
                    End If
                    m_failSafeTransferActive = True
                    GoTo Restart
                End If
            End If

            m_failSafeTransferActive = False

            ' A connection lost during the batch is reported here instead of the completion
            ' message.
            If CurrentlyConnected() = False Then
                Disconnect()
                MsgBoxDisconnected()
                Return False
            End If

            MsgBox(ResMan.GetString("uploadSiteDone"), MsgBoxStyle.Information, ResMan.GetString("TransferComplete"))
            Return True

        Catch ex As Exception When m_abortBatch
            ' An abort raised outside the per-file handlers ends the upload quietly, returning
            ' False with no message.
            m_failSafeTransferActive = False
            Return False

        Catch ex As Exception
            MsgBox(ResMan.GetString("ExceptionMsg") & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Return False

        Finally
            ' Runs on every exit from the Try, so the progress view is hidden and the busy counter
            ' set at the start is decremented exactly once.
            m_failSafeTransferActive = False
            m_abortBatch = False
            TransferInProgress = False
            FtpOperationInProgress = False
        End Try
    End Function
#End Region

#Region "Other functions and subs"
    ''' <summary>
    ''' Hides the progress view first so the message box shows over the parameter panels.
    ''' </summary>
    Sub MsgBoxDisconnected()
        ToggleTransferWindow(False)
        MessageBox.Show(Me, ResMan.GetString("ConnectionLost"), "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    ''' <summary>
    ''' "Standard" formatting adds group separators and two decimals; with a two-digit fraction and
    ''' a one-character separator, dropping the last three characters turns "1,234,567.00" into
    ''' "1,234,567".
    ''' </summary>
    Public Function FormatBigNum(ByVal num As Long) As String
        Dim str As String

        str = Format(num, "Standard")
        str = Mid(str, 1, Len(str) - 3)

        Return str
    End Function

    ' Maps a byte count onto pbAll, whose range is Integer, using a step that keeps the batch total in range.
    Private Function ScaleForBar(ByVal bytes As Long) As Integer
        ' The step is m_totalBytes \ Integer.MaxValue + 1: with a total of 5,000,000,000 bytes the
        ' step is 3, so the bar's maximum is 1,666,666,666; any total up to Integer.MaxValue keeps
        ' a step of 1.
        Return CInt(bytes \ (m_totalBytes \ Integer.MaxValue + 1))
    End Function

    'Pass the number of total seconds, hours, minutes and seconds are automatically calculated
    Private Sub DistributeSeconds(ByVal nbSeconds As Integer, ByRef hours As Integer, ByRef minutes As Integer, ByRef seconds As Integer)
        ' Subtracting 0.5 before CInt rounds down for most values: 3725 seconds gives 1 hour, then
        ' (125 / 60 - 0.5) rounds to 2 minutes, leaving 5 seconds.
        hours = CInt(nbSeconds / 3600.0 - 0.5)
        minutes = CInt((nbSeconds - (hours * 3600)) / 60.0 - 0.5)
        seconds = nbSeconds - (hours * 3600) - (minutes * 60)

        If hours < 0 Then hours = 0
        If minutes < 0 Then minutes = 0
        If seconds < 0 Then seconds = 0
        ' An hour count above 59 is returned as -1, which callers show as "not available" instead
        ' of a time.
        If hours > 59 Then hours = -1
        If minutes > 59 Then minutes = 59
        If seconds > 59 Then seconds = 59
    End Sub

    Private m_cultureInfo As System.Globalization.CultureInfo
    ''' <summary>
    ''' Raised by the control while SendFile runs. It updates the current-file and whole-batch
    ''' labels and bars from e.lBytesTransferred (bytes of the current file so far) added to
    ''' m_totalTransfered, and refreshes the speed and time-left labels.
    ''' </summary>
    Private Sub AxXceedFtp1_FileTransferStatus(ByVal sender As Object, ByVal e As AxXceedFtpLib.DXceedFtpEvents_FileTransferStatusEvent) Handles AxXceedFtp1.FileTransferStatus
        'Reassign the culture saved at construction to the thread raising the event, so that
        'dates and numbers are formatted in the current locale.

        System.Threading.Thread.CurrentThread.CurrentCulture = m_cultureInfo
        System.Threading.Thread.CurrentThread.CurrentUICulture = m_cultureInfo

        ' Estimates only grow: if the control reports more bytes than expected, the file size and
        ' batch total are raised so that the percentages stay at or below 100 and the bar values
        ' stay within their maximums.
        If e.lBytesTransferred > m_currentFileSize Then
            m_currentFileSize = e.lBytesTransferred
        End If
        If m_totalTransfered + e.lBytesTransferred > m_totalBytes Then m_totalBytes = m_totalTransfered + e.lBytesTransferred
        ' The batch maximum is rescaled on every event, because m_totalBytes may just have grown.
        m_UCProgress.pbAll.Maximum = ScaleForBar(m_totalBytes)
        m_UCProgress.lblCurrentBytes.Text = FormatBigNum(e.lBytesTransferred) + " / " + FormatBigNum(m_currentFileSize) + "  (" + FormatBigNum(CInt(e.lBytesTransferred / m_currentFileSize * 100)) + "%)"
        m_UCProgress.lblAllBytes.Text = FormatBigNum(m_totalTransfered + e.lBytesTransferred) + " / " + FormatBigNum(m_totalBytes) + "  (" + FormatBigNum(CInt((m_totalTransfered + e.lBytesTransferred) / m_totalBytes * 100)) + "%)"

        ' The speed and time labels are refreshed when more than 2 seconds have passed since the
        ' last refresh, and also on the first event of a batch, when no file is complete and the
        ' current bar is still at 0.
        If (GetTickCount - m_lastUpdate > 2000) Or (m_totalTransfered = 0 And m_UCProgress.pbCurrent.Value = 0) Then
            Dim pbStat As Int64, pbEstimate As Int64, pbLeft As Int64
            Dim chours, cminutes, cseconds As Long
            Dim ahours, aminutes, aseconds As Long
            ' Average speed over the whole batch: pbCurrent.Value still holds the byte count from
            ' the previous event. For example, 3,000,000 bytes after 6 seconds gives 500,000 bytes
            ' per second, shown as 488 KB/s.
            pbStat = CLng((m_totalTransfered + m_UCProgress.pbCurrent.Value) / ((GetTickCount - m_transferStart) / 1000.0))
            ' Forced to at least 1 so the time-left divisions below cannot divide by zero.
            If pbStat = 0 Then pbStat = 1
            m_UCProgress.lblCurrentSpeed.Text = CStr(CInt(e.lBytesPerSecond / 1024)) & " " & ResMan.GetString("KBS")
            m_UCProgress.lblAvgSpeed.Text = CStr(CInt(pbStat / 1024)) & " " & ResMan.GetString("KBS")

            pbEstimate = m_totalBytes
            pbLeft = pbEstimate - (m_totalTransfered + e.lBytesTransferred)
            ' Time left at the average speed: 1,500,000 bytes left at 500,000 bytes per second
            ' gives 3 seconds.
            Me.DistributeSeconds(CInt(pbLeft / pbStat), chours, cminutes, cseconds)
            If chours = -1 Then
                m_UCProgress.lblAllTime.Text = ResMan.GetString("NA")
            Else
                m_UCProgress.lblAllTime.Text = CStr(chours) + " " + ResMan.GetString("Hours") + "  " + CStr(cminutes) + " " + ResMan.GetString("Minutes") + "  " + CStr(cseconds) + " " + ResMan.GetString("Seconds")
            End If

            ' The current file's time left uses the same batch-average speed.
            pbEstimate = m_currentFileSize
            pbLeft = pbEstimate - e.lBytesTransferred
            Me.DistributeSeconds(CInt(pbLeft / pbStat), ahours, aminutes, aseconds)
            If ahours = -1 Then
                m_UCProgress.lblCurrentTime.Text = ResMan.GetString("NA")
            Else
                m_UCProgress.lblCurrentTime.Text = CStr(ahours) + " " + ResMan.GetString("Hours") + "  " + CStr(aminutes) + " " + ResMan.GetString("Minutes") + "  " + CStr(aseconds) + " " + ResMan.GetString("Seconds")
            End If

            m_lastUpdate = GetTickCount
        End If

        ' The maximum is set before the value, and m_currentFileSize is never below the reported
        ' count, so the value stays in range.
        m_UCProgress.pbCurrent.Maximum = CInt(m_currentFileSize)
        m_UCProgress.pbCurrent.Value = e.lBytesTransferred
        ' Scaled with the same step as pbAll.Maximum.
        m_UCProgress.pbAll.Value = ScaleForBar(m_totalTransfered + e.lBytesTransferred)
    End Sub

#End Region

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' Opens whatever the FTPSITEMANAGER resource string holds, through the shell's default
        ' handler.
        System.Diagnostics.Process.Start(ResMan.GetString("FTPSITEMANAGER"))
    End Sub

    ''' <summary>
    ''' Both radio handlers test radAllFiles, so whichever button raises the event, the date and
    ''' time pickers are enabled only when filtering by date.
    ''' </summary>
    Private Sub radAllFiles_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radAllFiles.CheckedChanged
        If radAllFiles.Checked Then
            Me.dtDate.Enabled = False
            Me.dtTime.Enabled = False
        Else
            Me.dtDate.Enabled = True
            Me.dtTime.Enabled = True
        End If
    End Sub

    Private Sub radByDateTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radByDateTime.CheckedChanged
        If radAllFiles.Checked Then
            Me.dtDate.Enabled = False
            Me.dtTime.Enabled = False
        Else
            Me.dtDate.Enabled = True
            Me.dtTime.Enabled = True
        End If
    End Sub
End Class
