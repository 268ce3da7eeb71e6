' A user control wrapping a text box that accepts only numeric text in the current culture and
' exposes it as a precisionNumber. Setting Value or Text stores the number as original, writes it
' formatted into the box with the fraction cut to numberOfDecimalPlaces, and then clears changed.
' The box's TextChanged handler sets changed, rejects or rewrites the text, and raises
' ValueChanged. Reading Value or Text returns original until the user edits, and after that
' reparses the box.
Imports System.ComponentModel
Imports System.Globalization

Namespace MidaDex.Windows.Forms.LinearBarCode.PropertyPage
    <ToolboxItem(False)> Partial Public Class NumberBox

        ''' <summary>
        ''' Raised at the end of every TextChanged pass that does not throw, including passes caused
        ''' by the Value and Text setters; the sender is the inner text box.
        ''' </summary>
        Public Event ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
#Region "Native VB methods"
        ''' <summary>
        ''' Clamps, returning the whole string when it is shorter than length.
        ''' </summary>
        Private Function Str_Left(ByVal host As String, ByVal length As Integer) As String
            If host.Length > length Then
                Return host.Substring(0, length)
            Else
                Return host
            End If
        End Function

        ''' <summary>
        ''' Returns the last length characters, or the whole string when length is not less than its
        ''' length: ("-12", 1) gives "2".
        ''' </summary>
        Private Function Str_Right(ByVal host As String, ByVal length As Integer) As String
            If host.Length - length > 0 Then
                Return host.Substring(host.Length - length)
            Else
                Return host
            End If
        End Function

        ''' <summary>
        ''' Blank or whitespace-only text counts as numeric, so an empty box is accepted; otherwise
        ''' Double.Parse with the current culture decides, which also lets exponent forms such as
        ''' "1e3" through.
        ''' </summary>
        Private Function IsNumeric(ByVal s As String) As Boolean
            Try
                If s.Trim = "" Then Return True
                Dim d As Double = Double.Parse(s)
            Catch
                Return False
            End Try
            Return True
        End Function
#End Region

        ''' <summary>
        ''' The handlers are attached after InitializeComponent because dataTextBoxField is created
        ''' there; any exception is reported through Debugger.errorOut instead of being thrown.
        ''' </summary>
        Sub New()
            MyBase.New()
            Try
                'This call is required by the Windows Form Designer.
                InitializeComponent()

                'Add any initialize after the InitializeComponent() call
                AddHandler Me.Resize, AddressOf NumberBox_Resize
                AddHandler dataTextBoxField.TextChanged, AddressOf dataTextBoxField_TextChanged
            Catch ex As Exception
                Debugger.errorOut("NumberBox:New", ex)
            End Try

        End Sub

        ''' <summary>
        ''' Fraction digits kept when a value is written to the box; 0 also makes the TextChanged
        ''' handler cut input to whole numbers.
        ''' </summary>
        Private _numberOfDecimalPlaces As Integer = 3

        Public Property numberOfDecimalPlaces() As Integer
            Get
                Return _numberOfDecimalPlaces
            End Get
            Set(ByVal Value As Integer)
                _numberOfDecimalPlaces = Value
            End Set
        End Property

        ''' <summary>
        ''' When True, the TextChanged handler clears any text starting with the negative sign.
        ''' </summary>
        Private mpositiveNumbersOnly As Boolean

        Public Property positiveNumbersOnly() As Boolean
            Get
                Return mpositiveNumbersOnly
            End Get
            Set(ByVal Value As Boolean)
                mpositiveNumbersOnly = Value
            End Set
        End Property

        ''' <summary>
        ''' original is the last number set through Value or Text; changed becomes True on any edit
        ''' of the box, so the getters reparse the text only after an edit.
        ''' </summary>
        Private original As precisionNumber
        Private changed As Boolean

        ''' <summary>
        ''' Example: setting Value to 1.23456 with 3 places shows "1.234", but the getter still
        ''' returns the full 1.23456 until the user edits the box.
        ''' </summary>
        Public Property Value() As precisionNumber
            Get
                If Not changed AndAlso (Not original Is Nothing) Then
                    Return original
                ElseIf dataTextBoxField.Text.Trim <> "" Then
                    Return New precisionNumber(dataTextBoxField.Text)
                Else
                    Return New precisionNumber("0")
                End If
            End Get
            Set(ByVal value As precisionNumber)
                original = value
                Dim sign As String = ""
                ' Adds the negative sign only when the integer part does not already start with
                ' it, so the sign is never doubled.
                If Not value.isPositive AndAlso Not Str_Left(value.integerValue, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then
                    sign = CultureInfo.CurrentCulture.NumberFormat.NegativeSign
                End If
                ' fraction returns "0" when there is no separator, so whole numbers are written
                ' without a separator.
                If value.fraction <> "0" Then
                    ' Str_Left truncates rather than rounds: fraction "4567" with 3 places shows
                    ' "456".
                    dataTextBoxField.Text = sign & value.integerValue & CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator & Str_Left(value.fraction, Me.numberOfDecimalPlaces)
                Else
                    dataTextBoxField.Text = sign & value.integerValue
                End If
                ' Writing the box fires TextChanged, which sets changed to True, so this reset
                ' must follow the write or the getters would reparse the shortened text.
                changed = False
            End Set
        End Property

        Public Overrides Property Text() As String
            Get
                If Not changed AndAlso (Not original Is Nothing) Then
                    Return original.Value
                ElseIf dataTextBoxField.Text.Trim <> "" Then
                    Return New precisionNumber(dataTextBoxField.Text).Value
                Else
                    Return "0"
                End If
            End Get
            Set(ByVal value As String)
                ' An input with invalid characters makes precisionNumber show a message and hold
                ' "0", which is what then gets written.
                Dim v As New precisionNumber(value)
                original = v
                Try
                    Dim sign As String = ""
                    If Not v.isPositive AndAlso Not Str_Left(v.integerValue, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then
                        sign = CultureInfo.CurrentCulture.NumberFormat.NegativeSign
                    End If
                    If v.fraction <> "0" Then
                        dataTextBoxField.Text = sign & v.integerValue & CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator & Str_Left(v.fraction, numberOfDecimalPlaces)
                    Else
                        dataTextBoxField.Text = sign & v.integerValue
                    End If
                    changed = False
                Catch ex As Exception
                    Debugger.errorOut("NumberBox.Text", ex)
                End Try
            End Set
        End Property

        ''' <summary>
        ''' Ties the control's height to the text box's and makes the box fill the control; setting
        ''' Height here raises Resize again.
        ''' </summary>
        Private Sub NumberBox_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
            Try
                Me.Height = dataTextBoxField.Height
                dataTextBoxField.Size = Me.Size
            Catch ex As Exception
                Debugger.errorOut("NumberBox:NumberBox_Resize", ex)
            End Try
        End Sub

        Private Sub dataTextBoxField_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Try
                changed = True
                ' A lone decimal separator, as when the user starts typing ".5", is left untouched
                ' and raises no ValueChanged; with 0 places it is not numeric and ends up cleared
                ' below.
                If dataTextBoxField.Text = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator AndAlso Me.numberOfDecimalPlaces <> 0 Then Return
                ' Group separators are removed only for checking, so "1,000" in a culture using
                ' commas passes while the box keeps its commas unless rewritten.
                Dim input As String = dataTextBoxField.Text.Replace(CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator, "")
                ' In positive-only mode a negative number is refused like any other invalid text.
                If IsNumeric(input) AndAlso Not (mpositiveNumbersOnly AndAlso Str_Left(input.Trim, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign) Then
                    If Str_Right(input, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then
                        dataTextBoxField.Text = Str_Left(input, dataTextBoxField.Text.Length - 1)
                    End If
                    ' Each rewrite of the text re-enters this handler, so ValueChanged can be
                    ' raised more than once for one keystroke.
                    ' With 0 places a decimal part or exponent is cut off: "1.5" becomes "1" and
                    ' "1e3" becomes "1000".
                    If Me.numberOfDecimalPlaces = 0 AndAlso input.Trim <> "" Then dataTextBoxField.Text = Math.Truncate(Double.Parse(input)).ToString("0") 'remove leading zero's
                ElseIf Not mpositiveNumbersOnly Then
                    ' Non-numeric text is kept only when it starts with the negative sign and the
                    ' rest is numeric or absent, so a "-" just typed stays while the user goes on
                    ' to a negative number.
                    If Str_Left(input, 1) = CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then
                        If input.Length = 1 OrElse IsNumeric(Str_Right(input, input.Length - 1)) Then
                            If Me.numberOfDecimalPlaces = 0 Then
                                ' With 0 places the text is rebuilt as sign plus Int32.Parse of
                                ' the rest; a fraction, exponent or value outside Int32 range
                                ' throws there and is reported by the Catch below.
                                Dim digits As String = Str_Right(input, input.Length - 1)
                                If digits.Trim = "" Then digits = "0"
                                dataTextBoxField.Text = CultureInfo.CurrentCulture.NumberFormat.NegativeSign & Convert.ToString(Int32.Parse(digits)) 'remove leading zero's
                            End If
                        Else
                            dataTextBoxField.Text = ""
                        End If
                    Else
                        ' Any other invalid text empties the box rather than restoring the
                        ' previous text: typing "a" after "12" leaves an empty box.
                        dataTextBoxField.Text = ""
                    End If
                Else
                    dataTextBoxField.Text = ""
                End If
                ' Raised after clearing too, so listeners also see the box becoming empty.
                RaiseEvent ValueChanged(sender, e)
            Catch ex As Exception
                Debugger.errorOut("NumberBox:dataTextBoxField_TextChanged", ex)
            End Try
        End Sub

    End Class
End Namespace
