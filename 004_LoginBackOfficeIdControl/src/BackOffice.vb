' A user control for choosing the client account an action applies to. It shows either a plain
' text box or a searchable combo of sub users, depending on the logged-in user's type and sub user
' count. Setting LoginDetails stores the login data, builds a fresh User search object and calls
' the parameterless SetAccount, which picks the mode and keeps the two mode flags, the visibility
' of pnlTextBox and cboBackOfficeId, and mblnIsNormalUser in step. Typing in the combo goes
' through SearchUser, which queries the User object at once or, when TotalUserCount exceeds
' AllowedMaxUsers, waits on a timer before SearchSubUsers queries it; results come back through
' the SearchedUsers event into HandleSelectedUsers, which refills the list on the UI thread.
' Shared state (account prefixes, IVRS login id, search delay, user count limits) is common to
' every instance, and the shared LoginDetailsChanged and IVRS_UserChanged events reach each live
' instance until it is disposed.
Imports Infrastructure
Imports Utilities
Imports Utilities.UtilitiesHelper
Public Class BackOffice
    Inherits GUI.cmpUserControl

    ''' <summary>
    ''' Raised from the combo's SelectedValueChanged together with BackOfficeIdChanged.
    ''' </summary>
    Public Event cboBackofficeSelectedIndexChanged()
    Public Event txtBackofficeLostFocus()
    ''' <summary>
    ''' Raised when either the text box or the combo loses focus, while txtBackofficeLostFocus
    ''' covers only the text box.
    ''' </summary>
    Public Event BackOfficeLostFocus()
    ''' <summary>
    ''' Raised by a combo selection change and by any text box text change, so listeners hear of
    ''' edits in either mode.
    ''' </summary>
    Public Event BackOfficeIdChanged()

    ''' <summary>
    ''' Reset to True at the start of each parameterless SetAccount and set False in the branches
    ''' that show the combo or an editable text box. It therefore stays True for a normal or NRI
    ''' user without sub users, an employee without sub users, any other user type and IVRS mode.
    ''' SetTxtBackOfficeId uses it to default a blank value to the user's own login id.
    ''' </summary>
    Dim mblnIsNormalUser As Boolean = True

    ''' <summary>
    ''' Mode flags read by the accessors below; each branch that shows one input sets one flag True
    ''' and the other False, so they mirror the Visible state of pnlTextBox and cboBackOfficeId.
    ''' </summary>
    Private mblnShowTxtBackOfficeId As Boolean
    Private mblnShowCboBackOfficeId As Boolean

    Private mobjUtilityLoginDetails As UtilityLoginDetails

    ''' <summary>
    ''' Re-entry guard for txtBackOfficeId_LostFocus.
    ''' </summary>
    Private mblnBackOfficeLostFocus As Boolean

    ''' <summary>
    ''' Only takes a new value while the shared AccountPrefix is non-blank; see ShowAccountPrefix.
    ''' </summary>
    Private mblnShowAccountPrefix As Boolean

    ''' <summary>
    ''' Shared switch read in cboBackOfficeId_GotFocus when the control sits in an order entry
    ''' panel.
    ''' </summary>
    Public Shared ShowOrderEntryAccountPrfix As Boolean
    ''' <summary>
    ''' When True, SearchSubUsers fetches even if the text is unchanged since the last search.
    ''' </summary>
    Public Shared IS_DMA As Boolean
    Private mstrCurrentDMABroker As String
    ''' <summary>
    ''' The value is kept here and forwarded to the current User object, and the eight-argument
    ''' SetAccount copies it into each new User it creates, so it can be set before or after
    ''' LoginDetails.
    ''' </summary>
    Public Property CurrentDMA_Broker() As String
        Get
            Return mstrCurrentDMABroker
        End Get
        Set(ByVal value As String)
            mstrCurrentDMABroker = value

            If mobjUser IsNot Nothing Then
                mobjUser.CurrentDMA_Broker = value
            End If
        End Set
    End Property


    ''' <summary>
    ''' Shared event: every instance that has had LoginDetails set is subscribed, so one
    ''' IVRS_LoginId assignment updates them all; BackOffice_Disposed removes the subscription.
    ''' </summary>
    Private Shared Event IVRS_UserChanged(ByVal pstrUserLoginID As String)


    Private Shared _TotalUserCount As Long
    ''' <summary>
    ''' Compared with AllowedMaxUsers in SearchUser; while both stay at their default of 0, every
    ''' keystroke searches at once without the timer.
    ''' </summary>
    Public Shared Property TotalUserCount() As Long
        Get
            Return _TotalUserCount
        End Get
        Set(ByVal value As Long)
            _TotalUserCount = value
        End Set
    End Property

    Private Shared _AllowedMaxUsers As Long
    Public Shared Property AllowedMaxUsers() As Long
        Get
            Return _AllowedMaxUsers
        End Get
        Set(ByVal value As Long)
            _AllowedMaxUsers = value
        End Set
    End Property

    Private mblnSearchInstitutionalClientsOnly As Boolean
    ''' <summary>
    ''' Shared by all instances; SetAccount pre-fills the combo with it when ShowAccountPrefix is
    ''' on.
    ''' </summary>
    Private Shared mstrAccountPrefix As String = ""
    Private Shared mstrOrderEntryAccountPrefix As String = ""
    Public Shared IVRS_Configured As Boolean = False
    Private Shared lstrIVRS_UserLoginId As String = ""
    ''' <summary>
    ''' Timer interval in milliseconds for the delayed search; UserSearchDelay changes it only for
    ''' timers created afterwards.
    ''' </summary>
    Private Shared mintUserSearchDelay As Integer = 1000
    ''' <summary>
    ''' Setting this raises IVRS_UserChanged even when the value is unchanged, which switches every
    ''' subscribed instance to text box mode showing the id.
    ''' </summary>
    Public Shared Property IVRS_LoginId() As String
        Get
            Return lstrIVRS_UserLoginId
        End Get
        Set(value As String)
            lstrIVRS_UserLoginId = value
            RaiseEvent IVRS_UserChanged(value)
        End Set
    End Property

#Region "Public Variables"
    ''' <summary>
    ''' Chooses in cboBackOfficeId_GotFocus between the order entry prefix and the general account
    ''' prefix.
    ''' </summary>
    Public IS_INOrderEntryPanel As Boolean
#End Region


    ''' <summary>
    ''' Reads are trimmed, so surrounding spaces typed into the text box never reach callers;
    ''' failures while writing are logged and swallowed.
    ''' </summary>
    Private Property MyBackOfficeId() As String
        Get
            Return txtBackOfficeId.Text.Trim
        End Get
        Set(ByVal value As String)
            Try
                txtBackOfficeId.Text = value
            Catch ex As Exception
                Logger.WriteLog("Error in MyBackOfficeId : " & ex.Message)
            End Try
        End Set
    End Property

    Dim mstrSearchString As String = ""
    Dim mblnSearchingInProgress As Boolean

    ''' <summary>
    ''' Removing before adding keeps at most one subscription of this instance to the shared
    ''' IVRS_UserChanged event, however often LoginDetails is set. A Nothing value is stored but
    ''' leaves the display as it was, while a real value rebuilds the whole control through
    ''' SetAccount.
    ''' </summary>
    Public Property LoginDetails() As UtilityLoginDetails
        Get
            Return mobjUtilityLoginDetails
        End Get
        Set(ByVal value As UtilityLoginDetails)
            RemoveHandler IVRS_UserChanged, AddressOf IVRSUserChanged
            AddHandler IVRS_UserChanged, AddressOf IVRSUserChanged

            mobjUtilityLoginDetails = value
            If Not mobjUtilityLoginDetails Is Nothing Then
                SetAccount(mobjUtilityLoginDetails.UserType, mobjUtilityLoginDetails.HasSubUsers, mobjUtilityLoginDetails.NumberOfSubUsers, mobjUtilityLoginDetails.UserBackOfficeId, mobjUtilityLoginDetails.SubUserIds, mobjUtilityLoginDetails.UserId, mobjUtilityLoginDetails.SubUserDetailsForSmartSearch, mobjUtilityLoginDetails.InstitutionalClients)
            End If
        End Set
    End Property

    Public ReadOnly Property NormalUser() As Boolean
        Get
            Return mblnIsNormalUser
        End Get
    End Property

    ''' <summary>
    ''' Read only when SetAccount fills the combo, so it must be set before LoginDetails to take
    ''' effect.
    ''' </summary>
    Public WriteOnly Property BlankAllowInCombo() As Boolean
        Set(ByVal Value As Boolean)
            mblnAddBlank = Value
        End Set
    End Property

    Dim mintUserId As Integer
    ''' <summary>
    ''' Set from the login details by SetAccount and returned by SubSelectedUserID in text box mode.
    ''' </summary>
    Property UserId() As Integer
        Get
            Return mintUserId
        End Get
        Set(ByVal value As Integer)
            mintUserId = value
        End Set
    End Property

    ''' <summary>
    ''' In combo mode this is the login id of the selected sub user; in text box mode it is the
    ''' trimmed text.
    ''' </summary>
    ReadOnly Property SubUserLoginId() As String
        Get
            If mblnShowCboBackOfficeId Then
                Return cboBackOfficeId.MySubUserLoginIdValue
            Else
                Return Me.MyBackOfficeId

            End If
        End Get
    End Property
    ''' <summary>
    ''' Value of combo is selected directly when user search 
    '''  complete backoff value can't be set if user type LoginID(clientCode)-Name
    '''  This property return complete string if combo is visible 
    ''' </summary>
    ReadOnly Property MyTextData() As String
        Get
            If mblnShowCboBackOfficeId Then
                Return cboBackOfficeId.Text
            Else
                Return Me.MyBackOfficeId
            End If
        End Get
    End Property

    ''' <summary>
    ''' Combo mode gives the selected sub user's back office id, and text box mode gives the trimmed
    ''' text whether or not the panel is enabled. With neither flag set the result is an empty
    ''' string.
    ''' </summary>
    ReadOnly Property SubUserBackOfficeId() As String
        Get
            If mblnShowCboBackOfficeId Then
                Return cboBackOfficeId.MySubUserBackOfficeIdValue
            ElseIf mblnShowTxtBackOfficeId And pnlTextBox.Enabled = False Then
                Return Me.MyBackOfficeId
            ElseIf mblnShowTxtBackOfficeId And pnlTextBox.Enabled = True Then
                Return Me.MyBackOfficeId
            Else
                Return ""
            End If

        End Get
    End Property


    'Purpose: To select list user in subuser case
    ReadOnly Property SubUserDetail() As String
        Get
            If mblnShowCboBackOfficeId Then
                Return cboBackOfficeId.MySubUserLoginDetails
            ElseIf mblnShowTxtBackOfficeId And pnlTextBox.Enabled = False Then
                Return Me.MyBackOfficeId
            ElseIf mblnShowTxtBackOfficeId And pnlTextBox.Enabled = True Then
                Return Me.MyBackOfficeId
            Else
                Return ""
            End If
        End Get
    End Property
    'Value will be used in AddUserTransaction()
    ReadOnly Property SubSelectedUserID() As Long
        Get
            ' In text box mode this is the id taken from the login details, not an id looked up
            ' for whatever was typed; 0 when neither mode is set.
            If mblnShowCboBackOfficeId Then
                Return cboBackOfficeId.MySubUserUserIdValue
            ElseIf mblnShowTxtBackOfficeId And pnlTextBox.Enabled = False Then
                Return Me.UserId
            ElseIf mblnShowTxtBackOfficeId And pnlTextBox.Enabled = True Then
                Return Me.UserId
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Only the combo carries a participant code; text box mode returns an empty string.
    ''' </summary>
    Public ReadOnly Property SubUserParticipantCode() As String
        Get
            If mblnShowCboBackOfficeId Then
                Return cboBackOfficeId.MySubUserParticipantCode
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Cleared by IsIdAvailable; nothing shown here gives it another value.
    ''' </summary>
    Private mstrMessage As String
    Public ReadOnly Property Message() As String
        Get
            Return mstrMessage
        End Get
    End Property

    ''' <summary>
    ''' SelectedItem is cleared first so the new text is not tied to the previously selected entry.
    ''' </summary>
    WriteOnly Property SetBackOfficeText() As String
        Set(ByVal value As String)
            cboBackOfficeId.SelectedItem = Nothing
            cboBackOfficeId.Text = value
        End Set
    End Property
    ''' <summary>
    ''' When sub user back office ids exist, the value goes into the combo; if it does not resolve
    ''' to a selected sub user (user id 0), it is looked up by back office id and then selected or
    ''' added. Otherwise the control switches to text box mode, and for a normal user a blank value
    ''' falls back to the user's own login id, e.g. setting "" shows LoginDetails.UserLoginId.
    ''' </summary>
    WriteOnly Property SetTxtBackOfficeId() As String
        Set(ByVal value As String)

            If Not Me.LoginDetails Is Nothing AndAlso Me.LoginDetails.HasSubUsers AndAlso Not Me.LoginDetails.SubUserBackOfficeIds Is Nothing AndAlso Me.LoginDetails.SubUserBackOfficeIds.Length > 0 Then

                cboBackOfficeId.SelectedItem = Nothing
                cboBackOfficeId.Text = value
                If Not String.IsNullOrWhiteSpace(cboBackOfficeId.Text) AndAlso cboBackOfficeId.MySubUserUserIdValue = 0 Then
                    SearchUserWithBackOfficeIdAS(cboBackOfficeId.Text)
                End If
            Else

                If Not LoginDetails Is Nothing AndAlso mblnIsNormalUser AndAlso String.IsNullOrWhiteSpace(value) Then
                    value = LoginDetails.UserLoginId
                End If

                MyBackOfficeId = value
                pnlTextBox.Visible = True
                cboBackOfficeId.Visible = False

                mblnShowTxtBackOfficeId = True
                mblnShowCboBackOfficeId = False
            End If

        End Set
    End Property

    ''' <summary>
    ''' These read the combo's values even while text box mode is showing.
    ''' </summary>
    ReadOnly Property OFSUserCategory() As String
        Get
            Return cboBackOfficeId.OFSCategory
        End Get
    End Property

    ReadOnly Property OFSUserCPCode() As String
        Get
            Return cboBackOfficeId.OFSCPCode
        End Get
    End Property

    ReadOnly Property OFSUserCustodianCode() As String
        Get
            Return cboBackOfficeId.OFSCustodianCode
        End Get
    End Property

    Public Shared Property AccountPrefix As String
        Get
            Return mstrAccountPrefix
        End Get
        Set(ByVal value As String)
            mstrAccountPrefix = value
        End Set
    End Property

    Public Shared Property OrderEntryAccountPrefix As String
        Get
            Return mstrOrderEntryAccountPrefix
        End Get
        Set(ByVal value As String)
            mstrOrderEntryAccountPrefix = value
        End Set
    End Property

    Public Property ShowAccountPrefix() As Boolean
        Get
            Return mblnShowAccountPrefix
        End Get
        Set(ByVal Value As Boolean)
            ' A value set while the shared prefix is blank is dropped, so AccountPrefix must be
            ' assigned before ShowAccountPrefix.
            If mstrAccountPrefix.Trim.Length > 0 Then
                mblnShowAccountPrefix = Value
            End If
        End Set
    End Property

    Dim mblnCheckInstrumentFlag As Boolean
    Public Property CheckInstrumentFlag() As Boolean
        Get
            Return mblnCheckInstrumentFlag
        End Get
        Set(ByVal Value As Boolean)
            mblnCheckInstrumentFlag = Value
        End Set
    End Property

    ''' <summary>
    ''' True in combo mode replaces the list with the institutional clients, without the 100 entry
    ''' cap. True in text box mode enables and clears the text box for free entry. False rebuilds
    ''' the display from the stored login data through SetAccount.
    ''' </summary>
    Public Property SearchInstitutionalClientsOnly() As Boolean
        Get
            Return mblnSearchInstitutionalClientsOnly
        End Get
        Set(ByVal Value As Boolean)
            mblnSearchInstitutionalClientsOnly = Value

            If mblnSearchInstitutionalClientsOnly Then
                If cboBackOfficeId.Visible Then
                    cboBackOfficeId.Items.Clear()
                    If Not mobjInstitutionalClientsForSmartSearch Is Nothing AndAlso mobjInstitutionalClientsForSmartSearch.Length > 0 Then
                        cboBackOfficeId.Items.AddRange(mobjInstitutionalClientsForSmartSearch)
                    End If
                Else
                    Me.Enabled = True
                    'client code not shown when control is disabled
                    pnlTextBox.Enabled = True
                    txtBackOfficeId.Enabled = True
                    txtBackOfficeId.Text = ""
                End If
            Else
                SetAccount()
            End If


        End Set
    End Property

    Friend mblnAddBlank As Boolean

    ''' <summary>
    ''' Checks the Visible state rather than the mode flags. Visible is also False while any parent
    ''' is hidden, so the function returns False on a hidden form even when text has been entered.
    ''' </summary>
    Function IsIdAvailable() As Boolean
        mstrMessage = ""
        If cboBackOfficeId.Visible = True Then
            If cboBackOfficeId.Text.Trim.Length > 0 Then
                Return True
            End If
        Else
            If pnlTextBox.Visible Then
                If MyBackOfficeId.Trim.Length > 0 Then
                    Return True
                Else
                    Return False
                End If
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' A False value does nothing. True recomputes which input shows for the stored user type as
    ''' SetAccount does, but keeps the combo items and text, ignores IVRS mode and never resets
    ''' mblnIsNormalUser to True. Both inputs start disabled, so in branches that do not re-enable
    ''' one, such as a normal user without sub users, the control stays read-only.
    ''' </summary>
    WriteOnly Property ResetControlDisplay() As Boolean
        Set(ByVal value As Boolean)
            If value Then

                pnlTextBox.Enabled = False
                cboBackOfficeId.Enabled = False

                If mstrUserType = Constants.UserBean.USER_TYPE_NORMAL Or mstrUserType = Constants.UserBean.USER_TYPE_NRI Then
                    If mblnHasSubUsers Then
                        If mintNumberOfSubUsers > 0 Then
                            pnlTextBox.Visible = False
                            cboBackOfficeId.Visible = True
                            cboBackOfficeId.Enabled = True
                            mblnShowTxtBackOfficeId = False
                            mblnShowCboBackOfficeId = True
                        Else
                            pnlTextBox.Visible = True
                            pnlTextBox.Enabled = True
                            cboBackOfficeId.Visible = False
                            mblnShowTxtBackOfficeId = True
                            mblnShowCboBackOfficeId = False
                        End If
                    Else
                        pnlTextBox.Visible = True
                        cboBackOfficeId.Visible = False
                        mblnShowTxtBackOfficeId = True
                        mblnShowCboBackOfficeId = False
                    End If
                ElseIf mstrUserType = Constants.UserBean.USER_TYPE_EMPLOYEE Then
                    If mblnHasSubUsers Then
                        If mintNumberOfSubUsers > 0 Then
                            pnlTextBox.Visible = False
                            cboBackOfficeId.Visible = True
                            cboBackOfficeId.Enabled = True
                            mblnShowTxtBackOfficeId = False
                            mblnShowCboBackOfficeId = True
                            mblnIsNormalUser = False
                        Else
                            pnlTextBox.Visible = True
                            pnlTextBox.Enabled = True
                            mblnIsNormalUser = False
                            cboBackOfficeId.Visible = False
                            mblnShowTxtBackOfficeId = True
                            mblnShowCboBackOfficeId = False
                        End If
                    End If
                ElseIf mstrUserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR Then
                    ' Administrators are judged by the sub user count alone, without HasSubUsers.
                    If mintNumberOfSubUsers > 0 Then
                        pnlTextBox.Visible = False
                        cboBackOfficeId.Visible = True
                        cboBackOfficeId.Enabled = True
                        mblnShowTxtBackOfficeId = False
                        mblnShowCboBackOfficeId = True
                        mblnIsNormalUser = False
                    Else
                        pnlTextBox.Visible = True
                        pnlTextBox.Enabled = True
                        mblnIsNormalUser = False
                        cboBackOfficeId.Visible = False
                        mblnShowTxtBackOfficeId = True
                        mblnShowCboBackOfficeId = False
                    End If
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Both inputs start disabled and only the branches that need input enable one, so a normal or
    ''' NRI user without sub users sees a read-only text box holding their own back office id.
    ''' </summary>
    Private Sub SetAccount()
        pnlTextBox.Enabled = False
        cboBackOfficeId.Enabled = False
        mblnIsNormalUser = True
        ' In IVRS mode the user type is ignored and the read-only text box shows the shared IVRS
        ' login id.
        If IVRS_Configured = False Then
            If mstrUserType = Constants.UserBean.USER_TYPE_NORMAL Or mstrUserType = Constants.UserBean.USER_TYPE_NRI Then
                If mblnHasSubUsers Then
                    If mintNumberOfSubUsers > 0 Then
                        pnlTextBox.Visible = False
                        cboBackOfficeId.Visible = True
                        cboBackOfficeId.Enabled = True
                        mblnShowTxtBackOfficeId = False
                        mblnShowCboBackOfficeId = True
                        mblnIsNormalUser = False
                        cboBackOfficeId.Items.Clear()

                        If mblnAddBlank Then
                            cboBackOfficeId.Items.Add("")
                        End If
                        ' Lists of up to 100 entries go in whole; larger ones are cut and end with
                        ' a marker item. For 250 entries the loop adds indices 0 through 100, i.e.
                        ' 101 entries, then the marker. Length is read here, so the array must be
                        ' set whenever the sub user count is positive.
                        If mobjSubUserDetailsForSmartSearch.Length <= 100 Then
                            cboBackOfficeId.Items.AddRange(mobjSubUserDetailsForSmartSearch)
                        Else
                            For i As Integer = 0 To 100
                                cboBackOfficeId.Items.Add(mobjSubUserDetailsForSmartSearch(i))
                            Next i
                            cboBackOfficeId.Items.Add("--List Too Big to Show--")
                        End If

                        ' Pre-fills the combo with the prefix so the user only types the rest;
                        ' cboBackOfficeId_GotFocus then puts the caret after it.
                        If mstrAccountPrefix.Trim.Length > 0 AndAlso mblnShowAccountPrefix Then
                            cboBackOfficeId.Text = mstrAccountPrefix
                        End If
                    Else
                        pnlTextBox.Visible = True
                        pnlTextBox.Enabled = True
                        mblnIsNormalUser = False

                        cboBackOfficeId.Visible = False
                        mblnShowTxtBackOfficeId = True
                        mblnShowCboBackOfficeId = False


                    End If
                Else
                    pnlTextBox.Visible = True
                    MyBackOfficeId = mstrUserBackOfficeId
                    cboBackOfficeId.Visible = False
                    mblnShowTxtBackOfficeId = True
                    mblnShowCboBackOfficeId = False

                End If
            ElseIf mstrUserType = Constants.UserBean.USER_TYPE_EMPLOYEE Then
                If mblnHasSubUsers Then
                    If mintNumberOfSubUsers > 0 Then
                        pnlTextBox.Visible = False
                        cboBackOfficeId.Visible = True
                        cboBackOfficeId.Enabled = True
                        mblnShowTxtBackOfficeId = False
                        mblnShowCboBackOfficeId = True
                        mblnIsNormalUser = False
                        cboBackOfficeId.Items.Clear()

                        If mblnAddBlank Then
                            cboBackOfficeId.Items.Add("")
                        End If
                        ' Same cap as the normal user branch: a longer list gives 101 entries plus
                        ' the marker.
                        If mobjSubUserDetailsForSmartSearch.Length <= 100 Then
                            cboBackOfficeId.Items.AddRange(mobjSubUserDetailsForSmartSearch)
                        Else
                            For i As Integer = 0 To 100
                                cboBackOfficeId.Items.Add(mobjSubUserDetailsForSmartSearch(i))
                            Next i
                            cboBackOfficeId.Items.Add("--List Too Big to Show--")
                        End If

                        If mstrAccountPrefix.Trim.Length > 0 AndAlso mblnShowAccountPrefix Then
                            cboBackOfficeId.Text = mstrAccountPrefix
                        End If
                    Else
                        pnlTextBox.Visible = True
                        pnlTextBox.Enabled = True
                        mblnIsNormalUser = False
                        cboBackOfficeId.Visible = False
                        mblnShowTxtBackOfficeId = True
                        mblnShowCboBackOfficeId = False

                    End If
                End If
            ElseIf mstrUserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR Then
                If mintNumberOfSubUsers > 0 Then
                    pnlTextBox.Visible = False
                    cboBackOfficeId.Visible = True
                    cboBackOfficeId.Enabled = True
                    mblnShowTxtBackOfficeId = False
                    mblnShowCboBackOfficeId = True
                    mblnIsNormalUser = False
                    cboBackOfficeId.Items.Clear()

                    If mblnAddBlank Then
                        cboBackOfficeId.Items.Add("")
                    End If

                    ' Here the loop stops at index 99, so a list of 250 gives 100 entries plus the
                    ' marker.
                    If mobjSubUserDetailsForSmartSearch.Length <= 100 Then
                        cboBackOfficeId.Items.AddRange(mobjSubUserDetailsForSmartSearch)
                    Else
                        For i As Integer = 0 To 99
                            cboBackOfficeId.Items.Add(mobjSubUserDetailsForSmartSearch(i))
                        Next i
                        cboBackOfficeId.Items.Add("--List Too Big to Show--")
                    End If

                    If mstrAccountPrefix.Trim.Length > 0 AndAlso mblnShowAccountPrefix Then
                        cboBackOfficeId.Text = mstrAccountPrefix
                    End If
                Else
                    pnlTextBox.Visible = True
                    pnlTextBox.Enabled = True
                    mblnIsNormalUser = False
                    cboBackOfficeId.Visible = False
                    mblnShowTxtBackOfficeId = True
                    mblnShowCboBackOfficeId = False


                End If
            End If
        Else

            pnlTextBox.Visible = True

            MyBackOfficeId = IVRS_LoginId
            cboBackOfficeId.Visible = False
            mblnShowTxtBackOfficeId = True
            mblnShowCboBackOfficeId = False


        End If


        ' Focus goes to whichever input ended up visible; a disabled text box is skipped.
        If cboBackOfficeId.Visible Then
            cboBackOfficeId.Focus()
        ElseIf txtBackOfficeId.Visible AndAlso txtBackOfficeId.Enabled Then
            txtBackOfficeId.Focus()
        End If

    End Sub

    Private mstrUserType As String
    Private mblnHasSubUsers As Boolean
    Private mintNumberOfSubUsers As Integer
    Private mstrUserBackOfficeId As String
    ''' <summary>
    ''' Source for the initial combo list; search results from HandleSelectedUsers replace it later.
    ''' </summary>
    Private mobjSubUserDetailsForSmartSearch() As UserDetails
    ''' <summary>
    ''' Used only when SearchInstitutionalClientsOnly is turned on in combo mode.
    ''' </summary>
    Private mobjInstitutionalClientsForSmartSearch() As UserDetails
    Private mobjConnection As Finisar.SQLite.SQLiteConnection
    ''' <summary>
    ''' Search object recreated on each LoginDetails set; its SearchedUsers event feeds
    ''' HandleSelectedUsers.
    ''' </summary>
    Private mobjUser As User
    ''' <summary>
    ''' SearchSubUsers only fetches when this array has entries.
    ''' </summary>
    Private mstrSubUserIds() As String

    ''' <summary>
    ''' Stores every login value that the parameterless SetAccount and the search paths read. It
    ''' then clears any old text and items and replaces the User search object before laying out the
    ''' control.
    ''' </summary>
    Private Sub SetAccount(ByVal pstrUserType As String, ByVal pblnHasSubUsers As Boolean, ByVal pintNumberOfSubUsers As Integer, ByVal pstrUserBackOfficeId As String, ByVal pstrSubUserIds() As String, ByVal pintUserId As Integer, ByVal pobjSubUserDetailsForSmartSearch() As UserDetails, ByVal pobjInstitutionalClients() As UserDetails)
        mstrUserType = pstrUserType
        mblnHasSubUsers = pblnHasSubUsers
        mintNumberOfSubUsers = pintNumberOfSubUsers
        mstrUserBackOfficeId = pstrUserBackOfficeId
        mintUserId = pintUserId
        mobjSubUserDetailsForSmartSearch = pobjSubUserDetailsForSmartSearch
        mobjInstitutionalClientsForSmartSearch = pobjInstitutionalClients
        mstrSubUserIds = pstrSubUserIds
        MyBackOfficeId = ""
        cboBackOfficeId.Items.Clear()

        ' With a new User per login, results from the previous object no longer reach this control
        ' through the handler below; the DMA broker set earlier is carried across.
        mobjUser = New User
        mobjUser.CurrentDMA_Broker = CurrentDMA_Broker
        RemoveHandler mobjUser.SearchedUsers, AddressOf HandleSelectedUsers
        AddHandler mobjUser.SearchedUsers, AddressOf HandleSelectedUsers

        SetAccount()

        If cboBackOfficeId.Visible Then
            cboBackOfficeId.Refresh()

        Else
            txtBackOfficeId.Refresh()

        End If


    End Sub

#Region "Resize"
    ''' <summary>
    ''' Both inputs stretch to the control's width and height; the constructor calls this once so
    ''' they fit before the first resize.
    ''' </summary>
    Private Sub BackOffice_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        pnlTextBox.Width = Me.Width
        cboBackOfficeId.Width = Me.Width
        txtBackOfficeId.Height = Me.Height
        cboBackOfficeId.Height = Me.Height
    End Sub

#End Region

#Region "Common BackOffice"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        BackOffice_Resize(Me, EventArgs.Empty)
        'addhadndle because if we change other user then this is i will read 
        'create a global
        RemoveHandler User.LoginDetailsChanged, AddressOf HandleLoginDetailsChanged
        ' Removing first keeps one subscription per instance to the shared LoginDetailsChanged
        ' event; BackOffice_Disposed removes it again.
        AddHandler User.LoginDetailsChanged, AddressOf HandleLoginDetailsChanged

    End Sub

    Private Delegate Sub delBackOfficeControlUpdate()

    ''' <summary>
    ''' The shared event may be raised on a worker thread, so the call is re-run on the UI thread
    ''' with Invoke, which waits for it. It reloads the whole display from the current
    ''' User.LoginDetails and then applies ResetControlDisplay on top.
    ''' </summary>
    Private Sub HandleLoginDetailsChanged()
        If Me.InvokeRequired Then
            Dim ldelBackOfficeControlUpdate As New delBackOfficeControlUpdate(AddressOf HandleLoginDetailsChanged)
            Me.Invoke(ldelBackOfficeControlUpdate, New Object() {})
        Else
            LoginDetails = User.LoginDetails
            ResetControlDisplay = True
        End If
    End Sub
    ''' <summary>
    ''' Shared events keep a reference to each subscriber, so both handlers are removed here to stop
    ''' a disposed control from being updated.
    ''' </summary>
    Private Sub BackOffice_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        RemoveHandler User.LoginDetailsChanged, AddressOf HandleLoginDetailsChanged
        RemoveHandler IVRS_UserChanged, AddressOf IVRSUserChanged
    End Sub
#End Region
#Region "cboBackOffice"

    Private Sub cboBackOfficeId_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboBackOfficeId.SelectedValueChanged
        RaiseEvent BackOfficeIdChanged()
        RaiseEvent cboBackofficeSelectedIndexChanged()
    End Sub
#End Region

#Region "txtBackOfficeId"
    ''' <summary>
    ''' The flag blocks a nested LostFocus raised while a subscriber moves focus, so each loss of
    ''' focus raises the two events once.
    ''' </summary>
    Private Sub txtBackOfficeId_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBackOfficeId.LostFocus
        If mblnBackOfficeLostFocus = False Then
            mblnBackOfficeLostFocus = True
            RaiseEvent txtBackofficeLostFocus()
            RaiseEvent BackOfficeLostFocus()
            mblnBackOfficeLostFocus = False
        End If
    End Sub
    Public Shared WriteOnly Property UserSearchDelay As Integer
        Set(ByVal Value As Integer)
            mintUserSearchDelay = Value
        End Set
    End Property

    ''' <summary>
    ''' Keys outside 32 to 127 other than Backspace, keys with modifiers and caret moves do not
    ''' search. Up and Down open the drop-down instead, and every other key runs SearchUser.
    ''' </summary>
    Private Sub cboBackOfficeId_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboBackOfficeId.KeyUp
        'Allow only a-z, A-Z, 0-9, BackSpace...
        If (e.KeyValue < 32 OrElse e.KeyValue > 127) AndAlso e.KeyValue <> 8 Then Exit Sub
        If Not e.Modifiers = Keys.None Then Exit Sub
        If e.KeyValue = 65536 Then Exit Sub 'IH ten key 0
        If e.KeyValue = Keys.ShiftKey Then Exit Sub
        If e.KeyValue = Keys.Left Then Exit Sub
        If e.KeyValue = Keys.Right Then Exit Sub
        If e.KeyValue = Keys.Home Then Exit Sub
        If e.KeyValue = Keys.End Then Exit Sub
        If e.KeyValue = Keys.Up OrElse e.KeyValue = Keys.Down Then
            cboBackOfficeId.MaxDropDownItems = 10
            cboBackOfficeId.DropDownWidth = 300
            cboBackOfficeId.DroppedDown = True
            Exit Sub
        End If

        SearchUser()
    End Sub

    ''' <summary>
    ''' With more users than AllowedMaxUsers the search is delayed. The first keystroke starts a
    ''' one-shot timer, and later keystrokes before it fires do nothing, so only the text present
    ''' when SearchSubUsers runs is searched. Otherwise the User object is queried at once with the
    ''' current text.
    ''' </summary>
    Public Sub SearchUser()

        If TotalUserCount > AllowedMaxUsers Then
            ' While True, HandleSelectedUsersOnMainThread drops incoming results, so answers for
            ' older text are ignored until the timer fires.
            mblnSearchingInProgress = True
            If lobjTimer Is Nothing Then

                lobjTimer = New System.Windows.Forms.Timer
                lobjTimer.Interval = mintUserSearchDelay
                lobjTimer.Start()

                ' The handler is attached only to a freshly created timer, and SearchSubUsers
                ' releases that timer after one tick.
                AddHandler lobjTimer.Tick, AddressOf SearchSubUsers
            End If

        Else
            mblnSearchingInProgress = False
            If Not mobjUser Is Nothing Then
                mobjUser.FetchUsersForLinq(cboBackOfficeId.Text, mblnSearchInstitutionalClientsOnly, mblnCheckInstrumentFlag)
            End If

            mstrSearchString = cboBackOfficeId.Text
            ' When the text already matches an item, focus moves to the parent and the index is
            ' restored so the selection is committed; otherwise the caret goes to the end of the
            ' typed text.
            If cboBackOfficeId.SelectedIndex >= 0 Then
                cboBackOfficeId.Enabled = True
                Dim lintSelectedIndex As Integer = cboBackOfficeId.SelectedIndex
                Me.Parent.Focus()
                cboBackOfficeId.SelectedIndex = lintSelectedIndex
            Else
                cboBackOfficeId.SelectionStart = mstrSearchString.Length
            End If
        End If

    End Sub

    Private Delegate Sub mobjDel_HandleUsers(ByVal pobjUsers() As UserDetails)

    ''' <summary>
    ''' SearchedUsers may arrive on another thread. The UI-thread call is started with BeginInvoke,
    ''' and this thread then polls every 5 ms until it completes, so the caller waits until the list
    ''' is refilled.
    ''' </summary>
    Private Sub HandleSelectedUsers(ByVal pobjUsers() As Utilities.UserDetails)

        If Me.InvokeRequired Then

            Dim ldelMethod As System.Delegate = System.Delegate.CreateDelegate(GetType(mobjDel_HandleUsers), Me, "HandleSelectedUsersOnMainThread")
            If Not ldelMethod Is Nothing Then
                Dim lDelegate As mobjDel_HandleUsers = CType(ldelMethod, mobjDel_HandleUsers)

                Dim larResult As IAsyncResult = Me.BeginInvoke(lDelegate, New Object() {pobjUsers})

                While Not larResult.IsCompleted
                    Threading.Thread.Sleep(5)
                End While

                Me.EndInvoke(larResult)
            End If
        Else
            HandleSelectedUsersOnMainThread(pobjUsers)
        End If
    End Sub

    ''' <summary>
    ''' Results are ignored while a delayed search is pending or the control is hidden. A non-empty
    ''' result replaces the list, capped as in SetAccount at 101 entries plus a marker, and the
    ''' drop-down opens if text was typed. One match is selected and highlighted so the next
    ''' keystroke overwrites it, while several matches leave nothing selected and restore the typed
    ''' text and caret. An empty result closes the drop-down and clears the selection but keeps the
    ''' old items.
    ''' </summary>
    Private Sub HandleSelectedUsersOnMainThread(ByVal pobjUsers() As UserDetails)
        If mblnSearchingInProgress Then Exit Sub

        If Not Me.Visible Then
            Exit Sub
        End If

        Try

            Me.SuspendLayout()
            cboBackOfficeId.BeginUpdate()


            If pobjUsers.Length > 0 Then
                cboBackOfficeId.Items.Clear()
                If pobjUsers.Length <= 100 Then
                    cboBackOfficeId.Items.AddRange(pobjUsers)
                Else
                    For i As Integer = 0 To 100
                        cboBackOfficeId.Items.Add(pobjUsers(i))
                    Next i
                    cboBackOfficeId.Items.Add("--List Too Big to Show--")
                End If

                Dim istrSearchString As String = cboBackOfficeId.Text
                cboBackOfficeId.MaxDropDownItems = 10
                cboBackOfficeId.DropDownWidth = 300

                If Not String.IsNullOrEmpty(istrSearchString) Then
                    cboBackOfficeId.DroppedDown = True

                End If

                If pobjUsers.Length = 1 Then
                    cboBackOfficeId.SelectedIndex = 0
                    cboBackOfficeId.SelectAll()
                Else
                    cboBackOfficeId.SelectedIndex = -1
                    ' Clearing the selection clears the combo text, so the search string captured
                    ' above is put back.
                    cboBackOfficeId.Text = istrSearchString
                    cboBackOfficeId.SelectionStart = istrSearchString.Length
                End If

            Else
                cboBackOfficeId.DroppedDown = False
                cboBackOfficeId.SelectedItem = Nothing
            End If

        Catch ex As Exception

        End Try
        ' These sit after the Try block, so the update and layout suspensions are ended even when
        ' filling the list throws.
        cboBackOfficeId.EndUpdate()
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' The id is upper-cased before the lookup, and FindString matches the start of an item's text
    ''' ignoring case. A found user already in the list is selected; otherwise it is added and
    ''' selected. An unknown id changes nothing.
    ''' </summary>
    Private Sub SearchUserWithBackOfficeIdAS(ByVal pstrBackOfficeId As String)

        Dim lobjUserDetail As UserDetails = mobjUser.GetDataWithBackOfficeId(pstrBackOfficeId.ToUpper)

        If Not lobjUserDetail Is Nothing Then

            Dim lintIndex As Integer = cboBackOfficeId.FindString(lobjUserDetail.ToString())
            If cboBackOfficeId.Items.Count > 0 AndAlso lintIndex > -1 Then
                cboBackOfficeId.SelectedIndex = lintIndex
            Else
                cboBackOfficeId.Items.Add(lobjUserDetail)
                cboBackOfficeId.SelectedItem = lobjUserDetail
            End If
        End If

    End Sub

    Dim lobjTimer As System.Windows.Forms.Timer
    ''' <summary>
    ''' Timer tick for the delayed search. It clears the pending flag and fetches when the text
    ''' differs from the last searched text (ignoring case and surrounding spaces), or always when
    ''' IS_DMA is set. The timer is then stopped and released so the next keystroke starts a new
    ''' one.
    ''' </summary>
    Private Sub SearchSubUsers(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not mstrSubUserIds Is Nothing AndAlso mstrSubUserIds.Length > 0 Then

            mblnSearchingInProgress = False

            If mstrSearchString.Trim.ToUpper.Equals(cboBackOfficeId.Text.Trim.ToUpper) = False OrElse IS_DMA Then
                mobjUser.FetchUsersForSmartSearch(cboBackOfficeId.Text, mblnSearchInstitutionalClientsOnly, mblnCheckInstrumentFlag)
            End If

            mstrSearchString = cboBackOfficeId.Text.ToUpper
            cboBackOfficeId.SelectionStart = mstrSearchString.Length
        End If
        lobjTimer.Stop()
        lobjTimer = Nothing
    End Sub
#End Region

#Region "Common Functions"
    ''' <summary>
    ''' Keeps the inner inputs' Enabled state in step with the control and greys the text box when
    ''' disabled.
    ''' </summary>
    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        MyBase.OnEnabledChanged(e)
        pnlTextBox.Enabled = Me.Enabled
        cboBackOfficeId.Enabled = Me.Enabled

        If Me.Enabled = False Then
            txtBackOfficeId.BackColor = Color.Gray
        Else
            txtBackOfficeId.BackColor = Color.White

        End If
    End Sub

    Private Sub txtBackOfficeId_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBackOfficeId.TextChanged
        RaiseEvent BackOfficeIdChanged()
    End Sub

#End Region

#Region "Show Dropdown List on MouseUp"
    Private Sub cboBackOfficeId_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboBackOfficeId.MouseUp
        Try
            cboBackOfficeId.MaxDropDownItems = 10
            cboBackOfficeId.DropDownWidth = 300
            cboBackOfficeId.DroppedDown = True
        Catch ex As Exception
            'In case of combo is auto switched out of order, exception thrown. just supress it.
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Puts the caret after the pre-filled prefix, e.g. with prefix "AB" it lands at position 2, so
    ''' typing continues after the prefix.
    ''' </summary>
    Private Sub cboBackOfficeId_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBackOfficeId.GotFocus
        If cboBackOfficeId.Visible Then
            If IS_INOrderEntryPanel Then
                If ShowOrderEntryAccountPrfix AndAlso mstrOrderEntryAccountPrefix.Trim.Length > 0 Then
                    cboBackOfficeId.SelectionStart = mstrOrderEntryAccountPrefix.Length
                End If
            Else
                If mstrAccountPrefix.Trim.Length > 0 AndAlso mblnShowAccountPrefix Then
                    cboBackOfficeId.SelectionStart = mstrAccountPrefix.Length
                End If
            End If
        End If
    End Sub

    Private Sub cboBackOfficeId_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBackOfficeId.LostFocus
        Dim stackFrame As StackTrace = New StackTrace
        RaiseEvent BackOfficeLostFocus()

    End Sub

    ''' <summary>
    ''' The assigned value is ignored; any assignment focuses the combo if it is visible, otherwise
    ''' the text box.
    ''' </summary>
    WriteOnly Property SetFocus() As Boolean
        Set(ByVal value As Boolean)
            If cboBackOfficeId.Visible Then
                cboBackOfficeId.Focus()
            Else
                txtBackOfficeId.Focus()
            End If
        End Set
    End Property

    ''' <summary>
    ''' The keypad minus is swallowed and the keypad plus empties the combo. The following KeyUp for
    ''' plus passes the filter in cboBackOfficeId_KeyUp, so a search on the empty text follows.
    ''' </summary>
    Private Sub cboBackOfficeId_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboBackOfficeId.KeyDown
        If e.KeyCode = Keys.Subtract Then
            e.Handled = True
        ElseIf e.KeyCode = Keys.Add Then
            cboBackOfficeId.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Handler for the shared IVRS_UserChanged event; it switches to text box mode with the given
    ''' login id but leaves the panel's Enabled state unchanged.
    ''' </summary>
    Private Sub IVRSUserChanged(ByVal pstrUserLoginID As String)
        MyBackOfficeId = pstrUserLoginID
        pnlTextBox.Visible = True
        cboBackOfficeId.Visible = False
        mblnShowTxtBackOfficeId = True
        mblnShowCboBackOfficeId = False

    End Sub

End Class
