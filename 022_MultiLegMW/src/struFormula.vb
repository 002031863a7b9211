''' <summary>
''' Plain data holder for one formula's id, name, text, user and description.
''' </summary>
Public Class struFormula
    Public intFormulaId As Integer
    Public strFormulaName As String
    Public strFormula As String
    Public strUser As String
    Public strFormulaDesc As String
End Class
