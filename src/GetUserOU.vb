Imports System.DirectoryServices

Public Class GetUserOU
    Public Shared Function GetUser(ByVal username As String, ByVal connection As Microsoft.ConfigurationManagement.ManagementProvider.WqlQueryEngine.WqlConnectionManager) As String
        Dim UserOU As String = ""
        Dim UserMail As String
        Dim UserUpn As String = ""
        Dim duser() As String = username.Split("\"c)


        ' WQL literals treat backslash as an escape, so DOM\bob is matched as 'DOM\\bob' and
        ' quotes get a backslash.
        For Each queryResult In connection.QueryProcessor.ExecuteQuery("select * from SMS_R_User where SMS_R_User.UniqueUserName = '" & duser(0).Replace("'", "\'") & "\\" & duser(1).Replace("'", "\'") & "'")

            'Get User  OU information 
            If queryResult.Properties("UserOUName").StringArrayValue.length = 0 Then
                UserOU = queryResult.Properties("UserContainerName").StringArrayValue(queryResult.Properties("UserContainerName").StringArrayValue.length - 1).ToString()
            Else
                UserOU = queryResult.Properties("UserOUName").StringArrayValue(queryResult.Properties("UserOUName").StringArrayValue.length - 1).ToString()
            End If
            UserUpn = queryResult.Properties("UserPrincipalName").stringvalue().ToString()
            UserMail = queryResult.Properties("Mail").stringvalue().ToString()
        Next

        If UserOU = Nothing Then
            UserOU = "User Details not Discovered in SCCM"
        End If
        If UserUpn = Nothing Then
            UserUpn = "User Details not Discovered in SCCM"
        End If


        Return UserOU & "|" & UserUpn & "|" & UserMail
    End Function
End Class
