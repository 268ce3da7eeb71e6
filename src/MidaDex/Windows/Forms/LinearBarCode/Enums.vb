Namespace MidaDex.Windows.Forms.LinearBarCode

    Public Enum Symbologies
        Code39
        Code39Ext
        Code93
        Code93Ext
        Interleaved25
        Code11
        Codabar
        MSI
        Ind25
        Mat25
        Postnet
        Planet
        Code128
        Ean13
        Ean8
        UPCe
        UPCa
        Telepen
        IntelligentMail
    End Enum

    Public Enum HRTextPositions
        Bottom
        Top
    End Enum

    Public Enum RotationAngles
        Zero_Degrees
        Ninety_Degrees
        One_Hundred_Eighty_Degrees
        Two_Hundred_Seventy_Degrees
    End Enum

    Public Enum Resolutions
        Screen
        Printer
        Custom
    End Enum

    Public Enum Code128CharacterSets
        Auto
        A
        B
        C
    End Enum

    ''' <summary>
    ''' One Intelligent Mail codeword and the base it is taken in. A Structure, so arrays of it
    ''' need no New for their elements.
    ''' </summary>
    Public Structure NumberRecordType
        Public Number As Integer
        Public Base As Integer
    End Structure

End Namespace
