#If LogSCR = 0 Then
Option Explicit On
Option Strict On
#End If
Imports System
Imports Constants
Imports System.Text
<Serializable()> Public Class UtilityValidateChar

#Region "--VALIDATION FUNCTIONS--"

    ''' <summary>
    '''   Returns True if the given piece of data is able to convert into the desired data type
    ''' </summary>
    ''' <param name="pblnMandatory"></param>
    ''' <param name="pstrStringToCheck"></param>
    ''' <param name="pdblMinimumValue"></param>
    ''' <param name="pdblMaximumValue"></param>
    ''' <param name="pintInputStringLength"></param>
    ''' <param name="pintCheckSign"></param>
    ''' <returns>Returns True if convertion is succsessful</returns>
    ''' <remarks></remarks>

    Public Shared Function ValidateNumber(ByVal pblnMandatory As Boolean, ByVal pstrStringToCheck As String, ByVal pdblMinimumValue As Double, ByVal pdblMaximumValue As Double, Optional ByVal pintCheckSign As Integer = 0, Optional ByVal pintInputStringLength As Integer = 0, Optional ByVal pstrInputLengthType As String = "", Optional ByVal pintLengthAfterDecimal As Integer = 0) As String

        ' Success is the string "True", not a Boolean. Any other result is the message of the
        ' first check that failed, and the checks run in the order below.
        If (pblnMandatory AndAlso Microsoft.VisualBasic.Trim(pstrStringToCheck).Length = 0) Then
            Return "Please Enter A Value"
        End If

        ' A blank optional value skips the numeric, range and decimal-place checks.
        If (pstrStringToCheck.Trim.Length > 0) Then

            If (Not IsNumeric(pstrStringToCheck)) Then
                Return pstrStringToCheck & " is not a numeric value"
            End If
            ' Both bounds are inclusive: with min 1 and max 100, both 1 and 100 pass.
            If (System.Convert.ToDouble(CDec(pstrStringToCheck)) < pdblMinimumValue) Then
                Return "Input Value Should Be GreaterThan Or EqualTo " & pdblMinimumValue
            End If
            If (System.Convert.ToDouble(CDec(pstrStringToCheck)) > pdblMaximumValue) Then
                Return "Input Value  Should be LesserThan Or EqualTo " & pdblMaximumValue
            End If
            If (pintLengthAfterDecimal <> 0) Then
                ' InStr is 1-based, so Substring starts just after the point: "12.345" gives
                ' "345", which is 3 places.
                If InStr(pstrStringToCheck, ".") > 0 AndAlso pstrStringToCheck.Substring(InStr(pstrStringToCheck, ".")).Length > pintLengthAfterDecimal Then
                    Return pstrStringToCheck & " Number after decimal does not match"
                End If
            End If
        End If
        ' Length checks use the untrimmed text, so padding spaces count. A pintInputStringLength
        ' of 0 turns them off, and an unknown operator is reported, not ignored.
        If (pintInputStringLength <> 0) Then
            If (pstrInputLengthType.Trim <> "") Then
                Select Case (pstrInputLengthType.Trim)
                    Case "<"
                        If (pstrStringToCheck.Length >= pintInputStringLength) Then
                            Return pstrStringToCheck & " Input Data length is greater than given length"
                        End If
                    Case "<="
                        If (pstrStringToCheck.Length > pintInputStringLength) Then
                            Return pstrStringToCheck & " Input Data length is greater than given length"
                        End If
                    Case ">"
                        If (pstrStringToCheck.Length <= pintInputStringLength) Then
                            Return pstrStringToCheck & " Input Data length is less than given length"
                        End If
                    Case ">="
                        If (pstrStringToCheck.Length < pintInputStringLength) Then
                            Return pstrStringToCheck & " Input Data length is less than given length"
                        End If
                    Case "="
                        If (pstrStringToCheck.Length <> pintInputStringLength) Then
                            Return pstrStringToCheck & " Input Data length does not match with given length"
                        End If
                    Case Else
                        Return pstrStringToCheck & " Please pass exact information for Validation"
                End Select
            End If
        End If

        ' Sign codes: 1 requires <= 0, 2 requires < 0, 3 requires >= 0, 4 requires > 0, and 0
        ' skips the check.
        Select Case (pintCheckSign)
            Case 1
                If (pstrStringToCheck.Trim.Length > 0 AndAlso CDec(pstrStringToCheck) > 0) Then
                    Return " Must be less than or equal to Zero"
                End If
            Case 2
                If (pstrStringToCheck.Trim.Length > 0 AndAlso CDec(pstrStringToCheck) >= 0) Then
                    Return "  Must be less than Zero"
                End If
            Case 3
                If (pstrStringToCheck.Trim.Length > 0 AndAlso CDec(pstrStringToCheck) < 0) Then
                    Return " Must be greater than or equal to Zero"
                End If
            Case 4
                If (pstrStringToCheck.Trim.Length > 0 AndAlso CDec(pstrStringToCheck) <= 0) Then
                    Return " Must be greater than Zero"
                End If
            Case 0
            Case Else
                Return pstrStringToCheck & " please pass exact information with pintCheckSign parameter"
        End Select
        Return "True"
    End Function
    ''' <summary>
    ''' Returns True if the length of the given string lies between the minimum and the maximum length
    ''' Returns True if the given piece of data does not contain special characters
    ''' </summary>
    ''' <param name="pblnMandatory"></param>
    ''' <param name="pstrStringToCheck"></param>
    ''' <param name="pintMinimumLengthToAllow"></param>
    ''' <param name="pintMaximumLengthToAllow"></param>
    ''' <param name="pintInputStringLength">This is the length given by the user</param>
    ''' <param name="pstrInputLengthType">Comparison type for pintInputStringLength. default ""</param>
    ''' <param name="pintAllowSpecialCharacter"></param>
    ''' <returns>True if the above criterias are satisfied</returns>
    ''' <remarks></remarks>

    Public Shared Function ValidateString(ByVal pblnMandatory As Boolean, ByVal pstrStringToCheck As String, ByVal pintMinimumLengthToAllow As Integer, ByVal pintMaximumLengthToAllow As Integer, Optional ByVal pintInputStringLength As Integer = 0, Optional ByVal pstrInputLengthType As String = "", Optional ByVal pintAllowSpecialCharacter As Integer = 0) As String
        Dim lintStrLength As Integer

        ' Success is the string "True". A blank optional value passes the minimum and maximum
        ' length checks.
        If (pblnMandatory AndAlso Microsoft.VisualBasic.Trim(pstrStringToCheck).Length = 0) Then
            Return "Please Enter A Value"
        End If

        ' Minimum and maximum use the trimmed length, while the operator checks below use the raw
        ' length. For " ab " that is 2 for the first and 4 for the second.
        lintStrLength = pstrStringToCheck.Trim.Length

        If (pstrStringToCheck.Trim.Length > 0) Then

            If (lintStrLength < pintMinimumLengthToAllow) Then
                Return "Minimium Length Of Input Allowed Is " & pintMinimumLengthToAllow
            End If

            If (lintStrLength > pintMaximumLengthToAllow) Then
                Return "Maximum Length Of InputString Allowed Is " & pintMaximumLengthToAllow
            End If
        End If

        ' Runs only for non-blank text, and only when an operator is given, whatever
        ' pintInputStringLength is.
        If (lintStrLength <> 0) Then
            If (pstrInputLengthType.Trim <> "") Then
                Select Case (pstrInputLengthType.Trim)
                    Case "="
                        If (pstrStringToCheck.Length <> pintInputStringLength) Then
                            Return "Input String Length Doesn't Matches With The Given length"
                        End If
                    Case "<"
                        If (pstrStringToCheck.Length >= pintInputStringLength) Then
                            Return "Input Data length is greater than given length"
                        End If
                    Case "<="
                        If (pstrStringToCheck.Length > pintInputStringLength) Then
                            Return "Input String Exceeds Maximum Length Allowed"
                        End If
                    Case ">"
                        If (pstrStringToCheck.Length <= pintInputStringLength) Then
                            Return "Input Data length is less than given length"
                        End If
                    Case ">="
                        If (pstrStringToCheck.Length < pintInputStringLength) Then
                            Return "Length Of Input String Is Lesser Than Minimum Length"
                        End If
                    Case Else
                        Return "Please Pass Exact Information For Validation"
                End Select
            End If
        End If


        ' Mode 1 requires at least one character from the special set, mode 2 forbids them all,
        ' and 0 skips the check.
        Select Case (pintAllowSpecialCharacter)
            Case 1
                If (ValidateSpecialCharacters(pstrStringToCheck, 1) = False) Then
                    Return " No Special  Characters Exists In  " & pstrStringToCheck
                End If
            Case 2
                If (ValidateSpecialCharacters(pstrStringToCheck, 2) = False) Then
                    Return " Special  Characters Exists In  " & pstrStringToCheck
                End If
            Case 0
            Case Else
                Return pstrStringToCheck & " please pass exact information for Validation"
        End Select
        Return "True"
    End Function

    ''' <summary>
    '''   Validates the given string for predefined characters, given in the function
    '''   and returns top level message
    '''   Returns True if the given piece of data does not contain special characters
    ''' </summary>
    ''' <param name="pstrStringToCheck"></param>
    ''' <param name="lintSpecialCharacterType"></param>
    ''' <returns>Returns True if the condition is satisfied</returns>
    ''' <remarks></remarks>

    Public Shared Function ValidateSpecialCharacters(ByVal pstrStringToCheck As String, ByVal lintSpecialCharacterType As Integer) As Boolean
        ' Only these symbols count as special. Letters, digits, spaces, the point and the comma
        ' are not in the set.
        Dim larrSpecialCharArray() As String = { _
                "!", "@", "#", "$", "%", "^", _
                "&", "*", "~", "'", "/", "(", _
                 ")", "|", "=", "-", "+", "<", _
                ">", "?", "_"}
        Dim lintCount As Integer = 0
        Dim lintInnerCount As Integer = 0
        Dim lblnFlag As Boolean = False

        ' Any type other than 1 or 2 returns False.
        Select Case (lintSpecialCharacterType)
            Case 1
                'check for existence of Special characters 
                While (lintCount < larrSpecialCharArray.Length)
                    ' Type 1 returns True as soon as one listed symbol is found, and False if none
                    ' is.
                    If (InStr(pstrStringToCheck, larrSpecialCharArray(lintInnerCount)) > 0) Then
                        Return True
                    End If
                    lintInnerCount = lintInnerCount + 1
                    lintCount = lintCount + 1
                End While
                lblnFlag = False
            Case 2
                'check for  Non Existence of Special characters 
                While (lintCount < larrSpecialCharArray.Length)
                    ' Type 2 returns False on the first listed symbol found, and True if none is.
                    If (InStr(pstrStringToCheck, larrSpecialCharArray(lintInnerCount)) <> 0) Then
                        Return False
                    End If
                    lintInnerCount = lintInnerCount + 1
                    lintCount = lintCount + 1
                End While
                lblnFlag = True
        End Select
        Return lblnFlag
    End Function
#End Region

#Region " Price & Quantity Validation "

    ''' <summary>
    ''' Validates Price (Check For Numeric value & Decimal digit length)
    ''' </summary>
    ''' <param name="pstrValue">Price value to be validated.</param>
    ''' <param name="pdblMaxValue">Maximum value of Price.</param>
    ''' <param name="pdblMinValue">Minimum value of Price.</param>
    ''' <param name="pintNumberOfDecimals">Number of decimal digits to be allowed.</param>
    ''' <param name="pblnNullable">True if price can be blank.</param>
    ''' <returns>
    ''' Retunrs string('Success' if successful and returns error string if validation fails).
    ''' </returns>
    ''' <remarks></remarks>
    Public Shared Function ValidatePrice(ByVal pstrValue As String, _
                                    ByVal pdblMaxValue As Double, _
                                    ByVal pdblMinValue As Double, _
                                    ByVal pintNumberOfDecimals As Integer, _
                                    Optional ByVal pblnNullable As Boolean = False) As String

        Dim lstrPrice As String
        Dim lstrMsg As String
        Dim lstrDecimals As String
        Dim lintCounter As Integer = 0

        ' Success here is "Success", not "True" as in the validators above. Each later stage runs
        ' only while the message is still "Success", compared without regard to case.
        lstrMsg = "Success"

        'Clear leading and trailing spaces if any...
        pstrValue = pstrValue.Trim

        'Check for Null...
        If (pstrValue.Length = 0 AndAlso pblnNullable = False) Then
            ' A blank value with pblnNullable True stays "Success" and skips every later check.
            lstrMsg = "Price cannot be blank."
        End If

        'Check whether value is numeric or not...
        If lstrMsg.Trim.ToUpper = "Success".Trim.ToUpper Then
            If pstrValue.Trim.Length > 0 Then
                If Not IsNumeric(pstrValue) Then
                    lstrMsg = "Please enter a valid numeric value."
                Else
                    'Check for number of decimal digits...
                    If pstrValue.IndexOf(".") >= 0 Then
                        lstrDecimals = pstrValue.Substring(pstrValue.IndexOf(".") + 1)
                        Dim lstrTempValue As String
                        lstrTempValue = lstrDecimals
                        ' Trailing zeros do not count toward the limit. "10.2500" with 2 decimals
                        ' keeps "25" and passes, and "10.000" keeps nothing.
                        For lintCounter = lstrDecimals.Trim.Length - 1 To 0 Step -1
                            ' checking item before trailing zeros...
                            If lstrDecimals.Substring(lintCounter, 1) = "0" Then
                                lstrTempValue = lstrTempValue.Substring(0, lintCounter)
                            Else
                                Exit For
                            End If
                        Next
                        If lstrTempValue.Length > pintNumberOfDecimals Then
                            lstrMsg = "Number of maximum decimal digits cannot exceed " & pintNumberOfDecimals
                        End If
                    End If
                End If
            End If
        End If

        'Check if value is between minvalue and maxvalue...
        If lstrMsg.Trim.ToUpper = "Success".Trim.ToUpper Then
            If pstrValue.Trim.Length > 0 Then
                ' Bounds are inclusive: with min 0.05 and max 100, both 0.05 and 100 pass.
                lstrPrice = CStr(Convert.ToDouble(pstrValue))
                If Not CDbl(lstrPrice) >= pdblMinValue OrElse Not CDbl(lstrPrice) <= pdblMaxValue Then
                    lstrMsg = "Must be less than " & pdblMaxValue & " and greater than " & pdblMinValue
                End If
            End If
        End If

        Return lstrMsg
    End Function

    ''' <summary>
    ''' Validates Volume (Check for numeric value)
    ''' </summary>
    ''' <param name="pstrValue">Volume value to be validated.</param>
    ''' <param name="plngMaxValue">Maximum value of volume.</param>
    ''' <param name="plngMinValue">Minimum value of Volume.</param>
    ''' <param name="pintNumberOfDecimals">Number of decimal digits to be allowed.</param>
    ''' <param name="pblnNullable">True if volume can be blank.</param>
    ''' <returns>
    ''' Retunrs string('Success' if successful and returns error string if validation fails).
    ''' </returns>
    ''' <remarks></remarks>
    Public Shared Function ValidateVolume(ByVal pstrValue As String, _
                                    ByVal plngMaxValue As Long, _
                                    ByVal plngMinValue As Long, _
                                    ByVal pintNumberOfDecimals As Integer, _
                                    Optional ByVal pblnNullable As Boolean = False) As String
        Dim llngQty As Long
        Dim lstrMsg As String

        ' Success is "Success", as in ValidatePrice. A blank value with pblnNullable True skips
        ' every later check.
        lstrMsg = "Success"

        'Clear leading and trailing spaces if any...
        pstrValue = pstrValue.Trim

        'Check for Null...
        If (pstrValue.Length = 0 AndAlso pblnNullable = False) Then
            lstrMsg = "Quantity Cannot be blank."
        End If

        'Check whether value is numeric or not...
        If lstrMsg.Trim.ToUpper = "Success".Trim.ToUpper Then
            If pstrValue.Trim.Length > 0 Then
                'check if value is numeric...
                If Not IsNumeric(pstrValue) Then
                    lstrMsg = "Please enter a valid numeric value."
                ElseIf pstrValue.IndexOf(".") >= 0 Then
                    ' Any point fails, even in "5.0", so only whole quantities reach the range
                    ' check.
                    lstrMsg = "Cannot have Decimal Digits."
                End If
            End If
        End If

        'Check if value is between minvalue and maxvalue...
        If lstrMsg.Trim.ToUpper = "Success".Trim.ToUpper And pstrValue.Trim.Length > 0 Then
            ' The range is inclusive at both ends. Text that passes IsNumeric but is no plain
            ' whole number, such as "1,000", gets the numeric message.
            If Not Long.TryParse(pstrValue, llngQty) Then
                lstrMsg = "Please enter a valid numeric value."
            ElseIf llngQty < plngMinValue OrElse llngQty > plngMaxValue Then
                lstrMsg = "Maximum Qty Should be greater than or equal " & plngMinValue
            End If
        End If

        Return lstrMsg
    End Function
#End Region

    ''' <summary>
    ''' Adds zeros or removes decimals in the number given in text
    ''' not done any validations, so last level validations need to be done before calling this function
    ''' </summary>
    ''' <param name="pstrNumberInText">number in text to be shifted</param>
    ''' <param name="plngShiftBy">number of decimals to be moved, positive number = right shift, negative number = left shift</param>
    ''' <returns>shifted text value</returns>
    ''' <remarks></remarks>
    Public Shared Function ShiftDecimalInText(ByVal pstrNumberInText As String, ByVal plngShiftBy As Long) As String
        Dim lintCounter As Integer
        Dim lblnHitDecimal As Boolean = False
        Dim lintDecimalShiftedByCount As Integer
        Dim lstrShiftedDecimal As String = ""

        ' Nothing returns an empty string. No digit checks are made here, so the text must already
        ' be a valid number.
        If Not IsNothing(pstrNumberInText) Then
            pstrNumberInText = pstrNumberInText.Trim
            Dim lintDecimalLocation As Integer = pstrNumberInText.IndexOf(".")
            If plngShiftBy > 0 Then
                'right shift, adding zeros or moving decimals to right
                For lintCounter = 0 To pstrNumberInText.Length - 1
                    If lintDecimalShiftedByCount = plngShiftBy Then
                        lstrShiftedDecimal = lstrShiftedDecimal & "."
                    End If
                    If CStr(pstrNumberInText(lintCounter)) = "." Then
                        lblnHitDecimal = True
                    Else
                        lstrShiftedDecimal = lstrShiftedDecimal & CStr(pstrNumberInText(lintCounter))
                        If lblnHitDecimal = True Then
                            lintDecimalShiftedByCount = lintDecimalShiftedByCount + 1
                        End If
                    End If
                Next
                ' Pads zeros for places the fraction could not fill: "12.5" by 2 gives "1250", and
                ' "12" by 2 gives "1200".
                For lindex As Integer = lintDecimalShiftedByCount To CInt(plngShiftBy - 1)
                    lstrShiftedDecimal = lstrShiftedDecimal & "0"
                Next

            ElseIf plngShiftBy < 0 Then
                'left shift, adding zeros or moving decimals to left 
                plngShiftBy = plngShiftBy * -1
                ' With no point, counting starts at the last digit, so an integer's own digits
                ' move right of the new point. With a point, only digits to its left are counted.
                lblnHitDecimal = (pstrNumberInText.IndexOf(".") < 0) ' if there is no decimal at all, true else false
                ' Walks from right to left: "1234" by -2 gives "12.34", and "12.5" by -1 gives
                ' "1.25".
                For lintCounter = pstrNumberInText.Length - 1 To 0 Step -1
                    If lintDecimalShiftedByCount = plngShiftBy Then
                        lstrShiftedDecimal = "." & lstrShiftedDecimal
                    End If
                    If CStr(pstrNumberInText(lintCounter)) = "." Then
                        lblnHitDecimal = True
                    Else
                        lstrShiftedDecimal = CStr(pstrNumberInText(lintCounter)) & lstrShiftedDecimal
                        If lblnHitDecimal = True Then
                            lintDecimalShiftedByCount = lintDecimalShiftedByCount + 1
                        End If
                    End If

                Next
                ' When there are too few digits to place the point, this pads with leading zeros
                ' and a "0." prefix, so "5" by -3 gives "0.005".
                If lintDecimalShiftedByCount <= plngShiftBy Then
                    For lindex As Integer = lintDecimalShiftedByCount To CInt(plngShiftBy - 1)
                        lstrShiftedDecimal = "0" & lstrShiftedDecimal
                    Next
                    lstrShiftedDecimal = "0." & lstrShiftedDecimal
                End If
            End If
        End If
        Return lstrShiftedDecimal
    End Function

    ''' <summary>
    ''' Retruns the exact value formatted for the specified precision without rounding off.
    ''' </summary>
    ''' <param name="pstrNumber"></param>
    ''' <param name="pintPricision"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetExactPrecisionWithoutRounding(ByVal pstrNumber As String, ByVal pintPricision As Integer) As String
        Dim lstrReturnValue As String
        Dim lintIndexOfdecimalPoint As Integer = -1

        ' Blank or Nothing returns "", and text without a point comes back unchanged.
        If Not String.IsNullOrWhiteSpace(pstrNumber) Then
            lintIndexOfdecimalPoint = pstrNumber.IndexOf(".")

            If lintIndexOfdecimalPoint > -1 Then
                Dim lsbNumber As New StringBuilder
                ' Formats to two extra places with digit grouping off, so no separators move the
                ' point from its original index. The extra digits are then cut, not rounded.
                pstrNumber = pstrNumber.Substring(0, Math.Min(pstrNumber.Length, lintIndexOfdecimalPoint + pintPricision + 1))
                pstrNumber = FormatNumber(pstrNumber, pintPricision + 2, TriState.True, TriState.UseDefault, TriState.False)
                lsbNumber.Append(pstrNumber.Substring(0, lintIndexOfdecimalPoint))
                ' Keeps the point plus pintPricision digits: "3.14159" at 2 returns "3.14".
                lsbNumber.Append(pstrNumber.Substring(lintIndexOfdecimalPoint, pintPricision + 1))
                lstrReturnValue = lsbNumber.ToString
            Else
                lstrReturnValue = pstrNumber
            End If
        Else
            lstrReturnValue = ""
        End If

        Return lstrReturnValue
    End Function

End Class
