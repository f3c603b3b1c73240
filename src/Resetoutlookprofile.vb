Imports System.Windows.Forms
Imports System.Windows.Forms.Cursor

Public Class Resetoutlookprofile

    ''' <summary>
    ''' Deletes the user's local Outlook folder on strcomp through the c$ admin share. It proceeds
    ''' without asking when Outlook isn't running for that user.
    ''' </summary>
    Public Shared Sub Resetoutlook(ByVal strcomp As String, ByVal struser As String)


        Dim proceed As Boolean = True
        Dim wmi As String = "winmgmts://" & strcomp

        
        Dim process As Object
        For Each process In GetObject(wmi).InstancesOf("win32_process")
            ' The process list isn't filtered by owner, so the offer to close Outlook is made only
            ' when struser is the user logged on.
            If UCase(process.name) = UCase("outlook.exe") And (UCase(struser) = UCase(Currentusr.CheckCurrentUser(strcomp))) Then
                Dim reponse As DialogResult = MessageBox.Show("Outlook is currently running for " & struser & " on " & strcomp & " would you like to close it for them?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If reponse = DialogResult.Yes Then
                    process.Terminate()
                    proceed = True
                    Exit For
                ElseIf reponse = DialogResult.No Then
                    proceed = False
                    Exit For
                End If
            End If
        Next


        If proceed = True Then


            If System.IO.Directory.Exists("\\" & strcomp & "\c$\users\" & struser & "\appdata\local\microsoft\outlook") Then


                System.IO.Directory.Delete("\\" & strcomp & "\c$\users\" & struser & "\appdata\local\microsoft\outlook", True)
                MessageBox.Show("Outlook Profile for " & struser & " has been reset")

            Else
                MessageBox.Show("Outlook profile for " & struser & " has not been reset as profile is in a non standard path")

            End If
        Else
            MessageBox.Show("Outlook profile for " & struser & " has not been reset")
        End If


    End Sub

End Class
