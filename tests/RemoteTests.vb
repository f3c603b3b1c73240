Imports SystemQueryTool

''' <summary>The Enter key, the remote buttons, the rdp command line and the links (jobs 2 to 6 by keyboard, 12 to 14).</summary>
Public Class RemoteTests
    Implements IDisposable

    Private ReadOnly form As NewUi = OpenMainForm()

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainForm()
    End Sub

    ''' <summary>Raises the Enter key's event on a control, on the tab that shows it.</summary>
    Private Sub PressEnter(control As Control, eventName As String, args As EventArgs)
        form.tabmain.SelectedIndex = If(control.FindForm() Is Nothing, 0, form.tabmain.SelectedIndex)
        Raise(control, eventName, args)
    End Sub

    Private Sub Type(box As Control, text As String)
        form.tabmain.SelectedIndex = 0
        box.Text = text
    End Sub

    Private Shared ReadOnly EnterDown As New KeyEventArgs(Keys.Enter)

    <Fact>
    Public Sub EnterInTheSearchBoxesSearchesAndOtherKeysDoNot()
        Type(form.tbseacompname, "PC01")
        Raise(form.tbseacompname, "KeyDown", New KeyEventArgs(Keys.A))
        Assert.Equal("Ready for Search", form.tslbl.Text)
        PressEnter(form.tbseacompname, "KeyDown", EnterDown)
        Assert.Equal("PC01", form.lblresccomnameres.Text)
        form.tbseacompname.Text = ""
        Type(form.tbseasernum, "7XK2Q53")
        PressEnter(form.tbseasernum, "KeyDown", EnterDown)
        Assert.Equal("PC02", form.lblresccomnameres.Text)
        form.tbseasernum.Text = ""
        Type(form.tbseauname, "smith")
        PressEnter(form.tbseauname, "KeyDown", EnterDown)
        Assert.Equal("PC01", form.lblresccomnameres.Text)
    End Sub

    <Fact>
    Public Sub EnterInTheDomainComboNeedsAUserNameAndEnterOnAGridRowPicksIt()
        form.tslbl.Text = ""
        PressEnter(form.cbdomlist, "KeyDown", EnterDown)
        Assert.Equal("", form.tslbl.Text)
        Type(form.tbseauname, "jones")
        PressEnter(form.cbdomlist, "KeyDown", EnterDown)
        Assert.True(form.panseamultiuser.Visible)
        form.dgseamultiuser.CurrentCell = form.dgseamultiuser.Rows(0).Cells(0)
        PressEnter(form.dgseamultiuser, "KeyDown", EnterDown)
        Assert.Equal("PC03", form.lblresccomnameres.Text)
        Type(form.tbseauname, "brown")
        form.btseasearch.PerformClick()
        form.dgseamulticomp.CurrentCell = form.dgseamulticomp.Rows(1).Cells(0)
        PressEnter(form.dgseamulticomp, "KeyPress", New KeyPressEventArgs(ControlChars.Cr))
        Assert.Equal("LT05", form.lblresccomnameres.Text)
    End Sub

    <Fact>
    Public Sub RemoteButtonsStartTheirProgramsWithTheComputer()
        Type(form.tbseacompname, "PC01")
        form.btseasearch.PerformClick()
        form.tcres.SelectedIndex = 1
        Forget()
        form.btrescrdp.PerformClick()
        Assert.Contains("mstsc.exe /v:PC01", WaitFor("mstsc.exe"))
        form.btresccon.PerformClick()
        Assert.Contains("CmRcViewer.exe PC01", WaitFor("CmRcViewer.exe"))
        Dim consolePath = Environment.GetEnvironmentVariable("SMS_ADMIN_UI_PATH")
        Environment.SetEnvironmentVariable("SMS_ADMIN_UI_PATH", Nothing)
        Try
            form.btresccon.PerformClick()
        Finally
            Environment.SetEnvironmentVariable("SMS_ADMIN_UI_PATH", consolePath)
        End Try
        Assert.Equal("You might want to install SCCM 2012 to use Remote Control", form.tslbl.Text)
        form.cbresccshare.Text = "Scans"
        form.btresccshare.PerformClick()
        Assert.Contains("Explorer.exe  \\PC01\Scans", WaitFor("Explorer.exe"))
        Assert.Equal("Connecting to \\PC01\Scans", form.tslbl.Text)
        form.btrescclicent.PerformClick()
        Assert.Equal("You might want to install SMS client Center", form.tslbl.Text)
    End Sub

    <Fact>
    Public Sub ClientCentreStartsTheProgramOfItsShortcutWithTheComputer()
        Type(form.tbseacompname, "PC01")
        form.btseasearch.PerformClick()
        form.tcres.SelectedIndex = 1
        Forget()
        Dim testDirectory = Environment.CurrentDirectory
        Environment.CurrentDirectory = IO.Path.GetDirectoryName(Environment.GetEnvironmentVariable("systemroot")) ' the program's folder: build.sh lays the shortcut there
        Try
            form.btrescclicent.PerformClick()
        Finally
            Environment.CurrentDirectory = testDirectory
        End Try
        Assert.Contains("SCCMCliCtrWPF.exe PC01", WaitFor("SCCMCliCtrWPF.exe"))
    End Sub

    <Fact>
    Public Sub FeedbackLinkAndLogoGoToTheOpener()
        Forget()
        Raise(form.LinkLabel1, "LinkClicked", New LinkLabelLinkClickedEventArgs(form.LinkLabel1.Links(0)))
        Assert.Contains("xdg-open mailto:feedback@brightline.example", WaitFor("mailto"))
        Raise(form.PictureBox1, "Click", EventArgs.Empty)
        Assert.Contains("xdg-open http://www.brightline.example", WaitFor("www"))
    End Sub

    <Theory>
    <InlineData("rdp", "JSMITH")>
    <InlineData("rdp primary", "jsmith")>
    Public Sub RdpArgumentOpensTheSignedInUsersComputerAndCloses(arguments As String, userName As String)
        Dim start As New System.Diagnostics.ProcessStartInfo("mono", "SystemQueryTool.exe " & arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory}
        start.EnvironmentVariables("USERDOMAIN") = "CORP"
        start.EnvironmentVariables("USERNAME") = userName
        Using program = System.Diagnostics.Process.Start(start)
            Dim output = program.StandardOutput.ReadToEndAsync()
            Assert.True(program.WaitForExit(60000))
            Assert.Contains("mstsc.exe /v:PC01", output.Result)
        End Using
    End Sub

    <Fact>
    Public Sub RdpWithSeveralComputersOpensThePickedOne()
        form.lblseardp.Text = "True"
        Type(form.tbseauname, "brown")
        form.btseasearch.PerformClick()
        Forget()
        form.dgseamulticomp.CurrentCell = form.dgseamulticomp.Rows(1).Cells(0)
        PressEnter(form.dgseamulticomp, "KeyPress", New KeyPressEventArgs(ControlChars.Cr))
        Assert.Contains("mstsc.exe /v:LT05", WaitFor("mstsc.exe"))
        Assert.False(form.Visible)
    End Sub
End Class
