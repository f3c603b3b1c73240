' Stand-in for the Windows shell's way of starting a program or opening an address (ShellExecute), which the
' program reaches through Process.Start: Windows hands the argument string over as it is and opens an address
' with its handler; Mono splits arguments as a shell does (backslashes are escapes) and doesn't reach the
' opener here. So backslashes are doubled, and what is no program goes to the system's opener, xdg-open; an
' address that begins with www. goes there as a web address (http://), as the Windows shell takes it.
Imports System.IO

Public NotInheritable Class Process
    Public Shared Function Start(fileName As String, Optional arguments As String = "") As Diagnostics.Process
        Return Start(New ProcessStartInfo(fileName, arguments))
    End Function

    Public Shared Function Start(startInfo As ProcessStartInfo) As Diagnostics.Process
        startInfo.Arguments = startInfo.Arguments.Replace("\", "\\")
        Dim isProgram = File.Exists(startInfo.FileName) OrElse Environment.GetEnvironmentVariable("PATH").Split(":"c).Any(Function(d) File.Exists(Path.Combine(d, startInfo.FileName)))
        If startInfo.UseShellExecute AndAlso Not isProgram Then
            startInfo.Arguments = ("""" & If(startInfo.FileName.StartsWith("www.", StringComparison.OrdinalIgnoreCase), "http://", "") & startInfo.FileName & """ " & startInfo.Arguments).Trim()
            startInfo.FileName = "xdg-open"
        End If
        Return Diagnostics.Process.Start(startInfo)
    End Function
End Class
