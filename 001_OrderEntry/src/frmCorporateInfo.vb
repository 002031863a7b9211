' Lets the user pick an exchange, an equity symbol and a corporate action, then builds the
' matching exchange web page address and opens it as a web report. Loading the form fills both
' combo boxes, and selecting the first exchange raises the exchange-change handler, which reloads
' the symbol choices for that exchange. The button handler checks the three inputs, looks up the
' script object, chooses token or symbol as the page parameter, and passes it with an
' Id^ExchangeId^MarketId key to the shared link builder. The link builder returns an empty string
' whenever it cannot form an address.
Imports Utilities.UtilitiesHelper
Imports Constants
Imports CommonDialog
Imports GUI

Partial Public Class frmCorporateInfo


    Private Sub frmCorporateInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        cboExchange.Items.Add(General.EX_ZALVITRO)
        cboExchange.Items.Add(General.EX_NSE)
        ' Setting the index from none to 0 raises SelectedIndexChanged, so the symbol list is
        ' filled before the user touches the form.
        cboExchange.SelectedIndex = 0

        ' The blank first entry is the default selection, and the button handler rejects it until
        ' a real action is chosen.
        cboCorporateAction.Items.Add("")
        ' These texts are passed unchanged to GetCorporateActionLink and must match its string
        ' comparisons exactly, or no address is built.
        cboCorporateAction.Items.Add("Announcements")
        cboCorporateAction.Items.Add("Board Meetigs")
        cboCorporateAction.Items.Add("Shareholding Pattern")
        cboCorporateAction.Items.Add("Financial Results")
        cboCorporateAction.Items.Add("Company Address")
        cboCorporateAction.Items.Add("Technical Report")
        cboCorporateAction.SelectedIndex = 0

    End Sub

    Private Sub btnOpenLinks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenLinks.Click
        Dim intExchangeID As Integer
        Dim strUniqueKey As String
        Dim strScripCode As String = Nothing
        Dim strScripSymbol As String = Nothing
        Dim objScript As Utilities.SecurityBase
        Dim strCorporateActionUrl As String = Nothing

        ' An exchange id of 0 is treated as no usable exchange.
        intExchangeID = gobjUtilityEMS.GetExchangeId(cboExchange)
        If intExchangeID = 0 Then
            CommonDialog.MyMessage.Show("Please Select a Exchange ", gstrMyTitle, Me.Text, CustomDialogIcons.OkOnly Or CustomDialogIcons.WarningIcon)
            Exit Sub
        End If
        If ctlSymbols.Text.Trim().Length = 0 Then
            CommonDialog.MyMessage.Show("Please Select a Symbol", gstrMyTitle, Me.Text, CustomDialogIcons.OkOnly Or CustomDialogIcons.WarningIcon)
            Exit Sub
        End If
        If cboCorporateAction.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show("Please select a Corporate Action ", gstrMyTitle, Me.Text, CustomDialogIcons.OkOnly Or CustomDialogIcons.WarningIcon)
            Exit Sub
        End If
        ' Resolves the typed text to an equity script in the "EQ" series; unknown text gives
        ' Nothing and stops here.
        objScript = gobjUtilityScript.GetScript(intExchangeID, General.SELRANEX_EQUITY_VALUE, Me.ctlSymbols.Text, "EQ")
        If objScript Is Nothing Then
            CommonDialog.MyMessage.Show("Please Select a valid Symbol", gstrMyTitle, Me.Text, CustomDialogIcons.OkOnly Or CustomDialogIcons.WarningIcon)
            Exit Sub
        End If
        strScripSymbol = Me.ctlSymbols.Text
        ' ZALVITRO pages take the scrip token, while NSE pages take the symbol as typed.
        If intExchangeID = General.EX_ZALVITRO_VALUE Then
            strScripCode = objScript.Token
        ElseIf intExchangeID = General.EX_NSE_VALUE Then
            ' For any other exchange id strScripCode stays Nothing, so GetCorporateActionLink
            ' returns an empty string.
            strScripCode = strScripSymbol
        End If

        ' The key packs id, exchange and market, for example id 501, exchange 7, market 2 gives
        ' "501^7^2"; the Technical Report branch splits it back in this order.
        strUniqueKey = objScript.Id & "^" & objScript.ExchangeId & "^" & objScript.MarketId
        strCorporateActionUrl = GetCorporateActionLink(Me.cboCorporateAction.Text, intExchangeID, strScripCode, strUniqueKey)
        ' The title joins symbol and action, for example "ABC-Financial Results".
        Call OpenWebReport(strCorporateActionUrl, strScripSymbol & "-" & Me.cboCorporateAction.Text)
        Me.Focus()
    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        ' Clears the typed symbol so a symbol from the previous exchange is not carried over to
        ' the new one.
        ctlSymbols.Text = ""
        ctlSymbols.Choices = gobjUtilityScript.GetScriptSymbols(gobjUtilityEMS.GetExchangeId(cboExchange), General.SELRANEX_EQUITY_VALUE)
    End Sub

    ''' <summary>
    ''' Shared, so it can be called without an open form. It compares the action text
    ''' case-sensitively against fixed names and returns an empty string for a Nothing or blank
    ''' code, an unmatched action, or an unresolved technical report.
    ''' </summary>
    Public Shared Function GetCorporateActionLink(ByVal pstrAction As String, ByVal pintExchangeId As Integer, ByVal pstrScripCodeOrSymbol As String, Optional ByVal pstrKey As String = "") As String
        Dim strCorporateActionUrl As String = ""
        Dim objScript As Utilities.SecurityBase
        Dim arrArg As String()

        If pstrScripCodeOrSymbol IsNot Nothing AndAlso pstrScripCodeOrSymbol.Trim.Length > 0 Then
            If pstrAction = "Announcements" Then
                ' Every action except Technical Report sends any exchange other than ZALVITRO to
                ' the second address.
                If pintExchangeId = General.EX_ZALVITRO_VALUE Then
                    strCorporateActionUrl = "http://www.bseindia.com/corporates/ann.aspx?scrip=" & pstrScripCodeOrSymbol
                Else
                    strCorporateActionUrl = "https://www.nseindia.com/corporates/corporateHome.html?id=eqCorpAnnouncements&radio_btn=company&param=" & pstrScripCodeOrSymbol
                End If
            ElseIf pstrAction = "Board Meetigs" Then
                If pintExchangeId = General.EX_ZALVITRO_VALUE Then
                    strCorporateActionUrl = "http://www.bseindia.com/corporates/ScripWiseCorpAction.aspx?scrip_cd=" & pstrScripCodeOrSymbol
                Else
                    strCorporateActionUrl = "https://www.nseindia.com/corporates/corporateHome.html?id=eqBoardMeetings&radio_btn=company&param=" & pstrScripCodeOrSymbol
                End If
            ElseIf pstrAction = "Shareholding Pattern" Then
                If pintExchangeId = General.EX_ZALVITRO_VALUE Then
                    strCorporateActionUrl = "http://www.bseindia.com/corporates/Sharehold_Searchnew.aspx?flag=7&expandable=6&scripcode=" & pstrScripCodeOrSymbol
                Else
                    strCorporateActionUrl = "https://www.nseindia.com/corporates/corporateHome.html?id=spatterns&radio_btn=company&param=" & pstrScripCodeOrSymbol
                End If
            ElseIf pstrAction = "Financial Results" Then
                If pintExchangeId = General.EX_ZALVITRO_VALUE Then
                    strCorporateActionUrl = "http://www.bseindia.com/stock-share-price/stockreach_financials.aspx?scripcode=" & pstrScripCodeOrSymbol
                Else
                    strCorporateActionUrl = "https://www.nseindia.com/corporates/corporateHome.html?id=eqFinResults&radio_btn=company&param=" & pstrScripCodeOrSymbol
                End If
            ElseIf pstrAction = "Company Address" Then
                If pintExchangeId = General.EX_ZALVITRO_VALUE Then
                    strCorporateActionUrl = "http://www.bseindia.com/stock-share-price/stockreach_corpinfo.aspx?scripcode=" & pstrScripCodeOrSymbol
                Else
                    strCorporateActionUrl = "https://www.nseindia.com/corporates/corporateHome.html?id=companyDetails&radio_btn=company&param=" & pstrScripCodeOrSymbol

                End If
            ElseIf pstrAction = "Technical Report" Then
                ' A technical chart URL is built only for ZALVITRO. For any other exchange, or a key
                ' whose exchange part is not ZALVITRO, the result stays empty.
                If pintExchangeId = General.EX_ZALVITRO_VALUE Then
                    ' When this branch runs, pstrKey must hold at least three ^-separated parts,
                    ' since indexes 0, 1 and 2 are read below.
                    arrArg = pstrKey.Split("^")
                    If arrArg(1) = Constants.General.EX_ZALVITRO_VALUE Then
                        ' Looks the script up again by exchange, id and market from the key,
                        ' because the chart address needs the token rather than the passed code.
                        objScript = gobjUtilityScript.GetScript(CInt(arrArg(1)), CLng(arrArg(0)), CInt(arrArg(2)))
                        If objScript IsNot Nothing Then
                            strCorporateActionUrl = "http://www.bseindia.com/charting/ZALVITROTechnicalCharts.aspx?SYMBOL=" & objScript.Token
                        End If
                    End If
                End If
            End If
        Else
            strCorporateActionUrl = ""
        End If
        ' The result is either a full address or an empty string, never Nothing.
        Return strCorporateActionUrl
    End Function

End Class
