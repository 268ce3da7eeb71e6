' Holds a decimal number as a normalized string in the current culture, so its digits are not
' rounded through floating point. Every instance is built through the Value setter, which trims,
' drops group separators and redundant zeros, and checks characters, storing "0" with a message
' box on bad input. integerValue, fraction, uValue and isPositive read parts of that string.
' op_Add aligns the fraction lengths, removes the separators and passes two signed digit strings
' to sumWholeNumbers, which adds or subtracts digit by digit using greaterThan to choose the
' larger magnitude; op_Multiply is built on op_Add by repeated addition.
Imports System.Globalization

Namespace MidaDex.Windows.Forms.LinearBarCode.PropertyPage

    Public Class precisionNumber
        Private mAccurateNumber As String
        ''' <summary>
        ''' Compares the sign first, then the length of uValue, then its digits from the left,
        ''' inverting the result when both are negative; equal numbers give False. Length can decide
        ''' because the setter strips leading zeros: 123 against 45 is True. Also -5 against -3 is
        ''' False.
        ''' </summary>
        Public Function greaterThan(ByVal n As precisionNumber) As Boolean
            If isPositive() AndAlso Not n.isPositive() Then Return True
            If n.isPositive() AndAlso Not isPositive() Then Return False
            If n.uValue.Length < uValue.Length Then
                If isPositive() Then Return True
                Return False
            ElseIf n.uValue.Length > uValue.Length Then
                If isPositive() Then Return False
                Return True
            Else
                Dim otherDigit, ownDigit As Byte
                For i As Integer = 1 To n.uValue.Length
                    otherDigit = Convert.ToByte(n.uValue.Substring(i - 1, 1))
                    ownDigit = Convert.ToByte(uValue.Substring(i - 1, 1))
                    If ownDigit > otherDigit Then
                        If isPositive() Then Return True
                        Return False
                    ElseIf ownDigit < otherDigit Then
                        If isPositive() Then Return False
                        Return True
                    End If
                Next
            End If
            Return False
        End Function
#Region "Properties"
        ''' <summary>
        ''' The stored string without its leading negative sign: "-12.5" gives "12.5".
        ''' </summary>
        Public ReadOnly Property uValue() As String
            Get
                If Not Me.isPositive Then
                    Return Str_Right(Me.Value, Me.Value.Length - 1)
                Else
                    Return Me.Value
                End If
            End Get
        End Property
        Public Property Value() As String
            Get
                Return mAccurateNumber
            End Get
            Set(ByVal Value As String)
                ' Worked example: " 0012.500 " is trimmed, stripped of trailing zeros to "0012.5"
                ' and of leading zeros to "12.5".
                Value = Value.Trim
                Value = Value.Replace(CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator, "")
                If Value <> "0" Then
                    ' Trailing zeros are stripped only when a separator is present, so "100" keeps
                    ' its zeros.
                    If Value.IndexOf(System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator) >= 0 Then
                        Do Until Str_Right(Value, 1) <> "0"
                            Value = Str_Left(Value, Value.Length - 1)
                        Loop
                    End If
                    Do Until Value = "" OrElse Str_Left(Value, 1) <> "0"
                        Value = Str_Right(Value, Value.Length - 1)
                    Loop
                    ' Removes zeros after a leading negative sign: "-007" becomes "-07", then
                    ' "-7", and "-0.5" becomes "-.5".
                    Do Until Value.Length < 2 OrElse Str_Left(Value, 1) <> System.Globalization.NumberFormatInfo.CurrentInfo.NegativeSign OrElse Value.Substring(1, 1) <> "0"
                        Value = CultureInfo.CurrentCulture.NumberFormat.NegativeSign & Str_Right(Value, Value.Length - 2)
                    Loop
                    If Value <> "" AndAlso Str_Right(Value, 1) = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator Then
                        Value = Str_Left(Value, Value.Length - 1)
                    End If
                    ' Input that reduces to nothing becomes "0": "0.0" goes to "0.", then ".",
                    ' then "" after the separator is dropped, and finally "0".
                    If Value = System.Globalization.NumberFormatInfo.CurrentInfo.NegativeSign OrElse Value = "" Then
                        Value = "0"
                    End If
                    Dim x As Integer
                    If Str_Left(Value, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then
                        x = 2
                    Else
                        x = 1
                    End If
                    Dim hasDecimalSeparator As Boolean = False
                    ' Checks each character after an optional leading sign; it must parse as a
                    ' number on its own, be the currency group separator, or be the only decimal
                    ' separator. Any other character, including an exponent "e", stores "0" after
                    ' a message box.
                    Do While x <= Value.Length
                        Dim s As String = Value.Substring(x - 1, 1)
                        If Not IsNumeric(s) AndAlso s <> System.Globalization.NumberFormatInfo.CurrentInfo.CurrencyGroupSeparator Then
                            If s = System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator Then
                                If hasDecimalSeparator Then
                                    MessageBox.Show("A number cannot have more than one '" & System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator & "'." & Chr(10) & "Value not set(precisionNumber:Value)")
                                    Value = "0"
                                    Exit Do
                                Else
                                    hasDecimalSeparator = True
                                End If
                            ElseIf s = System.Globalization.NumberFormatInfo.CurrentInfo.NegativeSign Then
                                MessageBox.Show("A number can not have more than one negative sign." & Chr(10) & "Value not set(precisionNumber:Value)")
                                Value = "0"
                                Exit Do
                            Else
                                MessageBox.Show("A number can not have a " & s & " in it." & Chr(10) & "Value not set(precisionNumber:Value)")
                                Value = "0"
                                Exit Do
                            End If
                        End If
                        x += 1
                    Loop
                End If
                mAccurateNumber = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Called here with single characters; the empty string counts as numeric.
        ''' </summary>
        Private Function IsNumeric(ByVal s As String) As Boolean
            Try
                If s = "" Then Return True
                Dim d As Double = Double.Parse(s)
            Catch
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Unlike the NumberBox versions these do not clamp: a length beyond the string or below
        ''' zero throws, so each caller checks the length first.
        ''' </summary>
        Private Function Str_Left(ByVal host As String, ByVal length As Integer) As String
            Return host.Substring(0, length)
        End Function

        Private Function Str_Right(ByVal host As String, ByVal length As Integer) As String
            Return host.Substring(host.Length - length)
        End Function

        ''' <summary>
        ''' Worked example: 1.25 + 3.5 gives fractionDiff = -1, so x = 2, longerDigits = "125" and
        ''' paddedDigits = "35" padded to "350"; the digit sum is "475", and putting the separator
        ''' back x digits from the right gives 4.75. A whole operand brings its "0" fraction as one
        ''' extra digit, which keeps both sides and x consistent.
        ''' </summary>
        Public Function op_Add(ByVal pn As precisionNumber) As precisionNumber
            Dim ownSign As String = ""
            Dim otherSign As String = ""
            Dim ownInteger As String = integerValue
            Dim ownFraction As String = fraction

            If Not isPositive() Then
                ownSign = CultureInfo.CurrentCulture.NumberFormat.NegativeSign
                If Str_Left(ownFraction, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then ownFraction = Str_Right(ownFraction, ownFraction.Length - 1)
                If Str_Left(ownInteger, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then ownInteger = Str_Right(ownInteger, ownInteger.Length - 1)
            End If
            Dim otherInteger As String = pn.integerValue
            Dim otherFraction As String = pn.fraction
            If Not pn.isPositive() Then
                otherSign = CultureInfo.CurrentCulture.NumberFormat.NegativeSign
                If Str_Left(otherFraction, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then otherFraction = Str_Right(otherFraction, otherFraction.Length - 1)
                If Str_Left(otherInteger, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then otherInteger = Str_Right(otherInteger, otherInteger.Length - 1)
            End If
            ' Only the fraction lengths matter here; the shorter side is padded with zeros so that
            ' both digit strings share the same scale.
            Dim fractionDiff As Integer = pn.fraction.Length - fraction.Length

            Dim x As Integer
            Dim sum As String
            Dim longerDigits As String
            Dim paddedDigits As String
            If fractionDiff >= 0 Then
                x = otherFraction.Length
                longerDigits = otherSign & otherInteger & otherFraction
                paddedDigits = ownSign & ownInteger & ownFraction
            Else
                x = ownFraction.Length
                longerDigits = ownSign & ownInteger & ownFraction
                paddedDigits = otherSign & otherInteger & otherFraction
            End If
            For y As Integer = 0 To Math.Abs(fractionDiff) - 1
                paddedDigits = paddedDigits & "0"
            Next
            sum = sumWholeNumbers(paddedDigits, longerDigits)
            ' The separator goes x digits from the right; the result's sign comes from
            ' sumWholeNumbers, so 3 + -5 gives "-20", read as -2.0 and normalized to -2.
            sum = Str_Left(sum, sum.Length - x) & CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator & Str_Right(sum, x)
            Return New precisionNumber(sum)
        End Function

        ''' <summary>
        ''' Multiplies by repeated addition on separator-free digit strings, then puts the separator
        ''' back x digits from the right. x counts both operands' fraction digits, less one for each
        ''' whole operand, whose "0" fraction is not appended. Example: 3 times 1.5 gives
        ''' multiplier = 3 and multiplicand = 15, so product = 45 with x = 1, giving 4.5. The cost
        ''' grows with the size of the receiver.
        ''' </summary>
        Public Function op_Multiply(ByVal pn As precisionNumber) As precisionNumber
            Dim ownSign As String = ""
            Dim otherSign As String = ""
            Dim ownInteger As String = integerValue
            Dim ownFraction As String = fraction

            If Not isPositive() Then
                ownSign = CultureInfo.CurrentCulture.NumberFormat.NegativeSign
                If Str_Left(ownFraction, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then ownFraction = Str_Right(ownFraction, ownFraction.Length - 1)
                If Str_Left(ownInteger, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then ownInteger = Str_Right(ownInteger, ownInteger.Length - 1)
            End If
            Dim otherInteger As String = pn.integerValue
            Dim otherFraction As String = pn.fraction
            If Not pn.isPositive() Then
                otherSign = CultureInfo.CurrentCulture.NumberFormat.NegativeSign
                If Str_Left(otherFraction, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then otherFraction = Str_Right(otherFraction, otherFraction.Length - 1)
                If Str_Left(otherInteger, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then otherInteger = Str_Right(otherInteger, otherInteger.Length - 1)
            End If
            Dim multiplicand, multiplier, product As precisionNumber
            ' Example: 1.5 times 2.25 gives x = 1 + 2 = 3, multiplier = 15 and multiplicand = 225,
            ' so the product 3375 reads as 3.375.
            Dim x As Integer = otherFraction.Length + ownFraction.Length
            If ownFraction <> "0" Then
                multiplier = New precisionNumber(ownInteger & ownFraction)
            Else
                multiplier = New precisionNumber(ownInteger)
                x -= 1
            End If
            If otherFraction <> "0" Then
                multiplicand = New precisionNumber(otherInteger & otherFraction)
                product = New precisionNumber(otherInteger & otherFraction)
            Else
                multiplicand = New precisionNumber(otherInteger)
                product = New precisionNumber(otherInteger)
                x -= 1
            End If
            ' The count-down stops only when multiplier's integer part reads "1", so the receiver's
            ' digits with the separator removed must form a whole number of at least 1; a zero
            ' receiver gives zero at once.
            If multiplier.integerValue = "0" Then Return New precisionNumber("0")
            ' product starts equal to multiplicand, so the loop adds it multiplier minus 1 times:
            ' for a multiplier of 3 the product goes 15, 30, 45.
            Do Until multiplier.integerValue = "1"
                product = product.op_Add(multiplicand)
                multiplier = multiplier.op_Add(New precisionNumber("-1"))
            Loop
            ' A product with fewer than x digits gets leading zeros: .1 times .1 gives "1" with x = 2,
            ' read as "01", so .01.
            Dim digits As String = product.Value.PadLeft(x, "0"c)
            ' The result is negative when exactly one operand is negative; the non-short-circuit
            ' And gives the same result here.
            If (pn.isPositive AndAlso Not isPositive) OrElse (Not pn.isPositive And isPositive) Then
                Return New precisionNumber(CultureInfo.CurrentCulture.NumberFormat.NegativeSign & Str_Left(digits, digits.Length - x) & CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator & Str_Right(digits, x))
            Else
                Return New precisionNumber(Str_Left(digits, digits.Length - x) & CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator & Str_Right(digits, x))
            End If
        End Function

        ''' <summary>
        ''' Adds two signed, separator-free digit strings. The one with the larger magnitude becomes
        ''' BiggerNum, so subtraction never goes below zero and the result takes its sign;
        ''' magnitudes are compared through new instances, which strip leading zeros, while the raw
        ''' strings are used for the digit walk.
        ''' </summary>
        Private Function sumWholeNumbers(ByVal n1 As String, ByVal n2 As String) As String
            Dim biggerLength As Integer
            Dim smallerLength, x As Integer
            Dim valueTotal As String = ""
            Dim biggerSign As String = ""
            Dim smallerSign As String = ""
            Dim BiggerNum As String = ""
            Dim SmallerNum As String = ""

            Dim magnitude1 As String
            If Str_Left(n1, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then
                magnitude1 = Str_Right(n1, n1.Length - 1)
            Else
                magnitude1 = n1
            End If
            Dim magnitude2 As String
            If Str_Left(n2, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then
                magnitude2 = Str_Right(n2, n2.Length - 1)
            Else
                magnitude2 = n2
            End If

            If (New precisionNumber(magnitude1).greaterThan(New precisionNumber(magnitude2))) Then
                BiggerNum = n1
                SmallerNum = n2
            Else
                BiggerNum = n2
                SmallerNum = n1
            End If

            If Str_Left(BiggerNum, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then
                biggerLength = BiggerNum.Length - 1
                BiggerNum = Str_Right(BiggerNum, biggerLength)
                biggerSign = CultureInfo.CurrentCulture.NumberFormat.NegativeSign
            Else
                biggerLength = BiggerNum.Length
            End If

            If Str_Left(SmallerNum, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then
                smallerLength = SmallerNum.Length - 1
                SmallerNum = Str_Right(SmallerNum, smallerLength)
                smallerSign = CultureInfo.CurrentCulture.NumberFormat.NegativeSign
            Else
                smallerLength = SmallerNum.Length
            End If

            Dim sameSign As Boolean = False
            Dim carry As Boolean = False
            Dim borrow As Boolean = False 'if subtraction causes a need for adding by 10
            Dim biggerInt As Integer
            Dim SmallerInt As Integer

            If biggerSign = smallerSign Then
                sameSign = True
            End If

            ' y walks the smaller number from its right end in step with x and reads 0 once it
            ' runs out, so the shorter number is aligned to the right.
            Dim y As Integer = smallerLength + 1
            For x = biggerLength To 1 Step -1
                y = y - 1
                If BiggerNum.Substring(x - 1, 1) = "" Then
                    biggerInt = 0
                Else
                    biggerInt = Convert.ToByte(BiggerNum.Substring(x - 1, 1))
                End If
                If y < 1 Then
                    SmallerInt = 0
                ElseIf SmallerNum.Substring(y - 1, 1) = "" Then
                    SmallerInt = 0
                Else
                    SmallerInt = Convert.ToByte(SmallerNum.Substring(y - 1, 1))
                End If

                ' A borrow across a 0 turns it into 9 and passes the borrow on: 100 minus 1 gives
                ' digits 9, 9, 0, read as "099" and normalized to 99 by the constructor.
                If borrow Then
                    If biggerInt = 0 Then
                        biggerInt = 9
                    Else
                        biggerInt -= 1
                        borrow = False
                    End If
                End If
                ' carry is set only on the same-sign path and borrow only on the other, so at most
                ' one of them is ever active.
                If carry Then
                    biggerInt += 1
                    carry = False
                End If

                If sameSign Then
                    If biggerInt + SmallerInt > 9 Then
                        valueTotal = Str_Right(Convert.ToString(biggerInt + SmallerInt), 1) & valueTotal
                        carry = True
                    Else
                        valueTotal = (biggerInt + SmallerInt) & valueTotal
                    End If
                ElseIf SmallerInt <= biggerInt Then
                    valueTotal = (biggerInt - SmallerInt) & valueTotal
                Else
                    valueTotal = (10 + biggerInt - SmallerInt) & valueTotal
                    borrow = True
                End If
            Next

            ' A carry from the leftmost digit adds a new digit: 95 + 7 gives "2" with carry, then
            ' "0" with carry, then "102".
            If carry Then valueTotal = "1" & valueTotal
            Return biggerSign & valueTotal
        End Function

        ''' <summary>
        ''' The text before the separator, which can be "" for ".5" or "-" for "-.5" after
        ''' normalization; the whole string when there is no separator.
        ''' </summary>
        Public ReadOnly Property integerValue() As String
            Get
                Dim stp As Integer = mAccurateNumber.IndexOf(CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                If stp >= 0 Then
                    Return mAccurateNumber.Split(CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator(0))(0)
                Else
                    Return mAccurateNumber
                End If
            End Get
        End Property
        ''' <summary>
        ''' The digits after the separator, or "0" when there is none; op_Multiply and NumberBox
        ''' treat this "0" as the mark of a whole number. Split uses only the first character of the
        ''' separator.
        ''' </summary>
        Public ReadOnly Property fraction() As String
            Get
                Dim stp As Integer = mAccurateNumber.IndexOf(CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                If stp >= 0 Then
                    Return mAccurateNumber.Split(CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator(0))(1)
                Else
                    Return "0"
                End If
            End Get
        End Property
        ''' <summary>
        ''' Routing construction through the Value setter means every instance holds a normalized
        ''' string.
        ''' </summary>
        Public Sub New(ByVal accurateNumber As String)
            Me.Value = accurateNumber
        End Sub
        ''' <summary>
        ''' Negative exactly when the stored string starts with the negative sign, so "0" counts as
        ''' positive; an empty stored string is first replaced with "0".
        ''' </summary>
        Public Function isPositive() As Boolean
            If Me.mAccurateNumber.Length = 0 Then Me.mAccurateNumber = "0"
            Try
                If Str_Left(mAccurateNumber, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then
                    Return False
                Else
                    Return True
                End If
            Catch ex As Exception
                Debugger.errorOut("isPositive", ex)
                Return False
            End Try
        End Function
    End Class
End Namespace
