Imports System.DirectoryServices.AccountManagement
Imports System.DirectoryServices
Imports System.Windows

Public Class Unlockaccount


    Public Shared Sub Unlock(ByVal struser)

        Using ctx As New PrincipalContext(ContextType.Domain)
            Using user As Principal = Principal.FindByIdentity(ctx, struser)

                ' An unknown account is ignored silently.
                If (user Is Nothing) = False Then
                    Dim de As DirectoryEntry = New DirectoryEntry("LDAP://" + user.DistinguishedName)
                    ' Setting lockoutTime to 0 clears the lockout and leaves the password
                    ' unchanged.
                    de.Properties("LockOutTime").Value = 0
                    de.CommitChanges()

                End If

            End Using
        End Using

    End Sub

End Class
