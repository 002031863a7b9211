' Downloads a file from an FTP server into memory, writes it to disk and extracts its zip entries
' under the application's startup folder, reporting progress and outcome through events. A
' download first asks the server for the file size with SIZE, then streams the file with RETR in 1
' KB reads and raises a percentage after each read. The bytes collect in the shared downloadedData
' field, which SaveDownloadedData writes out before calling UnZip. The overload that takes a
' BackgroundWorker also reports progress to it and, when FTP fails, falls back to HTTPDownload,
' which fetches the same file name over HTTP and unzips it the same way. Whether FTP uses SSL is
' read from the UseSecureFTP application setting, and a shared helper downloads any file over HTTP
' without unzipping it.
Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports System.Windows
Imports Infrastructure.Logger
Imports GUI.Constants
Imports System.Configuration
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.GZip
Imports ICSharpCode.SharpZipLib.Core
Imports CommonDialog


''' <summary>
''' Instances are built either with the full constructor, which fills every connection field, or
''' with the empty one, after which the properties must be set before GetFTPFile; of the download
''' methods, only the parameterless one reads these fields.
''' </summary>
Public Class clsFTP
    Implements IDisposable
    ''' <summary>
    ''' Remote host name - what IP to connect
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_sRemoteHost As String

    ''' <summary>
    ''' Remote path - what directory path to use
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_sRemotePath As String

    ''' <summary>
    ''' Remote user - what user name to use
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_sRemoteUser As String
    ''' <summary>
    ''' Name of the file that we want to download
    ''' </summary>
    Dim m_FileName As String
    ' path where we will save the file
    Dim m_AppPath As String
    ''' <summary>
    ''' Password - what password for the user
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_sRemotePassword As String

    ''' <summary>
    ''' Mes - variable to hold any message returned from called function
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_sMess As String

    ''' <summary>
    ''' Remote port - what port to use for the connection. 
    ''' By default, FTP uses port 21
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_iRemotePort As Integer

    ''' <summary>
    ''' Bytes transferred - private variable to hold the number of
    ''' bytes transfered during the file transfer (put or get)
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_iBytes As Integer

    ''' <summary>
    ''' Socket - internal
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_objClientSocket As Sockets.Socket

    ''' <summary>
    ''' Return value - if retval > 0 then SEND and resend the command
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_iRetValue As Integer

    ''' <summary>
    ''' Login flag - if True then we have logged in, otherwise 
    ''' we are not logged in (false). Just because we login, this does
    ''' not mean that we will be automagically allowed to upload
    ''' or download. The login flag does not account for siutation
    ''' where we get kicked off or the conenction is otherwise reset.
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_bLoggedIn As Boolean

    ''' <summary>
    ''' Same as with Mes, just a temp variable for return messages.
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_sMes As String

    ''' <summary>
    ''' Reply variable from the FTP server - a reply consists of
    ''' a numeric code and a human readable description (text). 
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_sReply As String

    Public Const BLOCK_SIZE As Integer = 512
    ''' <summary>
    ''' VB array bounds are inclusive, so this holds BLOCK_SIZE + 1 = 513 bytes.
    ''' </summary>
    Dim m_aBuffer(BLOCK_SIZE) As [Byte]
    Dim ASCII As Text.Encoding = Text.Encoding.ASCII
    Public flag_bool As Boolean

    Private m_sMessageString As String

    ''' <summary>
    ''' Set only by ReadSecureFTPFlag; while it is False, FTP requests from the property-based
    ''' download go out without SSL.
    ''' </summary>
    Private mblnUseSecureFTP As Boolean

    Dim mthDownload As Threading.Thread

    ''' <summary>
    ''' Filled with the whole file by a download method and read by SaveDownloadedData; each
    ''' download resets it to an empty array first, so one file's bytes never carry over into the
    ''' next.
    ''' </summary>
    Private downloadedData() As Byte
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks = Nothing

    ''' <summary>
    ''' Used by HTTPDownload only when the default proxy has an address and the proxy user name is
    ''' non-blank.
    ''' </summary>
    Private mstrProxyPassword As String = ""
    Private mstrProxyUser As String = ""

#Region " New()"

    ''' <summary>
    ''' Create a new FTP client instance
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal sRemoteHost As String, ByVal sRemotePath As String, _
                   ByVal sRemoteUser As String, ByVal sRemotePassword As String, _
                    ByVal iRemotePort As Integer, ByVal sRemoteFileName As String, _
                   ByVal sAppPath As String)

        ' Set remote host, path and user
        m_sRemoteHost = sRemoteHost
        m_sRemotePath = sRemotePath
        m_sRemoteUser = sRemoteUser
        m_sRemotePassword = sRemotePassword
        m_sMessageString = ""

        ' If port is not specified, we will use the default value of 21
        If iRemotePort > 0 Then
            m_iRemotePort = iRemotePort
        Else
            m_iRemotePort = 21
        End If


        ' Set logged in to false, we just created the connection
        ' so not logged in yet
        m_bLoggedIn = False

        m_FileName = sRemoteFileName
        m_AppPath = sAppPath

        ' The SSL flag is read here, so an instance made with the parameterless constructor keeps
        ' it False unless ReadSecureFTPFlag is called separately.
        ReadSecureFTPFlag()
    End Sub


    Public Sub New()

    End Sub

    ''' <summary>
    ''' AppSettingsReader throws when the UseSecureFTP key is missing or is not a Boolean; the
    ''' exception is logged and the flag keeps its previous value, which is False on a new instance.
    ''' </summary>
    Public Sub ReadSecureFTPFlag()
        Try
            Dim objAppSettingsReader As New System.Configuration.AppSettingsReader()
            mblnUseSecureFTP = CType(objAppSettingsReader.GetValue _
               ("UseSecureFTP", GetType(System.Boolean)), Boolean)
        Catch ex As Exception
            WriteLog("Error while reading UseSecureFTP from config file." & ex.Message)

        End Try

    End Sub

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' EInitialize fires once the size is known; EShowDownLoadRate fires after each read with a
    ''' percentage, or -1 when FTP fails; EShowDownLoadStatus carries the final outcome;
    ''' DownloadRunning brackets extraction, and its second argument is True when an exception ended
    ''' it.
    ''' </summary>
    Public Event EInitialize(ByVal pstrFileName As String)
    Public Event EShowDownLoadRate(ByVal pstrDownloadRate As Int32, ByVal pstrBtyesRecvd As String, ByVal pstrFileName As String)
    Public Event EShowDownLoadStatus(ByVal pblnStatus As Boolean, ByVal pstrMsg As String, ByVal pstrFileName As String)
    Public Event EDisableAbortDownload()
    Public Event Completed()
    Public Event DownloadRunning(ByVal pblnStatus As Boolean, ByVal pblnIsthroughExeption As Boolean)

    ''' <summary>
    ''' Name of the FTP host
    ''' </summary>
    '''<remarks></remarks>
    Public Property RemoteHostFTPServer() As String
        Get
            Return m_sRemoteHost
        End Get
        Set(ByVal value As String)
            m_sRemoteHost = value
        End Set
    End Property

    ''' <summary>
    ''' Return remote port to use
    ''' </summary>
    '''<remarks></remarks>
    Public Property RemotePort() As Integer
        Get
            Return m_iRemotePort
        End Get
        Set(ByVal Value As Integer)
            m_iRemotePort = Value
        End Set
    End Property

    ''' <summary>
    ''' Return remote path
    ''' </summary>
    '''<remarks></remarks>
    Public Property RemotePath() As String
        Get
            Return m_sRemotePath
        End Get
        Set(ByVal Value As String)
            m_sRemotePath = Value
        End Set
    End Property

    ''' <summary>
    ''' Get remote password to use
    ''' </summary>
    '''<remarks></remarks>
    Public Property RemotePassword() As String
        Get
            Return m_sRemotePassword
        End Get
        Set(ByVal Value As String)
            m_sRemotePassword = Value
        End Set
    End Property

    ''' <summary>
    ''' Get remote user to use
    ''' </summary>
    '''<remarks></remarks>
    Public Property RemoteUser() As String
        Get
            Return m_sRemoteUser
        End Get
        Set(ByVal Value As String)
            m_sRemoteUser = Value
        End Set
    End Property

    ''' <summary>
    ''' Name of the FTP file to be downloaded
    ''' </summary>
    '''<remarks></remarks>
    Public Property RemoteFileName() As String
        Get
            Return m_FileName
        End Get
        Set(ByVal Value As String)
            m_FileName = Value
        End Set
    End Property

    ''' <summary>
    ''' Directory where file will be downloaded
    ''' </summary>
    '''<remarks></remarks>
    Public Property ApplicationPath() As String
        Get
            Return m_AppPath
        End Get
        Set(ByVal Value As String)
            m_AppPath = Value
        End Set
    End Property

    Public Property MessageString() As String
        Get
            Return m_sMessageString
        End Get
        Set(ByVal value As String)
            m_sMessageString = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Runs the property-based FTP download on the calling thread and returns only after the
    ''' transfer, save and extraction have finished or failed.
    ''' </summary>
    Public Sub GetFTPFile()
        Me.downloadFileTroughFtp()
    End Sub

#Region " FTP Subs  "

    ''' <summary>
    ''' Takes host, file and credentials from the instance properties and reports through events
    ''' only; an exception from sizing, transfer, saving or opening the archive becomes a failed
    ''' EShowDownLoadStatus, with no retry and no HTTP fallback.
    ''' </summary>
    Public Sub downloadFileTroughFtp()
        Dim contentLen As Int32, memStream As MemoryStream, downStream As Stream = Nothing, ftpResponse As FtpWebResponse = Nothing

        downloadedData = New Byte() {}

        Try

            If (Not Me.RemoteHostFTPServer.Contains("//")) Then
                Me.RemoteHostFTPServer = "ftp://" & Me.RemoteHostFTPServer
            End If

            Dim reqFTP As FtpWebRequest = TryCast(WebRequest.Create(Me.RemoteHostFTPServer & "/" & Me.RemoteFileName), FtpWebRequest)
            ' SIZE asks the server only for the file length, which becomes the denominator of
            ' every progress percentage below.
            reqFTP.Method = "SIZE"
            reqFTP.Credentials = New NetworkCredential(Me.RemoteUser, Me.RemotePassword)
            reqFTP.EnableSsl = mblnUseSecureFTP
            reqFTP.UsePassive = True
            reqFTP.UseBinary = True
            reqFTP.KeepAlive = True
            Using sizeResponse As WebResponse = reqFTP.GetResponse()
                ' CInt throws an overflow for files above Integer.MaxValue bytes, and that
                ' exception ends up in the Catch below.
                contentLen = CInt(sizeResponse.ContentLength)
            End Using
            ' Raised only after sizing succeeds, so listeners know the transfer is about to start.
            RaiseEvent EInitialize(Me.RemoteFileName)

            Dim downloaded As Integer = 0

            reqFTP = TryCast(WebRequest.Create(Me.RemoteHostFTPServer & "/" & Me.RemoteFileName), FtpWebRequest)
            ' A fresh request is needed because an FtpWebRequest can be sent only once; this one
            ' uses active mode and closes its control connection afterwards, unlike the SIZE
            ' request.
            reqFTP.Method = "RETR"
            reqFTP.Credentials = New NetworkCredential(Me.RemoteUser, Me.RemotePassword)
            reqFTP.EnableSsl = mblnUseSecureFTP
            reqFTP.UsePassive = False
            reqFTP.UseBinary = True
            reqFTP.KeepAlive = False

            ftpResponse = TryCast(reqFTP.GetResponse(), FtpWebResponse)
            downStream = ftpResponse.GetResponseStream()


            memStream = New MemoryStream()
            Dim buffer(1023) As Byte
            Dim bytesRead As Int32

            Dim DownloadRate As Integer

            While (True)
                ' The transfer runs on the caller's thread, so pumping Windows messages on each
                ' pass keeps a form responsive and lets event handlers repaint.
                System.Windows.Forms.Application.DoEvents()
                bytesRead = downStream.Read(buffer, 0, buffer.Length)
                ' A zero-byte read marks the end of the stream; Completed fires before the data is
                ' saved or unzipped.
                If bytesRead = 0 Then
                    RaiseEvent Completed()
                    System.Windows.Forms.Application.DoEvents()
                    Exit While
                End If

                memStream.Write(buffer, 0, bytesRead)
                downloaded += bytesRead
                ' Percentage of the reported size, computed in floating point and rounded by CInt:
                ' 512 of 2048 bytes gives 25, and 1023 of 2048 gives 49.95, which rounds to 50.
                DownloadRate = CInt(CLng(downloaded) * 100 / contentLen)
                RaiseEvent EShowDownLoadRate(DownloadRate, String.Empty, Me.RemoteFileName)
            End While

            ' The whole file stays in memory until SaveDownloadedData writes it out.
            downloadedData = memStream.ToArray()

            downStream.Close()
            memStream.Close()
            ftpResponse.Close()
            ' Reached only when the loop ended normally; the file is written under its remote name
            ' and then unzipped.
            SaveDownloadedData(Me.RemoteFileName)
        Catch ex As Exception
            RaiseEvent EShowDownLoadStatus(False, "Error While Downloading ", Me.RemoteFileName)
        Finally
            ' Closing again here covers the case where an exception skipped the closes above.
            If Not downStream Is Nothing Then downStream.Close()
            If Not ftpResponse Is Nothing Then ftpResponse.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Only suppresses finalization; it closes nothing, since each download method opens and closes
    ''' its own streams.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            GC.SuppressFinalize(Me)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same SIZE-then-RETR sequence, but host, file and credentials come in as arguments, EnableSsl
    ''' is left unset, progress also goes to the optional BackgroundWorker, and any failure falls
    ''' back to HTTPDownload from HttpFileLocation.
    ''' </summary>
    Public Sub downloadFileTroughFtp(ByVal FTPAddress As String, ByVal filename As String, ByVal username As String, ByVal password As String, ByVal worker As BackgroundWorker, ByVal HttpFileLocation As String)
        Dim contentLen As Int32, memStream As MemoryStream, downStream As Stream = Nothing, ftpResponse As FtpWebResponse = Nothing

        downloadedData = New Byte() {}

        Try

            ' The prefix is added only to the local argument, so RemoteHostFTPServer stays
            ' unchanged.
            If (Not FTPAddress.Contains("//")) Then
                FTPAddress = "ftp://" & FTPAddress
            End If

            Dim reqFTP As FtpWebRequest = TryCast(WebRequest.Create(FTPAddress & "/" & filename), FtpWebRequest)
            reqFTP.Method = "SIZE"
            reqFTP.Credentials = New NetworkCredential(username, password)
            reqFTP.UsePassive = True
            reqFTP.UseBinary = True
            reqFTP.KeepAlive = True
            Using sizeResponse As WebResponse = reqFTP.GetResponse()
                contentLen = CInt(sizeResponse.ContentLength)
            End Using

            Dim downloaded As Integer = 0

            reqFTP = TryCast(WebRequest.Create(FTPAddress & "/" & filename), FtpWebRequest)
            reqFTP.Method = "RETR"
            reqFTP.Credentials = New NetworkCredential(username, password)
            reqFTP.UsePassive = False
            reqFTP.UseBinary = True
            reqFTP.KeepAlive = False

            ftpResponse = TryCast(reqFTP.GetResponse(), FtpWebResponse)
            downStream = ftpResponse.GetResponseStream()


            memStream = New MemoryStream()
            Dim buffer(1023) As Byte
            Dim bytesRead As Int32

            Dim DownloadRate As Integer

            While (True)
                bytesRead = downStream.Read(buffer, 0, buffer.Length)
                If bytesRead = 0 Then
                    ' Completion is reported as 100 to both the worker and the event; in this
                    ' overload the event carries empty strings instead of the file name.
                    If Not worker Is Nothing Then worker.ReportProgress(100)
                    RaiseEvent EShowDownLoadRate(100, "", "")
                    Exit While
                End If

                memStream.Write(buffer, 0, bytesRead)
                downloaded += bytesRead
                DownloadRate = CInt(CLng(downloaded) * 100 / contentLen)
                RaiseEvent EShowDownLoadRate(DownloadRate, "", "")
                If Not worker Is Nothing Then worker.ReportProgress(DownloadRate)
            End While

            downloadedData = memStream.ToArray()

            downStream.Close()
            memStream.Close()
            ftpResponse.Close()
            SaveDownloadedData(filename)
        Catch ex As Exception
            ' -1 signals the FTP failure to listeners before the HTTP attempt, whose own result
            ' follows as later progress reports.
            RaiseEvent EShowDownLoadRate(-1, "", "")
            If Not worker Is Nothing Then worker.ReportProgress(-1)
            'this is to attempt an HTTP download if the FTP download fails.
            HTTPDownload(filename, HttpFileLocation, worker)
        Finally
            If Not downStream Is Nothing Then downStream.Close()
            If Not ftpResponse Is Nothing Then ftpResponse.Close()
        End Try

        username = String.Empty
        password = String.Empty
    End Sub

    ''' <summary>
    ''' Writes downloadedData to sFilename, replacing any existing file, then unzips it with a 1 KB
    ''' buffer; when there is no data it shows an information message instead and extracts nothing.
    ''' </summary>
    Private Sub SaveDownloadedData(ByVal sFilename As String)
        If Not downloadedData Is Nothing AndAlso downloadedData.Length <> 0 Then

            System.Windows.Forms.Application.DoEvents()
            ' The Using block closes the file before UnZip reopens it for reading.
            Using downloadedFile As New FileStream(sFilename, FileMode.Create)
                downloadedFile.Write(downloadedData, 0, downloadedData.Length)
            End Using

            Me.UnZip(sFilename, "", 1024)
        Else
            CommonDialog.MyMessage.Show("No File was Downloaded Yet !!!", MY_TITLE, "File Downloading", CommonDialog.CustomDialogIcons.Information)
        End If
    End Sub

    ''' <summary>
    ''' Packs one file into a new zip archive at DstFile, holding a single entry named after the
    ''' source file without its folder.
    ''' </summary>
    Public Shared Sub Zip(ByVal SrcFile As [String], ByVal DstFile As [String], ByVal BufferSize As Integer)
        Dim fsIn As New FileStream(SrcFile, FileMode.Open, FileAccess.Read)
        Dim fsOut As New FileStream(DstFile, FileMode.Create, FileAccess.Write)

        Dim ZipStream As New ZipOutputStream(fsOut)
        ' Upper bound BufferSize - 1 gives exactly BufferSize bytes.
        Dim Buffer As Byte() = New Byte(BufferSize - 1) {}

        Dim objZipEntry As New ZipEntry(Path.GetFileName(SrcFile))
        ZipStream.PutNextEntry(objZipEntry)
        Dim Read As Integer
        Do
            Read = fsIn.Read(Buffer, 0, Buffer.Length)
            ZipStream.Write(Buffer, 0, Read)
        Loop Until Read <= 0
        ' Closing the zip stream writes the archive's central directory, which a reader needs
        ' before it can list the entry.
        ZipStream.Close()
        fsOut.Close()
        fsIn.Close()
    End Sub

    ''' <summary>
    ''' Extracts each entry of SrcFile under the application's startup folder, keeping its relative
    ''' path, raises DownloadRunning at the start and end, and raises EShowDownLoadStatus with the
    ''' outcome.
    ''' </summary>
    Public Sub UnZip(ByVal SrcFile As [String], ByVal DstFile As [String], ByVal BufferSize As Integer)
        ' These two opens sit outside the Try, so a missing or locked source file throws to the
        ' caller without any event.
        Dim fsIn As New FileStream(SrcFile, FileMode.Open, FileAccess.Read)
        Dim ZipStream As New ZipInputStream(fsIn)
        Dim fsOut As FileStream = Nothing
        Try
            RaiseEvent DownloadRunning(True, False)
            Dim Buffer As Byte() = New Byte(BufferSize - 1) {}

            Dim objZipEntry As ZipEntry = ZipStream.GetNextEntry()

            While objZipEntry IsNot Nothing
                Try
                    ' GetExtractPath throws for an entry whose path would land outside the startup
                    ' folder; the Catch below then stops the extraction.
                    Dim sOutPath As String = GetExtractPath(System.Windows.Forms.Application.StartupPath, objZipEntry.Name)
                    ' Parent folders are created first so that nested entries can be written; for
                    ' a directory entry such as 'sub/' this creates the folder itself.
                    Directory.CreateDirectory(Path.GetDirectoryName(sOutPath))
                    If objZipEntry.IsDirectory Then
                        ' The stream must advance before Continue, otherwise the loop would see
                        ' the same entry forever.
                        objZipEntry = ZipStream.GetNextEntry()
                        Continue While
                    End If
                    fsOut = New FileStream(sOutPath, FileMode.Create, FileAccess.Write)
                    Dim Read As Integer
                    Do
                        ' ZipInputStream.Read returns the current entry's decompressed bytes and
                        ' returns 0 at the entry's end.
                        Read = ZipStream.Read(Buffer, 0, Buffer.Length)
                        fsOut.Write(Buffer, 0, Read)
                    Loop Until Read <= 0
                    ' Each entry's file is closed when written, so a database just unzipped can be opened and copied at once.
                    fsOut.Close()
                    objZipEntry = ZipStream.GetNextEntry()
                Catch ex As Exception
                    RaiseEvent DownloadRunning(False, True)
                    RaiseEvent EShowDownLoadStatus(False, "Problem in unzipping the master file", SrcFile)
                    WriteLog("Error while Unzipping the file " & objZipEntry.Name)
                    Return
                End Try
            End While
            If Not ZipStream Is Nothing Then
                ZipStream.Close()
            End If
            If Not fsOut Is Nothing Then
                fsOut.Close()
            End If
            If Not fsIn Is Nothing Then
                fsIn.Close()
            End If
            ' Clearing attributes such as read-only on the extracted database lets later code
            ' overwrite it or open it for writing.
            If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\masters.db") Then
                System.IO.File.SetAttributes(System.Windows.Forms.Application.StartupPath & "\masters.db", FileAttributes.Normal)
            End If

            Dim objFile As New System.IO.FileInfo(System.Windows.Forms.Application.StartupPath & "\masters.db")
            objFile.Refresh()
            ' Success is reported only when every entry was processed without an exception.
            RaiseEvent EShowDownLoadStatus(True, "Master download Successfully", SrcFile)
            RaiseEvent DownloadRunning(False, False)
        Catch ex As Exception
            RaiseEvent DownloadRunning(False, True)
            RaiseEvent EShowDownLoadStatus(False, "Problem in unzipping the master file", SrcFile)
            WriteLog("Error while unzipping the files." & ex.Message)
        Finally
            If Not ZipStream Is Nothing Then
                ZipStream.Close()
            End If
            If Not fsOut Is Nothing Then
                fsOut.Close()
            End If
            If Not fsIn Is Nothing Then
                fsIn.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Resolves an entry name against the base folder and refuses anything outside it: with base
    ''' C:\App, entry data/masters.db gives C:\App\data\masters.db, while ..\x.db resolves to
    ''' C:\x.db and throws.
    ''' </summary>
    Private Shared Function GetExtractPath(ByVal sBaseFolder As String, ByVal sEntryName As String) As String
        Dim sBase As String = Path.GetFullPath(sBaseFolder)
        ' The trailing separator keeps the prefix test exact, so a sibling folder such as
        ' C:\AppOld is not taken as inside C:\App.
        If Not sBase.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
            sBase &= Path.DirectorySeparatorChar
        End If
        Dim sTarget As String = Path.GetFullPath(Path.Combine(sBase, sEntryName))
        If Not sTarget.StartsWith(sBase, StringComparison.OrdinalIgnoreCase) Then
            Throw New IOException("Archive entry lies outside the target folder: " & sEntryName)
        End If
        Return sTarget
    End Function

#End Region

#Region "FTP Initialize"
    ''' <summary>
    ''' HTTP fallback for the master file: deletes any local copy, downloads location/name to the
    ''' same name in the current directory, then unzips it and reports 100; failures are logged and
    ''' reported through events and the worker, never thrown.
    ''' </summary>
    Public Sub HTTPDownload(ByVal mstrFtpMastersFileName As String, ByVal mstrHttpScriptFileLocation As String, ByVal worker As BackgroundWorker)
        Dim blnNoStripped As Boolean = True
        Dim strClassName As String = ""

        Try
            Dim objWebClient As System.Net.WebClient
            Dim objProxy As System.Net.WebProxy

            ' A blank location ends the method after a message, with no progress report.
            If mstrHttpScriptFileLocation Is Nothing OrElse mstrHttpScriptFileLocation.Trim = "" Then
                blnNoStripped = False
                MyMessage.Show("Http Location not set.", MY_TITLE, MY_TITLE, CommonDialog.CustomDialogIcons.Information)
                Exit Sub
            End If

            Dim nc As System.Net.NetworkCredential
            objWebClient = New System.Net.WebClient
            objProxy = System.Net.WebProxy.GetDefaultProxy
            ' Proxy credentials are attached only when the system default proxy has an address and
            ' a proxy user name is set; otherwise WebClient keeps its defaults.
            If Not objProxy Is Nothing _
                AndAlso Not objProxy.Address Is Nothing AndAlso Not mstrProxyUser Is Nothing AndAlso mstrProxyUser.Trim.Length > 0 Then
                nc = New System.Net.NetworkCredential(mstrProxyUser, mstrProxyPassword)
                objProxy.Credentials = nc
                objWebClient.Credentials = nc
            End If

            ' Removing the old copy first means the File.Exists check after the download can see
            ' only the new file; clearing attributes lets a read-only copy be deleted.
            If File.Exists(mstrFtpMastersFileName) Then
                File.SetAttributes(mstrFtpMastersFileName, FileAttributes.Normal)
                File.Delete(mstrFtpMastersFileName)
            End If

            Try
                'download file from web URL
                objWebClient.DownloadFile(mstrHttpScriptFileLocation & "/" & mstrFtpMastersFileName, mstrFtpMastersFileName)
                ' UnZip raises its own success or failure status, so this branch adds only the log
                ' line and the 100% report.
                If File.Exists(mstrFtpMastersFileName) Then
                    If File.Exists(mstrFtpMastersFileName) Then
                        File.SetAttributes(mstrFtpMastersFileName, FileAttributes.Normal)
                    End If
                    UnZip(mstrFtpMastersFileName, "", 1024)
                    WriteLog("Successfully downloaded Securites/Contracts")
                    If Not worker Is Nothing Then worker.ReportProgress(100)
                    RaiseEvent EShowDownLoadRate(100, "", "")
                End If
            Catch ex As Exception
                WriteLog("there is some Problem in download Script masters")
                RaiseEvent EShowDownLoadRate(0, "", "")
                If Not worker Is Nothing Then worker.ReportProgress(0)
                RaiseEvent EShowDownLoadStatus(False, "Script master could not download. Please verify connection settings", mstrFtpMastersFileName)
            End Try
            If blnNoStripped = False Then
                strClassName = "Masters"
                blnNoStripped = True
            End If

        Catch ex As Exception
            ' Errors before the download, such as failing to delete a locked local copy, end here;
            ' the event gets 100 while the worker gets 0.
            RaiseEvent EShowDownLoadRate(100, "", "")
            If Not worker Is Nothing Then worker.ReportProgress(0)
            RaiseEvent EShowDownLoadStatus(False, "File could not be downloaded,Kindly logout and download Master File", mstrFtpMastersFileName)
            WriteLog("Failed to download Masters.db " & ex.Message)
        End Try
    End Sub
    'end sub of get FIle 

    Public Shared Function DownloadAnyFileTypeViaHTTP(ByVal pstrFtpMastersFileName As String, ByVal mstrHttpFileLocation As String, ByVal pstrProxyUser As String, ByVal pstrProxyPassword As String) As Boolean
        ' Shared variant with no events and no unzipping: it saves location/name to the same name
        ' in the current directory and returns True when WebClient finished without an exception,
        ' False otherwise.
        Dim strClassName As String = ""

        Try

            If mstrHttpFileLocation Is Nothing OrElse mstrHttpFileLocation.Trim = "" Then
                MyMessage.Show("Http Location not set.", MY_TITLE, MY_TITLE, CommonDialog.CustomDialogIcons.Information)
                Return False
            End If

            Dim objWebClient As System.Net.WebClient
            Dim objProxy As System.Net.WebProxy

            Dim nc As System.Net.NetworkCredential
            objWebClient = New System.Net.WebClient
            objProxy = System.Net.WebProxy.GetDefaultProxy

            ' Same proxy rule as HTTPDownload, but the user name and password come from the
            ' arguments.
            If Not objProxy Is Nothing _
                AndAlso Not objProxy.Address Is Nothing AndAlso Not pstrProxyUser Is Nothing AndAlso pstrProxyUser.Trim.Length > 0 Then
                nc = New System.Net.NetworkCredential(pstrProxyUser, pstrProxyPassword)
                objProxy.Credentials = nc
                objWebClient.Credentials = nc
            End If

            Try
                'download file from web URL
                objWebClient.DownloadFile(mstrHttpFileLocation & "/" & pstrFtpMastersFileName, pstrFtpMastersFileName)
                If File.Exists(pstrFtpMastersFileName) Then
                    If File.Exists(pstrFtpMastersFileName) Then
                        File.SetAttributes(pstrFtpMastersFileName, FileAttributes.Normal)
                    End If
                    WriteLog("Successfully downloaded " & pstrFtpMastersFileName)
                End If
            Catch ex As Exception
                WriteLog("there is some Problem in download Script masters")
                Return False
            End Try

            Return True
        Catch ex As Exception
            WriteLog("Failed to download " & pstrFtpMastersFileName & "  " & ex.Message)
            Return False
        End Try
    End Function

#End Region

End Class
