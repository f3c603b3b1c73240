Imports System.Text.RegularExpressions
Imports SystemQueryTool

''' <summary>User details from the directory, Unlock Account and Reset AD Password (jobs 7 to 9).</summary>
Public Class DirectoryTests
    Implements IDisposable

    Private ReadOnly form As NewUi = OpenMainForm()

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainForm()
    End Sub

    Private Sub SearchComputer(name As String)
        form.tabmain.SelectedIndex = 0
        form.tbseacompname.Text = name
        form.btseasearch.PerformClick()
    End Sub

    <Fact>
    Public Sub UserDetailsComeFromTheDirectoryWithTheCodesOwnTextsForWhatIsMissing()
        SearchComputer("PC01")
        Assert.Equal(New Date(2027, 2, 18, 8, 30, 0).ToString(), form.lblresupasexres.Text)
        Assert.Equal("Not Locked out", form.lblresupasslores.Text)
        Assert.Equal("+44 20 7946 0101", form.lblresuphnumres.Text)
        Assert.Equal("john.smith@brightline.example", form.lblresumailres.Text)
        Assert.Equal("jsmith@corp.brightline.example", form.lblresuupnres.Text)
        Assert.Equal("\\FS01\home$\jsmith", form.lblresuhomeres.Text)
        Assert.StartsWith(form.lblresupasexres.Text & "|Not Locked out|", CheckPwd.Checkpwd("WinNT://CORP/jsmith"))
        SearchComputer("ADM01")
        Assert.Equal("No Number Listed in AD", form.lblresuphnumres.Text)
        Assert.Equal("No Email address listed in AD", form.lblresumailres.Text)
        Assert.Equal("", form.lblresuhomeres.Text)
    End Sub

    <Fact>
    Public Sub UnlockAccountClearsTheLockoutForTheNextSearch()
        SearchComputer("PC02")
        Assert.Equal("Locked out", form.lblresupasslores.Text)
        form.btresuunlck.PerformClick()
        Assert.Equal("Unlocked user account: CORP\mbrown", form.tslbl.Text)
        SearchComputer("PC02")
        Assert.Equal("Not Locked out", form.lblresupasslores.Text)
    End Sub

    <Fact>
    Public Sub ResetAdPasswordShowsARandomPasswordAndTheNextSearchANewExpiry()
        SearchComputer("LABPC1")
        Assert.Equal(New Date(2026, 10, 26, 7, 45, 0).ToString(), form.lblresupasexres.Text)
        Dim message = AnswerMessageBox(DialogResult.OK, Sub() form.btresurespwd.PerformClick())
        Dim password = Regex.Match(message, "^Password for LAB\\tlee has been reset to: (\S{16})$").Groups(1).Value
        Assert.Matches("[A-Z]", password)
        Assert.Matches("[a-z]", password)
        Assert.Matches("[2-9]", password)
        Assert.Matches("[@#$%&*!?]", password)
        SearchComputer("LABPC1")
        Assert.Equal(Date.Today.AddDays(42), CDate(form.lblresupasexres.Text).Date)
        Assert.Equal("Locked out", form.lblresupasslores.Text)
    End Sub
End Class
