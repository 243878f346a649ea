' Stand-in for the Windows Script Host's "WScript.Shell" object, which does not exist off Windows.
' CreateObject("WScript.Shell") finds this class by its ProgId. Only RegRead and RegWrite are
' called; they hand on to Microsoft.Win32.Registry, which Mono keeps in the user's home folder.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

<ProgId("WScript.Shell")>
Public Class WScriptShell
    ''' <summary>Reads "HKEY_...\Key\Value"; a missing value throws, as the real object does.</summary>
    Public Function RegRead(ByVal Name As String) As Object
        Dim Cut As Integer = Name.LastIndexOf("\"c)
        Dim Value As Object = Registry.GetValue(Name.Substring(0, Cut), Name.Substring(Cut + 1), Nothing)
        If Value Is Nothing Then
            Throw New ArgumentException("Invalid root in registry key """ & Name & """.")
        End If
        Return Value
    End Function

    ''' <summary>Writes a string value, creating the key when it is missing.</summary>
    Public Sub RegWrite(ByVal Name As String, ByVal Value As Object)
        Dim Cut As Integer = Name.LastIndexOf("\"c)
        Registry.SetValue(Name.Substring(0, Cut), Name.Substring(Cut + 1), CStr(Value))
    End Sub
End Class
