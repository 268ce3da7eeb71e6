Imports System.Drawing.Imaging
Imports MidaDex.Windows.Forms.LinearBarCode

''' <summary>
''' Writes a Code 39 barcode as barcode.png (and tries barcode.emf) into the current folder and
''' prints what each save returned. The first Barcode of the day shows the free-edition notice.
''' </summary>
Module BarcodeExample

    Sub Main()
        Dim bc As New Barcode()
        bc.SymbologyID = Symbologies.Code39
        bc.DataToEncode = "HELLO-123"
        Dim png As String = IO.Path.GetFullPath("barcode.png")
        Console.WriteLine("SaveImageAs(" & png & ", Png) returned " & bc.SaveImageAs(png, ImageFormat.Png))
        Dim emf As String = IO.Path.GetFullPath("barcode.emf")
        Console.WriteLine("SaveMetafile(" & emf & ") returned " & bc.SaveMetafile(emf))
    End Sub

End Module
