Option Explicit On

''' <summary>
''' Screen ids of the search screens' lists; the list keeps its column settings under this id.
''' </summary>
Public Enum Enum_GreekScreenType
    CONTRACT_SEARCH = 3001
End Enum

''' <summary>
''' Values the contract screens pass when they dock their search panel.
''' </summary>
Module SearchScreenValues
    ''' <summary>Dock position of the search panel: the top, as the other screens pass 3.</summary>
    Public Const cintTop As Integer = 3
    ''' <summary>The title word after the exchange name.</summary>
    Public Const CustomMsg3 As String = "Search"
End Module
