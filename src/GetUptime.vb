Imports System.Management
Public Class GetUptime
    ''' <summary>
    ''' Returns the formatted uptime, or a fixed message if connecting, querying or parsing fails.
    ''' </summary>
    Public Shared Function getuptime(ByVal strcomputer As String) As String
        ' connection options 
        Dim options As New ConnectionOptions
        Dim scope As ManagementScope
        Dim FinalTime As String

        ' Set Variables
        Dim SampleTime As String = ""
        Dim Freq As String = ""
        Dim SystemUpTime As String = ""
        Dim UpTimeSeconds As Long = 0

        options.Impersonation = ImpersonationLevel.Impersonate
        options.Authentication = AuthenticationLevel.Packet
        ' Connect to computer 
        Try
            scope = New ManagementScope("\\" & strcomputer & "\root\cimv2", options)
            ' Create Query Object to be used 
            Dim objQueryPerformance As New ObjectQuery("select * from Win32_PerfRawData_PerfOS_System")
            ' Create search object and add query to search and connection 
            Dim objSearcher As New ManagementObjectSearcher(scope, objQueryPerformance)

            ' Store results from search
            Dim uptimeResults As ManagementObjectCollection
            uptimeResults = objSearcher.Get()

            ' Loop through each item in the collection and read its properties
            For Each item As ManagementObject In uptimeResults
                SampleTime = item("Timestamp_Object").ToString
                Freq = item("Frequency_Object").ToString
                SystemUpTime = item("SystemUpTime").ToString
            Next
            ' Calculate uptime in seconds 
            UpTimeSeconds = Convert.ToInt64(((Double.Parse(SampleTime)) - (Double.Parse(SystemUpTime))) / (Double.Parse(Freq)))
            'convert time to days ,Hrs, min syntax using convert time function 
            FinalTime = ConvertTime.ConvertNow(UpTimeSeconds)

        Catch
            FinalTime = "Machine is inaccessable"
        End Try
        Return FinalTime

    End Function
End Class
