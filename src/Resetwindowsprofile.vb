Imports Microsoft.Win32
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.Windows.Forms.Cursor

Public Class Resetwindowsprofile

    ''' <summary>
    ''' Logs the user off if they are on strcomp, then collects the ProfileList image paths that
    ''' contain struser.
    ''' </summary>
    Public Shared Sub Resetwin(ByVal strcomp As String, ByVal struser As String)

        'Check to see if user is logged in and warn them the process will log them off.
        If UCase(Currentusr.CheckCurrentUser(strcomp)) = UCase(struser) Then

            Dim Reponse As DialogResult = MessageBox.Show(struser & " is currently logged onto " & strcomp & " would you like to log them off?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If Reponse = DialogResult.Yes Then
                Dim wmi As String = "winmgmts://" & strcomp
                For Each Process As Object In GetObject(wmi).InstancesOf("Win32_OperatingSystem")
                    ' Flag 0 asks for a logoff. A return of 0 means the request was accepted.
                    Dim returnValue As Single = Process.Win32Shutdown(0, 0)
                    Select Case returnValue
                        Case 0
                            ' Polls with no delay until no user is reported, and waits
                            ' indefinitely if one stays logged on.
                            Do Until Currentusr.CheckCurrentUser(strcomp) = "N/A"
                            Loop
                        Case Else
                    End Select
                Next
            ElseIf Reponse = DialogResult.No Then
            End If
        End If

        ' Open the subkey path.
        Dim key As RegistryKey
        key = RegistryKey.OpenRemoteBaseKey(RegistryHive.LocalMachine, strcomp)

        Dim profilelist As New List(Of String)
        Dim hkeyfound1 As RegistryKey = key.OpenSubKey("Software\Microsoft\Windows NT\currentVersion\ProfileList")


        For Each keyfold1Name In hkeyfound1.GetSubKeyNames()


            Dim hkeyfound As RegistryKey = hkeyfound1.OpenSubKey(keyfold1Name.ToString)

            ' This is a substring match, so a user name of ann also collects C:\Users\joann.
            If hkeyfound.GetValue("ProfileImagePath").ToString.Contains(struser) = True Then
                profilelist.Add(hkeyfound.GetValue("ProfileImagePath").ToString)
            End If
            hkeyfound.Close()

        Next


        hkeyfound1.Close()
    End Sub

    Public Shared Sub Windelfolder(ByVal strcomp As String, ByVal strpath As String)

        Dim movepath As String

        ' Turns a local path into an admin-share path. C:\Users\ann on PC1 becomes
        ' \\PC1\C$\Users\ann, moved to \\PC1\C$\Users\ann_old.
        movepath = "\\" & strcomp & "\" & strpath.Replace(":", "$") & "_old"
        Dim sourcepath As String = "\\" & strcomp & "\" & strpath.Replace(":", "$")

        MessageBox.Show("Moving " & strpath & " to " & strpath & "_old on " & strcomp)
        ' Moves only when the source exists and no _old folder exists, so an earlier backup is
        ' never overwritten.
        If System.IO.Directory.Exists(sourcepath) = True And System.IO.Directory.Exists(movepath) = False Then
            System.IO.Directory.Move(sourcepath, movepath)

            Dim key1 As RegistryKey = RegistryKey.OpenRemoteBaseKey(RegistryHive.LocalMachine, strcomp)
            Dim hkeyfound1 As RegistryKey = key1.OpenSubKey("Software\Microsoft\Windows NT\currentVersion\ProfileList")

            For Each keyfoldName In hkeyfound1.GetSubKeyNames()
                Dim hkeyfound As RegistryKey = hkeyfound1.OpenSubKey(keyfoldName.ToString)
                ' An exact, case-sensitive match on the local path. Deleting the key stops the
                ' account pointing at the moved folder.
                If hkeyfound.GetValue("ProfileImagePath").ToString.Equals(strpath) Then
                    hkeyfound.Close()
                    hkeyfound1.DeleteSubKeyTree(keyfoldName.ToString)
                End If

            Next

            hkeyfound1.Close()
            MessageBox.Show("Profile Path """ & strpath & """ on """ & strcomp & """ has been moved to """ & strpath & "_old"" on " & strcomp)
        Else
            MessageBox.Show("Either " & strpath & " does not exist on " & strcomp & " or there is an existing _old profile for this user, please manually compelte this task.")
        End If
    End Sub

End Class
