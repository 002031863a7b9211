' Holds one quote row for the ticker as strings, fills it from a positional string array through
' AssignData, and builds the pieces Ticker draws. The up, down and no-change arrow characters come
' from code points in Constants.Ticker; PlusMinus picks among them, and Ticker's colour choice
' uses the same field.
Option Explicit On
Imports Constants.Ticker
Public Class clsTickerData
    ''' <summary>
    ''' Every field starts as an empty string, so any piece AssignData never sets shows as blank.
    ''' </summary>
    Public LogTime As String = ""
    Public Symbol As String = ""
    Public Series As String = ""
    Public InstName As String = ""
    Public ExpDate As String = ""
    Public StrickPrice As String = ""
    Public OptionType As String = ""
    Public LTQ As String = ""
    Public LTP As String = ""
    Public PlusMinus As String = ""
    Private UpChar As Char = ChrW(UP_CHAR_INTERGER)
    Private DownChar As Char = ChrW(DOWN_CHAR_INTEGER)
    Private NoChangeChar As Char = ChrW(NOCHANGE_CHAR_INTEGER)

    ''' <summary>
    ''' Index of each field in the array given to AssignData; here StrickPrice comes before ExpDate,
    ''' unlike the field order above.
    ''' </summary>
    Public Enum DataPosition
        LogTime = 0
        Symbol = 1
        Series = 2
        InstName = 3
        StrickPrice = 4
        ExpDate = 5
        OptionType = 6
        LTQ = 7
        LTP = 8
        PlusMinus = 9
    End Enum
    ''' <summary>
    ''' "+" gives the up character, "-" the down one, and any other value, including empty, the
    ''' no-change one; each is followed by a space.
    ''' </summary>
    Public ReadOnly Property DisplayArrow() As String
        Get
            Select Case Me.PlusMinus
                Case "+"
                    Return UpChar & " "
                Case "-"
                    Return DownChar & " "
                Case Else
                    Return NoChangeChar & " "
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Rows with a non-empty InstName read as InstName Symbol ExpDate StrickPrice OptionType, and
    ''' others as Symbol Series, with LTQ and LTP appended, all space separated. Example: Symbol
    ''' "A", Series "S", LTQ "10" and LTP "5.5" give "A S 10 5.5".
    ''' </summary>
    Public ReadOnly Property DisplayString() As String
        Get
            Dim strToShow As String = ""
            If Not Me.InstName = "" Then
                strToShow &= Me.InstName & " " & Me.Symbol & " " & Me.ExpDate & " " & Me.StrickPrice & " " & Me.OptionType
            Else
                strToShow &= Me.Symbol & " " & Me.Series
            End If
            strToShow &= " " & Me.LTQ & " " & Me.LTP
            Return strToShow
        End Get
    End Property
    Public ReadOnly Property DisplaySymbol() As String
        Get
            Dim strToShow As String = ""
            If Not Me.InstName = "" Then
                strToShow &= Me.InstName & " " & Me.Symbol & " " & Me.ExpDate & " " & Me.StrickPrice & " " & Me.OptionType
            Else
                strToShow &= Me.Symbol & " " & Me.Series
            End If
            Return strToShow
        End Get
    End Property
    ''' <summary>
    ''' The leading space separates the value from the text drawn just before it in Ticker.
    ''' </summary>
    Public ReadOnly Property DisplayLTQ() As String
        Get
            Return " " & Me.LTQ
        End Get
    End Property
    Public ReadOnly Property DisplayLTP() As String
        Get
            Return " " & Me.LTP
        End Get
    End Property
    ''' <summary>
    ''' Null or empty arrays change nothing. Each index from 0 to 9 sets its field, extra elements
    ''' are ignored, and a shorter array leaves the remaining fields as they were. Example: a
    ''' 9-element array sets everything but PlusMinus, so a fresh instance shows the no-change
    ''' arrow.
    ''' </summary>
    Public WriteOnly Property AssignData() As String()
        Set(ByVal arr_Data As String())
            If Not arr_Data Is Nothing AndAlso arr_Data.Length > 0 Then
                Dim iLoop As Integer
                For iLoop = 0 To arr_Data.Length - 1
                    Select Case iLoop
                        Case DataPosition.LogTime
                            Me.LogTime = arr_Data(DataPosition.LogTime)
                        Case DataPosition.Symbol
                            Me.Symbol = arr_Data(DataPosition.Symbol)
                        Case DataPosition.Series
                            Me.Series = arr_Data(DataPosition.Series)
                        Case DataPosition.InstName
                            Me.InstName = arr_Data(DataPosition.InstName)
                        Case DataPosition.StrickPrice
                            Me.StrickPrice = arr_Data(DataPosition.StrickPrice)
                        Case DataPosition.ExpDate
                            Me.ExpDate = arr_Data(DataPosition.ExpDate)
                        Case DataPosition.OptionType
                            Me.OptionType = arr_Data(DataPosition.OptionType)
                        Case DataPosition.LTQ
                            Me.LTQ = arr_Data(DataPosition.LTQ)
                        Case DataPosition.LTP
                            Me.LTP = arr_Data(DataPosition.LTP)
                        Case DataPosition.PlusMinus
                            Me.PlusMinus = arr_Data(DataPosition.PlusMinus)
                    End Select
                Next
            End If
        End Set
    End Property
End Class
