' Holds the settings and fixed values of a toolbox-hidden UserControl for encoding linear bar
' codes: the chosen symbology (Code 39 by default), the data, check-character options, Code 128
' switch codes, Telepen start/stop patterns and Codabar start/stop characters.
#Region " Imports "
#End Region

Namespace MidaDex.Windows.Forms.LinearBarCode

	<System.ComponentModel.ToolboxItem(False)> _
	Partial Public Class LinearEncoder
		Inherits UserControl

#Region " Variables "

		''' <summary>
		''' 78 is the number of ways to choose 2 of 13 positions (13×12/2).
		''' </summary>
		Private Const TABLE_2_OF_13_SIZE As Integer = 78
		''' <summary>
		''' 1287 is the number of ways to choose 5 of 13 positions (13×12×11×10×9/120).
		''' </summary>
		Private Const TABLE_5_OF_13_SIZE As Integer = 1287
        'Code 128 Constants
		Friend Const ASCII_SPACE_CHARACTER As Integer = 32
		''' <summary>
		''' 194, 200 and 201 lie above 127, so they cannot clash with 7-bit ASCII data.
		''' </summary>
		Friend Const SPACE_REPLACEMENT As Integer = 194
		Friend Const SWITCH_TO_A As Integer = 201
		Friend Const SWITCH_TO_B As Integer = 200
		''' <summary>
		''' VB arrays take an upper bound, so this holds 13 bytes (indices 0 to 12).
		''' </summary>
		Dim byteArray(12) As Byte

		''' <summary>
		''' Pattern letters alternate b and w, starting with b; this one has nine.
		''' </summary>
		Friend CODE39_BAR_PATTERN As String = "bwbwbwbwb"
		Friend CODE128_BAR_PATTERN As String = "bwbwbw"
		Friend CODE93_BAR_PATTERN As String = "bwbwbw"
		Friend CODE11_BAR_PATTERN As String = "bwbwbw"
		Friend CODABAR_BAR_PATTERN As String = "bwbwbwbw"
        'These are set when the Barcode linear encoder class is created

		'Telepen Variables:
		Friend Const TELEPEN_START_1 As String = "nnnnnnnnnnww"
		''' <summary>
		''' Each start pattern has 12 n/w letters and each stop pattern has 11.
		''' </summary>
		Friend Const TELEPEN_STOP_1 As String = "wwnnnnnnnnn"
		Friend Const TELEPEN_START_2 As String = "nnnnnnnnwnnw"
		Friend Const TELEPEN_STOP_2 As String = "wnnwnnnnnnn"
		Friend Const TELEPEN_START_3 As String = "nnnnnnwnnnnw"
		Friend Const TELEPEN_STOP_3 As String = "wnnnnwnnnnn"
		''' <summary>
		''' 16 is the ASCII DLE control code.
		''' </summary>
		Friend Const TELEPEN_DLE_CHAR As Integer = 16

		'Code39:
		'*******************************************************************

		'UPCA:
		'*******************************************************************


		'Code 93
		'*******************************************************************

		'UPCEAN:
		'*******************************************************************

		'EANEncode:
		'*******************************************************************



		Friend symbology As Symbologies = Symbologies.Code39
		Friend UserData As String = "123456789012"
		Friend checkCharacter As Boolean = True

		''' <summary>
		''' These stay empty until one of the start/stop pairs is assigned.
		''' </summary>
		Friend TELEPEN_START As String = ""
		Friend TELEPEN_STOP As String = ""


		Friend CODABAR_Start_Character As Char = "A"C
		Friend CODABAR_Stop_Character As Char = "B"C

		Friend StartChar As Char
		Friend StopChar As Char

		Friend Code128CharacterSet As Code128CharacterSets
		Friend UPCEANSupplement As String = ""
		Friend applyTilde As Boolean = True

		Private checkCharacterInText As Boolean
		Private telepenIsAllNumeric As Boolean

		Friend DataErrors As New SymbologyDataErrors

		Private strUPCESystem As String = "0"
		Private mod10CheckDigit As String = ""

#End Region

#Region " Constructors "

		''' <summary>
		''' Does nothing; every field gets its value from its own initializer.
		''' </summary>
		Public Sub New()

		End Sub

#End Region

	End Class

End Namespace
