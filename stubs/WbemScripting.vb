' Stand-in for the WMI scripting COM objects (no COM here): SWbemLocator for CreateObject, and a GetObject that
' takes winmgmts: monikers, both answering from the WMI stand-in; any other GetObject goes to the VB runtime's.
Imports System.Management
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Namespace WbemScripting

    <ProgId("WbemScripting.SWbemLocator")>
    Public Class SWbemLocator
        Public Function ConnectServer(Optional server As String = ".", Optional namespacePath As String = "root\cimv2", Optional user As String = Nothing, Optional password As String = Nothing) As SWbemServices
            Return New SWbemServices(New ManagementScope("\\" & server & "\" & namespacePath))
        End Function
    End Class

    Public Class SWbemServices
        Private ReadOnly scope As ManagementScope
        Friend Sub New(scope As ManagementScope)
            Me.scope = scope
            Estate.NamespaceOf(scope.Machine, scope.NamespacePath)
        End Sub

        Public Function InstancesOf(className As String) As List(Of ManagementObject)
            Return scope.Query("select * from " & className)
        End Function

        Public Function ExecQuery(query As String) As List(Of ManagementObject)
            Return scope.Query(query)
        End Function
    End Class

End Namespace

Public Module WmiMonikers
    ''' <summary>winmgmts:[{options}][!][//machine][/namespace]</summary>
    Public Function GetObject(Optional PathName As String = Nothing, Optional [Class] As String = Nothing) As Object
        Dim m = Regex.Match(If(PathName, ""), "^winmgmts:(?:\{[^}]*\})?!?(?:[\\/]{2}([^\\/]+))?(?:[\\/](.+))?$", RegexOptions.IgnoreCase)
        If Not m.Success Then Return Interaction.GetObject(PathName, [Class])
        Return New WbemScripting.SWbemServices(New ManagementScope("\\" & If(m.Groups(1).Success, m.Groups(1).Value, ".") & "\" & If(m.Groups(2).Success, m.Groups(2).Value, "root\cimv2")))
    End Function
End Module
