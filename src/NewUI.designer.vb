<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NewUi
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NewUi))
        Me.tabmain = New System.Windows.Forms.TabControl()
        Me.tpsea = New System.Windows.Forms.TabPage()
        Me.pansea = New System.Windows.Forms.Panel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbseaseatype = New System.Windows.Forms.ComboBox()
        Me.lblseardp = New System.Windows.Forms.Label()
        Me.lblsmsproviderserver = New System.Windows.Forms.Label()
        Me.lblseauname = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.tbseauname = New System.Windows.Forms.TextBox()
        Me.btseareset = New System.Windows.Forms.Button()
        Me.cbdomlist = New System.Windows.Forms.ComboBox()
        Me.btseasearch = New System.Windows.Forms.Button()
        Me.lblseacomname = New System.Windows.Forms.Label()
        Me.tbseasernum = New System.Windows.Forms.TextBox()
        Me.tbseacompname = New System.Windows.Forms.TextBox()
        Me.lblseasernum = New System.Windows.Forms.Label()
        Me.panseamulticomp = New System.Windows.Forms.Panel()
        Me.dgseamulticomp = New System.Windows.Forms.DataGridView()
        Me.compname = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uname = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.serialnum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ConsoleCount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Consolemin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.comResID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.panseamultiuser = New System.Windows.Forms.Panel()
        Me.dgseamultiuser = New System.Windows.Forms.DataGridView()
        Me.Domain = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Username = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tpres = New System.Windows.Forms.TabPage()
        Me.btrescopyall = New System.Windows.Forms.Button()
        Me.tcres = New System.Windows.Forms.TabControl()
        Me.tpresuser = New System.Windows.Forms.TabPage()
        Me.btresuunlck = New System.Windows.Forms.Button()
        Me.btresurespwd = New System.Windows.Forms.Button()
        Me.lblresuupnres = New System.Windows.Forms.Label()
        Me.lblresumailres = New System.Windows.Forms.Label()
        Me.lblresuuoures = New System.Windows.Forms.Label()
        Me.lblresupasslores = New System.Windows.Forms.Label()
        Me.lblresupasexres = New System.Windows.Forms.Label()
        Me.lblresuphnumres = New System.Windows.Forms.Label()
        Me.lblresuunameres = New System.Windows.Forms.Label()
        Me.lblresuupn = New System.Windows.Forms.Label()
        Me.lblresumail = New System.Windows.Forms.Label()
        Me.lblresuuou = New System.Windows.Forms.Label()
        Me.lblresupasslo = New System.Windows.Forms.Label()
        Me.lblresupasex = New System.Windows.Forms.Label()
        Me.lblresuphnum = New System.Windows.Forms.Label()
        Me.lblresuuname = New System.Windows.Forms.Label()
        Me.tprescomp = New System.Windows.Forms.TabPage()
        Me.lblrescpendres = New System.Windows.Forms.Label()
        Me.lblrescpend = New System.Windows.Forms.Label()
        Me.btrescrdp = New System.Windows.Forms.Button()
        Me.cbresccshare = New System.Windows.Forms.ComboBox()
        Me.lblresccurusrres = New System.Windows.Forms.Label()
        Me.lblresccurusr = New System.Windows.Forms.Label()
        Me.btresccshare = New System.Windows.Forms.Button()
        Me.btrescclicent = New System.Windows.Forms.Button()
        Me.btresccon = New System.Windows.Forms.Button()
        Me.lblrescuptres = New System.Windows.Forms.Label()
        Me.lblrescadsiteres = New System.Windows.Forms.Label()
        Me.lblrescsoures = New System.Windows.Forms.Label()
        Me.lblrescbderes = New System.Windows.Forms.Label()
        Me.lblrescosres = New System.Windows.Forms.Label()
        Me.lblrescmacaddres = New System.Windows.Forms.Label()
        Me.lblrescipaddres = New System.Windows.Forms.Label()
        Me.lblrescmanures = New System.Windows.Forms.Label()
        Me.lblrescmodres = New System.Windows.Forms.Label()
        Me.lblrescsernumres = New System.Windows.Forms.Label()
        Me.lblresccomnameres = New System.Windows.Forms.Label()
        Me.lblrescupt = New System.Windows.Forms.Label()
        Me.lblrescadsite = New System.Windows.Forms.Label()
        Me.lblrescsou = New System.Windows.Forms.Label()
        Me.lblrescbde = New System.Windows.Forms.Label()
        Me.lblrescos = New System.Windows.Forms.Label()
        Me.lblrescmacadd = New System.Windows.Forms.Label()
        Me.lblrescipadd = New System.Windows.Forms.Label()
        Me.lblrescmanu = New System.Windows.Forms.Label()
        Me.lblrescmod = New System.Windows.Forms.Label()
        Me.lblrescsernum = New System.Windows.Forms.Label()
        Me.lblresccomname = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tspb = New System.Windows.Forms.ToolStripProgressBar()
        Me.tslbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblresuhomed = New System.Windows.Forms.Label()
        Me.lblresuhomeres = New System.Windows.Forms.Label()
        Me.tabmain.SuspendLayout()
        Me.tpsea.SuspendLayout()
        Me.pansea.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panseamulticomp.SuspendLayout()
        CType(Me.dgseamulticomp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panseamultiuser.SuspendLayout()
        CType(Me.dgseamultiuser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpres.SuspendLayout()
        Me.tcres.SuspendLayout()
        Me.tpresuser.SuspendLayout()
        Me.tprescomp.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabmain
        '
        Me.tabmain.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.tabmain.Controls.Add(Me.tpsea)
        Me.tabmain.Controls.Add(Me.tpres)
        Me.tabmain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabmain.Location = New System.Drawing.Point(0, 0)
        Me.tabmain.Name = "tabmain"
        Me.tabmain.SelectedIndex = 0
        Me.tabmain.Size = New System.Drawing.Size(605, 421)
        Me.tabmain.TabIndex = 6
        '
        'tpsea
        '
        Me.tpsea.Controls.Add(Me.pansea)
        Me.tpsea.Controls.Add(Me.panseamulticomp)
        Me.tpsea.Controls.Add(Me.panseamultiuser)
        Me.tpsea.Location = New System.Drawing.Point(4, 25)
        Me.tpsea.Name = "tpsea"
        Me.tpsea.Padding = New System.Windows.Forms.Padding(3)
        Me.tpsea.Size = New System.Drawing.Size(597, 392)
        Me.tpsea.TabIndex = 0
        Me.tpsea.Text = "Search"
        Me.tpsea.UseVisualStyleBackColor = True
        '
        'pansea
        '
        Me.pansea.AutoScroll = True
        Me.pansea.Controls.Add(Me.LinkLabel1)
        Me.pansea.Controls.Add(Me.Label1)
        Me.pansea.Controls.Add(Me.cbseaseatype)
        Me.pansea.Controls.Add(Me.lblseardp)
        Me.pansea.Controls.Add(Me.lblsmsproviderserver)
        Me.pansea.Controls.Add(Me.lblseauname)
        Me.pansea.Controls.Add(Me.PictureBox1)
        Me.pansea.Controls.Add(Me.tbseauname)
        Me.pansea.Controls.Add(Me.btseareset)
        Me.pansea.Controls.Add(Me.cbdomlist)
        Me.pansea.Controls.Add(Me.btseasearch)
        Me.pansea.Controls.Add(Me.lblseacomname)
        Me.pansea.Controls.Add(Me.tbseasernum)
        Me.pansea.Controls.Add(Me.tbseacompname)
        Me.pansea.Controls.Add(Me.lblseasernum)
        Me.pansea.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pansea.Location = New System.Drawing.Point(3, 3)
        Me.pansea.Name = "pansea"
        Me.pansea.Size = New System.Drawing.Size(591, 386)
        Me.pansea.TabIndex = 10
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(474, 290)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(94, 13)
        Me.LinkLabel1.TabIndex = 15
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Provide Feedback"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 92)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Search Type:"
        '
        'cbseaseatype
        '
        Me.cbseaseatype.FormattingEnabled = True
        Me.cbseaseatype.Items.AddRange(New Object() {"Last User Logon", "Primary Device"})
        Me.cbseaseatype.Location = New System.Drawing.Point(108, 89)
        Me.cbseaseatype.Name = "cbseaseatype"
        Me.cbseaseatype.Size = New System.Drawing.Size(127, 21)
        Me.cbseaseatype.TabIndex = 13
        '
        'lblseardp
        '
        Me.lblseardp.AutoSize = True
        Me.lblseardp.Location = New System.Drawing.Point(13, 176)
        Me.lblseardp.Name = "lblseardp"
        Me.lblseardp.Size = New System.Drawing.Size(48, 13)
        Me.lblseardp.TabIndex = 11
        Me.lblseardp.Text = "lazyRDP"
        Me.lblseardp.Visible = False
        '
        'lblsmsproviderserver
        '
        Me.lblsmsproviderserver.AutoSize = True
        Me.lblsmsproviderserver.Location = New System.Drawing.Point(13, 163)
        Me.lblsmsproviderserver.Name = "lblsmsproviderserver"
        Me.lblsmsproviderserver.Size = New System.Drawing.Size(85, 13)
        Me.lblsmsproviderserver.TabIndex = 10
        Me.lblsmsproviderserver.Text = "Lazysmsprovider"
        Me.lblsmsproviderserver.Visible = False
        '
        'lblseauname
        '
        Me.lblseauname.AutoSize = True
        Me.lblseauname.Location = New System.Drawing.Point(13, 13)
        Me.lblseauname.Name = "lblseauname"
        Me.lblseauname.Size = New System.Drawing.Size(63, 13)
        Me.lblseauname.TabIndex = 0
        Me.lblseauname.Text = "User Name:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(474, 309)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(114, 59)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'tbseauname
        '
        Me.tbseauname.Location = New System.Drawing.Point(108, 10)
        Me.tbseauname.Name = "tbseauname"
        Me.tbseauname.Size = New System.Drawing.Size(127, 20)
        Me.tbseauname.TabIndex = 0
        '
        'btseareset
        '
        Me.btseareset.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btseareset.Location = New System.Drawing.Point(256, 66)
        Me.btseareset.Name = "btseareset"
        Me.btseareset.Size = New System.Drawing.Size(75, 23)
        Me.btseareset.TabIndex = 5
        Me.btseareset.Text = "Reset"
        Me.btseareset.UseVisualStyleBackColor = True
        '
        'cbdomlist
        '
        Me.cbdomlist.FormattingEnabled = True
        Me.cbdomlist.Location = New System.Drawing.Point(256, 8)
        Me.cbdomlist.Name = "cbdomlist"
        Me.cbdomlist.Size = New System.Drawing.Size(121, 21)
        Me.cbdomlist.TabIndex = 1
        '
        'btseasearch
        '
        Me.btseasearch.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btseasearch.Location = New System.Drawing.Point(256, 36)
        Me.btseasearch.Name = "btseasearch"
        Me.btseasearch.Size = New System.Drawing.Size(75, 23)
        Me.btseasearch.TabIndex = 3
        Me.btseasearch.Text = "Search"
        Me.btseasearch.UseVisualStyleBackColor = True
        '
        'lblseacomname
        '
        Me.lblseacomname.AutoSize = True
        Me.lblseacomname.Location = New System.Drawing.Point(13, 41)
        Me.lblseacomname.Name = "lblseacomname"
        Me.lblseacomname.Size = New System.Drawing.Size(86, 13)
        Me.lblseacomname.TabIndex = 3
        Me.lblseacomname.Text = "Computer Name:"
        '
        'tbseasernum
        '
        Me.tbseasernum.Location = New System.Drawing.Point(108, 63)
        Me.tbseasernum.Name = "tbseasernum"
        Me.tbseasernum.Size = New System.Drawing.Size(127, 20)
        Me.tbseasernum.TabIndex = 4
        '
        'tbseacompname
        '
        Me.tbseacompname.Location = New System.Drawing.Point(108, 38)
        Me.tbseacompname.Name = "tbseacompname"
        Me.tbseacompname.Size = New System.Drawing.Size(127, 20)
        Me.tbseacompname.TabIndex = 2
        '
        'lblseasernum
        '
        Me.lblseasernum.AutoSize = True
        Me.lblseasernum.Location = New System.Drawing.Point(13, 66)
        Me.lblseasernum.Name = "lblseasernum"
        Me.lblseasernum.Size = New System.Drawing.Size(76, 13)
        Me.lblseasernum.TabIndex = 5
        Me.lblseasernum.Text = "Serial Number:"
        '
        'panseamulticomp
        '
        Me.panseamulticomp.AutoScroll = True
        Me.panseamulticomp.Controls.Add(Me.dgseamulticomp)
        Me.panseamulticomp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panseamulticomp.Location = New System.Drawing.Point(3, 3)
        Me.panseamulticomp.Name = "panseamulticomp"
        Me.panseamulticomp.Size = New System.Drawing.Size(591, 386)
        Me.panseamulticomp.TabIndex = 2
        '
        'dgseamulticomp
        '
        Me.dgseamulticomp.AllowUserToAddRows = False
        Me.dgseamulticomp.AllowUserToDeleteRows = False
        Me.dgseamulticomp.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgseamulticomp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgseamulticomp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgseamulticomp.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.compname, Me.uname, Me.serialnum, Me.ConsoleCount, Me.Consolemin, Me.comResID})
        Me.dgseamulticomp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgseamulticomp.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgseamulticomp.GridColor = System.Drawing.SystemColors.Control
        Me.dgseamulticomp.Location = New System.Drawing.Point(0, 0)
        Me.dgseamulticomp.MultiSelect = False
        Me.dgseamulticomp.Name = "dgseamulticomp"
        Me.dgseamulticomp.ReadOnly = True
        Me.dgseamulticomp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dgseamulticomp.RowHeadersVisible = False
        Me.dgseamulticomp.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgseamulticomp.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgseamulticomp.Size = New System.Drawing.Size(591, 386)
        Me.dgseamulticomp.TabIndex = 1
        '
        'compname
        '
        Me.compname.HeaderText = "Computer Name"
        Me.compname.Name = "compname"
        Me.compname.ReadOnly = True
        '
        'uname
        '
        Me.uname.HeaderText = "Username"
        Me.uname.Name = "uname"
        Me.uname.ReadOnly = True
        '
        'serialnum
        '
        Me.serialnum.HeaderText = "Serial Number"
        Me.serialnum.Name = "serialnum"
        Me.serialnum.ReadOnly = True
        '
        'ConsoleCount
        '
        Me.ConsoleCount.HeaderText = "Count of Logons"
        Me.ConsoleCount.Name = "ConsoleCount"
        Me.ConsoleCount.ReadOnly = True
        '
        'Consolemin
        '
        Me.Consolemin.HeaderText = "Minutes Logged on"
        Me.Consolemin.Name = "Consolemin"
        Me.Consolemin.ReadOnly = True
        '
        'comResID
        '
        Me.comResID.HeaderText = "ResID"
        Me.comResID.Name = "comResID"
        Me.comResID.ReadOnly = True
        Me.comResID.Visible = False
        '
        'panseamultiuser
        '
        Me.panseamultiuser.AutoScroll = True
        Me.panseamultiuser.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.panseamultiuser.Controls.Add(Me.dgseamultiuser)
        Me.panseamultiuser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panseamultiuser.Location = New System.Drawing.Point(3, 3)
        Me.panseamultiuser.Name = "panseamultiuser"
        Me.panseamultiuser.Size = New System.Drawing.Size(591, 386)
        Me.panseamultiuser.TabIndex = 10
        '
        'dgseamultiuser
        '
        Me.dgseamultiuser.AllowUserToAddRows = False
        Me.dgseamultiuser.AllowUserToDeleteRows = False
        Me.dgseamultiuser.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgseamultiuser.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgseamultiuser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgseamultiuser.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Domain, Me.Username})
        Me.dgseamultiuser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgseamultiuser.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgseamultiuser.GridColor = System.Drawing.SystemColors.Control
        Me.dgseamultiuser.Location = New System.Drawing.Point(0, 0)
        Me.dgseamultiuser.MultiSelect = False
        Me.dgseamultiuser.Name = "dgseamultiuser"
        Me.dgseamultiuser.ReadOnly = True
        Me.dgseamultiuser.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dgseamultiuser.RowHeadersVisible = False
        Me.dgseamultiuser.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgseamultiuser.Size = New System.Drawing.Size(591, 386)
        Me.dgseamultiuser.TabIndex = 1
        '
        'Domain
        '
        Me.Domain.HeaderText = "Domain"
        Me.Domain.Name = "Domain"
        Me.Domain.ReadOnly = True
        '
        'Username
        '
        Me.Username.HeaderText = "UserName"
        Me.Username.Name = "Username"
        Me.Username.ReadOnly = True
        '
        'tpres
        '
        Me.tpres.Controls.Add(Me.btrescopyall)
        Me.tpres.Controls.Add(Me.tcres)
        Me.tpres.Location = New System.Drawing.Point(4, 25)
        Me.tpres.Name = "tpres"
        Me.tpres.Padding = New System.Windows.Forms.Padding(3)
        Me.tpres.Size = New System.Drawing.Size(597, 392)
        Me.tpres.TabIndex = 1
        Me.tpres.Text = "Results"
        Me.tpres.UseVisualStyleBackColor = True
        '
        'btrescopyall
        '
        Me.btrescopyall.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btrescopyall.Location = New System.Drawing.Point(490, 3)
        Me.btrescopyall.Name = "btrescopyall"
        Me.btrescopyall.Size = New System.Drawing.Size(96, 23)
        Me.btrescopyall.TabIndex = 1
        Me.btrescopyall.Text = "Copy All Results"
        Me.btrescopyall.UseVisualStyleBackColor = True
        '
        'tcres
        '
        Me.tcres.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.tcres.Controls.Add(Me.tpresuser)
        Me.tcres.Controls.Add(Me.tprescomp)
        Me.tcres.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcres.Location = New System.Drawing.Point(3, 3)
        Me.tcres.Name = "tcres"
        Me.tcres.SelectedIndex = 0
        Me.tcres.Size = New System.Drawing.Size(591, 386)
        Me.tcres.TabIndex = 0
        '
        'tpresuser
        '
        Me.tpresuser.AutoScroll = True
        Me.tpresuser.Controls.Add(Me.lblresuhomeres)
        Me.tpresuser.Controls.Add(Me.lblresuhomed)
        Me.tpresuser.Controls.Add(Me.btresuunlck)
        Me.tpresuser.Controls.Add(Me.btresurespwd)
        Me.tpresuser.Controls.Add(Me.lblresuupnres)
        Me.tpresuser.Controls.Add(Me.lblresumailres)
        Me.tpresuser.Controls.Add(Me.lblresuuoures)
        Me.tpresuser.Controls.Add(Me.lblresupasslores)
        Me.tpresuser.Controls.Add(Me.lblresupasexres)
        Me.tpresuser.Controls.Add(Me.lblresuphnumres)
        Me.tpresuser.Controls.Add(Me.lblresuunameres)
        Me.tpresuser.Controls.Add(Me.lblresuupn)
        Me.tpresuser.Controls.Add(Me.lblresumail)
        Me.tpresuser.Controls.Add(Me.lblresuuou)
        Me.tpresuser.Controls.Add(Me.lblresupasslo)
        Me.tpresuser.Controls.Add(Me.lblresupasex)
        Me.tpresuser.Controls.Add(Me.lblresuphnum)
        Me.tpresuser.Controls.Add(Me.lblresuuname)
        Me.tpresuser.Location = New System.Drawing.Point(4, 25)
        Me.tpresuser.Name = "tpresuser"
        Me.tpresuser.Padding = New System.Windows.Forms.Padding(3)
        Me.tpresuser.Size = New System.Drawing.Size(583, 357)
        Me.tpresuser.TabIndex = 0
        Me.tpresuser.Text = "User"
        Me.tpresuser.UseVisualStyleBackColor = True
        '
        'btresuunlck
        '
        Me.btresuunlck.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btresuunlck.Location = New System.Drawing.Point(492, 49)
        Me.btresuunlck.Name = "btresuunlck"
        Me.btresuunlck.Size = New System.Drawing.Size(75, 37)
        Me.btresuunlck.TabIndex = 15
        Me.btresuunlck.Text = "Unlock Account"
        Me.btresuunlck.UseVisualStyleBackColor = True
        '
        'btresurespwd
        '
        Me.btresurespwd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btresurespwd.Location = New System.Drawing.Point(492, 6)
        Me.btresurespwd.Name = "btresurespwd"
        Me.btresurespwd.Size = New System.Drawing.Size(75, 37)
        Me.btresurespwd.TabIndex = 14
        Me.btresurespwd.Text = "Reset AD Password"
        Me.btresurespwd.UseVisualStyleBackColor = True
        '
        'lblresuupnres
        '
        Me.lblresuupnres.AutoSize = True
        Me.lblresuupnres.Location = New System.Drawing.Point(162, 172)
        Me.lblresuupnres.Name = "lblresuupnres"
        Me.lblresuupnres.Size = New System.Drawing.Size(136, 13)
        Me.lblresuupnres.TabIndex = 13
        Me.lblresuupnres.Text = "User Principle Name Result"
        '
        'lblresumailres
        '
        Me.lblresumailres.AutoSize = True
        Me.lblresumailres.Location = New System.Drawing.Point(162, 150)
        Me.lblresumailres.Name = "lblresumailres"
        Me.lblresumailres.Size = New System.Drawing.Size(106, 13)
        Me.lblresumailres.TabIndex = 12
        Me.lblresumailres.Text = "Email Address Result"
        '
        'lblresuuoures
        '
        Me.lblresuuoures.AutoSize = True
        Me.lblresuuoures.Location = New System.Drawing.Point(162, 128)
        Me.lblresuuoures.Name = "lblresuuoures"
        Me.lblresuuoures.Size = New System.Drawing.Size(88, 13)
        Me.lblresuuoures.TabIndex = 11
        Me.lblresuuoures.Text = "OU of User result"
        '
        'lblresupasslores
        '
        Me.lblresupasslores.AutoSize = True
        Me.lblresupasslores.Location = New System.Drawing.Point(162, 106)
        Me.lblresupasslores.Name = "lblresupasslores"
        Me.lblresupasslores.Size = New System.Drawing.Size(161, 13)
        Me.lblresupasslores.TabIndex = 10
        Me.lblresupasslores.Text = "Password Lockout Status Result"
        '
        'lblresupasexres
        '
        Me.lblresupasexres.AutoSize = True
        Me.lblresupasexres.Location = New System.Drawing.Point(162, 84)
        Me.lblresupasexres.Name = "lblresupasexres"
        Me.lblresupasexres.Size = New System.Drawing.Size(161, 13)
        Me.lblresupasexres.TabIndex = 9
        Me.lblresupasexres.Text = "Password Expiration Date Result"
        '
        'lblresuphnumres
        '
        Me.lblresuphnumres.AutoSize = True
        Me.lblresuphnumres.Location = New System.Drawing.Point(162, 62)
        Me.lblresuphnumres.Name = "lblresuphnumres"
        Me.lblresuphnumres.Size = New System.Drawing.Size(111, 13)
        Me.lblresuphnumres.TabIndex = 8
        Me.lblresuphnumres.Text = "Phone Number Result"
        '
        'lblresuunameres
        '
        Me.lblresuunameres.AutoSize = True
        Me.lblresuunameres.Location = New System.Drawing.Point(162, 39)
        Me.lblresuunameres.Name = "lblresuunameres"
        Me.lblresuunameres.Size = New System.Drawing.Size(88, 13)
        Me.lblresuunameres.TabIndex = 7
        Me.lblresuunameres.Text = "User Name result"
        '
        'lblresuupn
        '
        Me.lblresuupn.AutoSize = True
        Me.lblresuupn.Location = New System.Drawing.Point(22, 172)
        Me.lblresuupn.Name = "lblresuupn"
        Me.lblresuupn.Size = New System.Drawing.Size(106, 13)
        Me.lblresuupn.TabIndex = 6
        Me.lblresuupn.Text = "User Principle Name:"
        '
        'lblresumail
        '
        Me.lblresumail.AutoSize = True
        Me.lblresumail.Location = New System.Drawing.Point(22, 150)
        Me.lblresumail.Name = "lblresumail"
        Me.lblresumail.Size = New System.Drawing.Size(76, 13)
        Me.lblresumail.TabIndex = 5
        Me.lblresumail.Text = "Email Address:"
        '
        'lblresuuou
        '
        Me.lblresuuou.AutoSize = True
        Me.lblresuuou.Location = New System.Drawing.Point(22, 128)
        Me.lblresuuou.Name = "lblresuuou"
        Me.lblresuuou.Size = New System.Drawing.Size(63, 13)
        Me.lblresuuou.TabIndex = 4
        Me.lblresuuou.Text = "OU of User:"
        '
        'lblresupasslo
        '
        Me.lblresupasslo.AutoSize = True
        Me.lblresupasslo.Location = New System.Drawing.Point(22, 106)
        Me.lblresupasslo.Name = "lblresupasslo"
        Me.lblresupasslo.Size = New System.Drawing.Size(131, 13)
        Me.lblresupasslo.TabIndex = 3
        Me.lblresupasslo.Text = "Password Lockout Status:"
        '
        'lblresupasex
        '
        Me.lblresupasex.AutoSize = True
        Me.lblresupasex.Location = New System.Drawing.Point(22, 84)
        Me.lblresupasex.Name = "lblresupasex"
        Me.lblresupasex.Size = New System.Drawing.Size(131, 13)
        Me.lblresupasex.TabIndex = 2
        Me.lblresupasex.Text = "Password Expiration Date:"
        '
        'lblresuphnum
        '
        Me.lblresuphnum.AutoSize = True
        Me.lblresuphnum.Location = New System.Drawing.Point(22, 62)
        Me.lblresuphnum.Name = "lblresuphnum"
        Me.lblresuphnum.Size = New System.Drawing.Size(81, 13)
        Me.lblresuphnum.TabIndex = 1
        Me.lblresuphnum.Text = "Phone Number:"
        '
        'lblresuuname
        '
        Me.lblresuuname.AutoSize = True
        Me.lblresuuname.Location = New System.Drawing.Point(22, 39)
        Me.lblresuuname.Name = "lblresuuname"
        Me.lblresuuname.Size = New System.Drawing.Size(63, 13)
        Me.lblresuuname.TabIndex = 0
        Me.lblresuuname.Text = "User Name:"
        '
        'tprescomp
        '
        Me.tprescomp.AutoScroll = True
        Me.tprescomp.Controls.Add(Me.lblrescpendres)
        Me.tprescomp.Controls.Add(Me.lblrescpend)
        Me.tprescomp.Controls.Add(Me.btrescrdp)
        Me.tprescomp.Controls.Add(Me.cbresccshare)
        Me.tprescomp.Controls.Add(Me.lblresccurusrres)
        Me.tprescomp.Controls.Add(Me.lblresccurusr)
        Me.tprescomp.Controls.Add(Me.btresccshare)
        Me.tprescomp.Controls.Add(Me.btrescclicent)
        Me.tprescomp.Controls.Add(Me.btresccon)
        Me.tprescomp.Controls.Add(Me.lblrescuptres)
        Me.tprescomp.Controls.Add(Me.lblrescadsiteres)
        Me.tprescomp.Controls.Add(Me.lblrescsoures)
        Me.tprescomp.Controls.Add(Me.lblrescbderes)
        Me.tprescomp.Controls.Add(Me.lblrescosres)
        Me.tprescomp.Controls.Add(Me.lblrescmacaddres)
        Me.tprescomp.Controls.Add(Me.lblrescipaddres)
        Me.tprescomp.Controls.Add(Me.lblrescmanures)
        Me.tprescomp.Controls.Add(Me.lblrescmodres)
        Me.tprescomp.Controls.Add(Me.lblrescsernumres)
        Me.tprescomp.Controls.Add(Me.lblresccomnameres)
        Me.tprescomp.Controls.Add(Me.lblrescupt)
        Me.tprescomp.Controls.Add(Me.lblrescadsite)
        Me.tprescomp.Controls.Add(Me.lblrescsou)
        Me.tprescomp.Controls.Add(Me.lblrescbde)
        Me.tprescomp.Controls.Add(Me.lblrescos)
        Me.tprescomp.Controls.Add(Me.lblrescmacadd)
        Me.tprescomp.Controls.Add(Me.lblrescipadd)
        Me.tprescomp.Controls.Add(Me.lblrescmanu)
        Me.tprescomp.Controls.Add(Me.lblrescmod)
        Me.tprescomp.Controls.Add(Me.lblrescsernum)
        Me.tprescomp.Controls.Add(Me.lblresccomname)
        Me.tprescomp.Location = New System.Drawing.Point(4, 25)
        Me.tprescomp.Name = "tprescomp"
        Me.tprescomp.Padding = New System.Windows.Forms.Padding(3)
        Me.tprescomp.Size = New System.Drawing.Size(583, 357)
        Me.tprescomp.TabIndex = 1
        Me.tprescomp.Text = "Computer"
        Me.tprescomp.UseVisualStyleBackColor = True
        '
        'lblrescpendres
        '
        Me.lblrescpendres.AutoSize = True
        Me.lblrescpendres.Location = New System.Drawing.Point(123, 288)
        Me.lblrescpendres.Name = "lblrescpendres"
        Me.lblrescpendres.Size = New System.Drawing.Size(117, 13)
        Me.lblrescpendres.TabIndex = 30
        Me.lblrescpendres.Text = "Pending Reboot Result"
        '
        'lblrescpend
        '
        Me.lblrescpend.AutoSize = True
        Me.lblrescpend.Location = New System.Drawing.Point(22, 288)
        Me.lblrescpend.Name = "lblrescpend"
        Me.lblrescpend.Size = New System.Drawing.Size(84, 13)
        Me.lblrescpend.TabIndex = 29
        Me.lblrescpend.Text = "Pending Reboot"
        '
        'btrescrdp
        '
        Me.btrescrdp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btrescrdp.Location = New System.Drawing.Point(492, 109)
        Me.btrescrdp.Name = "btrescrdp"
        Me.btrescrdp.Size = New System.Drawing.Size(75, 23)
        Me.btrescrdp.TabIndex = 28
        Me.btrescrdp.Text = "RDP"
        Me.btrescrdp.UseVisualStyleBackColor = True
        '
        'cbresccshare
        '
        Me.cbresccshare.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbresccshare.FormattingEnabled = True
        Me.cbresccshare.Location = New System.Drawing.Point(372, 65)
        Me.cbresccshare.Name = "cbresccshare"
        Me.cbresccshare.Size = New System.Drawing.Size(121, 21)
        Me.cbresccshare.TabIndex = 27
        '
        'lblresccurusrres
        '
        Me.lblresccurusrres.AutoSize = True
        Me.lblresccurusrres.Location = New System.Drawing.Point(123, 266)
        Me.lblresccurusrres.Name = "lblresccurusrres"
        Me.lblresccurusrres.Size = New System.Drawing.Size(99, 13)
        Me.lblresccurusrres.TabIndex = 26
        Me.lblresccurusrres.Text = "Current User Result"
        '
        'lblresccurusr
        '
        Me.lblresccurusr.AutoSize = True
        Me.lblresccurusr.Location = New System.Drawing.Point(22, 266)
        Me.lblresccurusr.Name = "lblresccurusr"
        Me.lblresccurusr.Size = New System.Drawing.Size(66, 13)
        Me.lblresccurusr.TabIndex = 25
        Me.lblresccurusr.Text = "Current User"
        '
        'btresccshare
        '
        Me.btresccshare.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btresccshare.Location = New System.Drawing.Point(492, 64)
        Me.btresccshare.Name = "btresccshare"
        Me.btresccshare.Size = New System.Drawing.Size(75, 38)
        Me.btresccshare.TabIndex = 24
        Me.btresccshare.Text = "Connect to Share"
        Me.btresccshare.UseVisualStyleBackColor = True
        '
        'btrescclicent
        '
        Me.btrescclicent.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btrescclicent.Location = New System.Drawing.Point(492, 35)
        Me.btrescclicent.Name = "btrescclicent"
        Me.btrescclicent.Size = New System.Drawing.Size(75, 23)
        Me.btrescclicent.TabIndex = 23
        Me.btrescclicent.Text = "Client Centre"
        Me.btrescclicent.UseVisualStyleBackColor = True
        '
        'btresccon
        '
        Me.btresccon.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btresccon.Location = New System.Drawing.Point(492, 6)
        Me.btresccon.Name = "btresccon"
        Me.btresccon.Size = New System.Drawing.Size(75, 23)
        Me.btresccon.TabIndex = 22
        Me.btresccon.Text = "Connect"
        Me.btresccon.UseVisualStyleBackColor = True
        '
        'lblrescuptres
        '
        Me.lblrescuptres.AutoSize = True
        Me.lblrescuptres.Location = New System.Drawing.Point(123, 244)
        Me.lblrescuptres.Name = "lblrescuptres"
        Me.lblrescuptres.Size = New System.Drawing.Size(73, 13)
        Me.lblrescuptres.TabIndex = 21
        Me.lblrescuptres.Text = "Uptime Result"
        '
        'lblrescadsiteres
        '
        Me.lblrescadsiteres.AutoSize = True
        Me.lblrescadsiteres.Location = New System.Drawing.Point(123, 222)
        Me.lblrescadsiteres.Name = "lblrescadsiteres"
        Me.lblrescadsiteres.Size = New System.Drawing.Size(102, 13)
        Me.lblrescadsiteres.TabIndex = 20
        Me.lblrescadsiteres.Text = "AD Site Name result"
        '
        'lblrescsoures
        '
        Me.lblrescsoures.AutoSize = True
        Me.lblrescsoures.Location = New System.Drawing.Point(123, 200)
        Me.lblrescsoures.Name = "lblrescsoures"
        Me.lblrescsoures.Size = New System.Drawing.Size(93, 13)
        Me.lblrescsoures.TabIndex = 19
        Me.lblrescsoures.Text = "System OU Result"
        '
        'lblrescbderes
        '
        Me.lblrescbderes.AutoSize = True
        Me.lblrescbderes.Location = New System.Drawing.Point(123, 178)
        Me.lblrescbderes.Name = "lblrescbderes"
        Me.lblrescbderes.Size = New System.Drawing.Size(106, 13)
        Me.lblrescbderes.TabIndex = 18
        Me.lblrescbderes.Text = "BitLocker Key Result"
        '
        'lblrescosres
        '
        Me.lblrescosres.AutoSize = True
        Me.lblrescosres.Location = New System.Drawing.Point(123, 156)
        Me.lblrescosres.Name = "lblrescosres"
        Me.lblrescosres.Size = New System.Drawing.Size(123, 13)
        Me.lblrescosres.TabIndex = 17
        Me.lblrescosres.Text = "Operating System Result"
        '
        'lblrescmacaddres
        '
        Me.lblrescmacaddres.AutoSize = True
        Me.lblrescmacaddres.Location = New System.Drawing.Point(123, 133)
        Me.lblrescmacaddres.Name = "lblrescmacaddres"
        Me.lblrescmacaddres.Size = New System.Drawing.Size(104, 13)
        Me.lblrescmacaddres.TabIndex = 16
        Me.lblrescmacaddres.Text = "MAC Address Result"
        '
        'lblrescipaddres
        '
        Me.lblrescipaddres.AutoSize = True
        Me.lblrescipaddres.Location = New System.Drawing.Point(123, 111)
        Me.lblrescipaddres.Name = "lblrescipaddres"
        Me.lblrescipaddres.Size = New System.Drawing.Size(91, 13)
        Me.lblrescipaddres.TabIndex = 15
        Me.lblrescipaddres.Text = "IP Address Result"
        '
        'lblrescmanures
        '
        Me.lblrescmanures.AutoSize = True
        Me.lblrescmanures.Location = New System.Drawing.Point(123, 89)
        Me.lblrescmanures.Name = "lblrescmanures"
        Me.lblrescmanures.Size = New System.Drawing.Size(100, 13)
        Me.lblrescmanures.TabIndex = 14
        Me.lblrescmanures.Text = "Manufacture Result"
        '
        'lblrescmodres
        '
        Me.lblrescmodres.AutoSize = True
        Me.lblrescmodres.Location = New System.Drawing.Point(123, 66)
        Me.lblrescmodres.Name = "lblrescmodres"
        Me.lblrescmodres.Size = New System.Drawing.Size(69, 13)
        Me.lblrescmodres.TabIndex = 13
        Me.lblrescmodres.Text = "Model Result"
        '
        'lblrescsernumres
        '
        Me.lblrescsernumres.AutoSize = True
        Me.lblrescsernumres.Location = New System.Drawing.Point(123, 43)
        Me.lblrescsernumres.Name = "lblrescsernumres"
        Me.lblrescsernumres.Size = New System.Drawing.Size(101, 13)
        Me.lblrescsernumres.TabIndex = 12
        Me.lblrescsernumres.Text = "Serial Number result"
        '
        'lblresccomnameres
        '
        Me.lblresccomnameres.AutoSize = True
        Me.lblresccomnameres.Location = New System.Drawing.Point(123, 19)
        Me.lblresccomnameres.Name = "lblresccomnameres"
        Me.lblresccomnameres.Size = New System.Drawing.Size(111, 13)
        Me.lblresccomnameres.TabIndex = 11
        Me.lblresccomnameres.Text = "Computer Name result"
        '
        'lblrescupt
        '
        Me.lblrescupt.AutoSize = True
        Me.lblrescupt.Location = New System.Drawing.Point(22, 244)
        Me.lblrescupt.Name = "lblrescupt"
        Me.lblrescupt.Size = New System.Drawing.Size(43, 13)
        Me.lblrescupt.TabIndex = 10
        Me.lblrescupt.Text = "Uptime:"
        '
        'lblrescadsite
        '
        Me.lblrescadsite.AutoSize = True
        Me.lblrescadsite.Location = New System.Drawing.Point(22, 222)
        Me.lblrescadsite.Name = "lblrescadsite"
        Me.lblrescadsite.Size = New System.Drawing.Size(77, 13)
        Me.lblrescadsite.TabIndex = 9
        Me.lblrescadsite.Text = "AD Site Name:"
        '
        'lblrescsou
        '
        Me.lblrescsou.AutoSize = True
        Me.lblrescsou.Location = New System.Drawing.Point(22, 200)
        Me.lblrescsou.Name = "lblrescsou"
        Me.lblrescsou.Size = New System.Drawing.Size(63, 13)
        Me.lblrescsou.TabIndex = 8
        Me.lblrescsou.Text = "System OU:"
        '
        'lblrescbde
        '
        Me.lblrescbde.AutoSize = True
        Me.lblrescbde.Location = New System.Drawing.Point(22, 178)
        Me.lblrescbde.Name = "lblrescbde"
        Me.lblrescbde.Size = New System.Drawing.Size(76, 13)
        Me.lblrescbde.TabIndex = 7
        Me.lblrescbde.Text = "BitLocker Key:"
        '
        'lblrescos
        '
        Me.lblrescos.AutoSize = True
        Me.lblrescos.Location = New System.Drawing.Point(22, 156)
        Me.lblrescos.Name = "lblrescos"
        Me.lblrescos.Size = New System.Drawing.Size(93, 13)
        Me.lblrescos.TabIndex = 6
        Me.lblrescos.Text = "Operating System:"
        '
        'lblrescmacadd
        '
        Me.lblrescmacadd.AutoSize = True
        Me.lblrescmacadd.Location = New System.Drawing.Point(22, 133)
        Me.lblrescmacadd.Name = "lblrescmacadd"
        Me.lblrescmacadd.Size = New System.Drawing.Size(74, 13)
        Me.lblrescmacadd.TabIndex = 5
        Me.lblrescmacadd.Text = "MAC Address:"
        '
        'lblrescipadd
        '
        Me.lblrescipadd.AutoSize = True
        Me.lblrescipadd.Location = New System.Drawing.Point(22, 111)
        Me.lblrescipadd.Name = "lblrescipadd"
        Me.lblrescipadd.Size = New System.Drawing.Size(61, 13)
        Me.lblrescipadd.TabIndex = 4
        Me.lblrescipadd.Text = "IP Address:"
        '
        'lblrescmanu
        '
        Me.lblrescmanu.AutoSize = True
        Me.lblrescmanu.Location = New System.Drawing.Point(22, 89)
        Me.lblrescmanu.Name = "lblrescmanu"
        Me.lblrescmanu.Size = New System.Drawing.Size(70, 13)
        Me.lblrescmanu.TabIndex = 3
        Me.lblrescmanu.Text = "Manufacture:"
        '
        'lblrescmod
        '
        Me.lblrescmod.AutoSize = True
        Me.lblrescmod.Location = New System.Drawing.Point(22, 66)
        Me.lblrescmod.Name = "lblrescmod"
        Me.lblrescmod.Size = New System.Drawing.Size(39, 13)
        Me.lblrescmod.TabIndex = 2
        Me.lblrescmod.Text = "Model:"
        '
        'lblrescsernum
        '
        Me.lblrescsernum.AutoSize = True
        Me.lblrescsernum.Location = New System.Drawing.Point(22, 43)
        Me.lblrescsernum.Name = "lblrescsernum"
        Me.lblrescsernum.Size = New System.Drawing.Size(76, 13)
        Me.lblrescsernum.TabIndex = 1
        Me.lblrescsernum.Text = "Serial Number:"
        '
        'lblresccomname
        '
        Me.lblresccomname.AutoSize = True
        Me.lblresccomname.Location = New System.Drawing.Point(22, 19)
        Me.lblresccomname.Name = "lblresccomname"
        Me.lblresccomname.Size = New System.Drawing.Size(86, 13)
        Me.lblresccomname.TabIndex = 0
        Me.lblresccomname.Text = "Computer Name:"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tspb, Me.tslbl})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 399)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatusStrip1.Size = New System.Drawing.Size(605, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tspb
        '
        Me.tspb.Name = "tspb"
        Me.tspb.Size = New System.Drawing.Size(100, 16)
        '
        'tslbl
        '
        Me.tslbl.Name = "tslbl"
        Me.tslbl.Size = New System.Drawing.Size(121, 17)
        Me.tslbl.Text = "ToolStripStatusLabel1"
        '
        'lblresuhomed
        '
        Me.lblresuhomed.AutoSize = True
        Me.lblresuhomed.Location = New System.Drawing.Point(22, 194)
        Me.lblresuhomed.Name = "lblresuhomed"
        Me.lblresuhomed.Size = New System.Drawing.Size(63, 13)
        Me.lblresuhomed.TabIndex = 16
        Me.lblresuhomed.Text = "Home Drive"
        '
        'lblresuhomeres
        '
        Me.lblresuhomeres.AutoSize = True
        Me.lblresuhomeres.Location = New System.Drawing.Point(162, 194)
        Me.lblresuhomeres.Name = "lblresuhomeres"
        Me.lblresuhomeres.Size = New System.Drawing.Size(96, 13)
        Me.lblresuhomeres.TabIndex = 17
        Me.lblresuhomeres.Text = "Home Drive Result"
        '
        'NewUi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(605, 421)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.tabmain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "NewUi"
        Me.Text = "Brightline User Query Tool"
        Me.tabmain.ResumeLayout(False)
        Me.tpsea.ResumeLayout(False)
        Me.pansea.ResumeLayout(False)
        Me.pansea.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panseamulticomp.ResumeLayout(False)
        CType(Me.dgseamulticomp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panseamultiuser.ResumeLayout(False)
        CType(Me.dgseamultiuser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpres.ResumeLayout(False)
        Me.tcres.ResumeLayout(False)
        Me.tpresuser.ResumeLayout(False)
        Me.tpresuser.PerformLayout()
        Me.tprescomp.ResumeLayout(False)
        Me.tprescomp.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tabmain As System.Windows.Forms.TabControl
    Friend WithEvents tpsea As System.Windows.Forms.TabPage
    Friend WithEvents tpres As System.Windows.Forms.TabPage
    Friend WithEvents dgseamultiuser As System.Windows.Forms.DataGridView
    Friend WithEvents dgseamulticomp As System.Windows.Forms.DataGridView
    Friend WithEvents tcres As System.Windows.Forms.TabControl
    Friend WithEvents tpresuser As System.Windows.Forms.TabPage
    Friend WithEvents tprescomp As System.Windows.Forms.TabPage
    Friend WithEvents btrescopyall As System.Windows.Forms.Button
    Friend WithEvents btresuunlck As System.Windows.Forms.Button
    Friend WithEvents btresurespwd As System.Windows.Forms.Button
    Friend WithEvents lblresuupnres As System.Windows.Forms.Label
    Friend WithEvents lblresumailres As System.Windows.Forms.Label
    Friend WithEvents lblresuuoures As System.Windows.Forms.Label
    Friend WithEvents lblresupasslores As System.Windows.Forms.Label
    Friend WithEvents lblresupasexres As System.Windows.Forms.Label
    Friend WithEvents lblresuphnumres As System.Windows.Forms.Label
    Friend WithEvents lblresuunameres As System.Windows.Forms.Label
    Friend WithEvents lblresuupn As System.Windows.Forms.Label
    Friend WithEvents lblresumail As System.Windows.Forms.Label
    Friend WithEvents lblresuuou As System.Windows.Forms.Label
    Friend WithEvents lblresupasslo As System.Windows.Forms.Label
    Friend WithEvents lblresupasex As System.Windows.Forms.Label
    Friend WithEvents lblresuphnum As System.Windows.Forms.Label
    Friend WithEvents lblresuuname As System.Windows.Forms.Label
    Friend WithEvents btresccshare As System.Windows.Forms.Button
    Friend WithEvents btrescclicent As System.Windows.Forms.Button
    Friend WithEvents btresccon As System.Windows.Forms.Button
    Friend WithEvents lblrescuptres As System.Windows.Forms.Label
    Friend WithEvents lblrescadsiteres As System.Windows.Forms.Label
    Friend WithEvents lblrescsoures As System.Windows.Forms.Label
    Friend WithEvents lblrescbderes As System.Windows.Forms.Label
    Friend WithEvents lblrescosres As System.Windows.Forms.Label
    Friend WithEvents lblrescmacaddres As System.Windows.Forms.Label
    Friend WithEvents lblrescipaddres As System.Windows.Forms.Label
    Friend WithEvents lblrescmanures As System.Windows.Forms.Label
    Friend WithEvents lblrescmodres As System.Windows.Forms.Label
    Friend WithEvents lblrescsernumres As System.Windows.Forms.Label
    Friend WithEvents lblresccomnameres As System.Windows.Forms.Label
    Friend WithEvents lblrescupt As System.Windows.Forms.Label
    Friend WithEvents lblrescadsite As System.Windows.Forms.Label
    Friend WithEvents lblrescsou As System.Windows.Forms.Label
    Friend WithEvents lblrescbde As System.Windows.Forms.Label
    Friend WithEvents lblrescos As System.Windows.Forms.Label
    Friend WithEvents lblrescmacadd As System.Windows.Forms.Label
    Friend WithEvents lblrescipadd As System.Windows.Forms.Label
    Friend WithEvents lblrescmanu As System.Windows.Forms.Label
    Friend WithEvents lblrescmod As System.Windows.Forms.Label
    Friend WithEvents lblrescsernum As System.Windows.Forms.Label
    Friend WithEvents lblresccomname As System.Windows.Forms.Label
    Friend WithEvents lblresccurusrres As System.Windows.Forms.Label
    Friend WithEvents lblresccurusr As System.Windows.Forms.Label
    Friend WithEvents Domain As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Username As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents tspb As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents tslbl As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pansea As System.Windows.Forms.Panel
    Friend WithEvents lblseauname As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents tbseauname As System.Windows.Forms.TextBox
    Friend WithEvents btseareset As System.Windows.Forms.Button
    Friend WithEvents cbdomlist As System.Windows.Forms.ComboBox
    Friend WithEvents btseasearch As System.Windows.Forms.Button
    Friend WithEvents lblseacomname As System.Windows.Forms.Label
    Friend WithEvents tbseasernum As System.Windows.Forms.TextBox
    Friend WithEvents tbseacompname As System.Windows.Forms.TextBox
    Friend WithEvents lblseasernum As System.Windows.Forms.Label
    Friend WithEvents panseamultiuser As System.Windows.Forms.Panel
    Friend WithEvents panseamulticomp As System.Windows.Forms.Panel
    Friend WithEvents compname As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uname As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents serialnum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ConsoleCount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Consolemin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents comResID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cbresccshare As System.Windows.Forms.ComboBox
    Friend WithEvents lblsmsproviderserver As System.Windows.Forms.Label
    Friend WithEvents btrescrdp As System.Windows.Forms.Button
    Friend WithEvents lblseardp As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbseaseatype As System.Windows.Forms.ComboBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblrescpendres As System.Windows.Forms.Label
    Friend WithEvents lblrescpend As System.Windows.Forms.Label
    Friend WithEvents lblresuhomeres As System.Windows.Forms.Label
    Friend WithEvents lblresuhomed As System.Windows.Forms.Label

End Class
