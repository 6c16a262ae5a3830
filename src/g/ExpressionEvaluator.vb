' Evaluates a text formula made of numbers, named variables, infix operators and bracketed
' functions, and returns an array of Decimal values; commas can make that array hold more than one
' value. The constructor uppercases the text, rejects any unmatched ')' and reads the first
' operand and token. Calculate then works through the rest by rewriting the shared fields
' myCurrentArg, myCurrentFunction and expr2. Within that walk, EVAL_SIMPLE_X_Y handles infix
' operators and EVAL_X handles bracketed calls. Bracket contents and tighter-binding runs go to
' fresh evaluators that share the same variable collection.
Option Compare Text
Option Explicit On
Imports System
Imports System.Math
Imports System.Collections.Specialized

Namespace g
Public Class ExpressionEvaluator

    ''' <summary>
    ''' Priority given to named functions and to SIGN. Calculate treats a token with this priority
    ''' as a call followed by its bracketed argument list, and any other priority as an infix
    ''' operator.
    ''' </summary>
    Protected Const MAX_LEVEL As Integer = 99
    ''' <summary>
    ''' Holds variable values by name, read with Decimal.Parse when an operand is not itself a
    ''' number. Names arrive uppercased, so a case-sensitive collection needs uppercase keys.
    ''' </summary>
    Private myVariables As NameValueCollection
    ''' <summary>
    ''' Token still waiting to be applied, or Nothing once only a single operand remains.
    ''' </summary>
    Private myCurrentFunction As String
    ''' <summary>
    ''' Text of the left operand of myCurrentFunction. After each step it holds the running result,
    ''' written as a string.
    ''' </summary>
    Private myCurrentArg As String
    ''' <summary>
    ''' Uppercased text not yet consumed, starting just after myCurrentFunction, and after its '('
    ''' when that is a named function.
    ''' </summary>
    Private expr2 As String
    ''' <summary>
    ''' Used only in error messages.
    ''' </summary>
    Private ExpressionOrig As String

    ''' <summary>
    ''' Pairs each token text with its priority; a higher number binds tighter, so ',' splits last
    ''' and '^' applies before '*'. Find_F takes the first entry whose text starts the remaining
    ''' input, so order matters: LOG10 must come before LOG, and the two-character comparisons
    ''' before '&gt;' and '&lt;'.
    ''' </summary>
    Private Shared TokenPriorities(,) As Object = { _
            {",", 0}, _
            {"=", 1}, {"<>", 1}, {">=", 1}, {"<=", 1}, {">", 1}, {"<", 1}, _
            {"+", 2}, {"-", 2}, _
            {"*", 3}, {"/", 3}, {"%", 3}, _
            {"^", 4}, _
            {"#SIGN#", 5}, _
            {"SIGN", MAX_LEVEL}, _
            {"ROUND", MAX_LEVEL}, _
            {"TRUNC", MAX_LEVEL}, _
            {"MAX", MAX_LEVEL}, _
            {"MIN", MAX_LEVEL}, _
            {"ABS", MAX_LEVEL}, _
            {"SUM", MAX_LEVEL}, _
            {"AVG", MAX_LEVEL}, _
            {"IFF", MAX_LEVEL}, _
            {"NIFF", MAX_LEVEL}, _
            {"NOT_ALL_0", MAX_LEVEL}, _
            {"ALL_0", MAX_LEVEL}, _
            {"ROOT", MAX_LEVEL}, _
            {"SIN", MAX_LEVEL}, _
            {"COS", MAX_LEVEL}, _
            {"TAN", MAX_LEVEL}, _
            {"EXP", MAX_LEVEL}, _
            {"LOG10", MAX_LEVEL}, _
            {"LOG", MAX_LEVEL}}

    ''' <summary>
    ''' A top-level comma list such as '1,2,3' yields {1,2,3}. Callers that want a single value take
    ''' the last element, as this class does internally.
    ''' </summary>
    Public Shared Function [Eval](ByVal expression As String, ByVal dataProvider As NameValueCollection) As Decimal()
        Dim v As New ExpressionEvaluator(expression, dataProvider)
        Return v.Calculate()
    End Function

    Public Sub New(ByVal expression As String, ByVal dataProvider As NameValueCollection)
        ExpressionOrig = expression
        myVariables = dataProvider
        ' Uppercasing makes function names case-insensitive, and it also means variable names are
        ' looked up in uppercase.
        expr2 = expression.ToUpper()
        ' Find_Right_Bracket returns a position only for a ')' that no earlier '(' opened; for
        ' example '1+2)' gives 3, so such text is rejected before parsing.
        If Find_Right_Bracket(expr2) <> -1 Then
            Throw New Exception("Expression is't valid fore evaluation: '" + ExpressionOrig + "'. Have extra right bracket.")
        End If
        Parse()
    End Sub

    Private Sub Parse()
        ' Load first function and argument and set position
        Dim expr3 As String = ""
        ' The field expr2 goes in as expr1 and the remainder comes back through expr3, which then
        ' replaces the field. Calculate expects this first operand, token and remainder to be
        ' loaded.
        Next_F_A(expr2, myCurrentArg, myCurrentFunction, expr3)
        expr2 = expr3
    End Sub

    ''' <summary>
    ''' Exact lookup, case-insensitive under Option Compare Text. A Nothing or unknown name gives
    ''' -1, which is below every priority, so a missing next token never outranks the current one.
    ''' </summary>
    Private Shared Function Find_P(ByVal FunctionName As String) As Integer
        For i As Integer = 0 To TokenPriorities.GetLength(0) - 1
            If CStr(TokenPriorities(i, 0)) = FunctionName Then
                Return CInt(TokenPriorities(i, 1)) 'found
            End If
        Next
        Return -1 'not found
    End Function

    ''' <summary>
    ''' Prefix match in table order, so it also fires inside a longer name: a variable called COST
    ''' is read as COS followed by T.
    ''' </summary>
    Private Shared Function Find_F(ByVal expression As String) As String
        For i As Integer = 0 To TokenPriorities.GetLength(0) - 1
            If expression.StartsWith(CStr(TokenPriorities(i, 0))) Then
                Return CStr(TokenPriorities(i, 0)) 'found
            End If
        Next
        Return Nothing 'not found
    End Function

    ''' <summary>
    ''' Splits expr1 into the operand text before the first token, the token itself and the text
    ''' after it, returned through Arg, FunctionName and expr2. Inside this method expr2 is this
    ''' ByRef parameter, not the field. With no token, all of the text becomes Arg and FunctionName
    ''' stays Nothing; for example '2*3' gives '2', '*' and '3'.
    ''' </summary>
    Private Sub Next_F_A(ByVal expr1 As String, ByRef Arg As String, ByRef FunctionName As String, ByRef expr2 As String)
        expr2 = expr1        'cut first F and Arg and return string 
        Arg = String.Empty
        FunctionName = Nothing
        While expr2 <> String.Empty
            ' find arg and function 
            ' find function
            FunctionName = Find_F(expr2)
            If FunctionName <> Nothing Then 'Function was found then exit
                expr2 = expr2.Substring(FunctionName.Length, expr2.Length - FunctionName.Length)
                ' A named function's opening bracket goes with its name, so what follows is its
                ' argument list up to the closing bracket, as EVAL_X reads it.
                If Find_P(FunctionName) = MAX_LEVEL AndAlso expr2.TrimStart().StartsWith("(") Then expr2 = expr2.TrimStart().Substring(1)
                Exit While
            End If
            ' A bracket with nothing before it groups like SIGN, the function that returns its
            ' argument: "(1+2)*3" is read as "SIGN(1+2)*3".
            If expr2.Chars(0) = "("c AndAlso Arg.Trim() = String.Empty Then
                FunctionName = "SIGN"
                expr2 = expr2.Substring(1)
                Exit While
            End If
            ' found new arg 
            Arg += CStr(expr2.Chars(0)) 'add char
            expr2 = expr2.Substring(1, expr2.Length - 1) 'cut char 
        End While
        ' Trimming lets spaces surround operands and tokens. Spaces inside an operand remain, so
        ' '1 2' is a single operand that fails to parse as a number.
        Arg = Arg.Trim()
        expr2 = expr2.Trim()
    End Sub

    'evaluate expression
    Public Function Calculate() As Decimal()
        ' ARG
        If myCurrentFunction = Nothing Then
            Dim num As Decimal = Nothing
            Try
                ' A number is parsed using the current culture's format. Anything else is looked
                ' up as a variable, and a missing name or a null collection ends in the exception
                ' below.
                num = Decimal.Parse(myCurrentArg)
            Catch
                Try
                    num = Decimal.Parse(myVariables(myCurrentArg))
                Catch
                    Throw New Exception("Can't calculate '" + ExpressionOrig + "'. Wrong data field or variable: " + myCurrentArg)
                End Try
            End Try
            Dim r1 As Decimal() = {num}
            Return r1
        End If

        ' FUNCTION
        Dim p As Integer = Find_P(myCurrentFunction)

        ' Infix operators and #SIGN# take this branch. Any name missing from the table does too,
        ' since Find_P gives it -1.
        If p <> MAX_LEVEL Then
            ' x is 0 only for tokens that may stand without a left operand.
            Dim x As Byte 'normal function
            If myCurrentFunction = "#SIGN#" OrElse myCurrentFunction = "NOT" Then
                x = 0
            Else
                x = 1
            End If

            ' A binary operator needs text before it, so an expression or bracket that starts with
            ' '-5' stops here.
            If myCurrentArg = String.Empty And x = 1 Then
                Throw New Exception("Can't calculate '" & ExpressionOrig & "'. Functions '" & myCurrentFunction & "' waiting for argument")
            End If
            ' An empty left operand turns #SIGN# into SIGN, whose case in the operator Calc
            ' returns the right operand.
            If myCurrentFunction = "#SIGN#" And myCurrentArg = String.Empty Then myCurrentFunction = "SIGN"
            If myCurrentFunction = "NOT" And myCurrentArg = String.Empty Then myCurrentFunction = "NOTL"

            ' The right operand must follow the operator, so '2+' fails here.
            If expr2 = String.Empty Then
                Throw New Exception("Can't calculate '" & ExpressionOrig & "'. Bad expression or call function '" & myCurrentFunction & "'")
            End If
            Return EVAL_SIMPLE_X_Y()
        End If

        ' A named function must open its segment; '2SIN(1)' leaves '2' in myCurrentArg and is
        ' rejected.
        If myCurrentArg <> String.Empty Then
            Throw New Exception("Can't calculate '" & ExpressionOrig & "'. After function '" & myCurrentFunction & "' waiting for open bracket '('")
        End If
        Return EVAL_X()
    End Function

    Private Function EVAL_X() As Decimal()
        ' The field expr2 starts just after the call's '(', so this finds the matching ')'. The
        ' contents go to Calc; any text after it continues with the call's value as the left
        ' operand. For example, in '(1+2)*3' the contents '1+2' give 3 through SIGN, and the rest
        ' '*3' then gives 9.
        Dim p = Find_Right_Bracket(expr2)
        If p = -1 Then
            Throw New Exception("Can't calculate '" & ExpressionOrig & "'. Can't find closing bracket ')'")
        End If
        Dim functionArgument = expr2.Substring(0, p) ' 1 function argument 
        ' When the closing bracket is the last character, the call's value is the whole result.
        If p = expr2.Length - 1 Then
            Return Calc(myCurrentFunction, functionArgument)
        End If
        ' EVAL
        Dim x1 As String = ""
        Dim r1 As String
        Dim x2 As Decimal()
        Dim x3 As String = ""
        r1 = ""
        expr2 = expr2.Substring(p + 1, expr2.Length - p - 1) ' cut first arg 
        Next_F_A(expr2, x1, r1, x3)
        x2 = Calc(myCurrentFunction, functionArgument)
        ' Only the last value of the call is carried forward as the left operand.
        myCurrentArg = x2(x2.Length - 1).ToString()
        ' Text after ')' must begin with an operator; otherwise nothing could take the call's
        ' value.
        If r1 = Nothing Then
            Throw New Exception("Can't calculate '" & ExpressionOrig & "'. Can't find closing bracket ')'")
        End If

        myCurrentFunction = r1
        expr2 = x3
        Return Calculate()
    End Function

    'find first-last bracket in normal operation
    Private Function Find_Right_Bracket(ByVal expression As String) As Integer
        ' Returns the index of the first ')' not matched by a '(' earlier in the text, or -1. In
        ' text that starts just after an opening bracket, that index is its partner; for example
        ' '2*(1+1))+4' gives 7.
        Dim bracketLevel As Integer = 0
        For i As Integer = 0 To expression.Length - 1
            If expression.Chars(i) = ")"c Then
                ' closing bracket levels 0 or 1
                If bracketLevel = 0 Then
                    Return i
                Else
                    bracketLevel -= 1
                End If
            End If

            If expression.Chars(i) = "("c Then
                bracketLevel += 1 ' open brackets level 
            End If
        Next
        Return -1
    End Function

    ' DO SIMPLE OPERATION
    Private Function EVAL_SIMPLE_X_Y() As Decimal()
        ' Applies myCurrentFunction to myCurrentArg and the operand after it. If the next token
        ' binds tighter, that whole tighter run is first rebuilt as text in x4 and evaluated
        ' separately: '1+2*3' evaluates '2*3' to 6, then computes 1+6. Otherwise the operator
        ' applies at once, which makes equal priorities left-associative, so '8-3-2' is (8-3)-2.
        Dim t7 As String = ""
        Dim x2 As String
        Dim X As Decimal()
        Dim x3 As String = ""
        x2 = ""
        Next_F_A(expr2, t7, x2, x3)

        If x2 = Nothing Or Find_P(myCurrentFunction) >= Find_P(x2) Then
            ' next function below priority or argument
            X = Calc(myCurrentFunction, myCurrentArg, t7)
        Else
            Dim x4 As String = t7
            ' Keeps collecting operands and tokens while they outrank the current operator. It
            ' stops at an equal or lower token, which stays in x2 with the rest in x3 for the
            ' continuation below.
            While (Find_P(myCurrentFunction) < Find_P(x2)) And x3 <> String.Empty
                x4 += x2
                ' Next_F_A dropped this call's '(', so it is put back. The argument list through
                ' its ')' is copied whole, so commas inside it stay within the call.
                If Find_P(x2) = MAX_LEVEL Then

                    Dim di As Integer = Find_Right_Bracket(x3)
                    x4 += "(" & x3.Substring(0, di + 1)
                    x3 = x3.Substring(di + 1)
                End If
                Next_F_A(x3, t7, x2, x3)
                x4 += t7
            End While

            Dim m As New ExpressionEvaluator(x4, myVariables)
            Dim r1 As Decimal() = m.Calculate()
            X = Calc(myCurrentFunction, myCurrentArg, r1(r1.Length - 1).ToString())
        End If

        ' The step's value becomes the left operand for the remaining text. A Nothing x2 sends
        ' Calculate to its single-operand branch, which simply returns that value.
        myCurrentArg = X(X.Length - 1).ToString()
        myCurrentFunction = x2
        expr2 = x3
        Dim p3 As Decimal() = Calculate() 'find next simple
        ' An upper bound of X.Length + p3.Length - 2 gives X.Length + p3.Length - 1 elements: X
        ' without its last value, which p3 continues from, followed by p3. For '1,2,3' the first
        ' step gives {1,2} and the rest gives {2,3}, merged into {1,2,3}.
        Dim result As Decimal() = New Decimal(X.Length + p3.Length - 2) {}
        For i As Integer = 0 To X.Length - 2
            result(i) = X(i)
        Next
        For i As Integer = 0 To p3.Length - 1
            result(X.Length - 1 + i) = p3(i)
        Next
        Return result
    End Function


    ' working for function x(parameters..)
    Private Function Calc(ByVal X As String, ByVal dataString As String) As Decimal()
        ' The bracket contents are evaluated as their own expression, so a comma list yields
        ' several values. Single-argument functions use the last value, t1.
        Dim t2 As New ExpressionEvaluator(dataString, myVariables)
        Dim values As Decimal() = t2.Calculate()
        Dim t1 As Decimal = values(values.Length - 1)
        Dim result As Decimal = Nothing

        'find function
        Select Case X
            Case "SIGN"
                result = t1
            Case "ROUND"
                If values.Length > 2 Then
                    Throw New Exception("Can't calculate '" & ExpressionOrig & "'. Function 'ROUND' has wrong number of arguments ")
                End If
                If values.Length = 1 Then
                    ' Decimal.Round rounds halves to even by default, so ROUND(2.5) is 2 and
                    ' ROUND(1.235,2) is 1.24.
                    result = Decimal.Round(t1, 0)
                Else
                    result = Decimal.Round(values(0), CInt(values(1)))
                End If
            Case "TRUNC"
                If values.Length > 1 Then
                    Throw New Exception("Can't calculate '" & ExpressionOrig & "'. Function 'TRUNC' has wrong number of arguments ")
                End If
                result = Decimal.Truncate(t1)
            Case "MAX"
                ' MAX and MIN need at least two values, while SUM accepts any count.
                If values.Length < 2 Then
                    Throw New Exception("Can't calculate '" & ExpressionOrig & "'. Function 'MAX' has wrong number of arguments ")
                End If
                result = values(0)
                For i As Integer = 1 To values.Length - 1
                    If values(i) > result Then result = values(i)
                Next
            Case "MIN"
                If values.Length < 2 Then
                    Throw New Exception("Can't calculate '" & ExpressionOrig & "'. Function 'MIN' has wrong number of arguments ")
                End If
                result = values(0)
                For i As Integer = 1 To values.Length - 1
                    If values(i) < result Then result = values(i)
                Next
            Case "ABS"
                If values.Length > 1 Then
                    Throw New Exception("Can't calculate '" & ExpressionOrig & "'. Function 'ABS' has wrong number of arguments ")
                End If
                result = Abs(t1)
            Case "SUM"
                For Each ottt As Decimal In values
                    result += ottt
                Next
            Case "AVG"
                For Each ottt As Decimal In values
                    result += ottt
                Next
                ' AVG divides the sum by the count; for example AVG(1,2,6) is 3.
                result /= values.Length
            Case "IFF"
                If values.Length <> 3 Then
                    Throw New Exception("Can't calculate '" & ExpressionOrig & "'. Function 'IFF' has wrong number of arguments ")
                End If
                ' The condition counts as true when it rounds to 1 (see NummerIsOne). So
                ' IFF(2>1,10,20) gives 10, while a condition of 2 picks the third value.
                If True = NummerIsOne(values(0)) Then
                    result = values(1)
                Else
                    result = values(2)
                End If

            Case "NIFF"
                If values.Length <> 1 Then
                    Throw New Exception("Can't calculate '" & ExpressionOrig & "'. Function 'NIFF' has wrong number of arguments ")
                End If
                If True = NummerIsOne(values(0)) Then
                    result = 0
                Else
                    result = 1
                End If
            Case "NOT_ALL_0"
                If values.Length < 1 Then
                    Throw New Exception("Can't calculate '" & ExpressionOrig & "'. Function 'NOT_ALL_0' has wrong number of arguments ")
                End If
                ' Returns 1 at the first value that rounds to 1. If none does, result keeps its
                ' initial Nothing, which is 0 for a Decimal.
                For Each Nurmm As Decimal In values
                    If True = NummerIsOne(Nurmm) Then
                        Dim R3 As Decimal() = {1}
                        Return R3
                    End If
                Next
            Case "ALL_0"
                If values.Length < 1 Then
                    Throw New Exception("Can't calculate '" & ExpressionOrig & "'. Function 'ALL_0' has wrong number of arguments ")
                End If
                ' Returns 0 at the first value that does not round to 1; if every value does, the
                ' result is 1.
                For Each Nurmm As Decimal In values
                    If False = NummerIsOne(Nurmm) Then
                        Dim R3 As Decimal() = {0}
                        Return R3
                    End If
                Next
                result = 1
            Case "ROOT"
                If values.Length <> 1 Then
                    Throw New Exception("Can't calculate '" & ExpressionOrig & "'. Function 'ROOT' has wrong number of arguments ")
                End If
                ' Math works in Double and the result comes back through CDec, which throws
                ' OverflowException for NaN or infinity, as with ROOT(-1) or LOG(0).
                result = CDec(Math.Sqrt(CDbl(t1)))
            Case "SIN"
                If values.Length <> 1 Then
                    Throw New Exception("Can't calculate '" & ExpressionOrig & "'. Function 'SIN' has wrong number of arguments ")
                End If
                result = CDec(Math.Sin(CDbl(t1)))
            Case "COS"
                If values.Length <> 1 Then
                    Throw New Exception("Can't calculate '" & ExpressionOrig & "'. Function 'COS' has wrong number of arguments ")
                End If
                result = CDec(Math.Cos(CDbl(t1)))
            Case "TAN"
                If values.Length <> 1 Then
                    Throw New Exception("Can't calculate '" & ExpressionOrig & "'. Function 'TAN' has wrong number of arguments ")
                End If
                result = CDec(Math.Tan(CDbl(t1)))

            Case "EXP"
                If values.Length <> 1 Then
                    Throw New Exception("Can't calculate '" & ExpressionOrig & "'. Function 'EXP' has wrong number of arguments ")
                End If
                result = CDec(Math.Exp(CDbl(t1)))
            Case "LOG"
                If values.Length > 2 Then
                    Throw New Exception("Can't calculate '" & ExpressionOrig & "'. Function 'LOG' has wrong number of arguments ")
                End If
                If values.Length = 1 Then
                    result = CDec(Math.Log(CDbl(t1)))
                Else
                    ' With two values this is LOG(value, base); for example LOG(8,2) gives 3.
                    result = CDec(Math.Log(CDbl(values(0)), CDbl(values(1))))
                End If
            Case "LOG10"
                If values.Length <> 1 Then
                    Throw New Exception("Can't calculate. '" & ExpressionOrig & "'. Function 'LOG10' has wrong number of arguments ")
                End If
                result = CDec(Math.Log10(CDbl(t1)))
        End Select
        Dim R As Decimal() = {result}
        Return R
    End Function

    Private Function NummerIsOne(ByVal NN As Decimal) As Boolean
        ' CInt rounds to the nearest integer with halves going to even. So only values strictly
        ' between 0.5 and 1.5 count as one; 0.5 and 1.5 do not.
        Return CInt(NN) = 1
    End Function

    'do operation
    Private Function Calc(ByVal Operation As String, ByVal S1 As String, ByVal S2 As String) As Decimal()
        ' Applies an infix operator to two operand texts, each a number or a variable name.
        ' Comparisons give 1 or 0, and ',' returns both values as a two-element list for
        ' EVAL_SIMPLE_X_Y to merge.
        Dim result As Decimal = Nothing
        Dim d1 As Decimal = Nothing

        Try
            d1 = Decimal.Parse(S1)
        Catch
            If Operation <> "IsList" Then
                Try
                    d1 = Decimal.Parse(myVariables(S1))
                Catch
                    Throw New Exception("Can't calculate '" & ExpressionOrig & "'. Function don't have argument: " & S1)
                End Try
            End If
        End Try

        Dim d2 As Decimal
        Try
            d2 = Decimal.Parse(S2)
        Catch
            Try
                d2 = Decimal.Parse(myVariables(S2))
            Catch
                Throw New Exception("Can't calculate '" & ExpressionOrig & "'. Function don't have argument: " & S2)
            End Try
        End Try

        Select Case Operation
            Case "#SIGN#"
                result = -d2
            Case "SIGN"
                result = d2
            Case "+"
                result = d1 + d2
            Case "-"
                result = d1 - d2
            Case "*"
                result = d1 * d2
            Case "/"
                ' Division or % by zero throws DivideByZeroException from Decimal.
                result = d1 / d2
            Case "%"
                result = d1 Mod d2
            Case "^"
                ' '^' is computed in Double, so the result is rounded when converted back, and a
                ' value outside the Decimal range throws.
                result = CDec(d1 ^ d2)
            Case ","
                Return {d1, d2}
            Case "="
                result = CDec(IIf(d1 = d2, 1, 0))
            Case "<>"
                result = CDec(IIf(d1 <> d2, 1, 0))
            Case "<"
                result = CDec(IIf(d1 < d2, 1, 0))
            Case ">"
                result = CDec(IIf(d1 > d2, 1, 0))
            Case ">="
                result = CDec(IIf(d1 >= d2, 1, 0))
            Case "<="
                result = CDec(IIf(d1 <= d2, 1, 0))
        End Select
        ' An operation not listed here leaves result at 0.
        Dim R As Decimal() = {result}
        Return R
    End Function
End Class
End Namespace
