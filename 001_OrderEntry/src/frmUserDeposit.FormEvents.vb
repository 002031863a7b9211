' Shows the deposit add/edit form and keeps it in step with server data and the deposit list form
' it was opened from. On load it reads app settings, fills the two deposit-level combos and builds
' a default layout. In edit mode it also requests pre-edit data, which comes back through
' mobjDelegate into RefreshBook. RefreshBook parses that reply and calls
' ConstructUserLevelForm/PopulateUserForm or ConstructForm/PopulateForm. Picking a level in either
' combo mirrors it into the other and rebuilds the layout, and closing the form shows and
' refreshes the list form again.
Imports System.configuration
Imports System.ComponentModel
Imports GUI
Imports Infrastructure
Imports Utilities
Imports Constants
Imports Constants.General
Imports Constants.UserBean
Imports Constants.UserDepositBean
Imports Constants.SecurityBean
Imports Constants.CommodityBean
Imports Constants.UserLoginInfoBean
Imports RecordSplitter
Imports HTTPRequestHelper

Partial Public Class frmUserDeposit
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Record id of the deposit being edited; comparing it with ADD_MODE chooses add or edit
    ''' behaviour in Load and in the level handler, so it must be set before the form loads.
    ''' </summary>
    Property Id() As Long
        Get
            Return mlngId
        End Get
        Set(ByVal Value As Long)
            mlngId = Value
        End Set
    End Property

    ''' <summary>
    ''' Only used in add mode, where Load copies it into the back-office control.
    ''' </summary>
    Property BackOfficeId() As String
        Get
            Return mstrBackOfficeId
        End Get
        Set(ByVal Value As String)
            mstrBackOfficeId = Value
        End Set
    End Property


    Private Sub IntializeComponent_Custom()
        ' Mapping special keys runs over the form's controls collection, so it should run after
        ' the controls exist.
        lbxOrderType.Items.Add("Intraday")
        lbxOrderType.Items.Add("Delivery")

        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    ''' <summary>
    ''' Form to return to on close; when Nothing, closing does no extra work.
    ''' </summary>
    Public Property ListUserDepositForm() As frmListUserDeposit
        Get
            Return mobjFrmListUserDeposit
        End Get
        Set(ByVal blnValue As frmListUserDeposit)
            mobjFrmListUserDeposit = blnValue
        End Set
    End Property

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmUserDeposit_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If mobjFrmListUserDeposit IsNot Nothing Then

            ' A blank sub-user id is not passed on, so the list keeps whatever back-office id it
            ' already had.
            If ctlUSBackOfficeId.SubUserBackOfficeId.Trim.Length > 0 Then
                mobjFrmListUserDeposit.BackOfficeId = ctlUSBackOfficeId.SubUserBackOfficeId
            End If

            ' Order matters: the list is made visible and active before RefreshMe reloads it, then
            ' kept on top.
            mobjFrmListUserDeposit.Visible = True
            mobjFrmListUserDeposit.Show()
            mobjFrmListUserDeposit.Activate()
            mobjFrmListUserDeposit.RefreshMe()
            mobjFrmListUserDeposit.TopMost = True

        End If
    End Sub

    ''' <summary>
    ''' Both combos hold the same eight items at the same positions, so an index means the same
    ''' level in each; e.g. picking "Market" (5) in one sets 5 in the other, and a blank (0) in one
    ''' resets the other to 0.
    ''' </summary>
    Private Sub DepositLevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDepositLevel.SelectedIndexChanged, cboCommodityDepositLevel.SelectedIndexChanged
        If CType(sender, cmpCombobox).Name = "cboDepositLevel" Then

            If cboDepositLevel.SelectedIndex >= 1 Then

                cboCommodityDepositLevel.SelectedIndex = cboDepositLevel.SelectedIndex
            Else
                cboCommodityDepositLevel.SelectedIndex = 0
            End If

        Else

            If cboCommodityDepositLevel.SelectedIndex >= 1 Then
                cboDepositLevel.SelectedIndex = cboCommodityDepositLevel.SelectedIndex
            Else
                cboDepositLevel.SelectedIndex = 0
            End If

        End If


        ' In edit mode both levels must be chosen, and PopulateForm gets the two indices joined as
        ' text, e.g. 2 and 5 give "25". Add mode only needs one non-blank level, and nothing is
        ' populated. If neither condition holds, or mblnChangedDrpDown is off for the rebuild, the
        ' (-1, -1) default layout is used.
        If mlngId <> ADD_MODE Then
            If mblnChangedDrpDown Then
                If cboDepositLevel.SelectedIndex > 0 And cboCommodityDepositLevel.SelectedIndex > 0 Then
                    ConstructForm(cboDepositLevel.SelectedIndex, cboCommodityDepositLevel.SelectedIndex)
                    PopulateForm(Convert.ToString(cboDepositLevel.SelectedIndex) + Convert.ToString(cboCommodityDepositLevel.SelectedIndex))
                Else
                    ConstructForm(-1, -1)
                End If
            End If
        Else
            If mblnChangedDrpDown Then
                If (cboDepositLevel.SelectedIndex > 0 Or cboCommodityDepositLevel.SelectedIndex > 0) Then
                    ConstructForm(cboDepositLevel.SelectedIndex, cboCommodityDepositLevel.SelectedIndex)
                Else
                    ConstructForm(-1, -1)
                End If
            End If
        End If


    End Sub

    Private Sub frmUserDeposit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim pobjAppSettingsReader As New System.Configuration.AppSettingsReader
        Dim pstrAllowedDeposits As String

        Try
            pstrAllowedDeposits = ""
            ' If any key is missing or cannot be converted, the exception is logged and the
            ' remaining settings in this block are not read, so the field values set before this
            ' point stay in effect.
            mblnAllowToChangeAmt = CType(pobjAppSettingsReader.GetValue("AllowAmtChangeInEditMode", GetType(Boolean)), Boolean)
            pstrAllowedDeposits = CType(pobjAppSettingsReader.GetValue("AllowUserDeposits", GetType(String)), String)

            If CType(pobjAppSettingsReader.GetValue("AdminMenuForUserWithSubUser", GetType(Boolean)), Boolean) Then

                If pstrAllowedDeposits.Trim <> "" Then

                    ' Deposits are restricted only for non-administrators, and only when both
                    ' AdminMenuForUserWithSubUser is true and AllowUserDeposits is non-blank; its
                    ' entries are separated by "~".
                    If gobjUtilityLoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR Then
                        mblnAllowUserDeposits = False
                        mblockDeposits = pstrAllowedDeposits.Split("~"c)
                    End If

                End If

            End If

            If CType(pobjAppSettingsReader.GetValue("Is_BOB", GetType(Boolean)), Boolean) Then
                lblAdhocAmount.Text = "BackOffice Amt"
            End If

        Catch ex As Exception

            Logger.WriteLog("Error while Reading AdminMenuForUserWithSubUser and AllowUserDeposits  in frmuserdeposits  from config file." & ex.Message)

        Finally

            If (pobjAppSettingsReader IsNot Nothing) Then
                pobjAppSettingsReader = Nothing
            End If

        End Try

        Try

            ctlUSBackOfficeId.LoginDetails = gobjUtilityLoginDetails

            'Populate Deposit Level Id
            PopulateDepositLevelDetails()


            'populating the combo box using items.add method
            Me.cboDepositLevel.Items.Clear()
            ' Item positions are the level codes used by ConstructForm and by RefreshBook's digit
            ' split, so the order of these items must not change; index 0 stays blank for "no
            ' level".
            Me.cboDepositLevel.Items.Add("")
            Me.cboDepositLevel.Items.Add("Securities")
            Me.cboDepositLevel.Items.Add("Exchange")
            Me.cboDepositLevel.Items.Add("Exchange - Market")
            Me.cboDepositLevel.Items.Add("Exchange - Product")
            Me.cboDepositLevel.Items.Add("Market")
            Me.cboDepositLevel.Items.Add("Product")
            Me.cboDepositLevel.Items.Add("ALL")

            ' Both combos stay disabled while the form is first built and are only enabled after
            ' the default layout exists.
            Me.cboDepositLevel.Enabled = False
            If mblnShowSecurities Then
                Me.cboDepositLevel.Visible = True
                Me.lblDepositLevelSecurities.Visible = True
            Else
                Me.cboDepositLevel.Visible = False
                Me.lblDepositLevelSecurities.Visible = False
            End If

            Me.cboCommodityDepositLevel.Items.Clear()
            Me.cboCommodityDepositLevel.Items.Add("")
            Me.cboCommodityDepositLevel.Items.Add("Commodities")
            Me.cboCommodityDepositLevel.Items.Add("Exchange")
            Me.cboCommodityDepositLevel.Items.Add("Exchange - Market")
            Me.cboCommodityDepositLevel.Items.Add("Exchange - Product")
            Me.cboCommodityDepositLevel.Items.Add("Market")
            Me.cboCommodityDepositLevel.Items.Add("Product")
            Me.cboCommodityDepositLevel.Items.Add("ALL")

            Me.cboCommodityDepositLevel.Enabled = False
            If mblnShowCommodities Then
                Me.cboCommodityDepositLevel.Visible = True
                Me.lblDepositLevelCommodities.Visible = True
            Else
                Me.cboCommodityDepositLevel.Visible = False
                Me.lblDepositLevelCommodities.Visible = False
            End If


            If mlngId <> ADD_MODE Then
                Dim pstrParamNames(), pstrParamValues() As String
                ' Both arrays have four slots, but only slot 0 (UDID) is filled.
                ReDim pstrParamNames(3)
                ReDim pstrParamValues(3)

                Me.txtUDUSID.Enabled = False 'created on [11 jan 2011] to disable text box
                Me.ctlUSBackOfficeId.Enabled = False

                pstrParamNames(0) = "UDID"
                pstrParamValues(0) = Me.mlngId
                ' The pre-edit reply does not come back here; it is handed to mobjDelegate and
                ' processed in RefreshBook.
                GetDataFromServer(SERVLET_NAME_USERDEPOSIT_PREEDIT, pstrParamNames, pstrParamValues, False, mobjDelegate, False, "")


            Else
                Me.ctlUSBackOfficeId.SetTxtBackOfficeId = mstrBackOfficeId
            End If

            Me.Cursor = System.Windows.Forms.Cursors.Default
            ' Builds the user-level layout at level 0,0 first, then the deposit-level part with
            ' the (-1, -1) default.
            ConstructUserLevelForm(0, 0)

            Me.cboDepositLevel.Enabled = True
            Me.cboCommodityDepositLevel.Enabled = True
            ConstructForm(-1, -1)

        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.MB_ICONERROR)
        End Try

    End Sub

    Private Sub RefreshBook(ByVal pstrResult As String)
        pstrGlobal = pstrResult
        ' When called from a non-UI thread, the call is marshalled through mobjDelegate and the
        ' calling thread polls every 5 ms until the UI thread finishes.
        If Me.InvokeRequired Then

            Dim objAsyncResult As IAsyncResult = Me.BeginInvoke(mobjDelegate, New Object(0) {pstrResult})

            While Not objAsyncResult.IsCompleted
                System.Threading.Thread.Sleep(5)
            End While
            Me.EndInvoke(objAsyncResult)
        Else
            SyncLock Me

                Try
                    Dim pintDeposlevel As Integer
                    Dim pintDepostLevelFirstDigit As Integer
                    Dim pintDepostLevelSecondDigit As Integer
                    Dim pintRow As Integer
                    ' The reply up to its last "~" is read as a header. A first field above zero
                    ' means failure, with the message in field 1, and processing stops before
                    ' mobjPreviousRH is replaced.
                    Dim pobjErrorHandler As New RecordSplitter.RecordHelper(pstrResult.Substring(0, pstrResult.LastIndexOf("~")))

                    If CType(pobjErrorHandler.getField(0, 0), Integer) > 0 Then

                        modMDI.MessageBox_Show(Me, pobjErrorHandler.getField(0, 1), modMDI.gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                        Exit Sub

                    End If
                    ' The whole reply is kept, and later population calls read their data from
                    ' mobjPreviousRH.
                    Me.mobjPreviousRH = New RecordHelper(pstrResult)


                    For pintRow = ROW_DATA_START To mobjPreviousRH.numberOfRecords - 1

                        ' A blank level leaves pintDeposlevel as it was for the previous row, or 0
                        ' on the first row.
                        If Me.mobjPreviousRH.getFieldByName(pintRow, UserDepositBean.f_DepositLevel) <> "" Then

                            pintDeposlevel = CType(Me.mobjPreviousRH.getFieldByName(pintRow, UserDepositBean.f_DepositLevel), Integer)
                        End If

                        ' Level codes are two digits, securities level then commodity level: 35
                        ' gives 3 and 5, and 7 gives 0 and 7. A first digit of 0 marks a
                        ' user-level row.
                        If pintDeposlevel < 10 Then
                            pintDepostLevelFirstDigit = 0
                            pintDepostLevelSecondDigit = pintDeposlevel
                        Else
                            pintDepostLevelFirstDigit = Math.Floor(pintDeposlevel / 10)
                            pintDepostLevelSecondDigit = pintDeposlevel Mod 10
                        End If

                        If pintDepostLevelFirstDigit = 0 Then

                            ConstructUserLevelForm(pintDepostLevelFirstDigit, pintDepostLevelSecondDigit)
                            PopulateUserForm()

                        ElseIf Convert.ToString(mlngId) = Me.mobjPreviousRH.getFieldByName(pintRow, UserDepositBean.f_Id) Then

                            ' Only the row whose id matches mlngId reaches this branch; its level
                            ' is read again and split, and 10 keeps the 1 and 0 from the split
                            ' above. The loop stops after this row, so later rows are not
                            ' processed.
                            pintDeposlevel = CType(Me.mobjPreviousRH.getFieldByName(pintRow, UserDepositBean.f_DepositLevel), Integer)
                            If pintDeposlevel > 10 Then
                                pintDepostLevelFirstDigit = Math.Floor(pintDeposlevel / 10)
                                pintDepostLevelSecondDigit = pintDeposlevel Mod 10
                            End If
                            ConstructForm(pintDepostLevelFirstDigit, pintDepostLevelSecondDigit)
                            PopulateForm(pintDeposlevel)
                            Exit For
                        End If


                    Next
                Catch ex As Exception
                    ' Any parse or conversion error is only logged; the form keeps whatever state
                    ' it reached.
                    Logger.WriteLog("frmListLoginInfo RefreshBook Exception" & ex.Message)
                End Try
            End SyncLock

        End If

    End Sub


End Class
