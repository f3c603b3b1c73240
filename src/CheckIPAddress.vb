' Finds the inventory record whose network adapter lists an address containing the given text. It
' then passes that record's resource ID to GetSMSProvideData.Getcomsys, or shows a message when
' nothing matches.
Imports Microsoft.ConfigurationManagement.ManagementProvider
Imports Microsoft.ConfigurationManagement.ManagementProvider.WqlQueryEngine

Public Class CheckIPAddress

    Public Shared Sub Checkipaddress(ByVal ipadd As String, ByVal connection As WqlConnectionManager)
        Dim Query As IResultObject = connection.QueryProcessor.ExecuteQuery("select * from SMS_G_System_NETWORK_ADAPTER_CONFIGURATION where SMS_G_System_NETWORK_ADAPTER_CONFIGURATION.IPAddress like '%" & EscapeWql(ipadd) & "%'")
        Dim retid As String = Nothing
        For Each resources As Object In Query
            retid = resources.Properties("ResourceID").stringvalue.ToString
        Next
        If retid = Nothing Then
            MessageBox.Show("Failed to find computer at IP address: " & ipadd)
        Else :
            GetSMSProvideData.Getcomsys(connection, "ResourceID = '" & retid & "'", False)
        End If
    End Sub

    ''' <summary>
    ''' Backslashes are doubled before quotes are escaped, so "a'b" becomes "a\'b" and the backslash
    ''' added for the quote is not doubled again.
    ''' </summary>
    Private Shared Function EscapeWql(ByVal value As String) As String
        Return Replace(Replace(value, "\", "\\"), "'", "\'")
    End Function

End Class
