Imports System.Reflection
Imports SystemQueryTool

''' <summary>Drives the program's main form as a user does: its default instance, its controls and events.</summary>
Friend Module Ui
    ''' <summary>The main form as the program opens it: its default instance, shown, so that its Load runs.</summary>
    Function OpenMainForm(Optional beforeLoad As Action(Of NewUi) = Nothing) As NewUi
        Dim form = Global.SystemQueryTool.My.MyProject.Forms.NewUi
        If beforeLoad IsNot Nothing Then beforeLoad(form)
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Sub CloseMainForm()
        Global.SystemQueryTool.My.MyProject.Forms.NewUi.Close()
        Global.SystemQueryTool.My.MyProject.Forms.NewUi = Nothing
    End Sub

    ''' <summary>Runs action, answering the first message box it shows; returns that box's text (Nothing if none showed).</summary>
    Function AnswerMessageBox(answer As DialogResult, action As Action) As String
        Dim text As String = Nothing
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If f.GetType().Name = "MessageBoxForm" AndAlso text Is Nothing Then
                                           text = CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                           timer.Stop()
                                           f.DialogResult = answer
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Return text
    End Function

    ''' <summary>Raises a control's event the way Windows Forms does when the user acts (for events with no PerformX).</summary>
    Sub Raise(control As Control, eventName As String, args As EventArgs)
        control.GetType().GetMethod("On" & eventName, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType()}, Nothing).Invoke(control, {args})
    End Sub
End Module

''' <summary>What the stand-in programs were asked to open (test.sh points STANDIN_LOG at a file).</summary>
Friend Module StartedPrograms
    Sub Forget()
        IO.File.WriteAllText(Environment.GetEnvironmentVariable("STANDIN_LOG"), "")
    End Sub

    ''' <summary>The stand-ins' lines once one contains what is expected, or all of them after five seconds.</summary>
    Function WaitFor(expected As String) As String
        Dim lines = ""
        For i = 1 To 50
            lines = IO.File.ReadAllText(Environment.GetEnvironmentVariable("STANDIN_LOG"))
            If lines.Contains(expected) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return lines
    End Function
End Module
