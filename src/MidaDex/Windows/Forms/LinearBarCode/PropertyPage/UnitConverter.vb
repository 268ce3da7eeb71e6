' Converts lengths between points, at 72 per inch, and inches, centimeters or display units, and
' gives each unit a short name. Debugger.errorOut, which the property-page classes call from their
' Catch blocks, writes an exception to a text file in the application's startup folder and then
' shows it in a message box.
Namespace MidaDex.Windows.Forms.LinearBarCode.PropertyPage
    Public Enum supportedUnits
        inch
        centimeter
        ''' <summary>
        ''' cm shares centimeter's value 1, so display follows with 2, and UnitsName returns "cm"
        ''' for both names.
        ''' </summary>
        cm = centimeter
        display
    End Enum

    Public Class UnitConverter

        ''' <summary>
        ''' 72 points per inch divided by 2.54 cm per inch, about 28.34646 points per centimeter.
        ''' </summary>
        Public Const CMtoPoints_ConversionFactor As Single = 28.34646F
        Public Shared Function UnitsName(ByVal units As supportedUnits) As String
            If units = supportedUnits.inch Then
                Return "inch"
            ElseIf units = supportedUnits.centimeter Then
                Return "cm"
            ElseIf units = supportedUnits.display Then
                Return "disp"
            Else
                Return ""
            End If
        End Function

        ''' <summary>
        ''' Examples: 144 points is 2 inch or about 5.08 cm; display units are counted at 75 per
        ''' inch, so 72 points is 75 display units.
        ''' </summary>
        Public Shared Function PointsToUnits(ByVal value As Single, ByVal units As supportedUnits) As Single
            Try
                If units = supportedUnits.inch Then
                    Return value / 72
                ElseIf units = supportedUnits.centimeter Then
                    Return value / CMtoPoints_ConversionFactor
                ElseIf units = supportedUnits.display Then
                    Return value * 75 / 72
                Else
                    ' Reached only by an integer cast to supportedUnits outside its values; the
                    ' caller gets 0 after the message.
                    MessageBox.Show("Units Error - unsupported units type")
                    Return 0
                End If
            Catch ex As Exception
                Debugger.errorOut("UnitConverter:PointsToUnits", ex)
                Return 0
            End Try
        End Function
        ''' <summary>
        ''' The inverse of PointsToUnits: 2 inch gives 144 points and 75 display units give 72
        ''' points.
        ''' </summary>
        Public Shared Function UnitsToPoints(ByVal value As Single, ByVal units As supportedUnits) As Single
            Try
                If units = supportedUnits.inch Then
                    Return value * 72
                ElseIf units = supportedUnits.centimeter Then
                    Return value * CMtoPoints_ConversionFactor
                ElseIf units = supportedUnits.display Then
                    Return value * 72 / 75
                Else
                    MessageBox.Show("Units Error - unsupported units type")
                    Return 0
                End If
            Catch ex As Exception
                Debugger.errorOut("UnitConverter:UnitsToPoints", ex)
                Return 0
            End Try
        End Function

    End Class

    Public Class Debugger

        'Error reporting
        Public Shared Sub errorOut(ByVal headerMesg As String, ByVal ex As Exception)
            Dim stack As String = ""
            Dim mesg As String = ""
            Try
                If ex Is Nothing = False Then
                    stack = ex.StackTrace.ToString
                    mesg = ex.Source & " - " & ex.Message & " " & Convert.ToString(ex.InnerException)
                End If

            Catch
                mesg = headerMesg
            End Try

            Try
                ' File.CreateText overwrites any existing file, so only the most recent error is
                ' kept.
                Dim streamw As System.IO.StreamWriter = System.IO.File.CreateText(Application.StartupPath & "\PropertyPageError.txt")
                streamw.WriteLine(headerMesg & ex.TargetSite.ToString)
                streamw.WriteLine("-------------------------------------------------------------")
                streamw.WriteLine(mesg)
                streamw.WriteLine(stack)
                streamw.WriteLine("-------------------------------------------------------------")
                streamw.Close()

                MessageBox.Show(headerMesg & " unhandled error in (" & ex.TargetSite.ToString & ")" & Chr(10) & mesg, "ERROR - " & headerMesg)
            Catch ex1 As Exception
                MessageBox.Show("Error reporting error: " & mesg & Chr(10) & "in" & ex1.Source & " - " & ex1.Message & Chr(10) & ex1.StackTrace.ToString())
            End Try
        End Sub
    End Class

End Namespace
