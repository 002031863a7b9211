''' <summary>An equity security from the masters Securities table.</summary>
<Serializable()> _
Public Class SecurityBase
    Implements IScript

    Public Property Id As Long Implements IScript.Id
    Public Property Token As Long Implements IScript.Token
    Public Property Symbol As String = "" Implements IScript.Symbol
    Public Property Name As String = "" Implements IScript.Name
    Public Property ExchangeId As Integer Implements IScript.ExchangeId
    Public Property MarketId As Integer Implements IScript.MarketId
    Public Property defaultDQ As String = "" Implements IScript.defaultDQ
    Public Property defaultQTY As String = "" Implements IScript.defaultQTY
    Public Property defaultPrice As String = "" Implements IScript.defaultPrice
    Public Property defaultProtPer As String = "" Implements IScript.defaultProtPer
    Public Property IsDefaultOrdSettings As Boolean Implements IScript.IsDefaultOrdSettings

    Public Property Series As String = ""
    Public Property CompanyName As String = ""
    Public Property ISIN As String = ""
    Public Property BoardLotQuantity As Long Implements IScript.BoardLotQuantity
    Public Property TickSize As Long
    ''' <summary>Digits after the decimal point in the security's prices.</summary>
    Public Property DecimalLocator As Integer = 2 Implements IScript.DecimalLocator

    Public Overrides Function ToString() As String
        Return Symbol
    End Function
End Class

''' <summary>A Securities row with both exchanges' codes, as the SQL Server masters give it.</summary>
<Serializable()> _
Public Class Security
    Inherits SecurityBase

    Public Property NSEToken As Long
    Public Property NSEBoardLotQuantity As Long
    Public Property NSETickSize As Long
    Public Property ZALVITROToken As Long
    Public Property ZALVITROBoardLotQuantity As Long
    Public Property ZALVITROTickSize As Long
    Public Property ZALVITROScriptId As String = ""
    Public Property ZALVITROScriptName As String = ""
    Public Property ZALVITROGroupName As String = ""
    Public Property ZALVITROScripCode As String = ""
End Class

''' <summary>An NSE equity security.</summary>
<Serializable()> _
Public Class NSESecurity
    Inherits SecurityBase

    ''' <summary>The graded-surveillance stage of the scrip, blank or NA when none.</summary>
    Public Property NSCIssueRate As String = ""
End Class

''' <summary>A ZALVITRO equity security: its token is the scrip code.</summary>
<Serializable()> _
Public Class ZALVITROSecurity
    Inherits SecurityBase

    Public Property Group As String = ""
    ''' <summary>A notice shown before an order on this scrip.</summary>
    Public Property Message As String = ""
End Class
