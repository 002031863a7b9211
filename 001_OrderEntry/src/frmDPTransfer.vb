' Builds a report address on load and shows it either in the form's embedded browser or through
' Process.Start. Load reads the browser setting and then builds the address. OpenReport uses that
' address, so it should be called only after the form has loaded.
Imports Infrastructure.Logger
Imports System.Configuration
Imports HTTPRequestHelper

Public Class frmDPTransfer
    Inherits GUI.cmpForm

    Private mstrReportUrl As String
    Private mblnOpenReportsInBrowser As Boolean


    Private Sub frmDPTransfer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim appSettingsReader As New AppSettingsReader
        Try
            ' If the key is missing or cannot be read as a Boolean, the error is logged and the
            ' flag stays False, so reports open in the embedded browser.
            mblnOpenReportsInBrowser = CType(appSettingsReader.GetValue("OpenReportsInBrowser", GetType(Boolean)), Boolean)
        Catch ex As Exception
            WriteLog("There was some error fetching OpenReportsInBrowser from config file from frmDPTransfer " + ex.Message)
        End Try
        GenerateUrl()
    End Sub
    Public Sub OpenReport()
        If Not mblnOpenReportsInBrowser Then
            Me.Cursor = Cursors.WaitCursor
            ctlWebBrowser.Navigate(mstrReportUrl)
            Me.Cursor = Cursors.Default
        Else
            Process.Start(mstrReportUrl)
            ' On this path the form's own browser is not used, so the form closes.
            Me.Close()
        End If
    End Sub
    Private Sub GenerateUrl()

        ' Only the scheme depends on this flag. The server and the rest of the address are the
        ' same either way.
        If gblnSecureConnection = True Then
            mstrReportUrl = "https://" + HTTPHelper.ServerCurrent + "/"
        Else
            mstrReportUrl = "http://" + HTTPHelper.ServerCurrent + "/"
        End If
        mstrReportUrl += GUI.Constants.WEB_DP_TRANSFER
        mstrReportUrl += GUI.Constants.WEB_DP_TRANSFER_PARAM1
        mstrReportUrl += GUI.Constants.WEB_DP_TRANSFER_PARAM2
        ' Each value is appended right after its parameter constant. The IVRS flag chooses both
        ' this id and the user type at the end.
        If gblnIVRS_Configured = False Then
            mstrReportUrl += gobjUtilityLoginDetails.UserBackOfficeId
        Else
            mstrReportUrl += LoginBackOfficeIdControl.BackOffice.IVRS_LoginId
        End If
        mstrReportUrl += GUI.Constants.WEB_DP_TRANSFER_PARAM3
        mstrReportUrl += gobjUtilityLoginDetails.LoginKeyValue
        mstrReportUrl += GUI.Constants.WEB_DP_TRANSFER_PARAM4
        If gblnIVRS_Configured = False Then
            mstrReportUrl += gobjUtilityLoginDetails.UserType
        Else
            mstrReportUrl += "1"
        End If
    End Sub
End Class
