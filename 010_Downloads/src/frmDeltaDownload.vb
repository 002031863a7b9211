' Downloads the Masters and Screens database archives by FTP, by HTTP or as a partial update, and
' swaps them into the application's database files. The download button starts a background task.
' FTP work is marshalled back to the UI thread and run by clsFTP objects, whose events drive the
' progress, status and close handlers here. HTTP work uses WebClient: it renames the live database
' to an Old backup and extracts the downloaded zip through UnZip. A failed FTP transfer reported
' to ShowDownloadStatus falls back to HTTPDownload for that file alone. Server, path, credential
' and file-name settings must be set before a download starts, and two counters tie the per-file
' status events together to decide when the form closes.
Option Strict On
Option Explicit On

Imports DataForStocks
Imports System.ComponentModel
Imports GUI.Constants
Imports CommonDialog
Imports CommonDialog.MyMessage
Imports ICSharpCode.SharpZipLib.Zip

Public Class frmDeltaDownload
    Inherits GUI.cmpForm
    ''' <summary>
    ''' Parameterless constructor for the designer; it is private, so other code must use the
    ''' overload that takes a GetDataForStocks instance.
    ''' </summary>
    Private Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Archive file names, used as both remote and local names; progress and status events are
    ''' matched to Masters or Screens by comparing against these case-insensitively.
    ''' </summary>
    Private mstrFtpMastersFileName As String
    Private mstrFtpScreensFileName As String
    ''' <summary>
    ''' Live database file names, given as relative paths, so they resolve against the process's
    ''' current directory.
    ''' </summary>
    Private DATABASE_FILE_MASTERS As String = Constants.General.DATABASE_MASTERS & ".db"
    Private DATABASE_FILE_SCREENS As String = Constants.General.DATABASE_SCREENS & ".db"
    ''' <summary>
    ''' Backup names: before an HTTP download is unzipped, the live database is moved here, and it
    ''' is moved back if the download throws and no live file remains.
    ''' </summary>
    Private SCREENS_OLD_FILE As String = Constants.General.DATABASE_SCREENS & "Old.db"
    Private MASTERS_OLD_FILE As String = Constants.General.DATABASE_MASTERS & "Old.db"
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks = Nothing
    Private mstrHttpScriptFileLocation As String
    Private mstrProxyPassword As String = ""
    Private mstrProxyUser As String = ""
    Private mstrFtpServer As String
    Private mstrFtpPath As String
    Private mstrFtpUserName As String
    Private mstrFtpPassword As String
    ''' <summary>
    ''' Number of files selected for the current FTP run (0 to 2); ShowDownloadStatus compares it
    ''' with mintStatusCnt to know when every file has reported.
    ''' </summary>
    Private mintFileCount As Integer = 0
    Private mintStatusCnt As Integer = 0
    ''' <summary>
    ''' Last reported outcome per file; FTPDownload does not reset these, so a Masters success stays
    ''' recorded across a retry of Screens alone.
    ''' </summary>
    Private mblnMstrsDownloadStatus As Boolean = False
    Private mblnScreensDownloadStatus As Boolean = False
    ''' <summary>
    ''' Live clsFTP instances keyed "MasterFiles" and "ScreensFiles", kept so they can be disposed
    ''' when the form closes.
    ''' </summary>
    Private mFTPObjCol As Hashtable = New Hashtable

    ''' <summary>
    ''' Download mode selected by DownloadScripts; each value maps to one of the three option
    ''' buttons.
    ''' </summary>
    Public Enum DOWNLOAD_TYPE
        Ftp = 0
        Http
        [Partial]
    End Enum

    ''' <summary>
    ''' Main constructor; the GetDataForStocks instance is later handed to DownloadScript for
    ''' partial downloads.
    ''' </summary>
    Public Sub New(ByRef pobjGetDataForStocks As DataForStocks.GetDataForStocks)
        mobjGetDataForStocks = pobjGetDataForStocks
        InitializeComponent()
    End Sub


    Public Property ScreensFileName() As String
        Get
            Return mstrFtpScreensFileName
        End Get
        Set(ByVal Value As String)
            mstrFtpScreensFileName = Value
        End Set
    End Property

    Public Property MastersFileName() As String
        Get
            Return mstrFtpMastersFileName
        End Get
        Set(ByVal Value As String)
            mstrFtpMastersFileName = Value
        End Set
    End Property
    Public Property GetDataForStocks() As DataForStocks.GetDataForStocks
        Get
            Return mobjGetDataForStocks
        End Get
        Set(ByVal Value As DataForStocks.GetDataForStocks)
            mobjGetDataForStocks = Value
        End Set
    End Property
    Public Property HttpScriptFileLocation() As String
        Get
            Return mstrHttpScriptFileLocation
        End Get
        Set(ByVal Value As String)
            mstrHttpScriptFileLocation = Value
        End Set
    End Property

    Public Property ProxyPassword() As String
        Get
            Return mstrProxyPassword
        End Get
        Set(ByVal Value As String)
            mstrProxyPassword = Value
        End Set
    End Property

    Public Property ProxyUser() As String
        Get
            Return mstrProxyUser
        End Get
        Set(ByVal Value As String)
            mstrProxyUser = Value
        End Set
    End Property

    Public Property FtpServer() As String
        Get
            Return mstrFtpServer
        End Get
        Set(ByVal Value As String)
            mstrFtpServer = Value
        End Set
    End Property

    Public Property FtpPath() As String
        Get
            Return mstrFtpPath
        End Get
        Set(ByVal Value As String)
            mstrFtpPath = Value
        End Set
    End Property

    Public Property FtpUserName() As String
        Get
            Return mstrFtpUserName
        End Get
        Set(ByVal Value As String)
            mstrFtpUserName = Value
        End Set
    End Property

    Public Property FtpPassword() As String
        Get
            Return mstrFtpPassword
        End Get
        Set(ByVal Value As String)
            mstrFtpPassword = Value
        End Set
    End Property

    ''' <summary>
    ''' Sets every FTP, HTTP and proxy setting at once; it must run (or the matching properties must
    ''' be set) before a download, because FTPDownload and HTTPDownload read these fields directly.
    ''' </summary>
    Public Sub SetDownloadParameters(ByVal pstrFtpMastersFileName As String, _
                                     ByVal pstrFtpScreensFileName As String, _
                                    ByVal pstrFtpServer As String, _
                                     ByVal pstrFtpPath As String, _
                                     ByVal pstrFtpUserName As String, _
                                     ByVal pstrFtpPassword As String, _
                                     ByVal pstrHttpScriptFileLocation As String, _
                                     ByVal pstrProxyPassword As String, _
                                     ByVal pstrProxyUser As String)

        mstrFtpMastersFileName = pstrFtpMastersFileName
        mstrFtpScreensFileName = pstrFtpScreensFileName
        mstrHttpScriptFileLocation = pstrHttpScriptFileLocation
        mstrProxyPassword = pstrProxyPassword
        mstrProxyUser = pstrProxyUser
        mstrFtpServer = pstrFtpServer
        mstrFtpPath = pstrFtpPath
        mstrFtpUserName = pstrFtpUserName
        mstrFtpPassword = pstrFtpPassword
    End Sub

    Private Sub frmDeltaDownload_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
               Handles MyBase.Load

        ' Each download option appears only when DownloadCheck allows it, so a hidden option can
        ' still be chosen through DownloadScripts.
        optFtp.Visible = DownloadCheck.ShowFtpDownload
        optHttp.Visible = DownloadCheck.ShowHttpDownload
        optPartial.Visible = DownloadCheck.ShowPartialDownload
        Invalidate()

    End Sub

    Private Delegate Sub del_ShowPbar(ByVal pstrFileName As String)

    <System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.Demand, ControlThread:=True)>
    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click

        ' At least one of Masters or Screens must be ticked; otherwise a warning is shown and
        ' nothing starts.
        If chkMasters.Checked = True OrElse chkScreens.Checked = True Then
            lblMstrsDownloadStatus.Text = ""
            lblScreensDownloadStatus.Text = ""

            If optFtp.Checked = True Then
                ' FTPDownload marshals itself back onto the UI thread, so this task only waits for
                ' that work.
                System.Threading.Tasks.Task.Factory.StartNew(Sub() FTPDownload())
            ElseIf optHttp.Checked = True Then
                System.Threading.Tasks.Task.Factory.StartNew(Sub()
                                                                 ' Turns off the WinForms cross-thread check for the
                                                                 ' whole process, because HTTPDownload updates
                                                                 ' controls and shows dialogs from this task's
                                                                 ' thread.
                                                                 System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
                                                                 HTTPDownload(False, Nothing)
                                                                 ' Setting DialogResult on a form shown with
                                                                 ' ShowDialog closes it, so the form closes once the
                                                                 ' HTTP download returns, whatever its result.
                                                                 Me.DialogResult = System.Windows.Forms.DialogResult.OK
                                                             End Sub)
            ElseIf optPartial.Checked = True Then
                System.Threading.Tasks.Task.Factory.StartNew(Sub() DeltaDownload())
            End If
        Else
            CommonDialog.MyMessage.Show("Select the files to download", "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Warning)
        End If

    End Sub

    Private Delegate Sub del_FTPDownLoad()
    <System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.Demand, ControlThread:=True)>
    Private Sub FTPDownload()
        ' Runs the body on the UI thread with BeginInvoke, then polls every 5 ms until it
        ' completes; EndInvoke rethrows any exception raised on the UI thread.
        If Me.InvokeRequired Then
            Dim d As New del_FTPDownLoad(AddressOf FTPDownload)
            Dim loRet As IAsyncResult
            loRet = Me.BeginInvoke(d)
            While Not loRet.IsCompleted
                System.Threading.Thread.Sleep(5)
            End While
            Me.EndInvoke(loRet)
            Return
        Else
            Dim mstrMsg As String = ""

            Try
                ' Counters and the clsFTP table are reset first; Hashtable.Add throws on a
                ' duplicate key, so a second run would fail to add "MasterFiles" without the
                ' Clear.
                mintFileCount = 0
                mintStatusCnt = 0
                mFTPObjCol.Clear()
                ' A file is fetched only if its box is ticked and still enabled;
                ' ShowDownloadStatus disables the box after a successful download, so pressing
                ' Download again after a partial failure fetches only the failed file.
                If chkMasters.Enabled = True AndAlso chkMasters.Checked = True Then
                    mintFileCount += 1
                    GetMastersFileByFTP(mstrFtpServer, mstrFtpUserName, mstrFtpPassword, mstrFtpPath, mstrFtpMastersFileName, mstrMsg)
                End If

                If chkScreens.Enabled = True AndAlso chkScreens.Checked = True Then
                    mintFileCount += 1
                    GetScreensFileByFTP(mstrFtpServer, mstrFtpUserName, mstrFtpPassword, mstrFtpPath, mstrFtpScreensFileName, mstrMsg)
                End If
            Catch ex As Exception
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    <System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.Demand, ControlThread:=True)>
    Private Function HTTPDownload(Optional ByVal pblnCalledFromFTP As Boolean = False, Optional ByVal pstrProcessName As String = Nothing) As String
        Dim lblnReturnStatus As Boolean = True
        Dim lobjNetWorkCredentials As System.Net.NetworkCredential
        Dim lobjWebClient As System.Net.WebClient
        Dim lobjWebProxy As System.Net.WebProxy
        Dim lstrCouldNotInstall As String = ""

        Try

            btnDownload.Enabled = False
            Me.Cursor = Cursors.WaitCursor

            If mstrHttpScriptFileLocation Is Nothing OrElse mstrHttpScriptFileLocation.Trim = "" Then
                lblnReturnStatus = False
                CommonDialog.MyMessage.Show("Http Location not set.", "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Error)
                Return ""
            Else
                lobjWebClient = New System.Net.WebClient
                ' Proxy credentials are applied only when the system default proxy has an address
                ' and a non-blank proxy user is set; otherwise WebClient keeps its own defaults.
                lobjWebProxy = System.Net.WebProxy.GetDefaultProxy

                If lobjWebProxy Is Nothing = False Then
                    If lobjWebProxy.Address Is Nothing = False Then
                        If mstrProxyUser Is Nothing = False Then
                            If mstrProxyUser.Trim.Length > 0 Then
                                lobjNetWorkCredentials = New System.Net.NetworkCredential(mstrProxyUser, mstrProxyPassword)
                                lobjWebProxy.Credentials = lobjNetWorkCredentials
                                lobjWebClient.Credentials = lobjNetWorkCredentials
                                lobjWebClient.Proxy = lobjWebProxy
                            End If
                        End If
                    End If
                End If

                ' When pblnCalledFromFTP is False, AndAlso stops before pstrProcessName is read,
                ' so Nothing is accepted in that case.
                If (chkMasters.Checked = True AndAlso Not pblnCalledFromFTP) OrElse (pblnCalledFromFTP AndAlso pstrProcessName.Trim.ToUpper = "MASTERS") Then
                    ' Any earlier copy of the archive is deleted, clearing its read-only attribute
                    ' first, so a leftover file cannot be mistaken for a fresh download.
                    If System.IO.File.Exists(mstrFtpMastersFileName) Then
                        System.IO.File.SetAttributes(mstrFtpMastersFileName, IO.FileAttributes.Normal)
                        System.IO.File.Delete(mstrFtpMastersFileName)
                    End If
                    Try
                        ' The remote URL is the location, a slash and the archive name; the local
                        ' copy is written to that same name relative to the current directory.
                        lobjWebClient.DownloadFile(mstrHttpScriptFileLocation & "/" & mstrFtpMastersFileName, mstrFtpMastersFileName)

                        If System.IO.File.Exists(mstrFtpMastersFileName) = True Then

                            ' Attributes are reset to Normal on the archive, the live database and
                            ' the backup, so the delete and move below do not fail on read-only
                            ' files.
                            If IO.File.Exists(mstrFtpMastersFileName) Then
                                IO.File.SetAttributes(mstrFtpMastersFileName, IO.FileAttributes.Normal)
                            End If
                            If IO.File.Exists(DATABASE_FILE_MASTERS) Then
                                IO.File.SetAttributes(DATABASE_FILE_MASTERS, IO.FileAttributes.Normal)
                            End If
                            If IO.File.Exists(MASTERS_OLD_FILE) Then
                                IO.File.SetAttributes(MASTERS_OLD_FILE, IO.FileAttributes.Normal)
                            End If
                            ' The live Masters database becomes the Old backup, replacing any
                            ' earlier backup, so the extracted files can take its place.
                            If System.IO.File.Exists(DATABASE_FILE_MASTERS) Then
                                If System.IO.File.Exists(MASTERS_OLD_FILE) Then
                                    System.IO.File.Delete(MASTERS_OLD_FILE)
                                End If
                                Try
                                    System.IO.File.Move(DATABASE_FILE_MASTERS, MASTERS_OLD_FILE)
                                Catch heaven As Exception
                                    CommonDialog.MyMessage.Show("The Masters.zip have properly been downloaded, but for some reason was not unable to UnZip kindly logout and manually Unzip the file and then relogin. ", "", Me.Text, CommonDialog.CustomDialogIcons.Error)
                                    Me.Cursor = Cursors.Default
                                    Return ""
                                End Try

                            End If

                            If System.IO.File.Exists(mstrFtpMastersFileName) = True Then
                                ' Called without an argument, UnZip extracts the Masters archive;
                                ' a failed extraction marks Masters as not installed.
                                If UnZip() = False Then
                                    lblnReturnStatus = False
                                End If
                            End If
                            Me.Cursor = Cursors.Default
                            CommonDialog.MyMessage.Show("Successfully downloaded Securities/Contracts", "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Error)
                        End If
                    Catch ex As Exception
                        lblnReturnStatus = False

                        ' A 404 in the exception message is reported as the archive missing on the
                        ' server; any other failure shows the raw message.
                        If IsNothing(ex.Message) = False AndAlso ex.Message.Trim.Length > 0 AndAlso ex.Message.IndexOf("(404)") > 0 Then
                            CommonDialog.MyMessage.Show(mstrFtpMastersFileName & " Not found on the server. ", "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Error)
                        Else
                            CommonDialog.MyMessage.Show(ex.Message, "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Error)
                        End If
                        ' Restores the backup only when no live database exists, so a partly
                        ' installed file is never overwritten.
                        If System.IO.File.Exists(DATABASE_FILE_MASTERS) = False AndAlso IO.File.Exists(MASTERS_OLD_FILE) = True Then
                            System.IO.File.Move(MASTERS_OLD_FILE, DATABASE_FILE_MASTERS)
                        End If
                    End Try
                    Me.Cursor = Cursors.Default
                End If

                ' The Masters failure is recorded in the result and the flag is reset, so the
                ' Screens section below tracks its own outcome separately.
                If lblnReturnStatus = False Then
                    lstrCouldNotInstall = "Masters"
                    lblnReturnStatus = True
                End If
                Me.Cursor = Cursors.WaitCursor

                ' The Screens section mirrors Masters, except that the rename of the live database
                ' is not wrapped in its own Try; a failure there falls into the download catch,
                ' which restores the backup.
                If (chkScreens.Checked = True AndAlso Not pblnCalledFromFTP) OrElse (pblnCalledFromFTP AndAlso pstrProcessName.Trim.ToUpper = "SCREENS") Then
                    If System.IO.File.Exists(mstrFtpScreensFileName) Then
                        System.IO.File.SetAttributes(mstrFtpScreensFileName, IO.FileAttributes.Normal)
                        System.IO.File.Delete(mstrFtpScreensFileName)
                    End If
                    Try
                        lobjWebClient.DownloadFile(mstrHttpScriptFileLocation & "/" & mstrFtpScreensFileName, mstrFtpScreensFileName)
                        If System.IO.File.Exists(mstrFtpScreensFileName) = True Then
                            If IO.File.Exists(mstrFtpScreensFileName) Then
                                IO.File.SetAttributes(mstrFtpScreensFileName, IO.FileAttributes.Normal)
                            End If
                            If IO.File.Exists(DATABASE_FILE_SCREENS) Then
                                IO.File.SetAttributes(DATABASE_FILE_SCREENS, IO.FileAttributes.Normal)
                            End If
                            If IO.File.Exists(SCREENS_OLD_FILE) Then
                                IO.File.SetAttributes(SCREENS_OLD_FILE, IO.FileAttributes.Normal)
                            End If
                            If System.IO.File.Exists(DATABASE_FILE_SCREENS) = True Then
                                If System.IO.File.Exists(SCREENS_OLD_FILE) Then
                                    System.IO.File.Delete(SCREENS_OLD_FILE)
                                End If
                                System.IO.File.Move(DATABASE_FILE_SCREENS, SCREENS_OLD_FILE)
                            End If


                            If System.IO.File.Exists(mstrFtpScreensFileName) = True Then
                                ' The archive name is passed explicitly, because UnZip defaults to
                                ' the Masters archive.
                                If UnZip(mstrFtpScreensFileName) = False Then
                                    lblnReturnStatus = False
                                End If
                            End If
                            Me.Cursor = Cursors.Default
                            CommonDialog.MyMessage.Show("Successfully download ScreenFields", "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Error)
                        End If
                    Catch ex As Exception
                        lblnReturnStatus = False

                        If IsNothing(ex.Message) = False AndAlso ex.Message.Trim.Length > 0 AndAlso ex.Message.IndexOf("(404)") > 0 Then
                            CommonDialog.MyMessage.Show(mstrFtpScreensFileName & " Not found on the server. ", "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Error)
                        Else
                            CommonDialog.MyMessage.Show(ex.Message, "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Error)
                        End If
                        If System.IO.File.Exists(DATABASE_FILE_SCREENS) = False AndAlso System.IO.File.Exists(SCREENS_OLD_FILE) = True Then

                            System.IO.File.Move(SCREENS_OLD_FILE, DATABASE_FILE_SCREENS)
                        End If
                    End Try
                End If

                If lblnReturnStatus = False Then
                    ' Appended with a leading comma, so when only Screens fails the result is ",
                    ' Screens"; callers search for the word rather than compare the whole string.
                    lstrCouldNotInstall &= ", Screens"
                End If
            End If
            Me.Cursor = Cursors.Default
            btnDownload.Enabled = True

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            btnDownload.Enabled = True
            MyMessage.Show("File could not be downloaded,Kindly logout and download Masters", "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Warning)
        End Try

        Return lstrCouldNotInstall
    End Function

    ''' <summary>
    ''' Extracts every entry of a zip archive into the application's startup folder, reading in 1 KB
    ''' chunks. The archive is pstrZipFileName, or the Masters archive when that is Nothing. It
    ''' returns False, after logging, if any entry cannot be written or the stream cannot be read;
    ''' entries already extracted by then stay on disk.
    ''' </summary>
    Public Function UnZip(Optional ByVal pstrZipFileName As String = Nothing) As Boolean

        Dim lstrEntry As ZipEntry
        Dim lintByte As Integer
        Dim lobjZipInputStream As ZipInputStream
        Dim lobjFileStream As System.IO.FileStream
        Dim lobjWriteFileStream As System.IO.FileStream = Nothing
        Dim lbytData() As Byte
        ' If() with two arguments returns the first unless it is Nothing. The FileStream is opened
        ' before the Try, so a missing archive throws to the caller instead of returning False.
        lobjFileStream = New System.IO.FileStream(If(pstrZipFileName, mstrFtpMastersFileName), IO.FileMode.Open, IO.FileAccess.Read)
        lobjZipInputStream = New ZipInputStream(lobjFileStream)
        lbytData = New Byte(1023) {}
        Try
            lstrEntry = lobjZipInputStream.GetNextEntry
            Do Until lstrEntry Is Nothing
                Try
                    ' Each entry's path is checked by GetEntryTargetPath; an entry that resolves
                    ' outside the startup folder throws, and the inner catch then returns False.
                    lobjWriteFileStream = New System.IO.FileStream(GetEntryTargetPath(lstrEntry.Name), System.IO.FileMode.Create, System.IO.FileAccess.Write)
                    Do While True
                        ' Read returns 0 at the end of the current entry, and that ends the copy
                        ' loop for this entry.
                        lintByte = lobjZipInputStream.Read(lbytData, 0, lbytData.Length)
                        lobjWriteFileStream.Write(lbytData, 0, lintByte)
                        If lintByte <= 0 Then
                            Exit Do
                        End If
                    Loop
                    ' Each entry's file is closed when written, so a database just unzipped can be opened and copied at once.
                    lobjWriteFileStream.Close()
                    lstrEntry = lobjZipInputStream.GetNextEntry
                Catch ex As Exception
                    ' Stops at the first bad entry, so the entries after it are not extracted.
                    Infrastructure.Logger.WriteLog("Error while Unzipping the file " & lstrEntry.Name)
                    Return False
                End Try

            Loop
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error while unzipping the file." & ex.Message)
            Return False
        Finally
            ' Closes the zip stream, the last output file and the source file on every path,
            ' including the early Return False inside the loop.
            lobjZipInputStream.Close()
            If IsNothing(lobjWriteFileStream) = False Then
                lobjWriteFileStream.Close()
            End If

            lobjFileStream.Close()

        End Try
        Return True

    End Function

    ''' <summary>
    ''' Resolves a zip entry name to a full path under the startup folder and throws IOException if
    ''' it would land anywhere else. The base gets a trailing separator first, so a sibling folder
    ''' whose name merely begins the same way cannot pass the prefix test. For example, with base
    ''' C:\App\, the entry "db\x.db" gives C:\App\db\x.db and is accepted, while "..\x.db" resolves
    ''' to C:\x.db and is rejected.
    ''' </summary>
    Private Function GetEntryTargetPath(ByVal pstrEntryName As String) As String
        Dim lstrBaseFolder As String = System.IO.Path.GetFullPath(System.Windows.Forms.Application.StartupPath)
        If Not lstrBaseFolder.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString()) Then
            lstrBaseFolder &= System.IO.Path.DirectorySeparatorChar
        End If
        Dim lstrTarget As String = System.IO.Path.GetFullPath(System.IO.Path.Combine(lstrBaseFolder, pstrEntryName))
        If Not lstrTarget.StartsWith(lstrBaseFolder, StringComparison.OrdinalIgnoreCase) Then
            Throw New System.IO.IOException("Zip entry is outside the application folder: " & pstrEntryName)
        End If
        Return lstrTarget
    End Function

    ''' <summary>
    ''' Partial download: DownloadScript does the work with the shared GetDataForStocks instance;
    ''' this method only turns an exception into a warning and resets the cursor and button.
    ''' </summary>
    Private Sub DeltaDownload()
        Try
            Dim lobjScript As New DownloadScript(mobjGetDataForStocks)
            lobjScript.DeltaDownloadSecuritiesAndContracts()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            btnDownload.Enabled = True
            MyMessage.Show(ex.Message, "", GUI.Constants.MY_TITLE, CommonDialog.CustomDialogIcons.Warning)
        End Try
    End Sub


    ''' <summary>
    ''' Download Scripts 
    ''' </summary>
    <System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.Demand, ControlThread:=True)>
    Public Function DownloadScripts(ByVal pblnMasters As Boolean, _
                                    ByVal pblnScreens As Boolean, _
                                    Optional ByVal pintDownloadType As DOWNLOAD_TYPE = DOWNLOAD_TYPE.Ftp) As Boolean

        If pintDownloadType = DOWNLOAD_TYPE.Ftp Then
            optFtp.Checked = True
        ElseIf pintDownloadType = DOWNLOAD_TYPE.Http Then
            optHttp.Checked = True
        ElseIf pintDownloadType = DOWNLOAD_TYPE.Partial Then
            optPartial.Checked = True
        End If
        chkMasters.Checked = pblnMasters
        chkScreens.Checked = pblnScreens
        btnDownload_Click(Me, New System.EventArgs)

        Return False
    End Function

    Private Delegate Sub del_ShowDownLoadRate(ByVal pintDownloadRate As Integer, ByVal pstrMsg As String, ByVal pstrFileName As String)
    Private Delegate Sub del_ShowDownloadStatus(ByVal pblnStatus As Boolean, ByVal pstrMsg As String, ByVal pstrFileName As String)
    <System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.Demand, ControlThread:=True)>
    Private Sub GetMastersFileByFTP(ByVal pstrServerName As String, ByVal pstrUserName As String, ByVal pstrPassword As String, ByVal pstrFTPPath As String, ByVal pstrFileName As String, ByRef pstrReturnMessage As String)

        Try
            ' The zero and Application.StartupPath go to clsFTP as given; the form only reacts to
            ' the events wired below.
            Dim lobjMastersFTP As New clsFTP(pstrServerName, pstrFTPPath, pstrUserName, pstrPassword, 0, pstrFileName, Application.StartupPath)

            ' Registered before the transfer starts, so DisposeFTPDownloadObj can dispose it even
            ' if the form closes mid-download.
            mFTPObjCol.Add("MasterFiles", lobjMastersFTP)
            AddHandler lobjMastersFTP.EInitialize, AddressOf Me.ShowPbar
            AddHandler lobjMastersFTP.EShowDownLoadRate, AddressOf Me.ShowDownLoadRate
            AddHandler lobjMastersFTP.EShowDownLoadStatus, AddressOf Me.ShowDownloadStatus
            AddHandler lobjMastersFTP.EDisableAbortDownload, AddressOf Me.DisableAbortDownload
            ' A Completed event closes the form through CloseForm, on any outcome the event
            ' carries.
            AddHandler lobjMastersFTP.Completed, AddressOf Me.CloseForm
            AddHandler lobjMastersFTP.DownloadRunning, AddressOf Me.Download_Running
            ' Starts the transfer; clsFTP then reports back through the progress, status and
            ' completion events.
            lobjMastersFTP.GetFTPFile()

        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in Prive GetMastersFileByFTP : " & ex.Message)
        End Try

    End Sub

    <System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.Demand, ControlThread:=True)>
    Private Sub GetScreensFileByFTP(ByVal pstrServerName As String, ByVal pstrUserName As String, ByVal pstrPassword As String, ByVal pstrFTPPath As String, ByVal pstrFileName As String, ByRef pstrReturnMessage As String)
        Dim lobjScreensFTP As clsFTP = Nothing

        Try

            If lobjScreensFTP Is Nothing = False Then
                lobjScreensFTP.Dispose()
                lobjScreensFTP = Nothing
            End If
            ' Same wiring as Masters under the key "ScreensFiles", without the DownloadRunning
            ' handler.
            lobjScreensFTP = New clsFTP(pstrServerName, pstrFTPPath, pstrUserName, pstrPassword, 0, pstrFileName, Application.StartupPath)


            mFTPObjCol.Add("ScreensFiles", lobjScreensFTP)
            AddHandler lobjScreensFTP.EInitialize, AddressOf Me.ShowPbar
            AddHandler lobjScreensFTP.EShowDownLoadRate, AddressOf Me.ShowDownLoadRate
            AddHandler lobjScreensFTP.EShowDownLoadStatus, AddressOf Me.ShowDownloadStatus
            AddHandler lobjScreensFTP.EDisableAbortDownload, AddressOf Me.DisableAbortDownload
            AddHandler lobjScreensFTP.Completed, AddressOf Me.CloseForm
            lobjScreensFTP.GetFTPFile()

        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in GetScreensFileByFTP : " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Handles the clsFTP start event: it hides the Download button, enlarges the form and shows
    ''' the progress panel for whichever file the name matches. A name matching neither file only
    ''' hides the button.
    ''' </summary>
    Private Sub ShowPbar(ByVal pstrFileName As String)
        If Me.InvokeRequired Then
            Dim d As New del_ShowPbar(AddressOf ShowPbar)
            Dim loRet As IAsyncResult
            loRet = Me.BeginInvoke(d, New Object() {pstrFileName})
            While Not loRet.IsCompleted
                System.Threading.Thread.Sleep(5)
            End While
            Me.EndInvoke(loRet)
            Return
        Else
            btnDownload.Visible = False

            Select Case UCase(pstrFileName)
                Case UCase(MastersFileName)
                    ' Masters and Screens use separate panels at fixed positions, so both progress
                    ' bars can show together in the 250-pixel-high form.
                    Me.Height = 250
                    lblMstrsDownloadStatus.Visible = False
                    pnlMastersDownload.Location = New Point(6, 153)
                    pnlMastersDownload.Visible = True
                    lblMastersDownload.Visible = True
                    pbarMastersDownload.Visible = True
                    lblMastersDownload.Text = "Initializing...."

                Case UCase(ScreensFileName)
                    Me.Height = 250
                    lblScreensDownloadStatus.Visible = False
                    pnlScreensDownload.Location = New Point(6, 185)
                    pnlScreensDownload.Visible = True
                    lblScreensDownload.Visible = True
                    pbarScreensDownload.Visible = True
                    lblScreensDownload.Text = "Initializing...."
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Shows percentage progress for the matching file; pstrMsg is appended right after "%
    ''' completed" with no separator.
    ''' </summary>
    Private Sub ShowDownLoadRate(ByVal pintDownloadRate As Integer, ByVal pstrMsg As String, ByVal pstrFileName As String)

        If Me.InvokeRequired Then
            Dim d As New del_ShowDownLoadRate(AddressOf ShowDownLoadRate)
            Dim loRet As IAsyncResult
            loRet = Me.BeginInvoke(d, New Object() {pintDownloadRate, pstrMsg, pstrFileName})
            While Not loRet.IsCompleted
                System.Threading.Thread.Sleep(5)
            End While
            Me.EndInvoke(loRet)
            Return
        End If
        Select Case UCase(pstrFileName)
            Case UCase(MastersFileName)
                lblMastersDownload.Text = "Masters File: " & pintDownloadRate & "% completed" & pstrMsg
                ' The rate goes straight into the ProgressBar, whose setter throws when the value
                ' is outside the bar's Minimum to Maximum range.
                pbarMastersDownload.Value = pintDownloadRate
            Case UCase(ScreensFileName)
                lblScreensDownload.Text = "Screens File: " & pintDownloadRate & "% completed" & pstrMsg
                pbarScreensDownload.Value = pintDownloadRate
        End Select
    End Sub

    <System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.Demand, ControlThread:=True)>
    Private Sub ShowDownloadStatus(ByVal pblnStatus As Boolean, ByVal pstrMsg As String, ByVal pstrFileName As String)
        If Me.InvokeRequired Then
            Dim d As New del_ShowDownloadStatus(AddressOf ShowDownloadStatus)
            Dim loRet As IAsyncResult
            loRet = Me.BeginInvoke(d, New Object() {pblnStatus, pstrMsg, pstrFileName})
            While Not loRet.IsCompleted
                System.Threading.Thread.Sleep(5)
            End While
            Me.EndInvoke(loRet)
            Return
        Else
            Try
                Select Case UCase(pstrFileName)
                    Case UCase(MastersFileName)
                        pnlMastersDownload.Visible = False
                        lblMstrsDownloadStatus.Visible = True
                        lblMstrsDownloadStatus.Location = New Point(47, 160)
                        'Exception Handler
                        If Not pblnStatus Then
                            ' This call is synchronous on the UI thread, so the status event does
                            ' not return until the HTTP fallback has finished.
                            Dim strHttpExceptionMsg As String = HTTPDownload(True, "MASTERS")
                            If strHttpExceptionMsg.IndexOf("Masters") > -1 Then
                                lblMstrsDownloadStatus.ForeColor = Color.Red
                                lblMstrsDownloadStatus.Text = "Error Occured While Downloading Masters File "
                                ' After a Masters error, the status is set to True, so the closing
                                ' logic below treats Masters as reported successful; the Screens
                                ' branch keeps False.
                                pblnStatus = True
                            End If

                        Else
                            ' The box is disabled so that FTPDownload skips this file on a later
                            ' retry.
                            chkMasters.Enabled = False
                            lblMstrsDownloadStatus.ForeColor = Color.Blue
                            lblMstrsDownloadStatus.Text = "Successfully Downloaded Masters File"
                        End If
                        mblnMstrsDownloadStatus = pblnStatus
                        mintStatusCnt = mintStatusCnt + 1

                    Case UCase(ScreensFileName)
                        pnlScreensDownload.Visible = False
                        lblScreensDownloadStatus.Visible = True
                        lblScreensDownloadStatus.Location = New Point(47, 190)
                        If Not pblnStatus Then
                            Dim strHttpExceptionMsg As String = HTTPDownload(True, "SCREENS")
                            If strHttpExceptionMsg.IndexOf("Screens") > -1 Then
                                lblScreensDownloadStatus.ForeColor = Color.Red
                                lblScreensDownloadStatus.Text = "Error Occured While Downloading Screens File "
                            End If
                        Else
                            chkScreens.Enabled = False
                            lblScreensDownloadStatus.ForeColor = Color.Blue
                            lblScreensDownloadStatus.Text = "Successfully Downloaded Screens File"
                        End If
                        mblnScreensDownloadStatus = pblnStatus
                        mintStatusCnt = mintStatusCnt + 1
                End Select

                ' Example with both files: Masters succeeds (count 1, Screens flag still False),
                ' so only Cancel is re-enabled. Screens then fails (count 2), so the Download
                ' button returns and a retry fetches only Screens. If Screens succeeded instead,
                ' both flags would be True and the form would close.
                If mintFileCount = 2 Then 'evaluate both files
                    If mblnMstrsDownloadStatus = True AndAlso mblnScreensDownloadStatus = True Then 'file download success
                        Me.Close()
                    ElseIf mintStatusCnt = 2 Then
                        btnDownload.Enabled = True
                        btnDownload.Visible = True
                        btnCancel.Enabled = True
                    Else
                        btnCancel.Enabled = True
                    End If
                End If
                ' With one file, its own status decides: success closes the form, and a failure,
                ' as the only report, restores the Download button.
                If mintFileCount = 1 Then
                    If pblnStatus = True Then
                        Me.Close()
                    ElseIf mintStatusCnt = 1 Then
                        btnDownload.Enabled = True
                        btnDownload.Visible = True
                        btnCancel.Enabled = True

                    End If

                End If
            Catch ex As Exception
                ' Any error while updating the status is logged, not rethrown, so it never reaches
                ' clsFTP's event-raising code.
                Infrastructure.Logger.WriteLog("Error while Downloading " & pstrFileName & " " & ex.Message.ToString)
            End Try
        End If
    End Sub

    Private Delegate Sub del_DisableAbortDownload()

    ''' <summary>
    ''' Disables Cancel when clsFTP signals that the transfer can no longer be aborted; it runs on
    ''' the UI thread.
    ''' </summary>
    Private Sub DisableAbortDownload()
        If Me.InvokeRequired Then
            Dim d As New del_DisableAbortDownload(AddressOf DisableAbortDownload)
            Dim loRet As IAsyncResult
            loRet = Me.BeginInvoke(d, New Object() {})
            While Not loRet.IsCompleted
                System.Threading.Thread.Sleep(5)
            End While
            Me.EndInvoke(loRet)
            Return
        Else
            btnCancel.Enabled = False
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every close path, including Cancel, success and the Completed event, disposes the clsFTP
    ''' objects here.
    ''' </summary>
    Private Sub frmDeltaDownload_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        DisposeFTPDownloadObj()
    End Sub

    ''' <summary>
    ''' Disposes each clsFTP in the table and empties it; errors are swallowed so they cannot stop
    ''' the form from closing.
    ''' </summary>
    Private Sub DisposeFTPDownloadObj()
        Dim lstrKey As String
        Try
            If Not mFTPObjCol Is Nothing And mFTPObjCol.Count <> 0 Then
                For Each lstrKey In mFTPObjCol.Keys

                    CType(mFTPObjCol(lstrKey), clsFTP).Dispose()

                Next
            End If
            mFTPObjCol.Clear()
        Catch ex As System.Exception

        End Try
    End Sub

    Private Delegate Sub del_closeform()
    ''' <summary>
    ''' Completed-event handler that closes the form on the UI thread, with the same BeginInvoke and
    ''' poll pattern as the other handlers.
    ''' </summary>
    Private Sub CloseForm()
        If Me.InvokeRequired Then
            Dim d As New del_closeform(AddressOf CloseForm)
            Dim loRet As IAsyncResult
            loRet = Me.BeginInvoke(d, New Object() {})
            While Not loRet.IsCompleted
                System.Threading.Thread.Sleep(5)
            End While
            Me.EndInvoke(loRet)
            Return
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Handler for the Masters download's DownloadRunning event; its body is empty, so the event
    ''' has no effect on the form.
    ''' </summary>
    Private Sub Download_Running(ByVal pblnStatus As Boolean, ByVal pblnIsthroughExeption As Boolean)

    End Sub

    Private Delegate Sub del_ShowMEssageBox(ByVal MessageText As String, ByVal Title As String, ByVal MessageHeading As String, ByVal Icon As CustomDialogIcons)
    ''' <summary>
    ''' Shows a CommonDialog message on the UI thread, blocking the calling thread until the dialog
    ''' has been dismissed.
    ''' </summary>
    Private Sub ShowMessage(ByVal MessageText As String, ByVal Title As String, ByVal MessageHeading As String, ByVal Icon As CustomDialogIcons)

        If Me.InvokeRequired Then
            Dim d As New del_ShowMEssageBox(AddressOf ShowMessage)
            Dim loRet As IAsyncResult
            loRet = Me.BeginInvoke(d, New Object() {MessageText, Title, MessageHeading, Icon})
            While Not loRet.IsCompleted
                System.Threading.Thread.Sleep(5)
            End While
            Me.EndInvoke(loRet)
            Return

        Else
            CommonDialog.MyMessage.Show(MessageText, Title, MessageHeading, Icon)
        End If

    End Sub


End Class
