Public Class Ping

    Public Shared Function PingComputer(ByVal instring As String)
        Dim wmiService, pingResults
        
        Try
            PingComputer = False

            wmiService = GetObject("winmgmts:{impersonationLevel=impersonate}")
            ' Backslashes and single quotes are escaped so the address stays inside the WQL string
            ' literal.
            pingResults = wmiService.ExecQuery("select * from Win32_PingStatus where address = '" & instring.Replace("\", "\\").Replace("'", "\'") & "'")
            For Each objret In pingResults
                If objret.StatusCode <> 0 Then
                    PingComputer = False
                Else
                    PingComputer = True
                End If
            Next

        Catch

            ' Any WMI failure counts as not reachable instead of raising an error.
            PingComputer = False

        End Try

    End Function


End Class
