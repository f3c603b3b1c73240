Public Class Ping

    Public Shared Function m(ByVal instring As String)
        Dim objet2, objEnum2
        
        Try
            m = False

            objet2 = GetObject("winmgmts:{impersonationLevel=impersonate}")
            ' Backslashes and single quotes are escaped so the address stays inside the WQL string
            ' literal.
            objEnum2 = objet2.ExecQuery("select * from Win32_PingStatus where address = '" & instring.Replace("\", "\\").Replace("'", "\'") & "'")
            For Each objret In objEnum2
                If objret.StatusCode <> 0 Then
                    m = False
                Else
                    m = True
                End If
            Next

        Catch

            ' Any WMI failure counts as not reachable instead of raising an error.
            m = False

        End Try

    End Function


End Class
