' Edits or creates an IP address range rule: a From and To address held as four boxes each, an
' allow/disallow choice and a user. On load with a positive Id, the stored record is fetched and
' split into the boxes. Save validates the input and builds a fixed name/value parameter list,
' reusing unedited columns from the fetched record. It then posts to the edit or add URL, chosen
' by Id. User selection goes through a shared search form whose SelectionFinished event is wired
' in Load. The list form is refreshed after a successful save and is made visible again when this
' form closes.
Imports System.ComponentModel
Imports CommonDialog
Imports Constants
Imports GUI

Public Class frmMaintainIPAddress
    Inherits cmpForm

    ''' <summary>
    ''' Holds the server reply from the pre-edit fetch; it is set only when Id is positive, and Save
    ''' then reuses its row 1 columns for the fields this form does not edit.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' A value above zero means edit mode, both for fetching in Load and for choosing the edit URL
    ''' over the add URL in Save; zero or less means a new record.
    ''' </summary>
    Private mlngId As Long
    Private mstrFetchParameterNames(3) As String
    Private mstrFetchParameterValues(3) As String
    ''' <summary>
    ''' Sized in Load; indexes 0 to 14 line up with the record columns returned by the pre-edit
    ''' fetch.
    ''' </summary>
    Private mstrSaveParameterNames() As String
    Private mstrSaveParameterValues() As String
    ''' <summary>
    ''' User id sent with the save; filled from the fetched record, from the user search, or from a
    ''' numeric id typed into txtUser by isUserValid.
    ''' </summary>
    Private mstrUserId As String
    Private mobjFrmListIPAddress As frmListIPAddress
    ''' <summary>
    ''' Created once per form and reused for every search, so the handler added in Load stays
    ''' attached across searches.
    ''' </summary>
    Private mobjFrmUserSearch As New Search.frmUserSearch

    ''' <summary>
    ''' Must be set before a successful save, because Save calls RefreshList on it with no Nothing
    ''' check.
    ''' </summary>
    Public WriteOnly Property FrmListIPAddress() As frmListIPAddress
        Set(ByVal value As frmListIPAddress)
            mobjFrmListIPAddress = value
        End Set
    End Property

    Public Property Id() As Long
        Get
            Return mlngId
        End Get
        Set(ByVal Value As Long)
            mlngId = Value
        End Set
    End Property

    Private Sub frmMaintainIPAddress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lstrResult As String
        Dim lstrSegments() As String

        ' ReDim gives an upper bound of the constant plus one, so the constant must be at least 13
        ' for index 14 to exist.
        ReDim mstrSaveParameterNames(IPAddressBean.NUMBER_OF_IPADDRESS_PARAMETERS + 1)
        ReDim mstrSaveParameterValues(IPAddressBean.NUMBER_OF_IPADDRESS_PARAMETERS + 1)

        ' Only the first fetch slot is filled, with the record id.
        mstrFetchParameterNames(0) = UserConstants.PARAMIPADDRESSID
        mstrSaveParameterNames(0) = IPAddressBean.f_Id
        mstrSaveParameterNames(1) = IPAddressBean.f_BrId
        mstrSaveParameterNames(2) = IPAddressBean.f_UsId
        mstrSaveParameterNames(3) = IPAddressBean.f_AddressFrom
        mstrSaveParameterNames(4) = IPAddressBean.f_AddressTo
        mstrSaveParameterNames(5) = IPAddressBean.f_Allow
        mstrSaveParameterNames(6) = IPAddressBean.f_CreatedBy
        mstrSaveParameterNames(7) = IPAddressBean.f_CreatedAt
        mstrSaveParameterNames(8) = IPAddressBean.f_LastUpdatedBy
        mstrSaveParameterNames(9) = IPAddressBean.f_LastUpdatedAt
        mstrSaveParameterNames(10) = IPAddressBean.f_Field1
        mstrSaveParameterNames(11) = IPAddressBean.f_Field2
        mstrSaveParameterNames(12) = IPAddressBean.f_Field3
        mstrSaveParameterNames(13) = IPAddressBean.f_Field4
        mstrSaveParameterNames(14) = IPAddressBean.f_RowState

        If mlngId > 0 Then
            mstrFetchParameterValues(0) = CStr(mlngId)
            ' Reply layout as read here: row 0 column 0 is a status code where 0 means success and
            ' column 1 is the error text; row 1 is the record itself.
            lstrResult = GetDataFromServer(UserConstants.URL_PRE_EDIT_I_P_ADDRESS, mstrFetchParameterNames, mstrFetchParameterValues, False, Nothing, False, "")
            mobjRecordHelper = New RecordSplitter.RecordHelper(lstrResult)

            If Convert.ToInt16(mobjRecordHelper.getField(0, 0)) = 0 Then
                ' Column 3 is the From address; each dotted part fills one box in order, so
                ' "10.1.2" fills three boxes and leaves the fourth empty, and parts past the
                ' fourth are ignored.
                lstrSegments = mobjRecordHelper.getField(1, 3).Split("."c)
                If lstrSegments.Length > 0 Then
                    txtIP11.Text = lstrSegments(0)
                End If
                If lstrSegments.Length > 1 Then
                    txtIP12.Text = lstrSegments(1)
                End If
                If lstrSegments.Length > 2 Then
                    txtIP13.Text = lstrSegments(2)
                End If
                If lstrSegments.Length > 3 Then
                    txtIP14.Text = lstrSegments(3)
                End If

                lstrSegments = mobjRecordHelper.getField(1, 4).Split("."c)
                If lstrSegments.Length > 0 Then
                    txtIP21.Text = lstrSegments(0)
                End If
                If lstrSegments.Length > 1 Then
                    txtIP22.Text = lstrSegments(1)
                End If
                If lstrSegments.Length > 2 Then
                    txtIP23.Text = lstrSegments(2)
                End If
                If lstrSegments.Length > 3 Then
                    txtIP24.Text = lstrSegments(3)
                End If

                ' Only the exact text "1" selects Allow; any other value, including empty, selects
                ' Disallow.
                If mobjRecordHelper.getField(1, 5).Equals("1") Then
                    optAllow.Select()
                Else
                    optDisallow.Select()
                End If

                mstrUserId = mobjRecordHelper.getField(1, 2)
                ' Column 17 supplies the user's display text, while column 2 supplies the id that
                ' is actually saved.
                txtUser.Text = mobjRecordHelper.getField(1, 17)
            Else
                MyMessage.Show(mobjRecordHelper.getField(0, 1), gstrMyTitle, Text, CustomDialogIcons.cdiError)
                ' A failed fetch closes the form so that no save can run against a missing record.
                Close()
            End If
        Else
            ' New records default to Allow, and mstrUserId stays Nothing until a user is chosen.
            optAllow.Select()
        End If

        ' Enter triggers Cancel, so pressing Enter closes without saving.
        Me.AcceptButton = cmdCancel
        AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        txtIP11.Focus()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim lstrResult As String
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lblnUpdateSuccess As Boolean

        Try
            Me.Cursor = Cursors.WaitCursor

            ' Validation comes first because it may show a message and stop the save; isUserValid
            ' may also set mstrUserId, which is read below.
            If isDataValid() = True Then
                ' In edit mode the id, columns 1 and 6 to 14 are sent back exactly as fetched; for
                ' a new record they are blank except index 1, which is "1".
                If mobjRecordHelper IsNot Nothing Then
                    mstrSaveParameterValues(0) = mobjRecordHelper.getField(1, 0)
                    mstrSaveParameterValues(1) = mobjRecordHelper.getField(1, 1)
                    mstrSaveParameterValues(6) = mobjRecordHelper.getField(1, 6)
                    mstrSaveParameterValues(7) = mobjRecordHelper.getField(1, 7)
                    mstrSaveParameterValues(8) = mobjRecordHelper.getField(1, 8)
                    mstrSaveParameterValues(9) = mobjRecordHelper.getField(1, 9)
                    mstrSaveParameterValues(10) = mobjRecordHelper.getField(1, 10)
                    mstrSaveParameterValues(11) = mobjRecordHelper.getField(1, 11)
                    mstrSaveParameterValues(12) = mobjRecordHelper.getField(1, 12)
                    mstrSaveParameterValues(13) = mobjRecordHelper.getField(1, 13)
                    mstrSaveParameterValues(14) = mobjRecordHelper.getField(1, 14)
                Else
                    mstrSaveParameterValues(0) = ""
                    mstrSaveParameterValues(1) = "1"
                    mstrSaveParameterValues(6) = ""
                    mstrSaveParameterValues(7) = ""
                    mstrSaveParameterValues(8) = ""
                    mstrSaveParameterValues(9) = ""
                    mstrSaveParameterValues(10) = ""
                    mstrSaveParameterValues(11) = ""
                    mstrSaveParameterValues(12) = ""
                    mstrSaveParameterValues(13) = ""
                    mstrSaveParameterValues(14) = ""
                End If
                mstrSaveParameterValues(2) = mstrUserId
                mstrSaveParameterValues(3) = GetFromIP()
                mstrSaveParameterValues(4) = GetToIP()
                If optAllow.Checked = True Then
                    mstrSaveParameterValues(5) = "1"
                Else
                    mstrSaveParameterValues(5) = "0"
                End If

                If mlngId > 0 Then
                    lstrResult = GetDataFromServer(UserConstants.URL_EDIT_I_P_ADDRESS, mstrSaveParameterNames, mstrSaveParameterValues, False, Nothing, False, "")
                Else
                    lstrResult = GetDataFromServer(UserConstants.URL_ADD_I_P_ADDRESS, mstrSaveParameterNames, mstrSaveParameterValues, False, Nothing, False, "")
                End If
                lobjRecordHelper = New RecordSplitter.RecordHelper(lstrResult)

                ' A non-numeric status makes Convert throw, and the Catch below reports that as a
                ' save error.
                lblnUpdateSuccess = System.Convert.ToInt16(lobjRecordHelper.getField(0, 0)) = 0
                If lblnUpdateSuccess = True Then
                    MyMessage.Show("Saved successfully.", gstrMyTitle, Text, CustomDialogIcons.cdiInformation)
                    ' The list is refreshed before Close, and the Closing handler then shows it.
                    mobjFrmListIPAddress.RefreshList()
                    Me.Cursor = Cursors.Default
                    Close()
                Else
                    Me.Cursor = Cursors.Default
                    MyMessage.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, Text, CustomDialogIcons.cdiError)
                End If
            End If
            txtIP11.Focus()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show("Error : " + ex.Message + " occurred trying to save the IP Address", gstrMyTitle, Text, CustomDialogIcons.cdiError)
        End Try
        ' Resets the cursor on every path, including a validation failure, which skips both inner
        ' resets.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, so only one message is shown per attempt.
    ''' </summary>
    Private Function isDataValid() As Boolean
        If isFromIPValid() = False Then
            MyMessage.Show("Please enter a valid From IP Address", gstrMyTitle, Text, CustomDialogIcons.cdiInformation)
            Return False
        End If

        If isToIPValid() = False Then
            MyMessage.Show("Please enter a valid To IP Address", gstrMyTitle, Text, CustomDialogIcons.cdiInformation)
            Return False
        End If

        If isUserValid() = False Then
            MyMessage.Show("Please Select a valid User", gstrMyTitle, Text, CustomDialogIcons.cdiInformation)
            Return False
        End If

        Dim llngFromIP As Int64
        Dim llngToIP As Int64
        llngFromIP = Convert.ToInt64(String.Concat("1", AppendForSegment(txtIP11.Text.Trim), AppendForSegment(txtIP12.Text.Trim), AppendForSegment(txtIP13.Text.Trim), AppendForSegment(txtIP14.Text.Trim)))
        llngToIP = Convert.ToInt64(String.Concat("1", AppendForSegment(txtIP21.Text.Trim), AppendForSegment(txtIP22.Text.Trim), AppendForSegment(txtIP23.Text.Trim), AppendForSegment(txtIP24.Text.Trim)))

        If llngFromIP > llngToIP Then
            MyMessage.Show("Please enter proper From and To IPAddresses", gstrMyTitle, Text, CustomDialogIcons.cdiInformation)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Left-pads with zeros to three characters, so "7" becomes "007"; input of three or more
    ''' characters is returned unchanged.
    ''' </summary>
    Private Function AppendForSegment(ByVal pSegment As String) As String
        While pSegment.Length < 3
            pSegment = String.Concat("0", pSegment)
        End While
        Return pSegment
    End Function

    ''' <summary>
    ''' A user id already held, from the fetch or from a search, must be numeric and above zero, and
    ''' the box text is then ignored. Only when no id is held is txtUser treated as a typed numeric
    ''' id, which is then kept for the save.
    ''' </summary>
    Private Function isUserValid() As Boolean
        Dim lblnUserIsValid As Boolean

        lblnUserIsValid = False
        If mstrUserId IsNot Nothing Then
            If IsNumeric(mstrUserId) Then
                If Convert.ToInt64(mstrUserId) > 0 Then
                    lblnUserIsValid = True
                End If
            End If
        Else
            If txtUser.Text.Trim.Length > 0 Then
                If IsNumeric(txtUser.Text.Trim) Then
                    If Convert.ToInt64(txtUser.Text.Trim) > 0 Then
                        mstrUserId = txtUser.Text.Trim
                        lblnUserIsValid = True
                    End If
                End If
            End If
        End If
        Return lblnUserIsValid
    End Function

    Private Function GetFromIP() As String

        Return String.Concat(txtIP11.Text.Trim, ".", txtIP12.Text.Trim, ".", txtIP13.Text.Trim, ".", txtIP14.Text.Trim)

    End Function

    Private Function GetToIP() As String

        Return String.Concat(txtIP21.Text.Trim, ".", txtIP22.Text.Trim, ".", txtIP23.Text.Trim, ".", txtIP24.Text.Trim)

    End Function

    ''' <summary>
    ''' Rejects an all-empty address and any address where a later box is filled while an earlier
    ''' one is blank, such as empty, 5, empty, empty. Then every box must be a valid segment.
    ''' </summary>
    Private Function isFromIPValid() As Boolean

        If txtIP11.Text.Trim.Length = 0 And _
           txtIP12.Text.Trim.Length = 0 And _
           txtIP13.Text.Trim.Length = 0 And _
           txtIP14.Text.Trim.Length = 0 Then
            Return False
        End If

        If txtIP11.Text.Trim.Length = 0 And _
           (txtIP12.Text.Trim.Length > 0 Or _
           txtIP13.Text.Trim.Length > 0 Or _
           txtIP14.Text.Trim.Length > 0) Then
            Return False
        End If

        If txtIP12.Text.Trim.Length = 0 And _
           (txtIP13.Text.Trim.Length > 0 Or _
           txtIP14.Text.Trim.Length > 0) Then
            Return False
        End If

        If txtIP13.Text.Trim.Length = 0 And _
           txtIP14.Text.Trim.Length > 0 Then
            Return False
        End If


        ' The non-short-circuit And evaluates all four segment checks even after one fails.
        Return isValidIPSegment(txtIP11.Text) And _
               isValidIPSegment(txtIP12.Text) And _
               isValidIPSegment(txtIP13.Text) And _
               isValidIPSegment(txtIP14.Text)

    End Function
    ''' <summary>
    ''' Applies the same rules as isFromIPValid to the four To boxes.
    ''' </summary>
    Private Function isToIPValid() As Boolean

        If txtIP21.Text.Trim.Length = 0 And _
           txtIP22.Text.Trim.Length = 0 And _
           txtIP23.Text.Trim.Length = 0 And _
           txtIP24.Text.Trim.Length = 0 Then
            Return False
        End If

        If txtIP21.Text.Trim.Length = 0 And _
           (txtIP22.Text.Trim.Length > 0 Or _
           txtIP23.Text.Trim.Length > 0 Or _
           txtIP24.Text.Trim.Length > 0) Then
            Return False
        End If

        If txtIP22.Text.Trim.Length = 0 And _
           (txtIP23.Text.Trim.Length > 0 Or _
           txtIP24.Text.Trim.Length > 0) Then
            Return False
        End If

        If txtIP23.Text.Trim.Length = 0 And _
           txtIP24.Text.Trim.Length > 0 Then
            Return False
        End If

        Return isValidIPSegment(txtIP21.Text) And _
               isValidIPSegment(txtIP22.Text) And _
               isValidIPSegment(txtIP23.Text) And _
               isValidIPSegment(txtIP24.Text)
    End Function

    Private Shared Function isValidIPSegment(ByVal pstrIPSegment As String) As Boolean
        Dim lblnValid As Boolean

        lblnValid = False
        pstrIPSegment = pstrIPSegment.Trim
        ' Trimmed input longer than three characters is rejected before conversion, which keeps
        ' Int16 conversion within range.
        If pstrIPSegment.Length <= 3 Then
            If IsNumeric(pstrIPSegment) Then
                ' Each segment must be 0 to 255. An empty segment fails IsNumeric, so all four
                ' boxes must be filled.
                If Convert.ToInt16(pstrIPSegment) <= 255 And Convert.ToInt16(pstrIPSegment) >= 0 Then
                    lblnValid = True
                End If
            End If
        End If
        Return lblnValid
    End Function

    ''' <summary>
    ''' Hides this form while the search form is open; ReceiveSelectedUser shows it again.
    ''' </summary>
    Private Sub cmdUserSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUserSearch.Click
        Me.Hide()
        mobjFrmUserSearch.MultiSelect = False
        If gblnMDIChild = True Then
            mobjFrmUserSearch.MdiParent = Me.MdiParent
        End If
        mobjFrmUserSearch.Visible = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Takes the first selected user (Collection is 1-based) and stores its display name and id.
    ''' This form is shown again even when the selection is empty.
    ''' </summary>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        Dim lobjBaseSecurity As Search.SearchedUser
        Dim lcolBaseSecurities As Collection

        If e IsNot Nothing AndAlso e.Users IsNot Nothing Then
            mobjFrmUserSearch.Hide()
            lcolBaseSecurities = e.Users
            If lcolBaseSecurities.Count > 0 Then
                lobjBaseSecurity = CType(lcolBaseSecurities.Item(1), Search.SearchedUser)
                txtUser.Text = (lobjBaseSecurity.FirstName + " " + lobjBaseSecurity.LastName).Trim()
                mstrUserId = lobjBaseSecurity.Id
            End If
        End If
        If sender IsNot Nothing Then
            ' The sender is late bound here, so Hide is resolved at run time on the search form.
            sender.hide()
        End If
        Visible = True
    End Sub

    ''' <summary>
    ''' Runs for every close, whether after a save, a cancel or a failed load, so the list form
    ''' always becomes visible again.
    ''' </summary>
    Private Sub frmMaintainIPAddress_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If mobjFrmListIPAddress IsNot Nothing Then
            mobjFrmListIPAddress.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Any key pressed while the box already holds two characters moves focus to the next box,
    ''' Backspace included, because KeyChar is not checked.
    ''' </summary>
    Private Sub txtIP11_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP11.KeyPress
        If Len(txtIP11.Text) = 2 Then
            txtIP12.Focus()
        End If
    End Sub

    Private Sub txtIP12_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP12.KeyPress
        If Len(txtIP12.Text) = 2 Then
            txtIP13.Focus()
        End If
    End Sub

    Private Sub txtIP13_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP13.KeyPress
        If Len(txtIP13.Text) = 2 Then
            txtIP14.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The last From box hands focus on to the first To box.
    ''' </summary>
    Private Sub txtIP14_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP14.KeyPress
        If Len(txtIP14.Text) = 2 Then
            txtIP21.Focus()
        End If
    End Sub

    Private Sub txtIP21_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP21.KeyPress
        If Len(txtIP21.Text) = 2 Then
            txtIP22.Focus()
        End If
    End Sub

    Private Sub txtIP22_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP22.KeyPress
        If Len(txtIP22.Text) = 2 Then
            txtIP23.Focus()
        End If
    End Sub

    Private Sub txtIP23_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIP23.KeyPress
        If Len(txtIP23.Text) = 2 Then
            txtIP24.Focus()
        End If
    End Sub
End Class
