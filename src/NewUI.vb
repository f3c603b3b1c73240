' Drives a lookup form that finds a computer and its user, shows their details on result tabs and
' launches admin tools against the found computer. Each search handler, whether a button, an Enter
' key or a pick from a multi-result grid, passes the connection from ConnectSmsProvider.Connect to
' Getcomsys, CheckSerialNum or CheckUserName. Sinfillform then turns pipe-delimited records into
' label text. The hidden label lblseardp holds the command-line remote-session flag as "True" or
' "False" and is passed to every search. The result labels are the only store of the found names,
' so the action buttons and clipboard copies read them back. Resetform depends on the domain and
' search-type combos already having items.
Imports System.Collections.ObjectModel
Imports System.Management
Imports System.IO
Public Class NewUi

    ''' <summary>
    ''' Runs once at startup and picks one of two modes. In remote-session mode it searches at once
    ''' for the signed-in account. Otherwise it fills the domain list and resets the form for manual
    ''' entry.
    ''' </summary>
    Private Sub NewUI_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim parg As ReadOnlyCollection(Of String) = My.Application.CommandLineArgs
        Dim rdpud As Boolean = False
        Dim rdpPrimary As Boolean = False
        Dim rdpdo As String = Nothing
        Dim rdpun As String = Nothing
        If parg.Count > 0 Then
            For argindex As Integer = 0 To parg.Count - 1
                ' The match is a case-insensitive substring test, so "/rdp", "-RDP" or "myrdp" all
                ' count. One argument such as "rdpprimary" sets both flags.
                If UCase(parg(argindex)).Contains("RDP") Then
                    rdpud = True
                    ' Uses the domain and user name of the account running the tool, so the search
                    ' targets whoever launched it.
                    rdpdo = Environment.GetEnvironmentVariable("USERDOMAIN").ToString
                    rdpun = Environment.GetEnvironmentVariable("USERNAME").ToString
                End If
                If UCase(parg(argindex)).Contains("PRIMARY") Then
                    rdpPrimary = True
                End If
            Next
        End If
        ' The Boolean is stored as its text, "True" or "False". The search calls below read it
        ' back from this label as their session flag.
        lblseardp.Text = rdpud
        If rdpPrimary = True Then
            cbseaseatype.Text = "Primary Device"
        Else
            cbseaseatype.Text = "Last User Logon"
        End If
        ' In remote-session mode Resetform is not run, so the form keeps its designer defaults
        ' apart from the search type set above.
        If rdpud = True Then
            CheckUserName.Checkusername(ConnectSmsProvider.Connect, rdpun, rdpdo, False, rdpud, cbseaseatype.Text.ToString)
        Else
            Try
                ' In Visual Basic a string compares equal to Nothing when it is Nothing or empty,
                ' so this filter drops both null and blank domain names.
                For Each domitem As String In Getdoms().Where(Function(item1) Not item1 = Nothing)
                    cbdomlist.Items.Add(domitem)
                Next
                Resetform()
            Catch ex As Exception
                ' The fallback gives the list at least one entry. Resetform selects index 0, which
                ' would throw on an empty list.
                cbdomlist.Items.Add(Environment.GetEnvironmentVariable("USERDOMAIN"))
                Resetform()
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Makes a value usable inside a single-quoted WQL string literal. Backslashes are doubled
    ''' first, and then quotes are escaped. In the other order, the backslash added before a quote
    ''' would itself be doubled. Example: O'Neil\PC becomes O\'Neil\\PC.
    ''' </summary>
    Private Shared Function EscapeWql(ByVal value As String) As String
        Return value.Replace("\", "\\").Replace("'", "\'")
    End Function

    ''' <summary>
    ''' Only the first non-empty box is used, in the order computer name, serial number, user name.
    ''' Text typed in a later box is ignored while an earlier one has text.
    ''' </summary>
    Private Sub btseasearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btseasearch.Click
        If Not tbseacompname.Text = "" Then
            tslbl.Text = "Searching for " & tbseacompname.Text
            Getcomsys(ConnectSmsProvider.Connect, "Name = '" & EscapeWql(tbseacompname.Text) & "'", lblseardp.Text)
        ElseIf Not tbseasernum.Text = "" Then
            tslbl.Text = "Searching for " & tbseasernum.Text
            CheckSerialNum.Checkserialnum(ConnectSmsProvider.Connect, tbseasernum.Text, lblseardp.Text)
        ElseIf Not tbseauname.Text = "" Then
            tslbl.Text = "Searching for " & tbseauname.Text & " in " & cbdomlist.Text & " Domain"
            CheckUserName.Checkusername(ConnectSmsProvider.Connect, tbseauname.Text, cbdomlist.Text.ToString, True, lblseardp.Text, cbseaseatype.Text.ToString)
        End If
    End Sub
    ''' <summary>
    ''' Unlike the domain combo's Enter handler, this one searches even when the user name box is
    ''' empty.
    ''' </summary>
    Private Sub tbseauname_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbseauname.KeyDown
        If e.KeyCode = Keys.Enter Then
            tslbl.Text = "Searching for " & tbseauname.Text & " in " & cbdomlist.Text & " Domain"
            CheckUserName.Checkusername(ConnectSmsProvider.Connect, tbseauname.Text, cbdomlist.Text.ToString, True, lblseardp.Text, cbseaseatype.Text.ToString)
        End If
    End Sub
    ''' <summary>
    ''' Leaves the multi-computer list and searches by the value of the first selected cell, escaped
    ''' into the same name filter the typed search builds.
    ''' </summary>
    Private Sub dgseamulticomp_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles dgseamulticomp.DoubleClick
        panseamulticomp.Visible = False
        pansea.Visible = True
        tslbl.Text = "Searching for " & dgseamulticomp.SelectedCells(0).Value.ToString
        Getcomsys(ConnectSmsProvider.Connect, "Name = '" & EscapeWql(dgseamulticomp.SelectedCells(0).Value.ToString) & "'", lblseardp.Text)
    End Sub
    ''' <summary>
    ''' Same pick as the double-click handler, triggered by the Enter key through its
    ''' carriage-return character.
    ''' </summary>
    Private Sub dgseamulticomp_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles dgseamulticomp.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            panseamulticomp.Visible = False
            pansea.Visible = True
            tslbl.Text = "Searching for " & dgseamulticomp.SelectedCells(0).Value.ToString
            Getcomsys(ConnectSmsProvider.Connect, "Name = '" & EscapeWql(dgseamulticomp.SelectedCells(0).Value.ToString) & "'", lblseardp.Text)
        End If
    End Sub
    Public Sub Sinfillform(ByVal objcompinfo As List(Of String))
        For Each objname In objcompinfo
            tslbl.Text = "Results populating, Please Wait."
            Dim objresult = Split(objname.ToString, "|")
            If Not objresult(0).ToString = "" Then

                ' The user field must contain a backslash. Index 1 of the split is the account and
                ' index 0 the domain, and a bare name without one would throw here.
                tbseauname.Text = Split(objresult(0).ToString, "\")(1).ToString
                cbdomlist.Text = Split(objresult(0).ToString, "\")(0).ToString
                lblresuunameres.Text = objresult(0).ToString
                ' Only the first pipe field of the GetUser result is shown, as the user's OU.
                Dim objuserinfo = Split(GetUserOU.GetUser(objresult(0).ToString, ConnectSmsProvider.Connect), "|")
                lblresuuoures.Text = objuserinfo(0).ToString
                ' The result must split into at least six fields. In order they fill expiry,
                ' lockout status, phone, mail, UPN and home directory.
                Dim objpwdinfo = Split(CheckPwd.Checkpwd(objresult(0).ToString), "|")
                lblresupasexres.Text = objpwdinfo(0).ToString
                lblresupasslores.Text = objpwdinfo(1).ToString
                lblresuphnumres.Text = objpwdinfo(2).ToString
                lblresumailres.Text = objpwdinfo(3).ToString
                lblresuupnres.Text = objpwdinfo(4).ToString
                lblresuhomeres.Text = objpwdinfo(5).ToString
                btresurespwd.Enabled = True
                btresuunlck.Enabled = True
                tcres.SelectTab(0)
            Else
                lblresuunameres.Text = "No User found for Computer"
                lblresuuoures.Text = "No User found for Computer"
                lblresupasexres.Text = "No User found for Computer"
                lblresupasslores.Text = "No User found for Computer"
                lblresuphnumres.Text = "No User found for Computer"
                lblresumailres.Text = "No User found for Computer"
                lblresuupnres.Text = "No User found for Computer"
                lblresuhomeres.Text = "No User found for Computer"
                btresurespwd.Enabled = False
                btresuunlck.Enabled = False
                tcres.SelectTab(1)
            End If
            If objresult(1).ToString = "" Then
                lblresccomnameres.Text = "No Computer Found"
            Else
                lblresccomnameres.Text = objresult(1).ToString
            End If
            If objresult(2).ToString = "" Then
                lblrescsernumres.Text = "No Serial Number found"
            Else
                lblrescsernumres.Text = objresult(2).ToString
            End If
            If objresult(3).ToString = "" Then
                lblrescmodres.Text = "No Model found"
            Else
                lblrescmodres.Text = objresult(3).ToString
            End If
            If objresult(4).ToString = "" Then
                lblrescmacaddres.Text = "No MAC Address found"
            Else
                lblrescmacaddres.Text = objresult(4).ToString
            End If
            ' Comparing with Nothing is also true for an empty string, so these checks behave like
            ' the empty-string checks above them.
            If objresult(6).ToString = Nothing Then
                lblrescbderes.Text = "No BitLocker Key Found"
            Else
                ' The directory path from field 6 is turned into an LDAP path, and the
                ' recovery-key text found under it is shown.
                lblrescbderes.Text = ReturnRecoveryKey("LDAP://" & objresult(6).ToString)
            End If
            If objresult(7).ToString = Nothing Then
                lblrescipaddres.Text = "No IP Address found"
            Else
                lblrescipaddres.Text = Trim(objresult(7).ToString)
            End If
            If objresult(8).ToString = Nothing Then
                lblrescmanures.Text = "No Manufacture found"
            Else
                lblrescmanures.Text = objresult(8).ToString
            End If
            If objresult(9).ToString() = Nothing Then
                lblrescsoures.Text = "No System OU Found"
            Else
                lblrescsoures.Text = objresult(9).ToString
            End If
            If objresult(10).ToString = Nothing Then
                lblrescosres.Text = "OS Version not found"
            Else
                lblrescosres.Text = objresult(10).ToString
            End If
            ' Live queries to the computer run only when it answers a ping. They fill AD site,
            ' uptime, current user, pending reboot and shares, and the connect buttons follow the
            ' same test. When it is offline, those labels say so and the tools stay disabled.
            If Ping.PingComputer(objresult(1).ToString) Then
                btrescclicent.Enabled = True
                btresccon.Enabled = True
                btresccshare.Enabled = True
                btrescrdp.Enabled = True
                lblrescadsiteres.Text = GetADSite.GetAdSite(objresult(1).ToString)
                lblrescuptres.Text = GetUptime.getuptime(objresult(1).ToString)
                lblresccurusrres.Text = Currentusr.CheckCurrentUser(objresult(1).ToString)

                lblrescpendres.Text = PendingReboot.Reboot(objresult(1).ToString)
                ' The combo is cleared first, so only this computer's shares are offered.
                cbresccshare.Items.Clear()
                For Each sharesitem As String In GetShares.GetShareList(objresult(1).ToString).Where(Function(item1) Not item1 = Nothing)
                    cbresccshare.Items.Add(sharesitem)
                Next
                cbresccshare.Enabled = True
            Else
                btrescclicent.Enabled = False
                btresccon.Enabled = False
                btresccshare.Enabled = False
                btrescrdp.Enabled = False
                cbresccshare.Enabled = False
                lblrescadsiteres.Text = "Computer offline"
                lblrescuptres.Text = "Computer offline"
                lblresccurusrres.Text = "Computer offline"
                lblrescpendres.Text = "Computer offline"
            End If
            ' Switches to the results tab and enables copy-all once the labels hold a result.
            tabmain.SelectTab(1)
            btrescopyall.Enabled = True
            tslbl.Text = "Search Complete"


        Next
    End Sub
    Private Sub btresccon_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btresccon.Click
        ' Requires the SMS_ADMIN_UI_PATH variable set by the console install. Without it, or without
        ' the viewer under that path, the install hint shows.
        Dim str = Environment.GetEnvironmentVariable("SMS_ADMIN_UI_PATH")
        ' The viewer receives the computer name from the results label as its only argument. It
        ' starts minimized with focus, and the form does not wait for it.
        If System.IO.File.Exists(str & "\CmRcViewer.exe") Then
            Shell(Environment.GetEnvironmentVariable("SMS_ADMIN_UI_PATH").ToString & "\CmRcViewer.exe " & lblresccomnameres.Text, AppWinStyle.MinimizedFocus, False)
        Else
            tslbl.Text = "You might want to install SCCM 2012 to use Remote Control"
        End If
    End Sub
    ''' <summary>
    ''' Looks for the client tool in three places in turn: a Start Menu shortcut, a public desktop
    ''' shortcut, then an application reference on the user's desktop. If none exists, only a status
    ''' hint is shown.
    ''' </summary>
    Private Sub btrescclicent_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btrescclicent.Click
        Dim startInfo As New ProcessStartInfo
        If System.IO.File.Exists("C:\ProgramData\Microsoft\Windows\Start Menu\Programs\Client Center for Configuration Manager 2012.lnk") Then
            ' On major version 6 or later the runas verb asks for elevation. That verb only takes
            ' effect because UseShellExecute is set to True below.
            If System.Environment.OSVersion.Version.Major >= 6 Then ' Windows Vista or higher
                startInfo.Verb = "runas"
            Else ' No need to prompt the user as they already are the administrator.
            End If
            Dim objShell, objSC
            ' The late-bound shell object resolves the .lnk file to its target path, so the
            ' executable itself is started with the computer name as its argument.
            objShell = CreateObject("WScript.Shell")
            objSC = objShell.CreateShortcut("C:\ProgramData\Microsoft\Windows\Start Menu\Programs\Client Center for Configuration Manager 2012.lnk")
            startInfo.FileName = objSC.TargetPath
            startInfo.Arguments = lblresccomnameres.Text
            startInfo.WindowStyle = ProcessWindowStyle.Normal
            startInfo.UseShellExecute = True

            Process.Start(startInfo)

        ElseIf System.IO.File.Exists("C:\Users\Public\Desktop\Client Center for Configuration Manager 2012.lnk") Then
            If System.Environment.OSVersion.Version.Major >= 6 Then ' Windows Vista or higher
                startInfo.Verb = "runas"
            Else ' No need to prompt the user as they already are the administrator.
            End If
            Dim objShell, objSC
            objShell = CreateObject("WScript.Shell")
            objSC = objShell.CreateShortcut("C:\Users\Public\Desktop\Client Center for Configuration Manager 2012.lnk")
            startInfo.FileName = objSC.TargetPath
            startInfo.Arguments = lblresccomnameres.Text
            startInfo.WindowStyle = ProcessWindowStyle.Normal
            startInfo.UseShellExecute = True

            Process.Start(startInfo)

        ElseIf System.IO.File.Exists(My.Computer.FileSystem.SpecialDirectories.Desktop & "\Client Center for Configuration Manager 2012.appref-ms") Then
            ' For the application-reference install, the browser is started with the computer name
            ' appended to the deployment address as its query.
            Shell("c:\program files\internet explorer\iexplore.exe http://sccmclictr.codeplex.com/releases/clickonce/SCCMCliCtrWPF.application?" & lblresccomnameres.Text, AppWinStyle.MinimizedFocus, False)
        Else
            tslbl.Text = "You might want to install SMS client Center"
        End If


    End Sub
    ''' <summary>
    ''' Opens Explorer on the UNC path \\computer\share built from the results label and the chosen
    ''' share. It does nothing when no share is chosen.
    ''' </summary>
    Private Sub btresccshare_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btresccshare.Click
        If cbresccshare.Text <> "" Then
            Process.Start("Explorer.exe ", "\\" & lblresccomnameres.Text & "\" & cbresccshare.Text)
            tslbl.Text = "Connecting to \\" & lblresccomnameres.Text & "\" & cbresccshare.Text
        End If
    End Sub

    Private Sub tbseacompname_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbseacompname.KeyDown
        If e.KeyCode = Keys.Enter Then
            tslbl.Text = "Searching for " & tbseacompname.Text
            Getcomsys(ConnectSmsProvider.Connect, "Name = '" & EscapeWql(tbseacompname.Text) & "'", lblseardp.Text)
        End If
    End Sub

    Private Sub tbseasernum_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbseasernum.KeyDown
        If e.KeyCode = Keys.Enter Then
            tslbl.Text = "Searching for " & tbseasernum.Text
            CheckSerialNum.Checkserialnum(ConnectSmsProvider.Connect, tbseasernum.Text, lblseardp.Text)
        End If
    End Sub
    ''' <summary>
    ''' Takes the Username and Domain columns of the current row rather than the domain combo. It
    ''' passes False as the fourth argument, where the typed searches pass True.
    ''' </summary>
    Private Sub dgseamultiuser_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles dgseamultiuser.DoubleClick
        panseamultiuser.Visible = False
        pansea.Visible = True
        tbseauname.Text = dgseamultiuser.CurrentRow.Cells("Username").Value.ToString
        tslbl.Text = "Searching for " & tbseauname.Text & " in " & cbdomlist.Text & " Domain"
        CheckUserName.Checkusername(ConnectSmsProvider.Connect, dgseamultiuser.CurrentRow.Cells("Username").Value.ToString, dgseamultiuser.CurrentRow.Cells("Domain").Value.ToString, False, lblseardp.Text, cbseaseatype.Text.ToString)


    End Sub
    ''' <summary>
    ''' Enter-key twin of the double-click handler, with the same columns and arguments.
    ''' </summary>
    Private Sub dgseamultiuser_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dgseamultiuser.KeyDown
        If e.KeyCode = Keys.Enter Then
            panseamultiuser.Visible = False
            pansea.Visible = True
            tbseauname.Text = dgseamultiuser.CurrentRow.Cells("Username").Value.ToString
            tslbl.Text = "Searching for " & tbseauname.Text & " in " & cbdomlist.Text & " Domain"
            CheckUserName.Checkusername(ConnectSmsProvider.Connect, dgseamultiuser.CurrentRow.Cells("Username").Value.ToString, dgseamultiuser.CurrentRow.Cells("Domain").Value.ToString, False, lblseardp.Text, cbseaseatype.Text.ToString)
        End If

    End Sub
    Private Sub btresurespwd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btresurespwd.Click
        tslbl.Text = "Unlocking " & lblresuunameres.Text & " User account"
        ResetAdpwd.ResetPassword(lblresuunameres.Text)
    End Sub
    ''' <summary>
    ''' Returns every input, label and button to the empty, disabled state and hides both
    ''' multi-result panels. Both combos need at least one item, because their SelectedIndex is set
    ''' to 0.
    ''' </summary>
    Private Sub Resetform()
        tslbl.Text = "Reseting form"
        tbseauname.Text = ""
        tbseacompname.Text = ""
        tbseasernum.Text = ""
        lblresuunameres.Text = ""
        lblresuuoures.Text = ""
        lblresupasexres.Text = ""
        lblresupasslores.Text = ""
        lblresuphnumres.Text = ""
        lblresumailres.Text = ""
        lblresuupnres.Text = ""
        lblresuhomeres.Text = ""
        lblresccomnameres.Text = ""
        lblrescsernumres.Text = ""
        lblrescmodres.Text = ""
        lblrescmacaddres.Text = ""
        lblrescbderes.Text = ""
        lblrescipaddres.Text = ""
        lblrescmanures.Text = ""
        lblrescsoures.Text = ""
        lblrescosres.Text = ""
        lblrescadsiteres.Text = ""
        lblrescuptres.Text = ""
        lblresccurusrres.Text = ""
        lblrescpendres.Text = ""
        btrescclicent.Enabled = False
        btrescrdp.Enabled = False
        btresccon.Enabled = False
        btresccshare.Enabled = False
        btresurespwd.Enabled = False
        btresuunlck.Enabled = False
        btrescopyall.Enabled = False
        dgseamulticomp.Rows.Clear()
        dgseamultiuser.Rows.Clear()
        cbdomlist.SelectedIndex = 0
        cbseaseatype.SelectedIndex = 0
        tcres.SelectedIndex = 0
        cbresccshare.Enabled = False
        cbresccshare.Items.Clear()
        tslbl.Text = "Ready for Search"
        ' The progress bar is shown full, which reads as idle rather than as work in progress.
        tspb.Value = 100
        panseamultiuser.Visible = False
        panseamulticomp.Visible = False
        tspb.Maximum = 100
        tspb.Minimum = 0
        tpsea.Show()
    End Sub
    Private Sub btseareset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btseareset.Click
        Resetform()
    End Sub

    ''' <summary>
    ''' Builds the text from the labels as shown, so placeholders such as "Computer offline" are
    ''' copied as they appear. The timestamp uses Now() in the current culture's format.
    ''' </summary>
    Private Sub btrescopyall_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btrescopyall.Click
        tslbl.Text = "Copying all Results to clipboard"
        Dim compinfo = "Captured on: " & Now() & vbNewLine & "#### Computer Details ####" & vbNewLine & "Computer Name: " & lblresccomnameres.Text & vbNewLine & _
            "Serial Number: " & lblrescsernumres.Text & vbNewLine & "Model: " & lblrescmodres.Text & vbNewLine & "Manufacture: " & lblrescmanures.Text & vbNewLine & _
            "IP Address: " & lblrescipaddres.Text & vbNewLine & "MAC Address: " & lblrescmacaddres.Text & vbNewLine & "Operating System: " & lblrescosres.Text & _
            vbNewLine & "BitLocker Key: " & lblrescbderes.Text & vbNewLine & "System OU: " & lblrescsoures.Text & vbNewLine & "AD Site Name: " & lblrescadsiteres.Text & _
            vbNewLine & "Uptime: " & lblrescuptres.Text & vbNewLine & "Current User: " & lblresccurusrres.Text & vbNewLine & "Pending Reboot:" & lblrescpendres.Text
        Dim userinfo = "#### User Details ####" & vbNewLine & "UserName: " & lblresuunameres.Text & vbNewLine & "Phone Number: " & lblresuphnumres.Text & vbNewLine & _
            "Password Expiration Date: " & lblresupasexres.Text & vbNewLine & "Password Lockout Status: " & lblresupasslores.Text & vbNewLine & "OU of User: " & lblresuuoures.Text & vbNewLine & _
            "Email Address: " & lblresumailres.Text & vbNewLine & "User Principle Name: " & lblresuupnres.Text

        ' The computer block comes first and the user block after it, separated by a single
        ' newline.
        My.Computer.Clipboard.SetText(compinfo & vbNewLine & userinfo)
    End Sub

    ''' <summary>
    ''' Copies the label's text, then reads the clipboard back for the status message.
    ''' Clipboard.SetText rejects an empty string, so this relies on the label holding text. The
    ''' same pattern applies to every double-click handler that follows.
    ''' </summary>
    Private Sub lblresuunameres_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lblresuunameres.DoubleClick
        My.Computer.Clipboard.SetText(lblresuunameres.Text)
        tslbl.Text = My.Computer.Clipboard.GetText & " Copied to the Clipboard"
    End Sub

    Private Sub lblresuphnumres_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lblresuphnumres.DoubleClick
        My.Computer.Clipboard.SetText(lblresuphnumres.Text)
        tslbl.Text = My.Computer.Clipboard.GetText & " Copied to the Clipboard"
    End Sub
    Private Sub lblresupasexres_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lblresupasexres.DoubleClick
        My.Computer.Clipboard.SetText(lblresupasexres.Text)
        tslbl.Text = My.Computer.Clipboard.GetText & " Copied to the Clipboard"
    End Sub
    Private Sub lblresupasslores_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lblresupasslores.DoubleClick
        My.Computer.Clipboard.SetText(lblresupasslores.Text)
        tslbl.Text = My.Computer.Clipboard.GetText & " Copied to the Clipboard"
    End Sub
    Private Sub lblresuuoures_DoubleClick(sender As Object, e As EventArgs) Handles lblresuuoures.DoubleClick
        My.Computer.Clipboard.SetText(lblresuuoures.Text)
        tslbl.Text = My.Computer.Clipboard.GetText & " Copied to the Clipboard"
    End Sub
    Private Sub lblresumailres_DoubleClick(sender As Object, e As EventArgs) Handles lblresumailres.DoubleClick
        My.Computer.Clipboard.SetText(lblresumailres.Text)
        tslbl.Text = My.Computer.Clipboard.GetText & " Copied to the Clipboard"
    End Sub
    Private Sub lblresuupnres_DoubleClick(sender As Object, e As EventArgs) Handles lblresuupnres.DoubleClick
        My.Computer.Clipboard.SetText(lblresuupnres.Text)
        tslbl.Text = My.Computer.Clipboard.GetText & " Copied to the Clipboard"
    End Sub
    Private Sub lblresccomnameres_DoubleClick(sender As Object, e As EventArgs) Handles lblresccomnameres.DoubleClick
        My.Computer.Clipboard.SetText(lblresccomnameres.Text)
        tslbl.Text = My.Computer.Clipboard.GetText & " Copied to the Clipboard"
    End Sub
    Private Sub lblrescsernumres_DoubleClick(sender As Object, e As EventArgs) Handles lblrescsernumres.DoubleClick
        My.Computer.Clipboard.SetText(lblrescsernumres.Text)
        tslbl.Text = My.Computer.Clipboard.GetText & " Copied to the Clipboard"
    End Sub
    Private Sub lblrescmodres_DoubleClick(sender As Object, e As EventArgs) Handles lblrescmodres.DoubleClick
        My.Computer.Clipboard.SetText(lblrescmodres.Text)
        tslbl.Text = My.Computer.Clipboard.GetText & " Copied to the Clipboard"
    End Sub
    Private Sub lblrescmanures_DoubleClick(sender As Object, e As EventArgs) Handles lblrescmanures.DoubleClick
        My.Computer.Clipboard.SetText(lblrescmanures.Text)
        tslbl.Text = My.Computer.Clipboard.GetText & " Copied to the Clipboard"
    End Sub
    Private Sub lblrescipaddres_DoubleClick(sender As Object, e As EventArgs) Handles lblrescipaddres.DoubleClick
        My.Computer.Clipboard.SetText(lblrescipaddres.Text)
        tslbl.Text = My.Computer.Clipboard.GetText & " Copied to the Clipboard"
    End Sub
    Private Sub lblrescmacaddres_DoubleClick(sender As Object, e As EventArgs) Handles lblrescmacaddres.DoubleClick
        My.Computer.Clipboard.SetText(lblrescmacaddres.Text)
        tslbl.Text = My.Computer.Clipboard.GetText & " Copied to the Clipboard"
    End Sub
    Private Sub lblrescosres_DoubleClick(sender As Object, e As EventArgs) Handles lblrescosres.DoubleClick
        My.Computer.Clipboard.SetText(lblrescosres.Text)
        tslbl.Text = My.Computer.Clipboard.GetText & " Copied to the Clipboard"
    End Sub
    Private Sub lblrescbderes_DoubleClick(sender As Object, e As EventArgs) Handles lblrescbderes.DoubleClick
        My.Computer.Clipboard.SetText(lblrescbderes.Text)
        tslbl.Text = My.Computer.Clipboard.GetText & " Copied to the Clipboard"
    End Sub
    Private Sub lblrescsoures_DoubleClick(sender As Object, e As EventArgs) Handles lblrescsoures.DoubleClick
        My.Computer.Clipboard.SetText(lblrescsoures.Text)
        tslbl.Text = My.Computer.Clipboard.GetText & " Copied to the Clipboard"
    End Sub
    Private Sub lblrescadsiteres_DoubleClick(sender As Object, e As EventArgs) Handles lblrescadsiteres.DoubleClick
        My.Computer.Clipboard.SetText(lblrescadsiteres.Text)
        tslbl.Text = My.Computer.Clipboard.GetText & " Copied to the Clipboard"
    End Sub
    Private Sub lblrescuptres_DoubleClick(sender As Object, e As EventArgs) Handles lblrescuptres.DoubleClick
        My.Computer.Clipboard.SetText(lblrescuptres.Text)
        tslbl.Text = My.Computer.Clipboard.GetText & " Copied to the Clipboard"
    End Sub
    Private Sub lblresccurusrres_DoubleClick(sender As Object, e As EventArgs) Handles lblresccurusrres.DoubleClick
        My.Computer.Clipboard.SetText(lblresccurusrres.Text)
        tslbl.Text = My.Computer.Clipboard.GetText & " Copied to the Clipboard"
    End Sub
    Private Sub lblrescpendres_DoubleClick(sender As Object, e As EventArgs) Handles lblrescpendres.DoubleClick
        My.Computer.Clipboard.SetText(lblrescpendres.Text)
        tslbl.Text = My.Computer.Clipboard.GetText & " Copied to the Clipboard"
    End Sub

    ''' <summary>
    ''' Searches only when a user name is present. An empty or Nothing box compares equal to
    ''' Nothing, and then the key is ignored.
    ''' </summary>
    Private Sub cbdomlist_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cbdomlist.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Not tbseauname.Text = Nothing Then
                tslbl.Text = "Searching for " & tbseauname.Text & " in " & cbdomlist.Text & " Domain"
                CheckUserName.Checkusername(ConnectSmsProvider.Connect, tbseauname.Text, cbdomlist.Text.ToString, True, lblseardp.Text, cbseaseatype.Text.ToString)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Hands the address to the shell, which opens it in the default browser.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBox1.Click
        Process.Start("www.brightline.example")
    End Sub

    Private Sub btresuunlck_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btresuunlck.Click
        tslbl.Text = "Unlocking user account: " & lblresuunameres.Text
        Unlockaccount.Unlock(lblresuunameres.Text)
        tslbl.Text = "Unlocked user account: " & lblresuunameres.Text
    End Sub

    ''' <summary>
    ''' Starts the system's remote desktop client from the Windows directory, with /v: pointing at
    ''' the found computer name.
    ''' </summary>
    Private Sub btrescrdp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btrescrdp.Click
        Shell(Environment.GetEnvironmentVariable("systemroot").ToString & "\system32\mstsc.exe /v:" & lblresccomnameres.Text, AppWinStyle.MinimizedFocus, False)
    End Sub

    ''' <summary>
    ''' Acts only when the first tab is clicked while the search panel is hidden. That is the state
    ''' left after a pick from a multi-result grid. Answering Yes clears everything and shows the
    ''' search panel again, and No leaves the current results in place.
    ''' </summary>
    Private Sub tabmain_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tabmain.Click
        If tabmain.SelectedIndex = 0 Then
            If pansea.Visible = False Then
                If MessageBox.Show("Reset Search?", "User Query Tool", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    Resetform()
                    pansea.Visible = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The mailto scheme hands the address to the default mail client.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start("mailto:feedback@brightline.example")

    End Sub
End Class
