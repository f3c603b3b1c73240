Imports System.Drawing
Imports System.IO
Imports System.Management
Imports System.EventArgs
Imports Microsoft.ConfigurationManagement.ManagementProvider
Imports Microsoft.ConfigurationManagement.ManagementProvider.WqlQueryEngine
Imports System.DirectoryServices.ActiveDirectory

Public Class Currentusr
    Shared Function CheckCurrentUser(strComputer As String) As String
        Dim FoundUser As String

        Dim options As New ConnectionOptions()

        With options
            .Impersonation = ImpersonationLevel.Impersonate
            .Authentication = AuthenticationLevel.Packet
        End With

        FoundUser = ""

        Try

            ' Impersonate and Packet authentication make the remote query run as the calling user
            ' and sign each packet; the same options are used for every remote query in this file.
            Dim msc As New ManagementScope("\\" & strComputer & "\root\cimv2", options)
            Dim query As New ObjectQuery("select * from Win32_ComputerSystem")
            Dim objManagementObject As ManagementObject
            Dim objMOS As New ManagementObjectSearcher(msc, query)
            Dim objMOC As ManagementObjectCollection
            objMOC = objMOS.Get()


            ' Win32_ComputerSystem yields one instance per machine; if several came back, the last
            ' one would win.
            For Each objManagementObject In objMOC


                ' VB string comparison treats Nothing and "" as equal, so both a missing and an
                ' empty UserName produce the "nobody" text.
                If CStr(objManagementObject("UserName")) = Nothing Then
                    FoundUser = "Nobody currently logged on"
                Else
                    FoundUser = objManagementObject("UserName").ToString

                End If
            Next

            Return FoundUser

        Catch
            ' Any failure (unreachable host, access denied, WMI error) returns this text instead
            ' of throwing, so callers get it in place of a user name.
            Return "Machine is inaccessable"

        End Try

    End Function
End Class

Public Class GetDomains


    Shared Function Getdoms() As List(Of String)
        Dim con As WqlConnectionManager = ConnectSmsProvider.Connect()
        Dim siteDomains As New List(Of String)()
        Dim searchDomains As New List(Of String)()
        ' Domains are taken from the last-logon data on the site server; duplicates are skipped
        ' again below in case the server returns the same value twice.
        Dim res As IResultObject = con.QueryProcessor.ExecuteQuery("select distinct LastLogonUserDomain from SMS_R_System")

        For Each item In res
            If Not siteDomains.Contains(item.Properties("LastLogonUserDomain").StringValue) Then
                siteDomains.Add(item.Properties("LastLogonUserDomain").StringValue)
            End If
        Next

        ' No scope is given, so this reads the adapters of the machine running the tool, not a
        ' remote one.
        Dim moscollection As New ManagementObjectSearcher("Select * from Win32_NetworkAdapterConfiguration")
        For Each item As ManagementBaseObject In moscollection.Get()

            Try
                ' Adapters without a suffix search order throw here; the empty Catch skips that
                ' adapter and keeps the rest.
                For Each dm In item("DNSDomainSuffixSearchOrder")
                    Dim splited As String() = Split(dm, ".")
                    ' Only the first label is compared, uppercased and case-sensitive:
                    ' "corp.example.com" becomes "CORP" and is kept only if the site server
                    ' reported "CORP" exactly.
                    If siteDomains.Contains(UCase(splited(0))) Then
                        If Not searchDomains.Contains(UCase(splited(0))) Then
                            searchDomains.Add(UCase(splited(0)))
                        End If
                    End If

                Next
            Catch

            End Try
        Next

        Return searchDomains

    End Function

End Class


Public Class GetMappedDrives

    Shared Function GetDrives(ByVal strcompname As String) As List(Of String)

        Dim options As New ConnectionOptions()
        Dim retRes As New List(Of String)()
        With options
            .Impersonation = ImpersonationLevel.Impersonate
            .Authentication = AuthenticationLevel.Packet
        End With
        Try


            Dim msc As New ManagementScope("\\" & strcompname & "\root\cimv2", options)
            Dim objManagementObject As ManagementObject
            Dim objQuery As New ObjectQuery("select * from Win32_MappedLogicalDisk")
            Dim objMOS As New ManagementObjectSearcher(msc, objQuery)
            Dim objMOC As ManagementObjectCollection
            objMOC = objMOS.Get()


            For Each objManagementObject In objMOC
                If objManagementObject.Properties("ProviderName").Value.ToString = Nothing Then


                Else
                    ' Each entry is "ProviderName|Caption", e.g. "\\server\share|Z:"; callers
                    ' split on the pipe.
                    retRes.Add(objManagementObject.Properties("ProviderName").Value.ToString & "|" & DirectCast(objManagementObject.Properties("Caption").Value, String))
                End If
            Next

            Return retRes

        Catch

            ' Returns whatever was collected before the failure, so the list may be partial or
            ' empty.
            Return retRes
        End Try
    End Function

End Class
Public Class ConvertTime
    ''' <summary>
    ''' Worked example: 90061 seconds gives secs 1, mins 61\60 = 1, hrs 3661\3600 = 1, days 1, i.e.
    ''' "1 days 1 hours 1 minutes 1 seconds " with a trailing space.
    ''' </summary>
    Shared Function ConvertNow(seconds As Long) As String
        Dim days, hrs, mins, secs As Long
        Math.DivRem(seconds, 60, secs)
        Math.DivRem(seconds, 3600, mins)
        mins = mins \ 60
        Math.DivRem(seconds, 86400, hrs)
        hrs = hrs \ 3600
        days = (seconds \ 86400)

        Return days.ToString + " days " + hrs.ToString + " hours " + mins.ToString + " minutes " + secs.ToString + " seconds "

    End Function


End Class

Public Class GetShares

    Shared Function GetShareList(strcomputer As String) As List(Of String)


        Dim options As New ConnectionOptions()
        Dim sharesList As New List(Of String)
        With options
            .Impersonation = ImpersonationLevel.Impersonate
            .Authentication = AuthenticationLevel.Packet
        End With
        Try


            Dim msc As New ManagementScope("\\" & strcomputer & "\root\cimv2", options)

            Dim objManagementObject As ManagementObject
            Dim objQuery As New ObjectQuery("select * from Win32_Share")
            Dim objMOS As New ManagementObjectSearcher(msc, objQuery)
            Dim objMOC As ManagementObjectCollection
            objMOC = objMOS.Get()

            For Each objManagementObject In objMOC

                sharesList.Add(objManagementObject("name").ToString)

            Next


        Catch

        End Try
        ' Failures are swallowed, so an unreachable machine and one with no shares both give an
        ' empty list.
        Return sharesList
    End Function


End Class

Public Class GetBdeKeys

    Private Structure BitlockerInfo
        Dim RecoveryPassword As String
        Dim DistinguishedName As String
        Dim WhenCreated As DateTime
        Dim WhenChanged As DateTime
    End Structure
    Shared Function ReturnRecoveryKey(ByVal strComputerObjectLdap As String)
        Dim ret As String = "No bitlocker key registered with Active Directory"

        ' Createe the searcher
        Try

            Dim _searcher As New DirectoryServices.DirectorySearcher()
            ' Recovery entries sit below the computer object, hence the subtree search rooted at
            ' its LDAP path.
            _searcher.SearchRoot = New DirectoryServices.DirectoryEntry(strComputerObjectLdap)
            _searcher.PageSize = 1000
            _searcher.Filter = "(&(objectClass=msFVE-RecoveryInformation))"
            _searcher.SearchScope = DirectoryServices.SearchScope.Subtree

            ' Get the results
            Dim _results As DirectoryServices.SearchResultCollection = _searcher.FindAll()
            Dim _result As DirectoryServices.SearchResult = Nothing
            Dim bitlockerObj As New BitlockerInfo()
            ' The same structure is reused for every result, so the last result returned wins; a
            ' property missing on a later result keeps the earlier result's value.
            For Each _result In _results
                If _result.Properties.Contains("msFVE-RecoveryPassword") Then
                    bitlockerObj.RecoveryPassword = _result.Properties("msFVE-RecoveryPassword")(0)
                End If
                If _result.Properties.Contains("whencreated") Then
                    bitlockerObj.WhenCreated = _result.Properties("whencreated")(0)
                End If
                If _result.Properties.Contains("whenchanged") Then
                    bitlockerObj.WhenChanged = _result.Properties("whenchanged")(0)
                End If
                If _result.Properties.Contains("distinguishedname") Then
                    bitlockerObj.DistinguishedName = _result.Properties("distinguishedname")(0)
                End If


            Next
            If bitlockerObj.RecoveryPassword IsNot Nothing Then
                ret = bitlockerObj.RecoveryPassword
            End If

            Return ret

        Catch
            ' Errors give the same text as "no key found", so callers cannot tell the two apart.
            Return "No bitlocker key registered with Active Directory"
        End Try

    End Function


End Class
Public Class GetADSite

    Shared Function GetAdSite(strcomputer As String) As String
        Dim options As New ConnectionOptions()
        Dim adsiteName As String = ""

        With options
            .Impersonation = ImpersonationLevel.Impersonate
            .Authentication = AuthenticationLevel.Packet


        End With
        Try

            ' This namespace belongs to the Configuration Manager client; if it is absent or the
            ' host is unreachable, the Catch returns the message below.
            Dim scope As New ManagementScope("\\" + strcomputer + "\root\ccm\invagt", options)
            Dim query As New ObjectQuery("Select * from ADSiteName")
            Dim search As New ManagementObjectSearcher(scope, query)
            For Each WmiObject As ManagementBaseObject In search.Get()
                adsiteName = WmiObject.Properties("ADSiteName").Value.ToString()

            Next

            ' Empty string when no instance exists; with several instances, the last one wins.
            Return adsiteName
        Catch
            Return "Active Directory inaccessable"

        End Try
    End Function
End Class
Public Class FillForm

    ''' <summary>
    ''' Only "comp" and "user" are handled; any other type leaves the form unchanged.
    ''' </summary>
    Shared Sub FillFormboxes(ByVal detailsin As List(Of String), ByVal type As String, RDP As Boolean)


        If type = "comp" Then
            NewUi.dgseamulticomp.Rows.Clear()

            Dim logonUser As String = Nothing
            Dim computer As String = Nothing
            Dim serial As String = Nothing
            Dim resourceId As String = Nothing
            Dim minutes As String = Nothing
            Dim logons As String = Nothing
            Dim listedComputers As New List(Of String)()
            If detailsin.Count = 1 Then
                If RDP Then
                    ' With a single record and RDP set, the second pipe field is passed to mstsc
                    ' and the form closes without filling.
                    Shell(Environment.GetEnvironmentVariable("systemroot").ToString + "\system32\mstsc.exe /v:" + Split(detailsin(0), "|")(1).ToString(), vbMinimizedFocus)
                    NewUi.Close()
                    Return

                End If

                NewUi.Sinfillform(detailsin)
            Else

                For Each record In detailsin
                    ' Records must have at least six pipe fields:
                    ' user|computer|serial|minutes|logons|resourceID; fewer throw an index error.
                    Dim fields As Object = Split(record.ToString(), "|")

                    logonUser = fields(0).ToString
                    computer = fields(1).ToString
                    serial = fields(2).ToString
                    minutes = fields(3).ToString
                    logons = fields(4).ToString
                    resourceId = fields(5).ToString

                    ' A row is added only for the first record with a given computer; later records
                    ' with the same value are dropped.
                    If listedComputers.Count > 0 Then
                        Dim cntr As Integer = 0
                        For Each listed As String In listedComputers
                            If listed = computer Then
                                cntr = cntr + 1
                            End If

                        Next
                        If cntr = 0 Then
                            NewUi.dgseamulticomp.Rows.Add(computer, logonUser, serial, logons, minutes, resourceId)
                        End If


                    Else
                        NewUi.dgseamulticomp.Rows.Add(computer, logonUser, serial, logons, minutes, resourceId)
                    End If
                    listedComputers.Add(computer)
                    computer = Nothing
                    serial = Nothing




                Next
                NewUi.pansea.Visible = False
                NewUi.panseamulticomp.Visible = True
                NewUi.panseamulticomp.Location = New Point(3, 3)
                NewUi.dgseamulticomp.AutoResizeColumns()
                NewUi.panseamultiuser.Visible = False
                NewUi.dgseamulticomp.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                ' logonUser holds the last record's user here.
                NewUi.tslbl.Text = "Multiple computer result for " + logonUser

            End If

        Else
            If type = "user" Then
                NewUi.dgseamultiuser.Rows.Clear()
                Dim user As Object

                For Each record In detailsin
                    user = Split(record.ToString, "\")
                    Dim dom As String = user(0).ToString
                    Dim usernameq As String = UCase(user(1).ToString)
                    NewUi.dgseamultiuser.Rows.Add(dom, usernameq)



                Next
                NewUi.pansea.Visible = False
                NewUi.panseamultiuser.Visible = True
                NewUi.panseamultiuser.Location = New Point(3, 3)
                NewUi.dgseamultiuser.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                NewUi.dgseamultiuser.AutoResizeColumns()
                NewUi.tslbl.Text = "Multiple users found please select"


            End If
        End If


    End Sub


End Class
