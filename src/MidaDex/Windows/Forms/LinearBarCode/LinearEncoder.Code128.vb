' Builds the character data for a Code 128 symbol. EncodeCode128 turns UserData into table
' characters in EncodedData, readable text in HRText and a modulo-103 check character in
' CheckDigit, and SetStartStopCharacters sets start and stop characters for every symbology. In
' Auto mode the text first passes through ProcessCode128AutoTilde, which expands tilde sequences
' into single characters, hex text or a mod-10 digit from FindMod10Digit. A loop then picks set A,
' B or C for each run of characters and inserts switch characters between runs. With a fixed set,
' characters are mapped one at a time, and set C data is padded to an even length. The checksum
' depends on StartChar, which the Auto branch chooses itself and the fixed-set path takes from its
' existing value.
Imports System.Text

Namespace MidaDex.Windows.Forms.LinearBarCode
Partial Public Class LinearEncoder
    Inherits System.Windows.Forms.UserControl

    '**********************************************************************************************
    ' Fields - Used for the barcodes generation
    '**********************************************************************************************
#Region "Shared Fields"

    'Telepen constants

    'Code 128 Character Sets

#End Region

    ''' <summary>
    ''' Appends to EncodedData, HRText and CheckDigit without clearing them first. The Auto branch
    ''' also sets StartChar and mod10CheckDigit. weight starts at 1 because the start character
    ''' enters the checksum separately, through the starting value of iChk.
    ''' </summary>
    Private Sub EncodeCode128()
        Dim c() As Char
        Dim characterSetTable() As String = set128B
        Dim defaultSet As Char = "B"c
        Dim weight As Integer = 1
        Dim iChk As Integer = 0
        Dim i As Integer

        ' Auto chooses sets per run of input; every other setting takes the fixed-set Else branch
        ' further down.
        If Code128CharacterSet = Code128CharacterSets.Auto Then
            'Replace ( with ~202 and remove )
            If applyTilde Then
                ' Replace acts on the whole string, so the first "(" found turns every "(" into
                ' "~202" at once, and later passes find none. The loop bound re-reads
                ' UserData.Length on each pass, so it follows the string as it grows or shrinks.
                ' UserData itself is rewritten, so the change outlasts this call. Example:
                ' "(01)123" becomes "~20201123", which the tilde pass below turns into ChrW(202)
                ' followed by "01123".
                i = 0
                While i <= UserData.Length - 1
                    If UserData.Substring(i, 1) = "(" Then
                        UserData = UserData.Replace("(", "~202")
                    End If
                    If UserData.Substring(i, 1) = ")" Then
                        UserData = UserData.Replace(")", "")
                    End If
                    i += 1
                End While
            End If

            Dim ProcData As String = ""
            Dim encodedChar As Integer
            Dim index As Integer
            Dim startLength As Integer
            Dim modIndex As Integer
            Dim modNumName As String
            Dim reversed As String
            Dim modLength As Integer
            Dim isValid As Boolean
            Dim ctr As Integer
            Dim addMod As String
            Dim reverseChar As Char()
            Dim skipIt As Integer
            Dim identifierPrefix As Integer
            Dim countOfNumeric As Integer
            Dim numberFound As Boolean
            Dim nextDigit As String
            Dim length As Integer

            ' Cleared so that the readable-text pass prints a check digit only when a ~m sequence
            ' in this call produced one.
            mod10CheckDigit = ""
            If applyTilde Then
                ' With tilde handling on, ProcData is the expanded string; otherwise the raw
                ' UserData is encoded as it is.
                ProcData = ProcessCode128AutoTilde()
            Else
                ProcData = UserData
            End If

            'Find Starting Characters
            '**
            c = ProcData.ToCharArray

            ' Picks the start set. Each test below can override the one before it, so the last
            ' matching rule wins. c(0) is read without a guard, so ProcData must hold at least one
            ' character. A first character of 128 or above that matches none of the rules leaves
            ' StartChar as it was, with defaultSet "B".
            If c(0) < " "c Then
                StartChar = ChrW(203)
                defaultSet = "A"c
            End If
            If AscW(c(0)) > 31 AndAlso AscW(c(0)) <= 127 Then
                StartChar = ChrW(204)
                defaultSet = "B"c
            End If
            ' Four leading digits select set C even when the first character already chose B.
            If ProcData.Length > 3 Then
                If Char.IsNumber(c(0)) Then
                    If Char.IsNumber(c(1)) Then
                        If Char.IsNumber(c(2)) Then
                            If Char.IsNumber(c(3)) Then
                                StartChar = ChrW(205)
                                defaultSet = "C"c
                            End If
                        End If
                    End If
                End If
            End If
            ' A leading marker of code 202 or 212 to 217 also starts in set C.
            If AscW(c(0)) = 202 OrElse (AscW(c(0)) >= 212 AndAlso AscW(c(0)) <= 217) Then
                StartChar = ChrW(205)
                defaultSet = "C"c
            End If

            ' index is 1-based, so the current character is c(index - 1). Branches that use up
            ' extra characters add to index themselves, and Next then adds one more. The upper
            ' bound is evaluated once, at loop entry.
            For index = 1 To ProcData.Length
                ' Codes 202 and 212 to 217 all go out as a single ChrW(202). In the last two
                ' positions they skip this test and fall through to the later ones.
                If index < (ProcData.Length - 1) Then
                    If AscW(c(index - 1)) = 202 OrElse AscW(c(index - 1)) = 212 OrElse AscW(c(index - 1)) = 213 OrElse AscW(c(index - 1)) = 214 OrElse
                       AscW(c(index - 1)) = 215 OrElse AscW(c(index - 1)) = 216 OrElse AscW(c(index - 1)) = 217 Then
                        EncodedData.Append(ChrW(202))
                        Continue For
                    End If
                End If
                ' Enters set C when four digits start here. Once already in set C, any further
                ' digit pair is also encoded there.
                If (ProcData.Length > 3 AndAlso index < (ProcData.Length - 2) AndAlso Char.IsNumber(c(index - 1)) AndAlso Char.IsNumber(c(index)) AndAlso
                    Char.IsNumber(c(index + 1)) AndAlso Char.IsNumber(c(index + 2))) OrElse
                   (index <= (ProcData.Length - 1) AndAlso Char.IsNumber(c(index - 1)) AndAlso Char.IsNumber(c(index)) AndAlso defaultSet = "C"c) Then
                    'Count nums and decide if index should 
                    ' increment once or twice
                    If defaultSet <> "C"c Then
                        ' Works out the parity of the digit run. countOfNumeric flips between 3
                        ' and 1 for each digit found from c(index) onward, stopping before the
                        ' last character of ProcData. For "A1234" at the "1", it counts c(2) and
                        ' c(3) and ends at 3. No digit is sent alone, and "12" and "34" both
                        ' become pairs.
                        skipIt = index
                        countOfNumeric = 3
                        While skipIt < ProcData.Length - 1 AndAlso Char.IsNumber(c(skipIt))
                            countOfNumeric = 4 - countOfNumeric
                            skipIt += 1
                        End While
                        ' An odd tally sends the current digit in the present set and moves one
                        ' place on before switching.
                        If countOfNumeric = 1 Then
                            EncodedData.Append(c(index - 1))
                            index += 1
                        End If
                    End If
                    If defaultSet <> "C"c Then
                        ' ChrW(199) is written once on the move into set C, and defaultSet records
                        ' the change so later pairs need no switch.
                        EncodedData.Append(ChrW(199))
                        defaultSet = "C"c
                    End If
                    ' Pairs 00 to 94 map to their value + ASCII_SPACE_CHARACTER, and pairs 95 to
                    ' 99 map to their value + 100. Example: "12" gives ChrW(12 +
                    ' ASCII_SPACE_CHARACTER), and "97" gives ChrW(197).
                    If Convert.ToInt32(ProcData.Substring(index - 1, 2)) >= 0 AndAlso Convert.ToInt32(ProcData.Substring(index - 1, 2)) < 95 Then
                        EncodedData.Append(ChrW(Convert.ToInt32(ProcData.Substring(index - 1, 2)) + ASCII_SPACE_CHARACTER))
                    ElseIf Convert.ToInt32(ProcData.Substring(index - 1, 2)) > 94 Then
                        EncodedData.Append(ChrW(Convert.ToInt32(ProcData.Substring(index - 1, 2)) + 100))
                    End If
                    ' Steps over the second digit of the pair.
                    index += 1
                Else
                    If index <= ProcData.Length Then
                        ' A control character forces set A. Once in set A, any character below "`"
                        ' also stays there, so uppercase letters after a control character need no
                        ' switch.
                        If (c(index - 1) < " "c) OrElse (defaultSet = "A"c AndAlso c(index - 1) < "`"c) Then
                            If defaultSet <> "A"c Then
                                EncodedData.Append(ChrW(SWITCH_TO_A))
                                defaultSet = "A"c
                            End If
                            ' Control codes 0 to 30 move up by 96, so a tab (9) becomes ChrW(105).
                            ' Code 31 becomes ChrW(195). Printable characters kept in set A are
                            ' written unchanged.
                            If AscW(c(index - 1)) < 31 Then
                                EncodedData.Append(ChrW(AscW(c(index - 1)) + 96))
                            ElseIf AscW(c(index - 1)) > 31 Then
                                EncodedData.Append(c(index - 1))
                            ElseIf c(index - 1) = " "c Then
                                EncodedData.Append(ChrW(SPACE_REPLACEMENT))
                            ElseIf AscW(c(index - 1)) = 31 Then
                                EncodedData.Append(ChrW(195))
                            End If
                            Continue For
                        End If
                    End If
                    ' Code 197 passes through in A or B; only set C forces a switch to B first.
                    If AscW(c(index - 1)) = 197 Then
                        If defaultSet = "C"c Then
                            EncodedData.Append(ChrW(SWITCH_TO_B))
                            defaultSet = "B"c
                        End If
                        EncodedData.Append(c(index - 1))
                    ElseIf index <= ProcData.Length AndAlso AscW(c(index - 1)) > 31 AndAlso AscW(c(index - 1)) <= 127 Then
                        If defaultSet <> "B"c Then
                            EncodedData.Append(ChrW(SWITCH_TO_B))
                            defaultSet = "B"c
                        End If
                        ' "~ddd" with a value from 1 up to below ASCII_SPACE_CHARACTER becomes a
                        ' one-character trip into set A (value + 96) and back to B. Values 197 and
                        ' 212 to 217 go out as that character code. Any other value leaves "~" as
                        ' text, and the digits go through the following passes.
                        If ProcData.Length >= 4 AndAlso index <= (ProcData.Length - 3) AndAlso c(index - 1) = "~"c AndAlso applyTilde AndAlso
                           Char.IsNumber(ProcData, index) AndAlso Char.IsNumber(ProcData, index + 1) AndAlso Char.IsNumber(ProcData, index + 2) Then
                            If Convert.ToInt32(ProcData.Substring(index, 3)) > 0 AndAlso Convert.ToInt32(ProcData.Substring(index, 3)) < ASCII_SPACE_CHARACTER Then
                                encodedChar = Convert.ToInt32(ProcData.Substring(index, 3))
                                EncodedData.Append(ChrW(SWITCH_TO_A))
                                EncodedData.Append(ChrW(encodedChar + 96))
                                EncodedData.Append(ChrW(SWITCH_TO_B))
                                ' index += 3, plus the step from Next, moves past all four
                                ' characters of "~ddd".
                                index += 3
                            ElseIf (Convert.ToInt32(ProcData.Substring(index, 3)) = 197) OrElse (Convert.ToInt32(ProcData.Substring(index, 3)) > 211 AndAlso Convert.ToInt32(ProcData.Substring(index, 3)) < 218) Then
                                encodedChar = Convert.ToInt32(ProcData.Substring(index, 3))
                                EncodedData.Append(ChrW(encodedChar))
                                index += 3
                            Else
                                EncodedData.Append(c(index - 1))
                            End If
                        ElseIf ProcData.Length >= 4 AndAlso index <= (ProcData.Length - 3) AndAlso c(index - 1) = "~"c AndAlso applyTilde AndAlso c(index) = "x"c Then
                            Try
                                If Char.IsDigit(ProcData, index + 1) AndAlso Char.IsDigit(ProcData, index + 2) Then
                                    'Extract the two number length
                                    startLength = Convert.ToInt32(ProcData.Substring(index + 1, 2))
                                    'Detect X as an actual instruction and not a second X or the basic number
                                    If (ProcData.Length - (index + startLength + 2)) > 0 Then
                                        EncodedData.Append(ConvertStringToHex(ProcData.Substring(index + 3, startLength)))
                                        index += 3 + startLength
                                    Else
                                        EncodedData.Append(c(index - 1))
                                    End If
                                Else
                                    EncodedData.Append(c(index - 1))
                                End If
                            Catch
                                EncodedData.Append(c(index - 1))
                            End Try
                        ElseIf ProcData.Length > 5 AndAlso index > 1 AndAlso index <= (ProcData.Length - 3) AndAlso c(index - 1) = "~"c AndAlso applyTilde AndAlso c(index) = "m"c Then
                            Try
                                If Char.IsDigit(ProcData, index + 1) AndAlso Char.IsDigit(ProcData, index + 2) Then
                                    modLength = Convert.ToInt32(ProcData.Substring(index + 1, 2))
                                    If (index - 1 - modLength >= 0) Then
                                        modIndex = (index - 1)
                                        modNumName = ProcData.Substring(0, modIndex)
                                        reversed = ""
                                        isValid = True
                                        ' isValid changes with each character, but it ends true
                                        ' exactly when NN digits were collected, because the loop
                                        ' exits right after adding a digit. So only the length
                                        ' test below decides the outcome.
                                        For ctr = modNumName.Length To 1 Step -1
                                            isValid = Char.IsDigit(modNumName, ctr - 1)
                                            If isValid Then
                                                If reversed.Length >= modLength Then
                                                    Exit For
                                                Else
                                                    reversed &= modNumName.Substring(ctr - 1, 1)
                                                    If reversed.Length = modLength Then
                                                        Exit For
                                                    End If
                                                End If
                                            End If
                                        Next ctr
                                        If reversed.Length <> modLength Then
                                            isValid = False
                                        Else
                                            'Actually reverse it
                                            reverseChar = reversed.ToCharArray()
                                            System.Array.Reverse(reverseChar)
                                            modNumName = New String(reverseChar)
                                        End If
                                        If isValid Then
                                            'Serial number found
                                            mod10CheckDigit = FindMod10Digit(modNumName)
                                            addMod = ProcData.Substring(index - 1, 4)
                                            EncodedData.Append(mod10CheckDigit)
                                            ' Steps over "mNN"; Next then moves past the last
                                            ' digit.
                                            index += 3
                                        Else
                                            'Serial number not found
                                            EncodedData.Append(c(index - 1))
                                        End If
                                    Else
                                        EncodedData.Append(c(index - 1))
                                    End If
                                Else
                                    EncodedData.Append(c(index - 1))
                                End If
                            Catch
                                EncodedData.Append(c(index - 1))
                            End Try
                        ElseIf AscW(c(index - 1)) = 127 Then
                            EncodedData.Append(ChrW(195))
                        Else
                            EncodedData.Append(c(index - 1))
                        End If
                    End If
                End If
            Next index

            'Build the human readable text
            For i = 0 To ProcData.Length - 1
                If i < ProcData.Length - 1 Then
                    ' A marker of code 202, or above 211, followed by two digits opens a bracketed
                    ' prefix. Codes 212 to 217 fix its length at 2 to 7 digits when enough
                    ' characters follow. Example: ChrW(202) & "0112345" gives " (01) 12345"; the
                    ' digits after the bracket print later as plain text.
                    If AscW(c(i)) = 202 OrElse AscW(c(i)) > 211 Then
                        If ProcData.Length > i + 2 AndAlso Char.IsDigit(c(i + 1)) AndAlso Char.IsDigit(c(i + 2)) Then
                            nextDigit = ""
                            identifierPrefix = 0
                            numberFound = False
                            nextDigit = ProcData.Substring(i + 1, 2)
                            'identifierPrefix is the next two digits, e.g. "(30)".
                            identifierPrefix = Convert.ToInt32(nextDigit)
                            If AscW(c(i)) = 212 Then
                                HRText.Append(" (")
                                HRText.Append(ProcData, i + 1, 2)
                                HRText.Append(") ")
                                i += 2
                                numberFound = True
                                Continue For
                            ElseIf (i < (ProcData.Length - 2) AndAlso AscW(c(i)) = 213) AndAlso (ProcData.Length > (i + 3)) Then
                                HRText.Append(" (")
                                HRText.Append(ProcData, i + 1, 3)
                                HRText.Append(") ")
                                i += 3
                                numberFound = True
                                Continue For
                            ElseIf (i < (ProcData.Length - 3) AndAlso AscW(c(i)) = 214) AndAlso (ProcData.Length > (i + 4)) Then
                                HRText.Append(" (")
                                HRText.Append(ProcData, i + 1, 4)
                                HRText.Append(") ")
                                i += 4
                                numberFound = True
                                Continue For
                            ElseIf (i < (ProcData.Length - 4) AndAlso AscW(c(i)) = 215) AndAlso (ProcData.Length > (i + 5)) Then
                                HRText.Append(" (")
                                HRText.Append(ProcData, i + 1, 5)
                                HRText.Append(") ")
                                i += 5
                                numberFound = True
                                Continue For
                            ElseIf (i < (ProcData.Length - 5) AndAlso AscW(c(i)) = 216) AndAlso (ProcData.Length > (i + 6)) Then
                                HRText.Append(" (")
                                HRText.Append(ProcData, i + 1, 6)
                                HRText.Append(") ")
                                i += 6
                                numberFound = True
                                Continue For
                            ElseIf (i < (ProcData.Length - 6) AndAlso AscW(c(i)) = 217) AndAlso (ProcData.Length > (i + 7)) Then
                                HRText.Append(" (")
                                HRText.Append(ProcData, i + 1, 7)
                                HRText.Append(") ")
                                i += 7
                                numberFound = True
                                Continue For
                            End If
                            ' Used when the marker is 202 or another code, or when a fixed-length
                            ' branch lacked room. The first two digits set the length: 00 to 30
                            ' and 90 to 99 take two digits, 40 to 49 take three, and 31 to 34 and
                            ' 80 to 81 take four. Any other value takes four when at least four
                            ' characters follow the marker. Values 23 to 25 are caught by the
                            ' two-digit range first.
                            If (identifierPrefix <= 30 AndAlso identifierPrefix >= 0) OrElse (identifierPrefix <= 99 AndAlso identifierPrefix >= 90) Then
                                HRText.Append(" (")
                                HRText.Append(ProcData, i + 1, 2)
                                HRText.Append(") ")
                                i += 2
                                numberFound = True
                                Continue For
                            End If

                            If i < (ProcData.Length - 2) Then
                                If (identifierPrefix <= 49 AndAlso identifierPrefix >= 40) OrElse (identifierPrefix <= 25 AndAlso identifierPrefix >= 23) Then
                                    If (ProcData.Length > (i + 3)) Then
                                        HRText.Append(" (")
                                        HRText.Append(ProcData, i + 1, 3)
                                        HRText.Append(") ")
                                        i += 3
                                        numberFound = True
                                        Continue For
                                    End If
                                End If
                            End If
                            If i < (ProcData.Length - 3) Then
                                If (identifierPrefix <= 81 AndAlso identifierPrefix >= 80) OrElse (identifierPrefix <= 34 AndAlso identifierPrefix >= 31) Then
                                    If (ProcData.Length > (i + 4)) Then
                                        HRText.Append(" (")
                                        HRText.Append(ProcData, i + 1, 4)
                                        HRText.Append(") ")
                                        i += 4
                                        numberFound = True
                                        Continue For
                                    End If
                                End If
                            End If
                            ' Without room for four digits, the marker is dropped and its digits
                            ' print later as plain text.
                            If i >= (ProcData.Length - 3) OrElse numberFound OrElse ProcData.Length <= (i + 4) Then
                                Continue For
                            End If
                            HRText.Append(" (")
                            HRText.Append(ProcData, i + 1, 4)
                            HRText.Append(") ")
                            i += 4
                            numberFound = True
                            Continue For
                        End If
                    End If
                End If

                ' "~ddd" with a value below ASCII_SPACE_CHARACTER shows as one space and skips the
                ' digits. Other values print the "~", and the digits follow as ordinary
                ' characters.
                If ProcData.Length >= 4 AndAlso i <= (ProcData.Length - 4) AndAlso ProcData.Substring(i, 1) = "~" AndAlso applyTilde AndAlso
                   Char.IsNumber(ProcData, i + 1) AndAlso Char.IsNumber(ProcData, i + 2) AndAlso Char.IsNumber(ProcData, i + 3) Then
                    If Convert.ToInt32(ProcData.Substring(i + 1, 3)) > 0 AndAlso Convert.ToInt32(ProcData.Substring(i + 1, 3)) < ASCII_SPACE_CHARACTER Then
                        HRText.Append(" ")
                        i += 3
                    Else
                        HRText.Append(ProcData, i, 1)
                    End If
                ElseIf ProcData.Length > 5 AndAlso i >= 1 AndAlso i < (ProcData.Length - 1) AndAlso c(i) = "~"c AndAlso applyTilde AndAlso c(i + 1) = "m"c Then
                    If mod10CheckDigit <> "" Then
                        HRText.Append(mod10CheckDigit)
                        i += 3
                    Else
                        HRText.Append(ProcData, i, 1)
                    End If
                ElseIf ProcData.Length >= 4 AndAlso i <= (ProcData.Length - 4) AndAlso c(i) = "~"c AndAlso applyTilde AndAlso c(i + 1) = "x"c Then
                    'Detect X as an actual instruction and not a second X or the basic number
                    'Extract the two number length
                    Try
                        If Char.IsDigit(ProcData, i + 2) AndAlso Char.IsDigit(ProcData, i + 3) Then
                            length = Convert.ToInt32(ProcData.Substring(i + 2, 2))
                            If (ProcData.Length - (i + 1 + length + 2)) > 0 Then
                                i += 3
                            Else
                                HRText.Append(ProcData, i, 1)
                            End If
                        Else
                            HRText.Append(ProcData, i, 1)
                        End If
                    Catch
                        HRText.Append(ProcData, i, 1)
                    End Try
                ElseIf c(i) < " "c Then
                    HRText.Append(" ")
                ElseIf AscW(c(i)) > 31 AndAlso AscW(c(i)) < 127 Then
                    HRText.Append(ProcData, i, 1)
                End If
            Next i
        Else
            Dim currentChar As String
            Dim switchValue As Integer
            Dim extendedValue As Integer

            c = UserData.ToCharArray
            For i = 0 To UserData.Length - 1
                ' Handles control characters 1 to 31; code 0 goes to the Else branch. Set A writes
                ' them unchanged. Set B wraps them in SWITCH_TO_A and SWITCH_TO_B with code + 96,
                ' and two consecutive control characters share one trip. Set C writes SWITCH_TO_A,
                ' code + 64 and the text "99". Only CR and tab add a space to HRText.
                If c(i) < " "c AndAlso c(i) > ChrW(0) Then
                    Select Case Code128CharacterSet
                        Case Code128CharacterSets.A
                            EncodedData.Append(c(i))
                        Case Code128CharacterSets.B
                            If i < UserData.Length - 1 AndAlso c(i + 1) < " "c AndAlso c(i + 1) > ChrW(0) Then
                                EncodedData.Append(ChrW(SWITCH_TO_A))
                                EncodedData.Append(ChrW(AscW(c(i)) + 96))
                                EncodedData.Append(ChrW(AscW(c(i + 1)) + 96))
                                EncodedData.Append(ChrW(SWITCH_TO_B))
                                i += 1
                            Else
                                EncodedData.Append(ChrW(SWITCH_TO_A))
                                EncodedData.Append(ChrW(AscW(c(i)) + 96))
                                EncodedData.Append(ChrW(SWITCH_TO_B))
                            End If
                        Case Code128CharacterSets.C
                            If i < UserData.Length - 1 AndAlso c(i + 1) < " "c AndAlso c(i + 1) > ChrW(0) Then
                                EncodedData.Append(ChrW(SWITCH_TO_A))
                                EncodedData.Append(ChrW(SWITCH_TO_A))
                                EncodedData.Append(ChrW(AscW(c(i)) + 64))
                                EncodedData.Append(ChrW(AscW(c(i + 1)) + 64))
                                EncodedData.Append("99")
                                i += 1
                            Else
                                EncodedData.Append(ChrW(SWITCH_TO_A))
                                EncodedData.Append(ChrW(AscW(c(i)) + 64))
                                EncodedData.Append("99")
                            End If
                    End Select
                    If c(i) = ChrW(13) OrElse c(i) = ChrW(9) Then
                        HRText.Append(" ")
                    End If
                Else
                    currentChar = UserData.Substring(i, 1)
                    ' In set A, characters from "`" to "~" are written 96 lower, and each shows as
                    ' a space. For example, "a" (97) becomes ChrW(1).
                    If c(i) <= "~"c AndAlso c(i) >= "`"c AndAlso Code128CharacterSet = Code128CharacterSets.A Then
                        EncodedData.Append(ChrW(AscW(c(i)) - 96))
                        HRText.Append(" ")
                    ElseIf Char.IsLower(UserData, i) AndAlso Code128CharacterSet = Code128CharacterSets.A Then
                        EncodedData.Append(currentChar.ToUpper)
                        HRText.Append(currentChar.ToUpper)
                    ElseIf c(i) >= "`"c AndAlso c(i) <= "~"c AndAlso Code128CharacterSet = Code128CharacterSets.A Then
                        EncodedData.Append(ChrW(AscW(c(i)) - ASCII_SPACE_CHARACTER))
                        HRText.Append(UserData.Substring(i, 1))
                    ElseIf Code128CharacterSet = Code128CharacterSets.C Then
                        If Char.IsNumber(currentChar, 0) Then
                            EncodedData.Append(UserData.Substring(i, 1))
                            HRText.Append(UserData.Substring(i, 1))
                        End If
                    Else
                        If Code128CharacterSet = Code128CharacterSets.A OrElse Code128CharacterSet = Code128CharacterSets.B Then
                            ' In A or B, a SWITCH_TO_A or SWITCH_TO_B character reads the
                            ' following character and forms the extended code 128 + its code. A
                            ' following ChrW(195) counts as 31 in set A and 127 in set B, so in B
                            ' the pair gives ChrW(255). The pair goes to EncodedData unchanged,
                            ' and HRText shows the extended character.
                            If AscW(c(i)) = SWITCH_TO_B OrElse AscW(c(i)) = SWITCH_TO_A Then
                                switchValue = AscW(c(i + 1))
                                If switchValue = 195 Then
                                    If Code128CharacterSet = Code128CharacterSets.A Then
                                        switchValue -= 164
                                    Else
                                        switchValue -= 68
                                    End If
                                End If
                                extendedValue = 128 + switchValue
                                ' A total of 256 or more drops only the switch character; the next
                                ' character is handled on its own in the next pass.
                                If extendedValue >= 256 Then
                                    Continue For
                                End If
                                ' Extended code 128 is kept only in set A; in set B the pair is
                                ' dropped and i still skips both characters.
                                If extendedValue = 128 Then
                                    If Code128CharacterSet = Code128CharacterSets.A Then
                                        HRText.Append(ChrW(extendedValue).ToString)
                                        EncodedData.Append(UserData.Substring(i, 2))
                                    End If
                                Else
                                    HRText.Append(ChrW(extendedValue).ToString)
                                    EncodedData.Append(UserData.Substring(i, 2))
                                End If
                                i += 1
                                Continue For
                            End If
                        End If
                        If Code128CharacterSet = Code128CharacterSets.A OrElse Code128CharacterSet = Code128CharacterSets.B Then
                            ' A lone ChrW(195) goes into EncodedData and shows as a space.
                            If AscW(c(i)) = 195 Then
                                EncodedData.Append(UserData.Substring(i, 1))
                                HRText.Append(" ")
                                Continue For
                            End If
                        End If
                        ' Codes 203 and above are dropped. In set A, codes 127 to 194 are dropped
                        ' too, while 196 to 202 still pass.
                        If AscW(c(i)) < 203 Then
                            If Code128CharacterSet <> Code128CharacterSets.A OrElse c(i) <= "~"c OrElse AscW(c(i)) >= 196 Then
                                EncodedData.Append(UserData.Substring(i, 1))
                                HRText.Append(UserData.Substring(i, 1))
                            End If
                        End If
                    End If
                End If
            Next i
            ' Set C data of odd length gets a leading "0" in both outputs, so that the pair loop
            ' below reads whole pairs. Example: "123" becomes "0123".
            If EncodedData.Length Mod 2 <> 0 AndAlso Code128CharacterSet = Code128CharacterSets.C Then
                EncodedData.Insert(0, "0")
                HRText.Insert(0, "0")
            End If
        End If
        c = StartChar.ToString.ToCharArray()

        ' The start character fixes the checksum's starting value (103, 104 or 105, the Code 128
        ' start values for sets A, B and C) and the lookup table. Any other StartChar leaves iChk
        ' at 0 and the table at set128B.
        If AscW(c(0)) = 203 Then
            iChk = 103
            characterSetTable = set128A
        ElseIf AscW(c(0)) = 204 Then
            iChk = 104
            characterSetTable = set128B
        ElseIf AscW(c(0)) = 205 Then
            iChk = 105
            characterSetTable = set128C
        End If

        c = StartChar.ToString.ToCharArray()

        'Must encode this in Char 128 A, B, (C not available)
        If Not Code128CharacterSet = Code128CharacterSets.C Then
            ' In Auto mode every encoded character, including pair and switch characters, is
            ' looked up in set128B, whatever start character was chosen.
            If Code128CharacterSet = Code128CharacterSets.Auto Then
                characterSetTable = set128B
            End If
            ' Weighted sum: each character's table position times its 1-based place. For three
            ' characters at positions p1, p2 and p3 after start B, iChk = 104 + p1 + 2*p2 + 3*p3.
            For i = 0 To EncodedData.Length - 1
                Dim eChar As String = EncodedData.ToString.Substring(i, 1)
                Dim encodePostion As Integer

                'Find and set the encoded position for each character
                encodePostion = 0
                ' In set A, lowercase characters are looked up upper-cased.
                If Char.IsLower(EncodedData.ToString(), i) AndAlso Code128CharacterSet = Code128CharacterSets.A Then
                    encodePostion = findChar(characterSetTable, eChar.ToUpper)
                Else
                    encodePostion = findChar(characterSetTable, EncodedData.ToString.Substring(i, 1))
                End If
                iChk += (encodePostion * weight)
                weight += 1
            Next i
        Else
            ' Set C reads two characters per step (i += 1 plus Next), relying on the even length
            ' ensured above. Each pair counts as one weighted symbol.
            For i = 0 To EncodedData.Length - 1
                Dim eChar As String = EncodedData.ToString.Substring(i, 2)
                Dim encodePostion As Integer

                'Find and set the encoded position for each character
                encodePostion = 0
                encodePostion = findChar(characterSetTable, eChar)
                encodePostion = (encodePostion * weight)
                iChk += encodePostion
                i += 1
                weight += 1
            Next i
        End If

        ' No check character is produced when EncodedData is empty.
        If Not EncodedData.ToString = "" Then

            '**********************************************************
            'Next determine the check value and add that character
            '**********************************************************
            Dim toEncode As Integer = 0
            ' The check value is the weighted sum modulo 103. Outside set C it is taken straight
            ' from set128B. In set C it is mapped like a digit pair: a sum of 1234 gives 1234 mod
            ' 103 = 101, and 101 is above 94, so the result is ChrW(201).
            toEncode = (iChk Mod 103)
            If Not Code128CharacterSet = Code128CharacterSets.C Then
                CheckDigit.Append(set128B(toEncode))
            Else
                If toEncode < 95 AndAlso toEncode >= 0 Then
                    toEncode = toEncode + ASCII_SPACE_CHARACTER
                ElseIf toEncode > 94 Then
                    toEncode = toEncode + 100
                End If

                Dim checkChar As Char = ChrW(toEncode)
                CheckDigit.Append(checkChar.ToString)
            End If
        End If
        ' Only the local variable is cleared; the array it pointed to is not changed.
        characterSetTable = Nothing

    End Sub

    ''' <summary>
    ''' Expands tilde sequences in UserData into the string the Auto encoder works on. "~ddd" with a
    ''' value from 000 to 256 becomes the single character with that code, so "~065" gives "A" and
    ''' "~300" stays as text. "~xNN" turns the next NN characters into hex text. "~mNN" becomes a
    ''' mod-10 digit over the NN digits before it. Anything else, including sequences that fail
    ''' their tests or throw, is copied as it is.
    ''' </summary>
    Private Function ProcessCode128AutoTilde() As String
        Dim c() As Char = UserData.ToCharArray
        Dim sEncodedString As New StringBuilder()

        Dim index As Integer
        Dim encodedChar As Integer
        Dim modXCodeLength As Integer
        Dim modNumName As String
        Dim reversed As String
        Dim modLength As Integer
        Dim modIndex As Integer
        Dim isValid As Boolean
        Dim ctr As Integer
        Dim reverseChar As Char()

        For index = 1 To UserData.Length
            ' "~ddd" is tested first, so a "~" followed by three digits is never treated as "~x"
            ' or "~m".
            If UserData.Length >= 4 AndAlso index <= (UserData.Length - 3) AndAlso c(index - 1) = "~"c AndAlso
               Char.IsNumber(UserData, index) AndAlso Char.IsNumber(UserData, index + 1) AndAlso Char.IsNumber(UserData, index + 2) Then
                Try
                    If Convert.ToInt32(UserData.Substring(index, 3)) >= 0 AndAlso Convert.ToInt32(UserData.Substring(index, 3)) < 257 Then
                        encodedChar = Convert.ToInt32(UserData.Substring(index, 3))
                        sEncodedString.Append(ChrW(encodedChar))
                        index += 3
                    Else
                        sEncodedString.Append(c(index - 1))
                    End If
                Catch
                    sEncodedString.Append(c(index - 1))
                End Try
            ElseIf UserData.Length >= 4 AndAlso index <= (UserData.Length - 3) AndAlso c(index - 1) = "~"c AndAlso c(index) = "x"c Then
                Try
                    If Char.IsDigit(UserData, index + 1) AndAlso Char.IsDigit(UserData, index + 2) Then
                        'Extract the two number length
                        modXCodeLength = Convert.ToInt32(UserData.Substring(index + 1, 2))
                        'Detect X as an actual instruction and not a second X or the basic number
                        If (UserData.Length - (index + modXCodeLength + 2)) > 0 Then
                            sEncodedString.Append(ConvertStringToHex(UserData.Substring(index + 3, modXCodeLength)))
                            index += 3 + modXCodeLength
                        Else
                            sEncodedString.Append(c(index - 1))
                        End If
                    Else
                        sEncodedString.Append(c(index - 1))
                    End If
                Catch
                    sEncodedString.Append(c(index - 1))
                End Try
            ElseIf UserData.Length > 5 AndAlso index > 1 AndAlso index <= (UserData.Length - 3) AndAlso c(index - 1) = "~"c AndAlso c(index) = "m"c Then
                Try
                    If Char.IsDigit(UserData, index + 1) AndAlso Char.IsDigit(UserData, index + 2) Then
                        modLength = Convert.ToInt32(UserData.Substring(index + 1, 2))
                        If (index - 1 - modLength >= 0) Then
                            modIndex = (index - 1)
                            modNumName = UserData.Substring(0, modIndex)
                            reversed = ""
                            isValid = True
                            ' Walks back from the "~" position. When the character three places
                            ' back is "~", the scan jumps back three, stepping over that tilde and
                            ' the two characters after it. If the walk reaches the start before NN
                            ' digits are found, reading c(-1) throws. The Catch then keeps "~" as
                            ' text, the same outcome as too few digits.
                            For ctr = modIndex To 0 Step -1
                                If ctr >= 3 AndAlso c(ctr - 3) = "~"c Then ctr -= 3
                                If Char.IsDigit(c(ctr - 1)) Then
                                    If reversed.Length >= modLength Then
                                        Exit For
                                    Else
                                        reversed &= modNumName.Substring(ctr - 1, 1)
                                        If reversed.Length = modLength Then Exit For
                                    End If
                                End If
                            Next ctr
                            If reversed.Length <> modLength Then
                                isValid = False
                            Else
                                'Actually reverse it
                                reverseChar = reversed.ToCharArray()
                                System.Array.Reverse(reverseChar)
                                modNumName = New String(reverseChar)
                            End If
                            If isValid Then
                                'Serial number found
                                mod10CheckDigit = FindMod10Digit(modNumName)
                                sEncodedString.Append(mod10CheckDigit)
                                index += 3
                            Else
                                'Serial number not found
                                sEncodedString.Append(c(index - 1))
                            End If
                        Else
                            sEncodedString.Append(c(index - 1))
                        End If
                    Else
                        sEncodedString.Append(c(index - 1))
                    End If
                Catch
                    sEncodedString.Append(c(index - 1))
                End Try
            Else
                sEncodedString.Append(c(index - 1))
            End If
        Next index

        Return sEncodedString.ToString
    End Function

    ''' <summary>
    ''' Weights the digits 3, 1, 3 and so on from the right, sums them, and returns the digit that
    ''' brings the sum to a multiple of 10. Example: "12345" gives 5*3 + 4 + 3*3 + 2 + 1*3 = 33, and
    ''' 33 mod 10 = 3, so the result is "7". An empty input returns "0", and a non-digit makes
    ''' Convert.ToInt32 throw.
    ''' </summary>
    Private Function FindMod10Digit(ByVal input As String) As String
        Dim i As Integer
        Dim multiplier As Integer = 0
        Dim checksum As Integer = 0
        Dim checksumlen As Integer = 0
        Dim j As Integer = 0

        multiplier = 3
        checksum = 0
        checksumlen = input.Length
        j = checksumlen
        While j > 0
            checksum += Convert.ToInt32(input.Substring(j - 1, 1)) * multiplier
            ' Alternates the multiplier between 3 and 1.
            multiplier = 4 - multiplier
            j = j - 1
        End While

        i = checksum Mod 10
        If i = 0 Then
            Return "0"
        Else
            Return (10 - i).ToString
        End If

    End Function

    ''' <summary>
    ''' Writes each character's UTF-16 code as uppercase hex, with no padding or separator. "AB"
    ''' gives "4142", but a tab (9) gives just "9", and codes of 256 or more give three or more
    ''' digits, so the output cannot be split back into fixed-width parts.
    ''' </summary>
    Public Function ConvertStringToHex(ByVal input As String) As String
        Dim portion As String
        Dim hexResult As New StringBuilder()
        Dim c() As Char = input.ToCharArray
        Dim i As Integer

        For i = 0 To input.Length - 1
            Dim index As Integer = AscW(c(i))
            portion = index.ToString("X")
            hexResult.Append(portion)
        Next i

        Return hexResult.ToString
    End Function

    ''' <summary>
    ''' Sets StartChar and StopChar for the current symbology. Code 128 uses start 203, 204 or 205
    ''' for sets A, B (also used for Auto) and C, the values EncodeCode128 tests when choosing its
    ''' checksum base, with stop 206. In Auto mode, EncodeCode128 may replace the start character.
    ''' Telepen is delegated, and the EAN and UPC cases leave both unchanged.
    ''' </summary>
    Friend Sub SetStartStopCharacters()
        Select Case symbology
            Case Symbologies.Code39
                StartChar = "*"c
                StopChar = "*"c
            Case Symbologies.Code39Ext
                StartChar = "*"c
                StopChar = "*"c
            Case Symbologies.Code93
                StartChar = "("c
                StopChar = ")"c
            Case Symbologies.Code93Ext
                StartChar = "("c
                StopChar = ")"c
            Case Symbologies.Interleaved25
                StartChar = ChrW(203)
                StopChar = ChrW(204)
            Case Symbologies.Code11
                StartChar = "("c
                StopChar = ")"c
            Case Symbologies.Codabar
                StartChar = CODABAR_Start_Character
                StopChar = CODABAR_Stop_Character
            Case Symbologies.MSI
                StartChar = "("c
                StopChar = ")"c
            Case Symbologies.Ind25
                StartChar = "("c
                StopChar = ")"c
            Case Symbologies.Mat25
                StartChar = "("c
                StopChar = ")"c
            Case Symbologies.Postnet
                StartChar = "("c
                StopChar = ")"c
            Case Symbologies.Planet
                StartChar = "*"c
                StopChar = "*"c
            Case Symbologies.Code128
                If Code128CharacterSet = Code128CharacterSets.A Then
                    StartChar = ChrW(203)
                ElseIf Code128CharacterSet = Code128CharacterSets.B OrElse Code128CharacterSet = Code128CharacterSets.Auto Then
                    StartChar = ChrW(204)
                ElseIf Code128CharacterSet = Code128CharacterSets.C Then
                    StartChar = ChrW(205)
                End If
                StopChar = ChrW(206)
            Case Symbologies.Telepen
                SetTelepenStartStopChars()
            Case Symbologies.Ean13, Symbologies.Ean8, Symbologies.UPCa, Symbologies.UPCe
        End Select
    End Sub

    ''' <summary>
    ''' Chooses one of three Telepen start/stop pairs from how numeric UserData is, and sets
    ''' telepenIsAllNumeric along the way.
    ''' </summary>
    Private Sub SetTelepenStartStopChars()
        Dim iter As Integer
        telepenIsAllNumeric = True
        Dim c() As Char = UserData.ToCharArray

        'Check for all numbers
        For iter = 0 To (UserData.Length - 1)
            If Char.IsNumber(c(iter)) Then
            ElseIf AscW(c(iter)) >= 16 AndAlso (c(iter).ToString <> "X") Then
                telepenIsAllNumeric = False
                Exit For
            ElseIf c(iter).ToString = "X" Then
                'First value cannot be an X
                If iter = 0 Then
                    telepenIsAllNumeric = False
                    Exit For
                ElseIf Not Char.IsNumber(c(iter - 1)) Then
                    telepenIsAllNumeric = False
                    Exit For
                End If
            End If
        Next

        ' All-numeric text uses pair 2 and skips the run counting below.
        If telepenIsAllNumeric Then
            TELEPEN_START = TELEPEN_START_2
            TELEPEN_STOP = TELEPEN_STOP_2
            Exit Sub
        End If

        ' Counts the digit runs at the start and end of the text. If either run has four or more
        ' digits, pair 2 is used when the leading run is at least as long, and pair 3 when the
        ' trailing run is longer; otherwise pair 1 is used. Examples: "1234AB" gives 4 and 0, so
        ' pair 2; "AB12345" gives 0 and 5, so pair 3; "AB12" gives pair 1.
        Dim FirstCountNumbers As Integer = 0
        Dim LastCountNumbers As Integer = 0

        'Count the number of numbers both at the beginning and the end of the user text
        For iter = 0 To (UserData.Length - 1)
            If Char.IsNumber(UserData, iter) Then
                'continue to count numbers
                FirstCountNumbers += 1
            Else
                Exit For
            End If
        Next
        For iter = (UserData.Length - 1) To 0 Step -1
            If Char.IsNumber(UserData, iter) Then
                'Continue to count numbers
                LastCountNumbers += 1
            Else
                Exit For
            End If
        Next

        If Not (FirstCountNumbers < 4 AndAlso LastCountNumbers < 4) Then
            If FirstCountNumbers >= LastCountNumbers Then
                TELEPEN_START = TELEPEN_START_2
                TELEPEN_STOP = TELEPEN_STOP_2
                Exit Sub
            ElseIf LastCountNumbers > FirstCountNumbers Then
                TELEPEN_START = TELEPEN_START_3
                TELEPEN_STOP = TELEPEN_STOP_3
                Exit Sub
            End If
        End If
        TELEPEN_START = TELEPEN_START_1
        TELEPEN_STOP = TELEPEN_STOP_1
    End Sub

#Region "Shared Tables"
    ''' <summary>
    ''' Shared by every instance of the control, so any setup stored here is seen by all of them.
    ''' The flags start False and the counts start at 0.
    ''' </summary>
    Private Shared Table2of13InitializedFlag As Boolean = False
    Private Shared Table5of13InitializedFlag As Boolean = False
    Private Shared NumberOf5of13TableEntries As Integer = 0
    Private Shared NumberOf2of13TableEntries As Integer = 0
    Private Shared Remainder As UShort = 0
    ''' <summary>
    ''' Upper bounds 77 and 1286 give 78 and 1287 elements.
    ''' </summary>
    Private Shared Table2of13(77) As Integer
    Private Shared Table5of13(1286) As Integer
    ''' <summary>
    ''' Four arrays of 65 entries each. The two index arrays hold values 0 to 9, and the two shift
    ''' arrays hold values 0 to 12.
    ''' </summary>
    Private Shared BarTopCharacterIndexArray As Integer() = {4, 0, 2, 6, 3, 5, 1, 9, 8, 7, 1, 2, 0, 6, 4, 8, 2, 9, 5, 3, 0, 1, 3, 7, 4, 6, 8, 9, 2, 0, 5, 1, 9, 4, 3, 8, 6, 7, 1, 2, 4, 3, 9, 5, 7, 8, 3, 0, 2, 1, 4, 0, 9, 1, 7, 0, 2, 4, 6, 3, 7, 1, 9, 5, 8}
    Private Shared BarBottomCharacterIndexArray As Integer() = {7, 1, 9, 5, 8, 0, 2, 4, 6, 3, 5, 8, 9, 7, 3, 0, 6, 1, 7, 4, 6, 8, 9, 2, 5, 1, 7, 5, 4, 3, 8, 7, 6, 0, 2, 5, 4, 9, 3, 0, 1, 6, 8, 2, 0, 4, 5, 9, 6, 7, 5, 2, 6, 3, 8, 5, 1, 9, 8, 7, 4, 0, 2, 6, 3}
    Private Shared BarTopCharacterShiftArray As Integer() = {3, 0, 8, 11, 1, 12, 8, 11, 10, 6, 4, 12, 2, 7, 9, 6, 7, 9, 2, 8, 4, 0, 12, 7, 10, 9, 0, 7, 10, 5, 7, 9, 6, 8, 2, 12, 1, 4, 2, 0, 1, 5, 4, 6, 12, 1, 0, 9, 4, 7, 5, 10, 2, 6, 9, 11, 2, 12, 6, 7, 5, 11, 0, 3, 2}
    Private Shared BarBottomCharacterShiftArray As Integer() = {2, 10, 12, 5, 9, 1, 5, 4, 3, 9, 11, 5, 10, 1, 6, 3, 4, 1, 10, 0, 2, 11, 8, 6, 1, 12, 3, 8, 6, 4, 4, 11, 0, 6, 1, 9, 11, 5, 3, 7, 3, 10, 7, 11, 8, 2, 10, 3, 5, 8, 0, 3, 12, 11, 8, 4, 5, 1, 3, 0, 7, 12, 9, 8, 10}
    ''' <summary>
    ''' Same sizes as Table5of13 and Table2of13.
    ''' </summary>
    Private Shared Table5of13ArrayPtr(1286) As Integer
    Private Shared Table2of13ArrayPtr(77) As Integer
    ''' <summary>
    ''' Upper bound 9 gives ten NumberRecordType elements.
    ''' </summary>
    Private Shared CodewordArray(9) As NumberRecordType
#End Region
End Class
End Namespace
