#Region " Imports."

Imports Search
Imports RecordSplitter
Imports CommonDialog
Imports Infrastructure

#End Region

#Region " DPAccount form"

Public Class frmDPAccount

#Region " Class variable declaration "

    Private mobjDPDetails As Hashtable      'Variable which contains the details of DPs and DP codes
    Private mobjUserSearch As frmUserSearch 'Variable used to find the BackOffice ID  

    'Constants
    Private Const ADD_TEXT As String = "ADD"
    Private Const EDIT_TEXT As String = "EDIT"

#End Region

#Region " Constructor "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region

#Region " Nested class definitions "

    ''' <summary>
    ''' ToString returns the name, so the combobox shows the name while the ID is what goes to the
    ''' server.
    ''' </summary>
    Private Class DPInfo
        Private mstrDPId As String
        Private mstrDPName As String

        Public Sub New(ByVal pstrDPId As String, ByVal pstrDPName As String)
            mstrDPId = pstrDPId
            mstrDPName = pstrDPName
        End Sub

        Public Overrides Function ToString() As String
            Return mstrDPName
        End Function

        Public Property ID() As String
            Get
                Return mstrDPId
            End Get
            Set(ByVal Value As String)
                mstrDPId = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return mstrDPName
            End Get
            Set(ByVal Value As String)
                mstrDPName = Value
            End Set
        End Property
    End Class

    Private Class DPSystemInfo
        Private mstrId As String
        Private mstrName As String

        Public Shared NSDL As String = "NSDL"
        Public Shared CSDL As String = "CDSL"

        Public Sub New(ByVal pstrId As String, ByVal pstrName As String)
            mstrId = pstrId
            mstrName = pstrName
        End Sub

        Public Overrides Function ToString() As String
            Return mstrName
        End Function

        Public Property ID() As String
            Get
                Return mstrId
            End Get
            Set(ByVal Value As String)
                mstrId = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return mstrName
            End Get
            Set(ByVal Value As String)
                mstrName = Value
            End Set
        End Property
    End Class

#End Region

#Region " Private procedures and functions "

    'Get the details of the DPs and DP codes from the server
    Private Sub GetDPDetails()
        Dim arrFields(2) As String              'Array used to send parameters to the server
        Dim strDPData As String                 'Data recd from the server containing the details of the DP system
        Dim objRecordHelper As RecordHelper     'Record helper used to break the records recd from the server
        Dim arrValues(2) As String              'Array used to send values to the server
        Dim intLoop As Integer                  'Loop counter
        Dim intNoOfRecords As Integer           'No. of records to be processed 

        Try

            strDPData = GetDataFromServer(Constants.UserDPBean.URL_LIST_DP, arrFields, arrValues, False, Nothing, False, "")
            objRecordHelper = New RecordHelper(strDPData)

            ' Row 0 is a header: field 0 the status flag, field 1 the message, field 2 the number
            ' of DP rows that follow. Each row from 1 holds the DP id in field 0 and its name in
            ' field 1.
            If objRecordHelper.getField(0, 0).Equals(Constants.General.SUCCESS_FLAG) = True Then
                intNoOfRecords = CInt(objRecordHelper.getField(0, 2))
                ' On failure or an exception, the table stays Nothing and FillDPDetails leaves the
                ' DP list empty.
                mobjDPDetails = New Hashtable

                For intLoop = 1 To intNoOfRecords
                    ' A repeated DP id makes Add throw. The exception is only logged, and the
                    ' table keeps the rows added before it.
                    mobjDPDetails.Add(objRecordHelper.getField(intLoop, 0), objRecordHelper.getField(intLoop, 1))
                Next
            Else
                MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, CStr(0))
            End If

        Catch ex As Exception
            Logger.WriteLog("Exception in DPAccount : GetDPDetails() > " & ex.Message)
        End Try
    End Sub

    'Add the details for the DPs contained in the DP combobox
    Private Sub FillDPDetails()
        Dim objDPEnumerator As IDictionaryEnumerator

        'Reset the combobox
        Me.cmbDPs.Items().Clear()

        If mobjDPDetails Is Nothing Then
            Exit Sub
        End If

        objDPEnumerator = mobjDPDetails.GetEnumerator()
        ' Hashtable order is not insertion order, so the DP list order is not the server's order.
        Do While objDPEnumerator.MoveNext()
            Me.cmbDPs.Items().Add(New DPInfo(objDPEnumerator.Key, objDPEnumerator.Value))
        Loop

        If Me.cmbDPs.Items().Count > 0 Then
            ' Selecting the first DP gives the lookup and the save a DP id to send without the
            ' user choosing one.
            Me.cmbDPs.SelectedIndex = 0
        End If

    End Sub
    'Fill List for DP System
    Private Sub FillDPSystemDetails()

        Me.cboDPSystem.Items().Clear()
        ' The integer ids become the strings "1" and "2". SetSelectedDPSystem compares the
        ' server's value against these strings.
        Me.cboDPSystem.Items().Add(New DPSystemInfo(1, DPSystemInfo.CSDL))
        Me.cboDPSystem.Items().Add(New DPSystemInfo(2, DPSystemInfo.NSDL))
        Me.cboDPSystem.SelectedIndex = 0

    End Sub
    'Event handler for the selected user selected from the search form
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As UserSearchEventArgs)
        Dim objUser As SearchedUser     'Variable to refernce an object of type search user

        If e.Users.Count > 0 Then    'In case any user is selected
            objUser = e.Users(1)
            Me.txtBackOfficeId.Text = objUser.BackOfficeId
        End If

        ' Cleared even when no user was picked, so a number from the previous client is never
        ' shown against a new one.
        Me.txtDPAccountNumber.Text = ""
        Me.btnAction.Text = ADD_TEXT

        'Hide the search form 
        sender.Hide()

        ' Show the main form now
        Me.Visible = True

    End Sub

    'Function where you set the selected DP System
    Private Sub SetSelectedDPSystem(ByVal ID As String)
        Dim objDPSystem As DPSystemInfo
        For Each objDPSystem In Me.cboDPSystem.Items
            ' If no item matches, the current selection stays as it was.
            If ID = objDPSystem.ID Then
                Me.cboDPSystem.SelectedItem = objDPSystem

                Exit Sub
            End If
        Next

    End Sub


    'Get the DP Account Number corresponding to the DP ID and BackOffice ID
    Private Sub GetDPAccountNumber()
        Dim arrFields(4) As String              'Array used to send parameters to the server
        Dim strUserDPAccount As String          'Data recd from the server containing the DP Account Number
        Dim objRecordHelper As RecordHelper     'Record helper used to break the records recd from the server
        Dim arrValues(4) As String              'Array used to send values to the server

        Try
            arrFields(0) = Constants.UserDPBean.f_DpId
            arrValues(0) = CType(Me.cmbDPs.SelectedItem, DPInfo).ID           'DP ID

            arrFields(1) = Constants.UserBean.f_BackOfficeId
            arrValues(1) = Me.txtBackOfficeId.Text.Trim

            strUserDPAccount = GetDataFromServer(Constants.UserDPBean.URL_PRE_EDIT_DP, arrFields, arrValues, False, Nothing, False, "")
            objRecordHelper = New RecordHelper(strUserDPAccount)

            ' A stored number switches the button to EDIT and selects the stored DP system.
            ' Otherwise the button switches to ADD with an empty number. An exception leaves the
            ' button text unchanged.
            If objRecordHelper.getField(0, 0).Equals(Constants.General.SUCCESS_FLAG) = True Then
                Me.txtDPAccountNumber.Text = objRecordHelper.getField(0, 2).Trim
                Me.btnAction.Text = EDIT_TEXT
                SetSelectedDPSystem(objRecordHelper.getField(0, 3).Trim)

            Else
                MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, CStr(0))
                Me.btnAction.Text = ADD_TEXT
                Me.txtDPAccountNumber.Text = ""
            End If
        Catch ex As Exception
            Logger.WriteLog(ex.Message)
        End Try
    End Sub


    Private Sub AddEditDP()
        Dim arrFields(6) As String              'Array used to send parameters to the server
        Dim strDPAccount As String              'Data recd from the server  
        Dim objRecordHelper As RecordHelper     'Record helper used to break the records recd from the server
        Dim arrValues(6) As String              'Array used to send values to the server

        ' The button text picks the mode. The empty-number check applies only in ADD mode.
        If Me.btnAction.Text.Trim.ToUpper.Equals(ADD_TEXT) = True AndAlso Me.txtDPAccountNumber.Text.Trim = "" Then
            MyMessage.Show("Enter the account number", gstrMyTitle, CStr(0))
            Me.txtDPAccountNumber.Focus()

            Exit Sub
        End If

        Try

            arrFields(0) = Constants.UserDPBean.f_DpId              'DP ID
            arrValues(0) = CType(Me.cmbDPs.SelectedItem, DPInfo).ID

            arrFields(1) = Constants.UserBean.f_BackOfficeId        'Back Office ID
            arrValues(1) = Me.txtBackOfficeId.Text.Trim

            arrFields(2) = Constants.UserDPBean.DPAccountNumber     'DP Account Number
            arrValues(2) = Me.txtDPAccountNumber.Text.Trim
            arrFields(3) = Constants.UserDPBean.DPSystem            'DP System
            arrValues(3) = CType(Me.cboDPSystem.SelectedItem, DPSystemInfo).ID

            DisableControls()                                       'Disable the controls unitl the response is recd from the server
            ' Add and edit use the same URL. The server decides between insert and update.
            strDPAccount = GetDataFromServer(Constants.UserDPBean.URL_EDIT_DP, arrFields, arrValues, False, Nothing, False, "")
            objRecordHelper = New RecordHelper(strDPAccount)

            If objRecordHelper.getField(0, 0).Equals(Constants.General.SUCCESS_FLAG) = True Then

                If objRecordHelper.getField(0, 1).Trim.Length > 0 Then
                    MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.DialogIcon_Information)
                End If

                ' After a successful save the record exists, so a later click is an edit.
                Me.btnAction.Text = EDIT_TEXT

            Else
                MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.DialogIcon_Error)
            End If
        Catch ex As Exception
            Logger.WriteLog(ex.Message)
        End Try
        ' This sits outside the Try, so the controls are re-enabled after success, failure or a
        ' logged exception. An early exit above returns before DisableControls, so it needs no
        ' enable.
        EnableControls()                                            'Enable the controls once the response is recd from the server

    End Sub

    'Enable the relevant controls after recieving the response from the server
    Private Sub EnableControls()
        Me.btnAction.Enabled = True
        Me.txtBackOfficeId.ReadOnly = False
        Me.txtDPAccountNumber.ReadOnly = False
        Me.cmbDPs.Enabled = True

    End Sub

    'Disable the relevant controls until the response is recd from the server
    Private Sub DisableControls()
        Me.btnAction.Enabled = False
        Me.txtBackOfficeId.ReadOnly = True
        Me.txtDPAccountNumber.ReadOnly = True
        Me.cmbDPs.Enabled = False

    End Sub

#End Region

#Region " Event handlers"

    'Event handler for when the find button is clicked to show the user search form
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click

        ' The search form is created once and reused. The handler is attached only at creation, so
        ' ReceiveSelectedUser runs once per selection.
        If mobjUserSearch Is Nothing Then
            mobjUserSearch = New frmUserSearch
            AddHandler mobjUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        End If

        mobjUserSearch.MultiSelect = False
        ' Clears results from the previous search before the form is shown again.
        mobjUserSearch.Clear()

        If modMDI.gblnMDIChild = True Then
            mobjUserSearch.MdiParent = Me.MdiParent
        End If

        ' This form stays hidden until ReceiveSelectedUser makes it visible again.
        Me.Visible = False
        mobjUserSearch.Show()
    End Sub

    'Event handler when the form is loaded
    Private Sub frmDPAccount_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Fill the DP Details
        GetDPDetails()
        ' Must follow GetDPDetails, since it reads the table that call fills.
        FillDPDetails()
        FillDPSystemDetails()
        ' The designer leaves the button blank, and AddEditDP compares this text with ADD_TEXT.
        btnAction.Text = ADD_TEXT 'Set the default text of btnAction as ADD

    End Sub

    'Event handler to add/edit a DP account
    Private Sub btnAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAction.Click
        AddEditDP()
    End Sub

    'Event handler to retrieve the DP account no for the DP and BackOffice ID
    Private Sub btnGetAccNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetAccNo.Click
        GetDPAccountNumber()
    End Sub

#End Region

End Class

#End Region
