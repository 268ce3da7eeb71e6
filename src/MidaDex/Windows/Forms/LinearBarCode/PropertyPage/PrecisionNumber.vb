Imports System.Globalization

Namespace MidaDex.Windows.Forms.LinearBarCode.PropertyPage

    Public Class precisionNumber
        Private mAccurateNumber As String
        ''' <summary>
        ''' Compares sign first, then the length of the magnitude string, then digits from the left.
        ''' Equal values return False. The length test treats both strings as whole numbers, and a
        ''' separator in a compared digit makes Convert.ToByte throw.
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
                Dim bv1, bv2 As Byte
                For i As Integer = 1 To n.uValue.Length
                    bv1 = Convert.ToByte(n.uValue.Substring(i - 1, 1))
                    bv2 = Convert.ToByte(uValue.Substring(i - 1, 1))
                    If bv2 > bv1 Then
                        If isPositive() Then Return True
                        Return False
                    ElseIf bv2 < bv1 Then
                        If isPositive() Then Return False
                        Return True
                    End If
                Next
            End If
            Return False
        End Function
#Region "Properties"
        ''' <summary>
        ''' Removes a one-character leading sign.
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
        ''' <summary>
        ''' Normalises the text. Examples: " 0012.5000 " becomes "12.5", "-007" becomes "-7", "3."
        ''' becomes "3", and "", "-" or "-0" become "0".
        ''' </summary>
        Public Property Value() As String
            Get
                Return mAccurateNumber
            End Get
            Set(ByVal Value As String)
                Value = Value.Trim
                Value = Value.Replace(CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator, "")
                If Value <> "0" Then
                    If Value.IndexOf(System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator) >= 0 Then
                        ' Trailing zeros are removed only when there is a separator, so "100"
                        ' keeps its zeros.
                        Do Until Str_Right(Value, 1) <> "0"
                            Value = Str_Left(Value, Value.Length - 1)
                        Loop
                    End If
                    ' Leading zeros are removed even before the separator, so "0.5" is stored as
                    ' ".5" and its integerValue is "".
                    Do Until Value = "" OrElse Str_Left(Value, 1) <> "0"
                        Value = Str_Right(Value, Value.Length - 1)
                    Loop
                    Do Until Value.Length < 2 OrElse Str_Left(Value, 1) <> System.Globalization.NumberFormatInfo.CurrentInfo.NegativeSign OrElse Value.Substring(1, 1) <> "0"
                        Value = CultureInfo.CurrentCulture.NumberFormat.NegativeSign & Str_Right(Value, Value.Length - 2)
                    Loop
                    If Value <> "" AndAlso Str_Right(Value, 1) = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator Then
                        Value = Str_Left(Value, Value.Length - 1)
                    End If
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
                    ' Invalid text never throws. A second separator, a second sign or any other
                    ' non-digit shows a message box and stores "0".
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
        ''' Unlike NumberBox's helpers, these do not clamp. A length beyond the string throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Private Function Str_Left(ByVal host As String, ByVal length As Integer) As String
            Return host.Substring(0, length)
        End Function

        Private Function Str_Right(ByVal host As String, ByVal index As Integer) As String
            Return host.Substring(host.Length - index)
        End Function

        ''' <summary>
        ''' Adds by padding the shorter fraction with zeros, joining integer and fraction digits,
        ''' summing them as whole numbers and reinserting the separator x digits from the right.
        ''' Example: 1.25 + 3.5 gives "125" + "350" = "475", which becomes 4.75.
        ''' </summary>
        Public Function op_Add(ByVal pn As precisionNumber) As precisionNumber
            Dim isnprefix As String = ""
            Dim isdprefix As String = ""
            Dim sndinteger As String = integerValue
            Dim sndfraction As String = fraction

            If Not isPositive() Then
                isnprefix = CultureInfo.CurrentCulture.NumberFormat.NegativeSign
                If Str_Left(sndfraction, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then sndfraction = Str_Right(sndfraction, sndfraction.Length - 1)
                If Str_Left(sndinteger, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then sndinteger = Str_Right(sndinteger, sndinteger.Length - 1)
            End If
            Dim fstinteger As String = pn.integerValue
            Dim fstfraction As String = pn.fraction
            If Not pn.isPositive() Then
                isdprefix = CultureInfo.CurrentCulture.NumberFormat.NegativeSign
                If Str_Left(fstfraction, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then fstfraction = Str_Right(fstfraction, fstfraction.Length - 1)
                If Str_Left(fstinteger, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then fstinteger = Str_Right(fstinteger, fstinteger.Length - 1)
            End If
            ' A whole number reports its fraction as "0", which counts as one fractional digit
            ' here. Example: 2 + .25 gives "200" + "25" = "225", which becomes 2.25.
            Dim fractionDiff As Integer = pn.fraction.Length - fraction.Length

            Dim x As Integer
            Dim f As String
            Dim nprefix As String
            Dim dprefix As String
            If fractionDiff >= 0 Then
                x = fstfraction.Length
                nprefix = isdprefix & fstinteger & fstfraction
                dprefix = isnprefix & sndinteger & sndfraction
            Else
                x = sndfraction.Length
                nprefix = isnprefix & sndinteger & sndfraction
                dprefix = isdprefix & fstinteger & fstfraction
            End If
            For y As Integer = 0 To Math.Abs(fractionDiff) - 1
                dprefix = dprefix & "0"
            Next
            f = sumWholeNumbers(dprefix, nprefix)
            ' The sum can be exactly x digits long, as with .25 + .5 giving "75", which becomes
            ' ".75". It never has fewer digits than that, so Str_Left gets a length of zero or
            ' more.
            f = Str_Left(f, f.Length - x) & CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator & Str_Right(f, x)
            Return New precisionNumber(f)
        End Function

        ''' <summary>
        ''' Multiplies by repeated addition on separator-free digit strings, then puts the separator
        ''' back x digits from the right. x counts both operands' fraction digits, less one for each
        ''' whole operand, whose "0" fraction is not appended. Example: 3 times 1.5 gives ft = 3 and
        ''' ot = 15, so ot1 = 45 with x = 1, giving 4.5. The cost grows with the size of the
        ''' receiver.
        ''' </summary>
        Public Function op_Multiply(ByVal pn As precisionNumber) As precisionNumber
            Dim isnprefix As String = ""
            Dim isdprefix As String = ""
            Dim sndinteger As String = integerValue
            Dim sndfraction As String = fraction

            If Not isPositive() Then
                isnprefix = CultureInfo.CurrentCulture.NumberFormat.NegativeSign
                If Str_Left(sndfraction, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then sndfraction = Str_Right(sndfraction, sndfraction.Length - 1)
                If Str_Left(sndinteger, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then sndinteger = Str_Right(sndinteger, sndinteger.Length - 1)
            End If
            Dim fstinteger As String = pn.integerValue
            Dim fstfraction As String = pn.fraction
            If Not pn.isPositive() Then
                isdprefix = CultureInfo.CurrentCulture.NumberFormat.NegativeSign
                If Str_Left(fstfraction, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then fstfraction = Str_Right(fstfraction, fstfraction.Length - 1)
                If Str_Left(fstinteger, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then fstinteger = Str_Right(fstinteger, fstinteger.Length - 1)
            End If
            Dim ot, ft, ot1 As precisionNumber
            Dim x As Integer = fstfraction.Length + sndfraction.Length
            If sndfraction <> "0" Then
                ft = New precisionNumber(sndinteger & sndfraction)
            Else
                ft = New precisionNumber(sndinteger)
                x -= 1
            End If
            If fstfraction <> "0" Then
                ot = New precisionNumber(fstinteger & fstfraction)
                ot1 = New precisionNumber(fstinteger & fstfraction)
            Else
                ot = New precisionNumber(fstinteger)
                ot1 = New precisionNumber(fstinteger)
                x -= 1
            End If
            ' The count-down stops only when ft's integer part reads "1", so the receiver's digits
            ' with the separator removed must form a whole number of at least 1; a zero receiver
            ' gives zero at once.
            If ft.integerValue = "0" Then Return New precisionNumber("0")
            Do Until ft.integerValue = "1"
                ot1 = ot1.op_Add(ot)
                ft = ft.op_Add(New precisionNumber("-1"))
            Loop
            ' A product with fewer than x digits gets leading zeros: .1 times .1 gives "1" with x = 2,
            ' read as "01", so .01.
            Dim digits As String = ot1.Value.PadLeft(x, "0"c)
            ' The result is negative when exactly one operand is negative.
            If (pn.isPositive AndAlso Not isPositive) OrElse (Not pn.isPositive And isPositive) Then
                Return New precisionNumber(CultureInfo.CurrentCulture.NumberFormat.NegativeSign & Str_Left(digits, digits.Length - x) & CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator & Str_Right(digits, x))
            Else
                Return New precisionNumber(Str_Left(digits, digits.Length - x) & CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator & Str_Right(digits, x))
            End If
        End Function

        ''' <summary>
        ''' Takes signed digit strings with no separator. When the signs match it adds digit by
        ''' digit. Otherwise it subtracts the smaller magnitude from the larger. Example: "-350" and
        ''' "125" give "-225".
        ''' </summary>
        Private Function sumWholeNumbers(ByVal n1 As String, ByVal n2 As String) As String
            Dim xStr As Integer
            Dim yStr, x As Integer
            Dim valueTotal As String = ""
            Dim n1first As String = ""
            Dim n2first As String = ""
            Dim BiggerNum As String = ""
            Dim SmallerNum As String = ""

            Dim lvn1 As String
            If Str_Left(n1, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then
                lvn1 = Str_Right(n1, n1.Length - 1)
            Else
                lvn1 = n1
            End If
            Dim lvn2 As String
            If Str_Left(n2, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then
                lvn2 = Str_Right(n2, n2.Length - 1)
            Else
                lvn2 = n2
            End If

            If (New precisionNumber(lvn1).greaterThan(New precisionNumber(lvn2))) Then
                BiggerNum = n1
                SmallerNum = n2
            Else
                BiggerNum = n2
                SmallerNum = n1
            End If

            If Str_Left(BiggerNum, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then
                xStr = BiggerNum.Length - 1
                BiggerNum = Str_Right(BiggerNum, xStr)
                n1first = CultureInfo.CurrentCulture.NumberFormat.NegativeSign
            Else
                xStr = BiggerNum.Length
            End If

            If Str_Left(SmallerNum, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then
                yStr = SmallerNum.Length - 1
                SmallerNum = Str_Right(SmallerNum, yStr)
                n2first = CultureInfo.CurrentCulture.NumberFormat.NegativeSign
            Else
                yStr = SmallerNum.Length
            End If

            Dim bFix As Boolean = False
            Dim carryIsZero As Boolean = False
            Dim by10 As Boolean = False 'if subtraction causes a need for adding by 10
            Dim biggerInt As Integer
            Dim SmallerInt As Integer

            If n1first = n2first Then
                bFix = True
            End If

            ' y walks SmallerNum from the right in step with x, and digits past its left end count
            ' as 0. The loop runs over BiggerNum's length only, so BiggerNum must be at least as
            ' long as SmallerNum.
            Dim y As Integer = yStr + 1
            For x = xStr To 1 Step -1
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

                If by10 Then
                    ' Borrowing from a 0 digit makes it 9 and passes the borrow on to the next
                    ' digit left.
                    If biggerInt = 0 Then
                        biggerInt = 9
                    Else
                        biggerInt -= 1
                        by10 = False
                    End If
                End If
                ' A digit sum above 9 leaves a one to add to the next digit left.
                If carryIsZero Then
                    biggerInt += 1
                    carryIsZero = False
                End If

                If bFix Then
                    If biggerInt + SmallerInt > 9 Then
                        valueTotal = Str_Right(Convert.ToString(biggerInt + SmallerInt), 1) & valueTotal
                        carryIsZero = True
                    Else
                        valueTotal = (biggerInt + SmallerInt) & valueTotal
                    End If
                ElseIf SmallerInt <= biggerInt Then
                    valueTotal = (biggerInt - SmallerInt) & valueTotal
                Else
                    valueTotal = (10 + biggerInt - SmallerInt) & valueTotal
                    by10 = True
                End If
            Next

            ' A carry left over after the last digit becomes a new leading digit, as in 95 + 7 =
            ' "102". Subtraction can leave leading zeros, such as "001", which the constructor of
            ' the result strips.
            If carryIsZero Then valueTotal = "1" & valueTotal
            ' The result takes the sign of the larger magnitude.
            Return n1first & valueTotal
        End Function

        ''' <summary>
        ''' Returns the text before the first separator, with the sign included. The split uses only
        ''' the first character of the separator.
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
        ''' Returns "0" when there is no separator, and callers treat "0" as having no fractional
        ''' part.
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
        Public Sub New(ByVal accurateNumber As String)
            Me.Value = accurateNumber
        End Sub
        ''' <summary>
        ''' Zero counts as positive. An empty stored value is replaced by "0" as a side effect.
        ''' </summary>
        Public Function isPositive() As Boolean
            Dim xNum As String
            If Me.mAccurateNumber.Length = 0 Then Me.mAccurateNumber = "0"
            xNum = mAccurateNumber
            Try
                If Str_Left(xNum, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then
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
