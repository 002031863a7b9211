''' <summary>
''' One-based column positions for an edited formula row, where SIZE equals RowState, so 7.
''' </summary>
Enum EditFormulaMaster As Integer
    Id = 1
    BackOfficeId
    FormulaName
    Formula
    NoOfLegs
    LastUpdatedBy
    RowState
    SIZE = RowState
End Enum
