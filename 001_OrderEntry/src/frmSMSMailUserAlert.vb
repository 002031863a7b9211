' Lets an operator load and save the mail and SMS alert settings for a sub-user picked in the
' back-office id control. Refresh clears every box, sends the login key and sub-user id with a
' "SetMailTime" request, and turns the numeric codes in the first reply record into check boxes
' and labels. Save turns the boxes back into those codes and sends them with "SetUserMail". In
' both replies, field 0 is compared with SUCCESS_FLAG, and on failure field 1 holds the message
' shown to the user. Both buttons need the control's login details, which are set when the form
' loads.
Option Explicit On

Imports CommonDialog
Imports RecordSplitter
Imports Constants.General

Public Class frmSMSMailUserAlert

    ''' <summary>
    ''' Refresh calls this first because codes 2 and 3 tick only one box and count on the other
    ''' boxes already being clear; without it, ticks from a previously viewed user would stay on
    ''' screen.
    ''' </summary>
    Private Sub InitializeControls()

        chkEndOfDayMail.Checked = False
        chkEveryTransactionMail.Checked = False
        chkOrderTransactionMail.Checked = False
        chkTradeTransactionMail.Checked = False
        chkEveryTransactionSMS.Checked = False
        chkOrderTransactionSMS.Checked = False
        chkTraderTransactionSMS.Checked = False

    End Sub
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRefresh.Click
        Dim strResponse As String
        Dim oRecordHelper As RecordHelper
        Dim strMessage(4) As String
        Dim strData(4) As String

        ' Both server calls need a sub-user id, so a blank or whitespace-only id stops here with a
        ' prompt and nothing is sent.
        If ctlBackofficeIdControl.SubUserBackOfficeId.Trim.Length > 0 Then


            InitializeControls()

            strMessage(0) = "LoginKey"
            strMessage(1) = "USBackOfficeId"

            strData(0) = gobjUtilityLoginDetails.LoginKey
            strData(1) = ctlBackofficeIdControl.SubUserBackOfficeId

            ' Field names in strMessage line up by index with the values in strData.
            strResponse = GetDataFromServer("SetMailTime", strMessage, strData, False, Nothing, False, "")

            oRecordHelper = New RecordHelper(strResponse)

            ' The reply is read through RecordHelper as record 0 with indexed fields.
            If oRecordHelper.getField(0, 0) = SUCCESS_FLAG Then
                ' CDbl raises an exception if the field is not numeric, so the reply must carry
                ' numbers in the code fields. Any nonzero daily value ticks the end-of-day box.
                If CDbl(oRecordHelper.getField(0, 1)) = 0 Then   'dailyMail
                    chkEndOfDayMail.Checked = False
                Else
                    chkEndOfDayMail.Checked = True
                End If

                ' The mail code means 0 for none, 1 for all three boxes, 2 for the order box only
                ' and 3 for the trade box only. For example, code 3 ticks just
                ' chkTradeTransactionMail. Any other value leaves all three boxes as
                ' InitializeControls cleared them.
                If CDbl(oRecordHelper.getField(0, 2)) = 0 Then   'everytransaction 
                    chkEveryTransactionMail.Checked = False
                    chkTradeTransactionMail.Checked = False
                    chkOrderTransactionMail.Checked = False
                ElseIf CDbl(oRecordHelper.getField(0, 2)) = 1 Then   'everytransaction
                    chkEveryTransactionMail.Checked = True
                    chkTradeTransactionMail.Checked = True
                    chkOrderTransactionMail.Checked = True
                ElseIf CDbl(oRecordHelper.getField(0, 2)) = 2 Then   'everytransaction
                    chkOrderTransactionMail.Checked = True
                ElseIf CDbl(oRecordHelper.getField(0, 2)) = 3 Then   'everytransaction
                    chkTradeTransactionMail.Checked = True
                End If

                ' Fields 5 to 7 are shown as is. Fields 3 and 4 are not read here.
                lblLoginID.Text = oRecordHelper.getField(0, 5)
                lblDisplayEmail.Text = oRecordHelper.getField(0, 6)
                lblDisplayMobileNumber.Text = oRecordHelper.getField(0, 7)

                ' The SMS code in field 8 uses the same 0 to 3 scheme as the mail code.
                If CDbl(oRecordHelper.getField(0, 8)) = 0 Then   'everyTransactionSMS
                    chkEveryTransactionSMS.Checked = False
                    chkOrderTransactionSMS.Checked = False
                    chkTraderTransactionSMS.Checked = False
                ElseIf CDbl(oRecordHelper.getField(0, 8)) = 1 Then   'everyTransactionSMS
                    chkEveryTransactionSMS.Checked = True
                    chkOrderTransactionSMS.Checked = True
                    chkTraderTransactionSMS.Checked = True
                ElseIf CDbl(oRecordHelper.getField(0, 8)) = 2 Then
                    chkOrderTransactionSMS.Checked = True
                ElseIf CDbl(oRecordHelper.getField(0, 8)) = 3 Then
                    chkTraderTransactionSMS.Checked = True
                End If

            Else

                MyMessage.Show(oRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Warning)

            End If
        Else

            MyMessage.Show("Please specify the User to view Alerts.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)

        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Dim strResponse As String
        Dim oRecordHelper As RecordHelper
        Dim strMessage(8) As String
        Dim strData(8) As String

        ' The same sub-user check as Refresh guards the save request.
        If ctlBackofficeIdControl.SubUserBackOfficeId.Trim.Length > 0 Then

            strMessage(0) = "LoginKey"
            strMessage(1) = "USBackOfficeId"
            strMessage(2) = "dailyMail"
            strMessage(3) = "everyTransactionSMS"
            strMessage(4) = "everyTransaction"
            strMessage(5) = "timeInterval"
            strMessage(6) = "smsTimeInterval"


            strData(0) = gobjUtilityLoginDetails.LoginKey
            strData(1) = ctlBackofficeIdControl.SubUserBackOfficeId


            ' The integers assigned to strData are implicitly converted to the strings "1" and
            ' "0".
            If chkEndOfDayMail.Checked = True Then
                strData(2) = 1
            Else
                strData(2) = 0
            End If

            ' This encodes the SMS boxes back into the 0 to 3 code. Any mix with every ticked, or
            ' with order and trade both ticked, is sent as 1.
            If chkEveryTransactionSMS.Checked = False AndAlso chkOrderTransactionSMS.Checked = False AndAlso chkTraderTransactionSMS.Checked = False Then
                strData(3) = 0
            ElseIf chkEveryTransactionSMS.Checked = True OrElse (chkTraderTransactionSMS.Checked = True AndAlso chkOrderTransactionSMS.Checked = True) Then
                strData(3) = 1
            ElseIf chkOrderTransactionSMS.Checked = True AndAlso chkEveryTransactionSMS.Checked = False AndAlso chkTraderTransactionSMS.Checked = False Then
                strData(3) = 2
            ElseIf chkTraderTransactionSMS.Checked = True AndAlso chkEveryTransactionSMS.Checked = False AndAlso chkOrderTransactionSMS.Checked = False Then
                strData(3) = 3
            End If

            ' Same encoding for the mail boxes, with the same handling of mixed boxes.
            If chkEveryTransactionMail.Checked = False AndAlso chkTradeTransactionMail.Checked = False AndAlso chkOrderTransactionMail.Checked = False Then
                strData(4) = 0
            ElseIf chkEveryTransactionMail.Checked = True OrElse (chkTradeTransactionMail.Checked = True AndAlso chkOrderTransactionMail.Checked = True) Then
                strData(4) = 1
            ElseIf chkEveryTransactionMail.Checked = False AndAlso chkTradeTransactionMail.Checked = False AndAlso chkOrderTransactionMail.Checked = True Then
                strData(4) = 2
            ElseIf chkEveryTransactionMail.Checked = False AndAlso chkTradeTransactionMail.Checked = True AndAlso chkOrderTransactionMail.Checked = False Then
                strData(4) = 3
            End If

            ' Both interval fields are sent as 0 whatever the form shows.
            strData(5) = 0

            strData(6) = 0


            ' The names in strMessage(2) to (6) pair with strData(2) to (6), so the two arrays
            ' must be changed together.
            strResponse = GetDataFromServer("SetUserMail", strMessage, strData, False, Nothing, False, "")

            oRecordHelper = New RecordHelper(strResponse)

            If oRecordHelper.getField(0, 0) = SUCCESS_FLAG Then

                MyMessage.Show(" Successfully Saved. ", gstrMyTitle, Me.Text, CustomDialogIcons.Information)

            Else

                ' A failure reply shows the server's text from field 1, here with the Information
                ' icon rather than the Warning icon used by Refresh.
                MyMessage.Show(oRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End If
        Else

            MyMessage.Show("Please specify the User for whome Alerts are to be specified.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)

        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmSMSMailUserAlert_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' This hands the global login details to the id control when the form loads, before any
        ' button can read SubUserBackOfficeId.
        ctlBackofficeIdControl.LoginDetails = gobjUtilityLoginDetails
    End Sub

    ''' <summary>
    ''' InitializeComponent creates the designer controls, so it must run before any handler touches
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
