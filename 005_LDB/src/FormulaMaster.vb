''' <summary>
''' One-based column positions for a formula row, where SIZE equals RowState, so 8.
''' </summary>
Enum FormulaMaster As Integer
    ID = 1
    BackOfficeId
    FormulaName
    Formula
    NoOfLegs
    CreatedBy
    CreatedAt
    RowState
    SIZE = RowState
End Enum
