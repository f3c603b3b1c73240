Public Class Searcher

    Public Shared Sub Search(ByVal sernum As String, ByVal comname As String, ByVal uname As String, ByVal dom As String, ByVal RDP As Boolean, ByVal SeaType As String)

        Dim compsearch As Boolean
        Dim snsearch As Boolean
        Dim unamesearch As Boolean

        ' Only one search runs: computer name wins over user name, which wins over serial number.
        ' With all three empty, nothing happens.
        If comname <> "" Then
            compsearch = True
        ElseIf uname <> "" Then
            unamesearch = True
        ElseIf sernum <> "" Then
            snsearch = True
        Else

        End If

        If compsearch = True Then

            ' Escaping keeps the name inside the WQL string literal.
            Call GetSMSProvideData.Getcomsys(ConnectSmsProvider.Connect, "Name = '" & comname.Replace("\", "\\").Replace("'", "\'") & "'", RDP)

        End If


        If unamesearch = True Then
            Call CheckUserName.Checkusername(ConnectSmsProvider.Connect, uname, dom, True, RDP, SeaType)

        End If

        If snsearch = True Then

            Call CheckSerialNum.Checkserialnum(ConnectSmsProvider.Connect, sernum, RDP)

        End If

    End Sub

End Class
