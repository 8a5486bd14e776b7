' Stand-in for the WScript.Network COM object: CreateObject("WScript.Network") makes it (by its ProgId); SetDefaultPrinter makes a CUPS queue the default.
Imports System.Diagnostics
Imports System.Runtime.InteropServices

''' <summary>
''' There is no COM here: Mono's CreateObject looks through the program's folder for a class whose
''' ProgId is the one asked for, so this library only has to lie beside the program.
''' </summary>
<ProgId("WScript.Network")>
Public Class WshNetwork

    ''' <summary>Makes the named printer the default one (lpoptions -d); an unknown name fails.</summary>
    Public Sub SetDefaultPrinter(ByVal name As String)
        Dim Start As New ProcessStartInfo("lpoptions", "-d """ & name.Replace("""", "") & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Using Lpoptions As Process = Process.Start(Start)
            Lpoptions.StandardOutput.ReadToEnd()
            Dim Message As String = Lpoptions.StandardError.ReadToEnd()
            Lpoptions.WaitForExit()
            If Lpoptions.ExitCode <> 0 Then Throw New ArgumentException("Printer """ & name & """: " & Message.Trim())
        End Using
    End Sub

End Class
