Imports System.Management
Imports Microsoft.ConfigurationManagement.ManagementProvider
Imports Microsoft.ConfigurationManagement.ManagementProvider.WqlQueryEngine


Public Class CheckUserName
    ''' <summary>
    ''' Searches by seaType for computers tied to one account. One distinct account lists its
    ''' computers, several accounts list the account names, and none shows a message.
    ''' </summary>
    Public Shared Sub Checkusername(ByVal connection As Microsoft.ConfigurationManagement.ManagementProvider.WqlQueryEngine.WqlConnectionManager, ByVal uname As String, ByVal dom As String, ByVal fuzzy As Boolean, ByVal rdp As Boolean, ByVal seaType As String)
        Dim reusid As String = Nothing
        Dim recompname As String = Nothing
        Dim reserialno As String = Nothing
        Dim retotm As String = Nothing
        Dim renum As String = Nothing
        Dim recompinfo As List(Of String)
        Dim reusername As String = Nothing
        Dim temp2 As String = Nothing
        Dim temp3 As String = Nothing
        Dim retemp2 As String = Nothing

        Dim recompname2 As List(Of String)
        recompname2 = New List(Of String)
        recompinfo = New List(Of String)
        If seaType = "Last User Logon" Then
            Dim query As String
            ' Backslashes are doubled before quotes are escaped, so the backslash added for a
            ' quote is not doubled again. O'Neil becomes O\'Neil in the WQL literal.
            Dim wqlUname As String = Replace(Replace(uname, "\", "\\"), "'", "\'")
            Dim wqlDom As String = Replace(Replace(dom, "\", "\\"), "'", "\'")
            If fuzzy = True Then
                ' With % on both sides, an empty name or domain matches every value.
                query = "select * from SMS_R_SYSTEM where SMS_r_SYSTEM.LastLogonUserName like '%" & wqlUname & "%' and SMS_r_SYSTEM.LastLogonUserDomain like '%" & wqlDom & "%'"
            Else
                query = "select * from SMS_R_SYSTEM where SMS_r_SYSTEM.LastLogonUserName = '" & wqlUname & "' and SMS_r_SYSTEM.LastLogonUserDomain = '" & wqlDom & "'"
            End If
            Dim results2 = connection.QueryProcessor.ExecuteQuery(query)
            For Each obj In results2
                reusid = obj.Properties("ResourceID").stringvalue.ToString
                recompinfo.Add(reusid)
                ' The de-duplication key upper-cases only the user name. The domain is kept as
                ' returned.
                If recompname2.Contains(obj.Properties("LastLogonUserDomain").stringvalue.ToString & "\" & UCase(obj.Properties("LastLogonUserName").stringvalue.ToString)) = False Then
                    recompname2.Add(obj.Properties("LastLogonUserDomain").stringvalue.ToString & "\" & UCase(obj.Properties("LastLogonUserName").stringvalue.ToString))
                End If
            Next
        ElseIf seaType = "Console Count" Then
            Dim results = connection.QueryProcessor.ExecuteQuery("select * from SMS_g_system_system_console_user")
            For Each obj In results
                temp2 = UCase(Split(obj.Properties("SystemConsoleUser").stringvalue.ToString, "\")(0).ToString)
                temp3 = UCase(Split(obj.Properties("SystemConsoleUser").stringvalue.ToString, "\")(1).ToString)
                ' The fuzzy match is a case-insensitive substring test on each part, so an empty
                ' uname or dom matches every entry.
                If temp2.Contains(UCase(dom)) And temp3.Contains(UCase(uname)) And fuzzy = True Then
                    reusid = obj.Properties("ResourceID").stringvalue.ToString
                    recompinfo.Add(reusid)
                    ' Here the key is the raw SystemConsoleUser, unlike the upper-cased key in the
                    ' last logon search.
                    If recompname2.Contains(obj.Properties("SystemConsoleUser").stringvalue.ToString) = False Then
                        recompname2.Add(obj.Properties("SystemConsoleUser").stringvalue.ToString)
                    End If

                ElseIf temp2 = UCase(dom) And temp3 = UCase(uname) And fuzzy = False Then
                    reusid = obj.Properties("ResourceID").stringvalue.ToString
                    recompinfo.Add(reusid)
                    If recompname2.Contains(obj.Properties("SystemConsoleUser").stringvalue.ToString) = False Then
                        recompname2.Add(obj.Properties("SystemConsoleUser").stringvalue.ToString)
                    End If
                End If
            Next
        ElseIf seaType = "Primary Device" Then
            Dim results = connection.QueryProcessor.ExecuteQuery("select * from SMS_UserMachineRelationship")
            For Each obj In results
                temp2 = UCase(Split(obj.Properties("UniqueUserName").stringvalue.ToString, "\")(0).ToString)
                temp3 = UCase(Split(obj.Properties("UniqueUserName").stringvalue.ToString, "\")(1).ToString)
                If temp2.Contains(UCase(dom)) And temp3.Contains(UCase(uname)) And fuzzy = True Then
                    reusid = obj.Properties("ResourceID").stringvalue.ToString
                    recompinfo.Add(reusid)

                    If recompname2.Contains(obj.Properties("UniqueUserName").stringvalue.ToString) = False Then
                        recompname2.Add(obj.Properties("UniqueUserName").stringvalue.ToString)
                    End If
                ElseIf temp2 = UCase(dom) And temp3 = UCase(uname) And fuzzy = False Then
                    reusid = obj.Properties("ResourceID").stringvalue.ToString
                    recompinfo.Add(reusid)
                    If recompname2.Contains(obj.Properties("UniqueUserName").stringvalue.ToString) = False Then
                        recompname2.Add(obj.Properties("UniqueUserName").stringvalue.ToString)
                    End If
                End If
            Next
        End If



        '.contains is ok for regular name searches


        If recompname2.Count = 1 Then
            Dim reocompinfo2s As List(Of String) = New List(Of String)
            If recompinfo.Count > 1 Then
                For Each item In recompinfo
                    ' Minutes and logons start empty for each computer, so none carry over from the
                    ' computer before.
                    retotm = Nothing
                    renum = Nothing
                    ' The join returns one row per console user of the machine, and the check
                    ' below keeps minutes and logons only for the last logon user.
                    Dim results2 = connection.QueryProcessor.ExecuteQuery("select * from SMS_R_System join SMS_G_System_PC_BIOS on SMS_R_System.resourceid = SMS_G_System_PC_BIOS.resourceid join SMS_g_system_system_console_user on SMS_g_system_system_console_user.resourceID = SMS_R_System.resourceid where ResourceID = '" & item & "'")
                    For Each obj In results2

                        Dim prop1 = obj.properties("SMS_R_System").objectvalue
                        reusid = CType(prop1.Properties("ResourceID"), PropertyData).Value
                        reusername = CType(prop1.Properties("LastLogonUserDomain"), PropertyData).Value & "\" & CType(prop1.Properties("LastLogonUserName"), PropertyData).Value
                        recompname = CType(prop1.Properties("Name"), PropertyData).Value

                        Dim prop3 = obj.properties("SMS_G_System_PC_BIOS").objectvalue
                        reserialno = CType(prop3.Properties("SerialNumber"), PropertyData).Value

                        Dim prop4 = obj.properties("SMS_g_system_system_console_user").objectvalue

                        ' The comparison ignores case on both sides.
                        If UCase(reusername) = UCase(CType(prop4.Properties("SystemConsoleUser"), PropertyData).Value) Then


                            retotm = CType(prop4.Properties("TotalUserConsoleMinutes"), PropertyData).Value
                            renum = CType(prop4.Properties("NumberOfConsoleLogons"), PropertyData).Value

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
                        reocompinfo2s.RemoveAll(Function(row) row.EndsWith("|" & reusid))
                        reocompinfo2s.Add(reusername & "|" & recompname & "|" & reserialno & "|" & retotm & "|" & renum & "|" & reusid)
                    Next
                Next

                FillForm.FillFormboxes(reocompinfo2s, "comp", rdp)
            Else
                ' With one collected ID, reusid still holds it from the search loop.
                GetSMSProvideData.Getcomsys(connection, "ResourceID = '" & reusid & "'", rdp)
            End If
        ElseIf recompname2.Count > 1 Then
            ' Several accounts matched, so the names are listed for the user to pick one.
            FillForm.FillFormboxes(recompname2, "user", rdp)
        Else
            NewUi.tslbl.Text = "Can't find user " & uname & " in " & dom & " Please try again"
            ' The search box is cleared only when nothing matched.
            NewUi.tbseauname.Text = ""
        End If


    End Sub
End Class
