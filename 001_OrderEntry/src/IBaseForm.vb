' Declares a form contract with a single value lookup by name, plus integer enums whose explicit
' values act as fixed positions or ids for menus, parameters, labelled menus, font settings and
' index message fields.
Imports System.Drawing
Imports System.Windows.Forms
Imports GUI

Public Interface IBaseForm

    Function GetValue(ByVal pstrName As String) As Object

End Interface

Enum MenuIndexes
    View = 3
    Admin = 4
    Employee = 5
    Tools = 6
    Window = 7
End Enum

Enum Parameter
    FormulaName = 0
    BackOfficeId = 1
    size = 2
End Enum
Enum LabelMenusIds
    Buy = 11
    Sell = 12
    Order = 44
    MBP = 58
    NetPosition = 46
    Trade = 45
    Margin = 43
    DP = 47
    DPTransfer = 157
    Bank = 124
    Help = 8
End Enum
Enum FontParameters
    FontFamilyName = 0
    FontSize = 1
    FontStyle = 2
End Enum
Enum IndicesConcise
    MessageIdentifier = 0
    IndexId = 1
    IndexValue = 2
    IndexChangeValue = 3
    Time = 4
End Enum
