''' <summary>One stored formula of the formula master: a name, its text over leg variables and its leg count.</summary>
Public Class FormulaData
    ''' <summary>-1 for a formula not yet stored.</summary>
    Public Property Id As Integer = -1
    Public Property FormulaName As String = ""
    Public Property Formula As String = ""
    Public Property NoOfLegs As Integer
    Public Property BackOfficeId As String = ""
    Public Property CreatedBy As Integer
End Class
