' Lets the user pick a DP, a bank and an optional date, then fetches files from the server and
' writes them into a Downloads folder under the application's startup path. On load, the DP list
' is filled with two fixed entries, and the bank list is fetched from the server into
' mobjBankDetails, which FillBankDetails then copies into the bank combo, so GetBankDetails must
' run first. The download click puts the choices into the shared parameter and value arrays and
' sends them to the server. It reads the reply with RecordHelper, where record 0 carries the
' status and each later record carries a file name and that file's content.
Imports CommonDialog.MyMessage
Imports System.Drawing.Color
Imports System.IO
Imports Infrastructure
Imports Constants
Imports RecordSplitter
Imports GUI
Imports CommonDialog

Public Class frmDownloadDPRelease
    ''' <summary>
    ''' Seven slots, indexes 0 to 6; btnDownload_Click fills only slots 0 to 2, so the other four
    ''' stay Nothing and are sent as they are.
    ''' </summary>
    Private mstrParameters(6) As String
    Private mstrValues(6) As String
    Private Const DATE_FORMAT As String = "yyyyMMdd"
    ''' <summary>
    ''' Maps bank id to bank name; stays Nothing if GetBankDetails fails or the server reports
    ''' failure, and its Hashtable order decides the order of the bank combo.
    ''' </summary>
    Private mobjBankDetails As Hashtable

    ''' <summary>
    ''' The combo shows ToString, which is the name, while the download sends the ID.
    ''' </summary>
    Private Class DPInfo
        Private mstrId As String
        Private mstrName As String

        Public Sub New(ByVal pstrId As String, ByVal pstrName As String)
            mstrId = pstrId
            mstrName = pstrName
        End Sub

        Public Overrides Function ToString() As String
            Return mstrName
        End Function

        Public Property ID() As String
            Get
                Return mstrId
            End Get

            Set(ByVal Value As String)
                mstrId = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return mstrName
            End Get

            Set(ByVal Value As String)
                mstrName = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Same pattern as DPInfo: the combo shows the bank name and the download sends the bank id
    ''' from mobjBankDetails.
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

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Dim lobjMesgHndr As RecordHelper
        Dim lpStream As StreamWriter
        Dim lstrDownLoadFolder As String = Application.StartupPath() + "\Downloads"
        Dim lstrFileName As String
        Dim lstrDispTxt As String = ""
        Dim lintCount As Integer

        If cboDP.Text.Trim.Length = 0 Then
            MyMessage.Show("Please Select a DP", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        If cboBank.Text.Trim.Length = 0 Then
            MyMessage.Show("Please Select a Bank", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        If dtpDateTime.Checked = False Then
            ' OK stops the download so a date can be chosen. Cancel goes ahead with an empty date.
            If MyMessage.Show("Do you want to specify date?", gstrMyTitle, Me.Text, CustomDialogButtons.OKCancel, CustomDialogIcons.Question) = CustomDialogResults.OK Then
                Exit Sub
            End If
        End If

        Try
            If Directory.Exists(lstrDownLoadFolder) = False Then
                Directory.CreateDirectory(lstrDownLoadFolder)
            End If


            mstrParameters(0) = "DP"
            ' The value is "1" or "2", the fixed IDs set by FillDP.
            mstrValues(0) = CType(cboDP.SelectedItem, frmDownloadDPRelease.DPInfo).ID()

            mstrParameters(1) = "DPId"
            mstrValues(1) = CType(cboBank.SelectedItem, frmDownloadDPRelease.BankInfo).ID()

            mstrParameters(2) = "DATE"
            If dtpDateTime.Checked = True Then
                ' yyyyMMdd gives eight digits, a four-digit year then a zero-padded month and day,
                ' with no separators.
                mstrValues(2) = dtpDateTime.Value.ToString(DATE_FORMAT)
            Else
                mstrValues(2) = ""
            End If

            Me.Cursor = Cursors.WaitCursor
            Dim lstrReturn As String
            lstrReturn = GetDataFromServer("DownloadDpRelease", mstrParameters, mstrValues, False, Nothing, False, "")
            lobjMesgHndr = New RecordHelper(lstrReturn)
            If Not lobjMesgHndr Is Nothing Then
                ' Field 1 of record 0 holds the server's message, which is shown when the status
                ' is not the success flag.
                If lobjMesgHndr.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                    ' Records run from 1 to numberOfRecords, and record 0 is skipped as the status
                    ' record; a record with an empty name is passed over.
                    For lintCount = 1 To lobjMesgHndr.numberOfRecords
                        lstrFileName = lobjMesgHndr.getField(lintCount, 0)
                        If lstrFileName <> "" Then
                            Try
                                ' The base gets exactly one trailing separator so a sibling folder
                                ' such as Downloads2 cannot match the prefix. A name like
                                ' "..\a.txt" resolves to the startup folder itself, fails the
                                ' check, and is refused.
                                Dim lstrBaseFolder As String = Path.GetFullPath(lstrDownLoadFolder).TrimEnd(Path.DirectorySeparatorChar) + Path.DirectorySeparatorChar
                                Dim lstrFullPath As String = Path.GetFullPath(Path.Combine(lstrDownLoadFolder, lstrFileName))
                                If Not lstrFullPath.StartsWith(lstrBaseFolder, StringComparison.OrdinalIgnoreCase) Then
                                    Throw New IOException("Invalid file name : " + lstrFileName)
                                End If
                                ' This constructor creates the file or overwrites an existing file
                                ' of the same name.
                                lpStream = New StreamWriter(lstrFullPath)
                                lpStream.Write(lobjMesgHndr.getField(lintCount, 1))
                                lpStream.Flush()
                                lpStream.Close()
                                lpStream = Nothing
                                ' Only files written without error are added, so a list that stays
                                ' empty leads to the "No file Downloaded" message.
                                lstrDispTxt = lstrDispTxt + lstrDownLoadFolder + "\" + lstrFileName + vbCrLf
                                lstrFileName = ""

                            Catch ex As Exception
                                Logger.WriteLog("Error in DownloadDepositTransaction : " + ex.Message)
                                If Not lpStream Is Nothing Then
                                    Try
                                        lpStream.Close()
                                    Catch
                                    End Try
                                End If
                                lpStream = Nothing
                            End Try

                        End If
                    Next
                Else
                    ' The cursor is reset here because Exit Sub skips the reset at the end of the
                    ' method.
                    Me.Cursor = Cursors.Default
                    MyMessage.Show(lobjMesgHndr.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Failure)
                    Exit Sub
                End If
            End If

            If Not lstrDispTxt = "" Then
                Me.Cursor = Cursors.Default
                MyMessage.Show("Download Complete : " + vbCrLf + lstrDispTxt, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Else
                Me.Cursor = Cursors.Default
                MyMessage.Show("No file Downloaded", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show("Error in Download DP Release Transaction : " + ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Failure)
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub frmDownloadDPRelease_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Capping at the current moment keeps the user from choosing a future date.
        dtpDateTime.MaxDate = Now()
        FillDP()
        GetBankDetails()
        FillBankDetails()

    End Sub

    Private Sub GetBankDetails()
        Dim lstrReturn As String
        ' Both arrays have three slots and no entries are set, so the request carries no values.
        Dim lstrParameter(2) As String
        Dim lstrValue(2) As String

        Try
            lstrReturn = GetDataFromServer(Constants.UserDPBean.URL_LIST_DP, lstrParameter, lstrValue, False, Nothing, False, "")
            Dim lobjMesgHndr As New RecordSplitter.RecordHelper(lstrReturn)
            If lobjMesgHndr.getField(0, 0).Equals(Constants.General.SUCCESS_FLAG) Then
                ' The record count comes from field 2 of the status record and is converted
                ' implicitly; text that is not a number throws and is only logged.
                Dim lintCount As Integer = lobjMesgHndr.getField(0, 2)
                mobjBankDetails = New Hashtable
                For I As Integer = 1 To lintCount
                    ' A duplicate bank id makes Add throw, leaving the table with only the entries
                    ' added before it.
                    mobjBankDetails.Add(lobjMesgHndr.getField(I, 0), lobjMesgHndr.getField(I, 1))
                Next
            Else
                MyMessage.Show(lobjMesgHndr.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Exit Sub
            End If
        Catch ex As Exception
            Logger.WriteLog("Exception in DownloadDPRelease : GetBankDetails() > " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' With no bank details the combo stays empty, and the download then stops at its "Please
    ''' Select a Bank" check.
    ''' </summary>
    Private Sub FillBankDetails()
        cboBank.Items.Clear()
        If Not mobjBankDetails Is Nothing AndAlso mobjBankDetails.Count > 0 Then
            Dim lidDictEnumerator As IDictionaryEnumerator = mobjBankDetails.GetEnumerator()

            Do While lidDictEnumerator.MoveNext()
                cboBank.Items.Add(New BankInfo(lidDictEnumerator.Key, lidDictEnumerator.Value))
            Loop

            If cboBank.Items.Count > 0 Then
                cboBank.SelectedIndex = 0
            End If
        End If
    End Sub

    Private Sub FillDP()
        cboDP.Items.Clear()
        ' The two DP choices are fixed here with IDs "1" and "2", and the first one is
        ' preselected.
        cboDP.Items.Add(New DPInfo(CStr(1), "CDSL"))
        cboDP.Items.Add(New DPInfo(CStr(2), "NSDL"))
        cboDP.SelectedIndex = 0
    End Sub
End Class
