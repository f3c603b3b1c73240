Imports System.DirectoryServices.AccountManagement
Imports System.DirectoryServices
Imports System.Security.Cryptography
Imports System.Windows

Public Class ResetAdpwd


    ''' <summary>
    ''' Resets the password to a random 16-character value. It does nothing when no account matches
    ''' struser.
    ''' </summary>
    Public Shared Sub ResetPassword(ByVal struser)

        Using ctx As New PrincipalContext(ContextType.Domain)
            Using user As Principal = Principal.FindByIdentity(ctx, struser)

                If (user Is Nothing) = False Then
                    Dim de As DirectoryEntry = New DirectoryEntry("LDAP://" + user.DistinguishedName)
                    Dim Password As String
                    Password = GeneratePassword(16)
                    de.Invoke("SetPassword", New Object() {Password})
                    de.CommitChanges()
                    MessageBox.Show("Password for " & struser & " has been reset to: " & Password & "")


                End If

            End Using
        End Using


    End Sub

    Private Shared Function GeneratePassword(ByVal length As Integer) As String
        Dim sets As String() = {"ABCDEFGHJKLMNPQRSTUVWXYZ", "abcdefghijkmnopqrstuvwxyz", "23456789", "@#$%&*!?"}
        Dim all As String = String.Concat(sets)
        Dim chars(length - 1) As Char
        Using rng As New RNGCryptoServiceProvider()
            For i As Integer = 0 To length - 1
                ' The first four characters come one from each set, so any length of four or more
                ' holds an uppercase letter, a lowercase letter, a digit and a symbol.
                Dim pool As String = If(i < sets.Length, sets(i), all)
                chars(i) = pool.Chars(RandomIndex(rng, pool.Length))
            Next
            ' A Fisher-Yates shuffle moves those guaranteed characters to random positions.
            For i As Integer = length - 1 To 1 Step -1
                Dim j As Integer = RandomIndex(rng, i + 1)
                Dim t As Char = chars(i)
                chars(i) = chars(j)
                chars(j) = t
            Next
        End Using
        Return New String(chars)
    End Function

    Private Shared Function RandomIndex(ByVal rng As RandomNumberGenerator, ByVal max As Integer) As Integer
        Dim b(3) As Byte
        ' Values at or above limit are rejected to avoid modulo bias. For example, max 8 gives
        ' limit 4294967288, an exact multiple of 8.
        Dim limit As UInteger = UInteger.MaxValue - (UInteger.MaxValue Mod CUInt(max))
        Dim v As UInteger
        Do
            rng.GetBytes(b)
            v = BitConverter.ToUInt32(b, 0)
        Loop While v >= limit
        Return CInt(v Mod CUInt(max))
    End Function

End Class
