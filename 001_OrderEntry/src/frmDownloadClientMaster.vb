Imports System.IO
Imports System.Text
Imports CommonDialog
Imports LDB

Public Class frmDownloadClientMaster
    Public mobjClientMasterBW As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Shared, so every instance of the form uses the same text, and each Load replaces it by
    ''' calling InitializeSchema.
    ''' </summary>
    Private Shared mobjSchema As StringBuilder
    Public Delegate Sub FetchdataDelegate()
    Private lobjMsgDelegate As [Delegate]
    ''' <summary>
    ''' Written on the worker thread in DoWork and read on the UI thread in RunWorkerCompleted,
    ''' which runs only after DoWork has returned.
    ''' </summary>
    Dim mintCount As Integer = 0
    ''' <summary>
    ''' Builds the Schema.ini text for Users.txt; the form's Load runs it before a fetch. Col1 to
    ''' Col13 follow the header order written in DoWork.
    ''' </summary>
    Public Shared Sub InitializeSchema()

        mobjSchema = New StringBuilder
        mobjSchema.Append("[Users.txt]")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("ColNameHeader=True")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("Format=CSVDelimited")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("Col1=USID Long")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("Col2=USFIRSTNAME Text Width 62")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("Col3=USLASTNAME Text Width 62")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("Col4=USLOGINID Text Width 30")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("Col5=USBACKOFFICEID Text Width 30")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("Col6=USSTATUS Long")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("Col7=USTYPE Long")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("Col8=USCREATEDAT Text Width 30")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("Col9=IS_INSTITUTIONCLIENT Text Width 1")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("Col10=PARTICIPANTCODE Text Width 30")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("Col11=OFSCategory Text Width 4")
        mobjSchema.Append(vbCrLf)
        mobjSchema.Append("Col12=OFSCPCode Text Width 30")
        mobjSchema.Append(vbCrLf)
        ' No line break follows Col13, because WriteLine in DoWork ends the file with one.
        mobjSchema.Append("Col13=OFSCustodianCode Text Width 30")

    End Sub
    Private Sub fetchdatafromserver()

    End Sub

    ''' <summary>
    ''' Its two-string signature lets the worker thread marshal it through Invoke as an Action(Of
    ''' String, String).
    ''' </summary>
    Private Sub ShowCriticalError(ByVal pstrMessage As String, ByVal pstrTitle As String)
        MyMessage.Show(pstrMessage, pstrTitle, Me.Text, CustomDialogIcons.CriticalError)
    End Sub

    Private Sub btnFetch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFetch.Click
        ' Keeps a second click from calling RunWorkerAsync while the worker is busy, which would
        ' throw InvalidOperationException.
        btnFetch.Enabled = False
        gobjScriptMasterBW.RunWorkerAsync()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        gobjScriptMasterBW.Dispose()
        Me.Close()
    End Sub

    Private Sub frmDownloadClientMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        InitializeSchema()
        btnFetch.Focus()
        ' The worker exists only after Load, so the Fetch handler depends on Load having run.
        gobjScriptMasterBW = New System.ComponentModel.BackgroundWorker
        AddHandler gobjScriptMasterBW.DoWork, AddressOf gobjScriptMasterBW_dowork
        AddHandler gobjScriptMasterBW.RunWorkerCompleted, AddressOf gobjScriptMasterBW_RunWorkerCompleted
    End Sub

    Private Sub gobjScriptMasterBW_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)

        ' If the server reports failure, DoWork shows the message and returns without throwing, so
        ' the Else branch runs and reports 0 users.
        If e.Error IsNot Nothing Then
            MyMessage.Show(e.Error.Message, gstrMyTitle, Me.Text, CustomDialogIcons.CriticalError)
        Else
            MyMessage.Show(mintCount & " Users Successfully Downloaded", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If
        btnFetch.Enabled = True
        Me.Close()
    End Sub

    Private Sub gobjScriptMasterBW_dowork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim lstrResponse As String = ""
        Try
            ' Reset so a count from an earlier run is never reported after a failed one.
            mintCount = 0
            ' The error messages below are shown on the UI thread through Invoke.
            Dim lobjTradingClientConfig As StreamWriter = Nothing
            Dim lobjUsersConfig As StreamWriter = Nothing
            ' Both arrays have indexes 0 to 3, but only indexes 0 and 1 are filled, so indexes 2
            ' and 3 stay Nothing.
            Dim lstrParameters(3), lstrValues(3) As String
            Dim lintUserIdIndex As Integer
            Dim lintUserStatusIndex As Integer
            Dim lintTotalUsers As Integer
            Dim lobjUser As New User

            lstrParameters(0) = "MAXUSID"
            lstrParameters(1) = "userstatus"
            lstrValues(0) = 0
            lstrValues(1) = 1

            lstrResponse = GetDataFromServer(Constants.UserConstants.SERVLET_USER_SEARCH, lstrParameters, lstrValues, False, Nothing, False, "")

            ' A leading "0" marks success.
            If lstrResponse.Substring(0, 1) = "0" Then
                ' The count runs from index 4 up to the first "~". For example, with
                ' "0xxx12~a|b~c|d", "~" is at index 6, so Substring(4, 2) gives 12.
                lintTotalUsers = CType(lstrResponse.Substring(4, (lstrResponse.IndexOf("~") - 4)), Integer)
                lstrResponse = lstrResponse.Substring(lstrResponse.IndexOf("~") + 1)
                ' Continuing that example, "a|b~c|d" becomes two CSV rows, "a,b" and "c,d".
                lstrResponse = lstrResponse.Replace("~", vbCrLf)
                lstrResponse = lstrResponse.Replace("|", ",")
                ' The header order matches Col1 to Col13 in the schema, and ColNameHeader=True
                ' marks this first line as the header.
                lstrResponse = "UsId,USFirstName,USLastName,USLoginid,USBackOfficeId,USStatus,USType,USCreatedAt,IS_InstitutionClient,ParticipantCode,OFSCategory,OFSCPCode,OFSCustodianCode" & vbCrLf & lstrResponse
                Try
                    ' StreamWriter overwrites an existing file and throws if the user-id folder
                    ' does not exist.
                    lobjTradingClientConfig = New StreamWriter(Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId.ToString & "\Schema.ini")
                    lobjTradingClientConfig.WriteLine(mobjSchema.ToString())
                    lobjTradingClientConfig.Close()
                    lobjUsersConfig = New System.IO.StreamWriter(Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId.ToString & "\Users.txt")
                    ' The header and every data value are uppercased.
                    lobjUsersConfig.Write(lstrResponse.ToUpper)
                    lobjUsersConfig.Close()
                    InitializeAdminJunior()
                    ' Set only after both files are written and InitializeAdminJunior returns, so
                    ' any failure leaves the count at 0.
                    mintCount = lintTotalUsers
                Catch ex As Exception
                    Throw
                Finally
                    ' Closing an already closed StreamWriter does nothing. This block only matters
                    ' when an exception is thrown before the Close calls above.
                    If lobjUsersConfig IsNot Nothing Then
                        lobjUsersConfig.Close()
                        lobjUsersConfig = Nothing
                    End If
                    If lobjTradingClientConfig IsNot Nothing Then
                        lobjTradingClientConfig.Close()
                        lobjTradingClientConfig = Nothing
                    End If
                End Try

            Else
                ' The message is taken from index 2 up to the next "|". For "1|Bad request|", that
                ' is Substring(2, 11), which gives "Bad request". If no later "|" exists, the
                ' negative length throws, and the outer Catch rethrows it to the completion
                ' handler.
                Me.Invoke(New Action(Of String, String)(AddressOf ShowCriticalError), lstrResponse.Substring(2, lstrResponse.IndexOf("|", 2) - 2), gstrMyTitle)
            End If
        Catch e1 As Exception
            ' Out-of-memory is reported as low disk space. Other errors go to the completion handler.
            If e1.Message.Contains("Exception of type 'System.OutOfMemoryException' was thrown.") Then
                Me.Invoke(New Action(Of String, String)(AddressOf ShowCriticalError), "Low disk space", ProductName)
            Else
                Throw
            End If
        End Try
    End Sub
End Class
