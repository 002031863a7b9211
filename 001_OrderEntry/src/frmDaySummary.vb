Imports GUI
Imports Infrastructure

''' <summary>
''' The day's auto-quote strategies as the quote entry database gives them: one "~" record a
''' strategy, its 14 fields joined by "|" (id, name, status, start and end time, exchange,
''' market, symbol, series, instrument, expiry, strike, option type, user).
''' </summary>
Public Class frmDaySummary

    Private Shared ReadOnly mstrHeaders() As String = {"Strategy Id", "Strategy Name", "Status", "Start Time", "End Time", "Exchange", "Market", "Symbol", "Series", "Instrument", "Expiry", "Strike Price", "Option Type", "User"}
    Private mstrData As String = ""

    Public Property Data() As String
        Get
            Return mstrData
        End Get
        Set(ByVal value As String)
            mstrData = If(value, "")
            FillList()
        End Set
    End Property

    Private Sub FillList()
        Try
            lvwSummary.BeginUpdate()
            lvwSummary.Items.Clear()
            If lvwSummary.Columns.Count = 0 Then
                For Each lstrHeader As String In mstrHeaders
                    lvwSummary.Columns.Add(lstrHeader, 90)
                Next
            End If
            If mstrData.Trim.Length > 0 Then
                For Each lstrRecord As String In mstrData.Split("~"c)
                    If lstrRecord.Trim.Length = 0 Then Continue For
                    Dim lstrFields() As String = lstrRecord.Split("|"c)
                    ' Exchange and market ids are shown by name.
                    If lstrFields.Length > 6 Then
                        lstrFields(5) = gobjUtilityEMS.GetExchangeString(lstrFields(5))
                        lstrFields(6) = gobjUtilityEMS.GetMarketString(lstrFields(6))
                    End If
                    lvwSummary.Items.Add(New ListViewItem(lstrFields))
                Next
            End If
            lblCount.Text = "Strategies : " & lvwSummary.Items.Count
        Catch ex As Exception
            Logger.WriteLog("frmDaySummary.FillList : " & ex.Message)
        Finally
            lvwSummary.EndUpdate()
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
