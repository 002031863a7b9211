' Turns a fired alert into display text. The constructor takes every field as a string and stores
' it in the properties. Header gives the symbol banner, and Condition writes the rule from the
' price type, comparison type and value. Key trims the leading identifier off the stored
' caret-separated key, which has the same layout UserAlert.ToString builds.
Imports Constants.UserAlertDetailBean

Public Class UserAlertHitNotification

#Region "Variables"
    Private mstrKey As String
#End Region

#Region "Constructor"
    Public Sub New(ByVal pstrAlertId As String, ByVal pstrPriceType As String, ByVal pstrType As String, _
                   ByVal pstrValueType As String, ByVal pstrValue As String, ByVal pstrValueHit As String, _
                   ByVal pstrTotalCount As String, ByVal pstrNoOfTimesHit As String, _
                   ByVal pstrLastHitAs As String, ByVal pstrRemarks As String, ByVal pstrKey As String, ByVal pstrSymbol As String)

        AlertID = pstrAlertId
        PriceType = pstrPriceType
        ' Type and LastHitAt are typed, so their strings are converted on assignment; text that is
        ' not a number or a date throws from the constructor.
        Type = pstrType
        ValueType = pstrValueType
        Value = pstrValue
        ValueHit = pstrValueHit
        TotalCount = pstrTotalCount
        NoOfTimesHit = pstrNoOfTimesHit
        LastHitAt = pstrLastHitAs
        Remarks = pstrRemarks
        mstrKey = pstrKey
        Symbol = pstrSymbol

    End Sub
#End Region

#Region "Properties"
    Public Property AlertID As String
    Public Property PriceType As String
    Public Property Type As Integer = -1
    Public Property ValueType As String
    Public Property Value As String
    Public Property ValueHit As String
    Public Property TotalCount As String
    Public Property NoOfTimesHit As String
    Public Property LastHitAt As Date
    Public Property Remarks As String
    Public Property Symbol As String = ""

    Public ReadOnly Property Key() As String
        Get
            Try
                Dim strKey As String = ""
                Dim arr() As String

                arr = mstrKey.Split("^"c)
                ' The first part is compared as a number, so "60^1^2^345" yields "1^2^345" and
                ' "69^7" yields an empty string; a non-numeric first part or a missing key throws,
                ' and the Catch returns empty.
                If arr(0) = 60 Then
                    strKey = String.Join("^", arr, 1, arr.Length - 1)
                End If
                Return strKey
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property
#End Region

#Region "Functions"
    Public Function Header() As String
        Dim mstrHeader As New System.Text.StringBuilder
        mstrHeader.Append("ALERT : ")

        mstrHeader.Append(Symbol)

        Return mstrHeader.ToString
    End Function

    Public Function Condition() As String

        Dim mstrCondition As New System.Text.StringBuilder

        mstrCondition.Append(GetPriceTypeName(PriceType))
        mstrCondition.Append(GetTypeValue(Type))
        mstrCondition.Append(" ")
        mstrCondition.Append(Value)
        ' The percent sign is added only for the percentage value type; other types print the
        ' value bare.
        If ValueType = VALUE_TYPE_PERCENTAGE Then
            mstrCondition.Append("%")
        End If
        Return mstrCondition.ToString
    End Function
#End Region
End Class
