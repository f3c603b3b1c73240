' Returns the last entry of a named computer's SystemOUName list, or an error string when the
' query or the indexing fails.
Imports Microsoft.ConfigurationManagement.ManagementProvider
Imports Microsoft.ConfigurationManagement.ManagementProvider.WqlQueryEngine


Public Class GetSysOU

    Public Shared Function GetOUName(ByVal comname As String, ByVal connection As WqlConnectionManager) As String
        Dim result As String = ""
        Try
            Dim OUquery As IResultObject = connection.QueryProcessor.ExecuteQuery("select * from SMS_R_System where SMS_R_System.Name = '" & EscapeWql(comname) & "'")
            For Each resources As Object In OUquery
                ' An empty list gives index -1, which throws and so returns the error text. When
                ' several rows match, the last row's value is kept.
                result = resources.Properties("SystemOUName").StringArrayValue(resources.Properties("SystemOUName").StringArrayValue.length - 1).ToString()
            Next
        Catch
            result = "Error on retriving data"
        End Try
        Return result
    End Function

    Private Shared Function EscapeWql(ByVal value As String) As String
        Return Replace(Replace(value, "\", "\\"), "'", "\'")
    End Function

End Class
