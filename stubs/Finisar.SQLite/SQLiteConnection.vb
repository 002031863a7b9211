' A stand-in for the old Finisar.SQLite ADO.NET provider: SQLiteConnection over Mono.Data.Sqlite.
Imports System.Data
Imports System.Data.Common
Imports System.IO
Imports M = Mono.Data.Sqlite

Namespace Finisar.SQLite

    ''' <summary>
    ''' Takes the old provider's connection strings ("Data Source=<file>;New=True;Compress=True;
    ''' Synchronous=False"). New=True creates the file when it is missing; otherwise the file must
    ''' exist. Backslashes in the path are turned into the platform's separator.
    ''' </summary>
    Public Class SQLiteConnection
        Inherits DbConnection

        Private mstrConnectionString As String = ""
        Friend ReadOnly Inner As New M.SqliteConnection()
        Private mobjTransaction As SQLiteTransaction

        Public Sub New()
        End Sub

        Public Sub New(ByVal pstrConnectionString As String)
            ConnectionString = pstrConnectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return mstrConnectionString
            End Get
            Set(value As String)
                mstrConnectionString = If(value, "")
                Inner.ConnectionString = Translate(mstrConnectionString)
            End Set
        End Property

        ''' <summary>Rewrites the old keys into ones Mono.Data.Sqlite takes.</summary>
        Private Shared Function Translate(ByVal pstrOld As String) As String
            Dim lblnNew As Boolean = False
            Dim lobjParts As New List(Of String)
            For Each lstrPart As String In pstrOld.Split(";"c)
                Dim lintEq As Integer = lstrPart.IndexOf("="c)
                If lintEq < 0 Then Continue For
                Dim lstrKey As String = lstrPart.Substring(0, lintEq).Trim()
                Dim lstrValue As String = lstrPart.Substring(lintEq + 1).Trim()
                Select Case lstrKey.ToLowerInvariant()
                    Case "data source", "datasource", "uri"
                        If lstrValue.StartsWith("file:", StringComparison.OrdinalIgnoreCase) Then lstrValue = lstrValue.Substring(5)
                        lstrValue = lstrValue.Replace("\"c, Path.DirectorySeparatorChar).Replace("/"c, Path.DirectorySeparatorChar)
                        lobjParts.Add("Data Source=" & lstrValue)
                    Case "new"
                        lblnNew = String.Equals(lstrValue, "True", StringComparison.OrdinalIgnoreCase)
                    Case "compress", "version", "encoding", "utf8encoding", "utf16encoding"
                        ' Not taken by Mono.Data.Sqlite (version 3 and UTF-8 are its defaults).
                    Case "synchronous"
                        If String.Equals(lstrValue, "False", StringComparison.OrdinalIgnoreCase) Then lstrValue = "Off"
                        If String.Equals(lstrValue, "True", StringComparison.OrdinalIgnoreCase) Then lstrValue = "Full"
                        lobjParts.Add("Synchronous=" & lstrValue)
                    Case Else
                        lobjParts.Add(lstrKey & "=" & lstrValue)
                End Select
            Next
            If Not lblnNew Then lobjParts.Add("FailIfMissing=True")
            Return String.Join(";", lobjParts)
        End Function

        Public Overrides ReadOnly Property Database As String
            Get
                Return Inner.Database
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return Inner.DataSource
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return Inner.ServerVersion
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Inner.ChangeDatabase(databaseName)
        End Sub

        Public Overrides Sub Open()
            Inner.Open()
        End Sub

        Public Overrides Sub Close()
            mobjTransaction = Nothing
            Inner.Close()
        End Sub

        ''' <summary>The transaction begun last on this connection while it is still pending.</summary>
        Friend ReadOnly Property CurrentTransaction As SQLiteTransaction
            Get
                If mobjTransaction IsNot Nothing AndAlso Not mobjTransaction.IsPending Then mobjTransaction = Nothing
                Return mobjTransaction
            End Get
        End Property

        Public Shadows Function BeginTransaction() As SQLiteTransaction
            Return DirectCast(BeginDbTransaction(IsolationLevel.Unspecified), SQLiteTransaction)
        End Function

        Public Shadows Function BeginTransaction(ByVal isolationLevel As IsolationLevel) As SQLiteTransaction
            Return DirectCast(BeginDbTransaction(isolationLevel), SQLiteTransaction)
        End Function

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            Dim lobjInner As M.SqliteTransaction
            If isolationLevel = IsolationLevel.Unspecified Then
                lobjInner = Inner.BeginTransaction()
            Else
                lobjInner = Inner.BeginTransaction(isolationLevel)
            End If
            mobjTransaction = New SQLiteTransaction(Me, lobjInner)
            Return mobjTransaction
        End Function

        Public Shadows Function CreateCommand() As SQLiteCommand
            Return New SQLiteCommand("", Me)
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return CreateCommand()
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                mobjTransaction = Nothing
                Inner.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
