''' <summary>
''' Edits the connection settings held in a ConnSettings object and a modMDI.ConnPorts object. On
''' load, both objects are read from the file named by gstrCurrSettingsFile and copied into the text
''' boxes, the compression combo and the option buttons. On Save, ValidateData checks the fields.
''' SaveSettings then writes the controls back into both objects, saves each one to that same file
''' and refreshes the globals, and SaveToGlobalVars pushes chosen values to globals and to the main
''' MDI form. The option-button handlers share mblnEnableDisable so that EnableDisable, which can
''' check other buttons, never re-enters itself.
''' </summary>
Public Class frmSetConnection

#Region " Form Level Variables "

    ''' <summary>
    ''' Guard flag for the option-button handlers. It stays False until load has finished, so the
    ''' CheckedChanged events raised while FillConnPorts sets the buttons do not run EnableDisable
    ''' early.
    ''' </summary>
    Private mblnEnableDisable As Boolean
    ''' <summary>
    ''' Holds the server, proxy, FTP, timing and compression settings between load and save. It is
    ''' set to Nothing after a successful save.
    ''' </summary>
    Private mobjConnSettings As ConnSettings
    ''' <summary>
    ''' Holds the connection mode, the broadcast mode and the broadcast and interactive addresses.
    ''' It is read from and saved to the same file as mobjConnSettings.
    ''' </summary>
    Private mobjConnPorts As modMDI.ConnPorts

#End Region

#Region " Form Events "

    Private Sub frmSetConnection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both boxes hold whole numbers (minutes for the lockdown and seconds for the timeout), so
        ' their key presses go through the shared numeric filter.
        AddHandler txtHTTPTimeOut.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtLockDownTime.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

        mobjConnSettings = New ConnSettings
        mobjConnPorts = New modMDI.ConnPorts

        ' The combo is filled before the settings are read, so that SetSocketCompressionType,
        ' called from FillConnSettings, has items to match against.
        FillSocketCompressionTypeCombo()
        ' Puts the display name of the Trim compression type into the combo text. The fixed index
        ' set next then selects the third item of the sorted list, and FillConnSettings later
        ' replaces either choice when the saved type matches an item.
        Dim compressionTypes As SocketConnection.SocketCompressionTypes() = SocketConnection.SocketHelper.GetCompressionTypes
        For Each sct As SocketConnection.SocketCompressionTypes In compressionTypes
            If sct.CompressionType = SocketCompressionType.Trim Then
                Me.cboSocketCompression.SelectedText = sct.CompressionTypeName
                Exit For
            End If
        Next
        Me.cboSocketCompression.SelectedIndex = 2

        ' Both objects read from the same file, and the controls are filled only after both reads
        ' have been done.
        mobjConnSettings.ReadSettings(gstrCurrSettingsFile)
        mobjConnPorts.ReadPorts(gstrCurrSettingsFile)
        FillConnSettings()

        FillConnPorts()

        ' Pressing Enter triggers Save, which validates before anything is written.
        AcceptButton = btnSave
        ' Handlers are enabled only now, after every option button has been set from the file.
        ' EnableDisable then runs once so the enabled controls match the loaded mode.
        mblnEnableDisable = True
        EnableDisable()
        txtMainServerIP1.Focus()
    End Sub

#End Region

#Region " Functions "

    ''' <summary>
    ''' Copies mobjConnSettings into the controls. The proxy and FTP sections stay blank when their
    ''' server value is Nothing or empty. The timings are converted from milliseconds, and a zero or
    ''' negative timing leaves its box at its designed text.
    ''' </summary>
    Private Sub FillConnSettings()
        Dim strServer As String = ""
        If Not mobjConnSettings.Server Is Nothing Then
            strServer = mobjConnSettings.Server
        End If

        ' A comma after the first character means the field holds a list of addresses, so the
        ' button for the IP sort dialog is shown. A single address leaves the button at its
        ' designed visibility.
        If strServer.IndexOf(",") > 0 Then
            Me.btnOpenSortIPs.Visible = True
        End If


        ' The whole server string, including any comma-separated list, goes into this one box.
        txtMainServerIP1.Text = strServer

        If Not mobjConnSettings.ProxyServer Is Nothing AndAlso mobjConnSettings.ProxyServer.Length > 0 Then
            Dim strIPparts As String()
            strIPparts = mobjConnSettings.ProxyServer.Split(New Char() {"."c})
            txtProxyServerIP1.Text = strIPparts(0)
            txtProxyServerIP2.Text = strIPparts(1)
            txtProxyServerIP3.Text = strIPparts(2)
            txtProxyServerIP4.Text = strIPparts(3)
            txtProxyServerPort.Text = CStr(mobjConnSettings.ProxyPort)
            txtProxyUser.Text = mobjConnSettings.ProxyUser
            txtProxyPassword.Text = mobjConnSettings.ProxyPassword
        End If

        If Not mobjConnSettings.FtpServer Is Nothing AndAlso mobjConnSettings.FtpServer.Length > 0 Then
            txtFTPServerIp.Text = mobjConnSettings.FtpServer
            txtFTPUserName.Text = mobjConnSettings.FtpUserName
            txtFTPPassword.Text = mobjConnSettings.FtpPassword
        End If

        If mobjConnSettings.LockInterval > 0 Then
            ' LockInterval is stored in milliseconds and shown in minutes, so 300000 displays as
            ' 5.
            txtLockDownTime.Text = Format(mobjConnSettings.LockInterval / 60000, "####0")
        End If

        If mobjConnSettings.HTTPTimeOut > 0 Then
            ' HTTPTimeOut is stored in milliseconds and shown in seconds, so 30000 displays as 30.
            txtHTTPTimeOut.Text = Format(mobjConnSettings.HTTPTimeOut / 1000, "####0")
        End If

        chkHTTPCompression.Checked = mobjConnSettings.HTTPCompressed
        ' Selects the item whose type code equals the saved value. With no match, the selection
        ' made during load stays.
        SetSocketCompressionType(mobjConnSettings.SocketCompression)
        chkCombinedMBP.Checked = mobjConnSettings.CombinedMBP

    End Sub

    ''' <summary>
    ''' Opens the sort dialog on the current server list. On OK, the field is replaced by the single
    ''' address the dialog returns in SelectedIp.
    ''' </summary>
    Private Sub btnOpenSortIPs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenSortIPs.Click
        Dim frmSortIPs As New frmSortIPs(Me.txtMainServerIP1.Text)
        Me.Parent = frmSortIPs.ActiveMdiChild
        If frmSortIPs.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtMainServerIP1.Clear()
            txtMainServerIP1.Text = frmSortIPs.SelectedIp
        End If
    End Sub

    ''' <summary>
    ''' Checks the option button whose mode string matches the stored ConnectionMode. An unknown or
    ''' empty mode checks none of them. The address boxes are filled whatever the mode.
    ''' </summary>
    Private Sub FillConnPorts()
        Dim strBroadcastMode As String
        Select Case mobjConnPorts.ConnectionMode
            Case "VSAT" : optVSAT.Checked = True
            Case "LOCALLAN" : optLocalLAN.Checked = True
            Case "DIALUP" : optDialUp.Checked = True
            Case "LEASEDLINE" : optLeasedLine.Checked = True
        End Select
        txtReceiveIP1.Text = mobjConnPorts.BroadcastReceiveIP
        txtServerIP1.Text = mobjConnPorts.BroadcastServerIP
        txtInteractiveIP1.Text = mobjConnPorts.InteractiveIP
        strBroadcastMode = mobjConnPorts.BroadcastMode
        ' The broadcast mode only matters for Local LAN. UDP checks optUDP. Any other value
        ' unchecks Multicast, so EnableDisable finds neither sub-option checked and then checks
        ' Multicast.
        If optLocalLAN.Checked Then
            If strBroadcastMode = "UDP" Then
                optUDP.Checked = True
            Else
                optMulticast.Checked = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes every control back into mobjConnSettings and saves it to the current settings file.
    ''' It depends on ValidateData having passed, because the lockdown and timeout boxes are parsed
    ''' without checks and empty text would throw.
    ''' </summary>
    Private Sub SaveToConnSettings()
        mobjConnSettings.Server = txtMainServerIP1.Text
        If txtProxyServerIP1.Text.Trim.Length > 0 Then
            ' Joins the four octet boxes with dots, the reverse of the split in FillConnSettings.
            ' An empty first box stores an empty proxy.
            mobjConnSettings.ProxyServer = txtProxyServerIP1.Text & "." & txtProxyServerIP2.Text & "." & txtProxyServerIP3.Text & "." & txtProxyServerIP4.Text
        Else
            mobjConnSettings.ProxyServer = ""
        End If
        If txtProxyServerPort.Text.Trim.Length > 0 Then
            mobjConnSettings.ProxyPort = Convert.ToInt32(txtProxyServerPort.Text.Trim)
        Else
            ' A blank port is saved as 80.
            mobjConnSettings.ProxyPort = 80
        End If
        mobjConnSettings.ProxyUser = txtProxyUser.Text.Trim
        mobjConnSettings.ProxyPassword = txtProxyPassword.Text.Trim
        mobjConnSettings.FtpServer = txtFTPServerIp.Text
        mobjConnSettings.FtpUserName = txtFTPUserName.Text.Trim
        mobjConnSettings.FtpPassword = txtFTPPassword.Text.Trim
        ' Minutes back to milliseconds, so 5 becomes 300000. The product is a Long.
        mobjConnSettings.LockInterval = Long.Parse(txtLockDownTime.Text) * 60000
        ' Seconds become milliseconds by appending three zeros to the text rather than by
        ' multiplying, so "30" parses as 30000. The result must fit in an Integer.
        mobjConnSettings.HTTPTimeOut = Integer.Parse(txtHTTPTimeOut.Text & "000")
        mobjConnSettings.HTTPCompressed = chkHTTPCompression.Checked
        ' With nothing selected, the normal compression code from SocketHelper is stored.
        If Me.cboSocketCompression.SelectedItem Is Nothing Then
            mobjConnSettings.SocketCompression = SocketConnection.SocketHelper.Compression_Normal
        Else
            ' Stores the item's type code, not its display name, so SetSocketCompressionType can
            ' match it on the next load.
            mobjConnSettings.SocketCompression = CType(cboSocketCompression.SelectedItem, SocketCompressionItem).SocketConnectionType
        End If
        mobjConnSettings.CombinedMBP = chkCombinedMBP.Checked
        mobjConnSettings.SaveSettings(gstrCurrSettingsFile)
    End Sub

    ''' <summary>
    ''' Maps the checked mode button to the strings saved in mobjConnPorts. VSAT and leased line
    ''' store UDP, dial-up stores TCP, and Local LAN takes UDP or MULTICAST from its sub-options.
    ''' Server and receive addresses are copied for every mode. If no mode button is checked, only
    ''' the interactive address changes before the save.
    ''' </summary>
    Private Sub SaveToConnPorts()
        If optVSAT.Checked Then
            mobjConnPorts.ConnectionMode = "VSAT"
            mobjConnPorts.BroadcastServerIP = txtServerIP1.Text ' -V4R9M4 CHANGES
            mobjConnPorts.BroadcastReceiveIP = txtReceiveIP1.Text
            ' V.11.5 CHANGES
            mobjConnPorts.BroadcastMode = "UDP"
            ' V.11.5 CHANGES
        ElseIf optDialUp.Checked Then
            mobjConnPorts.ConnectionMode = "DIALUP"
            mobjConnPorts.BroadcastServerIP = txtServerIP1.Text ' -V4R9M4 CHANGES
            mobjConnPorts.BroadcastReceiveIP = txtReceiveIP1.Text
            mobjConnPorts.BroadcastMode = "TCP"
        ElseIf optLeasedLine.Checked Then
            mobjConnPorts.ConnectionMode = "LEASEDLINE"
            mobjConnPorts.BroadcastServerIP = txtServerIP1.Text ' -V4R9M4 CHANGES
            mobjConnPorts.BroadcastReceiveIP = txtReceiveIP1.Text
            ' V.11.5 CHANGES
            mobjConnPorts.BroadcastMode = "UDP"
            ' V.11.5 CHANGES
        ElseIf optLocalLAN.Checked Then
            mobjConnPorts.ConnectionMode = "LOCALLAN"
            ' Tests the broadcast mode loaded from the file, before it is overwritten below. Both
            ' branches store the same server address.
            If mobjConnPorts.BroadcastMode = "MULTICAST" Then
                mobjConnPorts.BroadcastServerIP = txtServerIP1.Text
                ' V.11.5 CHANGES
            Else
                mobjConnPorts.BroadcastServerIP = txtServerIP1.Text ' -V4R9M4 CHANGES
                ' V.11.5 CHANGES
            End If

            mobjConnPorts.BroadcastReceiveIP = txtReceiveIP1.Text
            If optUDP.Checked Then
                mobjConnPorts.BroadcastMode = "UDP"
            Else
                mobjConnPorts.BroadcastMode = "MULTICAST"
            End If
        End If
        mobjConnPorts.InteractiveIP = txtInteractiveIP1.Text
        mobjConnPorts.SavePorts(gstrCurrSettingsFile)
    End Sub

    ''' <summary>
    ''' ReadSettingsInGlobalVars and ReadPortsInGlobalVar are called only after both objects have
    ''' been saved to the settings file.
    ''' </summary>
    Private Sub SaveSettings()
        SaveToConnSettings()
        SaveToConnPorts()
        ReadSettingsInGlobalVars()
        ReadPortsInGlobalVar()
    End Sub

    ''' <summary>
    ''' Checks fields in a fixed order and stops at the first failure, showing one message and, for
    ''' most fields, focusing the box at fault. The three addresses are always required. The proxy
    ''' group is all-or-nothing. The FTP fields, the lockdown time and the timeout are always
    ''' required.
    ''' </summary>
    Private Function ValidateData() As Boolean
        Dim strMessage As String = Nothing
        If txtMainServerIP1.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show("Please enter the Application Server IP.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            txtMainServerIP1.Focus()
            Return False
        End If
        If txtInteractiveIP1.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show("Please enter the Interactive Server IP.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            txtInteractiveIP1.Focus()
            Return False
        End If

        If txtServerIP1.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show("Please enter the BroadCast Server IP.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            txtServerIP1.Focus()
            Return False
        End If
        ' If any proxy box has text, all five must have text, so entering only a port fails. Once
        ' a proxy is given, a user name and a password are also required.
        If txtProxyServerIP1.Text.Trim.Length > 0 OrElse txtProxyServerIP2.Text.Trim.Length > 0 OrElse txtProxyServerIP3.Text.Trim.Length > 0 OrElse txtProxyServerIP4.Text.Trim.Length > 0 OrElse txtProxyServerPort.Text.Trim.Length > 0 Then
            If txtProxyServerIP1.Text.Trim.Length = 0 OrElse txtProxyServerIP2.Text.Trim.Length = 0 OrElse txtProxyServerIP3.Text.Trim.Length = 0 OrElse txtProxyServerIP4.Text.Trim.Length = 0 OrElse txtProxyServerPort.Text.Trim.Length = 0 Then
                CommonDialog.MyMessage.Show("Please enter a valid Proxy Server", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                txtProxyServerIP1.Focus()
                Return False
            End If
            If txtProxyUser.Text.Trim.Length = 0 Then
                CommonDialog.MyMessage.Show("Please enter a Proxy Server UserName.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                txtProxyUser.Focus()
                Return False
            End If

            If txtProxyPassword.Text.Trim.Length = 0 Then
                CommonDialog.MyMessage.Show("Please enter a Proxy Server Password.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                txtProxyPassword.Focus()
                Return False
            End If

        End If
        ' These range checks run whether or not a proxy was entered. Blank boxes pass because
        ' blanks are allowed, so only non-numeric text or an octet outside 1 to 255 fails, for
        ' example 0 or 256.
        If Not ValidateNumber(txtProxyServerIP1.Text, 1, 255, True, "Proxy IP Address", strMessage) Then
            CommonDialog.MyMessage.Show("Please enter a valid Proxy IP Address to connect to", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            txtProxyServerIP1.Focus()
            Return False
        End If
        If Not ValidateNumber(txtProxyServerIP2.Text, 1, 255, True, "Proxy IP Address", strMessage) Then
            CommonDialog.MyMessage.Show("Please enter a valid Proxy IP Address to connect to", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            txtProxyServerIP2.Focus()
            Return False
        End If
        If Not ValidateNumber(txtProxyServerIP3.Text, 1, 255, True, "Proxy IP Address", strMessage) Then
            CommonDialog.MyMessage.Show("Please enter a valid Proxy IP Address to connect to", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            txtProxyServerIP3.Focus()
            Return False
        End If
        If Not ValidateNumber(txtProxyServerIP4.Text, 1, 255, True, "Proxy IP Address", strMessage) Then
            CommonDialog.MyMessage.Show("Please enter a valid Proxy IP Address to connect to", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            txtProxyServerIP4.Focus()
            Return False
        End If
        ' The port must lie in 1 to 65535 inclusive, and a blank port passes.
        If Not ValidateNumber(Me.txtProxyServerPort.Text, 1, 65535, True, "Proxy Port", strMessage) Then
            CommonDialog.MyMessage.Show("Please enter a valid Proxy Port to connect to", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            txtProxyServerPort.Focus()
            Return False
        End If
        If txtFTPServerIp.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show("Please enter a  FTP Server.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Return False
        End If
        If txtFTPUserName.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show("Please enter a  FTP User name.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Return False
        End If
        If txtFTPPassword.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show("Please enter a  FTP Password.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Return False
        End If
        ' Only emptiness is tested here. The content of this box and the timeout box is limited by
        ' the key-press filter attached on load.
        If txtLockDownTime.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show("Please enter Lock Down Time", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Return False
        End If
        If txtHTTPTimeOut.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show("Please enter HTTP Time-out", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Return False
        End If

        Return True

    End Function
    ''' <summary>
    ''' The range is inclusive, so with 1 to 255, "1" and "255" pass while "0", "256" and "abc"
    ''' fail. Text that Long.TryParse rejects, such as a decimal, counts as non-numeric. Every
    ''' caller here passes strMessage as Nothing, so only the Boolean result is used.
    ''' </summary>
    Private Shared Function ValidateNumber(ByVal pstrNumericString As String, ByVal plngMinimum As Long, ByVal plngMaximum As Long, ByVal pblnBlankAllowed As Boolean, ByVal pstrName As String, ByRef pstrMessage As String) As Boolean
        ' Validates whether the string passed through pstrNumericString is a valid number
        ' between plngMinimum and plngMaximum.
        ' If pstrMessage is not Nothing on entry, it is filled in with a message describing
        ' why the value is not valid.
        ' The pblnBlankAllowed specifies whether the string to be validated can be blank.
        ' Returns:  True           If the string to be validated is a valid number in range
        '           False          Otherwise

        Dim blnReturnFlagL As Boolean = False
        If pstrMessage IsNot Nothing Then pstrMessage = "" ' Start with the message to be nothing

        If pstrNumericString Is Nothing Then
            ' If the pstrNumericString itself is nothing (Null) then
            If pblnBlankAllowed Then
                ' Blank inputs are allowed, so we can return the Function as True
                If pstrMessage IsNot Nothing Then pstrMessage = pstrName & " must be a valid number."
                blnReturnFlagL = True
            Else
                ' If blank not allowed, then we can just return the function as false
                ' with not Returning a Message
                blnReturnFlagL = False
            End If

        ElseIf pstrNumericString.Trim.Length = 0 Then
            ' The string under consideration is blank
            If pblnBlankAllowed Then
                ' Blank inputs are allowed, so we can return the Function as True
                If pstrMessage IsNot Nothing Then pstrMessage = pstrName & " must be a valid number."

                blnReturnFlagL = True
            Else
                ' If blank not allowed, then we can just return the function as false
                ' with not Returning a Message
                blnReturnFlagL = False
            End If

        Else
            pstrNumericString = pstrNumericString.Trim()

            Dim lngTempValueL As Long
            If Long.TryParse(pstrNumericString, lngTempValueL) Then
                If lngTempValueL < plngMinimum Then
                    ' If number is below the minimum value allowed
                    If pstrMessage IsNot Nothing Then pstrMessage = pstrName & " must be greater than " & plngMinimum
                    blnReturnFlagL = False
                ElseIf lngTempValueL > plngMaximum Then
                    ' If number is more than the maximum value allowed
                    If pstrMessage IsNot Nothing Then pstrMessage = pstrName & " must be less than " & plngMaximum
                    blnReturnFlagL = False
                Else
                    blnReturnFlagL = True
                End If
            Else
                ' If number is not numeric the function returns False
                If pstrMessage IsNot Nothing Then pstrMessage = "Please enter a valid number for " & pstrName
                blnReturnFlagL = False
            End If ' End of IF numeric
        End If ' End of IF pstrNumericString

        ' Returns a TRUE VALUE only if the Numeric String is Valid otherwise returns a False Value
        ValidateNumber = blnReturnFlagL

    End Function

#End Region

#Region " Control Events "

    ''' <summary>
    ''' Nothing is written unless ValidateData passes. SaveToGlobalVars reads from mobjConnSettings,
    ''' so it has to run before both objects are released.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If ValidateData() Then
            SaveSettings()
            SaveToGlobalVars()
            mobjConnSettings = Nothing
            mobjConnPorts = Nothing
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the saved values into the globals used elsewhere, and the HTTP timeout also into
    ''' DataForStocks.GetDataForStocks. SetLockTerminal on the main form is called last, after
    ''' glngLockInterval has been updated.
    ''' </summary>
    Private Sub SaveToGlobalVars()
        gblnCombinedMBP = mobjConnSettings.CombinedMBP
        glngLockInterval = mobjConnSettings.LockInterval
        gintHTTPTimeOut = mobjConnSettings.HTTPTimeOut
        DataForStocks.GetDataForStocks.HttpTimeOut = mobjConnSettings.HTTPTimeOut
        gobjUtilityConnParameters.PROXYSERVER = mobjConnSettings.ProxyServer
        gobjUtilityConnParameters.PROXYUSER = mobjConnSettings.ProxyUser
        gobjUtilityConnParameters.PROXYPASSWORD = mobjConnSettings.ProxyPassword
        gstrFtpServer = mobjConnSettings.FtpServer
        gstrFtpUserName = mobjConnSettings.FtpUserName
        gstrFtpPassword = mobjConnSettings.FtpPassword
        gfrmMDIMain.SetLockTerminal()

    End Sub

#End Region

#Region " Property Chnages Events "

    ''' <summary>
    ''' Both address boxes are enabled first and no branch disables them, so they remain enabled for
    ''' each mode. What changes is the Local LAN group, which is enabled only when Local LAN is
    ''' checked. In that case Multicast is checked if neither sub-option is.
    ''' </summary>
    Private Sub EnableDisable()
        txtReceiveIP1.Enabled = True
        txtServerIP1.Enabled = True
        grpForLocalLAN.Enabled = False

        If optVSAT.Checked Then
            txtReceiveIP1.Enabled = True
            txtServerIP1.Enabled = True
        ElseIf optDialUp.Checked Then
            txtServerIP1.Enabled = True
        ElseIf optLeasedLine.Checked Then
            txtReceiveIP1.Enabled = True
            txtServerIP1.Enabled = True
        ElseIf optLocalLAN.Checked Then
            grpForLocalLAN.Enabled = True
            ' Checking optMulticast here raises its CheckedChanged event, but the caller has
            ' cleared mblnEnableDisable, so that handler does nothing.
            If Not optMulticast.Checked And Not optUDP.Checked Then optMulticast.Checked = True
            If optUDP.Checked Then
                txtReceiveIP1.Enabled = True
                txtServerIP1.Enabled = True
            ElseIf optMulticast.Checked Then
                txtReceiveIP1.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Acts only for the button becoming checked, and only when no other handler is mid-update. The
    ''' flag is cleared while EnableDisable runs, so its changes to other buttons do not recurse,
    ''' and focus then returns to this button. The other option handlers below follow the same
    ''' pattern.
    ''' </summary>
    Private Sub optVSAT_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optVSAT.CheckedChanged
        If mblnEnableDisable And optVSAT.Checked Then
            mblnEnableDisable = False
            EnableDisable()
            optVSAT.Focus()
            mblnEnableDisable = True
        End If
    End Sub

    Private Sub optLeasedLine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLeasedLine.CheckedChanged
        If mblnEnableDisable And optLeasedLine.Checked Then
            mblnEnableDisable = False
            EnableDisable()
            optLeasedLine.Focus()
            mblnEnableDisable = True
        End If
    End Sub

    Private Sub optDialUp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDialUp.CheckedChanged
        If mblnEnableDisable And optDialUp.Checked Then
            mblnEnableDisable = False
            EnableDisable()
            optDialUp.Focus()
            mblnEnableDisable = True
        End If
    End Sub

    Private Sub optLocalLAN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLocalLAN.CheckedChanged
        If mblnEnableDisable And optLocalLAN.Checked Then
            mblnEnableDisable = False
            EnableDisable()
            optLocalLAN.Focus()
            mblnEnableDisable = True
        End If
    End Sub

    ''' <summary>
    ''' UDP and Multicast are sub-options of Local LAN. Switching between them re-runs EnableDisable
    ''' with the same guard.
    ''' </summary>
    Private Sub optUDP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUDP.CheckedChanged
        If mblnEnableDisable And optUDP.Checked Then
            mblnEnableDisable = False
            EnableDisable()
            optUDP.Focus()
            mblnEnableDisable = True
        End If

    End Sub

    Private Sub optMulticast_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMulticast.CheckedChanged
        If mblnEnableDisable And optMulticast.Checked Then
            mblnEnableDisable = False
            EnableDisable()
            optMulticast.Focus()
            mblnEnableDisable = True
        End If
    End Sub
    ''' <summary>
    ''' Matches on the stored type code, not the display text, and stops at the first match. With no
    ''' match, the current selection is left unchanged.
    ''' </summary>
    Private Sub SetSocketCompressionType(ByVal pstrType As String)
        For Each item As SocketCompressionItem In cboSocketCompression.Items
            If item.SocketConnectionType = pstrType Then
                cboSocketCompression.SelectedItem = item
                Return
            End If
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds the list from SocketHelper.GetCompressionTypes. Sorted orders the items by their
    ''' display text, so positions do not follow the order returned. A Nothing result leaves the
    ''' combo empty.
    ''' </summary>
    Private Sub FillSocketCompressionTypeCombo()
        cboSocketCompression.Items.Clear()
        cboSocketCompression.DisplayMember = "Text"
        cboSocketCompression.Sorted = True

        Dim compressionTypes As SocketConnection.SocketCompressionTypes() = SocketConnection.SocketHelper.GetCompressionTypes

        If compressionTypes IsNot Nothing Then
            For i As Integer = 0 To compressionTypes.Length - 1
                cboSocketCompression.Items.Add(New SocketCompressionItem(compressionTypes(i).CompressionType, compressionTypes(i).CompressionTypeName))
            Next
        End If
    End Sub
    ''' <summary>
    ''' Pairs a compression type code with its display name. Text is set to the name, so the combo,
    ''' whose DisplayMember is Text, shows the name while the code reads SocketConnectionType.
    ''' </summary>
    Private Class SocketCompressionItem
        Inherits ListViewItem
        Private mstrSocketConnectionType As String
        Private mstrSocketConnectionTypeName As String
        Public Sub New(ByVal pstrSocketConnectionType As String, ByVal pstrSocketConnectionTypeName As String)
            mstrSocketConnectionType = pstrSocketConnectionType
            mstrSocketConnectionTypeName = pstrSocketConnectionTypeName
            Me.Text = mstrSocketConnectionTypeName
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
#End Region

End Class
