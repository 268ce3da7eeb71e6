' Plain data holders used in barcode drawing: a width and height pair, start and end positions
' along the human-readable text, and an error number with its description, each with a Clear that
' resets it.
Namespace MidaDex.Windows.Forms.LinearBarCode

    Class CanvasSizes
        Friend Sub New()
        End Sub

        Friend Property Width As Single
        Friend Property Height As Single
    End Class

    Class UPCHRTextPositions
        Public Property SecondCharacterEnd As Single
        Public Property ThirdCharacterEnd As Single

        Public Property FirstCharacterStart As Single
        Public Property SecondCharacterStart As Single
        Public Property ThirdCharacterStart As Single
        Public Property FourthCharacterStart As Single
        Public Property SupplementStart As Single

        ''' <summary>
        ''' Clear zeroes only the start positions and SupplementStart; SecondCharacterEnd and
        ''' ThirdCharacterEnd keep their values.
        ''' </summary>
        Sub Clear()
            FirstCharacterStart = 0
            SecondCharacterStart = 0
            ThirdCharacterStart = 0
            FourthCharacterStart = 0
            SupplementStart = 0
        End Sub

    End Class

    Class SymbologyDataErrors

        Public Property ErrorDescription As String
        Public Property ErrorNumber As Integer
        ''' <summary>
        ''' Clear returns the error to number 0 with an empty description.
        ''' </summary>
        Sub Clear()
            ErrorNumber = 0
            ErrorDescription = ""
        End Sub

    End Class

End Namespace
