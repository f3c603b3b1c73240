' Part of the host stand-ins (see README.md): the stand-in world of estate.xml, and a small WQL engine
' that answers queries from one of its WMI namespaces. Changes made during a run stay in memory only.
Imports System.IO
Imports System.Management
Imports System.Text.RegularExpressions

Friend Module Estate
    Private loaded As XDocument

    Friend ReadOnly Property Document As XDocument
        Get
            If loaded Is Nothing Then loaded = XDocument.Load(Path.Combine(Path.GetDirectoryName(GetType(Estate).Assembly.Location), "estate.xml"))
            Return loaded
        End Get
    End Property

    ''' <summary>A machine's WMI namespace; "." and this host's own name mean the local machine.</summary>
    Friend Function NamespaceOf(machine As String, namespacePath As String) As XElement
        If machine = "" OrElse machine.Equals("localhost", StringComparison.OrdinalIgnoreCase) OrElse machine.Equals(Net.Dns.GetHostName(), StringComparison.OrdinalIgnoreCase) Then machine = "."
        Dim host = Document.Root.Elements("host").FirstOrDefault(Function(h) CStr(h.@name).Equals(machine, StringComparison.OrdinalIgnoreCase))
        If host Is Nothing Then Throw New ManagementException("The RPC server is unavailable: " & machine)
        Dim ns = host.Elements("namespace").FirstOrDefault(Function(n) CStr(n.@path).Equals(namespacePath, StringComparison.OrdinalIgnoreCase))
        If ns Is Nothing Then Throw New ManagementException("Invalid namespace " & namespacePath)
        Return ns
    End Function
End Module

Friend Module Wql
    Private ReadOnly Shape As New Regex("^\s*select\s+(distinct\s+)?(.+?)\s+from\s+(\w+)(.*?)(?:\s+where\s+(.*))?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
    Private ReadOnly JoinPart As New Regex("(full\s+)?join\s+(\w+)\s+on\s+([\w.]+)\s*=\s*([\w.]+)", RegexOptions.IgnoreCase)
    Private ReadOnly Condition As New Regex("([\w.]+)\s*(=|like)\s*('(?:[^'\\]|\\.)*'|[^\s']+)", RegexOptions.IgnoreCase)

    ''' <summary>An instance's properties: attributes are scalars, an element of &lt;v&gt; items an array.</summary>
    Friend Function ObjectOf(element As XElement) As ManagementObject
        Dim result As New ManagementObject With {.Element = element}
        For Each a In element.Attributes()
            result.Values(a.Name.LocalName) = a.Value
        Next
        For Each e In element.Elements().Where(Function(x) Not x.HasAttributes)
            result.Values(e.Name.LocalName) = e.Elements("v").Select(Function(v) v.Value).ToArray()
        Next
        Return result
    End Function

    ''' <summary>
    ''' Runs select [distinct] */properties from Class [[full] join Class on A.p = B.p]... [where p =|like 'v' [and ...]].
    ''' A join gives rows whose properties are named after the classes and hold their objects.
    ''' </summary>
    Friend Function Run(ns As XElement, query As String) As List(Of ManagementObject)
        Dim m = Shape.Match(query)
        If Not m.Success Then Throw New ManagementException("Invalid query " & query)
        Dim classes As New List(Of String) From {m.Groups(3).Value}
        Dim rows = InstancesOf(ns, classes(0)).Select(Function(i) New Dictionary(Of String, ManagementObject)(StringComparer.OrdinalIgnoreCase) From {{classes(0), i}}).ToList()
        For Each j As Match In JoinPart.Matches(m.Groups(4).Value)
            Dim joined = j.Groups(2).Value, leftKey = j.Groups(3).Value, rightKey = j.Groups(4).Value
            classes.Add(joined)
            Dim unmatched = InstancesOf(ns, joined)
            Dim nextRows As New List(Of Dictionary(Of String, ManagementObject))
            For Each row In rows
                Dim matches = unmatched.Where(Function(i) Same(ValueIn(row, classes, leftKey, joined, i), ValueIn(row, classes, rightKey, joined, i))).ToList()
                For Each i In matches
                    nextRows.Add(New Dictionary(Of String, ManagementObject)(row, StringComparer.OrdinalIgnoreCase) From {{joined, i}})
                Next
                If matches.Count = 0 AndAlso j.Groups(1).Success Then nextRows.Add(New Dictionary(Of String, ManagementObject)(row, StringComparer.OrdinalIgnoreCase) From {{joined, Nothing}})
            Next
            If j.Groups(1).Success Then
                Dim used = nextRows.Select(Function(r) r(joined)).ToList()
                nextRows.AddRange(unmatched.Where(Function(i) Not used.Contains(i)).Select(Function(i) New Dictionary(Of String, ManagementObject)(StringComparer.OrdinalIgnoreCase) From {{joined, i}}))
            End If
            rows = nextRows
        Next
        If m.Groups(5).Success Then
            For Each c As Match In Condition.Matches(m.Groups(5).Value)
                Dim name = c.Groups(1).Value, isLike = c.Groups(2).Value.Equals("like", StringComparison.OrdinalIgnoreCase)
                Dim literal = Regex.Replace(c.Groups(3).Value.Trim("'"c), "\\(.)", "$1")
                Dim pattern = "^" & Regex.Escape(literal).Replace("%", ".*").Replace("_", ".") & "$"
                rows = rows.Where(Function(r)
                                      Dim v = ValueIn(r, classes, name, Nothing, Nothing)
                                      Return If(isLike, v IsNot Nothing AndAlso Regex.IsMatch(v.ToString(), pattern, RegexOptions.IgnoreCase Or RegexOptions.Singleline), Same(v, literal))
                                  End Function).ToList()
            Next
        End If
        Dim results As New List(Of ManagementObject)
        Dim selected = m.Groups(2).Value.Trim()
        For Each row In rows
            Dim result As ManagementObject
            If selected = "*" AndAlso classes.Count = 1 Then
                result = row(classes(0))
            ElseIf selected = "*" Then
                result = New ManagementObject()
                For Each c In classes
                    result.Values(c) = If(row.ContainsKey(c), row(c), Nothing)
                Next
            Else
                result = New ManagementObject()
                For Each p In selected.Split(","c).Select(Function(s) s.Trim())
                    result.Values(p) = ValueIn(row, classes, p, Nothing, Nothing)
                Next
                If m.Groups(1).Success AndAlso results.Any(Function(r) r.Values.Keys.All(Function(k) Same(r.Values(k), result.Values(k)))) Then Continue For
            End If
            results.Add(result)
        Next
        Return results
    End Function

    Private Function InstancesOf(ns As XElement, className As String) As List(Of ManagementObject)
        Return ns.Elements().Where(Function(e) e.Name.LocalName.Equals(className, StringComparison.OrdinalIgnoreCase)).Select(AddressOf ObjectOf).ToList()
    End Function

    ''' <summary>Class.property from the row (or the candidate of the class being joined); a bare name from the first class that has it.</summary>
    Private Function ValueIn(row As Dictionary(Of String, ManagementObject), classes As List(Of String), name As String, candidateClass As String, candidate As ManagementObject) As Object
        Dim dot = name.IndexOf("."c)
        If dot >= 0 Then
            Dim owner = name.Substring(0, dot), prop = name.Substring(dot + 1)
            Dim o = If(owner.Equals(candidateClass, StringComparison.OrdinalIgnoreCase), candidate, If(row.ContainsKey(owner), row(owner), Nothing))
            Return If(o IsNot Nothing AndAlso o.Values.ContainsKey(prop), o.Values(prop), Nothing)
        End If
        For Each c In classes
            If row.ContainsKey(c) AndAlso row(c) IsNot Nothing AndAlso row(c).Values.ContainsKey(name) Then Return row(c).Values(name)
        Next
        Return Nothing
    End Function

    Private Function Same(a As Object, b As Object) As Boolean
        Return a IsNot Nothing AndAlso b IsNot Nothing AndAlso String.Equals(a.ToString(), b.ToString(), StringComparison.OrdinalIgnoreCase)
    End Function
End Module
