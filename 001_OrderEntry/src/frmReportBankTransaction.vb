' Builds the bank-transaction report URL when the form loads and shows the report either in the
' form's embedded browser or through the system's default handler. The load handler first reads
' the OpenReportsInBrowser setting and then calls GenerateUrl to assemble the URL, so OpenReport
' works only after the form has loaded.
Option Strict On
Option Explicit On

Imports System.Windows.Forms
Imports GUI.Constants
Imports Infrastructure

Public Class frmReportBankTransaction
    Inherits GUI.cmpForm

    Dim mstrReportUrl As String
    Private mblnOpenReportsInBrowser As Boolean

    Private Sub frmReportBankTransaction_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim obj As New Configuration.AppSettingsReader
        Try
            ' If the setting is missing or unreadable, the error is logged and the flag keeps its
            ' default False, so reports open in the embedded browser.
            mblnOpenReportsInBrowser = CBool(obj.GetValue("OpenReportsInBrowser", GetType(Boolean)))
        Catch ex As Exception
            Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file from frmELRANIXStocks" & ex.Message)
        End Try

        Call GenerateUrl()
    End Sub

    Public Sub OpenReport()
        If mblnOpenReportsInBrowser = False Then
            Me.Cursor = Cursors.WaitCursor
            ctlWebBrowser.Navigate(mstrReportUrl)
            Me.Cursor = Cursors.Default
        Else
            ' Process.Start hands the URL to the system's default handler, and the form is then
            ' closed without using its embedded browser.
            Process.Start(mstrReportUrl)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Segments are appended in a fixed order: protocol, current server, report path, then
    ''' parameters carrying the back-office ID (the IVRS login ID when IVRS is configured), the
    ''' login key, and the user type ("1" under IVRS). If a step throws, the URL keeps whatever was
    ''' appended before it.
    ''' </summary>
    Private Sub GenerateUrl()
        Try
            If gblnSecureConnection Then
                mstrReportUrl = "https://" & HTTPRequestHelper.HTTPHelper.ServerCurrent & "/"
            Else
                mstrReportUrl = "http://" & HTTPRequestHelper.HTTPHelper.ServerCurrent & "/"
            End If

            mstrReportUrl &= WEB_BANK_TRANSACTION_REPORT
            mstrReportUrl &= WEB_BANKTRANSACTION_REPORT_PARAM1
            mstrReportUrl &= WEB_BANKTRANSACTION_REPORT_PARAM2

            If gblnIVRS_Configured = False Then
                mstrReportUrl &= gobjUtilityLoginDetails.UserBackOfficeId
            Else
                mstrReportUrl = mstrReportUrl & LoginBackOfficeIdControl.BackOffice.IVRS_LoginId
            End If

            mstrReportUrl &= WEB_BANKTRANSACTION_REPORT_PARAM3
            mstrReportUrl &= gobjUtilityLoginDetails.LoginKeyValue

            mstrReportUrl &= WEB_BANKTRANSACTION_REPORT_PARAM4
            If gblnIVRS_Configured = False Then
                mstrReportUrl &= gobjUtilityLoginDetails.UserType
            Else
                mstrReportUrl &= "1"
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmReportBankTransaction_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
