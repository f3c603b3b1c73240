Imports System.Management
Imports Microsoft.ConfigurationManagement.ManagementProvider.WqlQueryEngine
Imports Microsoft.ConfigurationManagement
Imports Microsoft.ConfigurationManagement.ManagementProvider
Public Class ConnectSmsProvider

    Shared Function Connect() As WqlConnectionManager
        Dim connection As WqlConnectionManager
        Dim smsServer As String = Nothing
        Dim sitecode As String
        Dim userName As String = Nothing
        Dim userPassword As String = Nothing
        sitecode = Nothing

        ' Late-bound WMI scripting locator; Nothing for user name and password means the current
        ' credentials are used.
        Dim loc = CreateObject("WbemScripting.SWbemLocator")
        smsServer = Getproviderlocation()

        Try
            Dim wbemServices = loc.ConnectServer(smsServer, "root\sms",
                userName, userPassword)
            For Each provloc In wbemServices.InstancesOf("SMS_ProviderLocation")


                ' The Machine value of the local-site provider is what Connect later receives; if
                ' no provider matches, it stays Nothing.
                If provloc.ProviderForLocalSite = True Then
                    sitecode = provloc.Machine.ToString

                End If

            Next


            Dim namedValueDictionary As New SmsNamedValuesDictionary()
            connection = New WqlConnectionManager(namedValueDictionary)

            ' WMI rejects explicit credentials on local connections, so the local host connects
            ' without them.
            If System.Net.Dns.GetHostName().ToUpper() = smsServer.ToUpper() Then
                connection.Connect(sitecode)


            Else

                connection.Connect(sitecode, userName, userPassword)
            End If

            Return connection
        Catch e As Exception

            ' Every failure ends here: a message box and a Nothing return that callers must
            ' handle.
            MessageBox.Show(e.Message)

            Return Nothing

        End Try

    End Function

    Private Shared Function Getproviderlocation() As String
        Dim smsprov As String = Nothing
        ' This label text means no server has been chosen yet; the local client's current
        ' management point is used instead.
        If NewUi.lblsmsproviderserver.Text = "Lazysmsprovider" Then
            Try
                Dim searcher As New ManagementObjectSearcher("root\ccm", "Select * from SMS_Authority")
                For Each rw In searcher.Get()
                    smsprov = rw("CurrentManagementPoint").ToString
                Next
            Catch ex As Exception

                ' The entry is stored in the label so later calls skip the lookup; a cancelled
                ' prompt stores an empty string.
                smsprov = InputBox("No SCCM Client detected, please Enter the SCCM Server Name")
                NewUi.lblsmsproviderserver.Text = smsprov
            End Try
        Else
            smsprov = NewUi.lblsmsproviderserver.Text
        End If

        Return smsprov
    End Function


End Class
