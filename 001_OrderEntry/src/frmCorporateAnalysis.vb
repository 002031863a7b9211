' Form for looking up corporate-action records from the server. On load it fills the action
' choices and the NSE equity symbol list, taking symbols from gobjUtilitySQLScript when gblnLDBAll
' or gblnLDBSelf is set and from gobjUtilityScript otherwise. Fetch sends the chosen action,
' symbol and unexpired flag to the server and passes a successful reply to the list control.
Imports Constants.General
Imports RecordSplitter

Public Class frmCorporateAnalysis

    Private Sub frmCorporateAnalysis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboActions.Items.Clear()
        cboActions.Items.Add("BONUS")
        cboActions.Items.Add("RIGHTS")
        cboActions.Items.Add("DIVIDENDS")
        cboActions.Items.Add("BOARD MEETINGS")
        cboActions.Items.Add("SCHEME ARRANGEMENT")
        cboActions.Items.Add("INTEREST PAYMENT")
        cboActions.Focus()

        If (gblnLDBAll = True) Or (gblnLDBSelf = True) Then
            txtSymbol.ChoiceswithBlank = gobjUtilitySQLScript.GetScriptSymbols(EX_NSE_VALUE, SELRANEX_EQUITY_VALUE)
        Else
            txtSymbol.ChoiceswithBlank = gobjUtilityScript.GetScriptSymbols(EX_NSE_VALUE, SELRANEX_EQUITY_VALUE)
        End If
    End Sub
    Private Sub btnFetch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFetch.Click
        FetchData()
    End Sub

    Private Sub FillListView()
        Try

        Catch ex As Exception

        End Try
    End Sub
    Private Sub FetchData()
        Dim strMessage As String
        Dim objHelper As RecordHelper
        Try

            Me.Cursor = Cursors.WaitCursor
            btnFetch.Enabled = False
            ' The note and list are cleared first so an earlier fetch's results don't remain if
            ' this one fails.
            lblnote.Text = ""
            ctlInheritedList.ClearObjects()

            ' Upper bounds of 5 give six slots each, but only indexes 0 to 2 are filled.
            Dim strField(5) As String
            Dim StrValue(5) As String

            strField(0) = "Action"
            StrValue(0) = cboActions.Text.Trim()

            strField(1) = "Symbol"
            StrValue(1) = txtSymbol.Text.Trim

            strField(2) = "UnExpiredOnly"
            If chkUnExpiredOnly.Checked Then
                StrValue(2) = "Y"
            Else
                StrValue(2) = "N"
            End If

            strMessage = GetDataFromServer("ListCorporateInfoAnalysis", strField, StrValue, False, Nothing, False, "")
            objHelper = New RecordHelper(strMessage)

            ' The whole message goes to the list only when field (0, 0) of the parsed reply equals
            ' SUCCESS_FLAG.
            If (objHelper.getField(0, 0) = SUCCESS_FLAG) Then
                ctlInheritedList.SetMessage(strMessage)
            Else
                lblnote.Text = "No Record Found"
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Try
        Finally
            ' Finally re-enables the button even when an exception was shown.
            btnFetch.Enabled = True
        End Try
        ' This runs after success and after the Catch's Exit Try, so the wait cursor is restored
        ' either way.
        Me.Cursor = Cursors.Default
    End Sub
End Class
