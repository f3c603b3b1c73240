' Looks up the resource whose adapter MAC address contains the given text and passes its ID to
' GetSMSProvideData.Getcomsys. When several rows match, the last one is used.
Imports Microsoft.ConfigurationManagement.ManagementProvider
Imports Microsoft.ConfigurationManagement.ManagementProvider.WqlQueryEngine

Public Class CheckMAC

    Public Shared Sub FindByMac(ByVal mac As String, ByVal connection As WqlConnectionManager)
        Dim Query As IResultObject = connection.QueryProcessor.ExecuteQuery("select * from SMS_G_System_NETWORK_ADAPTER_CONFIGURATION where SMS_G_System_NETWORK_ADAPTER_CONFIGURATION.MACAddress like '%" & EscapeWql(mac) & "%'")
        Dim retid As String = ""
        For Each resources As Object In Query
            retid = resources.Properties("ResourceID").stringvalue.ToString
        Next
        ' No empty check is made here, so when nothing matches, Getcomsys receives "ResourceID =
        ' ''".
        GetSMSProvideData.Getcomsys(connection, "ResourceID = '" & retid & "'", False)
    End Sub

    Private Shared Function EscapeWql(ByVal value As String) As String
        Return Replace(Replace(value, "\", "\\"), "'", "\'")
    End Function

End Class
