' Lets the user pick a bank and an optional date, asks the server for that bank's payment release
' files, and saves each returned file into the Downloads folder beside the program. On load,
' GetBankDetails must run before FillBankDetails, because FillBankDetails builds the bank combo
' box from the mobjBankDetails table that GetBankDetails fills. The download click puts the bank
' ID and date into the shared mstrParameters/mstrValues arrays and sends the request. It then
' writes each returned record to a file through ResolveDownloadPath, which refuses any name that
' would land outside the Downloads folder.
Imports Constants
Imports LDB.LocalMarketWatch
Imports RecordSplitter.RecordHelper
Imports System.IO
Imports CommonDialog
Imports Utilities.Utility
Imports Infrastructure

Public Class frmDownloadPaymentRelease

    ''' <summary>
    ''' Dim with (5) gives six slots, indexes 0 to 5; btnDownload_Click fills only 0 and 1, and the
    ''' rest are left Nothing.
    ''' </summary>
    Dim mstrParameters(5) As String
    Dim mstrValues(5) As String
    ''' <summary>
    ''' Four-digit year, two-digit month and two-digit day, with no separators.
    ''' </summary>
    Private Const DATE_FORMAT As String = "yyyyMMdd"

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Dim objFile As System.IO.StreamWriter

        Dim strFolderPath As String = Application.StartupPath & "\Downloads"
        Dim strFileName As String
        Dim strMessage As String = ""

        If Me.cboBank.Text.Trim.Length = 0 Then
            MyMessage.Show("Please Select a Bank", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If


        ' Answering Yes stops the download so a date can be chosen. Answering No carries on
        ' with the box still unchecked, so DATE goes out empty.
        If Me.dtpDateTime.Checked = False Then
            If MyMessage.Show("Do you want to specify date?", gstrMyTitle, Me.Text, CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Question) = CustomDialogResults.Yes Then
                Exit Sub
            End If
        End If

        Dim strErs_Reply As String
        Try


            If Directory.Exists(strFolderPath) = False Then
                Directory.CreateDirectory(strFolderPath)
            End If

            mstrParameters(0) = "BANK"
            ' The combo box holds only BankInfo objects added by FillBankDetails, so the cast
            ' yields the hashtable key as the bank ID.
            mstrValues(0) = CType(Me.cboBank.SelectedItem, BankInfo).ID

            mstrParameters(1) = "DATE"
            If Me.dtpDateTime.Checked = True Then
                mstrValues(1) = Me.dtpDateTime.Value.ToString(DATE_FORMAT)
            Else
                mstrValues(1) = ""
            End If

            Me.Cursor = Cursors.WaitCursor
            ' Record 0 of the reply is a status header: field 0 is the success flag and field 1 is
            ' the server's message.
            strErs_Reply = GetDataFromServer("PaymentReleaseFile", mstrParameters, mstrValues, False, Nothing, False, "")
            objRecordHelper = New RecordSplitter.RecordHelper(strErs_Reply)


            If Not objRecordHelper Is Nothing Then
                ' On success, records 1 to numberOfRecords each carry a file name in field 0 and
                ' the file content in field 1.
                If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                    For iLoop As Integer = 1 To objRecordHelper.numberOfRecords
                        strFileName = objRecordHelper.getField(iLoop, 0)
                        If strFileName <> "" Then
                            Try
                                ' StreamWriter overwrites an existing file of the same name; a
                                ' name rejected by ResolveDownloadPath throws here and is handled
                                ' like any other write failure.
                                objFile = New System.IO.StreamWriter(ResolveDownloadPath(strFolderPath, strFileName))
                                objFile.Write(objRecordHelper.getField(iLoop, 1))
                                objFile.Flush()
                                objFile.Close()
                                objFile = Nothing
                                ' A name is added only after its file has been written, so the
                                ' list shows only files that were saved.
                                strMessage = strMessage & strFolderPath & "\" & strFileName & vbCrLf
                                strFileName = ""

                            Catch ex As Exception
                                Logger.WriteLog("Error in DownloadPaymentRelease : " & ex.Message)
                                If objFile IsNot Nothing Then
                                    Try
                                        objFile.Close()
                                    Catch
                                    End Try
                                End If
                                objFile = Nothing
                            End Try
                        End If
                    Next
                Else
                    ' The cursor is reset here because Exit Sub skips the reset after End Try.
                    Me.Cursor = Cursors.Default
                    MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                    Exit Sub
                End If
            End If

            ' An empty list means no records came back, every name was blank, or every write
            ' failed.
            If strMessage <> "" Then
                Me.Cursor = Cursors.Default
                MyMessage.Show("Download Complete : " & vbCrLf & strMessage, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Else
                Me.Cursor = Cursors.Default
                MyMessage.Show("No file Downloaded", gstrMyTitle, Me.Text, CustomDialogIcons.Information)

            End If




        Catch ex As Exception
            ' Reached on failures in creating the folder, sending the request or parsing the
            ' reply.
            Me.Cursor = Cursors.Default
            MyMessage.Show("Error in Download Payment Release Transaction : " + ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    Private Shared Function ResolveDownloadPath(ByVal pstrFolderPath As String, ByVal pstrFileName As String) As String
        ' The trailing separator stops a sibling folder whose name merely begins with the same
        ' text, such as Downloads2, from passing the prefix check.
        Dim strBase As String = Path.GetFullPath(pstrFolderPath).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
        ' With name ..\x.txt the full path climbs out of Downloads and fails the check; with a
        ' rooted name, Combine returns that name unchanged, so it fails too.
        Dim strTarget As String = Path.GetFullPath(Path.Combine(strBase, pstrFileName))
        If Not strTarget.StartsWith(strBase, StringComparison.OrdinalIgnoreCase) Then
            Throw New IOException("Invalid file name : " & pstrFileName)
        End If
        Return strTarget
    End Function

    Private Sub frmDownloadPaymentRelease_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Stops a future date from being chosen.
        Me.dtpDateTime.MaxDate = Now
        GetBankDetails()
        FillBankDetails()

    End Sub

    ''' <summary>
    ''' Maps bank ID to bank name; it stays Nothing when the bank request fails or throws before it
    ''' is created.
    ''' </summary>
    Private mobjBankDetails As Hashtable


    Private Sub GetBankDetails()
        Dim strError As String
        Dim objRecord As RecordSplitter.RecordHelper
        Dim arrstrParams(2) As String
        Dim arrstrValues(2) As String

        Try

            strError = GetDataFromServer(Constants.UserBankBean.URL_LIST_BANK, arrstrParams, arrstrValues, False, Nothing, False, "")
            objRecord = New RecordSplitter.RecordHelper(strError)
            If objRecord.getField(0, 0).Equals(Constants.General.SUCCESS_FLAG) Then
                ' The loop count comes from header field 2, not numberOfRecords. A non-numeric
                ' value throws before the table exists, and a duplicate ID makes Add throw,
                ' leaving a partly filled table. Both are only logged.
                Dim intCount As Integer = CInt(objRecord.getField(0, 2))
                mobjBankDetails = New Hashtable
                For iLoop As Integer = 1 To intCount
                    mobjBankDetails.Add(objRecord.getField(iLoop, 0), objRecord.getField(iLoop, 1))
                Next

            Else
                MyMessage.Show(objRecord.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End If

        Catch ex As Exception
            Logger.WriteLog("Exception in DownloadPaymentRelease : GetBankDetails() > " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' ToString returns the name, so the combo box shows names while the ID travels with each item
    ''' for the request.
    ''' </summary>
    Private Class BankInfo
        Private mstrBankId As String
        Private mstrBankName As String

        Public Sub New(ByVal pstrBankId As String, ByVal pstrBankName As String)

            mstrBankId = pstrBankId
            mstrBankName = pstrBankName
        End Sub

        Public Overrides Function ToString() As String
            Return mstrBankName
        End Function

        Public Property ID() As String
            Get
                Return mstrBankId
            End Get
            Set(ByVal Value As String)
                mstrBankId = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return mstrBankName
            End Get
            Set(ByVal Value As String)
                mstrBankName = Value
            End Set
        End Property

    End Class

    Private Sub FillBankDetails()
        Me.cboBank.Items.Clear()
        ' Hashtable order is not defined, so the combo box order, and the bank selected at index
        ' 0, follow the enumeration order rather than the server's order.
        If mobjBankDetails IsNot Nothing AndAlso mobjBankDetails.Count > 0 Then
            Dim objEnum As IDictionaryEnumerator

            objEnum = mobjBankDetails.GetEnumerator
            While objEnum.MoveNext
                Me.cboBank.Items.Add(New BankInfo(objEnum.Key, objEnum.Value))
            End While

            If Me.cboBank.Items.Count > 0 Then
                Me.cboBank.SelectedIndex = 0
            End If
        End If
    End Sub


End Class
