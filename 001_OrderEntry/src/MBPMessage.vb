' Holds market broadcast records as arrays of string fields and keeps the latest one per
' instrument in a hashtable. MWBroadcastMsg splits a delimited message into fields indexed by
' BROADCAST_MSG and derives a key from its Market, Token and Exchange fields. MWBroadcastMsgColl
' stores one message object per key. When a key already exists, it merges the non-blank fields of
' the newcomer into the stored object instead of replacing it. Lookups rebuild keys with the
' shared GetKey, GetMarket and GetToken helpers and hand back either the live object or its fields
' re-joined with '|'. Most collection methods catch errors and report them as False.
Imports System.Collections.Generic
REM Multibroadcastspecs - Receive Broadcast message class
''' <summary>
''' The Class contains a single broadcast message received.
''' </summary>
Public Class MWBroadcastMsg
    ''' <summary>
    ''' Used as a ReDim upper bound, so each default array gets 37 slots, indexes 0 to 36, while the
    ''' enum positions run 0 to 35. Being a Shared field that is not a constant, a change made
    ''' anywhere affects every later default-sized array.
    ''' </summary>
    Public Shared SIZE_OF_BROADCAST_MESSAGE As Integer = 36
#Region "Enumr"

    ''' <summary>
    ''' Each member's value is the zero-based index of that field in the split message array, so the
    ''' member order must match the field order of incoming messages; inserting a member shifts
    ''' every index after it.
    ''' </summary>
    Public Enum BROADCAST_MSG As Integer
        MessageIdentifier = 0
        LogTime
        Exchange
        Market
        Token
        NseToken
        ZALVITROToken
        VolumeTradedToday
        LastTradePrice
        NetChangeIndicator
        NetChange
        NetChangePercentage
        LastTradeQuantity
        LastTradeTime
        AverageTradePrice
        BuyQuantity
        BuyPrice
        TotalBuyQuantity
        SellQuantity
        SellPrice
        TotalSellQuantity
        ClosePrice
        OpenPrice
        HighPrice
        LowPrice
        YearlyLow
        YearlyHigh
        ValueTradedToday
        NumberOfTradesToday
        UpperCircuit
        LowerCircuit
        BuyExchange
        SellExchange
        AbsoluteLTPDiff
        PercentageLTPDiff
        SecurityKey
    End Enum

#End Region

#Region "Private Members"
    ''' <summary>
    ''' Field values by BROADCAST_MSG position; this may be the very array a caller handed in, since
    ''' SetBroadcastMessage stores the reference rather than copying it.
    ''' </summary>
    Private mstrBroadcastMessage() As String
    ''' <summary>
    ''' Built once by SetBroadcastMessage from the Token, Market and Exchange fields;
    ''' UpdateBroadcastMessage can overwrite those fields without touching this key.
    ''' </summary>
    Private mstrKey As String
#End Region

#Region "Properties"
    ''' <summary>
    ''' Exposes the internal array itself, so edits to its elements change this message directly;
    ''' setting it does not recompute Key.
    ''' </summary>
    Public Property BroadcastMessageArray() As String()
        Get
            Return Me.mstrBroadcastMessage
        End Get
        Set(ByVal Value As String())
            Me.mstrBroadcastMessage = Value
        End Set
    End Property

    ''' <summary>
    ''' Nothing elements come out as empty text between separators, e.g. fields {"A", Nothing, "C"}
    ''' give "A||C". The join always uses '|', which matches the parsing in this class only when
    ''' StockConstants.COLUMNSEPARATOR is that same character.
    ''' </summary>
    Public ReadOnly Property BroadcastMessageString() As String
        Get
            Try
                If Me.mstrBroadcastMessage IsNot Nothing AndAlso Me.mstrBroadcastMessage.Length > 0 Then
                    Return String.Join("|", Me.mstrBroadcastMessage)
                Else
                    Return ""
                End If
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Empty after the parameterless constructor, and left unassigned when a constructor receives
    ''' Nothing.
    ''' </summary>
    Public ReadOnly Property Key() As String
        Get
            Return mstrKey
        End Get
    End Property
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Constructor. Just initializes the array of BM.
    ''' </summary>
    Public Sub New()
        ' Array elements start as Nothing; BroadcastMessageString turns them into empty fields.
        ReDim mstrBroadcastMessage(SIZE_OF_BROADCAST_MESSAGE)
        mstrKey = ""
    End Sub

    ''' <summary>
    ''' Sends a pipe delimited string as input.
    ''' </summary>
    Public Sub New(ByVal pstrBroadcastMessage As String)
        Me.SetBroadcastMessage(pstrBroadcastMessage)
    End Sub

    ''' <summary>
    ''' Sends a pipe delimited string array as input
    ''' </summary>
    Public Sub New(ByVal pstrBroadcastMessage() As String)
        Me.SetBroadcastMessage(pstrBroadcastMessage)
    End Sub
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Sets the Broadcast message from the input string
    ''' </summary>
    Private Sub SetBroadcastMessage(ByVal pstrBroadcastMessage As String)
        If pstrBroadcastMessage IsNot Nothing Then
            ' Nothing input falls back to a blank default-sized array without assigning mstrKey;
            ' otherwise the split fields go through the array overload, which builds the key.
            Me.SetBroadcastMessage(pstrBroadcastMessage.Split(Constants.StockConstants.COLUMNSEPARATOR))
        Else
            ReDim mstrBroadcastMessage(SIZE_OF_BROADCAST_MESSAGE)
        End If
    End Sub

    ''' <summary>
    ''' Overloaded method taking string array as input.
    ''' </summary>
    Private Sub SetBroadcastMessage(ByVal pstrBroadcastMessage() As String)
        If pstrBroadcastMessage IsNot Nothing Then
            mstrBroadcastMessage = pstrBroadcastMessage
            ' Reads indexes 4, 3 and 2, so an array with fewer than five elements throws
            ' IndexOutOfRangeException out of the constructor; the callers in MWBroadcastMsgColl
            ' catch it and return False. Example: Exchange "E1", Market "M1", Token "101" give key
            ' "||M1||101||E1".
            mstrKey = GetKey(mstrBroadcastMessage(BROADCAST_MSG.Token), mstrBroadcastMessage(BROADCAST_MSG.Market), mstrBroadcastMessage(BROADCAST_MSG.Exchange))
        Else
            ReDim mstrBroadcastMessage(SIZE_OF_BROADCAST_MESSAGE)
        End If
    End Sub

    ''' <summary>
    ''' Updates the message with the latest one
    ''' </summary>
    Public Sub UpdateBroadcastMessage(ByVal pstrBroadcastMessage As String)
        ' Throws NullReferenceException for Nothing, unlike the string constructor, which
        ' tolerates it.
        Me.UpdateBroadcastMessage(pstrBroadcastMessage.Split(Constants.StockConstants.COLUMNSEPARATOR))
    End Sub

    ''' <summary>
    ''' Overloaded version taking string array as input.
    ''' </summary>
    Public Sub UpdateBroadcastMessage(ByVal pstrBroadcastMessage() As String)
        If pstrBroadcastMessage IsNot Nothing AndAlso pstrBroadcastMessage.Length > 0 Then
            ' Starts at 1, so MessageIdentifier (index 0) keeps the value the message was created
            ' with.
            For indexCount As Integer = 1 To pstrBroadcastMessage.Length - 1
                ' Each incoming field is trimmed before storing; a Nothing element throws at Trim.
                Me.UpdateBroadcastMessageValue(indexCount, pstrBroadcastMessage(indexCount).Trim().ToString())
            Next
        End If
    End Sub

    Public Sub UpdateBroadcastMessageValue(ByVal pintPosition As Integer, ByVal pstrValue As String)
        ' Blank or whitespace-only values and positions past the array end are ignored, so an
        ' update carrying only changed fields leaves the others as they were; for example, an
        ' update whose LastTradePrice field is empty keeps the stored price. A negative position
        ' throws.
        If pstrValue IsNot Nothing AndAlso pstrValue.Trim.Length > 0 AndAlso Me.mstrBroadcastMessage IsNot Nothing AndAlso Me.mstrBroadcastMessage.Length > 0 AndAlso pintPosition < Me.mstrBroadcastMessage.Length Then
            Me.mstrBroadcastMessage(pintPosition) = pstrValue
        End If
    End Sub

#End Region

#Region "Shared Methods"
    Public Shared Function GetKey(ByVal pstrBroadcastMsg As String) As String
        Try
            Dim pstrMsg As String() = pstrBroadcastMsg.Split(Constants.StockConstants.COLUMNSEPARATOR)
            ' Throws for Nothing input or for fewer than five fields; the Catch only rethrows.
            Return GetKey(pstrMsg(BROADCAST_MSG.Token), pstrMsg(BROADCAST_MSG.Market), pstrMsg(BROADCAST_MSG.Exchange))
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shared Function GetKey(ByVal pstrBroadcastMsg() As String) As String
        Try
            Return GetKey(pstrBroadcastMsg(BROADCAST_MSG.Token), pstrBroadcastMsg(BROADCAST_MSG.Market), pstrBroadcastMsg(BROADCAST_MSG.Exchange))
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shared Function GetKey(ByVal pstrToken As String, ByVal pstrMarket As String, ByVal pstrExchange As String) As String
        Try
            ' Example: token "101", market "M1", exchange "E1" give "||M1||101||E1". The doubled
            ' separators fix the positions where GetMarket and GetToken find their parts.
            Return "||" & pstrMarket & "||" & pstrToken & "||" & pstrExchange '"||NSE||510570"
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shared Function GetMarket(ByVal pstrKey As String) As String
        If pstrKey.Trim.Length > 0 Then
            ' Splitting "||M1||101||E1" on '|' gives "", "", "M1", "", "101", "", "E1", so the
            ' market is piece 2 and the token is piece 4. A Nothing key throws at Trim, and a
            ' non-empty key with fewer pieces throws IndexOutOfRangeException.
            Return pstrKey.Split("|"c)(2).Trim().ToString()
        End If
        Return ""
    End Function

    Public Shared Function GetToken(ByVal pstrKey As String) As String
        If pstrKey.Trim.Length > 0 Then
            ' Token is piece 4 of the same split used by GetMarket.
            Return pstrKey.Split("|"c)(4).Trim().ToString()
        End If
        Return ""
    End Function

#End Region

End Class

''' <summary>
''' Stores all the broadcast messages received from NSE/ZALVITRO onto a Hashtable.
''' </summary>
Public Class MWBroadcastMsgColl
#Region "Private Members"
    ''' <summary>
    ''' Maps key text to MWBroadcastMsg; the table is non-generic, so values come out as Object and
    ''' are cast on the way out.
    ''' </summary>
    Private mobjMWBroadcastMsgColl As Hashtable
#End Region

#Region "Constructor"
    'New() will initialize the collection.
    Public Sub New()
        Me.mobjMWBroadcastMsgColl = New Hashtable()
    End Sub
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Adds a broadcast Message to the hashtable
    ''' </summary>
    Public Function Add(ByVal pstrKey As String, ByVal pobjMWBroadcastMsg As MWBroadcastMsg) As Boolean
        Try
            If Me.mobjMWBroadcastMsgColl IsNot Nothing Then
                ' The key actually stored is the message's own Key unless the trimmed argument
                ' already equals it, so callers cannot file a message under a different key.
                If pstrKey.Trim.ToString <> pobjMWBroadcastMsg.Key Then
                    pstrKey = pobjMWBroadcastMsg.Key
                End If

                ' On an existing key, the stored object stays in place and receives the new
                ' message's non-blank fields from index 1 on; the object passed in is not kept.
                If Me.mobjMWBroadcastMsgColl.ContainsKey(pstrKey) Then
                    Dim objMWBroadcastMsg As MWBroadcastMsg = DirectCast(Me.mobjMWBroadcastMsgColl.Item(pstrKey), MWBroadcastMsg)
                    objMWBroadcastMsg.UpdateBroadcastMessage(pobjMWBroadcastMsg.BroadcastMessageArray)
                    objMWBroadcastMsg = Nothing
                Else
                    Me.mobjMWBroadcastMsgColl.Add(pstrKey, pobjMWBroadcastMsg)
                End If
                ' True covers both insert and merge. A Nothing pstrKey throws at Trim and ends in
                ' False.
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds a new broadcast message to the hashtable
    ''' </summary>
    Public Function Add(ByVal pstrBroadcastMsg() As String) As Boolean
        Try
            If pstrBroadcastMsg IsNot Nothing AndAlso pstrBroadcastMsg.Length > 0 Then
                ' A message array shorter than five elements throws while the key is built, ending
                ' in False.
                Dim objMWBroadcastMsg As New MWBroadcastMsg(pstrBroadcastMsg)
                Me.Add(objMWBroadcastMsg.Key, objMWBroadcastMsg)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Takes pipe delimited broadcast message string as input parameter.
    ''' </summary>
    Public Function Add(ByVal pstrBroadcastMsg As String) As Boolean
        Try
            ' Nothing input throws at Split and is reported as False.
            Return Me.Add(pstrBroadcastMsg.Split(Constants.StockConstants.COLUMNSEPARATOR))
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes a particular BM from the collection
    ''' </summary>
    Public Function Remove(ByVal pstrKey As String) As Boolean
        Try
            ' A Nothing key makes ContainsKey throw ArgumentNullException, which is caught and
            ' reported as False.
            If Me.mobjMWBroadcastMsgColl IsNot Nothing AndAlso Me.mobjMWBroadcastMsgColl.Count > 0 AndAlso Me.mobjMWBroadcastMsgColl.ContainsKey(pstrKey) Then
                Me.mobjMWBroadcastMsgColl.Remove(pstrKey)
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This will return all or a particular broadcast messages depending upon
    ''' the input.
    ''' </summary>
    Public Function GetBroadcastMessages(ByVal pstrKey As String, ByRef pstrReturnValues() As String) As Boolean
        Try
            If Me.mobjMWBroadcastMsgColl IsNot Nothing AndAlso Me.mobjMWBroadcastMsgColl.Count > 0 Then
                Dim intIndex As Integer = 0
                Dim objBroadcastMessages As Hashtable = Nothing

                intIndex = 0

                ' objBroadcastMessages starts as Nothing, so the Hashtable overload creates a
                ' fresh table holding at most the two exchange entries for the key's market and
                ' token.
                If Me.GetBroadcastMessages(pstrKey, objBroadcastMessages) Then
                    If objBroadcastMessages IsNot Nothing AndAlso objBroadcastMessages.Count > 0 Then
                        ' ReDim takes an upper bound, so Count - 1 gives one slot per
                        ' message.
                        ReDim pstrReturnValues(objBroadcastMessages.Count - 1)
                        ' Output order follows Hashtable enumeration, not the ZALVITRO-then-NSE
                        ' lookup order.
                        For Each objMWBroadcastMsg As MWBroadcastMsg In objBroadcastMessages.Values
                            pstrReturnValues(intIndex) = objMWBroadcastMsg.BroadcastMessageString()
                            intIndex += 1
                        Next
                        If intIndex > 0 Then
                            Return True
                        End If
                    End If
                End If
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Only market and token are taken from pstrKey. Its exchange part is ignored, and both the ZALVITRO
    ''' and the NSE entry are looked up, ZALVITRO first.
    ''' </summary>
    Public Function GetBroadcastMessages(ByVal pstrKey As String, ByRef pstrReturnValues As Hashtable) As Boolean
        Try
            If Me.mobjMWBroadcastMsgColl IsNot Nothing AndAlso Me.mobjMWBroadcastMsgColl.Count > 0 Then
                Dim objMWBroadcastMsg As MWBroadcastMsg

                ' Both helpers throw for a key with fewer than five '|' pieces; the Catch turns
                ' that into False.
                Dim strToken As String = MWBroadcastMsg.GetToken(pstrKey)
                Dim strMarket As String = MWBroadcastMsg.GetMarket(pstrKey)
                Dim strFinalKey As String = MWBroadcastMsg.GetKey(strToken, strMarket, Constants.General.EX_ZALVITRO_VALUE)
                ' Hashtable.Item returns Nothing for an absent key rather than throwing, which is
                ' what the Nothing checks below rely on.
                objMWBroadcastMsg = Me.mobjMWBroadcastMsgColl.Item(strFinalKey)
                If objMWBroadcastMsg IsNot Nothing Then
                    If pstrReturnValues Is Nothing Then
                        pstrReturnValues = New Hashtable
                    End If
                    ' Hashtable.Add throws ArgumentException if the caller's table already holds
                    ' this key, and the whole call then returns False.
                    pstrReturnValues.Add(strFinalKey, objMWBroadcastMsg)
                End If

                objMWBroadcastMsg = Nothing

                strFinalKey = MWBroadcastMsg.GetKey(strToken, strMarket, Constants.General.EX_NSE_VALUE)
                objMWBroadcastMsg = Me.mobjMWBroadcastMsgColl.Item(strFinalKey)
                If objMWBroadcastMsg IsNot Nothing Then
                    If pstrReturnValues Is Nothing Then
                        pstrReturnValues = New Hashtable
                    End If
                    pstrReturnValues.Add(strFinalKey, objMWBroadcastMsg)
                End If

                objMWBroadcastMsg = Nothing

                ' True whenever the collection is non-empty, even if neither exchange had an entry
                ' and pstrReturnValues is still Nothing.
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Returns the Broadcast Message string taking key as the parameter.
    ''' </summary>
    Public Function GetBroadcastMessage(ByVal pstrKey As String, ByRef pstrReturnValue As String) As Boolean
        Try
            If Me.mobjMWBroadcastMsgColl IsNot Nothing AndAlso Me.mobjMWBroadcastMsgColl.Count > 0 AndAlso Me.mobjMWBroadcastMsgColl.ContainsKey(pstrKey) Then
                Dim objMWBroadcastMsg As MWBroadcastMsg = DirectCast(Me.mobjMWBroadcastMsgColl.Item(pstrKey), MWBroadcastMsg)
                If objMWBroadcastMsg IsNot Nothing Then
                    ' Returns a joined snapshot; later merges do not change a string already
                    ' handed out.
                    pstrReturnValue = objMWBroadcastMsg.BroadcastMessageString()
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the Broadcast Message taking key as the parameter.
    ''' </summary>
    Public Function GetBroadcastMessage(ByVal pstrKey As String, ByRef pobjReturnValue As MWBroadcastMsg) As Boolean
        Try
            If Me.mobjMWBroadcastMsgColl IsNot Nothing AndAlso Me.mobjMWBroadcastMsgColl.Count > 0 AndAlso Me.mobjMWBroadcastMsgColl.ContainsKey(pstrKey) Then
                ' Hands out the stored object itself, so later merges into this key show through
                ' it, and edits made through it change the collection's entry.
                pobjReturnValue = DirectCast(Me.mobjMWBroadcastMsgColl.Item(pstrKey), MWBroadcastMsg)
                If pobjReturnValue IsNot Nothing Then
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "Properties"
    Public ReadOnly Property Count() As Integer
        Get
            Return Me.mobjMWBroadcastMsgColl.Count
        End Get
    End Property

    Public ReadOnly Property Keys() As ICollection
        Get
            ' Hashtable.Keys is a live view; adding or removing entries while enumerating it
            ' raises InvalidOperationException.
            Return Me.mobjMWBroadcastMsgColl.Keys
        End Get
    End Property

    Public Function ContainsKey(ByVal pstrKey As String) As Boolean
        Return (Me.mobjMWBroadcastMsgColl IsNot Nothing AndAlso Me.mobjMWBroadcastMsgColl.ContainsKey(pstrKey))
    End Function

    Default Public ReadOnly Property Item(ByVal pstrKey As String) As String
        Get
            ' An absent key yields Nothing from the Hashtable, so the getter returns an empty
            ' string instead of throwing; a Nothing key throws ArgumentNullException.
            Dim objMWBroadcastMsg As MWBroadcastMsg = DirectCast(Me.mobjMWBroadcastMsgColl.Item(pstrKey), MWBroadcastMsg)
            If objMWBroadcastMsg IsNot Nothing Then
                Return objMWBroadcastMsg.BroadcastMessageString()
            End If
            Return ""
        End Get
    End Property


#End Region
End Class
