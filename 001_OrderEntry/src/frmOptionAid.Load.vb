' Sets up the form when it loads and handles its Escape and Enter keys. Loading fills the exchange
' and market combos, takes the shared stock-data object, seeds both dividend and both interest
' spinners from the same stored rates, sets control state from the real-time option, notes whether
' the manual tab is open, then draws the fair-value and delta charts.
#Region "Imports "
Imports System.Web
Imports System.Data.SqlClient
Imports Infrastructure.AppEntities
Imports Infrastructure.Utilities
Imports Utilities.UtilitiesHelper
Imports Constants.ConstantsHelper
Imports MultiLegMW.MarketWatchHelper
Imports UserConfiguration.UserConfigurationHelper
Imports GUI
Imports BoltPlus.DuplicateWindow.frmMarketWatch
Imports ContractSelector
Imports System.Windows.Forms.DataVisualization.Charting
Imports GetDataForStocks
Imports Infrastructure

#End Region

Partial Public Class frmOptionAid
    Inherits GUI.cmpForm

    Private WithEvents crtNormalDistribution As System.Windows.Forms.DataVisualization.Charting.Chart

#Region "Declare Variables"
    Private Shared mobjTempMWId As String = "-999"
    ''' <summary>
    ''' These are Shared, so every instance of this form reads and writes the same values.
    ''' </summary>
    Public Shared CurrentTokenString As String = ""
    Public Shared CurrentFAOTokenString As String = ""
    Public Shared CurrentEQTokenString As String = ""

#End Region

    Private Sub frmOptionAid_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        gobjUtilityEMS.FillExchangeCombo(cboExchange, False)
        gobjUtilityEMS.FillMarketCombo(cboMarket, False)
        mobjGetDataForStocks = gobjGetDataForStocks

        nudDivRate.Value = mintDividentRate
        nudExpDivident.Value = mintDividentRate
        nudIntRate.Value = mintIntrestRate
        nudExpIntRate.Value = mintIntrestRate
        ' The argument passed is always the opposite of rdoRealTime.Checked.
        If rdoRealTime.Checked Then
            EnableDisableControl(False)
        Else
            EnableDisableControl(True)
        End If
        If tbpMain.SelectedTab IsNot Nothing AndAlso tbpMain.SelectedTab.Text = TabPage3.Text Then
            IsManualChecked = True
        Else
            IsManualChecked = False
        End If
        Try
            ShowFairValueChart()
            ShowDeltaValueChart()
            ' IsLoaded is reset only if both charts draw; if either throws, it keeps its old value
            ' and only the log records the error.
            IsLoaded = False
        Catch ex As Exception
            Logger.WriteLog("Error While Loading Chart : " & ex.Message)
        End Try

    End Sub

    'Shortcut key
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Escape Then
            Me.Close()
            ' If gfrmSwitchPopupWinColl is Nothing, nothing happens after the close.
            If gblnFeezeKeyBooks = False Then
                If Not gfrmSwitchPopupWinColl Is Nothing Then
                    gfrmSwitchPopupWinColl.Remove(Me)
                    ShiftBetweenPopupWindowsOnEscape(True)
                End If
            Else
                ShiftBetweenPopupWindows(True)
            End If
            ' Escape returns here, so MyBase.ProcessCmdKey never sees it.
            Return False
        End If

        If keyData = Keys.Enter Then
            ' If mblnIsBtnClicked is set, this Enter only clears it, so the next Enter presses Go.
            If mblnIsBtnClicked = False Then
                btnGo.PerformClick()
                cboExchange.Focus()
            Else
                mblnIsBtnClicked = False
            End If
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

End Class
