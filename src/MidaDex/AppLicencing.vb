' Reads, stores and checks a licence key kept in a .lic file beside the executable. isLicensed
' reads the file's first line through getLicense and passes it to verifyLicense with a fixed
' product name and the running version. saveLicense overwrites that same file. verifyLicense
' rebuilds four numbers by interleaving characters of the key's dash-separated groups, then tests
' each against a divisor, two of which come from getAsciiSum.
Option Explicit On
Imports System.IO

Namespace MidaDex
Public Class AppLicencing

    Public Const ProductMustBeLicensed As Boolean = False
    ''' <summary>
    ''' Built once, when the class is first used, from VersionInfo.name, so getLicense and
    ''' saveLicense share one path.
    ''' </summary>
    Private Shared licenseFileName As String = Application.StartupPath + "\" + VersionInfo.name + ".lic"
    Private Shared demoCache As Integer = 0

    'prints a barcode if true, regardless of the settings in demo form if false

    Public Shared Function amIADemo() As Boolean
        ' Ignores every setting and always reports demo mode.
        Return True
    End Function

    'return whether the vent has been licensed
    Public Shared Function isLicensed() As Boolean
        Dim licenseCode As String
        licenseCode = AppLicencing.getLicense()
        ' An empty file also ends here, because ReadLine returns Nothing and VB treats Nothing as
        ' equal to an empty string.
        If licenseCode = "" Then
            Return False
        End If
        Dim isValidated As Boolean
        isValidated = AppLicencing.verifyLicense(licenseCode, "MidaDex Free Barcode Label Design Application", Application.ProductVersion)
        Return isValidated
    End Function

    'name is prodID
    Public Shared Function verifyLicense(ByVal license As String, ByVal prodID As String, ByVal prodVer As String) As Boolean
        Dim pro As String
        Dim licensee As String
        Dim seats As String
        Dim expires As String

        ' Needs at least five groups or the indexing throws; characters past a group's end give
        ' empty strings, and non-numeric results fail the Mod conversion.
        Dim parts() As String = Split(license, "-")
        ' The k-th field takes the k-th character of each of the first five groups, in group
        ' order.
        seats = Mid(parts(0), 1, 1) & _
            Mid(parts(1), 1, 1) & _
            Mid(parts(2), 1, 1) & _
            Mid(parts(3), 1, 1) & _
           Mid(parts(4), 1, 1)
        pro = Mid(parts(0), 2, 1) & _
            Mid(parts(1), 2, 1) & _
            Mid(parts(2), 2, 1) & _
            Mid(parts(3), 2, 1) & _
            Mid(parts(4), 2, 1)
        expires = Mid(parts(0), 3, 1) & _
            Mid(parts(1), 3, 1) & _
            Mid(parts(2), 3, 1) & _
            Mid(parts(3), 3, 1) & _
            Mid(parts(4), 3, 1)
        licensee = Mid(parts(0), 4, 1) & _
            Mid(parts(1), 4, 1) & _
            Mid(parts(2), 4, 1) & _
            Mid(parts(3), 4, 1) & _
            Mid(parts(4), 4, 1)
        ' And (not AndAlso) evaluates all four tests.
        If seats Mod AppLicencing.getAsciiSum(prodID, 4) = 0 And pro Mod AppLicencing.getAsciiSum(prodVer, 4) = 0 And expires Mod 314 = 0 And licensee Mod 29 = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Function getAsciiSum(ByVal stringToSum As String, ByVal charsInSum As Integer) As String
        Dim sumDouble As Integer
        Dim sumString As String
        sumString = ""
        For i As Integer = 1 To Len(stringToSum)
            sumDouble += Asc(Mid(stringToSum, i, 1))
        Next i
        For j As Integer = 1 To charsInSum
            sumString = "0" + sumString
        Next j
        ' Zero padding lets Right cut the sum to charsInSum digits: a sum of 12345 with 4 gives
        ' "2345", while 131 stays "131".
        sumDouble = CInt(sumString & sumDouble)
        sumDouble = CInt(Right(sumDouble.ToString + "", charsInSum))
        Return sumDouble.ToString
    End Function

    Public Shared Function getLicense() As String
        If File.Exists(licenseFileName) Then
            Using objReader As StreamReader = File.OpenText(licenseFileName)
                Return objReader.ReadLine()
            End Using
        Else
            Return ""
        End If
    End Function

    Public Shared Sub saveLicense(ByVal license As String)
        ' CreateText replaces any existing licence.
        Dim objWriter As StreamWriter = File.CreateText(licenseFileName)
        objWriter.WriteLine(license)
        objWriter.Close()
    End Sub

End Class
End Namespace
