Imports SystemQueryTool

Public Class StartTests
    <Fact>
    Public Sub LoadFillsTheDomainsThatTheSiteAndTheDnsSuffixOrderShare()
        Dim form = OpenMainForm()
        Try
            Assert.Equal({"CORP", "LAB"}, form.cbdomlist.Items.Cast(Of String)().ToArray())
            Assert.Equal("CORP", form.cbdomlist.Text)
            Assert.Equal("Last User Logon", form.cbseaseatype.Text)
            Assert.Equal("Ready for Search", form.tslbl.Text)
        Finally
            CloseMainForm()
        End Try
    End Sub

    <Fact>
    Public Sub AnUnreachableSiteLeavesOnlyTheUsersOwnDomain()
        Dim form As NewUi = Nothing
        Dim message = AnswerMessageBox(DialogResult.OK, Sub() form = OpenMainForm(Sub(f) f.lblsmsproviderserver.Text = "GONE01"))
        Try
            Assert.Contains("GONE01", message)
            Assert.Equal({Environment.GetEnvironmentVariable("USERDOMAIN")}, form.cbdomlist.Items.Cast(Of String)().ToArray())
            Assert.Equal("Ready for Search", form.tslbl.Text)
        Finally
            CloseMainForm()
        End Try
    End Sub
End Class
