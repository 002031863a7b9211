' A stand-in for the Jet OLE DB text driver's SQL: one SELECT, or SELECTs joined by UNION [ALL],
' over one delimited file each, with DISTINCT, TOP n, * or a list of columns and expressions
' (COUNT, MAX and MIN over all rows; UCASE, LCASE, TRIM, LTRIM, RTRIM, LEN), WHERE with
' = <> < > <= >=, [NOT] LIKE (% and _), IS [NOT] NULL, AND, OR, NOT, & and +, "?" parameters
' bound by position, and ORDER BY ... [ASC|DESC]. Text compares without regard to case, as in Jet.
' Other statements (DELETE, UPDATE...) are refused: the text files are read only here.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions

Friend NotInheritable Class TextQuery
    Private Enum TokenKind
        Identifier
        QuotedIdentifier
        Text
        Number
        Symbol
        Parameter
        EndOfText
    End Enum

    Private Structure Token
        Public Kind As TokenKind
        Public Value As String
        Public Overrides Function ToString() As String
            Return Value
        End Function
    End Structure

    ' ---- Expression tree ----
    Private MustInherit Class Expr
    End Class

    Private Class LiteralExpr
        Inherits Expr
        Public Value As Object
    End Class

    Private Class ColumnExpr
        Inherits Expr
        Public Name As String
    End Class

    Private Class ParameterExpr
        Inherits Expr
        Public Index As Integer
    End Class

    Private Class UnaryExpr
        Inherits Expr
        Public Op As String
        Public Operand As Expr
    End Class

    Private Class BinaryExpr
        Inherits Expr
        Public Op As String
        Public Left As Expr
        Public Right As Expr
    End Class

    Private Class LikeExpr
        Inherits Expr
        Public Value As Expr
        Public Pattern As Expr
        Public Negated As Boolean
    End Class

    Private Class IsNullExpr
        Inherits Expr
        Public Value As Expr
        Public Negated As Boolean
    End Class

    Private Class CallExpr
        Inherits Expr
        Public Name As String
        Public Args As New List(Of Expr)
        Public Star As Boolean
    End Class

    Private Class SelectItem
        Public Value As Expr
        Public Star As Boolean
        Public AliasName As String
    End Class

    Private Class OrderItem
        Public Value As Expr
        Public Descending As Boolean
    End Class

    Private Class SelectPart
        Public Distinct As Boolean
        Public Top As Integer = -1
        Public Items As New List(Of SelectItem)
        Public Table As String
        Public Where As Expr
    End Class

    Private ReadOnly mobjTokens As New List(Of Token)
    Private mintPosition As Integer
    Private mintParameterCount As Integer
    Private ReadOnly mobjParameters As List(Of Object)

    Private Sub New(ByVal pstrSql As String, ByVal pobjParameters As List(Of Object))
        Tokenize(pstrSql)
        mobjParameters = pobjParameters
    End Sub

    Public Shared Function Run(ByVal pstrSql As String, ByVal pstrFolder As String, ByVal pblnHeader As Boolean, ByVal pobjParameters As List(Of Object)) As DataTable
        Return New TextQuery(pstrSql, pobjParameters).Execute(pstrFolder, pblnHeader)
    End Function

    ' ---- Tokens ----
    Private Sub Tokenize(ByVal pstrSql As String)
        Dim i As Integer = 0
        Dim s As String = If(pstrSql, "")
        While i < s.Length
            Dim c As Char = s.Chars(i)
            If Char.IsWhiteSpace(c) Then
                i += 1
            ElseIf c = "["c Then
                Dim lobjName As New StringBuilder
                i += 1
                While i < s.Length
                    If s.Chars(i) = "]"c Then
                        If i + 1 < s.Length AndAlso s.Chars(i + 1) = "]"c Then
                            lobjName.Append("]"c)
                            i += 2
                            Continue While
                        End If
                        Exit While
                    End If
                    lobjName.Append(s.Chars(i))
                    i += 1
                End While
                If i >= s.Length Then Throw SyntaxError()
                i += 1
                Add(TokenKind.QuotedIdentifier, lobjName.ToString())
            ElseIf c = "'"c OrElse c = """"c Then
                Dim lobjText As New StringBuilder
                i += 1
                While True
                    If i >= s.Length Then Throw SyntaxError()
                    If s.Chars(i) = c Then
                        If i + 1 < s.Length AndAlso s.Chars(i + 1) = c Then
                            lobjText.Append(c)
                            i += 2
                            Continue While
                        End If
                        i += 1
                        Exit While
                    End If
                    lobjText.Append(s.Chars(i))
                    i += 1
                End While
                Add(TokenKind.Text, lobjText.ToString())
            ElseIf Char.IsDigit(c) Then
                Dim lintStart As Integer = i
                While i < s.Length AndAlso (Char.IsDigit(s.Chars(i)) OrElse s.Chars(i) = "."c)
                    i += 1
                End While
                Add(TokenKind.Number, s.Substring(lintStart, i - lintStart))
            ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                Dim lintStart As Integer = i
                While i < s.Length AndAlso (Char.IsLetterOrDigit(s.Chars(i)) OrElse s.Chars(i) = "_"c OrElse s.Chars(i) = "$"c)
                    i += 1
                End While
                Add(TokenKind.Identifier, s.Substring(lintStart, i - lintStart))
            ElseIf c = "?"c Then
                Add(TokenKind.Parameter, "?")
                i += 1
            Else
                Dim lstrTwo As String = If(i + 1 < s.Length, s.Substring(i, 2), "")
                If lstrTwo = "<>" OrElse lstrTwo = "<=" OrElse lstrTwo = ">=" OrElse lstrTwo = "!=" Then
                    Add(TokenKind.Symbol, lstrTwo)
                    i += 2
                ElseIf "=<>(),*&+-/.;".IndexOf(c) >= 0 Then
                    Add(TokenKind.Symbol, c.ToString())
                    i += 1
                Else
                    ' Characters outside this set, such as the \ and ^ operators or #...# date
                    ' literals that Jet SQL accepts, fail here with a syntax error.
                    Throw SyntaxError()
                End If
            End If
        End While
        Add(TokenKind.EndOfText, "")
    End Sub

    Private Sub Add(ByVal pobjKind As TokenKind, ByVal pstrValue As String)
        mobjTokens.Add(New Token With {.Kind = pobjKind, .Value = pstrValue})
    End Sub

    Private Shared Function SyntaxError() As Exception
        ' Errors here are InvalidOperationException or NotSupportedException with Jet-like
        ' messages, whereas the real provider raises OleDbException.
        Return New InvalidOperationException("Syntax error in query expression.")
    End Function

    Private ReadOnly Property Current() As Token
        Get
            Return mobjTokens(mintPosition)
        End Get
    End Property

    Private Function IsKeyword(ByVal pstrWord As String) As Boolean
        Return Current.Kind = TokenKind.Identifier AndAlso String.Equals(Current.Value, pstrWord, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Function AcceptKeyword(ByVal pstrWord As String) As Boolean
        If IsKeyword(pstrWord) Then
            mintPosition += 1
            Return True
        End If
        Return False
    End Function

    Private Sub ExpectKeyword(ByVal pstrWord As String)
        If Not AcceptKeyword(pstrWord) Then Throw SyntaxError()
    End Sub

    Private Function IsSymbol(ByVal pstrSymbol As String) As Boolean
        Return Current.Kind = TokenKind.Symbol AndAlso Current.Value = pstrSymbol
    End Function

    Private Function AcceptSymbol(ByVal pstrSymbol As String) As Boolean
        If IsSymbol(pstrSymbol) Then
            mintPosition += 1
            Return True
        End If
        Return False
    End Function

    Private Sub ExpectSymbol(ByVal pstrSymbol As String)
        If Not AcceptSymbol(pstrSymbol) Then Throw SyntaxError()
    End Sub

    ' ---- Statement ----
    Private Function Execute(ByVal pstrFolder As String, ByVal pblnHeader As Boolean) As DataTable
        If Not IsKeyword("SELECT") Then
            ' INSERT is refused here too, like UPDATE and DELETE, although the Jet text driver
            ' accepts INSERT to append rows to a text file.
            Throw New NotSupportedException("The text stand-in runs SELECT statements only; '" & Current.Value & "' is not supported on a text file.")
        End If
        Dim lobjParts As New List(Of SelectPart)
        Dim lobjUnionAll As New List(Of Boolean)
        lobjParts.Add(ParseSelect())
        While AcceptKeyword("UNION")
            lobjUnionAll.Add(AcceptKeyword("ALL"))
            lobjParts.Add(ParseSelect())
        End While
        Dim lobjOrder As New List(Of OrderItem)
        If AcceptKeyword("ORDER") Then
            ExpectKeyword("BY")
            Do
                Dim lobjItem As New OrderItem With {.Value = ParseExpression()}
                If AcceptKeyword("DESC") Then
                    lobjItem.Descending = True
                Else
                    AcceptKeyword("ASC")
                End If
                lobjOrder.Add(lobjItem)
            Loop While AcceptSymbol(",")
        End If
        AcceptSymbol(";")
        ' Clauses this reader does not parse, such as GROUP BY and HAVING, which Jet supports, end
        ' up here as leftover tokens and raise a syntax error.
        If Current.Kind <> TokenKind.EndOfText Then Throw SyntaxError()
        If mintParameterCount > If(mobjParameters Is Nothing, 0, mobjParameters.Count) Then
            Throw New InvalidOperationException("No value given for one or more required parameters.")
        End If

        If lobjParts.Count = 1 Then
            Return RunSelect(lobjParts(0), lobjOrder, pstrFolder, pblnHeader)
        End If

        ' UNION: each part on its own, rows joined, duplicates dropped unless ALL, then sorted
        ' by the result's columns.
        Dim lobjResult As DataTable = RunSelect(lobjParts(0), New List(Of OrderItem), pstrFolder, pblnHeader)
        For lintPart As Integer = 1 To lobjParts.Count - 1
            Dim lobjNext As DataTable = RunSelect(lobjParts(lintPart), New List(Of OrderItem), pstrFolder, pblnHeader)
            If lobjNext.Columns.Count <> lobjResult.Columns.Count Then
                Throw New InvalidOperationException("The number of columns in the two selected tables or queries of a union query do not match.")
            End If
            For Each lobjRow As DataRow In lobjNext.Rows
                lobjResult.Rows.Add(lobjRow.ItemArray)
            Next
            If Not lobjUnionAll(lintPart - 1) Then RemoveDuplicates(lobjResult)
        Next
        If lobjOrder.Count > 0 Then
            Dim lobjRows As New List(Of DataRow)(lobjResult.Select())
            Dim lobjKeys As New Dictionary(Of DataRow, Object())
            For Each lobjRow As DataRow In lobjRows
                lobjKeys(lobjRow) = lobjOrder.Select(Function(o) Evaluate(o.Value, lobjRow, Nothing)).ToArray()
            Next
            Dim lobjSorted As List(Of DataRow) = SortRows(lobjRows, lobjKeys, lobjOrder)
            Dim lobjCopy As DataTable = lobjResult.Clone()
            For Each lobjRow As DataRow In lobjSorted
                lobjCopy.Rows.Add(lobjRow.ItemArray)
            Next
            lobjResult = lobjCopy
        End If
        Return lobjResult
    End Function

    Private Function ParseSelect() As SelectPart
        ExpectKeyword("SELECT")
        Dim lobjPart As New SelectPart
        If AcceptKeyword("DISTINCT") OrElse AcceptKeyword("DISTINCTROW") Then
            ' DISTINCTROW is handled here as DISTINCT on the selected columns, whereas Jet ignores
            ' DISTINCTROW when the query reads only one table, so duplicate rows stay in its
            ' result.
            lobjPart.Distinct = True
        Else
            AcceptKeyword("ALL")
        End If
        If AcceptKeyword("TOP") Then
            If Current.Kind <> TokenKind.Number Then Throw SyntaxError()
            lobjPart.Top = Integer.Parse(Current.Value, CultureInfo.InvariantCulture)
            mintPosition += 1
        End If
        Do
            If AcceptSymbol("*") Then
                lobjPart.Items.Add(New SelectItem With {.Star = True})
            Else
                Dim lobjItem As New SelectItem With {.Value = ParseExpression()}
                If AcceptKeyword("AS") Then
                    lobjItem.AliasName = Current.Value
                    mintPosition += 1
                End If
                lobjPart.Items.Add(lobjItem)
            End If
        Loop While AcceptSymbol(",")
        ExpectKeyword("FROM")
        ' Only one file follows FROM, so a second table after a comma or a JOIN clause, which Jet
        ' accepts on text files, is left unread and the statement fails with a syntax error.
        lobjPart.Table = ParseTableName()
        If AcceptKeyword("WHERE") Then lobjPart.Where = ParseExpression()
        Return lobjPart
    End Function

    ' Users.txt, [Users.txt] or Users#txt all name the file Users.txt.
    Private Function ParseTableName() As String
        If Current.Kind <> TokenKind.Identifier AndAlso Current.Kind <> TokenKind.QuotedIdentifier Then Throw SyntaxError()
        Dim lobjName As New StringBuilder(Current.Value)
        mintPosition += 1
        While AcceptSymbol(".")
            lobjName.Append("."c).Append(Current.Value)
            mintPosition += 1
        End While
        Return lobjName.ToString().Replace("#"c, "."c)
    End Function

    ' ---- Expressions: OR < AND < NOT < comparison < & < + - < * / < unary < primary ----
    Private Function ParseExpression() As Expr
        Dim lobjLeft As Expr = ParseAnd()
        While AcceptKeyword("OR")
            lobjLeft = New BinaryExpr With {.Op = "OR", .Left = lobjLeft, .Right = ParseAnd()}
        End While
        Return lobjLeft
    End Function

    Private Function ParseAnd() As Expr
        Dim lobjLeft As Expr = ParseNot()
        While AcceptKeyword("AND")
            lobjLeft = New BinaryExpr With {.Op = "AND", .Left = lobjLeft, .Right = ParseNot()}
        End While
        Return lobjLeft
    End Function

    Private Function ParseNot() As Expr
        If AcceptKeyword("NOT") Then Return New UnaryExpr With {.Op = "NOT", .Operand = ParseNot()}
        Return ParseComparison()
    End Function

    Private Function ParseComparison() As Expr
        Dim lobjLeft As Expr = ParseConcat()
        For Each lstrOp As String In {"=", "<>", "!=", "<=", ">=", "<", ">"}
            If AcceptSymbol(lstrOp) Then
                Return New BinaryExpr With {.Op = If(lstrOp = "!=", "<>", lstrOp), .Left = lobjLeft, .Right = ParseConcat()}
            End If
        Next
        Dim lblnNegated As Boolean = False
        If IsKeyword("NOT") AndAlso mobjTokens(mintPosition + 1).Kind = TokenKind.Identifier AndAlso String.Equals(mobjTokens(mintPosition + 1).Value, "LIKE", StringComparison.OrdinalIgnoreCase) Then
            mintPosition += 1
            lblnNegated = True
        End If
        If AcceptKeyword("LIKE") Then
            Return New LikeExpr With {.Value = lobjLeft, .Pattern = ParseConcat(), .Negated = lblnNegated}
        End If
        If AcceptKeyword("IS") Then
            Dim lblnNot As Boolean = AcceptKeyword("NOT")
            ExpectKeyword("NULL")
            Return New IsNullExpr With {.Value = lobjLeft, .Negated = lblnNot}
        End If
        ' Jet's BETWEEN ... AND and IN (...) are not read here, so the word left over makes the
        ' statement fail with a syntax error.
        Return lobjLeft
    End Function

    Private Function ParseConcat() As Expr
        Dim lobjLeft As Expr = ParseAdditive()
        While AcceptSymbol("&")
            lobjLeft = New BinaryExpr With {.Op = "&", .Left = lobjLeft, .Right = ParseAdditive()}
        End While
        Return lobjLeft
    End Function

    Private Function ParseAdditive() As Expr
        Dim lobjLeft As Expr = ParseMultiplicative()
        While IsSymbol("+") OrElse IsSymbol("-")
            Dim lstrOp As String = Current.Value
            mintPosition += 1
            lobjLeft = New BinaryExpr With {.Op = lstrOp, .Left = lobjLeft, .Right = ParseMultiplicative()}
        End While
        Return lobjLeft
    End Function

    Private Function ParseMultiplicative() As Expr
        Dim lobjLeft As Expr = ParseUnary()
        While IsSymbol("*") OrElse IsSymbol("/")
            Dim lstrOp As String = Current.Value
            mintPosition += 1
            lobjLeft = New BinaryExpr With {.Op = lstrOp, .Left = lobjLeft, .Right = ParseUnary()}
        End While
        Return lobjLeft
    End Function

    Private Function ParseUnary() As Expr
        If AcceptSymbol("-") Then Return New UnaryExpr With {.Op = "-", .Operand = ParseUnary()}
        Return ParsePrimary()
    End Function

    Private Function ParsePrimary() As Expr
        Dim lobjToken As Token = Current
        Select Case lobjToken.Kind
            Case TokenKind.Number
                mintPosition += 1
                If lobjToken.Value.Contains(".") Then Return New LiteralExpr With {.Value = Double.Parse(lobjToken.Value, CultureInfo.InvariantCulture)}
                Dim llngValue As Long = Long.Parse(lobjToken.Value, CultureInfo.InvariantCulture)
                If llngValue <= Integer.MaxValue Then Return New LiteralExpr With {.Value = CInt(llngValue)}
                Return New LiteralExpr With {.Value = CDbl(llngValue)}
            Case TokenKind.Text
                mintPosition += 1
                Return New LiteralExpr With {.Value = lobjToken.Value}
            Case TokenKind.Parameter
                mintPosition += 1
                mintParameterCount += 1
                Return New ParameterExpr With {.Index = mintParameterCount - 1}
            Case TokenKind.QuotedIdentifier
                mintPosition += 1
                Return New ColumnExpr With {.Name = lobjToken.Value}
            Case TokenKind.Identifier
                mintPosition += 1
                If String.Equals(lobjToken.Value, "NULL", StringComparison.OrdinalIgnoreCase) Then Return New LiteralExpr With {.Value = DBNull.Value}
                If AcceptSymbol("(") Then
                    Dim lobjCall As New CallExpr With {.Name = lobjToken.Value.TrimEnd("$"c).ToUpperInvariant()}
                    If AcceptSymbol("*") Then
                        lobjCall.Star = True
                    ElseIf Not IsSymbol(")") Then
                        Do
                            lobjCall.Args.Add(ParseExpression())
                        Loop While AcceptSymbol(",")
                    End If
                    ExpectSymbol(")")
                    Return lobjCall
                End If
                Return New ColumnExpr With {.Name = lobjToken.Value}
            Case TokenKind.Symbol
                If AcceptSymbol("(") Then
                    Dim lobjInner As Expr = ParseExpression()
                    ExpectSymbol(")")
                    Return lobjInner
                End If
        End Select
        Throw SyntaxError()
    End Function

    ' ---- Running one SELECT ----
    Private Function RunSelect(ByVal pobjPart As SelectPart, ByVal pobjOrder As List(Of OrderItem), ByVal pstrFolder As String, ByVal pblnHeader As Boolean) As DataTable
        Dim lobjSource As DataTable = TextTable.Load(pstrFolder, pobjPart.Table, pblnHeader)
        Dim lobjRows As New List(Of DataRow)
        For Each lobjRow As DataRow In lobjSource.Rows
            If pobjPart.Where Is Nothing OrElse IsTrue(Evaluate(pobjPart.Where, lobjRow, Nothing)) Then lobjRows.Add(lobjRow)
        Next

        ' Result columns: * gives every column of the file, a column keeps its name, anything
        ' else is named Expr1000, Expr1001...
        Dim lobjResult As New DataTable
        Dim lobjColumns As New List(Of Expr)
        Dim lintExpr As Integer = 1000
        For Each lobjItem As SelectItem In pobjPart.Items
            If lobjItem.Star Then
                For Each lobjColumn As DataColumn In lobjSource.Columns
                    AddColumn(lobjResult, lobjColumn.ColumnName, lobjColumn.DataType)
                    lobjColumns.Add(New ColumnExpr With {.Name = lobjColumn.ColumnName})
                Next
            Else
                Dim lstrName As String = lobjItem.AliasName
                Dim lobjType As Type = GetType(Object)
                Dim lobjColumnExpr As ColumnExpr = TryCast(lobjItem.Value, ColumnExpr)
                If lobjColumnExpr IsNot Nothing Then
                    lobjType = FindColumn(lobjSource, lobjColumnExpr.Name).DataType
                    If lstrName Is Nothing Then lstrName = lobjColumnExpr.Name
                ElseIf TypeOf lobjItem.Value Is CallExpr AndAlso DirectCast(lobjItem.Value, CallExpr).Name = "COUNT" Then
                    lobjType = GetType(Integer)
                End If
                If lstrName Is Nothing Then
                    lstrName = "Expr" & lintExpr
                    lintExpr += 1
                End If
                AddColumn(lobjResult, lstrName, lobjType)
                lobjColumns.Add(lobjItem.Value)
            End If
        Next

        If lobjColumns.Any(Function(e) HasAggregate(e)) Then
            ' Without GROUP BY, aggregates give one row over all the rows that passed WHERE.
            lobjResult.Rows.Add(lobjColumns.Select(Function(e) Evaluate(e, If(lobjRows.Count > 0, lobjRows(0), Nothing), lobjRows)).ToArray())
            Return lobjResult
        End If

        Dim lobjProjected As New List(Of DataRow)
        Dim lobjKeys As New Dictionary(Of DataRow, Object())
        For Each lobjRow As DataRow In lobjRows
            Dim lobjNew As DataRow = lobjResult.NewRow()
            lobjNew.ItemArray = lobjColumns.Select(Function(e) NullToDb(Evaluate(e, lobjRow, Nothing))).ToArray()
            lobjProjected.Add(lobjNew)
            ' An ORDER BY name that is a result column (or alias) sorts by it; otherwise it is
            ' read from the file's row.
            Dim lobjSourceRow As DataRow = lobjRow
            lobjKeys(lobjNew) = pobjOrder.Select(Function(o) OrderKey(o.Value, lobjNew, lobjSourceRow)).ToArray()
        Next

        If pobjPart.Distinct Then
            Dim lobjSeen As New HashSet(Of String)
            lobjProjected = lobjProjected.Where(Function(r) lobjSeen.Add(RowKey(r))).ToList()
        End If
        If pobjOrder.Count > 0 Then lobjProjected = SortRows(lobjProjected, lobjKeys, pobjOrder)
        ' TOP here cuts at exactly n rows, whereas Jet keeps every row tied with the last one on
        ' the ORDER BY values; Jet also accepts TOP n PERCENT, which fails here as a syntax error.
        If pobjPart.Top >= 0 AndAlso lobjProjected.Count > pobjPart.Top Then lobjProjected = lobjProjected.Take(pobjPart.Top).ToList()
        For Each lobjRow As DataRow In lobjProjected
            lobjResult.Rows.Add(lobjRow)
        Next
        Return lobjResult
    End Function

    Private Function OrderKey(ByVal pobjExpr As Expr, ByVal pobjResultRow As DataRow, ByVal pobjSourceRow As DataRow) As Object
        Dim lobjColumn As ColumnExpr = TryCast(pobjExpr, ColumnExpr)
        If lobjColumn IsNot Nothing AndAlso pobjResultRow.Table.Columns.Contains(lobjColumn.Name) Then
            Return pobjResultRow(lobjColumn.Name)
        End If
        Return Evaluate(pobjExpr, pobjSourceRow, Nothing)
    End Function

    Private Shared Sub AddColumn(ByVal pobjTable As DataTable, ByVal pstrName As String, ByVal pobjType As Type)
        Dim lstrName As String = pstrName
        Dim lintSuffix As Integer = 1
        While pobjTable.Columns.Contains(lstrName)
            lstrName = pstrName & lintSuffix
            lintSuffix += 1
        End While
        pobjTable.Columns.Add(lstrName, pobjType)
    End Sub

    Private Shared Function FindColumn(ByVal pobjTable As DataTable, ByVal pstrName As String) As DataColumn
        Dim lintIndex As Integer = pobjTable.Columns.IndexOf(pstrName)
        If lintIndex < 0 Then
            For Each lobjColumn As DataColumn In pobjTable.Columns
                If String.Equals(lobjColumn.ColumnName, pstrName, StringComparison.OrdinalIgnoreCase) Then Return lobjColumn
            Next
            ' Jet takes an unknown name for a parameter that was not given.
            Throw New InvalidOperationException("No value given for one or more required parameters.")
        End If
        Return pobjTable.Columns(lintIndex)
    End Function

    Private Shared Function HasAggregate(ByVal pobjExpr As Expr) As Boolean
        Dim lobjCall As CallExpr = TryCast(pobjExpr, CallExpr)
        If lobjCall IsNot Nothing Then
            If lobjCall.Name = "COUNT" OrElse lobjCall.Name = "MAX" OrElse lobjCall.Name = "MIN" Then Return True
            Return lobjCall.Args.Any(Function(a) HasAggregate(a))
        End If
        Dim lobjBinary As BinaryExpr = TryCast(pobjExpr, BinaryExpr)
        If lobjBinary IsNot Nothing Then Return HasAggregate(lobjBinary.Left) OrElse HasAggregate(lobjBinary.Right)
        Dim lobjUnary As UnaryExpr = TryCast(pobjExpr, UnaryExpr)
        If lobjUnary IsNot Nothing Then Return HasAggregate(lobjUnary.Operand)
        Return False
    End Function

    Private Shared Function RowKey(ByVal pobjRow As DataRow) As String
        Dim lobjKey As New StringBuilder
        For Each lobjValue As Object In pobjRow.ItemArray
            If lobjValue Is DBNull.Value Then
                lobjKey.Append(ChrW(0))
            Else
                lobjKey.Append(System.Convert.ToString(lobjValue, CultureInfo.InvariantCulture).ToUpperInvariant())
            End If
            lobjKey.Append(ChrW(1))
        Next
        Return lobjKey.ToString()
    End Function

    Private Shared Sub RemoveDuplicates(ByVal pobjTable As DataTable)
        Dim lobjSeen As New HashSet(Of String)
        For Each lobjRow As DataRow In pobjTable.Select()
            If Not lobjSeen.Add(RowKey(lobjRow)) Then pobjTable.Rows.Remove(lobjRow)
        Next
    End Sub

    ' Stable sort; Null sorts before any value, as in Jet.
    Private Shared Function SortRows(ByVal pobjRows As List(Of DataRow), ByVal pobjKeys As Dictionary(Of DataRow, Object()), ByVal pobjOrder As List(Of OrderItem)) As List(Of DataRow)
        Dim lobjIndexed = pobjRows.Select(Function(r, i) New KeyValuePair(Of Integer, DataRow)(i, r)).ToList()
        lobjIndexed.Sort(Function(a, b)
                             For k As Integer = 0 To pobjOrder.Count - 1
                                 Dim lintResult As Integer = CompareForSort(pobjKeys(a.Value)(k), pobjKeys(b.Value)(k))
                                 If pobjOrder(k).Descending Then lintResult = -lintResult
                                 If lintResult <> 0 Then Return lintResult
                             Next
                             Return a.Key.CompareTo(b.Key)
                         End Function)
        Return lobjIndexed.Select(Function(p) p.Value).ToList()
    End Function

    Private Shared Function CompareForSort(ByVal a As Object, ByVal b As Object) As Integer
        Dim lblnNullA As Boolean = IsNull(a)
        Dim lblnNullB As Boolean = IsNull(b)
        If lblnNullA AndAlso lblnNullB Then Return 0
        If lblnNullA Then Return -1
        If lblnNullB Then Return 1
        Return CompareValues(a, b)
    End Function

    ' ---- Evaluation; Nothing or DBNull is Null ----
    Private Function Evaluate(ByVal pobjExpr As Expr, ByVal pobjRow As DataRow, ByVal pobjGroup As List(Of DataRow)) As Object
        If TypeOf pobjExpr Is LiteralExpr Then Return DirectCast(pobjExpr, LiteralExpr).Value
        If TypeOf pobjExpr Is ParameterExpr Then Return mobjParameters(DirectCast(pobjExpr, ParameterExpr).Index)
        If TypeOf pobjExpr Is ColumnExpr Then
            If pobjRow Is Nothing Then Return DBNull.Value
            Return pobjRow(FindColumn(pobjRow.Table, DirectCast(pobjExpr, ColumnExpr).Name))
        End If
        If TypeOf pobjExpr Is UnaryExpr Then
            Dim lobjUnary As UnaryExpr = DirectCast(pobjExpr, UnaryExpr)
            Dim lobjValue As Object = Evaluate(lobjUnary.Operand, pobjRow, pobjGroup)
            If IsNull(lobjValue) Then Return DBNull.Value
            If lobjUnary.Op = "NOT" Then Return Not IsTrue(lobjValue)
            Return -ToDouble(lobjValue)
        End If
        If TypeOf pobjExpr Is LikeExpr Then
            Dim lobjLike As LikeExpr = DirectCast(pobjExpr, LikeExpr)
            Dim lobjValue As Object = Evaluate(lobjLike.Value, pobjRow, pobjGroup)
            Dim lobjPattern As Object = Evaluate(lobjLike.Pattern, pobjRow, pobjGroup)
            If IsNull(lobjValue) OrElse IsNull(lobjPattern) Then Return DBNull.Value
            Return IsMatch(ToText(lobjValue), ToText(lobjPattern)) Xor lobjLike.Negated
        End If
        If TypeOf pobjExpr Is IsNullExpr Then
            Dim lobjIsNull As IsNullExpr = DirectCast(pobjExpr, IsNullExpr)
            Return IsNull(Evaluate(lobjIsNull.Value, pobjRow, pobjGroup)) Xor lobjIsNull.Negated
        End If
        If TypeOf pobjExpr Is CallExpr Then Return EvaluateCall(DirectCast(pobjExpr, CallExpr), pobjRow, pobjGroup)

        Dim lobjBinary As BinaryExpr = DirectCast(pobjExpr, BinaryExpr)
        Dim lobjLeft As Object = Evaluate(lobjBinary.Left, pobjRow, pobjGroup)
        Select Case lobjBinary.Op
            Case "AND"
                If Not IsNull(lobjLeft) AndAlso Not IsTrue(lobjLeft) Then Return False
                Dim lobjRight As Object = Evaluate(lobjBinary.Right, pobjRow, pobjGroup)
                If Not IsNull(lobjRight) AndAlso Not IsTrue(lobjRight) Then Return False
                If IsNull(lobjLeft) OrElse IsNull(lobjRight) Then Return DBNull.Value
                Return True
            Case "OR"
                If Not IsNull(lobjLeft) AndAlso IsTrue(lobjLeft) Then Return True
                Dim lobjRight As Object = Evaluate(lobjBinary.Right, pobjRow, pobjGroup)
                If Not IsNull(lobjRight) AndAlso IsTrue(lobjRight) Then Return True
                If IsNull(lobjLeft) OrElse IsNull(lobjRight) Then Return DBNull.Value
                Return False
        End Select
        Dim lobjRightValue As Object = Evaluate(lobjBinary.Right, pobjRow, pobjGroup)
        If lobjBinary.Op = "&" Then
            If IsNull(lobjLeft) AndAlso IsNull(lobjRightValue) Then Return DBNull.Value
            Return ToText(lobjLeft) & ToText(lobjRightValue)
        End If
        If IsNull(lobjLeft) OrElse IsNull(lobjRightValue) Then Return DBNull.Value
        Select Case lobjBinary.Op
            Case "=" : Return CompareValues(lobjLeft, lobjRightValue) = 0
            Case "<>" : Return CompareValues(lobjLeft, lobjRightValue) <> 0
            Case "<" : Return CompareValues(lobjLeft, lobjRightValue) < 0
            Case ">" : Return CompareValues(lobjLeft, lobjRightValue) > 0
            Case "<=" : Return CompareValues(lobjLeft, lobjRightValue) <= 0
            Case ">=" : Return CompareValues(lobjLeft, lobjRightValue) >= 0
            Case "+"
                If IsNumeric(lobjLeft) AndAlso IsNumeric(lobjRightValue) Then Return ToDouble(lobjLeft) + ToDouble(lobjRightValue)
                Return ToText(lobjLeft) & ToText(lobjRightValue)
            Case "-" : Return ToDouble(lobjLeft) - ToDouble(lobjRightValue)
            Case "*" : Return ToDouble(lobjLeft) * ToDouble(lobjRightValue)
            Case Else : Return ToDouble(lobjLeft) / ToDouble(lobjRightValue)
        End Select
    End Function

    Private Function EvaluateCall(ByVal pobjCall As CallExpr, ByVal pobjRow As DataRow, ByVal pobjGroup As List(Of DataRow)) As Object
        Select Case pobjCall.Name
            Case "COUNT"
                If pobjGroup Is Nothing Then Throw SyntaxError()
                If pobjCall.Star Then Return pobjGroup.Count
                Return pobjGroup.Where(Function(r) Not IsNull(Evaluate(pobjCall.Args(0), r, Nothing))).Count()
            Case "MAX", "MIN"
                If pobjGroup Is Nothing Then Throw SyntaxError()
                Dim lobjBest As Object = DBNull.Value
                For Each lobjRow As DataRow In pobjGroup
                    Dim lobjValue As Object = Evaluate(pobjCall.Args(0), lobjRow, Nothing)
                    If IsNull(lobjValue) Then Continue For
                    If IsNull(lobjBest) Then
                        lobjBest = lobjValue
                    ElseIf (CompareValues(lobjValue, lobjBest) > 0) = (pobjCall.Name = "MAX") AndAlso CompareValues(lobjValue, lobjBest) <> 0 Then
                        lobjBest = lobjValue
                    End If
                Next
                Return lobjBest
        End Select
        If pobjCall.Args.Count = 0 Then Throw New InvalidOperationException("Undefined function '" & pobjCall.Name & "' in expression.")
        Dim lobjArgument As Object = Evaluate(pobjCall.Args(0), pobjRow, pobjGroup)
        If IsNull(lobjArgument) Then Return DBNull.Value
        Dim lstrText As String = ToText(lobjArgument)
        Select Case pobjCall.Name
            Case "UCASE" : Return lstrText.ToUpper(CultureInfo.CurrentCulture)
            Case "LCASE" : Return lstrText.ToLower(CultureInfo.CurrentCulture)
            Case "TRIM" : Return lstrText.Trim(" "c)
            Case "LTRIM" : Return lstrText.TrimStart(" "c)
            Case "RTRIM" : Return lstrText.TrimEnd(" "c)
            Case "LEN" : Return lstrText.Length
        End Select
        ' Jet's other functions, such as SUM, AVG, FIRST, LAST, LEFT, MID or IIF, all end here as
        ' undefined, though the real engine evaluates them.
        Throw New InvalidOperationException("Undefined function '" & pobjCall.Name & "' in expression.")
    End Function

    Private Shared Function IsNull(ByVal pobjValue As Object) As Boolean
        Return pobjValue Is Nothing OrElse pobjValue Is DBNull.Value
    End Function

    Private Shared Function NullToDb(ByVal pobjValue As Object) As Object
        Return If(pobjValue Is Nothing, DBNull.Value, pobjValue)
    End Function

    Private Shared Function IsTrue(ByVal pobjValue As Object) As Boolean
        If IsNull(pobjValue) Then Return False
        If TypeOf pobjValue Is Boolean Then Return DirectCast(pobjValue, Boolean)
        If IsNumeric(pobjValue) Then Return ToDouble(pobjValue) <> 0
        Return False
    End Function

    Private Shared Shadows Function IsNumeric(ByVal pobjValue As Object) As Boolean
        Return TypeOf pobjValue Is Integer OrElse TypeOf pobjValue Is Long OrElse TypeOf pobjValue Is Short OrElse TypeOf pobjValue Is Byte _
            OrElse TypeOf pobjValue Is Double OrElse TypeOf pobjValue Is Single OrElse TypeOf pobjValue Is Decimal
    End Function

    Private Shared Function ToDouble(ByVal pobjValue As Object) As Double
        If TypeOf pobjValue Is Boolean Then Return If(DirectCast(pobjValue, Boolean), -1, 0)
        If TypeOf pobjValue Is String Then Return Double.Parse(DirectCast(pobjValue, String).Trim(), NumberStyles.Float, CultureInfo.InvariantCulture)
        Return System.Convert.ToDouble(pobjValue, CultureInfo.InvariantCulture)
    End Function

    Private Shared Function ToText(ByVal pobjValue As Object) As String
        If IsNull(pobjValue) Then Return ""
        Return System.Convert.ToString(pobjValue, CultureInfo.InvariantCulture)
    End Function

    ' Numbers compare as numbers (a text that reads as a number too), dates as dates, and
    ' anything else as text without regard to case.
    Private Shared Function CompareValues(ByVal a As Object, ByVal b As Object) As Integer
        Dim ldblA, ldblB As Double
        If (IsNumeric(a) OrElse IsNumeric(b) OrElse TypeOf a Is Boolean OrElse TypeOf b Is Boolean) AndAlso TryNumber(a, ldblA) AndAlso TryNumber(b, ldblB) Then
            Return ldblA.CompareTo(ldblB)
        End If
        If TypeOf a Is Date AndAlso TypeOf b Is Date Then Return DirectCast(a, Date).CompareTo(DirectCast(b, Date))
        Return CultureInfo.InvariantCulture.CompareInfo.Compare(ToText(a), ToText(b), CompareOptions.IgnoreCase)
    End Function

    Private Shared Function TryNumber(ByVal pobjValue As Object, ByRef pdblValue As Double) As Boolean
        If TypeOf pobjValue Is String Then
            Return Double.TryParse(DirectCast(pobjValue, String).Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, pdblValue)
        End If
        If IsNumeric(pobjValue) OrElse TypeOf pobjValue Is Boolean Then
            pdblValue = ToDouble(pobjValue)
            Return True
        End If
        Return False
    End Function

    ' LIKE with % (any run) and _ (one character), and [..] character lists; case is ignored.
    Private Shared Function IsMatch(ByVal pstrValue As String, ByVal pstrPattern As String) As Boolean
        Dim lobjRegex As New StringBuilder("^")
        Dim i As Integer = 0
        While i < pstrPattern.Length
            Dim c As Char = pstrPattern.Chars(i)
            If c = "%"c Then
                lobjRegex.Append(".*")
            ElseIf c = "_"c Then
                lobjRegex.Append("."c)
            ElseIf c = "["c AndAlso pstrPattern.IndexOf("]"c, i + 1) > i + 1 Then
                Dim lintEnd As Integer = pstrPattern.IndexOf("]"c, i + 1)
                Dim lstrSet As String = pstrPattern.Substring(i + 1, lintEnd - i - 1)
                If lstrSet.StartsWith("!") Then lstrSet = "^" & lstrSet.Substring(1)
                lobjRegex.Append("["c).Append(lstrSet.Replace("\", "\\")).Append("]"c)
                i = lintEnd
            Else
                lobjRegex.Append(Regex.Escape(c.ToString()))
            End If
            i += 1
        End While
        lobjRegex.Append("$")
        Return Regex.IsMatch(pstrValue, lobjRegex.ToString(), RegexOptions.IgnoreCase Or RegexOptions.Singleline Or RegexOptions.CultureInvariant)
    End Function
End Class
