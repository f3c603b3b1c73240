Imports System.Runtime.InteropServices
Imports System.DirectoryServices
Imports System.DirectoryServices.AccountManagement

Public Class CheckPwd


    ''' <summary>
    ''' Returns six fields joined by "|": expiry, lockout, phone, e-mail, UPN, home folder.
    ''' </summary>
    Public Shared Function Checkpwd(ByVal usersam As String)


     
        Dim UPN As String = ""
        Dim pwdexp As String 'Returns password Expire Date
        Dim lockedout As String 'Returns Locked out or Not Locked out
        Dim Phone As String 'Returns User Account Phone
        Dim Email As String 'Returns user Email address
        Dim hmdir As String         'Returns User Account Home Directory
        Dim user As String 'inputted username
Try
            user = usersam.Replace("WinNT://", "").Replace("/", "\")
            Dim objTrans As Object = CreateObject("NameTranslate")        'Create a name translation object.
            objTrans.Init(3, "") 'First param = 3 = ADS_NAME_TYPE_NT4    Second param is the NT Domain name, or blank if Current Domain
            objTrans.Set(3, user)   '(3) = ADS_NAME_TYPE_NT4
            Dim userDN As String = objTrans.Get(1) ' Get the account's distinguished name (1) = ADS_NAME_TYPE_1779

            Dim userEntry As New DirectoryEntry("LDAP://" + userDN)

            Email = DirectCast(userEntry.Properties("Mail").Value, String)
            UPN = DirectCast(userEntry.Properties("userPrincipalName").Value, String)

            Phone = DirectCast(userEntry.Properties("telephoneNumber").Value, String)
            Dim pc As New PrincipalContext(ContextType.Domain)
            Dim userAccount As UserPrincipal = UserPrincipal.FindByIdentity(pc, DirectCast(userEntry.Properties("userPrincipalName").Value, String))
            hmdir = userAccount.HomeDirectory
            ' The WinNT provider path needs a forward slash between domain and user.
            Dim userDir As New DirectoryEntry("WinNT://" + user.Replace("\", "/"))
            Dim aduser As ActiveDs.IADsUser = userDir.NativeObject


            If (userAccount.PasswordNeverExpires = True) Then
                pwdexp = "Password does not Expire"
            Else
                pwdexp = aduser.PasswordExpirationDate.ToString

            End If

            ' Any recorded lockout time counts as locked out; lockout duration is not checked.
            If userAccount.AccountLockoutTime Is Nothing Then
                lockedout = "Not Locked out"
            Else
                lockedout = "Locked out"
            End If

            ' Comparing a String to Nothing also matches an empty string.
            If (UPN = Nothing) Then UPN = "No UPN Listed in AD"
            If (Phone = Nothing) Then Phone = "No Number Listed in AD"
            If (Email = Nothing) Then Email = "No Email address listed in AD"

        Catch ex As Exception
            ' UPN and home folder are not reset, so they keep anything read before the failure.
            lockedout = "No Access to Domain Controller"
            Phone = "No Access to Domain Controller"
            Email = "No Access to Domain Controller"
            pwdexp = "No Access to Domain Controller"
        End Try
 

        Return pwdexp & "|" & lockedout & "|" & Phone & "|" & Email & "|" & UPN & "|" & hmdir
    End Function
   
End Class
