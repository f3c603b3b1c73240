Imports System.Management

Public Class PendingReboot

    Public Shared Function Reboot(ByVal strcomputer As String) As Boolean
        Dim rebootClass As New ManagementClass("Root\ccm\ClientSDK", "CCM_ClientUtilities", Nothing)
        Dim returnClass As ManagementBaseObject = rebootClass.InvokeMethod("DetermineIfRebootPending", Nothing, Nothing)

        ' Throws rather than returning False if the client namespace is missing or the property is
        ' null.
        Return returnClass.Properties("RebootPending").Value.ToString()

    End Function


End Class
