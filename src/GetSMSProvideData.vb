Imports System.Management
Imports Microsoft.ConfigurationManagement.ManagementProvider

Public Class GetSMSProvideData
    ''' <summary>
    ''' Builds one pipe-delimited record for the form from the rows matching the caller's where
    ''' clause. Single-value fields are overwritten on each row, so the last row wins, while the IP
    ''' and MAC lists gather addresses from every row.
    ''' </summary>
    Public Shared Sub Getcomsys(ByVal connection As Microsoft.ConfigurationManagement.ManagementProvider.WqlQueryEngine.WqlConnectionManager, ByVal queryString As String, ByVal RDP As Boolean)

        ' Create a collection to store comobox data in
        Dim colcomdata As New List(Of String)

        ' Place variables for properties that do not need additional processing                        
        Dim DistinguishedName As String = Nothing
        Dim CompModel As String = Nothing
        Dim CompManufacturer As String = Nothing
        Dim LogonUser As String = Nothing
        Dim AlternateLogonUser As String = Nothing
        Dim SerialNum As String = Nothing
        Dim compname As String = Nothing
        Dim ResID As String = Nothing
        Dim MACAddresses As String = Nothing
        Dim QueryResults As IResultObject = connection.QueryProcessor.ExecuteQuery("select * from SMS_R_System full join SMS_G_System_COMPUTER_SYSTEM on SMS_G_System_COMPUTER_SYSTEM.resourceID = SMS_R_System.resourceID full join SMS_G_System_PC_BIOS on SMS_G_System_PC_BIOS.resourceid = SMS_R_System.resourceID full join SMS_G_System_OPERATING_SYSTEM on SMS_G_System_OPERATING_SYSTEM.ResourceID = SMS_R_System.resourceID where " & queryString & "")
        Dim Ipaddress As String = Nothing
        Dim OU As String = Nothing
        Dim OS As String = Nothing

        ' For each discovered computer object in the collection Get property values and Place them in OBJECT Variables
        For Each queryResult In QueryResults
            Dim SysItemVariable As Object = queryResult.properties("SMS_R_System").objectvalue
            ' Get ResourceID 
            ResID = CType(SysItemVariable.Properties("ResourceID"), PropertyData).Value
            DistinguishedName = CType(SysItemVariable.Properties("DistinguishedName"), PropertyData).Value

            ' Get IP addresses                   
            Ipaddress = CType(CType(SysItemVariable.Properties("IPAddresses"), PropertyData).Value, IEnumerable).Cast(Of Object)().Aggregate(Of String)(Ipaddress, Function(current, resip) current & "," & resip.ToString())
            MACAddresses = CType(CType(SysItemVariable.Properties("MACAddresses"), PropertyData).Value, IEnumerable).Cast(Of Object)().Aggregate(Of String)(MACAddresses, Function(current, resip) current & "," & resip.ToString())

            ' Get Computer Name
            compname = CType(SysItemVariable.Properties("Name"), PropertyData).Value

            ' Get UserLogon from System
            If Not (CType(SysItemVariable.Properties("LastLogonUserDomain"), PropertyData).Value = Nothing And CType(SysItemVariable.Properties("LastLogonUserName"), PropertyData).Value = Nothing) Then
                ' This is skipped only when both parts are empty, so one empty part still gives a
                ' value such as "DOMAIN\".
                LogonUser = CType(SysItemVariable.Properties("LastLogonUserDomain"), PropertyData).Value & "\" & CType(SysItemVariable.Properties("LastLogonUserName"), PropertyData).Value
            End If
            ' A missing or empty OU array throws here, and an empty last entry is tested below. Both
            ' fall back to the last container name, which is not guarded and can throw out of this
            ' sub.
            Try
                Dim ouNames() As String = CType(SysItemVariable.Properties("SystemOUName"), PropertyData).Value
                OU = ouNames(ouNames.Length - 1)
                If OU = Nothing Then
                    Dim containerNames() As String = CType(SysItemVariable.Properties("SystemContainerName"), PropertyData).Value
                    OU = containerNames(containerNames.Length - 1)
                End If
            Catch ex As Exception
                Dim containerNames() As String = CType(SysItemVariable.Properties("SystemContainerName"), PropertyData).Value
                OU = containerNames(containerNames.Length - 1)

            End Try
            ' Get Alternate logon from Computer System
            Dim SMSGCompSys As Object = queryResult.properties("SMS_G_System_COMPUTER_SYSTEM").objectvalue
            AlternateLogonUser = CType(SMSGCompSys.Properties("UserName"), PropertyData).Value

            CompModel = CType(SMSGCompSys.Properties("Model"), PropertyData).Value
            CompManufacturer = CType(SMSGCompSys.Properties("Manufacturer"), PropertyData).Value

            ' Get Serial Number from bios class 
            Dim BiosItemVariable As Object = queryResult.properties("SMS_G_System_PC_BIOS").objectvalue
            SerialNum = CType(BiosItemVariable.Properties("SerialNumber"), PropertyData).Value

            Dim OSItemVariable As Object = queryResult.properties("SMS_G_System_OPERATING_SYSTEM").objectvalue
            OS = CType(OSItemVariable.Properties("caption"), PropertyData).Value

            ' Any other SystemType, including an empty one, is labelled x86.
            If CType(SMSGCompSys.Properties("SystemType"), PropertyData).Value = "x64-based PC" Then
                OS = OS + " x64"
            Else : OS = OS + " x86"
            End If
        Next

        ' Remove trailing comma if added on to the front of the list object

        If MACAddresses <> Nothing Then
            If MACAddresses.StartsWith(",") Then
                MACAddresses = MACAddresses.Substring(1, MACAddresses.Length - 1)
            End If
        End If

        ' Remove trailing comma if added on to the front of the list object
        If Ipaddress <> Nothing Then
            If Ipaddress.Contains(":") Then
                Dim addresses() As String = Split(Ipaddress, ",")
                Ipaddress = addresses.Where(Function(ipadd) ipadd.Contains(":") = False).Aggregate(Of String)(Nothing, Function(current, ipadd) current & "," & ipadd)
            End If
            If Ipaddress.StartsWith(",,") Then
                Ipaddress = Ipaddress.Substring(2, Ipaddress.Length - 2)
            End If
            ' Without IPv6 addresses the single leading comma remains and becomes leading spaces
            ' here.
            If Ipaddress.Contains(",") Then
                Ipaddress = Ipaddress.Replace(",", "  ")
            End If
            ' MAC commas are only replaced when IP addresses were found.
            If MACAddresses <> Nothing AndAlso MACAddresses.Contains(",") Then
                MACAddresses = MACAddresses.Replace(",", "  ")
            End If
        End If

        ' The inventory UserName is used only when no last-logon value was read.
        If LogonUser = Nothing Then
            LogonUser = AlternateLogonUser
        End If
        ' Fields are positional, so reordering them changes what each slot holds.
        colcomdata.Add(LogonUser & "|" & compname & "|" & SerialNum & "|" & CompModel & "|" & MACAddresses & "|" & ResID & "|" & DistinguishedName & "|" & Ipaddress & "|" & CompManufacturer & "|" & OU & "|" & OS)
        FillForm.FillFormboxes(colcomdata, "comp", RDP)
    End Sub
End Class
