' Lets a user view and edit multicast feed settings stored as appSettings keys in
' DirectController.exe.config in the application's startup folder. On load, LoadInterfaceIP fills
' four interface combo boxes with the local IPv4 addresses, and then ReadMulticastSetting copies
' the matching config keys into checkboxes, text boxes and combo selections. DisablePanel keeps
' each settings group enabled only while its checkbox is ticked. On Update, WriteMulticastSetting
' validates the fields in a fixed order and reports only the first failure. If every check passes,
' it reloads the file, overwrites the value of each matching key, saves the file and closes the
' form.
Imports System.Configuration
Imports System.Xml
Imports System.Net
Imports System.Net.Sockets
Imports Infrastructure

Public Class frmMulticastSettings
    ''' <summary>
    ''' Runs once when the form is shown, so the fields always reflect the file as it is at that
    ''' moment.
    ''' </summary>
    Private Sub frmMulticastSettings_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ReadMulticastSetting()
    End Sub

#Region "Read MulticastSetting"
    Private Sub ReadMulticastSetting()
        Try
            ' Must run before the combo selections are set below, because a configured interface
            ' address can only be matched against items that are already in the lists.
            LoadInterfaceIP()
            Dim EQMulticastIP As String = "", DerMulticastIP As String = "", CurrMulticastIP As String = "", CommMulticastIP As String = ""
            Dim ClientListenIP As String = "", DerInterfaceIP As String = "", CurrInterfaceIP As String = "", EQInterfaceIP As String = "", CommInterfaceIP As String = ""
            Dim ClientListenPort As Integer, EQMulticastPort As Integer, DerMulticastPort As Integer, CurrMulticastPort As Integer, CommMulticastPort As Integer
            Dim IsBSEEQ As Boolean, IsZALVITRODerivative As Boolean, IsZALVITROCurrency As Boolean, IsZALVITROCommodity As Boolean
            Dim CfgFileName As String = Application.StartupPath & "/DirectController.exe.config"
            Dim xmlDoc As ConfigXmlDocument
            Dim nodes As XmlNodeList
            xmlDoc = New ConfigXmlDocument()
            ' With no resolver, any external DTD or entity that the config file references is not
            ' fetched while loading.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(System.Windows.Forms.Application.StartupPath & "\DirectController.exe.config")
            ' If the file has no configuration/appSettings element, SelectSingleNode returns
            ' Nothing and ChildNodes throws. The Catch then logs the error, and the form keeps
            ' only what LoadInterfaceIP filled.
            nodes = xmlDoc.SelectSingleNode("configuration/appSettings").ChildNodes
            For Each node As XmlNode In nodes
                ' Comment and text nodes have no Attributes collection, and elements without a key
                ' attribute are skipped. A matching key that lacks a value attribute throws on
                ' .Value and ends the load through the Catch.
                If node.Attributes Is Nothing OrElse node.Attributes("key") Is Nothing Then Continue For
                ' Keys are trimmed and both sides are upper-cased, so " isbseeq " matches IsBSEEQ.
                ' Unknown keys are ignored, and if a key appears twice the later node wins.
                If node.Attributes("key").Value.Trim.ToUpper() = "BSEEQMultiCastIP".ToUpper Then
                    EQMulticastIP = node.Attributes("value").Value
                ElseIf node.Attributes("key").Value.Trim.ToUpper() = "ZALVITRODerivativeMultiCastIP".ToUpper Then
                    DerMulticastIP = node.Attributes("value").Value
                ElseIf node.Attributes("key").Value.Trim.ToUpper() = "ZALVITROCurrencyMultiCastIP".ToUpper Then
                    CurrMulticastIP = node.Attributes("value").Value
                ElseIf node.Attributes("key").Value.Trim.ToUpper() = "ZALVITROCommodityMultiCastIP".ToUpper Then
                    CommMulticastIP = node.Attributes("value").Value
                ElseIf node.Attributes("key").Value.Trim.ToUpper() = "BSEEQMultiCastPort".ToUpper Then
                    ' The string is converted to Integer implicitly, so "5000" becomes 5000.
                    ' Non-numeric text throws InvalidCastException and skips every later step. A
                    ' missing port key leaves 0, which is later shown as "0".
                    EQMulticastPort = node.Attributes("value").Value
                ElseIf node.Attributes("key").Value.Trim.ToUpper() = "ZALVITRODerivativeMultiCastPort".ToUpper Then
                    DerMulticastPort = node.Attributes("value").Value
                ElseIf node.Attributes("key").Value.Trim.ToUpper() = "ZALVITROCurrencyMultiCastPort".ToUpper Then
                    CurrMulticastPort = node.Attributes("value").Value
                ElseIf node.Attributes("key").Value.Trim.ToUpper() = "ZALVITROCommodityMultiCastPort".ToUpper Then
                    CommMulticastPort = node.Attributes("value").Value
                ElseIf node.Attributes("key").Value.Trim.ToUpper() = "ClientListenIP".ToUpper Then
                    ClientListenIP = node.Attributes("value").Value
                ElseIf node.Attributes("key").Value.Trim.ToUpper() = "ClientListenPort".ToUpper Then
                    ClientListenPort = node.Attributes("value").Value
                ElseIf node.Attributes("key").Value.Trim.ToUpper() = "IsBSEEQ".ToUpper Then
                    ' Conversion from String to Boolean accepts "True"/"False" in any case, and
                    ' numeric text also converts, so "1" gives True and "0" gives False. Other
                    ' text throws and ends the load.
                    IsBSEEQ = node.Attributes("value").Value
                ElseIf node.Attributes("key").Value.Trim.ToUpper() = "IsZALVITRODerivative".ToUpper Then
                    IsZALVITRODerivative = node.Attributes("value").Value
                ElseIf node.Attributes("key").Value.Trim.ToUpper() = "IsZALVITROCurrency".ToUpper Then
                    IsZALVITROCurrency = node.Attributes("value").Value
                ElseIf node.Attributes("key").Value.Trim.ToUpper() = "IsZALVITROCommodity".ToUpper Then
                    IsZALVITROCommodity = node.Attributes("value").Value
                ElseIf node.Attributes("key").Value.Trim.ToUpper() = "BSEEQMultiCastInterfaceIP".ToUpper Then
                    EQInterfaceIP = node.Attributes("value").Value
                ElseIf node.Attributes("key").Value.Trim.ToUpper() = "ZALVITRODerivativeMultiCastInterfaceIP".ToUpper Then
                    DerInterfaceIP = node.Attributes("value").Value
                ElseIf node.Attributes("key").Value.Trim.ToUpper() = "ZALVITROCurrencyMultiCastInterfaceIP".ToUpper Then
                    CurrInterfaceIP = node.Attributes("value").Value
                ElseIf node.Attributes("key").Value.Trim.ToUpper() = "ZALVITROCommodityMultiCastInterfaceIP".ToUpper Then
                    CommInterfaceIP = node.Attributes("value").Value
                End If
            Next
            ' Setting Checked raises CheckedChanged only when the value actually changes, which is
            ' why DisablePanel is also called explicitly below.
            If IsBSEEQ Then
                ckbEQMulticast.Checked = True
            Else
                ckbEQMulticast.Checked = False
            End If
            If IsZALVITRODerivative Then
                ckbDerivativeMulticast.Checked = True
            Else
                ckbDerivativeMulticast.Checked = False
            End If
            If IsZALVITROCurrency Then
                ckbCurrencyMulticast.Checked = True
            Else
                ckbCurrencyMulticast.Checked = False
            End If
            If IsZALVITROCommodity Then
                ckbCommodityMulticast.Checked = True
            Else
                ckbCommodityMulticast.Checked = False
            End If
            ' Covers the case where no checkbox changed state, so the group boxes still match the
            ' flags that were read.
            DisablePanel()
            txtEQMulticastIP.Text = EQMulticastIP
            txtDerMulticastIP.Text = DerMulticastIP
            txtCurrMulticastIP.Text = CurrMulticastIP
            txtCommMulticastIP.Text = CommMulticastIP
            ' Integer values are converted to text here, so a port that was missing from the file
            ' appears as "0" rather than blank.
            txtEQMulticastPort.Text = EQMulticastPort
            txtDerMulticastPort.Text = DerMulticastPort
            txtCurrMulticastPort.Text = CurrMulticastPort
            txtCommMulticastPort.Text = CommMulticastPort
            ' An empty or unknown interface address is not in the list built by LoadInterfaceIP,
            ' so it cannot be matched and the combo shows no configured address.
            cboEQInterfaceIP.SelectedItem = EQInterfaceIP.ToString()
            cboDerInterfaceIP.SelectedItem = DerInterfaceIP.ToString()
            cboCurrInterfaceIP.SelectedItem = CurrInterfaceIP.ToString()
            cboCommInterfaceIP.SelectedItem = CommInterfaceIP.ToString()
            ' The client listen fields are filled regardless of the four feed flags, because they
            ' are stored outside the feed groups.
            txtClientListenIP.Text = ClientListenIP
            txtClientListenPort.Text = ClientListenPort
        Catch ex As Exception
            ' Errors are only logged, not shown. The form stays open with whatever was filled
            ' before the failure, and defaults in the rest.
            Logger.WriteLog("Error In read Multicastsetting :" & ex.Message)
        End Try
    End Sub
#End Region

    Private Sub LoadInterfaceIP()
        Try
            ' Resolves this machine's own host name. A DNS failure jumps to the Catch after, or
            ' before, the lists are cleared.
            Dim strHost As IPHostEntry = Dns.GetHostEntry(Dns.GetHostName())
            ' Clearing first lets the lists be rebuilt without duplicate entries if this method
            ' runs again.
            cboEQInterfaceIP.Items.Clear()
            cboDerInterfaceIP.Items.Clear()
            cboCurrInterfaceIP.Items.Clear()
            cboCommInterfaceIP.Items.Clear()
            For Each strAdd As IPAddress In strHost.AddressList
                ' InterNetwork keeps only IPv4 addresses, so IPv6 entries from the host lookup
                ' never reach the combos or IsValidIPAddress.
                If strAdd.AddressFamily = AddressFamily.InterNetwork Then
                    cboEQInterfaceIP.Items.Add(strAdd.ToString())
                    cboDerInterfaceIP.Items.Add(strAdd.ToString())
                    cboCurrInterfaceIP.Items.Add(strAdd.ToString())
                    cboCommInterfaceIP.Items.Add(strAdd.ToString())
                End If
            Next
            ' Preselecting index 0 gives each combo a default before ReadMulticastSetting tries to
            ' select the configured address.
            If cboEQInterfaceIP.Items.Count > 0 Then
                cboEQInterfaceIP.SelectedIndex = 0
            Else
                cboEQInterfaceIP.Items.Add("0.0.0.0")
                cboEQInterfaceIP.SelectedIndex = 0
            End If
            If cboDerInterfaceIP.Items.Count > 0 Then
                cboDerInterfaceIP.SelectedIndex = 0
            Else
                cboDerInterfaceIP.Items.Add("0.0.0.0")
                cboDerInterfaceIP.SelectedIndex = 0
            End If
            If cboCurrInterfaceIP.Items.Count > 0 Then
                cboCurrInterfaceIP.SelectedIndex = 0
            Else
                cboCurrInterfaceIP.Items.Add("0.0.0.0")
                cboCurrInterfaceIP.SelectedIndex = 0
            End If
            If cboCommInterfaceIP.Items.Count > 0 Then
                cboCommInterfaceIP.SelectedIndex = 0
            Else
                cboCommInterfaceIP.Items.Add("0.0.0.0")
                cboCommInterfaceIP.SelectedIndex = 0
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while loading LoadInterfaceIP : " & ex.Message)
        End Try
    End Sub

#Region "Write Multicast Setting"
    ''' <summary>
    ''' Reads the form, validates it and writes it back. Nothing is written unless every check
    ''' passes, and the file is saved as a whole in a single Save call.
    ''' </summary>
    Private Sub WriteMulticastSetting()
        Try
            Dim IsBSEEQ As Boolean, IsZALVITRODerivative As Boolean, IsZALVITROCurrency As Boolean, IsZALVITROCommodity As Boolean
            Dim EQMulticastIP As String = "", DerMulticastIP As String = "", CurrMulticastIP As String = "", CommMulticastIP As String = ""
            Dim ClientListenIP As String = "", DerInterfaceIP As String = "", CurrInterfaceIP As String = "", EQInterfaceIP As String = "", CommInterfaceIP As String = ""
            Dim ClientListenPort As Integer, EQMulticastPort As Integer, DerMulticastPort As Integer, CurrMulticastPort As Integer, CommMulticastPort As Integer
            Dim ErrorString As String = ""
            ' The checkbox states decide which feed groups are validated below, and they are also
            ' written back as the Is* flags.
            IsBSEEQ = ckbEQMulticast.Checked
            IsZALVITRODerivative = ckbDerivativeMulticast.Checked
            IsZALVITROCurrency = ckbCurrencyMulticast.Checked
            IsZALVITROCommodity = ckbCommodityMulticast.Checked
            ClientListenIP = ""
            EQInterfaceIP = ""
            DerInterfaceIP = ""
            CurrInterfaceIP = ""
            CommInterfaceIP = ""
            'Validation
            If (ckbEQMulticast.Checked = True) AndAlso (IsValidIPAddress(txtEQMulticastIP.Text) = False) Then
                ErrorString = "Enter valid Equity MulticastAddress!"
            ElseIf (ckbDerivativeMulticast.Checked = True) AndAlso (IsValidIPAddress(txtDerMulticastIP.Text) = False) Then
                ErrorString = "Enter valid Derivative MulticastAddress!"
            ElseIf (ckbCurrencyMulticast.Checked = True) AndAlso (IsValidIPAddress(txtCurrMulticastIP.Text) = False) Then
                ErrorString = "Enter valid Currency MulticastAddress!"
            ElseIf (ckbCommodityMulticast.Checked = True) AndAlso (IsValidIPAddress(txtCommMulticastIP.Text) = False) Then
                ErrorString = "Enter valid Commodity MulticastAddress!"
            ElseIf (ckbEQMulticast.Checked = True) AndAlso (IsValidPort(txtEQMulticastPort.Text) = False) Then
                ErrorString = "Enter valid Equity MulticastPort!"
            ElseIf (ckbDerivativeMulticast.Checked = True) AndAlso (IsValidPort(txtDerMulticastPort.Text) = False) Then
                ErrorString = "Enter valid Derivative MulticastPort!"
            ElseIf (ckbCurrencyMulticast.Checked = True) AndAlso (IsValidPort(txtCurrMulticastPort.Text) = False) Then
                ErrorString = "Enter valid Currency MulticastPort!"
            ElseIf (ckbCommodityMulticast.Checked = True) AndAlso (IsValidPort(txtCommMulticastPort.Text) = False) Then
                ErrorString = "Enter valid Commodity MulticastPort!"
            ElseIf (ckbEQMulticast.Checked = True) AndAlso (cboEQInterfaceIP.SelectedItem IsNot Nothing) AndAlso (IsValidIPAddress(cboEQInterfaceIP.SelectedItem.ToString()) = False) Then
                ErrorString = "Enter valid Equity InterfaceAddress!"
            ElseIf (ckbDerivativeMulticast.Checked = True) AndAlso (cboDerInterfaceIP.SelectedItem IsNot Nothing) AndAlso (IsValidIPAddress(cboDerInterfaceIP.SelectedItem.ToString()) = False) Then
                ErrorString = "Enter valid Derivative InterfaceAddress!"
            ElseIf (ckbCurrencyMulticast.Checked = True) AndAlso (cboCurrInterfaceIP.SelectedItem IsNot Nothing) AndAlso (IsValidIPAddress(cboCurrInterfaceIP.SelectedItem.ToString()) = False) Then
                ErrorString = "Enter valid Currency InterfaceAddress!"
            ElseIf (ckbCommodityMulticast.Checked = True) AndAlso (cboCommInterfaceIP.SelectedItem IsNot Nothing) AndAlso (IsValidIPAddress(cboCommInterfaceIP.SelectedItem.ToString()) = False) Then
                ErrorString = "Enter valid Commodity InterfaceAddress!"
            ElseIf (IsValidIPAddress(txtClientListenIP.Text) = False) Then
                ErrorString = "Enter valid Client Listen Address!"
            ElseIf (IsValidPort(txtClientListenPort.Text) = False) Then
                ErrorString = "Enter valid Client ListenPort!"
            End If

            ' An empty ErrorString is the only signal that every check passed.
            If ErrorString = "" Then
                ' Values are taken from every group, ticked or not, so the fields of unticked
                ' groups are saved exactly as they stand.
                EQMulticastIP = txtEQMulticastIP.Text
                DerMulticastIP = txtDerMulticastIP.Text
                CurrMulticastIP = txtCurrMulticastIP.Text
                CommMulticastIP = txtCommMulticastIP.Text
                ' The port text of unticked groups was not validated, so non-numeric text there
                ' throws InvalidCastException at this point. The Catch reports it, and the file is
                ' left unsaved.
                EQMulticastPort = txtEQMulticastPort.Text
                DerMulticastPort = txtDerMulticastPort.Text
                CurrMulticastPort = txtCurrMulticastPort.Text
                CommMulticastPort = txtCommMulticastPort.Text
                EQInterfaceIP = cboEQInterfaceIP.SelectedItem
                DerInterfaceIP = cboDerInterfaceIP.SelectedItem
                CurrInterfaceIP = cboCurrInterfaceIP.SelectedItem
                CommInterfaceIP = cboCommInterfaceIP.SelectedItem
                ClientListenIP = txtClientListenIP.Text
                ClientListenPort = txtClientListenPort.Text
                Dim CfgFileName As String = Application.StartupPath & "/DirectController.exe.config"
                Dim xmlDoc As ConfigXmlDocument
                Dim nodes As XmlNodeList
                xmlDoc = New ConfigXmlDocument()
                xmlDoc.XmlResolver = Nothing
                ' The file is reloaded rather than rebuilt, so keys, comments and layout this form
                ' does not handle are kept. Only keys already in the file are overwritten; none
                ' are added.
                xmlDoc.Load(System.Windows.Forms.Application.StartupPath & "\DirectController.exe.config")
                nodes = xmlDoc.SelectSingleNode("configuration/appSettings").ChildNodes
                For Each node As XmlNode In nodes
                    ' Uses the same skip rule and key matching as ReadMulticastSetting, so every
                    ' key that is read is also written back under the same name.
                    If node.Attributes Is Nothing OrElse node.Attributes("key") Is Nothing Then Continue For
                    If node.Attributes("key").Value.Trim.ToUpper() = "BSEEQMultiCastIP".ToUpper Then
                        node.Attributes("value").Value = EQMulticastIP
                    ElseIf node.Attributes("key").Value.Trim.ToUpper() = "ZALVITRODerivativeMultiCastIP".ToUpper Then
                        node.Attributes("value").Value = DerMulticastIP
                    ElseIf node.Attributes("key").Value.Trim.ToUpper() = "ZALVITROCurrencyMultiCastIP".ToUpper Then
                        node.Attributes("value").Value = CurrMulticastIP
                    ElseIf node.Attributes("key").Value.Trim.ToUpper() = "ZALVITROCommodityMultiCastIP".ToUpper Then
                        node.Attributes("value").Value = CommMulticastIP
                    ElseIf node.Attributes("key").Value.Trim.ToUpper() = "BSEEQMultiCastPort".ToUpper Then
                        ' Integers and Booleans become text here, for example "5000" or "True",
                        ' which is the form ReadMulticastSetting converts back.
                        node.Attributes("value").Value = EQMulticastPort
                    ElseIf node.Attributes("key").Value.Trim.ToUpper() = "ZALVITRODerivativeMultiCastPort".ToUpper Then
                        node.Attributes("value").Value = DerMulticastPort
                    ElseIf node.Attributes("key").Value.Trim.ToUpper() = "ZALVITROCurrencyMultiCastPort".ToUpper Then
                        node.Attributes("value").Value = CurrMulticastPort
                    ElseIf node.Attributes("key").Value.Trim.ToUpper() = "ZALVITROCommodityMultiCastPort".ToUpper Then
                        node.Attributes("value").Value = CommMulticastPort
                    ElseIf node.Attributes("key").Value.Trim.ToUpper() = "ClientListenIP".ToUpper Then
                        node.Attributes("value").Value = ClientListenIP
                    ElseIf node.Attributes("key").Value.Trim.ToUpper() = "ClientListenPort".ToUpper Then
                        node.Attributes("value").Value = ClientListenPort
                    ElseIf node.Attributes("key").Value.Trim.ToUpper() = "IsBSEEQ".ToUpper Then
                        node.Attributes("value").Value = IsBSEEQ
                    ElseIf node.Attributes("key").Value.Trim.ToUpper() = "IsZALVITRODerivative".ToUpper Then
                        node.Attributes("value").Value = IsZALVITRODerivative
                    ElseIf node.Attributes("key").Value.Trim.ToUpper() = "IsZALVITROCurrency".ToUpper Then
                        node.Attributes("value").Value = IsZALVITROCurrency
                    ElseIf node.Attributes("key").Value.Trim.ToUpper() = "IsZALVITROCommodity".ToUpper Then
                        node.Attributes("value").Value = IsZALVITROCommodity
                    ElseIf node.Attributes("key").Value.Trim.ToUpper() = "BSEEQMultiCastInterfaceIP".ToUpper Then
                        node.Attributes("value").Value = EQInterfaceIP
                    ElseIf node.Attributes("key").Value.Trim.ToUpper() = "ZALVITRODerivativeMultiCastInterfaceIP".ToUpper Then
                        node.Attributes("value").Value = DerInterfaceIP
                    ElseIf node.Attributes("key").Value.Trim.ToUpper() = "ZALVITROCurrencyMultiCastInterfaceIP".ToUpper Then
                        node.Attributes("value").Value = CurrInterfaceIP
                    ElseIf node.Attributes("key").Value.Trim.ToUpper() = "ZALVITROCommodityMultiCastInterfaceIP".ToUpper Then
                        node.Attributes("value").Value = CommInterfaceIP
                    End If
                Next
                ' Overwrites the whole file in one step, so an exception during the loop above
                ' leaves the file on disk untouched.
                xmlDoc.Save(System.Windows.Forms.Application.StartupPath & "\DirectController.exe.config")
                MessageBox.Show("Setting save successfully")
                ' The form closes only on a successful save. After a validation message it stays
                ' open so the user can correct the fields.
                Me.Close()
            Else
                MessageBox.Show(ErrorString)
            End If
        Catch ex As Exception
            ' Errors from loading, converting or saving are both logged and shown, and the form
            ' stays open.
            Logger.WriteLog("Error In read Multicastsetting :" & ex.Message)
            MessageBox.Show("Error In read Multicastsetting :" & ex.Message)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Update is the only path that writes the file.
    ''' </summary>
    Private Sub btnUpdate_Click(sender As System.Object, e As System.EventArgs) Handles btnUpdate.Click
        WriteMulticastSetting()
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        ' Closes without saving; edits are discarded because nothing is written until
        ' WriteMulticastSetting succeeds.
        Me.Close()
    End Sub

    Public Function IsValidIPAddress(strIPAddress As String) As Boolean
        On Error GoTo L0
        IsValidIPAddress = False
        Dim IpCount As Long, ipArray As Object
        Dim i As Long
        ' With limit -1, Split returns every part, so "1.2.3.4.5" yields five parts and fails the
        ' count test.
        ipArray = Split(strIPAddress, ".", -1, CompareMethod.Text)
        If IsArray(ipArray) Then
            For i = LBound(ipArray) To UBound(ipArray)
                IpCount = IpCount + 1
                ' The converted value is stored back only as a test; a part such as "abc" or "300"
                ' raises the error that sends control to L0.
                ipArray(i) = CByte(ipArray(i))
            Next
            ' This is reached only when every part converted, so the part count alone decides the
            ' result.
            IsValidIPAddress = (IpCount = 4)
        End If
' Reached both on normal completion and after any error, so the function returns the last value
' assigned to IsValidIPAddress.
L0:
    End Function

    ''' <summary>
    ''' Accepts whole numbers from IPEndPoint.MinPort (0) to MaxPort (65535) inclusive. For example,
    ''' "0" and " 80" pass, because TryParse allows surrounding spaces by default, while "65536" and
    ''' "80a" fail.
    ''' </summary>
    Private Function IsValidPort(strPort As String) As Boolean
        Dim port As Integer
        Return Integer.TryParse(strPort, port) AndAlso port >= IPEndPoint.MinPort AndAlso port <= IPEndPoint.MaxPort
    End Function

    ''' <summary>
    ''' Handles all four checkbox changes and is also called directly after loading. Each group box
    ''' is enabled exactly while its checkbox is ticked, but the values in disabled groups are still
    ''' saved by WriteMulticastSetting.
    ''' </summary>
    Private Sub DisablePanel() Handles ckbEQMulticast.CheckedChanged, ckbDerivativeMulticast.CheckedChanged, ckbCommodityMulticast.CheckedChanged, ckbCurrencyMulticast.CheckedChanged
        If ckbEQMulticast.Checked Then
            grpEQSettings.Enabled = True
        Else
            grpEQSettings.Enabled = False
        End If

        If ckbDerivativeMulticast.Checked Then
            grpDerMutlicastSettings.Enabled = True
        Else
            grpDerMutlicastSettings.Enabled = False
        End If

        If ckbCurrencyMulticast.Checked Then
            grpCurrMulticastSettings.Enabled = True
        Else
            grpCurrMulticastSettings.Enabled = False
        End If

        If ckbCommodityMulticast.Checked Then
            grpCommMulticastSettings.Enabled = True
        Else
            grpCommMulticastSettings.Enabled = False
        End If
    End Sub
End Class
