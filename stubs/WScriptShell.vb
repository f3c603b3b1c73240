' Stand-in for the Windows Script Host's shell object (no COM here): WScript.Shell for CreateObject, whose
' CreateShortcut reads a shortcut. Here a shortcut is a symbolic link to its program (build.sh lays one); its
' TargetPath is where the link points, read from the link itself.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

<ProgId("WScript.Shell")>
Public Class WshShell
    Public Function CreateShortcut(pathName As String) As WshShortcut
        Return New WshShortcut(Path.GetFullPath(pathName))
    End Function
End Class

Public Class WshShortcut
    <DllImport("libc")>
    Private Shared Function readlink(path As String, buffer As Byte(), size As IntPtr) As IntPtr
    End Function

    Public ReadOnly TargetPath As String

    Friend Sub New(link As String)
        Dim buffer(4095) As Byte
        Dim length = readlink(link, buffer, New IntPtr(buffer.Length)).ToInt32()
        If length < 0 Then Throw New IOException("Not a shortcut: " & link)
        ' A relative target is relative to the link's folder.
        TargetPath = Path.GetFullPath(Path.Combine(link.Remove(link.LastIndexOf("/"c) + 1), Encoding.UTF8.GetString(buffer, 0, length)))
    End Sub
End Class
