' Builds a readable OS string for a named computer from three queries. The name gives a resource
' ID, and that ID then selects the OS caption and the system type.
Imports Microsoft.ConfigurationManagement.ManagementProvider
Imports Microsoft.ConfigurationManagement.ManagementProvider.WqlQueryEngine

Public Class GetOS

    Public Shared Function GetOSver(ByVal comname As String, ByVal connection As WqlConnectionManager) As String
        Dim version As String = ""
        Dim resid As String = ""
        Dim type As String = ""

        ' In each loop the last row wins. If the name is unknown, resid stays empty and both later
        ' queries search for ResourceID ''.
        Dim ressys As IResultObject = connection.QueryProcessor.ExecuteQuery("select * from SMS_R_System where SMS_R_System.Name = '" & EscapeWql(comname) & "'")
        For Each resources As Object In ressys
            resid = resources.Properties("ResourceID").stringvalue.ToString
        Next
        Dim getosname As IResultObject = connection.QueryProcessor.ExecuteQuery("select * from SMS_G_System_OPERATING_SYSTEM where SMS_G_System_OPERATING_SYSTEM.ResourceID = '" & resid & "'")
        For Each resources As Object In getosname
            version = resources.Properties("caption").stringvalue.ToString
        Next
        Dim getsystype As IResultObject = connection.QueryProcessor.ExecuteQuery("select * from SMS_G_System_COMPUTER_SYSTEM where SMS_G_System_COMPUTER_SYSTEM.ResourceID = '" & resid & "'")
        For Each resources As Object In getsystype
            type = resources.Properties("SystemType").stringvalue.ToString
        Next
        ' The comparison ignores case. Any other SystemType is appended unchanged, with no leading
        ' space.
        If UCase(type) = UCase("X64-based PC") Then
            type = " x64"
        ElseIf UCase(type) = UCase("X86-based PC") Then
            type = " x86"
        End If
        ' & binds tighter than =, so this tests the joined text. Caption "C" with "x64-based PC"
        ' returns "C x64", and the fallback is returned only when both parts are empty.
        If version & type = "" Then
            Return "OS Version not found"
        Else : Return version & type
        End If
    End Function

    Private Shared Function EscapeWql(ByVal value As String) As String
        Return Replace(Replace(value, "\", "\\"), "'", "\'")
    End Function

End Class
