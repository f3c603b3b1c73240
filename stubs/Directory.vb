' Stand-in for Active Directory's client libraries (System.DirectoryServices, ...AccountManagement, ActiveDs and the
' NameTranslate COM object), which Mono lacks: the members the program calls, over the <directory> entries of
' estate.xml. Changes (unlock, password reset) last for the run.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Friend Module DirectoryData
    Friend ReadOnly Property Entries As IEnumerable(Of XElement)
        Get
            Return Estate.Document.Root.Element("directory").Elements("entry")
        End Get
    End Property

    Friend Function ByDn(dn As String) As XElement
        Return Entries.FirstOrDefault(Function(e) CStr(e.@dn).Equals(dn, StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>DOMAIN\account: the domain entry whose netbios name is DOMAIN, then the account below it.</summary>
    Friend Function ByNt4Name(nt4 As String) As XElement
        Dim parts = nt4.Split("\"c)
        If parts.Length <> 2 Then Return Nothing
        Dim domain = Entries.FirstOrDefault(Function(e) Same(e, "netbios", parts(0)))
        If domain Is Nothing Then Return Nothing
        Return Entries.FirstOrDefault(Function(e) Same(e, "sAMAccountName", parts(1)) AndAlso CStr(e.@dn).EndsWith("," & domain.@dn, StringComparison.OrdinalIgnoreCase))
    End Function

    Friend Function Attribute(entry As XElement, name As String) As XAttribute
        Return entry.Attributes().FirstOrDefault(Function(a) a.Name.LocalName.Equals(name, StringComparison.OrdinalIgnoreCase))
    End Function

    Friend Function Same(entry As XElement, name As String, value As String) As Boolean
        Dim a = Attribute(entry, name)
        Return a IsNot Nothing AndAlso a.Value.Equals(value, StringComparison.OrdinalIgnoreCase)
    End Function

    Friend Function Missing(path As String) As COMException
        Return New COMException("There is no such object on the server: " & path, &H80072030)
    End Function

    ''' <summary>pwdLastSet plus the maxPwdAge (days) of the domain entry above the account.</summary>
    Friend Function PasswordExpires(entry As XElement) As Date
        Dim domain = Entries.First(Function(e) Attribute(e, "maxPwdAge") IsNot Nothing AndAlso CStr(entry.@dn).EndsWith("," & e.@dn, StringComparison.OrdinalIgnoreCase))
        Return CDate(Attribute(entry, "pwdLastSet").Value).AddDays(CDbl(Attribute(domain, "maxPwdAge").Value))
    End Function
End Module

Namespace System.DirectoryServices

    Public Enum SearchScope
        Base = 0
        OneLevel = 1
        Subtree = 2
    End Enum

    Public Class PropertyValueCollection
        Private ReadOnly owner As DirectoryEntry
        Private ReadOnly name As String
        Friend Sub New(owner As DirectoryEntry, name As String)
            Me.owner = owner
            Me.name = name
        End Sub

        Public Property Value As Object
            Get
                If owner.Pending.ContainsKey(name) Then Return owner.Pending(name)
                Dim a = DirectoryData.Attribute(owner.Entry, name)
                Return If(a Is Nothing, Nothing, a.Value)
            End Get
            Set(value As Object)
                owner.Pending(name) = value
            End Set
        End Property
    End Class

    ''' <summary>LDAP://distinguished-name or WinNT://DOMAIN/account; bound when first used, as ADSI does.</summary>
    Public Class DirectoryEntry
        Private ReadOnly path As String
        Friend ReadOnly Pending As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Public Sub New(path As String)
            Me.path = path
        End Sub

        Friend ReadOnly Property Entry As XElement
            Get
                Dim m = Regex.Match(path, "^(LDAP|WinNT)://(.+)$")
                Dim found = If(Not m.Success, Nothing, If(m.Groups(1).Value = "LDAP", DirectoryData.ByDn(m.Groups(2).Value), DirectoryData.ByNt4Name(m.Groups(2).Value.Replace("/", "\"))))
                If found Is Nothing Then Throw DirectoryData.Missing(path)
                Return found
            End Get
        End Property

        Public ReadOnly Property Properties(name As String) As PropertyValueCollection
            Get
                Return New PropertyValueCollection(Me, name)
            End Get
        End Property

        Public Sub CommitChanges()
            Dim target = Entry
            For Each change In Pending
                target.SetAttributeValue(If(DirectoryData.Attribute(target, change.Key)?.Name, XName.Get(change.Key)), change.Value)
            Next
            Pending.Clear()
        End Sub

        ''' <summary>SetPassword takes effect at once and starts a new password age.</summary>
        Public Function Invoke(methodName As String, ParamArray args As Object()) As Object
            If methodName <> "SetPassword" Then Throw New COMException("Unknown name " & methodName, &H80020006)
            Entry.SetAttributeValue("pwdLastSet", Now.ToString("s"))
            Return Nothing
        End Function

        Public ReadOnly Property NativeObject As Object
            Get
                Return New ActiveDs.ADsUser(Entry)
            End Get
        End Property
    End Class

    Public Class DirectorySearcher
        Public Property SearchRoot As DirectoryEntry
        Public Property Filter As String
        Public Property SearchScope As SearchScope = SearchScope.Subtree
        Public Property PageSize As Integer

        ''' <summary>Entries under SearchRoot that have every (attribute=value) of the filter.</summary>
        Public Function FindAll() As SearchResultCollection
            Dim rootDn As String = SearchRoot.Entry.@dn
            Dim terms = Regex.Matches(Filter, "\(([^()&|!=]+)=([^()]*)\)").Cast(Of Match)().ToList()
            Dim found = DirectoryData.Entries.Where(Function(e)
                                                        Dim dn As String = e.@dn
                                                        Dim inScope = dn.Equals(rootDn, StringComparison.OrdinalIgnoreCase) OrElse
                                                            (SearchScope <> SearchScope.Base AndAlso dn.EndsWith("," & rootDn, StringComparison.OrdinalIgnoreCase) AndAlso
                                                             (SearchScope = SearchScope.Subtree OrElse Not dn.Substring(0, dn.Length - rootDn.Length - 1).Contains("=")))
                                                        Return inScope AndAlso terms.All(Function(t) DirectoryData.Same(e, t.Groups(1).Value, t.Groups(2).Value))
                                                    End Function)
            Return New SearchResultCollection(found.Select(Function(e) New SearchResult(e)).ToList())
        End Function
    End Class

    Public Class SearchResultCollection
        Inherits ObjectModel.ReadOnlyCollection(Of SearchResult)
        Friend Sub New(results As List(Of SearchResult))
            MyBase.New(results)
        End Sub
    End Class

    Public Class SearchResult
        Public ReadOnly Properties As ResultPropertyCollection
        Friend Sub New(entry As XElement)
            Properties = New ResultPropertyCollection(entry)
        End Sub
    End Class

    Public Class ResultPropertyCollection
        Private ReadOnly entry As XElement
        Friend Sub New(entry As XElement)
            Me.entry = entry
        End Sub

        Public Function Contains(name As String) As Boolean
            Return DirectoryData.Attribute(entry, name) IsNot Nothing OrElse name.Equals("distinguishedname", StringComparison.OrdinalIgnoreCase)
        End Function

        Default Public ReadOnly Property Item(name As String) As Object()
            Get
                Dim a = DirectoryData.Attribute(entry, If(name.Equals("distinguishedname", StringComparison.OrdinalIgnoreCase), "dn", name))
                Return If(a Is Nothing, New Object() {}, New Object() {a.Value})
            End Get
        End Property
    End Class

End Namespace

Namespace System.DirectoryServices.AccountManagement

    Public Enum ContextType
        Domain = 1
    End Enum

    Public Class PrincipalContext
        Implements IDisposable
        Public Sub New(contextType As ContextType)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class Principal
        Implements IDisposable
        Protected ReadOnly Entry As XElement

        Friend Sub New(entry As XElement)
            Me.Entry = entry
        End Sub

        ''' <summary>An account by DOMAIN\name, user principal name or distinguished name; Nothing when unknown.</summary>
        Public Shared Function FindByIdentity(context As PrincipalContext, identityValue As String) As Principal
            Dim found = If(DirectoryData.ByNt4Name(identityValue), DirectoryData.Entries.FirstOrDefault(Function(e) DirectoryData.Same(e, "userPrincipalName", identityValue) OrElse DirectoryData.Same(e, "dn", identityValue)))
            Return If(found Is Nothing, Nothing, New UserPrincipal(found))
        End Function

        Public ReadOnly Property DistinguishedName As String
            Get
                Return Entry.@dn
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class UserPrincipal
        Inherits Principal
        Friend Sub New(entry As XElement)
            MyBase.New(entry)
        End Sub

        Public ReadOnly Property HomeDirectory As String
            Get
                Return Entry.@homeDirectory
            End Get
        End Property

        Public ReadOnly Property PasswordNeverExpires As Boolean
            Get
                Return DirectoryData.Same(Entry, "passwordNeverExpires", "True")
            End Get
        End Property

        ''' <summary>lockoutTime 0 (or none) means not locked out.</summary>
        Public ReadOnly Property AccountLockoutTime As Date?
            Get
                Dim a = DirectoryData.Attribute(Entry, "lockoutTime")
                If a Is Nothing OrElse a.Value = "0" Then Return Nothing
                Return CDate(a.Value)
            End Get
        End Property
    End Class

End Namespace

Namespace ActiveDs

    Public Interface IADsUser
        ReadOnly Property PasswordExpirationDate As Date
    End Interface

    Public Class ADsUser
        Implements IADsUser
        Private ReadOnly entry As XElement
        Friend Sub New(entry As XElement)
            Me.entry = entry
        End Sub

        Public ReadOnly Property PasswordExpirationDate As Date Implements IADsUser.PasswordExpirationDate
            Get
                Return DirectoryData.PasswordExpires(entry)
            End Get
        End Property
    End Class

    ''' <summary>Translates an NT4 name (DOMAIN\account) to the account's distinguished name.</summary>
    <ProgId("NameTranslate")>
    Public Class NameTranslate
        Private found As XElement

        Public Sub Init(initType As Integer, bindName As String)
        End Sub

        Public Sub [Set](formatType As Integer, name As String)
            found = DirectoryData.ByNt4Name(name)
            If found Is Nothing Then Throw New COMException("Name translation: could not find the name " & name, &H80072116)
        End Sub

        Public Function [Get](formatType As Integer) As String
            Return found.@dn
        End Function
    End Class

End Namespace
