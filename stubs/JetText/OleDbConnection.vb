' A stand-in for the Jet OLE DB text driver (Microsoft.Jet.OLEDB.4.0 with Extended Properties "text"):
' the connection names a folder, and each delimited file in it is a table.
Imports System.IO

Public Class OleDbConnection
    Implements IDisposable

    Private mstrConnectionString As String = ""
    Private mobjState As ConnectionState = ConnectionState.Closed

    Public Sub New()
    End Sub

    Public Sub New(ByVal pstrConnectionString As String)
        mstrConnectionString = pstrConnectionString
    End Sub

    Public Property ConnectionString() As String
        Get
            Return mstrConnectionString
        End Get
        Set(ByVal value As String)
            mstrConnectionString = value
        End Set
    End Property

    Public ReadOnly Property State() As ConnectionState
        Get
            Return mobjState
        End Get
    End Property

    ''' <summary>The folder named by Data Source, with Windows separators turned into this system's.</summary>
    Public ReadOnly Property DataSource() As String
        Get
            Dim lstrFolder As String = GetPart("Data Source")
            lstrFolder = lstrFolder.Replace("\"c, Path.DirectorySeparatorChar).Replace("/"c, Path.DirectorySeparatorChar)
            If lstrFolder.Length > 1 Then lstrFolder = lstrFolder.TrimEnd(Path.DirectorySeparatorChar)
            Return lstrFolder
        End Get
    End Property

    ''' <summary>HDR=NO in the extended properties means the first line is data (columns F1, F2...).</summary>
    Friend ReadOnly Property HasHeader() As Boolean
        Get
            Return GetPart("Extended Properties").ToUpperInvariant().Replace(" ", "").IndexOf("HDR=NO") < 0
        End Get
    End Property

    Private Function GetPart(ByVal pstrKey As String) As String
        For Each lstrPart As String In SplitConnectionString(mstrConnectionString)
            Dim lintEq As Integer = lstrPart.IndexOf("="c)
            If lintEq > 0 AndAlso String.Equals(lstrPart.Substring(0, lintEq).Trim(), pstrKey, StringComparison.OrdinalIgnoreCase) Then
                Return lstrPart.Substring(lintEq + 1).Trim().Trim(""""c)
            End If
        Next
        Return ""
    End Function

    ' Splits on ";" outside double quotes, so Extended Properties="text;HDR=YES" stays whole.
    Private Shared Function SplitConnectionString(ByVal pstrValue As String) As List(Of String)
        Dim lobjParts As New List(Of String)
        Dim lobjCurrent As New System.Text.StringBuilder
        Dim lblnQuoted As Boolean = False
        For Each lchr As Char In If(pstrValue, "")
            If lchr = """"c Then lblnQuoted = Not lblnQuoted
            If lchr = ";"c AndAlso Not lblnQuoted Then
                lobjParts.Add(lobjCurrent.ToString())
                lobjCurrent.Length = 0
            Else
                lobjCurrent.Append(lchr)
            End If
        Next
        lobjParts.Add(lobjCurrent.ToString())
        Return lobjParts
    End Function

    Public Sub Open()
        If Not Directory.Exists(DataSource) Then
            Throw New InvalidOperationException("'" & DataSource & "' is not a valid path.")
        End If
        mobjState = ConnectionState.Open
    End Sub

    Public Sub Close()
        mobjState = ConnectionState.Closed
    End Sub

    Public Function CreateCommand() As OleDbCommand
        Return New OleDbCommand("", Me)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Close()
    End Sub
End Class
