' Turns the text in UserData into encoded symbol data, human-readable text and check characters
' for the selected symbology. The results go into three shared StringBuilders: EncodedData, HRText
' and CheckDigit. EncodeDataForBarcoding is the entry point. It resets those builders, runs the
' table and start/stop setup, and forces check characters on for some symbologies. It then
' dispatches to exactly one encoder and afterwards wraps EncodedData with start, check and stop
' characters in a symbology-specific order. The EAN encoders also set the supplement flags and
' UPCEANSupplement, and they report bad input through DataErrors.ErrorDescription instead of
' throwing.
Imports System
Imports System.Text
Imports System.Drawing
Imports System.Windows.Forms
Namespace MidaDex.Windows.Forms.LinearBarCode
Partial Public Class LinearEncoder
	Inherits UserControl
	#Region " Encoders"
	''' <summary>
	''' The input length picks the layout. Either 12 body digits alone, or 12 body digits followed
	''' by a 2-digit or 5-digit supplement. In either form, a 13th digit in position 12 can sit
	''' between the body and the supplement and is skipped. For example, 15 digits "590123412345712"
	''' gives the body "590123412345", ignores the '7' and gives the supplement "12".
	''' </summary>
	Private Sub EncodeEAN13()
		For pos As Integer = 0 To UserData.Length - 1
			' Char.IsNumber accepts any Unicode numeric character, not only 0-9. On rejection the
			' supplement state is cleared, so values left by an earlier call are not kept.
			If Not Char.IsNumber(UserData, pos) Then
				blnUPCEANSupplement5 = False
				blnUPCEANSupplement2 = False
				UPCEANSupplement = ""
				DataErrors.ErrorDescription = "EAN-13 barcodes can contain only numeric characters"
				Return
			End If
		Next pos
		Dim blnInvalid As Boolean = False
		If Not blnInvalid Then
			' Length 16 fits no layout: 12+2=14, 13+2=15, 12+5=17 and 13+5=18.
			If UserData.Length < 12 OrElse UserData.Length > 18 OrElse UserData.Length = 16 Then
				blnUPCEANSupplement5 = False
				blnUPCEANSupplement2 = False
				UPCEANSupplement = ""
				DataErrors.ErrorDescription = "EAN-13 barcodes should contain between 12 and 18 digits"
				Return
			ElseIf UserData.Length = 12 Then
				EncodedData.Append(UserData.Substring(0, 12))
				HRText.Append(UserData, 0, 12)
				blnUPCEANSupplement5 = False
				blnUPCEANSupplement2 = False
				UPCEANSupplement = ""
				' The check digit is always recomputed from the 12 body digits. A caller-supplied
				' 13th digit is neither kept nor compared.
				CheckDigit.Append(CalculateUPCEANCheckDigit(EncodedData.ToString()))
				Return
			ElseIf UserData.Length = 13 Then
				EncodedData.Append(UserData.Substring(0, 12))
				HRText.Append(UserData, 0, 12)
				blnUPCEANSupplement5 = False
				blnUPCEANSupplement2 = False
				UPCEANSupplement = ""
				CheckDigit.Append(CalculateUPCEANCheckDigit(EncodedData.ToString()))
				Return
			ElseIf UserData.Length = 14 Then
				EncodedData.Append(UserData.Substring(0, 12))
				blnUPCEANSupplement2 = True
				HRText.Append(UserData, 0, 12)
				UPCEANSupplement = UserData.Substring(12, 2)
				blnUPCEANSupplement5 = False
				CheckDigit.Append(CalculateUPCEANCheckDigit(EncodedData.ToString()))
				Return
			ElseIf UserData.Length = 15 Then
				EncodedData.Append(UserData.Substring(0, 12))
				blnUPCEANSupplement2 = True
				HRText.Append(UserData, 0, 12)
				' Index 12 holds the supplied check digit, so the supplement starts at 13.
				UPCEANSupplement = UserData.Substring(13, 2)
				blnUPCEANSupplement5 = False
				CheckDigit.Append(CalculateUPCEANCheckDigit(EncodedData.ToString()))
				Return
			ElseIf UserData.Length = 17 Then
				EncodedData.Append(UserData.Substring(0, 12))
				blnUPCEANSupplement5 = True
				blnUPCEANSupplement2 = False
				HRText.Append(UserData, 0, 12)
				UPCEANSupplement = UserData.Substring(12, 5)
				CheckDigit.Append(CalculateUPCEANCheckDigit(EncodedData.ToString()))
				Return
			ElseIf UserData.Length = 18 Then
				EncodedData.Append(UserData.Substring(0, 12))
				blnUPCEANSupplement5 = True
				blnUPCEANSupplement2 = False
				HRText.Append(UserData, 0, 12)
				' The skipped position 12 moves the 5-digit supplement to indices 13 to 17.
				UPCEANSupplement = UserData.Substring(13, 5)
				CheckDigit.Append(CalculateUPCEANCheckDigit(EncodedData.ToString()))
			End If
		End If
	End Sub
	''' <summary>
	''' Uses the same scheme as EncodeEAN13 but with a 7-digit body. Lengths 7 and 8 have no
	''' supplement, 9 and 10 have a 2-digit supplement, and 12 and 13 have a 5-digit supplement. In
	''' the even lengths, position 7 holds a supplied check digit that is discarded. For example,
	''' "1234567012" gives the body "1234567", skips the '0' and gives the supplement "12".
	''' </summary>
	Private Sub EncodeEAN8()
		For pos As Integer = 0 To UserData.Length - 1
			If Not Char.IsNumber(UserData, pos) Then
				blnUPCEANSupplement5 = False
				blnUPCEANSupplement2 = False
				UPCEANSupplement = ""
				DataErrors.ErrorDescription = "EAN barcodes can contain only numeric characters"
				Return
			End If
		Next pos
		Dim blnInvalid As Boolean = False
		If Not blnInvalid Then
			' Length 11 fits no layout, because 7+2=9, 8+2=10, 7+5=12 and 8+5=13.
			If UserData.Length < 7 OrElse UserData.Length > 13 OrElse UserData.Length = 11 Then
				UPCEANSupplement = ""
				blnUPCEANSupplement5 = False
				blnUPCEANSupplement2 = False
				DataErrors.ErrorDescription = "EAN barcodes must contain between 8 and 13 characters"
				Return
			ElseIf UserData.Length = 7 Then
				CheckDigit.Append(CalculateUPCEANCheckDigit(UserData))
				HRText.Append(UserData)
				EncodedData.Append(UserData)
				blnUPCEANSupplement5 = False
				blnUPCEANSupplement2 = False
				UPCEANSupplement = ""
				Return
			ElseIf UserData.Length = 8 Then
				CheckDigit.Append(CalculateUPCEANCheckDigit(UserData.Substring(0, 7)))
				HRText.Append(UserData, 0, 7)
				EncodedData.Append(UserData.Substring(0, 7))
				blnUPCEANSupplement5 = False
				blnUPCEANSupplement2 = False
				UPCEANSupplement = ""
				Return
			ElseIf UserData.Length = 9 Then
				CheckDigit.Append(CalculateUPCEANCheckDigit(UserData.Substring(0, 7)))
				HRText.Append(UserData, 0, 7)
				EncodedData.Append(UserData.Substring(0, 7))
				blnUPCEANSupplement5 = False
				blnUPCEANSupplement2 = True
				UPCEANSupplement = UserData.Substring(7, 2)
				Return
			ElseIf UserData.Length = 10 Then
				CheckDigit.Append(CalculateUPCEANCheckDigit(UserData.Substring(0, 7)))
				HRText.Append(UserData, 0, 7)
				EncodedData.Append(UserData.Substring(0, 7))
				blnUPCEANSupplement5 = False
				blnUPCEANSupplement2 = True
				UPCEANSupplement = UserData.Substring(8, 2)
				Return
			ElseIf UserData.Length = 12 Then
				CheckDigit.Append(CalculateUPCEANCheckDigit(UserData.Substring(0, 7)))
				HRText.Append(UserData, 0, 7)
				EncodedData.Append(UserData.Substring(0, 7))
				blnUPCEANSupplement5 = True
				blnUPCEANSupplement2 = False
				UPCEANSupplement = UserData.Substring(7, 5)
				Return
			ElseIf UserData.Length = 13 Then
				CheckDigit.Append(CalculateUPCEANCheckDigit(UserData.Substring(0, 7)))
				HRText.Append(UserData, 0, 7)
				EncodedData.Append(UserData.Substring(0, 7))
				blnUPCEANSupplement5 = True
				blnUPCEANSupplement2 = False
				UPCEANSupplement = UserData.Substring(8, 5)
			End If
		End If
	End Sub
	''' <summary>
	''' Keeps only ASCII characters that are letters (lowercase is uppercased), digits, or one of -
	''' . $ / + % and space. Everything else is silently dropped, so HRText shows exactly the
	''' filtered data without the check character.
	''' </summary>
	Private Sub EncodeCode39()
		Dim chars As Char() = UserData.ToCharArray()
		For x As Integer = 0 To UserData.Length - 1
			If AscW(chars(x)) < 127 Then
				If Char.IsUpper(UserData, x) Then
					EncodedData.Append(UserData.Substring(x, 1))
				ElseIf Char.IsLower(UserData, x) Then
					EncodedData.Append(UserData.Substring(x, 1).ToUpper())
				ElseIf Char.IsNumber(UserData, x) Then
					EncodedData.Append(UserData.Substring(x, 1))
				ElseIf UserData.Substring(x, 1) = "-" OrElse UserData.Substring(x, 1) = "." OrElse UserData.Substring(x, 1) = "$" OrElse UserData.Substring(x, 1) = "/" OrElse UserData.Substring(x, 1) = "+" OrElse UserData.Substring(x, 1) = "%" OrElse UserData.Substring(x, 1) = " " Then
					EncodedData.Append(UserData.Substring(x, 1))
				End If
			End If
		Next x
		HRText.Append(EncodedData.ToString())
		If checkCharacter Then
			Dim checkPos As Integer = 0
			Dim total As Integer = 0
			For x As Integer = 0 To EncodedData.Length - 1
				' The check value is the sum of each character's index in set39, taken mod 43. For
				' example, indices 40 and 5 add to 45, which becomes 2, so set39(2) is appended.
				checkPos = findChar(set39, EncodedData.ToString().Substring(x, 1))
				total += checkPos
			Next x
			total = total Mod 43
			If checkCharacter Then
				CheckDigit.Append(set39(total)(0))
			End If
		End If
	End Sub
	''' <summary>
	''' Each character below 128 is replaced by its set39Ext entry, which may be several characters
	''' long. Characters at or above 128 are dropped.
	''' </summary>
	Private Sub EncodeCode39EXT()
		Dim chars As Char() = UserData.ToCharArray()
		For i As Integer = 0 To UserData.Length - 1
			Dim c As Integer = AscW(chars(i))
			If c < 128 Then
				EncodedData.Append(set39Ext(c))
				' Control characters are left out of the readable text, except that CR and Tab
				' each show as a space.
				If chars(i) < " "c AndAlso chars(i) >= ControlChars.NullChar Then
					If chars(i) = ControlChars.Cr OrElse chars(i) = ControlChars.Tab Then
						HRText.Append(" ")
					End If
				Else
					HRText.Append(UserData, i, 1)
				End If
			End If
		Next i
		If checkCharacter Then
			Dim checkPos As Integer = 0
			Dim total As Integer = 0
			' The check sum runs over the expanded EncodedData, so shift characters from set39Ext
			' count toward it.
			For x As Integer = 0 To EncodedData.Length - 1
				checkPos = findChar(set39, EncodedData.ToString().Substring(x, 1))
				total += checkPos
			Next x
			total = total Mod 43
			CheckDigit.Append(set39(total)(0))
		End If
	End Sub
	Friend Sub EncodeDataForBarcoding()
		' Fresh builders are needed because every encoder only appends, so nothing carries over
		' from a previous call.
		EncodedData = New StringBuilder()
		HRText = New StringBuilder()
		CheckDigit = New StringBuilder()
		StartChar = ControlChars.NullChar
		StopChar = ControlChars.NullChar
		' Runs before dispatch so that the encoders and the wrapping below see the state these
		' calls prepare.
		SetTableValues()
		SetStartStopCharacters()
		' For these five symbologies the check character is forced on. For all others,
		' checkCharacter and checkCharacterInText keep whatever value they already had.
		If symbology = Symbologies.Code128 OrElse symbology = Symbologies.Ean13 OrElse symbology = Symbologies.Ean8 OrElse symbology = Symbologies.UPCa OrElse symbology = Symbologies.UPCe Then
			checkCharacter = True
			If symbology = Symbologies.Code128 Then
				checkCharacterInText = False
			ElseIf symbology = Symbologies.Ean13 OrElse symbology = Symbologies.Ean8 OrElse symbology = Symbologies.UPCa OrElse symbology = Symbologies.UPCe Then
				checkCharacterInText = True
			End If
		End If
		' With empty input no encoder runs. The first wrapping branch below still inserts the
		' start and stop characters.
		If UserData <> "" Then
			Select Case symbology
				Case Symbologies.Code39
					EncodeCode39()
				Case Symbologies.Code39Ext
					EncodeCode39EXT()
				Case Symbologies.Code93
					EncodeCode93()
				Case Symbologies.Code93Ext
					EncodeCode93EXT()
				Case Symbologies.Interleaved25
					EncodeI2of5()
				Case Symbologies.Code11
					EncodeCode11()
				Case Symbologies.Codabar
					EncodeCodaBar()
				Case Symbologies.MSI
					EncodeMSI()
				Case Symbologies.Ind25
					EncodeIndustrial2Of5()
				Case Symbologies.Mat25
					EncodeMatrix2of5()
				' Postnet and Planet share one encoder.
				Case Symbologies.Postnet
					EncodePlanetPostnet()
				Case Symbologies.Planet
					EncodePlanetPostnet()
				Case Symbologies.Code128
					EncodeCode128()
				Case Symbologies.Ean13
					EncodeEAN13()
				Case Symbologies.Ean8
					EncodeEAN8()
				Case Symbologies.UPCe
					EncodeUPCE()
				Case Symbologies.UPCa
					EncodeUPCA()
				Case Symbologies.Telepen
					EncodeTelepen()
				Case Symbologies.IntelligentMail
					EncodeIntelligentMail()
			End Select
		End If
		' This branch covers every symbology not excluded here: start character first, the check
		' only when enabled, and stop last. Telepen gets only its optional check here. EAN and UPC
		' always get the check.
		If symbology <> Symbologies.Telepen AndAlso symbology <> Symbologies.Code128 AndAlso symbology <> Symbologies.Ean8 AndAlso symbology <> Symbologies.Ean13 AndAlso symbology <> Symbologies.UPCa AndAlso symbology <> Symbologies.UPCe AndAlso symbology <> Symbologies.IntelligentMail Then
			EncodedData.Insert(0, StartChar.ToString())
			If checkCharacter Then
				EncodedData.Append(CheckDigit)
			End If
			EncodedData.Append(StopChar.ToString())
		ElseIf symbology = Symbologies.Telepen Then
			If checkCharacter Then
				EncodedData.Append(CheckDigit)
			End If
		ElseIf symbology = Symbologies.Ean8 OrElse symbology = Symbologies.Ean13 OrElse symbology = Symbologies.UPCa OrElse symbology = Symbologies.UPCe Then
			EncodedData.Append(CheckDigit)
		ElseIf symbology <> Symbologies.IntelligentMail Then
			EncodedData.Insert(0, StartChar.ToString())
			EncodedData.Append(CheckDigit)
			EncodedData.Append(StopChar.ToString())
		End If
		If EncodedData.ToString() <> "" Then
			' For EAN and UPC, checkCharacterInText was set above, so their readable text ends
			' with the computed digit. Telepen shows its check only when both flags are on.
			If checkCharacterInText AndAlso symbology <> Symbologies.Code128 AndAlso symbology <> Symbologies.Telepen Then
				HRText.Append(CheckDigit)
			ElseIf symbology = Symbologies.Telepen AndAlso (checkCharacterInText And checkCharacter) Then
				HRText.Append(CheckDigit)
			End If
		End If
	End Sub
	''' <summary>
	''' The readable text keeps only printable ASCII from space through '~'. The encoding then uses
	''' one of two modes: all-numeric pairing, or compressing a run of four or more digits at one
	''' end.
	''' </summary>
	Private Sub EncodeTelepen()
		Dim cArr As Char() = UserData.ToCharArray()
		Dim i As Integer
		For i = 0 To UserData.Length - 1
			If cArr(i) >= " "c AndAlso cArr(i) <= "~"c Then
				HRText.Append(cArr(i))
			End If
		Next i
		cArr = Nothing
		If telepenIsAllNumeric Then
			Dim userDatatoEnter As String = ""
			userDatatoEnter = UserData
			Dim userDataArray As Char() = userDatatoEnter.ToCharArray()
			Dim compressedCount As Integer = 0
			' Digit pairs are replaced by the character whose code is the pair's index in
			' setCompressedTELEPEN. A lone final digit is sent as DLE followed by the digit
			' itself. For example, "123" gives the entries for "12", then DLE and '3'.
			For x As Integer = 0 To userDatatoEnter.Length - 1
				If AscW(userDataArray(x)) <= 16 Then
					EncodedData.Append(userDataArray(x).ToString())
				ElseIf x = userDatatoEnter.Length - 1 Then
					EncodedData.Append(ChrW(TELEPEN_DLE_CHAR))
					EncodedData.Append(userDataArray(x).ToString())
				ElseIf x <= userDatatoEnter.Length - 2 AndAlso AscW(userDataArray(x + 1)) <= 16 Then
					If AscW(userDataArray(x + 1)) <= 16 Then
						EncodedData.Append(ChrW(TELEPEN_DLE_CHAR))
						EncodedData.Append(userDataArray(x).ToString())
						EncodedData.Append(userDataArray(x + 1).ToString())
						compressedCount += 1
						' Changing x inside the For loop skips the partner character that was just
						' consumed, because Next then advances past it.
						x += 1
					Else
						If compressedCount < 1 Then
							Dim pos As Integer = findChar(setCompressedTELEPEN, userDatatoEnter.Substring(x, 2))
							EncodedData.Append(ChrW(pos).ToString())
						Else
							EncodedData.Append(userDataArray(x))
							EncodedData.Append(userDataArray(x + 1))
						End If
						x += 1
					End If
				Else
					If compressedCount < 1 Then
						Dim pos As Integer = findChar(setCompressedTELEPEN, userDatatoEnter.Substring(x, 2))
						EncodedData.Append(ChrW(pos).ToString())
					Else
						EncodedData.Append(userDataArray(x))
						EncodedData.Append(userDataArray(x + 1))
					End If
					x += 1
				End If
			Next x
			CalculateTelepenCheckDigit(CheckDigit, EncodedData)
			Return
		End If
		' Counts the unbroken digit runs at the front and the back of UserData. All-digit input
		' makes both counts equal and takes the leading path.
		Dim beginNumeric As Integer = 0
		Dim endNumeric As Integer = 0
		Dim frontIndex As Integer = 0
		While frontIndex < UserData.Length
			If Not Char.IsNumber(UserData, frontIndex) Then
				Exit While
			End If
			beginNumeric += 1
			frontIndex += 1
		End While
		Dim backIndex As Integer = UserData.Length - 1
		While backIndex >= 0
			If Not Char.IsNumber(UserData, backIndex) Then
				Exit While
			End If
			endNumeric += 1
			backIndex -= 1
		End While
		' A run of at least 4 digits is compressed, and the longer run wins, with ties going to
		' the front. A leading run is cut to an even length, and the leftover digit follows the
		' DLE with the raw rest. For example, "12345AB" gives the pairs "12" and "34", then DLE
		' and "5AB".
		If beginNumeric >= 4 OrElse endNumeric >= 4 Then
			If beginNumeric >= endNumeric Then
				Dim strCode As String = ""
				If beginNumeric Mod 2 <> 0 Then
					beginNumeric -= 1
				End If
				strCode = UserData.Substring(0, beginNumeric)
				Dim k As Integer = 0
				While k < beginNumeric
					Dim ctr As Integer = findChar(setCompressedTELEPEN, strCode.Substring(k, 2))
					EncodedData.Append(ChrW(ctr).ToString())
					k += 2
				End While
				EncodedData.Append(ChrW(TELEPEN_DLE_CHAR))
				EncodedData.Append(UserData.Substring(beginNumeric))
				CalculateTelepenCheckDigit(CheckDigit, EncodedData)
			ElseIf endNumeric > beginNumeric Then
				Dim strCode As String = ""
				Dim numericStart As Integer = 0
				If endNumeric Mod 2 = 0 Then
					numericStart = UserData.Length - endNumeric
					strCode = UserData.Substring(numericStart)
				Else
					' For an odd trailing run, the first digit is moved into the raw prefix. For
					' example, "AB12345" gives "AB1", DLE, and then the pairs "23" and "45".
					numericStart = UserData.Length - endNumeric + 1
					strCode = UserData.Substring(numericStart)
					endNumeric -= 1
				End If
				EncodedData.Append(UserData.Substring(0, numericStart))
				EncodedData.Append(ChrW(TELEPEN_DLE_CHAR))
				Dim j As Integer = 0
				While j < endNumeric
					Dim ctr As Integer = findChar(setCompressedTELEPEN, strCode.Substring(j, 2))
					EncodedData.Append(ChrW(ctr).ToString())
					j += 2
				End While
				CalculateTelepenCheckDigit(CheckDigit, EncodedData)
			End If
		Else
			' Neither end has 4 digits, so the data is copied unchanged.
			EncodedData.Append(UserData)
			CalculateTelepenCheckDigit(CheckDigit, EncodedData)
		End If
	End Sub
	''' <summary>
	''' The parameters shadow the same-named fields, and callers pass those fields, so the append
	''' lands in the shared CheckDigit. The check value is the sum of character codes, complemented
	''' mod 127. For example, a sum of 300 gives 46, so the check is 127-46=81. A zero sum appends
	''' NUL.
	''' </summary>
	Private Sub CalculateTelepenCheckDigit(ByVal CheckDigit As StringBuilder, ByVal EncodedData As StringBuilder)
		Dim total As Integer = 0
		Dim EncodedDataArray As Char() = EncodedData.ToString().ToCharArray()
		For x As Integer = 0 To EncodedData.Length - 1
			total += AscW(EncodedDataArray(x))
		Next x
		If total <> 0 Then
			Dim checkLine As Integer = total Mod 127
			If checkLine <> 0 Then
				checkLine = 127 - checkLine
			End If
			CheckDigit.Append(Char.ToString(ChrW(checkLine)))
		Else
			CheckDigit.Append(Char.ToString(ControlChars.NullChar))
		End If
	End Sub
	Private Sub EncodeMSI()
		getNumericStr(UserData, EncodedData)
		getNumericStr(UserData, HRText)
		If EncodedData.ToString() = "" Then
			Return
		End If
		If checkCharacter Then
			Dim firstPart As String = ""
			Dim secondPart As String = ""
			Dim firstTotal As Double = 0
			Dim blnSecondPart As Boolean = False
			Dim secondTotal As Double = 0
			Dim total As Double = 0
			' Splits the data from the right. The rightmost character and every second one going
			' left form firstPart, and the rest form secondPart, each keeping its original order.
			For x As Integer = EncodedData.Length - 1 To 0 Step -1
				If Not blnSecondPart Then
					firstPart = EncodedData.ToString().Substring(x, 1) & firstPart
				Else
					secondPart = EncodedData.ToString().Substring(x, 1) & secondPart
				End If
				blnSecondPart = Not blnSecondPart
			Next x
			' firstPart is doubled as a number, its digits are summed and added to secondPart's
			' digit sum, and the result is complemented mod 10. For example, "1234" gives
			' firstPart "24" and secondPart "13". Doubling gives 48, which sums to 4+8=12, plus
			' 1+3=4, giving 16. That yields 6, so the check is 4.
			firstTotal = Convert.ToDouble(firstPart)
			firstTotal = firstTotal * 2
			' F0 formats the doubled value without decimals, so only digits are summed.
			firstPart = firstTotal.ToString("F0")
			firstTotal = 0
			For h As Integer = 0 To firstPart.Length - 1
				firstTotal += Convert.ToInt32(firstPart.Substring(h, 1))
			Next h
			For h As Integer = 0 To secondPart.Length - 1
				secondTotal += Convert.ToInt32(secondPart.Substring(h, 1))
			Next h
			total = firstTotal + secondTotal
			total = total Mod 10
			If total <> 0 Then
				total = 10 - total
			End If
			CheckDigit.Append(total.ToString())
		End If
	End Sub
	''' <summary>
	''' The rightmost character and every second one going left are weighted 3, and the others 1,
	''' using each character's index in set25. Empty data gives the check "0".
	''' </summary>
	Private Sub EncodeIndustrial2Of5()
		getNumericStr(UserData, EncodedData)
		getNumericStr(UserData, HRText)
		If checkCharacter Then
			Dim firstTotal As Integer = 0
			Dim secondTotal As Integer = 0
			Dim blnFirstPosition As Boolean = True
			Dim total As Integer = 0
			For x As Integer = EncodedData.Length - 1 To 0 Step -1
				If blnFirstPosition Then
					firstTotal += findChar(set25, EncodedData.ToString().Substring(x, 1))
				Else
					secondTotal += findChar(set25, EncodedData.ToString().Substring(x, 1))
				End If
				blnFirstPosition = Not blnFirstPosition
			Next x
			' For example, weighted-3 values summing to 7 and weight-1 values summing to 5 give
			' 26, which reduces to 6, so the check is 4.
			firstTotal = firstTotal * 3 + secondTotal
			total = firstTotal Mod 10
			If total <> 0 Then
				total = 10 - total
			End If
			CheckDigit.Append(total.ToString())
		End If
	End Sub
	''' <summary>
	''' Keeps digits and - $ : / . +, dropping everything else. The check sum also adds the indices
	''' of CODABAR_Start_Character and CODABAR_Stop_Character.
	''' </summary>
	Private Sub EncodeCodaBar()
		For x As Integer = 0 To UserData.Length - 1
			If Char.IsNumber(UserData, x) OrElse UserData.Substring(x, 1) = "-" OrElse UserData.Substring(x, 1) = "$" OrElse UserData.Substring(x, 1) = ":" OrElse UserData.Substring(x, 1) = "/" OrElse UserData.Substring(x, 1) = "." OrElse UserData.Substring(x, 1) = "+" Then
				HRText.Append(UserData, x, 1)
				EncodedData.Append(UserData.Substring(x, 1))
			End If
		Next x
		If checkCharacter Then
			Dim total As Integer = 0
			total += findChar(setCODABAR, CODABAR_Start_Character.ToString())
			total += findChar(setCODABAR, CODABAR_Stop_Character.ToString())
			For x As Integer = 0 To EncodedData.Length - 1
				total += findChar(setCODABAR, EncodedData.ToString().Substring(x, 1))
			Next x
			' For example, a total of 37 gives 5, so the check is setCODABAR(11).
			total = total Mod 16
			If total <> 0 Then
				total = 16 - total
			End If
			CheckDigit.Append(setCODABAR(total)(0))
		End If
	End Sub
	Private Sub EncodeCode11()
		getNumericStr(UserData, EncodedData)
		getNumericStr(UserData, HRText)
		If EncodedData.ToString() = "" Then
			Return
		End If
		If checkCharacter Then
			Dim weight As Integer = 1
			Dim total As Integer = 0
			' Weights run 1 to 10 from the right and then restart at 1. For example, values 1, 2
			' and 3 left to right give 3*1+2*2+1*3=10, and 10 mod 11 selects set11(10).
			For x As Integer = EncodedData.Length - 1 To 0 Step -1
				total += findChar(set11, EncodedData.ToString().Substring(x, 1)) * weight
				weight += 1
				If weight = 11 Then
					weight = 1
				End If
			Next x
			total = total Mod 11
			CheckDigit.Append(set11(total)(0))
			' A second check is added only above 10 characters. Its sum starts with the first
			' check value, in effect at weight 1, and the data weights run from 2 up to 9 before
			' restarting at 1.
			If EncodedData.Length > 10 Then
				Dim secondWeight As Integer = 2
				Dim secondTotal As Integer = total
				For x As Integer = EncodedData.Length - 1 To 0 Step -1
					secondTotal += findChar(set11, EncodedData.ToString().Substring(x, 1)) * secondWeight
					secondWeight += 1
					If secondWeight = 10 Then
						secondWeight = 1
					End If
				Next x
				secondTotal = secondTotal Mod 11
				CheckDigit.Append(set11(secondTotal)(0))
			End If
		End If
	End Sub
	Private Sub EncodeCode93()
		For x As Integer = 0 To UserData.Length - 1
			Dim charCode As Integer = AscW(UserData.Substring(x, 1).ToCharArray()(0))
			If charCode <= 126 Then
				If Char.IsUpper(UserData, x) Then
					EncodedData.Append(UserData.Substring(x, 1))
					HRText.Append(UserData.Substring(x, 1))
				ElseIf Char.IsLower(UserData, x) Then
					HRText.Append(UserData.Substring(x, 1).ToUpper())
					EncodedData.Append(UserData.Substring(x, 1).ToUpper())
				ElseIf Char.IsNumber(UserData, x) Then
					HRText.Append(UserData.Substring(x, 1))
					EncodedData.Append(UserData.Substring(x, 1))
				ElseIf UserData.Substring(x, 1) = "-" OrElse UserData.Substring(x, 1) = "." OrElse UserData.Substring(x, 1) = "$" OrElse UserData.Substring(x, 1) = "/" OrElse UserData.Substring(x, 1) = "+" OrElse UserData.Substring(x, 1) = "%" OrElse UserData.Substring(x, 1) = " " Then
					HRText.Append(UserData.Substring(x, 1))
					EncodedData.Append(UserData.Substring(x, 1))
				ElseIf x < UserData.Length - 1 AndAlso UserData.Substring(x, 1) = "_" Then
					' "_1" to "_4" are escape pairs. They are kept as two characters in
					' EncodedData, while the readable text shows one symbol. A "_" at the end or
					' before any other character is dropped.
					If UserData.Substring(x + 1, 1) = "1" OrElse UserData.Substring(x + 1, 1) = "2" OrElse UserData.Substring(x + 1, 1) = "3" OrElse UserData.Substring(x + 1, 1) = "4" Then
						Select Case UserData.Substring(x, 2)
							Case "_1"
								HRText.Append("!")
							Case "_2"
								HRText.Append("#")
							Case "_3"
								HRText.Append("$")
							Case "_4"
								HRText.Append("&")
						End Select
						EncodedData.Append(UserData.Substring(x, 2))
						' Skips the escape pair's digit, which has already been appended.
						x += 1
					End If
				End If
			End If
		Next x
		If checkCharacter Then
			Dim weight As Integer = 1
			Dim total As Integer = 0
			' Weights run 1 to 20 from the right, and each single character of EncodedData is
			' looked up in set93.
			For x As Integer = EncodedData.Length - 1 To 0 Step -1
				total += findChar(set93, EncodedData.ToString().Substring(x, 1)) * weight
				weight += 1
				If weight = 21 Then
					weight = 1
				End If
			Next x
			total = total Mod 47
			' Escape entries in set93 are stored in CheckDigit as one substitute character each.
			' The second check's lookup uses the raw entry saved just below.
			Select Case set93(total)(0)
				Case "_1"
					CheckDigit.Append("!")
				Case "_2"
					CheckDigit.Append("#")
				Case "_3"
					CheckDigit.Append("&")
				Case "_4"
					CheckDigit.Append("@")
				Case Else
					CheckDigit.Append(set93(total)(0))
			End Select
			Dim secondCheckDigit As String = set93(total)(0)
			weight = 1
			total = 0
			' The first check value takes weight 1, and the data weights start at 2 and wrap at 16
			' back to 1.
			total = findChar(set93, secondCheckDigit) * weight
			weight += 1
			For x As Integer = EncodedData.Length - 1 To 0 Step -1
				Dim strCharacter As String = EncodedData.ToString().Substring(x, 1)
				Dim cellValue As Integer = findChar(set93, strCharacter)
				total += cellValue * weight
				weight += 1
				If weight = 16 Then
					weight = 1
				End If
			Next x
			total = total Mod 47
			Select Case set93(total)(0)
				Case "_1"
					CheckDigit.Append("!")
				Case "_2"
					CheckDigit.Append("#")
				Case "_3"
					CheckDigit.Append("&")
				Case "_4"
					CheckDigit.Append("@")
				Case Else
					CheckDigit.Append(set93(total)(0))
			End Select
		End If
	End Sub
	Private Sub EncodeCode93EXT()
		Dim chars As Char() = UserData.ToCharArray()
		Dim c As Integer = 0
		Dim strChar As String = ""
		For x As Integer = 0 To UserData.Length - 1
			c = AscW(chars(x))
			' A space is encoded as itself. Other characters below code 128 expand through
			' set93Ext, and anything higher is dropped.
			If c <> ASCII_SPACE_CHARACTER AndAlso c < 128 Then
				strChar = set93Ext(c)
				EncodedData.Append(strChar)
				HRText.Append(UserData, x, 1)
			ElseIf c < 128 Then
				EncodedData.Append(" ")
				HRText.Append(" ")
			End If
		Next x
		If checkCharacter Then
			Dim weight As Integer = 1
			Dim total As Integer = 0
			Dim cellValue As Integer = 0
			Dim strCharacter As String = ""
			chars = UserData.ToCharArray()
			For x As Integer = UserData.Length - 1 To 0 Step -1
				c = AscW(chars(x))
				If c < 128 Then
					strCharacter = set93Ext(c)
					' A 3-character set93Ext entry counts as a two-character shift code plus one
					' character. Read from the right, the shift code sits to the left, so it gets
					' the higher weight, and the weight advances twice, wrapping at 21.
					If strCharacter.Length = 3 Then
						cellValue = findChar(set93, strCharacter.Substring(0, 2))
						total += cellValue * (weight + 1)
						cellValue = findChar(set93, strCharacter.Substring(2, 1))
						total += cellValue * weight
						weight += 1
						If weight = 21 Then
							weight = 1
						End If
						weight += 1
						If weight = 21 Then
							weight = 1
						End If
					Else
						cellValue = findChar(set93, strCharacter)
						total += cellValue * weight
						weight += 1
						If weight = 21 Then
							weight = 1
						End If
					End If
				End If
			Next x
			total = total Mod 47
			Select Case set93(total)(0)
				Case "_1"
					CheckDigit.Append("!")
				Case "_2"
					CheckDigit.Append("#")
				Case "_3"
					CheckDigit.Append("&")
				Case "_4"
					CheckDigit.Append("@")
				Case Else
					CheckDigit.Append(set93(total)(0))
			End Select
			' total is not cleared here, so the first check value stays in the sum at weight 1.
			' The data weights then start at 2 and wrap at 16.
			weight = 1
			weight += 1
			For x As Integer = UserData.Length - 1 To 0 Step -1
				cellValue = AscW(chars(x))
				If cellValue < 128 Then
					strCharacter = set93Ext(cellValue)
					If strCharacter.Length = 3 Then
						cellValue = findChar(set93, strCharacter.Substring(0, 2))
						total += cellValue * (weight + 1)
						cellValue = findChar(set93, strCharacter.Substring(2, 1))
						total += cellValue * weight
						weight += 1
						If weight = 16 Then
							weight = 1
						End If
						weight += 1
						If weight = 16 Then
							weight = 1
						End If
					Else
						total += findChar(set93, strCharacter) * weight
						weight += 1
						If weight = 16 Then
							weight = 1
						End If
					End If
				End If
			Next x
			total = total Mod 47
			Select Case set93(total)(0)
				Case "_1"
					CheckDigit.Append("!")
				Case "_2"
					CheckDigit.Append("#")
				Case "_3"
					CheckDigit.Append("&")
				Case "_4"
					CheckDigit.Append("@")
				Case Else
					CheckDigit.Append(set93(total)(0))
			End Select
		End If
	End Sub
	''' <summary>
	''' No check character is computed here, so CheckDigit stays empty and the dispatcher's append
	''' adds nothing.
	''' </summary>
	Private Sub EncodeMatrix2of5()
		getNumericStr(UserData, EncodedData)
		getNumericStr(UserData, HRText)
	End Sub
	Private Sub EncodeI2of5()
		getNumericStr(UserData, EncodedData)
		getNumericStr(UserData, HRText)
		' Interleaved digits need an even total count including the check digit. A leading "0" is
		' added when the data is even and a check will follow, or when the data is odd and no
		' check will follow.
		If EncodedData.Length Mod 2 = 0 AndAlso checkCharacter Then
			EncodedData.Insert(0, "0")
			HRText.Insert(0, "0")
		ElseIf EncodedData.Length Mod 2 <> 0 AndAlso (Not checkCharacter) Then
			EncodedData.Insert(0, "0")
			HRText.Insert(0, "0")
		End If
		If checkCharacter Then
			Dim firstTotal As Integer = 0
			Dim secondTotal As Integer = 0
			Dim total As Integer = 0
			Dim blnFirstPosition As Boolean = True
			' Weights 3 and 1 alternate from the right. For example, "1234" becomes "01234". The
			' 3-weighted digits 4, 2 and 0 sum to 6, giving 18, and 3+1 adds 4 for 22. That
			' reduces to 2, so the check is 8 and the result is six digits.
			For x As Integer = EncodedData.Length - 1 To 0 Step -1
				If blnFirstPosition Then
					firstTotal += Convert.ToInt32(EncodedData.ToString().Substring(x, 1))
				Else
					secondTotal += Convert.ToInt32(EncodedData.ToString().Substring(x, 1))
				End If
				blnFirstPosition = Not blnFirstPosition
			Next x
			total = firstTotal * 3 + secondTotal
			total = total Mod 10
			If total <> 0 Then
				total = 10 - total
			End If
			CheckDigit.Append(total.ToString())
		End If
	End Sub
	#End Region
End Class
End Namespace
