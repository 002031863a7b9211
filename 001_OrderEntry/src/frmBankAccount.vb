' Lets the user look up, add or change a client's account number at a chosen bank by talking to a
' server. On load, the bank list is fetched into a hashtable and copied into the combo as BankInfo
' items. The Find button hides this form behind a user search form, whose SelectionFinished event
' fills the back office ID and shows this form again. The action button's caption doubles as the
' mode: GetBankAccountNumber sets it to EDIT or ADD, and AddEditBank reads it before posting bank
' ID, back office ID and number. Every reply is read with RecordHelper, where row 0 holds the
' success flag in field 0 and a message in field 1.
Imports Infrastructure
Imports CommonDialog
Imports Constants

Public Class frmBankAccount

    ''' <summary>
    ''' Combo item pairing a bank ID with its name; ToString returns the name so the combo shows
    ''' names while the ID stays available for requests.
    ''' </summary>
    Private Class BankInfo
        Private mstrBankId As String
        Private mstrBankName As String

        Public Sub New(ByVal pstrBankId As String, ByVal pstrBankName As String)
            mstrBankId = pstrBankId
            mstrBankName = pstrBankName
        End Sub
        Public Overrides Function ToString() As String
            Return mstrBankName
        End Function
        Public Property ID() As String
            Get
                Return mstrBankId
            End Get
            Set(ByVal Value As String)
                mstrBankId = Value
            End Set
        End Property
        Public Property Name() As String
            Get
                Return mstrBankName
            End Get
            Set(ByVal Value As String)
                mstrBankName = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Maps bank ID to bank name; built by GetBankDetails and read by FillBankDetails, and left
    ''' Nothing if the first load fails, which leaves the combo empty.
    ''' </summary>
    Private mobjBankDetails As Hashtable

    ''' <summary>
    ''' Created on the first Find click and reused afterwards, so the SelectionFinished handler is
    ''' attached only once.
    ''' </summary>
    Private mobjUserSearch As Search.frmUserSearch
    ''' <summary>
    ''' Button captions that also act as the form's mode; AddEditBank compares the trimmed,
    ''' upper-cased caption with ADD_TEXT.
    ''' </summary>
    Private Const ADD_TEXT As String = "ADD"
    Private Const EDIT_TEXT As String = "EDIT"

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Row 0 field 2 of the reply is the bank count, and rows 1 to count hold the ID in field 0 and
    ''' the name in field 1; a count of 3 reads rows 1, 2 and 3. A non-numeric count makes CType
    ''' throw into the Catch.
    ''' </summary>
    Private Sub GetBankDetails()
        Try
            ' Passed to the server with no entries set.
            Dim astrKey(2) As String
            Dim astrValue(2) As String
            Dim strResponse As String
            strResponse = GetDataFromServer(Constants.UserBankBean.URL_LIST_BANK, astrKey, _
                            astrValue, False, Nothing, False, "")
            Dim objRecord As RecordSplitter.RecordHelper
            objRecord = New RecordSplitter.RecordHelper(strResponse)
            If objRecord.getField(0, 0).Equals(Constants.General.SUCCESS_FLAG) Then
                Dim intRecordCount As Integer = CType(objRecord.getField(0, 2), Integer)
                mobjBankDetails = New Hashtable
                For intIndex As Integer = 1 To intRecordCount
                    ' Hashtable.Add throws on a duplicate bank ID; the Catch then logs and reports it,
                    ' and only the banks read before the duplicate are kept.
                    mobjBankDetails.Add(objRecord.getField(intIndex, 0), objRecord.getField(intIndex, 1))
                Next
            Else
                MyMessage.Show(objRecord.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            End If
        Catch ex As Exception
            Logger.WriteLog("Exception in BankAccount : GetBankDetails() > " & ex.Message)
            MyMessage.Show("Unable to load the bank list", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Hashtable enumeration order is not the order the server sent, so the combo order can differ
    ''' from the reply; the first item listed is selected.
    ''' </summary>
    Private Sub FillBankDetails()
        cmbBanks.Items.Clear()
        If Not mobjBankDetails Is Nothing AndAlso mobjBankDetails.Count > 0 Then
            Dim dicEnumerator As IDictionaryEnumerator
            dicEnumerator = mobjBankDetails.GetEnumerator()
            Do While (dicEnumerator.MoveNext())
                cmbBanks.Items.Add(New BankInfo(CStr(dicEnumerator.Key), CStr(dicEnumerator.Value)))
            Loop
            If cmbBanks.Items.Count > 0 Then
                cmbBanks.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends the selected bank ID and the back office ID; on success row 0 field 2 is the stored
    ''' number and the mode becomes EDIT, otherwise the mode becomes ADD with the number cleared.
    ''' </summary>
    Private Sub GetBankAccountNumber()
        Try
            Dim Key(4) As String
            Dim Value(4) As String
            Dim strResponse As String
            Key(0) = Constants.UserBankBean.f_BnkId
            ' With an empty bank list SelectedItem is Nothing, so .ID throws and the Catch
            ' reports it.
            Value(0) = CType(cmbBanks.SelectedItem, BankInfo).ID
            Key(1) = Constants.UserBean.f_BackOfficeId
            Value(1) = txtBackOfficeId.Text.Trim()
            strResponse = GetDataFromServer(Constants.UserBankBean.URL_PRE_EDIT_BANK, _
                          Key, Value, False, Nothing, False, "")
            Dim objRecord As New RecordSplitter.RecordHelper(strResponse)
            If objRecord.getField(0, 0).Equals(Constants.General.SUCCESS_FLAG) Then
                txtBankAccountNumber.Text = objRecord.getField(0, 2).Trim()
                btnAction.Text = EDIT_TEXT
            Else
                MyMessage.Show(objRecord.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                btnAction.Text = ADD_TEXT
                txtBankAccountNumber.Text = ""
            End If
        Catch ex As Exception
            Logger.WriteLog(ex.Message)
            MyMessage.Show("Unable to fetch the account number", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            btnAction.Text = ADD_TEXT
            txtBankAccountNumber.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Only the first user in the 1-based Collection is used; btnFind sets MultiSelect to False
    ''' before showing the search form.
    ''' </summary>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        Dim Users As Collection = e.Users
        Dim User As Search.SearchedUser
        If (Users.Count > 0) Then
            User = Users.Item(1)
            txtBackOfficeId.Text = User.BackOfficeId
        End If
        ' Clears the number and mode shown for the previous client.
        txtBankAccountNumber.Text = ""
        btnAction.Text = ADD_TEXT
        ' sender is the search form; it is hidden rather than closed so btnFind can show it again.
        sender.Hide()
        Me.Visible = True
    End Sub

    Private Sub EnableControls()
        btnAction.Enabled = True
        txtBackOfficeId.ReadOnly = False
        txtBankAccountNumber.ReadOnly = False
        cmbBanks.Enabled = True
    End Sub

    Private Sub DisableControls()
        btnAction.Enabled = False
        txtBackOfficeId.ReadOnly = True
        txtBankAccountNumber.ReadOnly = True
        cmbBanks.Enabled = False
    End Sub

    ''' <summary>
    ''' In ADD mode an empty account number is rejected; in EDIT mode the trimmed text is sent even
    ''' when empty.
    ''' </summary>
    Private Sub AddEditBank()
        Dim astrKey(5) As String
        Dim strValue(5) As String

        If btnAction.Text.Trim().ToUpper().Equals(ADD_TEXT) AndAlso txtBankAccountNumber.Text.Trim() = "" Then
            MyMessage.Show("Enter the account number", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            txtBankAccountNumber.Focus()
            Exit Sub
        End If

        If cmbBanks.SelectedItem Is Nothing Then
            MyMessage.Show("Select a bank", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If

        astrKey(0) = Constants.UserBankBean.f_BnkId
        strValue(0) = CType(cmbBanks.SelectedItem, BankInfo).ID
        astrKey(1) = Constants.UserBean.f_BackOfficeId
        strValue(1) = txtBackOfficeId.Text.Trim
        astrKey(2) = Constants.UserBankBean.BankAccountNumber
        strValue(2) = txtBankAccountNumber.Text.Trim()
        ' Controls are disabled for the request and re-enabled after the Try, so they come back
        ' whether the call succeeds, fails or throws.
        Try
            DisableControls()
            Dim strResponse As String
            strResponse = GetDataFromServer(Constants.UserBankBean.URL_EDIT_BANK, _
                          astrKey, strValue, False, Nothing, False, "")
            Dim objRecord As New RecordSplitter.RecordHelper(strResponse)
            If objRecord.getField(0, 0).Equals(Constants.General.SUCCESS_FLAG) Then
                ' A success message is shown only when the server sent one; the mode then becomes
                ' EDIT because the number is now stored.
                If objRecord.getField(0, 1).Trim.Length > 0 Then
                    MyMessage.Show(objRecord.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                End If
                btnAction.Text = EDIT_TEXT
            Else
                MyMessage.Show(objRecord.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            End If
        Catch ex As Exception
            Logger.WriteLog(ex.Message)
            MyMessage.Show("Unable to save the account number", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        End Try
        EnableControls()
    End Sub

    Private Sub btnGetAccNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetAccNo.Click
        GetBankAccountNumber()
    End Sub

    ''' <summary>
    ''' This form stays hidden while the search form is open, and ReceiveSelectedUser makes it
    ''' visible again. Under gblnMDIChild the search form gets the same MDI parent.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        If mobjUserSearch Is Nothing Then
            mobjUserSearch = New Search.frmUserSearch
            AddHandler mobjUserSearch.SelectionFinished, New Search.frmUserSearch.SelectionDone(AddressOf ReceiveSelectedUser)
        End If
        mobjUserSearch.MultiSelect = False
        mobjUserSearch.Clear()
        If gblnMDIChild Then
            mobjUserSearch.MdiParent = Me.MdiParent
        End If
        Me.Visible = False
        mobjUserSearch.Show()
    End Sub

    Private Sub btnAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAction.Click
        AddEditBank()
    End Sub

    ''' <summary>
    ''' GetBankDetails must run before FillBankDetails, which copies the hashtable it builds; the
    ''' form starts in ADD mode.
    ''' </summary>
    Private Sub frmBankAccount_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetBankDetails()
        FillBankDetails()
        btnAction.Text = ADD_TEXT
    End Sub

End Class
