''' <summary>
''' The legs of one grid row as formula variables: "n.Field" is field Field (a name of
''' MWRef.FieldNames, or a field number) of the record on leg n.
''' </summary>
Public Class EvaluationContext
    ''' <summary>
    ''' Maps a leg number to that leg's MWRef. The keys are boxed Integers, so a lookup must also
    ''' use an Integer key, as GetVarValue does.
    ''' </summary>
    Private mobjLegs As New Hashtable

    Public Sub SetLeg(ByVal pintLeg As Integer, ByVal pobjMWRef As MWRef)
        ' Setting the same leg again replaces its earlier MWRef.
        mobjLegs(pintLeg) = pobjMWRef
    End Sub

    ''' <summary>The MWData the variable names, or Nothing for an unknown leg or field.</summary>
    Public Function GetVarValue(ByVal pstrName As String) As Object
        If pstrName Is Nothing Then Return Nothing
        Dim lintDot As Integer = pstrName.IndexOf(".")
        ' The leg part before the first dot must be non-empty, so ".Field" and names without a dot
        ' give Nothing.
        If lintDot <= 0 Then Return Nothing
        Dim lintLeg As Integer
        ' For "1.LastTradePrice" the leg is 1; a leg part that is not an integer gives Nothing.
        If Not Integer.TryParse(pstrName.Substring(0, lintDot).Trim, lintLeg) Then Return Nothing
        Dim lobjMWRef As MWRef = CType(mobjLegs(lintLeg), MWRef)
        If lobjMWRef Is Nothing OrElse lobjMWRef.MWDataArray Is Nothing Then Return Nothing
        ' FieldIndex resolves the text after the first dot. A negative result means an unknown
        ' field, and an index past the record's array also gives Nothing.
        Dim lintField As Integer = MWRef.FieldIndex(pstrName.Substring(lintDot + 1))
        If lintField < 0 OrElse lintField >= lobjMWRef.MWDataArray.Length Then Return Nothing
        Return lobjMWRef.MWDataArray(lintField)
    End Function
End Class

''' <summary>
''' One operand of a formula: a Long, a Double, or a variable resolved through an
''' EvaluationContext. A variable whose cell is missing or not a number counts as 0.
''' </summary>
Public Class Element
    ''' <summary>
    ''' Neither flag set means a Long element. The flags are fixed by whichever constructor was
    ''' used.
    ''' </summary>
    Private mblnIsVariable As Boolean
    Private mblnIsDouble As Boolean
    Private mlngValue As Long
    Private mdblValue As Double
    Private mstrName As String

    Public Sub New(ByVal plngValue As Long)
        mlngValue = plngValue
    End Sub

    Public Sub New(ByVal pdblValue As Double)
        mdblValue = pdblValue
        mblnIsDouble = True
    End Sub

    ''' <summary>A variable, named as in the formula text.</summary>
    Public Sub New(ByVal pstrVariable As String)
        mstrName = pstrVariable
        mblnIsVariable = True
    End Sub

    ''' <summary>The value of variable pobjVariable in pobjContext.</summary>
    Public Sub New(ByVal pobjVariable As Element, ByVal pobjContext As EvaluationContext)
        ' The result is a plain Double, not a variable. It stays 0 when there is no context, when
        ' the cell is missing or not MWData, or when its text does not parse. For example,
        ' "1,234.5" gives 1234.5, because NumberStyles.Any allows the invariant culture's
        ' thousands separator.
        Dim lobjData As MWData = Nothing
        If pobjContext IsNot Nothing Then lobjData = TryCast(pobjContext.GetVarValue(pobjVariable.VariableName), MWData)
        mblnIsDouble = True
        If lobjData IsNot Nothing Then
            Double.TryParse(lobjData.Value, Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, mdblValue)
        End If
    End Sub

    Public ReadOnly Property IsVariable() As Boolean
        Get
            Return mblnIsVariable
        End Get
    End Property

    Public ReadOnly Property VariableName() As String
        Get
            Return mstrName
        End Get
    End Property

    Public Function IsDouble() As Boolean
        Return mblnIsDouble
    End Function

    Public Function DoubleValue() As Double
        If mblnIsDouble Then Return mdblValue
        ' A Long element widens to Double without a cast.
        Return mlngValue
    End Function

    Public Function LongValue() As Long
        ' CLng rounds half to even, so 2.5 gives 2 and 3.5 gives 4.
        If mblnIsDouble Then Return CLng(mdblValue)
        Return mlngValue
    End Function
End Class

''' <summary>
''' Evaluates a set of formulas (one per formula column) for a row. Each formula is an infix
''' expression of numbers, leg variables ("0.LastTradePrice"), the operators + - * / % ^,
''' parentheses and the functions of FunctionFactory (NAME(a, b)). It is turned into postfix once,
''' here, and run through FunctionFactory for each row.
''' </summary>
Public Class Evaluator
    ''' <summary>
    ''' Holds one postfix list per formula, in the order given, or Nothing for a formula that failed
    ''' to parse.
    ''' </summary>
    Private marrPostfix() As ArrayList
    Private mobjFunctions As New FunctionFactory

    Public Sub New(ByVal parrFormulas() As String)
        ' An empty formula array gives ReDim to -1, a zero-length array. Check builds an instance
        ' this way only to reach ToPostfix.
        ReDim marrPostfix(parrFormulas.Length - 1)
        For lintIndex As Integer = 0 To parrFormulas.Length - 1
            Try
                marrPostfix(lintIndex) = ToPostfix(parrFormulas(lintIndex))
            Catch ex As Exception
                ' A bad formula is logged and left as Nothing, so the other formulas still parse;
                ' Evaluate later reports it as 0.
                Infrastructure.Logger.WriteLog("Invalid formula " & parrFormulas(lintIndex) & " : " & ex.Message)
                marrPostfix(lintIndex) = Nothing
            End Try
        Next
    End Sub

    ''' <summary>
    ''' What is wrong with a formula of pintLegs legs: bad syntax, or a variable naming another leg
    ''' or an unknown field. "" when it is sound.
    ''' </summary>
    Public Shared Function Check(ByVal pstrFormula As String, ByVal pintLegs As Integer) As String
        Dim lobjPostfix As ArrayList
        Try
            ' Syntax errors from ToPostfix come back as their exception message.
            lobjPostfix = New Evaluator(New String() {}).ToPostfix(pstrFormula)
        Catch ex As Exception
            Return ex.Message
        End Try
        ' Simulates Run's stack without values: each operand adds one, and each operator removes
        ' its operand count and adds one. For example, "1 + 2 * 3" becomes 1 2 3 * +, with depths
        ' 1, 2, 3, 2, 1.
        Dim lintDepth As Integer = 0
        Dim lobjFunctions As New FunctionFactory
        For Each lobjToken As Object In lobjPostfix
            If TypeOf lobjToken Is Element Then
                Dim lobjElement As Element = CType(lobjToken, Element)
                If lobjElement.IsVariable Then
                    Dim lstrName As String = lobjElement.VariableName
                    Dim lintDot As Integer = lstrName.IndexOf(".")
                    Dim lintLeg As Integer
                    ' Legs are numbered from 0, so with 2 legs "1.Bid" is accepted and "2.Bid" is
                    ' not. The field must also be known to MWRef.FieldIndex.
                    If lintDot <= 0 OrElse Not Integer.TryParse(lstrName.Substring(0, lintDot), lintLeg) OrElse lintLeg < 0 OrElse lintLeg >= pintLegs _
                        OrElse MWRef.FieldIndex(lstrName.Substring(lintDot + 1)) < 0 Then Return "Unknown variable " & lstrName
                End If
                lintDepth += 1
            Else
                Dim lstrOperator As String = CStr(lobjToken)
                ' Any of the six operator characters counts as binary here; any other name takes
                ' its count from FunctionFactory.
                Dim lintCount As Integer = If("+-*/%^".IndexOf(lstrOperator) >= 0, 2, lobjFunctions.GetOperandCount(lstrOperator))
                ' For example, "3 *" is 3 * in postfix, which reaches * at depth 1 and fails.
                If lintDepth < lintCount Then Return "Missing operand for " & lstrOperator
                lintDepth = lintDepth - lintCount + 1
            End If
        Next
        ' Depth 0 is a blank formula. More than 1 means operands were left over, such as a
        ' one-argument function called with two.
        If lintDepth <> 1 Then Return "The formula does not give one value"
        Return ""
    End Function

    ''' <summary>One result per formula; a blank or invalid formula gives 0.</summary>
    Public Function Evaluate(ByVal pobjContext As EvaluationContext) As Element()
        ' Every formula gets exactly one Element. A formula whose Run throws or gives Nothing is
        ' reported as Long 0.
        Dim larrResults(marrPostfix.Length - 1) As Element
        For lintIndex As Integer = 0 To marrPostfix.Length - 1
            Try
                larrResults(lintIndex) = Run(marrPostfix(lintIndex), pobjContext)
            Catch ex As Exception
                larrResults(lintIndex) = Nothing
            End Try
            If larrResults(lintIndex) Is Nothing Then larrResults(lintIndex) = New Element(0L)
        Next
        Return larrResults
    End Function

    Private Function Run(ByVal pobjPostfix As ArrayList, ByVal pobjContext As EvaluationContext) As Element
        ' A blank formula parses to an empty list, and an unparsed one is stored as Nothing. Both
        ' give Nothing here, which Evaluate turns into 0.
        If pobjPostfix Is Nothing OrElse pobjPostfix.Count = 0 Then Return Nothing
        Dim lobjStack As New ObjectStack
        For Each lobjToken As Object In pobjPostfix
            If TypeOf lobjToken Is Element Then
                ' Variables are pushed unresolved; a function receives them as Elements together
                ' with the context.
                lobjStack.Push(lobjToken)
            Else
                Dim lstrOperator As String = CStr(lobjToken)
                Dim lintCount As Integer = OperandCount(lstrOperator)
                If lobjStack.Count < lintCount Then Throw New InvalidOperationException("Missing operand for " & lstrOperator)
                Dim larrOperands() As Object = lobjStack.PopArray(lintCount)
                Dim lobjResult As Element = mobjFunctions.Execute(lstrOperator, larrOperands, pobjContext)
                ' A Nothing result from FunctionFactory counts as 0, so each operator still leaves
                ' exactly one value on the stack.
                If lobjResult Is Nothing Then lobjResult = New Element(0L)
                lobjStack.Push(lobjResult)
            End If
        Next
        If lobjStack.Count <> 1 Then Throw New InvalidOperationException("Formula does not reduce to one value")
        Dim lobjLast As Element = CType(lobjStack.Pop(), Element)
        ' A formula that is only a variable, such as "0.LastTradePrice", never reaches a function,
        ' so it is resolved here through the context.
        If lobjLast.IsVariable Then lobjLast = New Element(lobjLast, pobjContext)
        Return lobjLast
    End Function

    Private Function OperandCount(ByVal pstrOperator As String) As Integer
        ' The length test matters because IndexOf of an empty string is 0; without it, "" would
        ' count as a binary operator.
        If "+-*/%^".IndexOf(pstrOperator) >= 0 AndAlso pstrOperator.Length = 1 Then Return 2
        Return mobjFunctions.GetOperandCount(pstrOperator)
    End Function

    ''' <summary>
    ''' Returns 0 for "(" and function names, which ToPostfix uses to stop popping at them. ^ binds
    ''' tightest.
    ''' </summary>
    Private Shared Function Precedence(ByVal pstrOperator As String) As Integer
        Select Case pstrOperator
            Case "^" : Return 3
            Case "*", "/", "%" : Return 2
            Case "+", "-" : Return 1
        End Select
        Return 0
    End Function

    ''' <summary>Shunting-yard: infix text to a postfix list of Elements and operator names.</summary>
    Private Function ToPostfix(ByVal pstrFormula As String) As ArrayList
        Dim lobjOutput As New ArrayList
        Dim lobjOperators As New Stack
        If pstrFormula Is Nothing OrElse pstrFormula.Trim = "" Then Return lobjOutput
        Dim lintPos As Integer = 0
        ' True at the start and after "(", "," or an operator: the places where + or - is a sign,
        ' not a binary operator.
        Dim lblnExpectOperand As Boolean = True
        While lintPos < pstrFormula.Length
            Dim lchr As Char = pstrFormula(lintPos)
            If Char.IsWhiteSpace(lchr) Then
                lintPos += 1
            ElseIf Char.IsLetterOrDigit(lchr) OrElse lchr = "."c OrElse lchr = "_"c Then
                Dim lintStart As Integer = lintPos
                ' A word takes letters, digits, dots and underscores, so "0.LastTradePrice", "1.5"
                ' and "MAX" are each one word.
                While lintPos < pstrFormula.Length AndAlso (Char.IsLetterOrDigit(pstrFormula(lintPos)) OrElse pstrFormula(lintPos) = "."c OrElse pstrFormula(lintPos) = "_"c)
                    lintPos += 1
                End While
                Dim lstrWord As String = pstrFormula.Substring(lintStart, lintPos - lintStart)
                Dim lintNext As Integer = lintPos
                While lintNext < pstrFormula.Length AndAlso Char.IsWhiteSpace(pstrFormula(lintNext))
                    lintNext += 1
                End While
                Dim ldblNumber As Double
                ' A word followed by "(", with spaces allowed between, is a function call. Its
                ' name waits on the operator stack until its closing ")".
                If lintNext < pstrFormula.Length AndAlso pstrFormula(lintNext) = "("c Then
                    If mobjFunctions.GetOperandCount(lstrWord) < 0 Then Throw New ArgumentException("Unknown function " & lstrWord)
                    lobjOperators.Push(lstrWord)
                ElseIf Double.TryParse(lstrWord, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, ldblNumber) Then
                    ' The dot decides the element type, not the value: "10" gives Long 10, "10.0"
                    ' gives Double 10, and "1e3" gives Long 1000.
                    If lstrWord.Contains(".") Then
                        lobjOutput.Add(New Element(ldblNumber))
                    Else
                        lobjOutput.Add(New Element(CLng(ldblNumber)))
                    End If
                    lblnExpectOperand = False
                Else
                    ' Any other word is kept as a variable by name, without being looked up here.
                    lobjOutput.Add(New Element(lstrWord))
                    lblnExpectOperand = False
                End If
            ElseIf lchr = "("c Then
                lobjOperators.Push("(")
                lintPos += 1
                lblnExpectOperand = True
            ElseIf lchr = ","c OrElse lchr = ")"c Then
                ' A comma or ")" first outputs every operator back to the nearest "(", so each
                ' function argument is complete in the output before the next one starts.
                While lobjOperators.Count > 0 AndAlso CStr(lobjOperators.Peek) <> "("
                    lobjOutput.Add(lobjOperators.Pop())
                End While
                ' No "(" on the stack means the ")" or "," stands outside every parenthesis.
                If lobjOperators.Count = 0 Then Throw New ArgumentException("Unbalanced parentheses")
                If lchr = ")"c Then
                    lobjOperators.Pop()
                    ' After the "(" is removed, a function name directly beneath it is output, so
                    ' MAX(a, b) becomes a b MAX.
                    If lobjOperators.Count > 0 AndAlso Precedence(CStr(lobjOperators.Peek)) = 0 AndAlso CStr(lobjOperators.Peek) <> "(" Then
                        lobjOutput.Add(lobjOperators.Pop())
                    End If
                    lblnExpectOperand = False
                Else
                    lblnExpectOperand = True
                End If
                lintPos += 1
            ElseIf "+-*/%^".IndexOf(lchr) >= 0 Then
                Dim lstrOperator As String = lchr.ToString
                ' A sign where an operand is due: -x is read as 0 - x.
                If lblnExpectOperand AndAlso (lchr = "-"c OrElse lchr = "+"c) Then lobjOutput.Add(New Element(0L))
                ' Pops operators of higher precedence, and of equal precedence unless the new one
                ' is ^. So + - * / % group left to right and ^ groups right to left: "2^3^2" is
                ' 2^(3^2) = 512. Precedence above 0 stops the popping at "(" and at function
                ' names.
                While lobjOperators.Count > 0 AndAlso Precedence(CStr(lobjOperators.Peek)) > 0 AndAlso
                      (Precedence(CStr(lobjOperators.Peek)) > Precedence(lstrOperator) OrElse
                       (Precedence(CStr(lobjOperators.Peek)) = Precedence(lstrOperator) AndAlso lstrOperator <> "^"))
                    lobjOutput.Add(lobjOperators.Pop())
                End While
                lobjOperators.Push(lstrOperator)
                lblnExpectOperand = True
                lintPos += 1
            Else
                Throw New ArgumentException("Unexpected character " & lchr)
            End If
        End While
        While lobjOperators.Count > 0
            Dim lstrOperator As String = CStr(lobjOperators.Pop())
            ' A "(" still on the stack at the end was never closed.
            If lstrOperator = "(" Then Throw New ArgumentException("Unbalanced parentheses")
            lobjOutput.Add(lstrOperator)
        End While
        Return lobjOutput
    End Function
End Class
