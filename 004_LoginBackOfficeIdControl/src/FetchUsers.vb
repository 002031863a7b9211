' Reads user rows from a delimited text file on a background thread, turns each row into a
' UserDetails and raises UsersSelectionFinished with the resulting array. The constructor attaches
' the caller's handler and starts the worker at once, so no separate start call exists. Cancel
' runs on another thread and shares mblnCancel and mobjReader with DoWork; the reader is closed
' under mobjReaderLock by whichever side gets there first. After a cancel the collected rows are
' dropped and no event is raised.
Imports System.Threading
Imports Utilities

Public Class FetchUsers
    ''' <summary>
    ''' Set by Cancel and read by the worker before opening, on each row and before raising the
    ''' event.
    ''' </summary>
    Dim mblnCancel As Boolean
    Dim mstrFilePath As String
    Dim mstrQuery As String
    Dim mobjUsersList As ArrayList
    Private mobjUsers As UserDetails()
    Private mobjThread As Thread
    Private ReadOnly mobjReaderLock As New Object
    Private mobjMyConnection As OleDbConnection
    Dim mobjDataAdapter As OleDbDataAdapter
    Dim mobjCommand As OleDbCommand
    Dim mobjReader As OleDbDataReader
    Dim mobjDataSet As DataSet = New DataSet()

    Event UsersSelectionFinished(ByVal pobjUsers As UserDetails())
    ''' <summary>
    ''' Closing the reader before aborting stops a Read that is in progress; when no connection
    ''' exists yet, setting the flag alone stops the worker. Any exception here is swallowed.
    ''' </summary>
    Sub Cancel()
        mblnCancel = True
        If Not mobjMyConnection Is Nothing Then
            Try
                SyncLock mobjReaderLock
                    If Not mobjReader Is Nothing Then
                        mobjReader.Close()
                    End If
                End SyncLock
                ' The abort surfaces in DoWork as a ThreadAbortException, which its handler does
                ' not log.
                mobjThread.Abort()
            Catch ex As Exception
                If Not ex.Message.ToString = "Thread was being aborted" Then
                End If
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Stays Nothing until a run finishes without being cancelled.
    ''' </summary>
    Public ReadOnly Property Users() As UserDetails()
        Get
            Return mobjUsers
        End Get
    End Property
    Public Sub New(ByVal pstrFilePath As String, ByVal pstrQuery As String, ByVal pobjHandler As UsersSelectionFinishedEventHandler)
        mstrFilePath = pstrFilePath
        mstrQuery = pstrQuery
        mobjUsersList = New ArrayList

        ' The caller's handler is attached before reading begins, so a quick read cannot finish
        ' unheard.
        AddHandler UsersSelectionFinished, pobjHandler
        ' The thread is stored before Start so that Cancel can abort it even if called
        ' immediately.
        mobjThread = New Thread(AddressOf Me.DoWork)
        mobjThread.Name = "FetchUser " + Now.ToString()
        mobjThread.Priority = ThreadPriority.Highest
        mobjThread.Start()
    End Sub
    Private Sub DoWork()
        Try
            If Not mblnCancel Then
                ' Data Source is the folder, not the file; the query's FROM clause names the file,
                ' and HDR=YES takes column names from the first line.
                mobjMyConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + mstrFilePath + "\;Extended Properties=""text;HDR=YES;FMT=Delimited""")
                mobjMyConnection.Open()

                mobjCommand = mobjMyConnection.CreateCommand
                mobjCommand.CommandText = mstrQuery

                mobjReader = mobjCommand.ExecuteReader

                Do While mobjReader.Read
                    If Not mblnCancel Then
                        Dim objUserDetails As New UserDetails()
                        ' The Try wraps each row on its own, so a row whose values fail to
                        ' convert, or that lacks a named column, is skipped while reading
                        ' continues.
                        Try
                            objUserDetails.UserId = mobjReader(0)
                            objUserDetails.LoginId = mobjReader(1)
                            objUserDetails.BackOfficeId = LocalDbUtility.GetStringValue(mobjReader(2))
                            objUserDetails.FirstName = LocalDbUtility.GetStringValue(mobjReader(3))
                            objUserDetails.LastName = LocalDbUtility.GetStringValue(mobjReader(4))
                            objUserDetails.OFSCATEGORY = LocalDbUtility.GetStringValue(mobjReader("OFSCategory"))
                            objUserDetails.OFSCPCODE = LocalDbUtility.GetStringValue(mobjReader("OFSCPCode"))
                            objUserDetails.OFSCUSTODIANCODE = LocalDbUtility.GetStringValue(mobjReader("OFSCustodianCode"))
                            ' When the value is DBNull, ParticipantCode keeps whatever default
                            ' UserDetails gives it.
                            If Not mobjReader("ParticipantCode") Is Nothing AndAlso mobjReader("ParticipantCode") IsNot DBNull.Value Then
                                objUserDetails.ParticipantCode = LocalDbUtility.GetStringValue(mobjReader("ParticipantCode"))
                            End If
                            mobjUsersList.Add(objUserDetails)
                        Catch ex As Exception
                            'do nothing for invalid data
                        End Try
                    Else
                        mobjUsersList.Clear()
                        Exit Do
                    End If
                Loop
            End If
        Catch ex As Exception
            ' When a failure is neither an abort nor a cancel, the event still fires below with
            ' the rows read so far. For example, if the file cannot be opened, the event fires
            ' with an empty array.
            If Not TypeOf ex Is ThreadAbortException AndAlso Not mblnCancel Then
                Infrastructure.Logger.WriteLog("Error while fetching users from the textfile.. " + ex.Message)
            End If
        Finally
            ' Setting the reader to Nothing under the lock keeps a later Cancel from closing it
            ' again.
            SyncLock mobjReaderLock
                If Not mobjReader Is Nothing Then
                    mobjReader.Close()
                    mobjReader = Nothing
                End If
            End SyncLock
            If Not mobjMyConnection Is Nothing Then
                mobjMyConnection.Close()
            End If
            mobjMyConnection = Nothing
            If Not mobjCommand Is Nothing Then
                mobjCommand = Nothing
            End If

        End Try
        If Not mblnCancel Then
            mobjUsers = DirectCast(mobjUsersList.ToArray(GetType(UserDetails)), UserDetails())
            ' The event is raised on the worker thread, so UI handlers must marshal back
            ' themselves.
            RaiseEvent UsersSelectionFinished(mobjUsers)
        End If
    End Sub
End Class
