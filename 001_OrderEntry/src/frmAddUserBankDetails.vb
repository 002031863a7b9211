' Collects a back-office user ID, bank name, account number and branch ID, and sends them to the
' server to add a bank record for that user. Save checks that all four inputs are non-empty and
' fills two parallel arrays, one of parameter names and one of values, at the slots given by
' ParametersNames. It then calls GetDataFromServer and reads the reply with RecordHelper. A
' positive response code shows the server message and clears the text boxes; any other code shows
' the message and keeps the input.
Imports RecordSplitter

Imports CommonDialog.MyMessage

Imports Constants

Imports modMDI
Imports system.convert

Partial Public Class frmAddUserBankDetails

    ''' <summary>
    ''' Each member is a shared index into both arrays, so a parameter name and its value sit at the
    ''' same slot. For example, BankName is 1 and Field2 is 3, and SIZE comes out as 4.
    ''' </summary>
    Enum ParametersNames
        UserBackOfficeID = 0
        BankName
        Field1
        Field2
        SIZE
    End Enum

    ''' <summary>
    ''' Name array, paired index by index with the value array below; Save fills only slots 0 to 3.
    ''' </summary>
    Private mstrBankTransParameters(6) As String
    Private mstrBankTransValues(6) As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub Clear_TextFields()
        Try
            txtBackOfficeID.Text = ""
            txtAccountNo.Text = ""
            txtBranchId.Text = ""
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
        Finally

        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strBackOfficeID As String = Nothing
        Dim strBankName As String = Nothing
        Dim strAccNo As String = Nothing
        Dim lrhRecord As RecordHelper
        Dim strReceivedData As String = Nothing

        Try
            ' The check compares raw Text with "", so a whitespace-only entry passes here and is
            ' then trimmed to an empty value further down.
            If txtBackOfficeID.Text = "" OrElse cboBankName.Text = "" OrElse txtAccountNo.Text = "" OrElse txtBranchId.Text = "" Then
                Call CommonDialog.MyMessage.Show("Please Enter all the Fields", gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
                Exit Sub
            End If
            If txtBackOfficeID.Text <> "" Then
                strBackOfficeID = txtBackOfficeID.Text
            End If

            If cboBankName.Text <> "" Then
                strBankName = cboBankName.Text.Trim
            End If

            If txtAccountNo.Text <> "" Then
                strAccNo = txtAccountNo.Text.Trim
            End If

            mstrBankTransParameters(ParametersNames.UserBackOfficeID) = UserConstants.PARAMUSERBACKOFFICEID
            mstrBankTransValues(ParametersNames.UserBackOfficeID) = strBackOfficeID

            mstrBankTransParameters(ParametersNames.BankName) = AddUserBankTransaction.f_BankName
            mstrBankTransValues(ParametersNames.BankName) = strBankName

            ' Field1 carries the account number and Field2 the branch ID; the back-office ID is
            ' sent untrimmed.
            mstrBankTransParameters(ParametersNames.Field1) = AddUserBankTransaction.f_Field1
            mstrBankTransValues(ParametersNames.Field1) = strAccNo

            mstrBankTransParameters(ParametersNames.Field2) = AddUserBankTransaction.f_Field2
            mstrBankTransValues(ParametersNames.Field2) = txtBranchId.Text.Trim

            ' The reply branches and the Catch all set the cursor back to Default.
            Cursor = Cursors.WaitCursor

            strReceivedData = GetDataFromServer(AddUserBankTransaction.SERVLET_NAME_ADDUSERBANKDETAIL, mstrBankTransParameters, mstrBankTransValues, False, Nothing, False, "")

            lrhRecord = New RecordHelper(strReceivedData)
            ' The code comes from record 0. For example, "1" is greater than 0 and clears the text
            ' boxes, while "0" keeps them; a non-numeric code throws and is reported by the Catch.
            If Convert.ToInt16(lrhRecord.getField(0, RecordHelper.RecordIndex.ResponseCode)) > 0 Then
                Cursor = Cursors.Default
                CommonDialog.MyMessage.Show(lrhRecord.getField(0, RecordHelper.RecordIndex.ResponseMessage), gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Exclamation)
                Clear_TextFields()


            Else
                Cursor = Cursors.Default
                CommonDialog.MyMessage.Show(lrhRecord.getField(0, RecordHelper.RecordIndex.ResponseMessage), gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Exclamation)

            End If

        Catch ex As Exception
            Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
        End Try
    End Sub

    Private Sub frmAddUserBankDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Save sends cboBankName.Text, so this entry's text is the bank name that reaches the
        ' server.
        cboBankName.Items.Add("UTI BANK")
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
        Clear_TextFields()


    End Sub

End Class
