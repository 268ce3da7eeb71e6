' Validates user input and produces encoded data for Intelligent Mail, POSTNET/PLANET, UPC-A and
' UPC-E inside the barcode control, alongside the symbol lookup tables and a few common helpers.
' Each encoder reads UserData and appends to the shared EncodedData, HRText and CheckDigit
' builders, or writes a message to DataErrors.ErrorDescription and stops. The Intelligent Mail
' path packs the routing and tracking digits into a 13-byte big-endian integer with the multiply
' and add helpers, derives an 11-bit CRC, splits the integer into ten mixed-radix codewords by
' repeated division, maps them through generated N-of-13 tables and emits 65 four-state bar
' letters. Those helpers talk to each other through the instance fields byteArray, Remainder,
' CodewordArray and the table flags, which EncodeIntelligentMail reinitializes before each run.
' The UPC encoders share one mod-10 check routine, and UPC-E first expands its input to UPC-A form
' and then compresses it back.
#Region " Imports "

Imports System.ComponentModel

#End Region

Namespace MidaDex.Windows.Forms.LinearBarCode

    Partial Public Class LinearEncoder
        Inherits System.Windows.Forms.UserControl

#Region " Global Constants and Declarations "

        ''' <summary>
        ''' Per-symbology lookup tables; the jagged String()() form fits the findChar overload that
        ''' compares the first element of each row, and ClearTableValues resets every one of them to
        ''' Nothing.
        ''' </summary>
        Friend _
            set39 As String()(), _
            set25 As String()(), _
            setMSI As String()(), _
            set11 As String()(), _
            setCODABAR As String()(), _
            setUPCALeft As String()(), _
            setUPCARight As String()(), _
            setUPCEOdd As String()(), _
            setUPCEEven As String()(), _
            set39Ext As String(), _
            set93 As String()(), _
            set93Ext As String(), _
            UPCESystem0 As String(), _
            UPCESystem1 As String(), _
            setEANLeftA As String()(), _
            setEANLeftB As String()(), _
            setEANRight As String()(), _
            setEANCode As String(), _
            fiveSuplement As String(), _
            set128 As String(), _
            set128A As String(), _
            set128B As String(), _
            set128C As String(), _
            setPOSTNET As String()(), _
            setPLANET As String()(), _
            setTELEPEN As String(), _
            setCompressedTELEPEN As String()
        ''' <summary>
        ''' Output buffers shared by the encoders: EncodedData receives the symbol data (digits or
        ''' bar letters), HRText the human readable line and CheckDigit the computed check
        ''' character. The code here only appends to them (HRText also gets spaces inserted) and
        ''' never clears them. The two flags record whether a 2- or 5-digit UPC supplement was found
        ''' in the input.
        ''' </summary>
        Friend _
            EncodedData As System.Text.StringBuilder, _
            HRText As System.Text.StringBuilder, _
            CheckDigit As System.Text.StringBuilder, _
            blnUPCEANSupplement2 As Boolean, _
            blnUPCEANSupplement5 As Boolean

#End Region

#Region " Clear table values "

        ''' <summary>
        ''' Releases every lookup table declared above by setting each field to Nothing; code that
        ''' reads a table after this call sees Nothing until the table is assigned again.
        ''' </summary>
        Friend Sub ClearTableValues()

            set39 = Nothing
            set25 = Nothing
            setMSI = Nothing
            set11 = Nothing
            setCODABAR = Nothing
            setUPCALeft = Nothing
            setUPCARight = Nothing
            setUPCEOdd = Nothing
            setUPCEEven = Nothing
            set39Ext = Nothing
            set93 = Nothing
            set93Ext = Nothing
            UPCESystem0 = Nothing
            UPCESystem1 = Nothing
            setEANLeftA = Nothing
            setEANLeftB = Nothing
            setEANRight = Nothing
            setEANCode = Nothing
            fiveSuplement = Nothing
            set128 = Nothing
            set128A = Nothing
            set128B = Nothing
            set128C = Nothing
            setPOSTNET = Nothing
            setPLANET = Nothing
            setTELEPEN = Nothing
            setCompressedTELEPEN = Nothing

        End Sub

#End Region

#Region " Properties "

        ''' <summary>
        ''' Assigning this property while UPC-A, UPC-E, EAN-8 or EAN-13 is the selected symbology
        ''' stores True whatever value was passed; for every other symbology the value is stored as
        ''' given.
        ''' </summary>
        <DescriptionAttribute("Determines if the check character should be displayed in the human readable text.")> _
        Friend Property inCheckCharacterInText() As Boolean
            Get
                Return checkCharacterInText
            End Get
            Set(ByVal value As Boolean)
                'only specific types are allowed to exclude the checkdigit in string
                If Not symbology = Symbologies.UPCa AndAlso _
                                        symbology <> Symbologies.UPCe AndAlso
                        symbology <> Symbologies.Ean8 AndAlso
                        symbology <> Symbologies.Ean13 Then
                    checkCharacterInText = value
                Else
                    checkCharacterInText = True
                End If
            End Set
        End Property

        Friend Property inCODABARStartChar() As String
            Get
                ' Returns the stored start character only when it is exactly A, B, C or D; any
                ' other stored value reads back as an empty string.
                inCODABARStartChar = ""
                If CODABAR_Start_Character = "B" Then
                    inCODABARStartChar = "B"
                End If
                If CODABAR_Start_Character = "A" Then
                    inCODABARStartChar = "A"
                End If
                If CODABAR_Start_Character = "C" Then
                    inCODABARStartChar = "C"
                End If
                If CODABAR_Start_Character = "D" Then
                    inCODABARStartChar = "D"
                End If
            End Get
            Set(ByVal Value As String)
                ' Exact, case-sensitive match against A to D; anything else, including lower-case
                ' letters, falls back to B.
                If Value.Equals("B") Then
                    CODABAR_Start_Character = "B"
                Else
                    If Value.Equals("A") Then
                        CODABAR_Start_Character = "A"
                    Else
                        If Value.Equals("C") Then
                            CODABAR_Start_Character = "C"
                        Else
                            If Value.Equals("D") Then
                                CODABAR_Start_Character = "D"
                            Else
                                CODABAR_Start_Character = "B"
                            End If
                        End If
                    End If
                End If
            End Set
        End Property

        Friend Property inCODABARStopChar() As String
            Get
                ' Same rule as the start character: only A to D read back, and any other stored
                ' value gives an empty string.
                inCODABARStopChar = ""
                If CODABAR_Stop_Character = "B" Then
                    inCODABARStopChar = "B"
                End If
                If CODABAR_Stop_Character = "A" Then
                    inCODABARStopChar = "A"
                End If
                If CODABAR_Stop_Character = "C" Then
                    inCODABARStopChar = "C"
                End If
                If CODABAR_Stop_Character = "D" Then
                    inCODABARStopChar = "D"
                End If
            End Get
            Set(ByVal Value As String)
                ' Unrecognised or lower-case values become B, mirroring the start-character
                ' setter.
                If Value.Equals("B") Then
                    CODABAR_Stop_Character = "B"
                Else
                    If Value.Equals("A") Then
                        CODABAR_Stop_Character = "A"
                    Else
                        If Value.Equals("C") Then
                            CODABAR_Stop_Character = "C"
                        Else
                            If Value.Equals("D") Then
                                CODABAR_Stop_Character = "D"
                            Else
                                CODABAR_Stop_Character = "B"
                            End If
                        End If
                    End If
                End If
            End Set
        End Property

        Friend Property inUPCESystem() As String
            Get
                ' Reads back "0", "1" or "Auto" (the last matched in any letter case); any other
                ' stored text yields an empty string.
                inUPCESystem = ""
                If Me.strUPCESystem = ("0") Then
                    inUPCESystem = "0"
                End If
                If Me.strUPCESystem = "1" Then
                    inUPCESystem = "1"
                End If
                If Me.strUPCESystem.ToUpper.Equals("AUTO") Then
                    inUPCESystem = "Auto"
                End If
            End Get
            Set(ByVal Value As String)
                ' "auto" in any letter case is normalised to "Auto"; every value other than "0",
                ' "1" or auto falls back to "0".
                If Value.Equals("0") Then
                    Me.strUPCESystem = "0"
                Else
                    If Value.Equals("1") Then
                        Me.strUPCESystem = "1"
                    Else
                        If Value.ToUpper.Equals("AUTO") Then
                            Me.strUPCESystem = "Auto"
                        Else
                            Me.strUPCESystem = "0"
                        End If
                    End If
                End If
            End Set
        End Property

#End Region

#Region " Common Functions "

        ''' <summary>
        ''' Accepts strings made only of the characters 0 to 9 with at most one decimal point
        ''' anywhere; for example "12.5" or ".5" returns True, while "1.2.3", "-1" or "1e3" returns
        ''' False.
        ''' </summary>
        Friend Function EnsureNumber(ByVal data As String) As Boolean

            ' Empty input and a lone point are rejected up front because the digit loop below
            ' would accept both.
            If data.Equals(String.Empty) Then Return False
            If data.Equals(".") Then Return False
            ' The first and last index of "." differ only when the point appears two or more
            ' times.
            If data.IndexOf(".") <> data.LastIndexOf(".") Then Return False

            Dim chars As Char() = data.ToCharArray
            Dim allDigits As Boolean = True
            For i As Integer = 0 To chars.Length - 1
                ' The point itself is skipped; every other character must fall between "0" and "9"
                ' by character code.
                If Not chars(i) = "." Then
                    If chars(i) < "0" OrElse _
                            chars(i) > "9" Then
                        allDigits = False
                        Exit For
                    End If
                End If
            Next

            Return allDigits

        End Function

        ''' <summary>
        ''' Linear search of a jagged table by the first entry of each row. The loop never stops
        ''' early, so with duplicate keys the last matching row index is returned, and -1 when
        ''' nothing matches; String.CompareTo does a culture-sensitive comparison.
        ''' </summary>
        Protected Friend Overridable Function findChar(ByVal table As String()(), ByVal CharacterToFind As String) As Integer
            findChar = -1
            For row = 0 To table.Length - 1
                If CharacterToFind.CompareTo(table(row)(0)) = 0 Then
                    findChar = row
                End If
            Next
        End Function
        ''' <summary>
        ''' Flat-table variant with the same rule: the last matching index, or -1.
        ''' </summary>
        Protected Friend Overridable Function findChar(ByVal table As String(), ByVal CharacterToFind As String) As Integer
            findChar = -1
            For row = 0 To table.Length - 1
                If CharacterToFind.CompareTo(table(row)) = 0 Then
                    findChar = row
                End If
            Next
        End Function
        ''' <summary>
        ''' Appends to retStr each character for which Char.IsNumber is true and drops everything
        ''' else, so "12-34 A" adds "1234"; the builder is extended, not replaced.
        ''' </summary>
        Private Sub getNumericStr(ByVal Data As String, ByVal retStr As System.Text.StringBuilder)
            Dim i As Integer
            For i = 0 To Data.Length - 1
                If Char.IsNumber(Data, i) Then
                    retStr.Append(Data.Substring(i, 1))
                Else
                    'ignore
                End If
            Next i
        End Sub

#End Region

#Region " Intelligent Mail "


        'Translated from C
        Private Shared Function MultiplyBytesByShort( _
        ByVal byteArray() As Byte, _
        ByVal NumberOfBytes As Integer, _
        ByVal Multiplicand As UInt16) As Boolean

            ' Multiplies a big-endian unsigned integer in place: the loop walks from the least
            ' significant end two bytes at a time, multiplies each 16-bit word and carries the
            ' bits above 16 into the next word. With an odd byte count the loop leaves i at 0 and
            ' the lone top byte is multiplied separately; any carry beyond it is dropped. Example
            ' with 3 bytes 01 00 FF (65791) times 10: word 00FF gives 2550 = 09F6 with carry 0,
            ' then the top byte gives 0A, so the array becomes 0A 09 F6 = 657910.
            If byteArray Is Nothing Then Return False
            If NumberOfBytes < 1 Then
                Return False
            End If
            'byteArray[0]      most significant
            'byteArray[n - 1]  least significant

            Dim _
            AccumulatedSum As Integer, _
            Sum As Integer, i As Integer

            AccumulatedSum = 0
            For i = (NumberOfBytes - 1) To 1 Step -2
                Sum = byteArray(i)
                Sum = Sum Or (CInt(byteArray(i - 1)) << 8)
                Sum = Sum * Multiplicand
                Sum += AccumulatedSum
                byteArray(i) = CByte(Sum And &HFF)
                byteArray(i - 1) = CByte((Sum >> 8) And &HFF)
                AccumulatedSum = Sum >> 16
            Next
            If i = 0 Then 'Multiply the initial MSB
                Sum = byteArray(0)
                Sum *= Multiplicand
                Sum += AccumulatedSum
                byteArray(0) = System.Convert.ToByte((Sum And &HFF))
            End If
            Return True

        End Function

        'Translated from C
        Private Shared Function AddShortToBytes _
        (ByVal ByteArrayPtr() As Byte, ByVal NumberOfBytes As Integer, _
        ByVal Addend As UInt16) As Boolean
            ' Adds a 16-bit value to a big-endian unsigned integer in place by adding it to the
            ' last two bytes and rippling any carry toward the front one byte at a time; the loop
            ' stops once the carry is zero and never touches byte 0. For example ... 00 FF FF plus
            ' 1 gives 0x10000, so the last two bytes become 00 00 and the carry turns the byte
            ' before them into 01.
            Dim _
                Index As Integer, _
                Sum As Integer, _
                AccumulatedSum As Integer

            If ByteArrayPtr Is Nothing Then Return False

            If NumberOfBytes < 1 Then
                Return False
            End If

            ' The last two bytes are read together, so NumberOfBytes must be at least 2 for both
            ' indexes to exist.
            Sum = ByteArrayPtr(NumberOfBytes - 1)
            Sum = Sum Or (CInt(ByteArrayPtr(NumberOfBytes - 2)) << 8)
            Sum = Sum + Addend
            ByteArrayPtr(NumberOfBytes - 1) = CByte(Sum And &HFF)
            ByteArrayPtr(NumberOfBytes - 2) = CByte((Sum >> 8) And &HFF)
            AccumulatedSum = Sum >> 16
            ' A 16-bit word plus a 16-bit addend overflows by at most one, so the carry is either
            ' 0 or 1 and the loop ends as soon as it is 0.
            For Index = NumberOfBytes - 3 To 1 Step -1
                If AccumulatedSum <> 1 Then Exit For
                Sum = AccumulatedSum + ByteArrayPtr(Index)
                ByteArrayPtr(Index) = CByte(Sum And &HFF)
                AccumulatedSum = Sum >> 8
            Next Index

            Return True

        End Function

        'Translated from C
        Private Shared Function GenerateCRC11FrameCheckSequence(ByVal ByteArrayPtr As Byte()) As UInt16
            ' Computes an 11-bit CRC over the 13-byte array one bit per step: the data bit lined
            ' up with bit 10 is XORed with the register's top bit and, when the result is set, the
            ' shifted register is XORed with the generator. The register starts at &H7FF and is
            ' masked back to 11 bits after every shift.
            Dim _
             CRC11GeneratorPoly As UInt16, _
             FrameCheckSequence As UInt16, _
             Data As UInt16, _
             j As Integer, _
             i As Integer

            CRC11GeneratorPoly = &HF35 'x^11 +   x^9 + x^8 + x^7 +   x^4 + x^2 + 1
            FrameCheckSequence = &H7FF 'Start with all ones
            ' Only the low 6 bits of byte 0 take part: shifting by 5 lines bit 5 up with bit 10,
            ' and the loop from 2 to 7 runs six times. Together with the 8 bits of each of bytes 1
            ' to 12 that makes 102 input bits.
            Data = CUShort(CInt(ByteArrayPtr(0)) << 5)
            For j = 2 To 7
                If ((FrameCheckSequence Xor Data) And &H400) <> 0 Then
                    FrameCheckSequence = CUShort(FrameCheckSequence << 1 Xor CRC11GeneratorPoly)
                Else
                    FrameCheckSequence = CUShort(FrameCheckSequence << 1)
                End If
                FrameCheckSequence = CUShort(FrameCheckSequence And &H7FF)  'Strip off excess (bit 11)
                Data = CUShort(Data << 1)
            Next
            'Do the rest of the 12 bytes
            For i = 1 To 12
                ' Shifting by 3 puts bit 7 of each byte on bit 10, so all eight bits are
                ' processed, most significant first.
                Data = CUShort(CInt(ByteArrayPtr(i)) << 3)
                For j = 0 To 7
                    If ((FrameCheckSequence Xor Data) And &H400) <> 0 Then
                        FrameCheckSequence = CUShort(FrameCheckSequence << 1 Xor CRC11GeneratorPoly)
                    Else
                        FrameCheckSequence = CUShort(FrameCheckSequence << 1)
                    End If
                    FrameCheckSequence = CUShort(FrameCheckSequence And &H7FF)  'Strip off excess (bit 11)
                    Data = CUShort(Data << 1)
                Next
            Next
            ' EncodeIntelligentMail uses bit 10 of this value to extend codeword 0 and bits 0 to 9
            ' to choose which characters are complemented.
            Return FrameCheckSequence

        End Function

        'Translated from C
        Private Function GetNof13Table(ByVal N As Integer, ByVal TableArrayPtrPtr() As Integer) As Boolean
            ' Builds the requested table when its initialized flag is False, then records the
            ' table's entry count in the shared count field that EncodeIntelligentMail uses for
            ' codeword bases and table lookups. Only N of 2 or 5 is handled; any other N, or a
            ' failed build, returns False.
            Dim TableArrayPtr As Integer()

            Select Case N
                Case 2
                    If Table2of13InitializedFlag = False Then
                        If InitializeNof13Table(Table2of13, 2, TABLE_2_OF_13_SIZE) = False Then
                            Return False
                        End If
                    End If
                    TableArrayPtr = Table2of13
                    TableArrayPtrPtr = TableArrayPtr
                    NumberOf2of13TableEntries = TABLE_2_OF_13_SIZE
                    Table2of13InitializedFlag = True
                    Return True
                Case 5
                    If Table5of13InitializedFlag = False Then
                        If InitializeNof13Table(Table5of13, 5, TABLE_5_OF_13_SIZE) = False Then
                            Return False
                        End If
                    End If
                    TableArrayPtr = Table5of13
                    TableArrayPtrPtr = TableArrayPtr
                    NumberOf5of13TableEntries = TABLE_5_OF_13_SIZE
                    Table5of13InitializedFlag = True
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        'Translated from C
        Private Shared Function InitializeNof13Table(ByVal TableNof13 As Integer(), ByVal N As Integer, ByVal TableLength As Integer) As Boolean
            ' Fills a table with every 13-bit value that has exactly N bits set, arranged so each
            ' value sits next to its bit reversal. Pairs of distinct mirror images fill the table
            ' from the front, lower value first, and palindromic values fill it from the back. It
            ' returns False unless the two ends meet exactly, that is unless TableLength equals
            ' the number of qualifying values.
            Dim _
                Value As Integer, _
                 ones As Integer, _
                 Reverse As Integer, _
                 Index As Integer, _
                 LoIndex As Integer, _
                 bit As Integer, _
                 selfReversing As Boolean

            LoIndex = 0
            Index = TableLength - 1

            ' 8192 is 2^13, so every 13-bit pattern is tried in ascending order.
            For Value = 0 To 8192 - 1
                'Calculate Ones
                ones = 0
                For bit = 0 To 12
                    If (Value And (1 << bit)) <> 0 Then ones = ones + 1
                Next
                If ones = N Then
                    'Reverse
                    Reverse = ReverseShort(Value) >> 3
                    selfReversing = (Value = Reverse)

                    ' A value whose reversal is smaller was already stored as the second half of
                    ' that reversal's pair, so skipping it keeps each pair once. For N = 2, value
                    ' 3 (bits 0 and 1) reverses to 6144 and is stored as 3, 6144, while 4097 (bits
                    ' 0 and 12) is its own reversal and goes to the back.
                    If Reverse < Value Then Continue For
                    'Store the number and its Reverse. Sort the non self-reversing numbers at the begining
                    'of the table and the self-reversing ones at the end (self-reversing codewords only
                    'get stored once)
                    'If the value is self-reversing it needs to be stored once only!
                    If selfReversing Then
                        'Self-Reversing values are stored from the end of the table
                        TableNof13(Index) = Value
                        Index -= 1
                    Else
                        'Non self-Reversing values are stored from the start of the table,
                        'therefore Lo-Indexing Table
                        TableNof13(LoIndex) = Value
                        LoIndex += 1
                        TableNof13(LoIndex) = Reverse
                        LoIndex += 1
                    End If
                End If
            Next Value
            ' LoIndex counts entries written from the front and Index + 1 is where the back
            ' section begins, so equality means the table is exactly full.
            If LoIndex <> Index + 1 Then Return False
            Return True
        End Function

        'Translated from C
        Private Shared Function ReverseShort(ByVal Input As Integer) As UInt16
            ' Reverses the low 16 bits of Input by shifting each low bit of Input into the bottom
            ' of the output. Callers working in 13 bits shift the result right by 3; for example 1
            ' becomes &H8000 and then 4096.
            Dim _
             OutPut As UInt16, _
             i As Integer

            OutPut = 0
            For i = 0 To 15
                OutPut = CUShort(OutPut << 1)
                OutPut = CUShort(OutPut Or (Input And 1))
                Input = Input >> 1
            Next
            Return OutPut

        End Function

        ''' <summary>
        ''' Turns the big integer in byteArray into mixed-radix digits: dividing by the base of the
        ''' last codeword first leaves that digit in Remainder, and the shrinking quotient is then
        ''' divided by each earlier base in turn, so codeword 0 is taken last. The byte array ends
        ''' up holding the final quotient.
        ''' </summary>
        Private Function ConvertFromBytesToMultiBase(ByVal NumberOfBytes As Integer, ByVal NumberOfNumbers As Integer) As Boolean
            Dim i As Integer
            For i = NumberOfNumbers - 1 To 0 Step -1
                If DivideBytesByShort(NumberOfBytes, CUShort(CodewordArray(i).Base)) = False Then
                    Return False
                End If
                CodewordArray(i).Number = Remainder
            Next i
            Return True
        End Function

        ''' <summary>
        ''' Long division of the shared big-endian byteArray by a 16-bit divisor, in place, from the
        ''' most significant end in 16-bit steps; the quotient replaces the array and the remainder
        ''' goes to the Remainder field. Returns False for a missing array, fewer than two bytes or
        ''' a zero divisor. Example: bytes 01 00 (256) divided by 10 leave 00 19 (25) and Remainder
        ''' 6.
        ''' </summary>
        Private Function DivideBytesByShort(ByVal NumberOfBytes As Integer, ByVal Divisor As UInt16) As Boolean
            Dim i As Integer, Dividend As UInt32, Temp32 As UInt32

            If byteArray Is Nothing Then Return False

            If NumberOfBytes < 2 Then
                Return False
            End If

            If Divisor = 0 Then
                Return False
            End If

            '1. fill most significant 16 bits with first two bytes of array
            If (NumberOfBytes Mod 2) = 1 Then
                'if the number of bytes is odd
                'treat initial byte as a 16 bit number
                Dividend = byteArray(0)
                ' With an odd count the lone top byte is divided first so the rest of the array
                ' pairs up evenly; its remainder seeds the next step.
                Temp32 = Dividend Mod Divisor
                Dividend = Dividend \ Divisor
                byteArray(0) = System.Convert.ToByte((Dividend))
                i = 1
            Else  'even number of bytes
                'treat initial 2 bytes as a 16 bit number
                Temp32 = 0
                i = 0
            End If
            Do While (i < NumberOfBytes)
                ' The running remainder is below the divisor, so shifting it up 16 bits and adding
                ' the next word still fits in 32 bits.
                Dividend = (Temp32 << 16)
                Dividend = Dividend Or (CUInt(byteArray(i)) << 8)
                Dividend = Dividend Or byteArray(i + 1)
                Temp32 = Dividend Mod Divisor
                Dividend = Dividend \ Divisor
                byteArray(i) = CByte((Dividend >> 8) And &HFFUI)
                byteArray(i + 1) = CByte(Dividend And &HFFUI)
                i += 2
            Loop
            Remainder = CUShort(Temp32)
            Return True

        End Function 'IM

#Region " Encoders"

        ''' <summary>
        ''' Resets every shared Intelligent Mail field first, so table flags and counts from an
        ''' earlier run cannot leak into this one; because the flags are now False, GetNof13Table
        ''' rebuilds both tables.
        ''' </summary>
        Private Sub EncodeIntelligentMail()
            Table2of13InitializedFlag = False
            Table5of13InitializedFlag = False
            NumberOf5of13TableEntries = 0
            NumberOf2of13TableEntries = 0
            Remainder = 0
            ' byteArray holds 13 bytes, a 104-bit big-endian integer that starts at zero;
            ' CodewordArray and EncodedCharacters hold ten entries and each bar array holds 65.
            Table2of13 = New Integer(TABLE_2_OF_13_SIZE - 1) {}
            Table5of13 = New Integer(TABLE_5_OF_13_SIZE - 1) {}
            CodewordArray = New NumberRecordType(9) {}
            byteArray = New Byte(12) {}

            Dim _
             BarTopValue As Integer(), _
             BarBottomValue As Integer(), _
             EncodedCharacters As NumberRecordType(), _
             FrameCheckSequence As UInt16 = 0

            BarTopValue = New Integer(64) {}
            BarBottomValue = New Integer(64) {}
            EncodedCharacters = New NumberRecordType(9) {}


            ' The input is split on commas and each part is reduced to its digits, so a part such
            ' as "12345-6789" becomes "123456789".
            Dim DataArray As String() = UserData.Split(","c)
            Dim strDestination As System.Text.StringBuilder = New Text.StringBuilder
            Dim strTracking As System.Text.StringBuilder = New Text.StringBuilder

            Dim digits As String = ""

            For j As Integer = 0 To DataArray.Length - 1
                For t As Integer = 0 To DataArray(j).Length - 1
                    If Char.IsNumber(DataArray(j), t) Then
                        digits &= DataArray(j)(t)
                    End If
                Next
                DataArray(j) = digits
                digits = ""
            Next

            'determine which format type to use
            If DataArray.Length <> 2 Then
                ' Without exactly two parts only the first part is used: its first 20 digits are
                ' the tracking code and anything after them is the routing code, so a 31-digit run
                ' splits into 20 and 11. With three or more parts, the parts after the first are
                ' ignored.
                If DataArray(0).Length >= 20 Then
                    'routing optional, 20 tracking required
                    strTracking.Append(DataArray(0).Substring(0, 20))
                    strDestination.Append(DataArray(0).Substring(20))
                Else
                    strTracking.Append(DataArray(0).Substring(0))
                End If
            Else
                strDestination.Append(DataArray(1))
                strTracking.Append(DataArray(0))
            End If

            'verify data is correct format
            If strDestination.Length <> 0 Then
                ' Routing lengths other than 0, 5, 9 or 11 and tracking lengths other than 20 each
                ' add to the error text; both checks run before the exit below, so every message
                ' is collected.
                If strDestination.Length <> 5 AndAlso strDestination.Length <> 9 AndAlso strDestination.Length <> 11 Then
                    DataErrors.ErrorDescription &= "Routing number must be 0, 5, 9, or 11 digits long. "
                End If
            End If

            If strTracking.Length <> 20 Then
                DataErrors.ErrorDescription &= "Tracking number must be 20 digits long. "
            End If

            ' Any error text present at this point, including text set before this method ran,
            ' ends the encoding.
            If DataErrors.ErrorDescription.Length > 0 Then Exit Sub


            'The second digit of the Tracking Code must be in the range [0-4].
            'Numbers outside this range are reserved for future specification
            'extensions to the symbology.
            If Char.GetNumericValue(strTracking.ToString, 1) > 4 Then
                'This is one of the important checks that one must do
                'or the generated barcode will cause some errors, among other things
                DataErrors.ErrorDescription = "Incorrectly formatted Barcode Identifier"
                Exit Sub
            End If

            'ConvertDataToDestZip
            Dim destZipNumber As ULong = 0

            ' The offsets keep the three routing lengths in separate ranges: no routing gives 0, 5
            ' digits give 1 to 100000, 9 digits give 100001 to 1000100000, and 11 digits start at
            ' 1000100001. For example routing 12345 becomes 12346.
            If strDestination.Length = 5 Then
                destZipNumber = Convert.ToUInt64(strDestination.ToString) + 1
            ElseIf strDestination.Length = 9 Then
                destZipNumber = Convert.ToUInt64(strDestination.ToString) + 100000 + 1
            ElseIf strDestination.Length = 11 Then
                destZipNumber = Convert.ToUInt64(strDestination.ToString) + 1000000000 + 100000 + 1
            Else
                If strDestination.Length > 0 Then
                    DataErrors.ErrorDescription = "Incorrectly formed DataToEncode parameter"
                    Exit Sub
                End If
            End If

            ' The largest routing value stays below 2^40, so five bytes hold it, and bytes 0 to 7
            ' stay zero from the fresh array. The tracking digits are then folded in most
            ' significant first: each step multiplies the whole 13-byte number by the digit's
            ' radix and adds the digit, where the character code minus 48 gives the digit value.
            byteArray(12) = CByte(destZipNumber And &HFFUL)
            byteArray(11) = CByte((destZipNumber >> 8) And &HFFUL)
            byteArray(10) = CByte((destZipNumber >> 16) And &HFFUL)
            byteArray(9) = CByte((destZipNumber >> 24) And &HFFUL)
            byteArray(8) = CByte((destZipNumber >> 32) And &HFFUL)

            'from IMBCodeword
            'Multiply Full Binary Array Value by 10 and
            'add value for digit 0 of the tracking code.
            MultiplyBytesByShort(byteArray, 13, 10)

            'byteArray[8-12] * 10 + <Digit 0>
            AddShortToBytes(byteArray, 13, CType(Convert.ToUInt16(strTracking(0)) - 48, UInt16))

            'Repeat the process of multiplying by ten and
            'adding subsequent tracking code numbers.
            'Digit 1 of the tracking code
            MultiplyBytesByShort(byteArray, 13, 5)
            ' Digit 1 was scaled by 5 instead of 10 just above, which matches the earlier check
            ' that limits this digit to 0 through 4.
            AddShortToBytes(byteArray, 13, CType(Convert.ToUInt16(strTracking(1)) - 48, UInt16))

            ' Digits 2 to 19 each take a full factor of 10; a number n followed by digit 7 becomes
            ' 10n + 7.
            For pos = 2 To 19
                MultiplyBytesByShort(byteArray, 13, 10)
                'byteArray[8-12] * 10 + <Digit pos of tracking code>
                AddShortToBytes(byteArray, 13, CType(Convert.ToUInt16(strTracking(pos)) - 48, UInt16))
            Next pos

            'Calculate the FrameCheckSequence from the Binary Input Array
            FrameCheckSequence = GenerateCRC11FrameCheckSequence(byteArray)
            'Retrieve 13 bit 5-of-13 and 2-of-13 tables.
            If GetNof13Table(5, Table5of13ArrayPtr) = False Then
                DataErrors.ErrorDescription = "Table 5 of 13 retrieve error"
                Exit Sub
            End If

            If GetNof13Table(2, Table2of13ArrayPtr) = False Then
                DataErrors.ErrorDescription = "Table 2 of 13 retrieve error"
                Exit Sub
            End If

            Dim x0 As Integer
            For x0 = 0 To 9
                ' The eight middle codewords take the combined size of both tables as their base,
                ' while the first and last get 659 and 636 below; the two table counts are only
                ' set once the GetNof13Table calls above have run.
                CodewordArray(x0).Base = NumberOf5of13TableEntries + NumberOf2of13TableEntries
                CodewordArray(x0).Number = 0
            Next
            CodewordArray(0).Base = 659
            CodewordArray(9).Base = 636

            ' Ten divisions of the 13-byte number yield codewords 9 down to 0.
            If ConvertFromBytesToMultiBase(13, 10) = False Then
                DataErrors.ErrorDescription = "Codeword conversion failed"
                Exit Sub
            End If

            ' Codeword 0 must stay below 659 so that the frame check bit can be added as +659
            ' without overlapping, and codeword 9 must stay below 636 before it is doubled.
            If CodewordArray(0).Number >= 659 Then
                DataErrors.ErrorDescription = "Codeword conversion failed1"
                Exit Sub
            End If
            If CodewordArray(9).Number >= 636 Then
                DataErrors.ErrorDescription = "Codeword conversion failed2"
                Exit Sub
            End If
            'Postnet Bar Code Modification.
            'To align the Postnet Bar Code so that the decoder recognizes
            'an Intelligent Mail Bar Code, as oppossed to a Postnet Bar Code,
            'the last Codeword, which contains only a Frame Bit, and whose
            'Range is from 0-635, is multiplied by 2. This accounts for the
            'last post network full bar. All other Codewords cannot be modified!
            CodewordArray(9).Number *= 2

            'This adds the Most Significant Bit, which is the first bit of the
            'Frame to the Codeword value.
            If (FrameCheckSequence >> 10) <> 0 Then
                ' Bit 10 of the CRC lifts codeword 0 to 659 or above, so one codeword carries both
                ' its digit and that bit; a digit of 100 with the bit set becomes 759.
                CodewordArray(0).Number += 659
            End If

            'Generate Table Values
            Dim i As Integer
            ' Codeword values below the 5-of-13 count index that table; values at or above it
            ' index the 2-of-13 table after subtracting the count, and values past both tables are
            ' rejected.
            For i = 0 To 9
                If CodewordArray(i).Number >= (NumberOf5of13TableEntries + NumberOf2of13TableEntries) Then
                    DataErrors.ErrorDescription = "Character Range Error"
                    Exit Sub
                End If

                If CodewordArray(i).Number >= NumberOf5of13TableEntries Then
                    EncodedCharacters(i).Base = 8192
                    EncodedCharacters(i).Number = Table2of13(CodewordArray(i).Number - NumberOf5of13TableEntries)
                Else
                    EncodedCharacters(i).Base = 8192
                    EncodedCharacters(i).Number = Table5of13(CodewordArray(i).Number)
                End If
            Next

            'complement branching
            For i = 0 To 9
                ' Each of the ten low CRC bits selects one character whose 13 bits are inverted;
                ' masking with &H1FFF keeps a 13-bit pattern, so a 5-of-13 value turns into one
                ' with 8 bits set and a 2-of-13 value into one with 11.
                If ((FrameCheckSequence And (1 << i)) <> 0) Then
                    EncodedCharacters(i).Number = (Not EncodedCharacters(i).Number) And &H1FFF
                End If
            Next

            ' Each of the 65 bars takes one bit from one character for its top half and one bit,
            ' possibly from a different character, for its bottom half, as chosen by the index and
            ' shift arrays.
            For i = 0 To 64
                BarTopValue(i) = (EncodedCharacters(BarTopCharacterIndexArray(i)).Number >> BarTopCharacterShiftArray(i)) And 1
                BarBottomValue(i) = (EncodedCharacters(BarBottomCharacterIndexArray(i)).Number >> BarBottomCharacterShiftArray(i)) And 1
            Next

            ' Top and bottom bits map to one letter per bar: neither bit gives T, bottom only
            ' gives D, top only gives A and both give F.
            For i = 0 To 64
                If BarTopValue(i) = 0 Then
                    If BarBottomValue(i) = 0 Then
                        EncodedData.Append(("T"))
                    Else
                        EncodedData.Append(("D"))
                    End If
                Else
                    If BarBottomValue(i) = 0 Then
                        EncodedData.Append(("A"))
                    Else
                        EncodedData.Append(("F"))
                    End If
                End If
            Next i

            'Encoder adds the HRI line
            HRText.Append(strTracking.ToString)
            If strDestination.Length > 1 Then
                HRText.Append(strDestination.ToString)
            End If

            ' Spaces go in from the highest position down so that each insert leaves the lower
            ' positions valid. With 20 tracking and 11 routing digits the 31 characters read in
            ' groups of 2, 3, 6 and 9 tracking digits followed by 5, 4 and 2 routing digits;
            ' shorter routing codes skip the upper inserts.
            If strDestination.Length = 11 Then HRText.Insert(29, " ")
            If strDestination.Length >= 9 Then HRText.Insert(25, " ")
            If strDestination.Length >= 5 Then HRText.Insert(20, " ")
            HRText.Insert(11, " ")
            HRText.Insert(5, " ")
            HRText.Insert(2, " ")
        End Sub

        ''' <summary>
        ''' Copies the digits of UserData to both EncodedData and HRText, then optionally computes
        ''' the check digit that raises the digit sum to a multiple of 10. Example: 12345 sums to
        ''' 15, so the check digit is 5, while 55 sums to 10 and gives 0. No length is enforced
        ''' here.
        ''' </summary>
        Private Sub EncodePlanetPostnet()
            getNumericStr(UserData, EncodedData)
            getNumericStr(UserData, HRText)
            'check check character

            If checkCharacter Then
                ' When EncodedData is still empty, for example because the input held no digits,
                ' CheckDigit is left untouched.
                If EncodedData.ToString <> ("") Then
                    Dim checkSum As Integer = 0
                    For i As Integer = 0 To UserData.Length - 1
                        If Char.IsNumber(UserData, i) Then
                            checkSum += Convert.ToInt32(UserData.Substring(i, 1))
                        Else
                            'skip, not a number
                        End If
                    Next i
                    checkSum = checkSum Mod 10
                    'up the next 10s multiple
                    If checkSum <> 0 Then
                        checkSum = 10 - checkSum
                    End If
                    CheckDigit.Append(checkSum.ToString)
                End If
            End If
        End Sub

#End Region

#End Region

#Region " EAN/UPC Functions "

        ''' <summary>
        ''' Mod-10 check: counting from the rightmost digit, odd positions weigh 3 and even
        ''' positions 1, and the check digit raises the total to a multiple of 10. Example
        ''' 03600029145: odd positions 5+1+2+0+6+0 = 14, times 3 is 42; even positions 4+9+0+0+3 =
        ''' 16; the total 58 gives check digit 2. Any length works; a non-digit makes Integer.Parse
        ''' throw, and an empty string returns "0".
        ''' </summary>
        Private Function CalculateUPCEANCheckDigit(ByVal DataToCheck As String) As String

            Dim _
             oddCalcFlag As Boolean = True, _
             sumOdd As Integer = 0, _
             sumEven As Integer = 0, _
             modCheckDigit As Integer = 0

            Dim position As Integer
            For position = DataToCheck.Length - 1 To 0 Step -1
                If oddCalcFlag Then
                    sumOdd += Integer.Parse(DataToCheck(position))
                Else
                    sumEven += Integer.Parse(DataToCheck(position))
                End If
                oddCalcFlag = Not oddCalcFlag
            Next

            'check digit routine
            sumEven = (sumOdd * 3) + sumEven
            ' sumEven is reused to hold the weighted total.
            modCheckDigit = sumEven Mod 10
            If modCheckDigit <> 0 Then modCheckDigit = 10 - modCheckDigit
            Return modCheckDigit.ToString

        End Function

#Region " Encoders"
        ''' <summary>
        ''' Validates UPC-A input by length and appends the first 11 digits to EncodedData and
        ''' HRText. A 12th digit in the input is treated as a supplied check digit and replaced by a
        ''' computed one, and trailing digits become a 2- or 5-digit supplement.
        ''' </summary>
        Private Sub EncodeUPCA()
            Dim oddLength As Boolean = True

            Dim position As Integer
            For position = 0 To UserData.Length - 1
                ' Any non-digit clears the supplement state and stops before anything is appended.
                If Not Char.IsNumber(UserData, position) Then
                    blnUPCEANSupplement5 = False
                    blnUPCEANSupplement2 = False
                    UPCEANSupplement = ""
                    DataErrors.ErrorDescription = "UPCA barcodes can contain only numeric characters"
                    Exit Sub
                End If
            Next

            ' oddLength is always False here, so the length block below always runs.
            oddLength = False

            If Not oddLength Then
                ' Accepted lengths: 11 (data only), 12 (data plus check digit), 13 and 16 (data
                ' plus 2 or 5 supplement digits), and 14 and 17 (data, check digit and
                ' supplement). Length 15 fits no layout and is an error.
                If UserData.Length < 11 OrElse UserData.Length > 17 Then
                    blnUPCEANSupplement5 = False
                    blnUPCEANSupplement2 = False
                    UPCEANSupplement = ""
                    DataErrors.ErrorDescription = "UPCA barcodes should contain between 11 and 17 digits"
                    Exit Sub
                ElseIf UserData.Length = 11 Then
                    EncodedData.Append(UserData.Substring(0, 11))
                    HRText.Append(UserData.Substring(0, 11))
                    blnUPCEANSupplement5 = False
                    blnUPCEANSupplement2 = False
                ElseIf UserData.Length = 12 Then
                    ' The supplied 12th digit is dropped; the check digit is recalculated below.
                    EncodedData.Append(UserData.Substring(0, 11))
                    HRText.Append(UserData, 0, 11)
                    blnUPCEANSupplement5 = False
                    blnUPCEANSupplement2 = False
                    UPCEANSupplement = ""
                ElseIf UserData.Length = 13 Then
                    ' Example: 0360002914512 puts 03600029145 in the data and 12 in the
                    ' supplement.
                    EncodedData.Append(UserData.Substring(0, 11))
                    blnUPCEANSupplement2 = True
                    HRText.Append(UserData, 0, 11)
                    UPCEANSupplement = UserData.Substring(11, 2)
                    blnUPCEANSupplement5 = False
                ElseIf UserData.Length = 14 Then
                    ' The supplement starts at index 12 because index 11 holds the supplied check
                    ' digit, which is ignored.
                    EncodedData.Append(UserData.Substring(0, 11))
                    blnUPCEANSupplement2 = True
                    HRText.Append(UserData, 0, 11)
                    UPCEANSupplement = UserData.Substring(12, 2)
                    blnUPCEANSupplement5 = False
                ElseIf UserData.Length = 15 Then
                    blnUPCEANSupplement2 = False
                    blnUPCEANSupplement5 = False
                    UPCEANSupplement = ""
                    ' This branch sets an error without leaving; it appends nothing, so the check
                    ' digit step below runs only if EncodedData already held something.
                    DataErrors.ErrorDescription = "The UPCA data is incorrect"
                ElseIf UserData.Length = 16 Then
                    EncodedData.Append(UserData.Substring(0, 11))
                    blnUPCEANSupplement5 = True
                    HRText.Append(UserData, 0, 11)
                    UPCEANSupplement = UserData.Substring(11, 5)
                    blnUPCEANSupplement2 = False
                ElseIf UserData.Length = 17 Then
                    EncodedData.Append(UserData.Substring(0, 11))
                    blnUPCEANSupplement5 = True
                    blnUPCEANSupplement2 = False
                    HRText.Append(UserData, 0, 11)
                    UPCEANSupplement = UserData.Substring(12, 5)
                End If
            End If

            ' The check digit is computed from the 11 data digits only, never from the supplement.
            If EncodedData.Length > 0 Then
                CheckDigit.Append(CalculateUPCEANCheckDigit(EncodedData.ToString))
            End If
        End Sub

        ''' <summary>
        ''' Expands a 6- or 7-digit UPC-E value (number system plus six digits) to the 11-digit
        ''' UPC-A form without its check digit; the last UPC-E digit selects where the run of zeros
        ''' goes. A 6-digit input gains a leading 0, and any other length is replaced by seven
        ''' zeros. Example: 0123453 ends in 3 and becomes 01230000045, while 0123450 becomes
        ''' 01200000345.
        ''' </summary>
        Private Function UPCe7To11(ByVal DataToExpand As String) As String
            'Convert UPCE from 6 or 7 digits to 11
            'Expand UPCE to UPCA
            '000000 = 00000
            '100000 = 10000
            '200000 = 20000
            '300000 = 30000
            '400000 = 40000
            '500000 = 50000
            '600000 = 6000x
            '700000 = 7000x
            '800000 = 8000x
            '900000 = 9000x

            UPCe7To11 = ""

            If DataToExpand.Length = 6 Then
                DataToExpand = "0" & DataToExpand
            End If

            If DataToExpand.Length <> 7 Then
                DataToExpand = "0000000"
            End If

            Dim numSystem As String = ""
            Dim digit1 As String = ""
            Dim digit2 As String = ""
            Dim digit3 As String = ""
            Dim digit4 As String = ""
            Dim digit5 As String = ""
            Dim digit6 As String = ""

            numSystem = DataToExpand.Substring(0, 1)
            digit1 = DataToExpand.Substring(1, 1)
            digit2 = DataToExpand.Substring(2, 1)
            digit3 = DataToExpand.Substring(3, 1)
            digit4 = DataToExpand.Substring(4, 1)
            digit5 = DataToExpand.Substring(5, 1)
            digit6 = DataToExpand.Substring(6, 1)

            ' Only digit characters match a case, so any other last character leaves the result
            ' empty.
            Select Case digit6
                Case "0"
                    ' Keys 0 to 2 keep the first two manufacturer digits; key 0 is carried in the
                    ' five-zero run, while keys 1 and 2 are inserted themselves, followed by four
                    ' zeros.
                    UPCe7To11 = numSystem & digit1 & digit2 & "00000" & digit3 & digit4 & digit5
                Case "1"
                    UPCe7To11 = numSystem & digit1 & digit2 & digit6 & "0000" & digit3 & digit4 & digit5
                Case "2"
                    UPCe7To11 = numSystem & digit1 & digit2 & digit6 & "0000" & digit3 & digit4 & digit5
                Case "3"
                    UPCe7To11 = numSystem & digit1 & digit2 & digit3 & "00000" & digit4 & digit5
                Case "4"
                    UPCe7To11 = numSystem & digit1 & digit2 & digit3 & digit4 & "00000" & digit5
                Case "5"
                    ' Keys 5 to 9 keep five manufacturer digits and place the key last after four
                    ' zeros; for example 0123457 becomes 01234500007.
                    UPCe7To11 = numSystem & digit1 & digit2 & digit3 & digit4 & digit5 & "0000" & digit6
                Case "6"
                    UPCe7To11 = numSystem & digit1 & digit2 & digit3 & digit4 & digit5 & "0000" & digit6
                Case "7"
                    UPCe7To11 = numSystem & digit1 & digit2 & digit3 & digit4 & digit5 & "0000" & digit6
                Case "8"
                    UPCe7To11 = numSystem & digit1 & digit2 & digit3 & digit4 & digit5 & "0000" & digit6
                Case "9"
                    UPCe7To11 = numSystem & digit1 & digit2 & digit3 & digit4 & digit5 & "0000" & digit6
            End Select
        End Function

        ''' <summary>
        ''' Validates UPC-E input, expands it to UPC-A form in UserData, computes the check digit
        ''' from that form and records any supplement, then compresses the 11 digits back to the
        ''' seven-digit UPC-E data written to EncodedData and HRText.
        ''' </summary>
        Private Sub EncodeUPCE()
            Dim tempUPCeCounter As Integer

            For tempUPCeCounter = 0 To UserData.Length - 1
                If Not Char.IsNumber(UserData, tempUPCeCounter) Then
                    blnUPCEANSupplement5 = False
                    blnUPCEANSupplement2 = False
                    UPCEANSupplement = ""
                    DataErrors.ErrorDescription = "UPCE barcodes can contain only numeric characters"
                    Exit Sub
                End If
            Next

            Dim oddLength As Boolean = False

            If Not oddLength Then
                ' Short inputs are expanded and UserData is overwritten with the 11-digit result;
                ' an 8-digit input drops its last digit as a supplied check digit. Lengths 9 and
                ' 10 are not expanded and fail the range test below.
                If UserData.Length = 6 Then
                    UserData = UPCe7To11("0" & UserData)
                ElseIf UserData.Length = 7 Then
                    UserData = UPCe7To11(UserData)
                ElseIf UserData.Length = 8 Then
                    UserData = UPCe7To11(UserData.Substring(0, 7))
                End If

                'adjust as per number system
                If UserData.Length < 11 OrElse UserData.Length > 17 Then
                    blnUPCEANSupplement5 = False
                    blnUPCEANSupplement2 = False
                    UPCEANSupplement = ""
                    DataErrors.ErrorDescription = "The data for UPCE barcodes must be between 11 and 17 numbers"
                    Exit Sub
                ElseIf UserData.Length = 11 Then
                    blnUPCEANSupplement5 = False
                    blnUPCEANSupplement2 = False
                    ' The check digit comes from the expanded UPC-A digits, not from the
                    ' compressed form.
                    CheckDigit.Append(CalculateUPCEANCheckDigit(UserData))
                ElseIf UserData.Length = 12 Then
                    blnUPCEANSupplement5 = False
                    blnUPCEANSupplement2 = False
                    CheckDigit.Append(CalculateUPCEANCheckDigit((UserData.Substring(0, 11))))
                ElseIf UserData.Length = 13 Then
                    CheckDigit.Append(CalculateUPCEANCheckDigit((UserData.Substring(0, 11))))
                    blnUPCEANSupplement5 = False
                    blnUPCEANSupplement2 = True
                    UPCEANSupplement = UserData.Substring(11, 2)
                ElseIf UserData.Length = 14 Then
                    blnUPCEANSupplement2 = True
                    CheckDigit.Append(CalculateUPCEANCheckDigit((UserData.Substring(0, 11))))
                    UPCEANSupplement = UserData.Substring(12, 2)
                    blnUPCEANSupplement5 = False
                ElseIf UserData.Length = 15 Then
                    blnUPCEANSupplement2 = False
                    blnUPCEANSupplement5 = False
                    UPCEANSupplement = ""
                    DataErrors.ErrorDescription = "The UPCE data is incorrect"
                    Exit Sub
                ElseIf UserData.Length = 16 Then
                    blnUPCEANSupplement5 = True
                    UPCEANSupplement = UserData.Substring(11, 5)
                    blnUPCEANSupplement2 = False
                    CheckDigit.Append(CalculateUPCEANCheckDigit((UserData.Substring(0, 11))))
                ElseIf UserData.Length = 17 Then
                    blnUPCEANSupplement5 = True
                    blnUPCEANSupplement2 = False
                    UPCEANSupplement = UserData.Substring(12, 5)
                    CheckDigit.Append(CalculateUPCEANCheckDigit((UserData.Substring(0, 11))))
                Else
                    'impossible situation
                End If
            End If

            ' tempDataLeft is the five manufacturer digits and tempDataRight the five product
            ' digits; the number system digit at index 0 stays outside both.
            Dim tempDataLeft As String = ""
            Dim tempDataRight As String = ""
            tempDataLeft = UserData.Substring(1, 5)
            tempDataRight = UserData.Substring(6, 5)

            ' The branches reverse UPCe7To11. For example, 01230000045 (manufacturer 12300,
            ' product 00045) matches "300" and becomes 0123453. Each branch needs the product
            ' digits that it drops to be zeros; a number that no branch takes is an error.
            If (tempDataLeft.Substring(2, 3) = "000" OrElse _
                    tempDataLeft.Substring(2, 3) = "100" OrElse _
                    tempDataLeft.Substring(2, 3) = "200") AndAlso tempDataRight.Substring(0, 2) = "00" Then

                ' Output is the number system, the first two manufacturer digits, the last three
                ' product digits and then the manufacturer's third digit as the key; for example
                ' 01200000345 gives 0123450.
                EncodedData.Append(UserData.Substring(0, 1))
                EncodedData.Append(tempDataLeft.Substring(0, 2))
                EncodedData.Append(tempDataRight.Substring(2, 3))
                EncodedData.Append(tempDataLeft.Substring(2, 1))

            ElseIf (tempDataLeft.Substring(2, 3) = "300" OrElse _
                    tempDataLeft.Substring(2, 3) = "400" OrElse _
                    tempDataLeft.Substring(2, 3) = "500" OrElse _
                    tempDataLeft.Substring(2, 3) = "600" OrElse _
                    tempDataLeft.Substring(2, 3) = "700" OrElse _
                    tempDataLeft.Substring(2, 3) = "800" OrElse _
                    tempDataLeft.Substring(2, 3) = "900") AndAlso tempDataRight.Substring(0, 3) = "000" Then

                ' Output keeps three manufacturer digits and two product digits and ends in key 3.
                EncodedData.Append(UserData.Substring(0, 1))
                EncodedData.Append(tempDataLeft.Substring(0, 3))
                EncodedData.Append(tempDataRight.Substring(3, 2))
                EncodedData.Append("3")

            ElseIf (tempDataLeft.Substring(3, 2) = "10" OrElse _
                    tempDataLeft.Substring(3, 2) = "20" OrElse _
                    tempDataLeft.Substring(3, 2) = "30" OrElse _
                    tempDataLeft.Substring(3, 2) = "40" OrElse _
                    tempDataLeft.Substring(3, 2) = "50" OrElse _
                    tempDataLeft.Substring(3, 2) = "60" OrElse _
                    tempDataLeft.Substring(3, 2) = "70" OrElse _
                    tempDataLeft.Substring(3, 2) = "80" OrElse _
                    tempDataLeft.Substring(3, 2) = "90") AndAlso tempDataRight.Substring(0, 4) = "0000" Then

                ' Output keeps four manufacturer digits and one product digit and ends in key 4;
                ' for example 01234000005 gives 0123454.
                EncodedData.Append(UserData.Substring(0, 1))
                EncodedData.Append(tempDataLeft.Substring(0, 4))
                EncodedData.Append(tempDataRight.Substring(4, 1))
                EncodedData.Append("4")

            ElseIf tempDataLeft.Substring(4, 1) <> "0" AndAlso tempDataRight.Substring(0, 4) = "0000" AndAlso tempDataRight.Substring(4, 1) >= "5" Then

                ' The last product digit, 5 to 9, becomes the key itself; for example 01234500007
                ' gives 0123457.
                EncodedData.Append(UserData.Substring(0, 1))
                EncodedData.Append(tempDataLeft)
                EncodedData.Append(tempDataRight.Substring(4, 1))

            Else
                ' The error is recorded without leaving the method, so HRText still receives
                ' whatever EncodedData holds.
                DataErrors.ErrorDescription = "The UPCE data is incorrect"
            End If

            ' The human readable text is the compressed seven-digit form, not the expanded UPC-A
            ' digits; the check digit stays in CheckDigit.
            HRText.Append(EncodedData.ToString)
        End Sub
#End Region

#End Region

    End Class

End Namespace
