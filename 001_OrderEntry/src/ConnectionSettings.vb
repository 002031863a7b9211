' Lets the user view and edit one named connection profile, read from and saved to a settings file
' through a ConnSettings object (server, proxy, FTP, timeouts, compression) and a ConnPorts object
' (connection mode, broadcast addresses and mode). Choosing a profile in cboConnType clears the
' controls, reads both objects and fills the controls from them; Edit unlocks the controls and
' Cancel reads the current profile again. SaveConnectionSettings validates the input, writes both
' objects to the file named by cboConnType.Text and copies the values into application globals.
' The radio buttons and the broadcast-over-HTTP check box decide which broadcast fields can be
' edited. A separate button runs an external network check and sends its report to the server.
Imports System.IO
Imports GUI
Imports CommonDialog
Imports SocketConnection
Imports System.Windows.Forms
Imports System.Diagnostics
Imports Utilities
Imports RecordSplitter
Imports Constants
Imports Infrastructure
Imports System.Reflection
Imports System.Net.Sockets
Imports System.Text

Public Class ConnectionSettings

    Public Event MulticastCheck(ByVal pblnIsMulticast As Boolean)

    ''' <summary>
    ''' List item for the socket compression combo that carries the compression type code with its
    ''' display name. Text is set to the name because the combo's DisplayMember is "Text".
    ''' SaveToConnSettings reads the code back from the selected item, and SetSocketCompressionType
    ''' matches on it.
    ''' </summary>
    Private Class SocketCompressionItem
        Inherits ListViewItem
        Private mstrSocketConnectionType As String
        Private mstrSocketConnectionTypeName As String

        Public Sub New(ByVal pstrSocketConnectionType As String, ByVal pstrSocketConnectionTypeName As String)
            mstrSocketConnectionType = pstrSocketConnectionType
            mstrSocketConnectionTypeName = pstrSocketConnectionTypeName
            Text = mstrSocketConnectionTypeName
        End Sub

        Public ReadOnly Property SocketConnectionType() As String
            Get
                Return mstrSocketConnectionType
            End Get
        End Property

        Public ReadOnly Property SocketConnectionTypeName() As String
            Get
                Return mstrSocketConnectionTypeName
            End Get
        End Property
    End Class


    ''' <summary>
    ''' Both objects are replaced on each profile read and are written back on save, so they always
    ''' hold the profile named in cboConnType.
    ''' </summary>
    Private mobjConnSettings As ConnSettings
    Private mobjConnPorts As modMDI.ConnPorts
    Public Sub New()

        InitializeComponent()
        InitializeConnectionParametes()
    End Sub
    ''' <summary>
    ''' Exit codes of NetworkCheck.exe, tested in processTraceRt_OutputDataReceived: 20 means the
    ''' status file was written and should be sent, and 21 means it was not.
    ''' </summary>
    Enum ExitCodeBow As Integer
        FileGenerated = 20
        FileNotGenerated = 21
    End Enum
    ''' <summary>
    ''' Wires the numeric key filter to the three time boxes and fills the compression combo,
    ''' preselecting the Trim type by its display name. The profile named by gstrCurrSettingsFile is
    ''' read only when the caller passes True; the constructor passes nothing, so in that case the
    ''' controls are filled later from cboConnType. Any exception is logged and the form stays
    ''' partly set up.
    ''' </summary>
    Sub InitializeConnectionParametes(Optional ByVal pblnCalledFromUserSettings As Boolean = False)

        Try
            AddHandler txtHTTPTimeOut.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
            AddHandler txtLockDownTime.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
            AddHandler txtLogOutTime.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

            FillSocketCompressionTypeCombo()

            Dim lobjSocketCompressionTypes As SocketCompressionTypes() = SocketConnection.SocketHelper.GetCompressionTypes()
            For Each lobjSocketCompressionType As SocketCompressionTypes In lobjSocketCompressionTypes
                If lobjSocketCompressionType.CompressionType = SocketCompressionType.Trim Then
                    cboSocketCompression.SelectedIndex = cboSocketCompression.FindStringExact(lobjSocketCompressionType.CompressionTypeName)
                    Exit For
                End If
            Next
            If pblnCalledFromUserSettings Then
                mobjConnSettings = New ConnSettings()
                ' Read ConnPort Object from File 
                mobjConnPorts = New ConnPorts()
                cboConnType.Text = gstrCurrSettingsFile
                mobjConnSettings.ReadSettings(gstrCurrSettingsFile)
                mobjConnPorts.ReadPorts(gstrCurrSettingsFile)
                FillConnSettings()
                FillConnPorts()
            End If


        Catch e As Exception
            Logger.WriteLog("Error in InitializeConenctionParameters " & e.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the form read-only, with Edit focused. Editing is possible only after btnEdit_Click
    ''' unlocks the controls.
    ''' </summary>
    Private Sub ConnectionSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EnableDisableControl(False)
        btnEdit.Focus()

        cboConnType.Text = gstrCurrSettingsFile
    End Sub
    ''' <summary>
    ''' Clears every control first, so values from the previous profile never remain when the new
    ''' file lacks a setting. The same profile name is passed to both ReadSettings and ReadPorts, so
    ''' the two objects always come from one profile. A read error is logged and leaves the controls
    ''' cleared.
    ''' </summary>
    Private Sub cboConnType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboConnType.SelectedIndexChanged
        ClearControls()
        Try
            mobjConnSettings = New ConnSettings()
            ' Read ConnPort Object from File 
            mobjConnPorts = New ConnPorts()
            mobjConnSettings.ReadSettings(cboConnType.Text)
            mobjConnPorts.ReadPorts(cboConnType.Text)
            FillConnSettings()
            FillConnPorts()
        Catch e1 As Exception
            Logger.WriteLog("Error while changing Connection Setting. Exception " & e1.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Only optLocalLAN has this handler, but it fires both when Local LAN becomes checked and when
    ''' it is unchecked because another mode was chosen. With Local LAN or Dial-up, the LAN group is
    ''' enabled and UDP is offered only for Local LAN. With VSAT or Leased Line, the group is
    ''' disabled and UDP stays visible.
    ''' </summary>
    Private Sub optLocalLAN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLocalLAN.CheckedChanged


        If optLocalLAN.Checked OrElse optDialUp.Checked Then
            grpForLocalLAN.Enabled = True
            optUDP.Visible = optLocalLAN.Checked
        Else
            grpForLocalLAN.Enabled = False
            optUDP.Visible = True
        End If

    End Sub

    Private Sub chkBroadcasttype_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBroadcastoverHTTP.CheckedChanged
        EnableDisableBroadcastType()
    End Sub

    ''' <summary>
    ''' Unlocks all controls, then applies the broadcast-over-HTTP rules, so the mode radios and
    ''' broadcast IPs are locked again if that box is checked.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        EnableDisableControl(True)
        EnableDisableBroadcastType()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The current profile is read again, so the fields show the saved values before they are
        ' locked.
        cboConnType.Text = gstrCurrSettingsFile
        ' The handler is called directly so the profile is read again even when setting Text
        ' leaves the selected index as it was.
        cboConnType_SelectedIndexChanged(cboConnType, System.EventArgs.Empty)
        EnableDisableControl(False)
    End Sub

    ''' <summary>
    ''' Opens the sorter with the current comma-separated server list and takes the chosen entry
    ''' only on OK; on Cancel the server text stays as it was.
    ''' </summary>
    Private Sub btnOpenSortIPs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenSortIPs.Click
        Dim objfrmSortIP As frmSortIPs = New frmSortIPs(txtMainServerIP1.Text)
        If objfrmSortIP.ShowDialog() = DialogResult.OK Then
            txtMainServerIP1.Clear()
            txtMainServerIP1.Text = objfrmSortIP.SelectedIp
        End If
    End Sub

#Region "Private Methods"

    ''' <summary>
    ''' Locks or unlocks every editable control as one group. grpForLocalLAN is not set here;
    ''' EnableDisable and optLocalLAN_CheckedChanged control it.
    ''' </summary>
    Private Sub EnableDisableControl(ByVal pblnEnableControls As Boolean)

        cboConnType.Enabled = pblnEnableControls
 
        txtMainServerIP1.Enabled = pblnEnableControls

        txtProxyServerIP1.Enabled = pblnEnableControls
        txtProxyServerIP2.Enabled = pblnEnableControls
        txtProxyServerIP3.Enabled = pblnEnableControls
        txtProxyServerIP4.Enabled = pblnEnableControls
        txtProxyServerPort.Enabled = pblnEnableControls
        txtProxyUser.Enabled = pblnEnableControls
        txtProxyPassword.Enabled = pblnEnableControls


        txtInteractiveIP1.Enabled = pblnEnableControls

        optVSAT.Enabled = pblnEnableControls
        optDialUp.Enabled = pblnEnableControls
        optLeasedLine.Enabled = pblnEnableControls
        optLocalLAN.Enabled = pblnEnableControls
        optUDP.Enabled = pblnEnableControls
        optMulticast.Enabled = pblnEnableControls
        txtServerIP1.Enabled = pblnEnableControls
        txtReceiveIP1.Enabled = pblnEnableControls

        txtFTPServerIp.Enabled = pblnEnableControls
        txtFTPPassword.Enabled = pblnEnableControls
        txtFTPUserName.Enabled = pblnEnableControls
        cboSocketCompression.Enabled = pblnEnableControls
        chkHTTPCompression.Enabled = pblnEnableControls
        chkCombinedMBP.Enabled = pblnEnableControls
        chkUseSecureHTTP.Enabled = pblnEnableControls

        txtLockDownTime.Enabled = pblnEnableControls
        txtLogOutTime.Enabled = pblnEnableControls
        txtHTTPTimeOut.Enabled = pblnEnableControls

        chkBroadcastoverHTTP.Enabled = pblnEnableControls
    End Sub

    ''' <summary>
    ''' Enables the broadcast fields that suit the chosen connection mode. It first sets both IP
    ''' boxes enabled and the LAN group disabled as defaults, and each mode branch then enables what
    ''' it needs.
    ''' </summary>
    Private Sub EnableDisable()

        txtReceiveIP1.Enabled = True
        txtServerIP1.Enabled = True
        grpForLocalLAN.Enabled = False

        If optVSAT.Checked = True Then
            txtReceiveIP1.Enabled = True
            txtServerIP1.Enabled = True
        ElseIf optDialUp.Checked = True Then
            txtServerIP1.Enabled = True
            grpForLocalLAN.Enabled = True
        ElseIf optLeasedLine.Checked = True Then
            txtReceiveIP1.Enabled = True
            txtServerIP1.Enabled = True
        ElseIf optLocalLAN.Checked = True Then
            grpForLocalLAN.Enabled = True
            optUDP.Visible = True


            ' A Local LAN profile needs a broadcast mode, so Multicast is chosen when neither UDP
            ' nor Multicast is checked. This also raises optMulticast_CheckedChanged.
            If optMulticast.Checked = False And optUDP.Checked = False Then
                optMulticast.Checked = True
            End If


            If optUDP.Checked = True Then
                txtReceiveIP1.Enabled = True
                txtServerIP1.Enabled = True
            ElseIf optMulticast.Checked = True Then

                ' Multicast enables only the receive IP, but the server IP box keeps the enabled
                ' state set at the start of this method.
                txtReceiveIP1.Enabled = True
            End If
        End If


    End Sub
    ''' <summary>
    ''' When broadcast over HTTP is checked, the four connection modes and both broadcast IP boxes
    ''' are disabled. Otherwise EnableDisable works out from the chosen mode which of them can be
    ''' edited.
    ''' </summary>
    Private Sub EnableDisableBroadcastType()

        optVSAT.Enabled = Not chkBroadcastoverHTTP.Checked
        optLeasedLine.Enabled = Not chkBroadcastoverHTTP.Checked
        optDialUp.Enabled = Not chkBroadcastoverHTTP.Checked
        optLocalLAN.Enabled = Not chkBroadcastoverHTTP.Checked
        txtServerIP1.Enabled = Not chkBroadcastoverHTTP.Checked
        txtReceiveIP1.Enabled = Not chkBroadcastoverHTTP.Checked

        If chkBroadcastoverHTTP.Checked = False Then
            EnableDisable()

        End If
    End Sub

    ''' <summary>
    ''' Resets every control before a profile is loaded. Setting chkBroadcastoverHTTP and optDialUp
    ''' raises their CheckedChanged handlers, so the enabled state of the broadcast controls changes
    ''' as a side effect.
    ''' </summary>
    Private Sub ClearControls()

        txtMainServerIP1.Text = ""

        txtProxyServerIP1.Text = ""
        txtProxyServerIP2.Text = ""
        txtProxyServerIP3.Text = ""
        txtProxyServerIP4.Text = ""
        txtProxyServerPort.Text = ""
        txtProxyUser.Text = ""
        txtProxyPassword.Text = ""

        txtInteractiveIP1.Text = ""

        chkBroadcastoverHTTP.Checked = False
        optDialUp.Checked = True
        txtServerIP1.Text = ""
        txtReceiveIP1.Text = ""
        txtFTPServerIp.Text = ""
        txtFTPUserName.Text = ""
        txtFTPPassword.Text = ""
        cboSocketCompression.Text = ""
        chkHTTPCompression.Checked = False
        chkCombinedMBP.Checked = False
        chkUseSecureHTTP.Checked = False
        txtLockDownTime.Text = ""
        txtHTTPTimeOut.Text = ""
        txtLogOutTime.Text = ""

    End Sub
    ''' <summary>
    ''' Copies the ConnSettings values into the controls; blank or zero values leave the cleared
    ''' controls empty. Stored times are in milliseconds and are shown in minutes for lock and
    ''' log-out and in seconds for the HTTP time-out. An exception stops the copy at that point, and
    ''' it is logged.
    ''' </summary>
    Private Sub FillConnSettings()

        Try
            If mobjConnSettings.Server IsNot Nothing AndAlso mobjConnSettings.Server.Trim.Length > 0 Then

                Dim serverSetting As String = mobjConnSettings.Server.Trim()
                txtMainServerIP1.Text = serverSetting

                If serverSetting.Trim.IndexOf(",") > 0 Then
                    btnOpenSortIPs.Visible = True
                End If

            Else
                Logger.WriteLog(" Main Server Ip Blank in FillConnSettings")
            End If


            If Not mobjConnSettings.ProxyServer Is Nothing AndAlso mobjConnSettings.ProxyServer.Trim.Length > 0 Then
                Dim arrProxyServer As String() = mobjConnSettings.ProxyServer.Split("."c)
                txtProxyServerIP1.Text = arrProxyServer(0)
                txtProxyServerIP2.Text = arrProxyServer(1)
                txtProxyServerIP3.Text = arrProxyServer(2)
                txtProxyServerIP4.Text = arrProxyServer(3)

                txtProxyServerPort.Text = CStr(mobjConnSettings.ProxyPort)

                txtProxyUser.Text = mobjConnSettings.ProxyUser
                txtProxyPassword.Text = mobjConnSettings.ProxyPassword


            End If


            If Not mobjConnSettings.FtpServer Is Nothing AndAlso mobjConnSettings.FtpServer.Trim.Length > 0 Then
                txtFTPServerIp.Text = mobjConnSettings.FtpServer
                txtFTPUserName.Text = mobjConnSettings.FtpUserName
                txtFTPPassword.Text = mobjConnSettings.FtpPassword
            End If

            If mobjConnSettings.LockInterval > 0 Then
                ' Milliseconds are turned back into whole minutes, for example 300000 / 60000 = 5.
                ' SaveToConnSettings multiplies by the same factor.
                txtLockDownTime.Text = Format(mobjConnSettings.LockInterval / 60000, "####0")
            End If

            If mobjConnSettings.LogOutTime > 0 Then
                txtLogOutTime.Text = Format(mobjConnSettings.LogOutTime / 60000, "####0")
            End If
            If mobjConnSettings.HTTPTimeOut > 0 Then
                ' Milliseconds become seconds, for example 30000 / 1000 = 30. The save side builds
                ' the milliseconds again by appending "000".
                txtHTTPTimeOut.Text = Format(mobjConnSettings.HTTPTimeOut / 1000, "####0")
            End If
            chkHTTPCompression.Checked = mobjConnSettings.HTTPCompressed
            chkUseSecureHTTP.Checked = mobjConnSettings.UseSecureHTTP
            SetSocketCompressionType(mobjConnSettings.SocketCompression)
            chkCombinedMBP.Checked = mobjConnSettings.CombinedMBP
            optMulticast.Checked = mobjConnSettings.Multicast
        Catch e As Exception
            Logger.WriteLog("Error in FillConnSettins" & e.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Checks the radio button for the stored connection mode; an unknown mode leaves the Dial-up
    ''' default from ClearControls. Checking the mode and the HTTP box raises their handlers, which
    ''' change what is enabled. The broadcast mode is read only for Local LAN: "UDP" in any case or
    ''' spacing checks UDP, and any other value checks Multicast. An exception is logged.
    ''' </summary>
    Private Sub FillConnPorts()

        Try
            Dim lstrTemp As String
            Select Case mobjConnPorts.ConnectionMode
                Case "VSAT"
                    optVSAT.Checked = True
                Case "LOCALLAN"
                    optLocalLAN.Checked = True
                Case "DIALUP"
                    optDialUp.Checked = True
                Case "LEASEDLINE"
                    optLeasedLine.Checked = True
            End Select

            txtReceiveIP1.Text = mobjConnPorts.BroadcastReceiveIP
            txtServerIP1.Text = mobjConnPorts.BroadcastServerIP
            txtInteractiveIP1.Text = mobjConnPorts.InteractiveIP
            chkBroadcastoverHTTP.Checked = mobjConnPorts.BroadCastOverHTTP
            lstrTemp = mobjConnPorts.BroadcastMode.Trim().ToUpper()

            If optLocalLAN.Checked Then
                If lstrTemp = "UDP" Then
                    optUDP.Checked = True
                Else
                    optMulticast.Checked = True
                End If
            End If


        Catch e As Exception
            Logger.WriteLog("Error in FillConnPorts." & e.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Nothing is saved unless ValidateData passes. After SaveSettings the controls are locked and
    ''' the profile in cboConnType becomes the current profile, even when SaveSettings stopped
    ''' before updating the globals. Exceptions such as a failed number parse are logged with their
    ''' stack trace and leave the controls unlocked.
    ''' </summary>
    Public Sub SaveConnectionSettings()
        If ValidateData() = False Then
            Return
        End If
        Try

            SaveSettings()
            EnableDisableControl(False)
            gstrCurrSettingsFile = cboConnType.Text
            setCurrSettingsFile()

        Catch e As Exception

            Logger.WriteLog(" Error while saving Connection Settings " & e.Message)
            Logger.WriteLog(" Error while saving Connection Settings " & e.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the controls into ConnSettings, converting times back to milliseconds, and saves it
    ''' under the profile name in cboConnType. It then saves the ports through SaveToConnPorts.
    ''' ValidateData must run first, because the time boxes are parsed without checks here.
    ''' </summary>
    Private Sub SaveToConnSettings()
        gstrCurrSettingsFile = cboConnType.Text

        mobjConnSettings.Server = txtMainServerIP1.Text

        If txtProxyServerIP1.Text.Trim.Length > 0 Then
            ' The four octet boxes are joined with dots, which is the format that FillConnSettings
            ' splits again. A blank first box stores an empty proxy.
            mobjConnSettings.ProxyServer = txtProxyServerIP1.Text & "." & txtProxyServerIP2.Text & "." & txtProxyServerIP3.Text & "." & txtProxyServerIP4.Text
        Else
            mobjConnSettings.ProxyServer = ""
        End If
        If txtProxyServerPort.Text.Trim.Length > 0 Then
            mobjConnSettings.ProxyPort = Convert.ToInt32(txtProxyServerPort.Text.Trim)
        Else
            ' A blank port is stored as 80.
            mobjConnSettings.ProxyPort = 80
        End If
        mobjConnSettings.ProxyUser = txtProxyUser.Text.Trim
        mobjConnSettings.ProxyPassword = txtProxyPassword.Text.Trim

        mobjConnSettings.FtpServer = txtFTPServerIp.Text
        mobjConnSettings.FtpUserName = txtFTPUserName.Text.Trim
        mobjConnSettings.FtpPassword = txtFTPPassword.Text.Trim

        ' Minutes become milliseconds, for example 5 * 60000 = 300000. The product is a Long, so
        ' large values do not overflow here.
        mobjConnSettings.LockInterval = (Long.Parse(txtLockDownTime.Text)) * 60000
        mobjConnSettings.LogOutTime = (Long.Parse(txtLogOutTime.Text.Trim)) * 60000

        ' Seconds become milliseconds by appending three zeros to the text, for example "30"
        ' becomes "30000". A value above Integer.MaxValue / 1000 makes Integer.Parse throw, and
        ' SaveConnectionSettings logs the error.
        mobjConnSettings.HTTPTimeOut = Integer.Parse(txtHTTPTimeOut.Text & "000")
        mobjConnSettings.HTTPCompressed = chkHTTPCompression.Checked

        ' With no selected compression item, the normal compression type is stored.
        If cboSocketCompression.SelectedItem Is Nothing Then
            mobjConnSettings.SocketCompression = SocketHelper.Compression_Normal
        Else
            mobjConnSettings.SocketCompression = CType(cboSocketCompression.SelectedItem, SocketCompressionItem).SocketConnectionType
        End If
        mobjConnSettings.CombinedMBP = chkCombinedMBP.Checked
        mobjConnSettings.UseSecureHTTP = chkUseSecureHTTP.Checked
        mobjConnSettings.Multicast = optMulticast.Checked
        mobjConnSettings.SaveSettings(gstrCurrSettingsFile)
        setCurrSettingsFile()
        SaveToConnPorts()

    End Sub
    ''' <summary>
    ''' Stores the chosen connection mode with its broadcast mode: VSAT and Leased Line use "UDP",
    ''' Dial-up uses "TCP", and Local LAN uses "UDP" or "MULTICAST" from its radio buttons. Both
    ''' broadcast IPs are copied from the text boxes in each mode. If no mode is checked, the
    ''' previous mode values are kept, but the interactive IP and HTTP flag are still saved.
    ''' </summary>
    Private Sub SaveToConnPorts()

        If optVSAT.Checked = True Then
            mobjConnPorts.ConnectionMode = "VSAT"
            mobjConnPorts.BroadcastServerIP = txtServerIP1.Text
            mobjConnPorts.BroadcastReceiveIP = txtReceiveIP1.Text
            mobjConnPorts.BroadcastMode = "UDP"
        ElseIf optDialUp.Checked = True Then
            mobjConnPorts.ConnectionMode = "DIALUP"
            mobjConnPorts.BroadcastServerIP = txtServerIP1.Text
            mobjConnPorts.BroadcastReceiveIP = txtReceiveIP1.Text
            mobjConnPorts.BroadcastMode = "TCP"
        ElseIf optLeasedLine.Checked = True Then
            mobjConnPorts.ConnectionMode = "LEASEDLINE"
            mobjConnPorts.BroadcastServerIP = txtServerIP1.Text
            mobjConnPorts.BroadcastReceiveIP = txtReceiveIP1.Text
            mobjConnPorts.BroadcastMode = "UDP"
        ElseIf optLocalLAN.Checked = True Then
            mobjConnPorts.ConnectionMode = "LOCALLAN"
            If mobjConnPorts.BroadcastMode = "MULTICAST" Then
                mobjConnPorts.BroadcastServerIP = txtServerIP1.Text
            Else
                mobjConnPorts.BroadcastServerIP = txtServerIP1.Text
            End If

            mobjConnPorts.BroadcastReceiveIP = txtReceiveIP1.Text

            If optUDP.Checked = True Then
                mobjConnPorts.BroadcastMode = "UDP"
            Else
                mobjConnPorts.BroadcastMode = "MULTICAST"
            End If
        End If

        mobjConnPorts.InteractiveIP = txtInteractiveIP1.Text
        mobjConnPorts.BroadCastOverHTTP = chkBroadcastoverHTTP.Checked


        mobjConnPorts.SavePorts(gstrCurrSettingsFile)
    End Sub

    ''' <summary>
    ''' SaveToConnSettings already ends by calling SaveToConnPorts, so the ports file is written a
    ''' second time here. Both files are written before CheckIfAllConnectionValuesAvaiable runs.
    ''' When that check returns a message, it is shown and the globals are not updated, but the
    ''' saved files remain.
    ''' </summary>
    Private Sub SaveSettings()

        SaveToConnSettings()
        SaveToConnPorts()
        Dim lstrValidateAllValues As String = CheckIfAllConnectionValuesAvaiable()

        If lstrValidateAllValues.Trim.Length > 0 Then
            MyMessage.Show(lstrValidateAllValues, gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            Return
        End If

        SaveToGlobalVars()

    End Sub
    ''' <summary>
    ''' Copies the saved values into the globals and shared objects that the rest of the program
    ''' reads, so the changes take effect without a restart. LogOutTime and the FTP values are saved
    ''' to the profile but are not copied here. SetLockTerminal is called after the globals are
    ''' assigned.
    ''' </summary>
    Private Sub SaveToGlobalVars()
        gblnCombinedMBP = mobjConnSettings.CombinedMBP

        glngLockInterval = mobjConnSettings.LockInterval
        gintHTTPTimeOut = mobjConnSettings.HTTPTimeOut
        DataForStocks.GetDataForStocks.HttpTimeOut = mobjConnSettings.HTTPTimeOut

        gblnSecureConnection = mobjConnSettings.UseSecureHTTP
        DataForStocks.GetDataForStocks.Use_SecureConnection = mobjConnSettings.UseSecureHTTP
        gobjUtilityConnParameters.UserSecureHTTP = mobjConnSettings.UseSecureHTTP

        gstrBroadcastMode = mobjConnPorts.BroadcastMode
        gstrBroadcastServerIP = mobjConnPorts.BroadcastServerIP
        gstrBroadcastReceiveIP = mobjConnPorts.BroadcastReceiveIP

        SocketCompressionType = mobjConnSettings.SocketCompression
        gblnBroadcastOverHTTP = mobjConnPorts.BroadCastOverHTTP

        gobjUtilityConnParameters.SERVER = mobjConnSettings.Server
        gobjUtilityConnParameters.PROXYSERVER = mobjConnSettings.ProxyServer
        gobjUtilityConnParameters.PROXYUSER = mobjConnSettings.ProxyUser
        gobjUtilityConnParameters.PROXYPORT = mobjConnSettings.ProxyPort
        gobjUtilityConnParameters.PROXYPASSWORD = mobjConnSettings.ProxyPassword

        gfrmMDIMain.SetLockTerminal()

    End Sub

    ''' <summary>
    ''' Checks the fields in order, shows a message and returns False at the first failure, moving
    ''' focus to the field when the code sets it. The proxy address and port must be filled in
    ''' together or left all blank; blank proxy boxes then pass ValidateNumber. The FTP, time and
    ''' profile-name fields must not be blank.
    ''' </summary>
    Private Function ValidateData() As Boolean
        Dim pstrMessage As String = ""
        'Validations for Connection IP
        If txtMainServerIP1.Text.Trim.Length = 0 Then
            MyMessage.Show("Please enter the Application Server IP.", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            txtMainServerIP1.Focus()
            Return False
        End If

        If txtInteractiveIP1.Text.Trim.Length = 0 Then
            MyMessage.Show("Please enter the Interactive Server IP.", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            txtInteractiveIP1.Focus()
            Return False
        End If

        If txtServerIP1.Text.Trim.Length = 0 Then
            MyMessage.Show("Please enter the BroadCast Server IP.", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            txtServerIP1.Focus()
            Return False

        End If
        'validation for ip address for proxy server

        If (txtProxyServerIP1.Text.Trim.Length > 0) OrElse (txtProxyServerIP2.Text.Trim.Length > 0) OrElse (txtProxyServerIP3.Text.Trim.Length > 0) OrElse (txtProxyServerIP4.Text.Trim.Length > 0) OrElse (txtProxyServerPort.Text.Trim.Length > 0) Then
            ' All-or-nothing rule: one filled proxy box means all five must be filled, so a port
            ' without an address, for example, is refused.
            If (txtProxyServerIP1.Text.Trim.Length = 0) OrElse (txtProxyServerIP2.Text.Trim.Length = 0) OrElse (txtProxyServerIP3.Text.Trim.Length = 0) OrElse (txtProxyServerIP4.Text.Trim.Length = 0) OrElse (txtProxyServerPort.Text.Trim.Length = 0) Then
                MyMessage.Show("Please enter a valid Proxy Server", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
                txtProxyServerIP1.Focus()
                Return False
            End If
        End If

        ' The first two octets must be 1 to 255, so "0" or "256" fails. The last two octets and
        ' the port allow down to -1. The message ValidateNumber builds is not shown; a fixed text
        ' is shown in its place.
        If ValidateNumber(txtProxyServerIP1.Text, 1, 255, True, "Proxy IP Address", pstrMessage) = False Then
            MyMessage.Show("Please enter a valid Proxy IP Address to connect to", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            txtProxyServerIP1.Focus()
            Return False
        End If
        If ValidateNumber(txtProxyServerIP2.Text, 1, 255, True, "Proxy IP Address", pstrMessage) = False Then
            MyMessage.Show("Please enter a valid Proxy IP Address to connect to", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            txtProxyServerIP2.Focus()
            Return False
        End If
        If ValidateNumber(txtProxyServerIP3.Text, -1, 255, True, "Proxy IP Address", pstrMessage) = False Then
            MyMessage.Show("Please enter a valid Proxy IP Address to connect to", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            txtProxyServerIP3.Focus()
            Return False
        End If
        If ValidateNumber(txtProxyServerIP4.Text, -1, 255, True, "Proxy IP Address", pstrMessage) = False Then
            MyMessage.Show("Please enter a valid Proxy IP Address to connect to", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            txtProxyServerIP4.Focus()
            Return False
        End If
        If ValidateNumber(txtProxyServerPort.Text, -1, 65535, True, "Proxy Port", pstrMessage) = False Then
            MyMessage.Show("Please enter a valid Proxy Port to connect to", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            txtProxyServerPort.Focus()
            Return False
        End If

        If txtFTPServerIp.Text.Trim.Length = 0 Then
            MyMessage.Show("Please enter a  FTP Server.", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            Return False
        End If

        If txtFTPUserName.Text.Trim.Length = 0 Then
            MyMessage.Show("Please enter a  FTP User name.", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            Return False
        End If
        
        If txtFTPPassword.Text.Trim.Length = 0 Then
            MyMessage.Show("Please enter a  FTP Password.", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            Return False
        End If

        If txtLockDownTime.Text.Trim.Length = 0 Then
            MyMessage.Show("Please enter Lock Down Time", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            Return False
        End If
        If txtLogOutTime.Text.Trim.Length = 0 Then
            MyMessage.Show("Please enter LogOut Time", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            txtLogOutTime.Focus()
            Return False
        End If
        ' Both time boxes are known to be non-blank here, and the log-out time may not be below
        ' the lock time. For example, log-out 10 with lock 15 is refused, while equal values pass.
        If CInt(txtLogOutTime.Text.Trim) < CInt(txtLockDownTime.Text.Trim) Then
            MyMessage.Show("LogOut Time should be greater than Lock Interval ", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            txtLogOutTime.Focus()
            Return False
        End If

        If txtHTTPTimeOut.Text.Trim.Length = 0 Then
            MyMessage.Show("Please enter HTTP Time-out", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            Return False
        End If
        If String.IsNullOrWhiteSpace(cboConnType.Text) Then
            MyMessage.Show("Please Select a Propert Connection Type.", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns True for blank input when pblnBlankAllowed is set; otherwise the trimmed text must
    ''' parse as a Long within plngMinimum to plngMaximum inclusive. The ByRef pstrMessage receives
    ''' a text that describes the result.
    ''' </summary>
    Private Shared Function ValidateNumber(ByVal pstrNumericString As String, ByVal plngMinimum As Long, _
      ByVal plngMaximum As Long, ByVal pblnBlankAllowed As Boolean, _
      ByVal pstrName As String, ByRef pstrMessage As String) As Boolean

        ' This function checks that pstrNumericString is a numeric string plus _
        ' that the associated number isn't less than the minimun or greater _
        ' than the maximum. For returning error messages. _
        ' Similarly pstrName is the name of the peice of data against which _
        ' the validation is being performed.

        Dim llngNumericString As Long


        ' Blank the text string. */

        If pstrMessage IsNot Nothing Then pstrMessage = ""


        ' Test for blank entry. */

        If pstrNumericString Is Nothing Then
            If pblnBlankAllowed Then
                ' Blank, but OK. */
                If pstrMessage IsNot Nothing Then
                    pstrMessage = pstrName & " must be a valid number."
                End If
                Return True
            Else ' Blank not OK */
                Return False
            End If
        ElseIf pstrNumericString.Trim.Length = 0 Then
            If pblnBlankAllowed Then
                ' Blank, but OK. */
                If pstrMessage IsNot Nothing Then
                    pstrMessage = pstrName & " must be a valid number."
                End If
                Return True
            Else ' Blank not OK */
                Return False
            End If
        End If

        ' Remove leading and trailing spaces from string. */

        pstrNumericString = pstrNumericString.Trim

        ' Test for non-numeric string. */
        If Long.TryParse(pstrNumericString, llngNumericString) Then
            ' Converted to a number above; test range. */
            ' Bounds are inclusive, so only values outside them fail.
            If llngNumericString < plngMinimum Then
                If pstrMessage IsNot Nothing Then
                    pstrMessage = pstrName & " must be greater than " & plngMinimum
                End If
                Return False
            ElseIf llngNumericString > plngMaximum Then
                If pstrMessage IsNot Nothing Then
                    pstrMessage = pstrName & " must be less than " & plngMaximum
                End If
                Return False
            Else
                Return True
            End If
        Else
            If pstrMessage IsNot Nothing Then pstrMessage = "Please enter a valid number for " & pstrName
            Return False
        End If

    End Function

    ''' <summary>
    ''' Selects the combo item whose type code matches the stored value. With no match, the
    ''' selection is left unchanged.
    ''' </summary>
    Private Sub SetSocketCompressionType(ByVal pstrType As String)
        For Each lobjType As SocketCompressionItem In cboSocketCompression.Items
            If lobjType.SocketConnectionType = pstrType Then
                cboSocketCompression.SelectedItem = lobjType
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills the combo again from SocketHelper.GetCompressionTypes; a Nothing result leaves it
    ''' empty. Each entry keeps both the code and the display name.
    ''' </summary>
    Private Sub FillSocketCompressionTypeCombo()
        cboSocketCompression.Items.Clear()
        cboSocketCompression.DisplayMember = "Text"

        Dim lobjSocketCompressionTypes As SocketCompressionTypes() = SocketConnection.SocketHelper.GetCompressionTypes()
        If lobjSocketCompressionTypes IsNot Nothing Then
            For lngTypes As Integer = 0 To lobjSocketCompressionTypes.Length - 1
                cboSocketCompression.Items.Add(New SocketCompressionItem(lobjSocketCompressionTypes(lngTypes).CompressionType, lobjSocketCompressionTypes(lngTypes).CompressionTypeName))
            Next
        End If

    End Sub
    ''' <summary>
    ''' Records the Multicast choice in the global gblnDirectBroadcastConfigured at once, before any
    ''' save, and shows the multicast settings button only while Multicast is checked.
    ''' </summary>
    Private Sub optMulticast_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMulticast.CheckedChanged

        Try


            gblnDirectBroadcastConfigured = optMulticast.Checked
            If optMulticast.Checked Then
                btnMulticastSettnings.Visible = True
            Else
                btnMulticastSettnings.Visible = False
            End If

        Catch ex As Exception
            Logger.WriteLog("Error While Enable multicast Tab :" + ex.Message)
        End Try


    End Sub

   
    ''' <summary>
    ''' Starts NetworkCheck.exe with the argument "FromExe" and reads its output and error streams
    ''' asynchronously, so the form is not blocked. Only the output stream has a handler, which
    ''' waits for the exit code and disposes of the process. Lines written to the error stream are
    ''' read but not used.
    ''' </summary>
    Private Sub CmpButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmpButton1.Click
        Dim processTraceRt As New Process()
        processTraceRt.StartInfo.UseShellExecute = False
        processTraceRt.StartInfo.FileName = "NetworkCheck.exe"
        processTraceRt.StartInfo.RedirectStandardOutput = True
        processTraceRt.StartInfo.RedirectStandardError = True
        processTraceRt.StartInfo.Arguments = "FromExe"


        AddHandler processTraceRt.OutputDataReceived, AddressOf processTraceRt_OutputDataReceived

        processTraceRt.Start()

        processTraceRt.BeginOutputReadLine()
        processTraceRt.BeginErrorReadLine()

    End Sub
    ''' <summary>
    ''' The framework raises this handler on a thread-pool thread, once for each output line and
    ''' once more with Data set to Nothing at the end of the stream. The message boxes below are
    ''' shown from that thread.
    ''' </summary>
    Private Sub processTraceRt_OutputDataReceived(ByVal sender As Object, ByVal e As DataReceivedEventArgs)
        Control.CheckForIllegalCrossThreadCalls = False
        ' This handler runs for each line the checker writes, often before the process has
        ' exited. Only the final call, at the end of the output, waits for the exit and reads the
        ' code.
        If e.Data IsNot Nothing Then Return
        Try
            DirectCast(sender, Process).WaitForExit(Integer.MaxValue)
            If DirectCast(sender, Process).ExitCode = CInt(ExitCodeBow.FileGenerated) Then
                ' New String(3) {} gives four elements, indexes 0 to 3; only index 0 is set, and
                ' the rest stay Nothing.
                Dim lstrKey As String() = New String(3) {}
                Dim lstrArgs As String() = New String(3) {}
                lstrKey(0) = "Feedback"

                ' The status file is read from the working directory. Each line is followed by a
                ' space and the two characters backslash and n, because VB does not treat "\n" as
                ' an escape: the lines "a" and "b" become "a \nb \n".
                Dim lstrFileContent = IO.File.ReadAllLines("NetworkStatus")
                Dim sbFile As New StringBuilder()
                For i As Long = 0 To lstrFileContent.Length - 1
                    sbFile.Append(lstrFileContent(CInt(i)) & " \n")
                Next
                lstrArgs(0) = sbFile.ToString()
                ' The joined report is sent with the request name "Feedback". When the first field
                ' of the reply is a positive number, the second field is shown to the user as a
                ' message.
                Dim lstrResponse As String = GetDataFromServer("Feedback", lstrKey, lstrArgs, False, Nothing, False, "")
                Dim lobjRecordHelper As New RecordHelper(lstrResponse)
                'Process records
                If CInt(lobjRecordHelper.getField(0, 0)) > 0 Then
                    System.Windows.Forms.MessageBox.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            ElseIf DirectCast(sender, Process).ExitCode = CInt(ExitCodeBow.FileNotGenerated) Then
                System.Windows.Forms.MessageBox.Show("There Some problem While Gnerating a File", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Catch invalidCast As InvalidOperationException
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("There Some problem While Gnerating a File" + ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            DirectCast(sender, Process).Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Shows the multicast settings dialog modally; Using disposes of it when it closes. An error
    ''' is logged without the exception text.
    ''' </summary>
    Private Sub btnMulticastSettnings_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMulticastSettnings.Click
        Try
            Using lobjMulticastSetting As New frmMulticastSettings()
                lobjMulticastSetting.ShowDialog()
            End Using
        Catch ex As Exception
            Logger.WriteLog("Error in opening MulticastSettings")
        End Try

    End Sub
#End Region
End Class
