Imports SystemQueryTool

''' <summary>Searches, pick grids and the Results tab (jobs 2 to 7, 10, 11), through the form's own controls.</summary>
Public Class SearchTests
    Implements IDisposable

    Private ReadOnly form As NewUi = OpenMainForm()

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainForm()
    End Sub

    Private Sub SearchUser(name As String, Optional searchType As String = Nothing)
        form.tabmain.SelectedIndex = 0
        If searchType IsNot Nothing Then form.cbseaseatype.Text = searchType
        form.tbseauname.Text = name
        form.btseasearch.PerformClick()
    End Sub

    <Fact>
    Public Sub ComputerNameGivesItsDetailsAndLiveDataWhenOnline()
        form.tbseacompname.Text = "PC01"
        form.btseasearch.PerformClick()
        Assert.Equal(1, form.tabmain.SelectedIndex)
        Assert.Equal("Search Complete", form.tslbl.Text)
        Assert.Equal("CORP\jsmith", form.lblresuunameres.Text)
        Assert.Equal("CORP.BRIGHTLINE.EXAMPLE/STAFF/SALES", form.lblresuuoures.Text)
        Assert.Equal("PC01", form.lblresccomnameres.Text)
        Assert.Equal("5CG1234ABC", form.lblrescsernumres.Text)
        Assert.Equal("EliteDesk 800 G6", form.lblrescmodres.Text)
        Assert.Equal("HP", form.lblrescmanures.Text)
        Assert.Equal("00:15:5D:01:02:03", form.lblrescmacaddres.Text)
        Assert.Equal("10.20.1.15", form.lblrescipaddres.Text)
        Assert.Equal("Microsoft Windows 10 Enterprise x64", form.lblrescosres.Text)
        Assert.Equal("CORP.BRIGHTLINE.EXAMPLE/WORKSTATIONS/SALES", form.lblrescsoures.Text)
        Assert.Equal("402204-618970-290631-553344-217481-690211-104478-331287", form.lblrescbderes.Text)
        Assert.Equal("London-HQ", form.lblrescadsiteres.Text)
        Assert.Equal("1 days 1 hours 1 minutes 1 seconds ", form.lblrescuptres.Text)
        Assert.Equal("CORP\jsmith", form.lblresccurusrres.Text)
        Assert.Equal("True", form.lblrescpendres.Text)
        Assert.Equal({"ADMIN$", "C$", "Scans"}, form.cbresccshare.Items.Cast(Of String)().ToArray())
        Assert.True(form.btrescrdp.Enabled AndAlso form.btresccon.Enabled AndAlso form.btresccshare.Enabled AndAlso form.btrescclicent.Enabled)
    End Sub

    <Fact>
    Public Sub SerialNumberFindsItsComputerAndJoinsItsAddresses()
        form.tbseasernum.Text = "PF2XYZ99"
        form.btseasearch.PerformClick()
        Assert.Equal("LT05", form.lblresccomnameres.Text)
        Assert.Equal("10.20.7.41  192.168.50.12", form.lblrescipaddres.Text)
        Assert.Equal("3C:52:82:11:22:33  3C:52:82:11:22:34", form.lblrescmacaddres.Text)
        Assert.Equal("No bitlocker key registered with Active Directory", form.lblrescbderes.Text)
        Assert.Equal("Nobody currently logged on", form.lblresccurusrres.Text)
        Assert.Equal("0 days 1 hours 0 minutes 0 seconds ", form.lblrescuptres.Text)
    End Sub

    <Fact>
    Public Sub OfflineComputerWithoutOuShowsItsContainerAndNoLiveData()
        form.tbseacompname.Text = "labpc1"
        form.btseasearch.PerformClick()
        Assert.Equal("LABPC1", form.lblresccomnameres.Text)
        Assert.Equal("LAB.BRIGHTLINE.EXAMPLE/COMPUTERS", form.lblrescsoures.Text)
        Assert.Equal("LAB.BRIGHTLINE.EXAMPLE/USERS", form.lblresuuoures.Text)
        Assert.Equal("Microsoft Windows 7 Professional x86", form.lblrescosres.Text)
        Assert.Equal("Computer offline", form.lblrescadsiteres.Text)
        Assert.Equal("Computer offline", form.lblrescuptres.Text)
        Assert.False(form.btrescrdp.Enabled OrElse form.btresccon.Enabled OrElse form.cbresccshare.Enabled)
    End Sub

    <Fact>
    Public Sub UserWithOneComputerGoesStraightToResults()
        SearchUser("smit")
        Assert.Equal("PC01", form.lblresccomnameres.Text)
        Assert.Equal("CORP\jsmith", form.lblresuunameres.Text)
    End Sub

    <Fact>
    Public Sub QuoteInAUserNameIsEscapedAndAnAccountTheDirectoryLacksSaysSo()
        SearchUser("o'neil")
        Assert.Equal("PC06", form.lblresccomnameres.Text)
        Assert.Equal("User Details not Discovered in SCCM", form.lblresuuoures.Text)
        Assert.Equal("No Access to Domain Controller", form.lblresupasexres.Text)
        Assert.Equal("No Access to Domain Controller", form.lblresupasslores.Text)
    End Sub

    <Fact>
    Public Sub UnknownUserIsReportedAndTheBoxCleared()
        SearchUser("nobody")
        Assert.Equal("Can't find user nobody in CORP Please try again", form.tslbl.Text)
        Assert.Equal("", form.tbseauname.Text)
        Assert.Equal(0, form.tabmain.SelectedIndex)
    End Sub

    <Fact>
    Public Sub UserWithSeveralComputersGivesTheComputerGridAndARowPickShowsIt()
        SearchUser("brown")
        Assert.True(form.panseamulticomp.Visible)
        Assert.Equal("Multiple computer result for CORP\mbrown", form.tslbl.Text)
        Dim rows = form.dgseamulticomp.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Take(5).Select(Function(c) c.Value))).ToArray()
        Assert.Equal({"PC02|CORP\mbrown|7XK2Q53|57|9120", "LT05|CORP\mbrown|PF2XYZ99|143|30455"}, rows)
        form.dgseamulticomp.CurrentCell = form.dgseamulticomp.Rows(1).Cells(0)
        Raise(form.dgseamulticomp, "DoubleClick", EventArgs.Empty)
        Assert.Equal("LT05", form.lblresccomnameres.Text)
    End Sub

    <Fact>
    Public Sub SeveralAccountsGiveTheUserGridAndARowPickSearchesThatAccountExactly()
        SearchUser("jones")
        Assert.True(form.panseamultiuser.Visible)
        Assert.Equal("Multiple users found please select", form.tslbl.Text)
        Assert.Equal({"CORP\AJONES", "CORP\AJONES-ADM"}, form.dgseamultiuser.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(0).Value & "\" & r.Cells(1).Value).ToArray())
        form.dgseamultiuser.CurrentCell = form.dgseamultiuser.Rows(0).Cells(0)
        Raise(form.dgseamultiuser, "DoubleClick", EventArgs.Empty)
        Assert.Equal("PC03", form.lblresccomnameres.Text)
        Assert.Equal("Password does not Expire", form.lblresupasexres.Text)
    End Sub

    <Fact>
    Public Sub PrimaryDeviceAndConsoleCountSearchTheirOwnClasses()
        SearchUser("brown", "Console Count")
        Assert.Equal({"CORP\MBROWN", "corp\MBROWN-ADM"}, form.dgseamultiuser.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(0).Value & "\" & r.Cells(1).Value).ToArray())
        form.dgseamultiuser.CurrentCell = form.dgseamultiuser.Rows(1).Cells(0)
        Raise(form.dgseamultiuser, "DoubleClick", EventArgs.Empty)
        Assert.Equal("LT05", form.lblresccomnameres.Text)
        form.tabmain.SelectedIndex = 0
        form.btseareset.PerformClick()
        SearchUser("brown", "Primary Device")
        Assert.Equal("LT05", form.lblresccomnameres.Text)
    End Sub

    <Fact>
    Public Sub CopyAllAndALabelDoubleClickPutTheResultsOnTheClipboard()
        form.tbseacompname.Text = "PC01"
        form.btseasearch.PerformClick()
        form.btrescopyall.PerformClick()
        Dim copied = Clipboard.GetText()
        Assert.Contains("Computer Name: PC01", copied)
        Assert.Contains("BitLocker Key: 402204-618970", copied)
        Assert.Contains("UserName: CORP\jsmith", copied)
        Raise(form.lblrescsernumres, "DoubleClick", EventArgs.Empty)
        Assert.Equal("5CG1234ABC", Clipboard.GetText())
        Assert.Equal("5CG1234ABC Copied to the Clipboard", form.tslbl.Text)
    End Sub

    <Fact>
    Public Sub ResetClearsTheFormAndTheSearchTabOffersItWhileAGridShows()
        form.tbseacompname.Text = "PC01"
        form.btseasearch.PerformClick()
        form.tabmain.SelectedIndex = 0
        form.btseareset.PerformClick()
        Assert.Equal("", form.lblresccomnameres.Text)
        Assert.Equal("", form.tbseauname.Text)
        Assert.False(form.btrescopyall.Enabled)
        Assert.Equal("Ready for Search", form.tslbl.Text)
        SearchUser("brown")
        form.tabmain.SelectedIndex = 0
        Dim asked = AnswerMessageBox(DialogResult.Yes, Sub() Raise(form.tabmain, "Click", EventArgs.Empty))
        Assert.Equal("Reset Search?", asked)
        Assert.True(form.pansea.Visible)
        Assert.False(form.panseamulticomp.Visible)
        Assert.Equal(0, form.dgseamulticomp.Rows.Count)
    End Sub
End Class
