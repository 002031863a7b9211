' Fills a combo box with the names in gobjMarketWatchColl when the form loads. On the download
' click it finds the ID of the chosen market watch by name, sends the "DownloadTouchLine" request
' and writes the reply, minus its leading status field, to a fixed file.
Option Explicit On
Imports System.IO
Imports Constants
Imports RecordSplitter.RecordHelper
Imports CommonDialog
Imports LDB.LocalMarketWatch

''' <summary>
''' Fetches the touchline scrip list for the chosen market watch and writes it to TouchLineScripts.txt in the
''' Downloads folder beside the program.
''' </summary>
Public Class frmDownloadTouchLineScripts
    ''' <summary>
    ''' Four slots, of which only index 0 is ever filled.
    ''' </summary>
    Dim mstrListTradeParameters(3) As String
    Dim mstrListTradeValues(3) As String

    Private Sub btnDownloadTouchLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownloadTouchLine.Click
        Dim objFile As System.IO.StreamWriter = Nothing
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Dim strScripts_Reply As String
        Dim strDownloadFolder As String = Application.StartupPath & "\Downloads"
        Dim strFileName As String = strDownloadFolder & "\TouchLineScripts.txt"

        Try

            ' The file is opened, and any existing content cleared, before the request is sent.
            If Directory.Exists(strDownloadFolder) = False Then
                Directory.CreateDirectory(strDownloadFolder)
            End If
            ' A failed request does not restore the earlier content, and the Finally block closes
            ' the file empty.
            objFile = New System.IO.StreamWriter(strFileName)



            '-----------------------INITIALIZE--------------------------------------
            mstrListTradeParameters(0) = MarketwatchConstants.PARAMMARKETWATCHID
            ' Cleared first so that an unmatched name sends an empty ID rather than one left over
            ' from a previous click.
            mstrListTradeValues(0) = ""
            '-----------------------INITIALIZE--------------------------------------
            For Each obj As LDB.LocalMarketWatch.MarketWatch In gobjMarketWatchColl
                ' Case-insensitive match; the first market watch with that name wins.
                If obj.Name.ToUpper = Me.cmbMarketWatch.Text.ToUpper Then
                    mstrListTradeValues(0) = obj.Id
                    Exit For
                End If
            Next

            Me.Cursor = Cursors.WaitCursor

            strScripts_Reply = GetDataFromServer("DownloadTouchLine", mstrListTradeParameters, mstrListTradeValues, False, Nothing, False, "")
            objRecordHelper = New RecordSplitter.RecordHelper(strScripts_Reply)

            ' A status above zero is treated as an error and anything else as success; a
            ' non-numeric status throws into the Catch.
            If Convert.ToInt16(objRecordHelper.getField(0, 0)) > 0 Then
                Me.Cursor = Cursors.Default
                MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            Else
                ' Everything after the first "|" is written as it stands; with no "|", IndexOf
                ' gives -1, so the whole reply is written.
                Dim strTouchLineScrips As String = strScripts_Reply.Substring(strScripts_Reply.IndexOf("|") + 1)
                objFile.WriteLine(strTouchLineScrips)
                MyMessage.Show("Download Complete : " & strFileName, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End If


        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show("Error : " + ex.Message + " occured trying to get list of IP Addresses", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
        Finally
            ' Runs on every path, including the Exit Sub on an error reply.
            If objFile IsNot Nothing Then
                objFile.Close()
            End If
        End Try
        ' Skipped by the Exit Sub, which is why the error branch resets the cursor itself.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub frmDownloadTouchLineScripts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objLdbMarketWatch As LDB.LocalMarketWatch.MarketWatch
        For Each objLdbMarketWatch In gobjMarketWatchColl
            Me.cmbMarketWatch.Items.Add(objLdbMarketWatch.Name)
        Next
    End Sub
End Class
