''' <summary>
''' Maps operator symbols and named functions to Element results during expression evaluation. A
''' Hashtable filled in the constructor records each named function's operand count. GetOperandCount
''' exposes that count so a caller knows how many operands to pop before calling Execute. Execute
''' sends the six arithmetic symbols to BinaryOperation and the table's names to their own handlers.
''' It passes the evaluation context along so variable operands can be resolved against it.
''' </summary>
Public Class FunctionFactory
    ''' <summary>
    ''' Maps each function name to its operand count; names must match exactly, as a default
    ''' Hashtable compares keys case-sensitively.
    ''' </summary>
    Private mobjFunctions As Hashtable = New Hashtable()
    Public Sub New()
        mobjFunctions.Add("FUNC1", 2)
        mobjFunctions.Add("FUNC2", 3)
    End Sub
    Public Function GetOperandCount(ByVal pstrFunctionName As String) As Integer
        If (mobjFunctions.ContainsKey(pstrFunctionName)) Then
            GetOperandCount = CInt(mobjFunctions.Item(pstrFunctionName))
        Else
            ' Unknown names, including the arithmetic symbols, report -1 rather than raising an
            ' error.
            GetOperandCount = -1
        End If
    End Function
    Public Function Execute(ByVal pstrOperator As String, ByRef pobjOperands() As Object, _
        ByRef pobjEvaluationContext As EvaluationContext) As Element
        ' Stays Nothing when the operator is neither an arithmetic symbol nor a table entry.
        Execute = Nothing
        If ("+-*/%^".IndexOf(pstrOperator) >= 0) Then
            Execute = BinaryOperation(pstrOperator, pobjOperands(0), pobjOperands(1), pobjEvaluationContext)
        ElseIf (mobjFunctions.ContainsKey(pstrOperator)) Then
            ' Operand array positions follow the counts in the table: two for FUNC1, three for
            ' FUNC2.
            If pstrOperator = "FUNC1" Then
                Execute = Func1(pobjOperands(0), pobjOperands(1), pobjEvaluationContext)
            ElseIf pstrOperator = "FUNC2" Then
                Execute = Func2(pobjOperands(0), pobjOperands(1), pobjOperands(2), pobjEvaluationContext)
            End If
        End If
    End Function
    Private Shared Function BinaryOperation(ByVal pstrOperator As String, _
        ByRef pobjOperand1 As Element, ByRef pobjOperand2 As Element, _
        ByRef pobjEvaluationContext As EvaluationContext) As Element
        Dim lobjElement1 As Element = Nothing
        Dim lobjElement2 As Element = Nothing
        Dim lobjResult As Element = Nothing
        ' Variable operands are replaced by a new Element built from the evaluation context;
        ' literal operands are used as they are.
        If (pobjOperand1.IsVariable) Then
            lobjElement1 = New Element(pobjOperand1, pobjEvaluationContext)
        Else
            lobjElement1 = pobjOperand1
        End If
        If (pobjOperand2.IsVariable) Then
            lobjElement2 = New Element(pobjOperand2, pobjEvaluationContext)
        Else
            lobjElement2 = pobjOperand2
        End If
        ' Division always takes the Double path, so 7 / 2 gives 3.5 instead of an integer
        ' quotient, and any Double operand promotes the whole operation.
        If (lobjElement1.IsDouble() Or lobjElement2.IsDouble() Or pstrOperator = "/") Then
            Dim ldblValue1, ldblValue2 As Double
            If (lobjElement1.IsDouble) Then
                ldblValue1 = lobjElement1.DoubleValue()
            Else
                ldblValue1 = lobjElement1.LongValue()
            End If
            If (lobjElement2.IsDouble) Then
                ldblValue2 = lobjElement2.DoubleValue()
            Else
                ldblValue2 = lobjElement2.LongValue()
            End If
            If (pstrOperator = "+") Then
                lobjResult = New Element(ldblValue1 + ldblValue2)
            ElseIf (pstrOperator = "-") Then
                lobjResult = New Element(ldblValue1 - ldblValue2)
            ElseIf (pstrOperator = "*") Then
                lobjResult = New Element(ldblValue1 * ldblValue2)
            ElseIf (pstrOperator = "/") Then
                ' A zero divisor yields a Long zero element instead of infinity or an exception.
                If ldblValue2 <> 0 Then
                    lobjResult = New Element(ldblValue1 / ldblValue2)
                Else
                    lobjResult = New Element(0L)
                End If
            ElseIf (pstrOperator = "%") Then
                lobjResult = New Element(ldblValue1 Mod ldblValue2)
            ElseIf (pstrOperator = "^") Then
                lobjResult = New Element(ldblValue1 ^ ldblValue2)
            End If
        Else
            ' Both operands are integral here, and "/" never reaches this branch.
            Dim llngValue1, llngValue2 As Long
            llngValue1 = lobjElement1.LongValue
            llngValue2 = lobjElement2.LongValue
            If (pstrOperator = "+") Then
                lobjResult = New Element(llngValue1 + llngValue2)
            ElseIf (pstrOperator = "-") Then
                lobjResult = New Element(llngValue1 - llngValue2)
            ElseIf (pstrOperator = "*") Then
                lobjResult = New Element(llngValue1 * llngValue2)
            ElseIf (pstrOperator = "%") Then
                lobjResult = New Element(llngValue1 Mod llngValue2)
            ElseIf (pstrOperator = "^") Then
                lobjResult = New Element(llngValue1 ^ llngValue2)
            End If
        End If
        BinaryOperation = lobjResult
    End Function
    Private Shared Function Func1(ByRef pobjOperand1 As Element, ByRef pobjOperand2 As Element, _
        ByRef pobjEvaluationContext As EvaluationContext) As Element
        Func1 = Nothing
    End Function
    Private Shared Function Func2(ByRef pobjOperand1 As Element, ByRef pobjOperand2 As Element, _
        ByRef pobjOperand3 As Element, ByRef pobjEvaluationContext As EvaluationContext) As Element
        Func2 = Nothing
    End Function
End Class
