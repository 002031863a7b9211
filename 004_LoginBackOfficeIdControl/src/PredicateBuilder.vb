' Builds Boolean filter expressions over T from constant seeds and combines them into a single
' lambda. True and False give seeds that accept or reject every item: chain And calls from True
' and Or calls from False. Or and And keep expr1's parameter and apply expr2 to it, so the result
' still takes one argument.
Imports System.Linq.Expressions


Public NotInheritable Class PredicateBuilder
    Private Sub New()
    End Sub
    Public Shared Function [True](Of T)() As Expression(Of Func(Of T, Boolean))
        Dim x = Expression.Parameter(GetType(T), "f")
        Return Expression.Lambda(Of Func(Of T, Boolean))(Expression.Constant(True, GetType(Boolean)), x)
    End Function
    Public Shared Function [False](Of T)() As Expression(Of Func(Of T, Boolean))
        Dim x = Expression.Parameter(GetType(T), "f")
        Return Expression.Lambda(Of Func(Of T, Boolean))(Expression.Constant(False, GetType(Boolean)), x)
    End Function
    Public Shared Function [Or](Of T)(ByVal expr1 As Expression(Of Func(Of T, Boolean)), ByVal expr2 As Expression(Of Func(Of T, Boolean))) As Expression(Of Func(Of T, Boolean))
        ' Invoke feeds expr1's parameter into expr2 instead of rewriting expr2's body. For
        ' example, False Or (x => x.A) gives f => False OrElse Invoke(x => x.A, f).
        Dim invokedExpr = Expression.Invoke(expr2, expr1.Parameters.Cast(Of Expression))
        Return Expression.Lambda(Of Func(Of T, Boolean))(Expression.OrElse(expr1.Body, invokedExpr), expr1.Parameters)
    End Function
    Public Shared Function [And](Of T)(ByVal expr1 As Expression(Of Func(Of T, Boolean)), ByVal expr2 As Expression(Of Func(Of T, Boolean))) As Expression(Of Func(Of T, Boolean))
        Dim invokedExpr = Expression.Invoke(expr2, expr1.Parameters.Cast(Of Expression))
        ' AndAlso evaluates expr2 only when expr1's body is true.
        Return Expression.Lambda(Of Func(Of T, Boolean))(Expression.AndAlso(expr1.Body, invokedExpr), expr1.Parameters)
    End Function
End Class
