' Stand-in for Windows Script Host's Wscript.Shell, which is not on this machine (no COM).
' CreateObject("Wscript.Shell") finds this class by its ProgId. Only Run, the member that UrlOpen
' calls, is here: it hands the command to the desktop's opener, xdg-open (Debian's xdg-utils).
' part.vbproj compiles this folder into the program only where it is not built on Windows.
Imports System.Runtime.InteropServices

<ProgId("Wscript.Shell")>
Public Class WscriptShell
    ''' <summary>
    ''' The window style is for Windows; the desktop's opener picks its own window.
    ''' </summary>
    Public Sub Run(Command As String, WindowStyle As Integer)
        Process.Start("xdg-open", """" & Command & """")
    End Sub
End Class
