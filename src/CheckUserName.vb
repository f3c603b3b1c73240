' Looks up which computers belong to a user through the SMS provider connection, then routes the
' result to the form. Checkusername picks one of three sources by the search type string: the
' last-logon fields of SMS_R_System, console user records, or user-device affinity records. It
' matches domain and name exactly or, when fuzzy, by substring. While matching it collects each
' hit's resource ID and each distinct account. With exactly one account it shows computer details,
' either a single computer through GetSMSProvideData.Getcomsys or a table of several through
' FillForm.FillFormboxes; several accounts are passed on as a list, and none sets a status
' message.
Imports System.Management
Imports Microsoft.ConfigurationManagement.ManagementProvider
Imports Microsoft.ConfigurationManagement.ManagementProvider.WqlQueryEngine


Public Class CheckUserName
    ''' <summary>
    ''' seaType must be exactly one of the three strings tested below; any other value matches
    ''' nothing and ends in the not-found message. rdp is not read here, only passed on to whichever
    ''' routine shows the result.
    ''' </summary>
    Public Shared Sub Checkusername(ByVal connection As Microsoft.ConfigurationManagement.ManagementProvider.WqlQueryEngine.WqlConnectionManager, ByVal uname As String, ByVal dom As String, ByVal fuzzy As Boolean, ByVal rdp As Boolean, ByVal seaType As String)
        Dim resourceId As String = Nothing
        Dim computerName As String = Nothing
        Dim serialNumber As String = Nothing
        Dim consoleMinutes As String = Nothing
        Dim consoleLogons As String = Nothing
        ' resourceIds gets one entry per matching record, so it can be longer than accounts.
        ' accounts holds each account once, and its count decides the branch taken at the end.
        Dim resourceIds As List(Of String)
        Dim lastLogonUser As String = Nothing
        Dim userDomain As String = Nothing
        Dim userName As String = Nothing
        Dim retemp2 As String = Nothing

        Dim accounts As List(Of String)
        accounts = New List(Of String)
        resourceIds = New List(Of String)
        If seaType = "Last User Logon" Then
            Dim query As String
            ' Backslashes are doubled before quotes are escaped, so the backslash added for a
            ' quote is not itself doubled; for example O'Neil becomes O\'Neil inside the WQL
            ' string literal.
            Dim wqlUname As String = Replace(Replace(uname, "\", "\\"), "'", "\'")
            Dim wqlDom As String = Replace(Replace(dom, "\", "\\"), "'", "\'")
            ' Fuzzy wraps both terms in %, so like matches any name and domain containing them; an
            ' empty domain then matches every domain.
            If fuzzy = True Then
                query = "select * from SMS_R_SYSTEM where SMS_r_SYSTEM.LastLogonUserName like '%" & wqlUname & "%' and SMS_r_SYSTEM.LastLogonUserDomain like '%" & wqlDom & "%'"
            Else
                query = "select * from SMS_R_SYSTEM where SMS_r_SYSTEM.LastLogonUserName = '" & wqlUname & "' and SMS_r_SYSTEM.LastLogonUserDomain = '" & wqlDom & "'"
            End If
            Dim results = connection.QueryProcessor.ExecuteQuery(query)
            For Each obj In results
                resourceId = obj.Properties("ResourceID").stringvalue.ToString
                resourceIds.Add(resourceId)
                ' The account key is the domain as stored plus the uppercased name, so DOM\jsmith
                ' and DOM\JSMITH count as one account.
                If accounts.Contains(obj.Properties("LastLogonUserDomain").stringvalue.ToString & "\" & UCase(obj.Properties("LastLogonUserName").stringvalue.ToString)) = False Then
                    accounts.Add(obj.Properties("LastLogonUserDomain").stringvalue.ToString & "\" & UCase(obj.Properties("LastLogonUserName").stringvalue.ToString))
                End If
            Next
        ElseIf seaType = "Console Count" Then
            Dim results = connection.QueryProcessor.ExecuteQuery("select * from SMS_g_system_system_console_user")
            For Each obj In results
                ' Values are expected as DOMAIN\USER: element 0 is the domain and element 1 the
                ' name, both uppercased so the comparisons ignore case. For example, fuzzy uname
                ' "smi" with dom "dom" matches DOM\JSMITH, since "DOM" contains "DOM" and "JSMITH"
                ' contains "SMI".
                userDomain = UCase(Split(obj.Properties("SystemConsoleUser").stringvalue.ToString, "\")(0).ToString)
                userName = UCase(Split(obj.Properties("SystemConsoleUser").stringvalue.ToString, "\")(1).ToString)
                If userDomain.Contains(UCase(dom)) And userName.Contains(UCase(uname)) And fuzzy = True Then
                    resourceId = obj.Properties("ResourceID").stringvalue.ToString
                    resourceIds.Add(resourceId)
                    ' Here the key is the stored value unchanged, so two records differing only in
                    ' letter case become two accounts.
                    If accounts.Contains(obj.Properties("SystemConsoleUser").stringvalue.ToString) = False Then
                        accounts.Add(obj.Properties("SystemConsoleUser").stringvalue.ToString)
                    End If

                ElseIf userDomain = UCase(dom) And userName = UCase(uname) And fuzzy = False Then
                    resourceId = obj.Properties("ResourceID").stringvalue.ToString
                    resourceIds.Add(resourceId)
                    If accounts.Contains(obj.Properties("SystemConsoleUser").stringvalue.ToString) = False Then
                        accounts.Add(obj.Properties("SystemConsoleUser").stringvalue.ToString)
                    End If
                End If
            Next
        ElseIf seaType = "Primary Device" Then
            ' Uses the same matching as the console branch, applied to the UniqueUserName of
            ' user-device affinity records.
            Dim results = connection.QueryProcessor.ExecuteQuery("select * from SMS_UserMachineRelationship")
            For Each obj In results
                userDomain = UCase(Split(obj.Properties("UniqueUserName").stringvalue.ToString, "\")(0).ToString)
                userName = UCase(Split(obj.Properties("UniqueUserName").stringvalue.ToString, "\")(1).ToString)
                If userDomain.Contains(UCase(dom)) And userName.Contains(UCase(uname)) And fuzzy = True Then
                    resourceId = obj.Properties("ResourceID").stringvalue.ToString
                    resourceIds.Add(resourceId)

                    If accounts.Contains(obj.Properties("UniqueUserName").stringvalue.ToString) = False Then
                        accounts.Add(obj.Properties("UniqueUserName").stringvalue.ToString)
                    End If
                ElseIf userDomain = UCase(dom) And userName = UCase(uname) And fuzzy = False Then
                    resourceId = obj.Properties("ResourceID").stringvalue.ToString
                    resourceIds.Add(resourceId)
                    If accounts.Contains(obj.Properties("UniqueUserName").stringvalue.ToString) = False Then
                        accounts.Add(obj.Properties("UniqueUserName").stringvalue.ToString)
                    End If
                End If
            Next
        End If



        '.contains is ok for regular name searches


        If accounts.Count = 1 Then
            ' Exactly one account was found, so its computers are shown. accounts and resourceIds
            ' are filled together, so this branch always has at least one ID.
            Dim computerRows As List(Of String) = New List(Of String)
            If resourceIds.Count > 1 Then
                For Each item In resourceIds
                    ' Minutes and logons start empty for each computer, so none carry over from the
                    ' computer before.
                    consoleMinutes = Nothing
                    consoleLogons = Nothing
                    ' The joined query returns one row per console user recorded for the computer,
                    ' and each row carries that computer's system and BIOS objects.
                    Dim results = connection.QueryProcessor.ExecuteQuery("select * from SMS_R_System join SMS_G_System_PC_BIOS on SMS_R_System.resourceid = SMS_G_System_PC_BIOS.resourceid join SMS_g_system_system_console_user on SMS_g_system_system_console_user.resourceID = SMS_R_System.resourceid where ResourceID = '" & item & "'")
                    For Each obj In results

                        Dim systemItem = obj.properties("SMS_R_System").objectvalue
                        resourceId = CType(systemItem.Properties("ResourceID"), PropertyData).Value
                        lastLogonUser = CType(systemItem.Properties("LastLogonUserDomain"), PropertyData).Value & "\" & CType(systemItem.Properties("LastLogonUserName"), PropertyData).Value
                        computerName = CType(systemItem.Properties("Name"), PropertyData).Value

                        Dim biosItem = obj.properties("SMS_G_System_PC_BIOS").objectvalue
                        serialNumber = CType(biosItem.Properties("SerialNumber"), PropertyData).Value

                        Dim consoleItem = obj.properties("SMS_g_system_system_console_user").objectvalue

                        ' Only the console record of the last-logged-on user supplies minutes and
                        ' logons, compared case-insensitively. Because these values are reset only
                        ' per computer, once a row matches they stay set for that computer's later
                        ' rows, so the row that survives below still carries them.
                        If UCase(lastLogonUser) = UCase(CType(consoleItem.Properties("SystemConsoleUser"), PropertyData).Value) Then


                            consoleMinutes = CType(consoleItem.Properties("TotalUserConsoleMinutes"), PropertyData).Value
                            consoleLogons = CType(consoleItem.Properties("NumberOfConsoleLogons"), PropertyData).Value

                        End If
                        If Not retemp2 = Nothing Then
                            If retemp2.StartsWith(",") Then
                                Dim values() = retemp2.Split(",")
                                retemp2 = values(1).ToString
                            End If
                        End If

                        ' Each row is pipe-delimited as
                        ' user|computer|serial|minutes|logons|resourceID, for example
                        ' DOM\JSMITH|PC01|ABC123|540|12|16777220. A computer's later row replaces its
                        ' earlier one, so each computer is listed once.
                        computerRows.RemoveAll(Function(row) row.EndsWith("|" & resourceId))
                        computerRows.Add(lastLogonUser & "|" & computerName & "|" & serialNumber & "|" & consoleMinutes & "|" & consoleLogons & "|" & resourceId)
                    Next
                Next

                FillForm.FillFormboxes(computerRows, "comp", rdp)
            Else
                ' With one collected ID, resourceId still holds it from the search loop.
                GetSMSProvideData.Getcomsys(connection, "ResourceID = '" & resourceId & "'", rdp)
            End If
        ElseIf accounts.Count > 1 Then
            ' Several distinct accounts matched, so the account names, not computers, are passed
            ' on with the "user" tag.
            FillForm.FillFormboxes(accounts, "user", rdp)
        Else
            ' Reached when nothing matched or seaType was not recognised: the status label reports
            ' it and the user name box is cleared.
            NewUi.tslbl.Text = "Can't find user " & uname & " in " & dom & " Please try again"
            NewUi.tbseauname.Text = ""
        End If


    End Sub
End Class
