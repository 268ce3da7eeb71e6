' Stand-in for the ribbon control library, written only from how the program uses it:
' the form that hosts a ribbon, its helper, and the few desktop-window calls.
Imports System.Drawing
Imports System.Runtime.InteropServices

Namespace System.Windows.Forms

    ''' <summary>A Form with a Helper; creating it does not create the window handle.</summary>
    Public Class RibbonForm
        Inherits Form
        Public ReadOnly Property Helper As New RibbonFormHelper
    End Class

    ''' <summary>Keeps what the form tells it; it lets every window message through.</summary>
    Public Class RibbonFormHelper
        Private margins As Padding
        Public Property Ribbon As Ribbon
        Public Property MarginsChecked As Boolean

        Public Sub SetMargins(p As Padding)
            margins = p
        End Sub

        ''' <summary>False: the form's own processing always runs.</summary>
        Public Function WndProc(ByRef m As Message) As Boolean
            Return False
        End Function
    End Class

End Namespace

Namespace RibbonHelpers

    Public Class WinApi

        Public Structure MARGINS
            Public cxLeftWidth, cxRightWidth, cyTopHeight, cyBottomHeight As Integer

            Public Sub New(left As Integer, right As Integer, top As Integer, bottom As Integer)
                cxLeftWidth = left : cxRightWidth = right : cyTopHeight = top : cyBottomHeight = bottom
            End Sub
        End Structure

        ''' <summary>True only on Windows Vista or later, where the desktop composition calls exist.</summary>
        Public Shared ReadOnly Property IsVista As Boolean
            Get
                Return Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Environment.OSVersion.Version.Major >= 6
            End Get
        End Property

        <DllImport("dwmapi.dll", EntryPoint:="DwmExtendFrameIntoClientArea")>
        Private Shared Function DwmExtend(hWnd As IntPtr, ByRef m As MARGINS) As Integer
        End Function

        Public Shared Sub DwmExtendFrameIntoClientArea(hWnd As IntPtr, m As MARGINS)
            Try
                DwmExtend(hWnd, m)
            Catch
            End Try
        End Sub

        ''' <summary>Nothing to prepare for glass here.</summary>
        Public Shared Sub FillForGlass(g As Graphics, r As Rectangle)
        End Sub
    End Class

End Namespace
