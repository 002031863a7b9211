' Holds two settings types in the module: one turns a book-filter request into a single
' pipe-delimited line, and the other loads and saves connection settings as KEY=VALUE text files.
' RequestBookFilterParameters keeps its filter values as plain strings, and ToString appends them,
' followed by the login key value, in a fixed order. ConnPorts picks one of four files next to the
' executable from a connection type name. ReadPorts resets every setting and then fills it from
' that file, and SavePorts writes the current values back in the same KEY=VALUE form that
' ReadPorts parses. Errors in either file operation are logged, not thrown.
Imports System.Text
Imports Infrastructure

Partial Module modMDI
#Region " global Variables and Constants ... "
    Partial Public Class RequestBookFilterParameters

        ''' <summary>
        ''' Every property in this class only stores and returns its backing field, with no check or
        ''' conversion, so whatever text is set, including Nothing, reaches ToString unchanged.
        ''' </summary>
        Public Property Token() As String
            Get
                Return _Token
            End Get
            Set(ByVal value As String)
                _Token = value
            End Set
        End Property

        Public Property BuySellIndicator() As String
            Get
                Return _BuySellIndicator
            End Get
            Set(ByVal value As String)
                _BuySellIndicator = value
            End Set
        End Property

        Public Property SelectedBackOfficeID() As String
            Get
                Return _SelectedBackOfficeID
            End Get
            Set(ByVal value As String)
                _SelectedBackOfficeID = value
            End Set
        End Property

        Public Property AdminUsID() As String
            Get
                Return _AdminUsID
            End Get
            Set(ByVal value As String)
                _AdminUsID = value
            End Set
        End Property

        Public Property IntraDay() As String
            Get
                Return _IntraDay
            End Get
            Set(ByVal value As String)
                _IntraDay = value
            End Set
        End Property

        Public Property Group() As String
            Get
                Return _Group
            End Get
            Set(ByVal value As String)
                _Group = value
            End Set
        End Property

        Public Property BookType() As String
            Get
                Return _BookType
            End Get
            Set(ByVal value As String)
                _BookType = value
            End Set
        End Property

        Public Property Aggregate() As String
            Get
                Return _Aggregate
            End Get
            Set(ByVal value As String)
                _Aggregate = value
            End Set
        End Property

        Public Property Status() As String
            Get
                Return _Status
            End Get
            Set(ByVal value As String)
                _Status = value
            End Set
        End Property

        Public Property OrderNumber() As String
            Get
                Return _OrderNumber
            End Get
            Set(ByVal value As String)
                _OrderNumber = value
            End Set
        End Property

        Public Property TRNumber() As String
            Get
                Return _TRNumber
            End Get
            Set(ByVal value As String)
                _TRNumber = value
            End Set
        End Property

        Public Property StartTime() As String
            Get
                Return _StartTime
            End Get
            Set(ByVal value As String)
                _StartTime = value
            End Set
        End Property

        Public Property EndTime() As String
            Get
                Return _EndTime
            End Get
            Set(ByVal value As String)
                _EndTime = value
            End Set
        End Property

        Public Property BroughtForward() As String
            Get
                Return _BroughtForward
            End Get
            Set(ByVal value As String)
                _BroughtForward = value
            End Set
        End Property

        Public Property CarryForward() As String
            Get
                Return _CarryForward
            End Get
            Set(ByVal value As String)
                _CarryForward = value
            End Set
        End Property

        Public Property DaysPosition() As String
            Get
                Return _DaysPosition
            End Get
            Set(ByVal value As String)
                _DaysPosition = value
            End Set
        End Property

        Public Property ShowOnlyRejectedOrders() As String
            Get
                Return _ShowOnlyRejectedOrders
            End Get
            Set(ByVal value As String)
                _ShowOnlyRejectedOrders = value
            End Set
        End Property

        Public Property CompressionMode() As String
            Get
                Return _CompressionMode
            End Get
            Set(ByVal value As String)
                _CompressionMode = value
            End Set
        End Property

        ''' <summary>
        ''' The order of appends is the field layout of the request line: 28 filter values and then
        ''' the login key value, 29 in all, with 28 '|' separators between them. A Nothing value
        ''' appends no text, so its field is empty but the separators keep every later field in its
        ''' position; for example, with Token Nothing, BuySellIndicator is still the twelfth field.
        ''' Reordering or dropping an append shifts every later field for whatever parses this line.
        ''' </summary>
        Public Overrides Function ToString() As String
            mobjStringBuilder.Append(RequestScreenID)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Exchange)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Market)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Segment)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Symbol)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Series)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(InstrumentType)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(ExpiryDate)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(StrikePrice)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(OptionType)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Token)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(BuySellIndicator)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(SelectedBackOfficeID)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(AdminUsID)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(IntraDay)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Group)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(BookType)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Aggregate)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(Status)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(OrderNumber)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(TRNumber)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(StartTime)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(EndTime)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(BroughtForward)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(CarryForward)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(DaysPosition)
            mobjStringBuilder.Append("|")
            mobjStringBuilder.Append(ShowOnlyRejectedOrders)
            mobjStringBuilder.Append("|")
            ' CompressionMode is the last filter value; the separator after it keeps the login key
            ' as a field of its own.
            mobjStringBuilder.Append(CompressionMode)
            mobjStringBuilder.Append("|")
            ' The login key is always the final field, taken from gobjUtilityLoginDetails at the
            ' time of the call rather than stored in the request.
            mobjStringBuilder.Append(gobjUtilityLoginDetails.LoginKeyValue)
            Return mobjStringBuilder.ToString
        End Function
    End Class

    ''' <summary>
    ''' Holds connection settings for one connection type; the private fields keep the values last
    ''' read or set, while the file used is chosen by the name passed to ReadPorts or SavePorts and
    ''' is not kept in the object.
    ''' </summary>
    Public Class ConnPorts

#Region "Private/Protected Variables"

        ''' <summary>
        ''' File names are relative to Application.StartupPath; LAN and any unrecognised connection
        ''' type both end up at "ports.txt".
        ''' </summary>
        Private Const FILENAME_PORTS As String = "ports.txt"
        Private Const LAN_PORTS As String = "ports.txt"
        Private Const INTERNET_PORTS As String = "Iports.txt"
        Private Const LEASE_PORTS As String = "Lports.txt"
        Private Const DR_PORTS As String = "DRports.txt"


        ''' <summary>
        ''' These are the keys as they appear left of '=' in the file; ReadPorts compares against
        ''' them after trimming and upper-casing, so the file may use any case.
        ''' </summary>
        Private Const PORTS_CONNECTIONMODE As String = "CONNECTIONMODE"
        Private Const PORTS_BROADCASTMODE As String = "BROADCASTMODE"
        Private Const PORTS_BROADCAST_SERVERIP As String = "BROADCASTSERVERIP"
        Private Const PORTS_BROADCAST_RECEIVEIP As String = "BROADCASTRECEIVEIP"
        Private Const PORTS_INTERACTIVEIP As String = "INTERACTIVEIP"
        Private Const PORTS_BROADCAST_OVERHTTP As String = "BROADCASTOVERHTTP"

        Private mstrConnectionMode As String
        Private mstrBroadcastMode As String
        Private mstrBroadcastServerIP As String
        Private mstrBroadcastReceiveIP As String
        Private mstrInteractiveIP As String
        ''' <summary>
        ''' Stored as a Boolean but written to the file as Constants.General.YESNO_N or YESNO_Y.
        ''' </summary>
        Private mblnBroadcastOverHTTP As Boolean
#End Region

#Region "Public Properties"
        ''' <summary>
        ''' Setting these properties only changes the fields; nothing reaches the file until
        ''' SavePorts is called.
        ''' </summary>
        Property ConnectionMode() As String
            Get
                Return Me.mstrConnectionMode
            End Get
            Set(ByVal Value As String)
                Me.mstrConnectionMode = Value
            End Set
        End Property

        Property BroadcastMode() As String
            Get
                Return Me.mstrBroadcastMode
            End Get
            Set(ByVal Value As String)
                Me.mstrBroadcastMode = Value
            End Set
        End Property

        Property BroadcastServerIP() As String
            Get
                Return Me.mstrBroadcastServerIP
            End Get
            Set(ByVal Value As String)
                Me.mstrBroadcastServerIP = Value
            End Set
        End Property

        Property BroadcastReceiveIP() As String
            Get
                Return Me.mstrBroadcastReceiveIP
            End Get
            Set(ByVal Value As String)
                Me.mstrBroadcastReceiveIP = Value
            End Set
        End Property

        Property InteractiveIP() As String
            Get
                Return Me.mstrInteractiveIP
            End Get
            Set(ByVal Value As String)
                Me.mstrInteractiveIP = Value
            End Set
        End Property

        Property BroadCastOverHTTP() As Boolean
            Get
                Return Me.mblnBroadcastOverHTTP
            End Get
            Set(ByVal Value As Boolean)
                Me.mblnBroadcastOverHTTP = Value
            End Set
        End Property

#End Region

#Region "Friend Methods"
        ''' <summary>
        ''' Sets Default Values 
        ''' </summary>
        Public Sub InitializeValues()
            ' ReadPorts calls this first, so any key absent from the file ends up empty or False
            ' instead of keeping a value from an earlier read.
            Me.mstrConnectionMode = ""
            Me.mstrBroadcastReceiveIP = ""
            Me.mstrBroadcastServerIP = ""
            Me.mstrInteractiveIP = ""
            Me.mstrBroadcastMode = ""
            Me.mblnBroadcastOverHTTP = False
        End Sub

        Public Sub ReadPorts(ByVal pstrFilename As String)
            Dim objPortFile As IO.StreamReader = Nothing
            Dim strLine As String
            Dim cstrSplitCharacter As String
            Dim cszValues() As String
            Dim strExchangeToRead As String

            cstrSplitCharacter = "="
            Dim stackReadPorts As StackTrace = New StackTrace()

            Try

                ' Matching is exact and case-sensitive, so "lan" or "Internet" fall to the Else
                ' branch and read ports.txt. SavePorts uses the same mapping, so a read and a save
                ' with the same name touch the same file.
                If pstrFilename = "LAN" Then
                    strExchangeToRead = "ports.txt"
                ElseIf pstrFilename = "INTERNET" Then
                    strExchangeToRead = INTERNET_PORTS
                ElseIf pstrFilename = "LEASED LINE" Then
                    strExchangeToRead = LEASE_PORTS
                ElseIf pstrFilename = "DR" Then
                    strExchangeToRead = DR_PORTS
                Else
                    strExchangeToRead = "ports.txt"
                End If
                Me.InitializeValues()

                ' A missing file is only logged; the settings then stay at the reset values from
                ' InitializeValues.
                If IO.File.Exists(Application.StartupPath & "\" & strExchangeToRead) = True Then
                    objPortFile = New IO.StreamReader(Application.StartupPath & "\" & strExchangeToRead)
                    strLine = objPortFile.ReadLine
                    Logger.WriteLog("Current File Selection " & strExchangeToRead)
                    Logger.WriteLog("Started Reading Ports.txt " & strLine)
                    While Not (strLine Is Nothing)
                        ' Splitting on '=' means a value that itself contains '=' gives three or
                        ' more pieces, and the length check below then skips the line, as it does
                        ' blank lines and lines without '='.
                        cszValues = strLine.Split(cstrSplitCharacter)
                        Logger.WriteLog("Reading Ports.txt " & strLine)
                        ' Example: "connectionmode = lan " gives key "CONNECTIONMODE" and value
                        ' "LAN". Only this key's value is trimmed and upper-cased; the other
                        ' values are stored exactly as written, spaces included.
                        If cszValues.Length = 2 Then
                            cszValues(0) = cszValues(0).Trim().ToUpper()
                            ' Unknown keys are ignored, and a key repeated later in the file
                            ' overwrites the earlier value.
                            Select Case cszValues(0)
                                Case PORTS_CONNECTIONMODE
                                    Me.mstrConnectionMode = cszValues(1).Trim().ToUpper()
                                Case PORTS_BROADCAST_RECEIVEIP
                                    Me.mstrBroadcastReceiveIP = cszValues(1)
                                Case PORTS_BROADCAST_SERVERIP
                                    Me.mstrBroadcastServerIP = cszValues(1)
                                Case PORTS_INTERACTIVEIP
                                    Me.mstrInteractiveIP = cszValues(1)
                                Case PORTS_BROADCASTMODE
                                    Me.mstrBroadcastMode = cszValues(1)
                                Case PORTS_BROADCAST_OVERHTTP
                                    ' Only a value equal to YESNO_N after upper-casing turns the
                                    ' flag off; any other text, including an empty value, turns it
                                    ' on.
                                    If cszValues(1).ToUpper() = Constants.General.YESNO_N Then
                                        Me.mblnBroadcastOverHTTP = False
                                    Else
                                        Me.mblnBroadcastOverHTTP = True
                                    End If
                            End Select
                        End If
                        strLine = objPortFile.ReadLine
                    End While
                Else
                    Logger.WriteLog("Error in Read Port. File not found." & Application.StartupPath & "\" & strExchangeToRead)
                End If
            Catch Exc As Exception
                Logger.WriteLog("Error in ReadPorts : " & Exc.Message)
            Finally
                ' The reader is closed whether the loop finishes, throws, or the file was never
                ' opened.
                If Not objPortFile Is Nothing Then
                    objPortFile.Close()
                    objPortFile = Nothing
                End If
            End Try
        End Sub

        Public Sub SavePorts(ByVal pstrFilename As String)
            Dim strExchangeToRead As String
            ' Uses the same name-to-file mapping as ReadPorts, so settings saved under a name are
            ' read back under that name.
            If pstrFilename = "LAN" Then
                strExchangeToRead = "ports.txt"
            ElseIf pstrFilename = "INTERNET" Then
                strExchangeToRead = INTERNET_PORTS
            ElseIf pstrFilename = "LEASED LINE" Then
                strExchangeToRead = LEASE_PORTS
            ElseIf pstrFilename = "DR" Then
                strExchangeToRead = DR_PORTS
            Else
                strExchangeToRead = "ports.txt"
            End If

            Dim objPortFile As IO.StreamWriter = Nothing

            Try
                If IO.File.Exists(Application.StartupPath & "\" & strExchangeToRead) = True Then
                    ' Clears attributes such as read-only so the StreamWriter below can overwrite
                    ' the file.
                    IO.File.SetAttributes(Application.StartupPath & "\" & strExchangeToRead, IO.FileAttributes.Normal)
                End If

                ' StreamWriter replaces the whole file, so any extra lines it held before are
                ' lost; only the six keys below are written.
                objPortFile = New IO.StreamWriter(Application.StartupPath & "\" & strExchangeToRead)
                ' Values are written without trimming or escaping, so a value holding '=' is
                ' skipped when ReadPorts reads it back. Write order does not matter to ReadPorts,
                ' which matches lines by key.
                objPortFile.WriteLine(PORTS_CONNECTIONMODE & "=" & Me.mstrConnectionMode)
                objPortFile.WriteLine(PORTS_BROADCAST_SERVERIP & "=" & Me.mstrBroadcastServerIP)
                objPortFile.WriteLine(PORTS_BROADCAST_RECEIVEIP & "=" & Me.mstrBroadcastReceiveIP)
                objPortFile.WriteLine(PORTS_INTERACTIVEIP & "=" & Me.mstrInteractiveIP)
                objPortFile.WriteLine(PORTS_BROADCASTMODE & "=" & Me.mstrBroadcastMode)
                ' The flag is written as YESNO_N or YESNO_Y so that ReadPorts maps it back to the
                ' same Boolean.
                If Me.mblnBroadcastOverHTTP = False Then
                    objPortFile.WriteLine(PORTS_BROADCAST_OVERHTTP & "=" & Constants.General.YESNO_N)
                Else
                    objPortFile.WriteLine(PORTS_BROADCAST_OVERHTTP & "=" & Constants.General.YESNO_Y)
                End If
            Catch Exc As Exception
                ' Failures such as an unwritable folder are only logged; the caller gets no
                ' signal.
                Logger.WriteLog("Error in SavePorts : " & Exc.Message)
            Finally
                ' Close also flushes the buffered lines; without it the file could be left empty.
                If Not objPortFile Is Nothing Then
                    objPortFile.Close()
                End If
            End Try
        End Sub
#End Region

    End Class

#End Region
End Module
