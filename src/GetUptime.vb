Imports System.Management
Public Class GetUptime
    ''' <summary>
    ''' Returns the formatted uptime, or a fixed message if connecting, querying or parsing fails.
    ''' </summary>
    Public Shared Function getuptime(ByVal strcomputer As String) As String
        ' connection options 
        Dim Counters As New ConnectionOptions
        Dim scope As ManagementScope
        Dim FinalTime As String

        ' Set Variables
        Dim StartTime As String = ""
        Dim Freq As String = ""
        Dim UpTimeA As String = ""
        Dim UpTimeAndFreq As Long = 0

        Counters.Impersonation = ImpersonationLevel.Impersonate
        Counters.Authentication = AuthenticationLevel.Packet
        ' Connect to computer 
        Try
            scope = New ManagementScope("\\" & strcomputer & "\root\cimv2", Counters)
            ' Create Query Object to be used 
            Dim objQueryPerformance As New ObjectQuery("select * from Win32_PerfRawData_PerfOS_System")
            ' Create search object and add query to search and connection 
            Dim objSearcher As New ManagementObjectSearcher(scope, objQueryPerformance)

            ' Store results from search in var 'count' /just naming collection uptime search results for next step
            Dim count As ManagementObjectCollection
            count = objSearcher.Get()

            ' Loop through each item in count collection and read its properties
            For Each item As ManagementObject In count
                StartTime = item("Timestamp_Object").ToString
                Freq = item("Frequency_Object").ToString
                UpTimeA = item("SystemUpTime").ToString
            Next
            ' Calculate uptime in seconds 
            UpTimeAndFreq = Convert.ToInt64(((Double.Parse(StartTime)) - (Double.Parse(UpTimeA))) / (Double.Parse(Freq)))
            'convert time to days ,Hrs, min syntax using convert time function 
            FinalTime = ConvertTime.ConvertNow(UpTimeAndFreq)

        Catch
            FinalTime = "Machine is inaccessable"
        End Try
        Return FinalTime

    End Function
End Class
