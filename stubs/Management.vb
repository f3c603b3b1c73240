' Stand-in for System.Management (WMI), which Mono leaves unimplemented: the members the program calls,
' answering WQL from the machines in estate.xml. Not the framework's code.
Imports System.Dynamic
Imports System.Text.RegularExpressions

Namespace System.Management

    Public Enum ImpersonationLevel
        Impersonate = 3
    End Enum

    Public Enum AuthenticationLevel
        Packet = 4
    End Enum

    Public Class ConnectionOptions
        Public Property Impersonation As ImpersonationLevel
        Public Property Authentication As AuthenticationLevel
    End Class

    Public Class ManagementException
        Inherits Exception
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    ''' <summary>A path such as \\PC01\root\cimv2; without a machine it is this machine.</summary>
    Public Class ManagementScope
        Friend ReadOnly Machine As String
        Friend ReadOnly NamespacePath As String

        Public Sub New(path As String, Optional options As ConnectionOptions = Nothing)
            Dim m = Regex.Match(path, "^(?:\\\\([^\\]+)\\)?(.+)$")
            Machine = If(m.Groups(1).Success, m.Groups(1).Value, ".")
            NamespacePath = m.Groups(2).Value
        End Sub

        Friend Function Query(text As String) As List(Of ManagementObject)
            Return Wql.Run(Estate.NamespaceOf(Machine, NamespacePath), text)
        End Function
    End Class

    Public Class ObjectQuery
        Public ReadOnly QueryString As String
        Public Sub New(query As String)
            QueryString = query
        End Sub
    End Class

    Public Class ManagementObjectSearcher
        Private ReadOnly scope As ManagementScope
        Private ReadOnly query As String

        Public Sub New(query As String)
            Me.New(New ManagementScope("root\cimv2"), New ObjectQuery(query))
        End Sub

        Public Sub New(scope As String, query As String)
            Me.New(New ManagementScope(scope), New ObjectQuery(query))
        End Sub

        Public Sub New(scope As ManagementScope, query As ObjectQuery)
            Me.scope = scope
            Me.query = query.QueryString
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Return New ManagementObjectCollection(scope.Query(query))
        End Function
    End Class

    Public Class ManagementObjectCollection
        Inherits ObjectModel.ReadOnlyCollection(Of ManagementObject)
        Friend Sub New(items As List(Of ManagementObject))
            MyBase.New(items)
        End Sub
    End Class

    Public Class PropertyData
        Public ReadOnly Value As Object
        Friend Sub New(value As Object)
            Me.Value = value
        End Sub
    End Class

    Public Class PropertyDataCollection
        Private ReadOnly values As Dictionary(Of String, Object)
        Friend Sub New(values As Dictionary(Of String, Object))
            Me.values = values
        End Sub

        Default Public ReadOnly Property Item(name As String) As PropertyData
            Get
                If Not values.ContainsKey(name) Then Throw New ManagementException("Not found: " & name)
                Return New PropertyData(values(name))
            End Get
        End Property
    End Class

    ''' <summary>One WMI instance (or one row of a join). Late-bound callers may also read its properties as members.</summary>
    Public Class ManagementBaseObject
        Inherits DynamicObject
        Friend ReadOnly Values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Friend Element As XElement

        Public ReadOnly Property Properties As PropertyDataCollection
            Get
                Return New PropertyDataCollection(Values)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return Properties(name).Value
            End Get
        End Property

        Public Overrides Function TryGetMember(binder As GetMemberBinder, ByRef result As Object) As Boolean
            Return Values.TryGetValue(binder.Name, result)
        End Function
    End Class

    Public Class ManagementObject
        Inherits ManagementBaseObject
    End Class

    ''' <summary>A WMI class whose static methods are answered from the method's element under its instance.</summary>
    Public Class ManagementClass
        Private ReadOnly scope As ManagementScope
        Private ReadOnly className As String

        Public Sub New(path As String, className As String, options As Object)
            scope = New ManagementScope(path)
            Me.className = className
        End Sub

        Public Function InvokeMethod(methodName As String, inParameters As ManagementBaseObject, options As Object) As ManagementBaseObject
            For Each instance In scope.Query("select * from " & className)
                Dim output = instance.Element.Elements().FirstOrDefault(Function(e) e.Name.LocalName.Equals(methodName, StringComparison.OrdinalIgnoreCase))
                If output IsNot Nothing Then Return Wql.ObjectOf(output)
            Next
            Throw New ManagementException("Invalid method " & methodName)
        End Function
    End Class

End Namespace
