Imports System.IO

''' <summary>
''' The messages read from the sockets, by message code, for the socket-messages screen; with the
''' code names (MessageCodes.txt: "code=name") and column names (MessageColumns.txt:
''' "code|col1|col2...") read from the program's folder.
''' </summary>
Public Class SocketMessagesCollection

    Public Const MESSAGE_CODES_FILE As String = "MessageCodes.txt"
    Public Const MESSAGE_COLUMNS_FILE As String = "MessageColumns.txt"
    ''' <summary>Messages kept per code; older ones are dropped.</summary>
    Public Shared MaxMessagesPerCode As Integer = 500

    Private Shared ReadOnly mobjMessages As New Hashtable

    Friend Shared Sub AddArrivedMessage(ByVal pobjMessage As MessageArrivedEventArgs)
        Dim lintCode As Integer
        If Not Integer.TryParse(pobjMessage.MessageCode, lintCode) Then Return
        SyncLock mobjMessages
            Dim lobjList As ArrayList = CType(mobjMessages(lintCode), ArrayList)
            If lobjList Is Nothing Then
                lobjList = New ArrayList
                mobjMessages(lintCode) = lobjList
            End If
            lobjList.Add(pobjMessage.MessageString)
            If lobjList.Count > MaxMessagesPerCode Then lobjList.RemoveAt(0)
        End SyncLock
    End Sub

    ''' <summary>The codes that have arrived, each with its message count.</summary>
    Public Shared Function ReadArrivedMessages() As Hashtable
        Dim lobjCodes As New Hashtable
        SyncLock mobjMessages
            For Each lobjEntry As DictionaryEntry In mobjMessages
                lobjCodes(lobjEntry.Key) = CType(lobjEntry.Value, ArrayList).Count
            Next
        End SyncLock
        Return lobjCodes
    End Function

    ''' <summary>
    ''' A copy of the messages as the screen reads them: code to ArrayList of message strings, the first
    ''' message once more at the top (the screen takes a list's first entry for its columns only).
    ''' </summary>
    Public Shared Function GetSocketMessages() As Hashtable
        Dim lobjCopy As New Hashtable
        SyncLock mobjMessages
            For Each lobjEntry As DictionaryEntry In mobjMessages
                Dim lobjList As New ArrayList(CType(lobjEntry.Value, ArrayList))
                lobjList.Insert(0, lobjList(0))
                lobjCopy(lobjEntry.Key) = lobjList
            Next
        End SyncLock
        Return lobjCopy
    End Function

    ''' <summary>Code to name.</summary>
    Public Shared Function ReadMessageCodeFiles() As Hashtable
        Dim lobjNames As New Hashtable
        For Each lstrLine As String In ReadLines(MESSAGE_CODES_FILE)
            Dim lintIndex As Integer = lstrLine.IndexOf("="c)
            Dim lintCode As Integer
            If lintIndex > 0 AndAlso Integer.TryParse(lstrLine.Substring(0, lintIndex).Trim, lintCode) Then
                lobjNames(lintCode) = lstrLine.Substring(lintIndex + 1).Trim
            End If
        Next
        Return lobjNames
    End Function

    ''' <summary>Code to a Hashtable of column position (from 1) to column name.</summary>
    Public Shared Function ReadColumnHeaderFiles() As Hashtable
        Dim lobjColumns As New Hashtable
        For Each lstrLine As String In ReadLines(MESSAGE_COLUMNS_FILE)
            Dim lstrFields() As String = lstrLine.Split("|"c)
            Dim lintCode As Integer
            If lstrFields.Length > 1 AndAlso Integer.TryParse(lstrFields(0).Trim, lintCode) Then
                Dim lobjNames As New Hashtable
                For lintI As Integer = 1 To lstrFields.Length - 1
                    lobjNames(lintI) = lstrFields(lintI).Trim
                Next
                lobjColumns(lintCode) = lobjNames
            End If
        Next
        Return lobjColumns
    End Function

    Private Shared Function ReadLines(ByVal pstrFile As String) As String()
        Dim lstrPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, pstrFile)
        If File.Exists(lstrPath) Then Return File.ReadAllLines(lstrPath)
        Return New String() {}
    End Function

End Class
