' Stand-in for the Configuration Manager SDK (not to be had here): the members the program calls, built on the
' WMI stand-in against the SMS provider of the server that Connect is given.
Imports System.Management

Namespace Microsoft.ConfigurationManagement.ManagementProvider

    Public Class SmsNamedValuesDictionary
        Inherits Dictionary(Of String, Object)
    End Class

    ''' <summary>A query's results, each one again an IResultObject, or one object of them.</summary>
    Public Interface IResultObject
        Inherits IEnumerable(Of IResultObject)
        ReadOnly Property Properties(name As String) As ResultProperty
    End Interface

    Public Class ResultProperty
        Private ReadOnly value As Object
        Friend Sub New(value As Object)
            Me.value = value
        End Sub

        Public ReadOnly Property StringValue As String
            Get
                Return If(value Is Nothing, Nothing, value.ToString())
            End Get
        End Property

        Public ReadOnly Property ObjectValue As Object
            Get
                Return value
            End Get
        End Property

        Public ReadOnly Property StringArrayValue As String()
            Get
                Return If(TryCast(value, String()), New String() {})
            End Get
        End Property
    End Class

    Friend Class WqlResultObject
        Implements IResultObject
        Private ReadOnly objects As List(Of ManagementObject)

        Friend Sub New(objects As List(Of ManagementObject))
            Me.objects = objects
        End Sub

        Public ReadOnly Property Properties(name As String) As ResultProperty Implements IResultObject.Properties
            Get
                Return New ResultProperty(objects(0)(name))
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of IResultObject) Implements IEnumerable(Of IResultObject).GetEnumerator
            Return objects.Select(Function(o) CType(New WqlResultObject(New List(Of ManagementObject) From {o}), IResultObject)).GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

End Namespace

Namespace Microsoft.ConfigurationManagement.ManagementProvider.WqlQueryEngine

    Public Class WqlConnectionManager
        Public ReadOnly Property QueryProcessor As WqlQueryProcessor

        Public Sub New(namedValues As SmsNamedValuesDictionary)
        End Sub

        ''' <summary>Connects to the site namespace that the server's local-site SMS_ProviderLocation names.</summary>
        Public Function Connect(server As String, Optional userName As String = Nothing, Optional password As String = Nothing) As Boolean
            For Each location In New ManagementObjectSearcher(New ManagementScope("\\" & server & "\root\sms"), New ObjectQuery("select * from SMS_ProviderLocation where ProviderForLocalSite = 'True'")).Get()
                _QueryProcessor = New WqlQueryProcessor(New ManagementScope(CStr(location("NamespacePath"))))
                Return True
            Next
            Throw New ManagementException("No SMS provider for the local site on " & server)
        End Function
    End Class

    Public Class WqlQueryProcessor
        Private ReadOnly scope As ManagementScope
        Friend Sub New(scope As ManagementScope)
            Me.scope = scope
        End Sub

        Public Function ExecuteQuery(query As String) As IResultObject
            Return New WqlResultObject(scope.Query(query))
        End Function
    End Class

End Namespace
