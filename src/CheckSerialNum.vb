' Finds a computer in Configuration Manager by its BIOS serial number with a WQL query, then
' passes the matching ResourceID and the RDP flag to GetSMSProvideData.Getcomsys.
Imports Microsoft.ConfigurationManagement.ManagementProvider
Imports Microsoft.ConfigurationManagement.ManagementProvider.WqlQueryEngine

Public Class CheckSerialNum
    Public Shared Sub Checkserialnum(ByVal connection As WqlConnectionManager, ByVal serialnum As String, ByVal RDP As Boolean)
        Dim resid As String = Nothing

        ' Backslashes and single quotes in the serial are escaped so they stay inside the quoted
        ' WQL literal.
        Dim resbios As IResultObject = connection.QueryProcessor.ExecuteQuery(
        "select * from SMS_G_System_PC_BIOS where SMS_G_System_PC_BIOS.SerialNumber = '" + Replace(Replace(serialnum, "\", "\\"), "'", "\'") + "'")

        For Each resultObject As Object In resbios
            ' If several machines match, the last ResourceID wins; with no match resid stays
            ' Nothing and the filter becomes ResourceID = ''.
            resid = resultObject.Properties("ResourceID").stringvalue.ToString
        Next
        GetSMSProvideData.Getcomsys(connection, "ResourceID = '" + resid + "'", RDP)
    End Sub
End Class
