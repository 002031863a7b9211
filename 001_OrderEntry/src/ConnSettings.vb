Imports Infrastructure

''' <summary>
''' One connection profile (LAN, INTERNET, LEASED LINE or DR, the name CurrentConnSettings.txt
''' holds): the application server, proxy, FTP masters download, time-outs and transport flags.
''' Each profile is a file of KEY=VALUE lines in the program's folder, the one NewsPlus reads its
''' proxy credentials from: LAN's is Settings.txt, INTERNET's ISettings.txt and any other's
''' LSettings.txt. SERVER is host:port[/path], joined by the
''' HTTP helper as Protocol &amp; SERVER &amp; "/" &amp; servlet; a comma-separated list names
''' several servers. Times are in milliseconds; flags are Y or N.
''' </summary>
Public Class ConnSettings

#Region "Private/Protected Variables"

    Public Const DEFAULT_LOCK_INTERVAL As Long = 15 * 60000
    Public Const DEFAULT_LOGOUT_INTERVAL As Long = 30 * 60000

    ''' <summary>File keys, matched after trimming and upper-casing on read.</summary>
    Private Const KEY_SERVER As String = "SERVER"
    Private Const KEY_PROXYSERVER As String = "PROXYSERVER"
    Private Const KEY_PROXYPORT As String = "PROXYPORT"
    Private Const KEY_PROXYUSER As String = "PROXYUSER"
    Private Const KEY_PROXYPASSWORD As String = "PROXYPASSWORD"
    Private Const KEY_FTPSERVER As String = "FTPSERVER"
    Private Const KEY_FTPUSERNAME As String = "FTPUSERNAME"
    Private Const KEY_FTPPASSWORD As String = "FTPPASSWORD"
    Private Const KEY_FTPPATH As String = "FTPPATH"
    Private Const KEY_FTPMASTERSFILENAME As String = "FTPMASTERSFILENAME"
    Private Const KEY_FTPSCREENSFILENAME As String = "FTPSCREENSFILENAME"
    Private Const KEY_FTPCOMMODITIESFILENAME As String = "FTPCOMMODITIESFILENAME"
    Private Const KEY_LOCKINTERVAL As String = "LOCKINTERVAL"
    Private Const KEY_LOGOUTTIME As String = "LOGOUTTIME"
    Private Const KEY_HTTPTIMEOUT As String = "HTTPTIMEOUT"
    Private Const KEY_HTTPCOMPRESSED As String = "HTTPCOMPRESSED"
    Private Const KEY_USESECUREHTTP As String = "USESECUREHTTP"
    Private Const KEY_SOCKETCOMPRESSION As String = "SOCKETCOMPRESSION"
    Private Const KEY_COMBINEDMBP As String = "COMBINEDMBP"
    Private Const KEY_MULTICAST As String = "MULTICAST"
    Private Const KEY_VSATUSER As String = "VSATUSER"

#End Region

#Region "Public Properties"

    Public Property Server As String
    Public Property ProxyServer As String
    Public Property ProxyPort As Integer
    Public Property ProxyUser As String
    Public Property ProxyPassword As String
    Public Property FtpServer As String
    Public Property FtpUserName As String
    Public Property FtpPassword As String
    Public Property FtpPath As String
    Public Property FtpMastersFileName As String
    Public Property FtpScreensFileName As String
    Public Property FtpCommoditiesFileName As String
    Public Property LockInterval As Long
    Public Property LogOutTime As Long
    Public Property HTTPTimeOut As Integer
    Public Property HTTPCompressed As Boolean
    Public Property UseSecureHTTP As Boolean
    Public Property SocketCompression As String
    Public Property CombinedMBP As Boolean
    Public Property Multicast As Boolean
    Public Property VSATUser As Boolean

#End Region

#Region "Public Methods"

    Public Sub New()
        InitializeValues()
    End Sub

    ''' <summary>
    ''' Defaults for a key the file doesn't hold: blank addresses, port 80, the masters and screens
    ''' zip names the program starts with, the default lock and log-out times and the shortest HTTP
    ''' time-out.
    ''' </summary>
    Private Sub InitializeValues()
        Server = ""
        ProxyServer = ""
        ProxyPort = 80
        ProxyUser = ""
        ProxyPassword = ""
        FtpServer = ""
        FtpUserName = ""
        FtpPassword = ""
        FtpPath = ""
        FtpMastersFileName = "Masters.zip"
        FtpScreensFileName = "Screens.zip"
        FtpCommoditiesFileName = ""
        LockInterval = DEFAULT_LOCK_INTERVAL
        LogOutTime = DEFAULT_LOGOUT_INTERVAL
        HTTPTimeOut = Constants.General.HTTP_TIMEOUT_MIN
        HTTPCompressed = False
        UseSecureHTTP = False
        SocketCompression = SocketConnection.SocketHelper.Compression_Normal
        CombinedMBP = False
        Multicast = False
        VSATUser = False
    End Sub

    ''' <summary>The profile's file: Settings.txt for LAN, ISettings.txt for INTERNET, LSettings.txt for any other.</summary>
    Private Shared Function GetFileName(ByVal pstrProfile As String) As String
        Select Case If(pstrProfile, "").Trim.ToUpper
            Case "LAN" : Return Application.StartupPath & "\Settings.txt"
            Case "INTERNET" : Return Application.StartupPath & "\ISettings.txt"
        End Select
        Return Application.StartupPath & "\LSettings.txt"
    End Function

    ''' <summary>
    ''' Reads the profile's file. Values are reset first, so a key missing from the file keeps its
    ''' default; a missing file leaves every default. Errors are logged, not thrown.
    ''' </summary>
    Public Sub ReadSettings(ByVal pstrProfile As String)
        Dim objFile As IO.StreamReader = Nothing
        Dim strFileName As String = GetFileName(pstrProfile)
        Dim strLine As String
        Dim intEquals As Integer
        Dim strKey As String
        Dim strValue As String

        InitializeValues()
        Try
            If Not IO.File.Exists(strFileName) Then
                Logger.WriteLog("Connection settings file not found : " & strFileName)
                Return
            End If
            objFile = New IO.StreamReader(strFileName)
            strLine = objFile.ReadLine
            While strLine IsNot Nothing
                ' Split on the first "=" only: a server list or a password may hold one.
                intEquals = strLine.IndexOf("="c)
                If intEquals > 0 Then
                    strKey = strLine.Substring(0, intEquals).Trim.ToUpper
                    strValue = strLine.Substring(intEquals + 1).Trim
                    Select Case strKey
                        Case KEY_SERVER : Server = strValue
                        Case KEY_PROXYSERVER : ProxyServer = strValue
                        Case KEY_PROXYPORT : If IsNumeric(strValue) Then ProxyPort = CInt(strValue)
                        Case KEY_PROXYUSER : ProxyUser = strValue
                        Case KEY_PROXYPASSWORD : ProxyPassword = strValue
                        Case KEY_FTPSERVER : FtpServer = strValue
                        Case KEY_FTPUSERNAME : FtpUserName = strValue
                        Case KEY_FTPPASSWORD : FtpPassword = strValue
                        Case KEY_FTPPATH : FtpPath = strValue
                        Case KEY_FTPMASTERSFILENAME : FtpMastersFileName = strValue
                        Case KEY_FTPSCREENSFILENAME : FtpScreensFileName = strValue
                        Case KEY_FTPCOMMODITIESFILENAME : FtpCommoditiesFileName = strValue
                        Case KEY_LOCKINTERVAL : If IsNumeric(strValue) Then LockInterval = CLng(strValue)
                        Case KEY_LOGOUTTIME : If IsNumeric(strValue) Then LogOutTime = CLng(strValue)
                        Case KEY_HTTPTIMEOUT : If IsNumeric(strValue) Then HTTPTimeOut = CInt(strValue)
                        Case KEY_HTTPCOMPRESSED : HTTPCompressed = IsYes(strValue)
                        Case KEY_USESECUREHTTP : UseSecureHTTP = IsYes(strValue)
                        Case KEY_SOCKETCOMPRESSION : SocketCompression = strValue
                        Case KEY_COMBINEDMBP : CombinedMBP = IsYes(strValue)
                        Case KEY_MULTICAST : Multicast = IsYes(strValue)
                        Case KEY_VSATUSER : VSATUser = IsYes(strValue)
                    End Select
                End If
                strLine = objFile.ReadLine
            End While
        Catch ex As Exception
            Logger.WriteLog("Error in ConnSettings.ReadSettings : " & ex.Message)
        Finally
            If objFile IsNot Nothing Then objFile.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes every value to the profile's file, replacing it. Errors are logged, not thrown.
    ''' </summary>
    Public Sub SaveSettings(ByVal pstrProfile As String)
        Dim objFile As IO.StreamWriter = Nothing
        Dim strFileName As String = GetFileName(pstrProfile)

        Try
            If IO.File.Exists(strFileName) Then
                ' A read-only file would stop the writer from opening it.
                IO.File.SetAttributes(strFileName, IO.FileAttributes.Normal)
            End If
            objFile = New IO.StreamWriter(strFileName)
            objFile.WriteLine(KEY_SERVER & "=" & Server)
            objFile.WriteLine(KEY_PROXYSERVER & "=" & ProxyServer)
            objFile.WriteLine(KEY_PROXYPORT & "=" & ProxyPort)
            objFile.WriteLine(KEY_PROXYUSER & "=" & ProxyUser)
            objFile.WriteLine(KEY_PROXYPASSWORD & "=" & ProxyPassword)
            objFile.WriteLine(KEY_FTPSERVER & "=" & FtpServer)
            objFile.WriteLine(KEY_FTPUSERNAME & "=" & FtpUserName)
            objFile.WriteLine(KEY_FTPPASSWORD & "=" & FtpPassword)
            objFile.WriteLine(KEY_FTPPATH & "=" & FtpPath)
            objFile.WriteLine(KEY_FTPMASTERSFILENAME & "=" & FtpMastersFileName)
            objFile.WriteLine(KEY_FTPSCREENSFILENAME & "=" & FtpScreensFileName)
            objFile.WriteLine(KEY_FTPCOMMODITIESFILENAME & "=" & FtpCommoditiesFileName)
            objFile.WriteLine(KEY_LOCKINTERVAL & "=" & LockInterval)
            objFile.WriteLine(KEY_LOGOUTTIME & "=" & LogOutTime)
            objFile.WriteLine(KEY_HTTPTIMEOUT & "=" & HTTPTimeOut)
            objFile.WriteLine(KEY_HTTPCOMPRESSED & "=" & YesNo(HTTPCompressed))
            objFile.WriteLine(KEY_USESECUREHTTP & "=" & YesNo(UseSecureHTTP))
            objFile.WriteLine(KEY_SOCKETCOMPRESSION & "=" & SocketCompression)
            objFile.WriteLine(KEY_COMBINEDMBP & "=" & YesNo(CombinedMBP))
            objFile.WriteLine(KEY_MULTICAST & "=" & YesNo(Multicast))
            objFile.WriteLine(KEY_VSATUSER & "=" & YesNo(VSATUser))
        Catch ex As Exception
            Logger.WriteLog("Error in ConnSettings.SaveSettings : " & ex.Message)
        Finally
            If objFile IsNot Nothing Then objFile.Close()
        End Try
    End Sub

#End Region

#Region "Private Methods"

    Private Shared Function IsYes(ByVal pstrValue As String) As Boolean
        Return pstrValue.ToUpper = Constants.General.YESNO_Y
    End Function

    Private Shared Function YesNo(ByVal pblnValue As Boolean) As String
        If pblnValue Then Return Constants.General.YESNO_Y
        Return Constants.General.YESNO_N
    End Function

#End Region

End Class
