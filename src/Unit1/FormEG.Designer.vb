Namespace Unit1
    Partial Class FormEG
        Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"

        'Required method for Designer support - do not modify
        'the contents of this method with the code editor.
        Friend Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormEG))
            Me.panel1 = New System.Windows.Forms.Panel()
            Me.button1exit = New System.Windows.Forms.Button()
            Me.label53 = New System.Windows.Forms.Label()
            Me.linkLabel4Home = New System.Windows.Forms.LinkLabel()
            Me.linkLabel7 = New System.Windows.Forms.LinkLabel()
            Me.linkLabel5 = New System.Windows.Forms.LinkLabel()
            Me.linkLabel6 = New System.Windows.Forms.LinkLabel()
            Me.linkLabel3 = New System.Windows.Forms.LinkLabel()
            Me.linkLabel8 = New System.Windows.Forms.LinkLabel()
            Me.imageList2 = New System.Windows.Forms.ImageList(Me.components)
            Me.panel2 = New System.Windows.Forms.Panel()
            Me.linkLabel9 = New System.Windows.Forms.LinkLabel()
            Me.panel3 = New System.Windows.Forms.Panel()
            Me.panel18 = New System.Windows.Forms.Panel()
            Me.panel30DetectedST = New System.Windows.Forms.Panel()
            Me.checkBox2 = New System.Windows.Forms.CheckBox()
            Me.checkBox1 = New System.Windows.Forms.CheckBox()
            Me.label19 = New System.Windows.Forms.Label()
            Me.checkBox3 = New System.Windows.Forms.CheckBox()
            Me.panel30ProtectionST = New System.Windows.Forms.Panel()
            Me.label59 = New System.Windows.Forms.Label()
            Me.label4 = New System.Windows.Forms.Label()
            Me.label2 = New System.Windows.Forms.Label()
            Me.label18 = New System.Windows.Forms.Label()
            Me.label33 = New System.Windows.Forms.Label()
            Me.label3 = New System.Windows.Forms.Label()
            Me.groupBox1 = New System.Windows.Forms.GroupBox()
            Me.label41 = New System.Windows.Forms.Label()
            Me.trackBar1 = New System.Windows.Forms.TrackBar()
            Me.label39 = New System.Windows.Forms.Label()
            Me.label40 = New System.Windows.Forms.Label()
            Me.label48 = New System.Windows.Forms.Label()
            Me.checkBox2GuardProcess = New System.Windows.Forms.CheckBox()
            Me.checkBox1ForceProtect = New System.Windows.Forms.CheckBox()
            Me.label5 = New System.Windows.Forms.Label()
            Me.label36 = New System.Windows.Forms.Label()
            Me.label17 = New System.Windows.Forms.Label()
            Me.checkBox1Access = New System.Windows.Forms.CheckBox()
            Me.label37 = New System.Windows.Forms.Label()
            Me.checkBoxRealTimeProtect = New System.Windows.Forms.CheckBox()
            Me.panel32AdwancedST = New System.Windows.Forms.Panel()
            Me.linkLabel20 = New System.Windows.Forms.LinkLabel()
            Me.label35 = New System.Windows.Forms.Label()
            Me.label34 = New System.Windows.Forms.Label()
            Me.checkBox1Startup = New System.Windows.Forms.CheckBox()
            Me.checkBox1Topmost = New System.Windows.Forms.CheckBox()
            Me.checkBox1AutoClick = New System.Windows.Forms.CheckBox()
            Me.checkBox1AutoScrollMenu = New System.Windows.Forms.CheckBox()
            Me.panel29 = New System.Windows.Forms.Panel()
            Me.linkLabel22DT = New System.Windows.Forms.LinkLabel()
            Me.linkLabel21AD = New System.Windows.Forms.LinkLabel()
            Me.linkLabel20PRT = New System.Windows.Forms.LinkLabel()
            Me.panel13 = New System.Windows.Forms.Panel()
            Me.panel23 = New System.Windows.Forms.Panel()
            Me.label57 = New System.Windows.Forms.Label()
            Me.label54 = New System.Windows.Forms.Label()
            Me.linkLabel17 = New System.Windows.Forms.LinkLabel()
            Me.linkLabel16 = New System.Windows.Forms.LinkLabel()
            Me.linkLabel15 = New System.Windows.Forms.LinkLabel()
            Me.label12 = New System.Windows.Forms.Label()
            Me.label56 = New System.Windows.Forms.Label()
            Me.label55 = New System.Windows.Forms.Label()
            Me.linkLabel14 = New System.Windows.Forms.LinkLabel()
            Me.label13 = New System.Windows.Forms.Label()
            Me.label1 = New System.Windows.Forms.Label()
            Me.groupBox2 = New System.Windows.Forms.GroupBox()
            Me.label21 = New System.Windows.Forms.Label()
            Me.labelTotalDB = New System.Windows.Forms.Label()
            Me.label16 = New System.Windows.Forms.Label()
            Me.labelRealTime = New System.Windows.Forms.Label()
            Me.panel4 = New System.Windows.Forms.Panel()
            Me.panel8 = New System.Windows.Forms.Panel()
            Me.linkLabel2Smart = New System.Windows.Forms.LinkLabel()
            Me.panel9 = New System.Windows.Forms.Panel()
            Me.label52 = New System.Windows.Forms.Label()
            Me.linkLabel2 = New System.Windows.Forms.LinkLabel()
            Me.label27 = New System.Windows.Forms.Label()
            Me.panel19 = New System.Windows.Forms.Panel()
            Me.label31 = New System.Windows.Forms.Label()
            Me.label30 = New System.Windows.Forms.Label()
            Me.panel16 = New System.Windows.Forms.Panel()
            Me.button2RunService = New System.Windows.Forms.Button()
            Me.label50 = New System.Windows.Forms.Label()
            Me.label49 = New System.Windows.Forms.Label()
            Me.button2BlockFile = New System.Windows.Forms.Button()
            Me.button1Clieaner = New System.Windows.Forms.Button()
            Me.label28 = New System.Windows.Forms.Label()
            Me.label32 = New System.Windows.Forms.Label()
            Me.button1RunProcess = New System.Windows.Forms.Button()
            Me.button2RunFile = New System.Windows.Forms.Button()
            Me.label29 = New System.Windows.Forms.Label()
            Me.panelResultt = New System.Windows.Forms.Panel()
            Me.linkLabel13 = New System.Windows.Forms.LinkLabel()
            Me.linkLabel13CheckFiles = New System.Windows.Forms.LinkLabel()
            Me.button1DelThr = New System.Windows.Forms.Button()
            Me.label24 = New System.Windows.Forms.Label()
            Me.listViewThrats = New System.Windows.Forms.ListView()
            Me.columnHeader1 = New System.Windows.Forms.ColumnHeader()
            Me.columnHeader6 = New System.Windows.Forms.ColumnHeader()
            Me.columnHeader7 = New System.Windows.Forms.ColumnHeader()
            Me.label25 = New System.Windows.Forms.Label()
            Me.panel5 = New System.Windows.Forms.Panel()
            Me.label58 = New System.Windows.Forms.Label()
            Me.button2Sgnat = New System.Windows.Forms.Button()
            Me.panel20 = New System.Windows.Forms.Panel()
            Me.panel21 = New System.Windows.Forms.Panel()
            Me.linkLabel4 = New System.Windows.Forms.LinkLabel()
            Me.textBox6 = New System.Windows.Forms.TextBox()
            Me.panel31 = New System.Windows.Forms.Panel()
            Me.linkLabel19 = New System.Windows.Forms.LinkLabel()
            Me.textBox7 = New System.Windows.Forms.TextBox()
            Me.label47 = New System.Windows.Forms.Label()
            Me.panel10 = New System.Windows.Forms.Panel()
            Me.linkLabel4AutoGet = New System.Windows.Forms.LinkLabel()
            Me.linkLabel10 = New System.Windows.Forms.LinkLabel()
            Me.textBox2 = New System.Windows.Forms.TextBox()
            Me.label46 = New System.Windows.Forms.Label()
            Me.panel12 = New System.Windows.Forms.Panel()
            Me.linkLabel11 = New System.Windows.Forms.LinkLabel()
            Me.textBox3 = New System.Windows.Forms.TextBox()
            Me.comboBox1 = New System.Windows.Forms.ComboBox()
            Me.panel15 = New System.Windows.Forms.Panel()
            Me.linkLabel12 = New System.Windows.Forms.LinkLabel()
            Me.textBox4 = New System.Windows.Forms.TextBox()
            Me.label45 = New System.Windows.Forms.Label()
            Me.textBox5 = New System.Windows.Forms.TextBox()
            Me.label44 = New System.Windows.Forms.Label()
            Me.panel28 = New System.Windows.Forms.Panel()
            Me.label43 = New System.Windows.Forms.Label()
            Me.linkLabel4Clear = New System.Windows.Forms.LinkLabel()
            Me.button1AddThr = New System.Windows.Forms.Button()
            Me.button1 = New System.Windows.Forms.Button()
            Me.linkLabel13RemoveThrData = New System.Windows.Forms.LinkLabel()
            Me.panel14 = New System.Windows.Forms.Panel()
            Me.panel6 = New System.Windows.Forms.Panel()
            Me.linkLabel18 = New System.Windows.Forms.LinkLabel()
            Me.panel6SmartScan = New System.Windows.Forms.Panel()
            Me.label7 = New System.Windows.Forms.Label()
            Me.linkLabel1SmarScan = New System.Windows.Forms.LinkLabel()
            Me.label51 = New System.Windows.Forms.Label()
            Me.panel6CustomScan = New System.Windows.Forms.Panel()
            Me.label8 = New System.Windows.Forms.Label()
            Me.linkLabel1Custom = New System.Windows.Forms.LinkLabel()
            Me.panel22 = New System.Windows.Forms.Panel()
            Me.label42 = New System.Windows.Forms.Label()
            Me.button1StopScan = New System.Windows.Forms.Button()
            Me.label15 = New System.Windows.Forms.Label()
            Me.label14 = New System.Windows.Forms.Label()
            Me.label23 = New System.Windows.Forms.Label()
            Me.progressBar1 = New System.Windows.Forms.ProgressBar()
            Me.label22 = New System.Windows.Forms.Label()
            Me.label38 = New System.Windows.Forms.Label()
            Me.label11 = New System.Windows.Forms.Label()
            Me.panel7 = New System.Windows.Forms.Panel()
            Me.label6 = New System.Windows.Forms.Label()
            Me.linkLabel4FastScan = New System.Windows.Forms.LinkLabel()
            Me.panel11 = New System.Windows.Forms.Panel()
            Me.label10 = New System.Windows.Forms.Label()
            Me.linkLabel1 = New System.Windows.Forms.LinkLabel()
            Me.label10Found = New System.Windows.Forms.Label()
            Me.label9 = New System.Windows.Forms.Label()
            Me.ScannedCount = New System.Windows.Forms.Label()
            Me.TotalCount = New System.Windows.Forms.Label()
            Me.panel17 = New System.Windows.Forms.Panel()
            Me.label62 = New System.Windows.Forms.Label()
            Me.panel26 = New System.Windows.Forms.Panel()
            Me.label60 = New System.Windows.Forms.Label()
            Me.listView1Authorizated = New System.Windows.Forms.ListView()
            Me.columnHeader2 = New System.Windows.Forms.ColumnHeader()
            Me.columnHeader3 = New System.Windows.Forms.ColumnHeader()
            Me.button1Block = New System.Windows.Forms.Button()
            Me.linkLabel9Clear = New System.Windows.Forms.LinkLabel()
            Me.linkLabel17AddProcees = New System.Windows.Forms.LinkLabel()
            Me.panel25 = New System.Windows.Forms.Panel()
            Me.label26 = New System.Windows.Forms.Label()
            Me.panel24 = New System.Windows.Forms.Panel()
            Me.label20 = New System.Windows.Forms.Label()
            Me.panel27 = New System.Windows.Forms.Panel()
            Me.label61 = New System.Windows.Forms.Label()
            Me.linkLabel9ClearBlocked = New System.Windows.Forms.LinkLabel()
            Me.button2Authorizer = New System.Windows.Forms.Button()
            Me.listView1Blocked = New System.Windows.Forms.ListView()
            Me.columnHeader4 = New System.Windows.Forms.ColumnHeader()
            Me.columnHeader5 = New System.Windows.Forms.ColumnHeader()
            Me.imageList1 = New System.Windows.Forms.ImageList(Me.components)
            Me.timer1 = New System.Windows.Forms.Timer(Me.components)
            Me.timer2 = New System.Windows.Forms.Timer(Me.components)
            Me.timer3 = New System.Windows.Forms.Timer(Me.components)
            Me.contextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
            Me.selraTorS7AntivirusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ProtectProcessToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.enableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.disableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.authorizatedProcessToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.KillProcToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.deleteFileToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
            Me.exitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.notifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
            Me.openFileDialog1 = New System.Windows.Forms.OpenFileDialog()
            Me.folderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
            Me.imageList3 = New System.Windows.Forms.ImageList(Me.components)
            Me.panel1.SuspendLayout()
            Me.panel3.SuspendLayout()
            Me.panel18.SuspendLayout()
            Me.panel30DetectedST.SuspendLayout()
            Me.panel30ProtectionST.SuspendLayout()
            Me.groupBox1.SuspendLayout()
            CType(Me.trackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.panel32AdwancedST.SuspendLayout()
            Me.panel29.SuspendLayout()
            Me.panel13.SuspendLayout()
            Me.panel23.SuspendLayout()
            Me.groupBox2.SuspendLayout()
            Me.panel4.SuspendLayout()
            Me.panel8.SuspendLayout()
            Me.panel9.SuspendLayout()
            Me.panel19.SuspendLayout()
            Me.panel16.SuspendLayout()
            Me.panelResultt.SuspendLayout()
            Me.panel5.SuspendLayout()
            Me.panel20.SuspendLayout()
            Me.panel21.SuspendLayout()
            Me.panel31.SuspendLayout()
            Me.panel10.SuspendLayout()
            Me.panel12.SuspendLayout()
            Me.panel15.SuspendLayout()
            Me.panel28.SuspendLayout()
            Me.panel14.SuspendLayout()
            Me.panel6.SuspendLayout()
            Me.panel6SmartScan.SuspendLayout()
            Me.panel6CustomScan.SuspendLayout()
            Me.panel22.SuspendLayout()
            Me.panel7.SuspendLayout()
            Me.panel11.SuspendLayout()
            Me.panel17.SuspendLayout()
            Me.panel26.SuspendLayout()
            Me.panel25.SuspendLayout()
            Me.panel24.SuspendLayout()
            Me.panel27.SuspendLayout()
            Me.contextMenuStrip1.SuspendLayout()
            Me.SuspendLayout()
            '
            'panel1
            '
            Me.panel1.AllowDrop = True
            Me.panel1.BackColor = System.Drawing.Color.Crimson
            Me.panel1.Controls.Add(Me.button1exit)
            Me.panel1.Controls.Add(Me.label53)
            Me.panel1.Controls.Add(Me.linkLabel4Home)
            Me.panel1.Controls.Add(Me.linkLabel7)
            Me.panel1.Controls.Add(Me.linkLabel5)
            Me.panel1.Controls.Add(Me.linkLabel6)
            Me.panel1.Controls.Add(Me.linkLabel3)
            Me.panel1.Cursor = System.Windows.Forms.Cursors.Hand
            Me.panel1.Dock = System.Windows.Forms.DockStyle.Top
            Me.panel1.Location = New System.Drawing.Point(0, 0)
            Me.panel1.Name = "panel1"
            Me.panel1.Size = New System.Drawing.Size(795, 25)
            Me.panel1.TabIndex = 0
            AddHandler Me.panel1.MouseDown, AddressOf Me.FormEG_MouseDown
            AddHandler Me.panel1.MouseMove, AddressOf Me.FormEG_MouseMove
            AddHandler Me.panel1.MouseUp, AddressOf Me.panel1_MouseUp
            AddHandler Me.panel1.MouseEnter, AddressOf Me.panel1_MouseEnter
            '
            'button1exit
            '
            Me.button1exit.BackColor = System.Drawing.Color.Firebrick
            Me.button1exit.FlatAppearance.BorderColor = System.Drawing.Color.White
            Me.button1exit.FlatAppearance.BorderSize = 0
            Me.button1exit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.DarkRed
            Me.button1exit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.button1exit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.button1exit.ForeColor = System.Drawing.Color.White
            Me.button1exit.Location = New System.Drawing.Point(731, -1)
            Me.button1exit.Name = "button1exit"
            Me.button1exit.Size = New System.Drawing.Size(52, 20)
            Me.button1exit.TabIndex = 6
            Me.button1exit.Text = "X"
            Me.button1exit.UseVisualStyleBackColor = False
            AddHandler Me.button1exit.Click, AddressOf Me.button1exit_Click
            AddHandler Me.button1exit.MouseEnter, AddressOf Me.button1exit_MouseEnter
            '
            'label53
            '
            Me.label53.BackColor = System.Drawing.Color.Transparent
            Me.label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.label53.ForeColor = System.Drawing.Color.Black
            Me.label53.ImageIndex = 0
            Me.label53.Location = New System.Drawing.Point(358, 5)
            Me.label53.Name = "label53"
            Me.label53.Size = New System.Drawing.Size(79, 17)
            Me.label53.TabIndex = 7
            Me.label53.Text = "MENU"
            Me.label53.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            AddHandler Me.label53.Click, AddressOf Me.Panel1ScrollDown
            AddHandler Me.label53.MouseEnter, AddressOf Me.label53_MouseEnter
            '
            'linkLabel4Home
            '
            Me.linkLabel4Home.AutoSize = True
            Me.linkLabel4Home.BackColor = System.Drawing.Color.Crimson
            Me.linkLabel4Home.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.linkLabel4Home.LinkColor = System.Drawing.Color.White
            Me.linkLabel4Home.Location = New System.Drawing.Point(242, 39)
            Me.linkLabel4Home.Name = "linkLabel4Home"
            Me.linkLabel4Home.Size = New System.Drawing.Size(45, 16)
            Me.linkLabel4Home.TabIndex = 0
            Me.linkLabel4Home.TabStop = True
            Me.linkLabel4Home.Text = "Home"
            AddHandler Me.linkLabel4Home.Click, AddressOf Me.linkLabel4Home_Click
            AddHandler Me.linkLabel4Home.MouseEnter, AddressOf Me.linkLabel4Home_MouseEnter
            '
            'linkLabel7
            '
            Me.linkLabel7.AutoSize = True
            Me.linkLabel7.BackColor = System.Drawing.Color.Crimson
            Me.linkLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.linkLabel7.LinkColor = System.Drawing.Color.White
            Me.linkLabel7.Location = New System.Drawing.Point(498, 39)
            Me.linkLabel7.Name = "linkLabel7"
            Me.linkLabel7.Size = New System.Drawing.Size(54, 16)
            Me.linkLabel7.TabIndex = 4
            Me.linkLabel7.TabStop = True
            Me.linkLabel7.Text = "Options"
            AddHandler Me.linkLabel7.Click, AddressOf Me.linkLabel7_Click
            '
            'linkLabel5
            '
            Me.linkLabel5.AutoSize = True
            Me.linkLabel5.BackColor = System.Drawing.Color.Crimson
            Me.linkLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.linkLabel5.LinkColor = System.Drawing.Color.White
            Me.linkLabel5.Location = New System.Drawing.Point(359, 39)
            Me.linkLabel5.Name = "linkLabel5"
            Me.linkLabel5.Size = New System.Drawing.Size(43, 16)
            Me.linkLabel5.TabIndex = 2
            Me.linkLabel5.TabStop = True
            Me.linkLabel5.Text = "Tools"
            AddHandler Me.linkLabel5.Click, AddressOf Me.linkLabel5_Click
            '
            'linkLabel6
            '
            Me.linkLabel6.AutoSize = True
            Me.linkLabel6.BackColor = System.Drawing.Color.Crimson
            Me.linkLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.linkLabel6.LinkColor = System.Drawing.Color.White
            Me.linkLabel6.Location = New System.Drawing.Point(408, 39)
            Me.linkLabel6.Name = "linkLabel6"
            Me.linkLabel6.Size = New System.Drawing.Size(84, 16)
            Me.linkLabel6.TabIndex = 3
            Me.linkLabel6.TabStop = True
            Me.linkLabel6.Text = "Authorization"
            AddHandler Me.linkLabel6.Click, AddressOf Me.linkLabel6_Click
            '
            'linkLabel3
            '
            Me.linkLabel3.AutoSize = True
            Me.linkLabel3.BackColor = System.Drawing.Color.Crimson
            Me.linkLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.linkLabel3.LinkColor = System.Drawing.Color.White
            Me.linkLabel3.Location = New System.Drawing.Point(293, 39)
            Me.linkLabel3.Name = "linkLabel3"
            Me.linkLabel3.Size = New System.Drawing.Size(60, 16)
            Me.linkLabel3.TabIndex = 1
            Me.linkLabel3.TabStop = True
            Me.linkLabel3.Text = "Scan PC"
            AddHandler Me.linkLabel3.Click, AddressOf Me.linkLabel3_Click
            '
            'linkLabel8
            '
            Me.linkLabel8.AutoSize = True
            Me.linkLabel8.BackColor = System.Drawing.Color.Transparent
            Me.linkLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.linkLabel8.ForeColor = System.Drawing.SystemColors.ControlText
            Me.linkLabel8.LinkColor = System.Drawing.Color.Blue
            Me.linkLabel8.Location = New System.Drawing.Point(113, 129)
            Me.linkLabel8.Name = "linkLabel8"
            Me.linkLabel8.Size = New System.Drawing.Size(43, 16)
            Me.linkLabel8.TabIndex = 5
            Me.linkLabel8.TabStop = True
            Me.linkLabel8.Text = "About"
            AddHandler Me.linkLabel8.Click, AddressOf Me.linkLabel8_Click
            AddHandler Me.linkLabel8.MouseEnter, AddressOf Me.linkLabel8_MouseEnter
            '
            'imageList2
            '
            Me.imageList2.ImageStream = CType(resources.GetObject("imageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
            Me.imageList2.TransparentColor = System.Drawing.Color.Transparent
            Me.imageList2.Images.SetKeyName(0, "ServiceRole.png")
            Me.imageList2.Images.SetKeyName(1, "authorizer.png")
            Me.imageList2.Images.SetKeyName(2, "warning32x32.png")
            Me.imageList2.Images.SetKeyName(3, "info32x32.png")
            '
            'panel2
            '
            Me.panel2.BackColor = System.Drawing.Color.White
            Me.panel2.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.panel2.Location = New System.Drawing.Point(0, 411)
            Me.panel2.Name = "panel2"
            Me.panel2.Size = New System.Drawing.Size(795, 35)
            Me.panel2.TabIndex = 1
            AddHandler Me.panel2.Paint, AddressOf Me.panel2_Paint
            AddHandler Me.panel2.MouseEnter, AddressOf Me.panel2_MouseEnter
            '
            'linkLabel9
            '
            Me.linkLabel9.AutoSize = True
            Me.linkLabel9.BackColor = System.Drawing.Color.Transparent
            Me.linkLabel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.linkLabel9.LinkColor = System.Drawing.Color.Blue
            Me.linkLabel9.Location = New System.Drawing.Point(185, 177)
            Me.linkLabel9.Name = "linkLabel9"
            Me.linkLabel9.Size = New System.Drawing.Size(83, 13)
            Me.linkLabel9.TabIndex = 11
            Me.linkLabel9.TabStop = True
            Me.linkLabel9.Text = "Show Database"
            AddHandler Me.linkLabel9.Click, AddressOf Me.linkLabel9_Click
            AddHandler Me.linkLabel9.MouseEnter, AddressOf Me.linkLabel9_MouseEnter
            '
            'panel3
            '
            Me.panel3.BackColor = System.Drawing.Color.Crimson
            Me.panel3.Controls.Add(Me.panel16)
            Me.panel3.Controls.Add(Me.panel13)
            Me.panel3.Controls.Add(Me.panel19)
            Me.panel3.Controls.Add(Me.panelResultt)
            Me.panel3.Controls.Add(Me.panel5)
            Me.panel3.Controls.Add(Me.panel14)
            Me.panel3.Controls.Add(Me.panel17)
            Me.panel3.Controls.Add(Me.panel18)
            Me.panel3.Dock = System.Windows.Forms.DockStyle.Fill
            Me.panel3.Location = New System.Drawing.Point(0, 25)
            Me.panel3.Name = "panel3"
            Me.panel3.Size = New System.Drawing.Size(795, 386)
            Me.panel3.TabIndex = 2
            AddHandler Me.panel3.Paint, AddressOf Me.panel3_Paint
            AddHandler Me.panel3.MouseEnter, AddressOf Me.panel3_MouseEnter
            '
            'panel18
            '
            Me.panel18.BackColor = System.Drawing.Color.White
            Me.panel18.Controls.Add(Me.panel30ProtectionST)
            Me.panel18.Controls.Add(Me.panel30DetectedST)
            Me.panel18.Controls.Add(Me.panel32AdwancedST)
            Me.panel18.Controls.Add(Me.panel29)
            Me.panel18.Location = New System.Drawing.Point(12, 6)
            Me.panel18.Name = "panel18"
            Me.panel18.Size = New System.Drawing.Size(771, 372)
            Me.panel18.TabIndex = 6
            '
            'panel30DetectedST
            '
            Me.panel30DetectedST.Controls.Add(Me.checkBox2)
            Me.panel30DetectedST.Controls.Add(Me.checkBox1)
            Me.panel30DetectedST.Controls.Add(Me.label19)
            Me.panel30DetectedST.Controls.Add(Me.checkBox3)
            Me.panel30DetectedST.Location = New System.Drawing.Point(83, 38)
            Me.panel30DetectedST.Name = "panel30DetectedST"
            Me.panel30DetectedST.Size = New System.Drawing.Size(605, 326)
            Me.panel30DetectedST.TabIndex = 34
            '
            'checkBox2
            '
            Me.checkBox2.AutoSize = True
            Me.checkBox2.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
            Me.checkBox2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.checkBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.checkBox2.Location = New System.Drawing.Point(227, 170)
            Me.checkBox2.Name = "checkBox2"
            Me.checkBox2.Size = New System.Drawing.Size(110, 20)
            Me.checkBox2.TabIndex = 14
            Me.checkBox2.Text = "Show Warning"
            Me.checkBox2.UseVisualStyleBackColor = True
            AddHandler Me.checkBox2.CheckedChanged, AddressOf Me.checkBox2_CheckedChanged
            '
            'checkBox1
            '
            Me.checkBox1.AutoSize = True
            Me.checkBox1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
            Me.checkBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.checkBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.checkBox1.Location = New System.Drawing.Point(248, 141)
            Me.checkBox1.Name = "checkBox1"
            Me.checkBox1.Size = New System.Drawing.Size(89, 20)
            Me.checkBox1.TabIndex = 13
            Me.checkBox1.Text = "Quarantine"
            Me.checkBox1.UseVisualStyleBackColor = True
            AddHandler Me.checkBox1.CheckedChanged, AddressOf Me.checkBox1_CheckedChanged
            '
            'label19
            '
            Me.label19.AutoSize = True
            Me.label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.label19.ForeColor = System.Drawing.Color.Red
            Me.label19.Location = New System.Drawing.Point(218, 60)
            Me.label19.Name = "label19"
            Me.label19.Size = New System.Drawing.Size(169, 24)
            Me.label19.TabIndex = 11
            Me.label19.Text = "Detected Threats"
            '
            'checkBox3
            '
            Me.checkBox3.AutoSize = True
            Me.checkBox3.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
            Me.checkBox3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.checkBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.checkBox3.Location = New System.Drawing.Point(273, 112)
            Me.checkBox3.Name = "checkBox3"
            Me.checkBox3.Size = New System.Drawing.Size(64, 20)
            Me.checkBox3.TabIndex = 12
            Me.checkBox3.Text = "Delete"
            Me.checkBox3.UseVisualStyleBackColor = True
            AddHandler Me.checkBox3.CheckedChanged, AddressOf Me.checkBox3_CheckedChanged
            '
            'panel30ProtectionST
            '
            Me.panel30ProtectionST.BackColor = System.Drawing.Color.White
            Me.panel30ProtectionST.Controls.Add(Me.label59)
            Me.panel30ProtectionST.Controls.Add(Me.label4)
            Me.panel30ProtectionST.Controls.Add(Me.label2)
            Me.panel30ProtectionST.Controls.Add(Me.label18)
            Me.panel30ProtectionST.Controls.Add(Me.label33)
            Me.panel30ProtectionST.Controls.Add(Me.label3)
            Me.panel30ProtectionST.Controls.Add(Me.groupBox1)
            Me.panel30ProtectionST.Controls.Add(Me.label48)
            Me.panel30ProtectionST.Controls.Add(Me.checkBox2GuardProcess)
            Me.panel30ProtectionST.Controls.Add(Me.checkBox1ForceProtect)
            Me.panel30ProtectionST.Controls.Add(Me.label5)
            Me.panel30ProtectionST.Controls.Add(Me.label36)
            Me.panel30ProtectionST.Controls.Add(Me.label17)
            Me.panel30ProtectionST.Controls.Add(Me.checkBox1Access)
            Me.panel30ProtectionST.Controls.Add(Me.label37)
            Me.panel30ProtectionST.Controls.Add(Me.checkBoxRealTimeProtect)
            Me.panel30ProtectionST.Location = New System.Drawing.Point(83, 38)
            Me.panel30ProtectionST.Name = "panel30ProtectionST"
            Me.panel30ProtectionST.Size = New System.Drawing.Size(605, 326)
            Me.panel30ProtectionST.TabIndex = 32
            '
            'label59
            '
            Me.label59.AutoSize = True
            Me.label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.label59.ForeColor = System.Drawing.Color.DarkGray
            Me.label59.Location = New System.Drawing.Point(19, 9)
            Me.label59.Name = "label59"
            Me.label59.Size = New System.Drawing.Size(141, 16)
            Me.label59.TabIndex = 29
            Me.label59.Text = "Antivirus Protection"
            '
            'label4
            '
            Me.label4.AutoSize = True
            Me.label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.label4.ForeColor = System.Drawing.Color.DimGray
            Me.label4.Location = New System.Drawing.Point(128, 103)
            Me.label4.Name = "label4"
            Me.label4.Size = New System.Drawing.Size(118, 13)
            Me.label4.TabIndex = 3
            Me.label4.Text = "Antivirus Protection"
            '
            'label2
            '
            Me.label2.AutoSize = True
            Me.label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.label2.ForeColor = System.Drawing.Color.DimGray
            Me.label2.Location = New System.Drawing.Point(128, 160)
            Me.label2.Name = "label2"
            Me.label2.Size = New System.Drawing.Size(90, 13)
            Me.label2.TabIndex = 0
            Me.label2.Text = "Guard Process"
            '
            'label18
            '
            Me.label18.AutoSize = True
            Me.label18.Location = New System.Drawing.Point(405, 160)
            Me.label18.Name = "label18"
            Me.label18.Size = New System.Drawing.Size(46, 13)
            Me.label18.TabIndex = 10
            Me.label18.Text = "Enabled"
            '
            'label33
            '
            Me.label33.BackColor = System.Drawing.Color.CornflowerBlue
            Me.label33.Location = New System.Drawing.Point(19, 29)
            Me.label33.Name = "label33"
            Me.label33.Size = New System.Drawing.Size(556, 1)
            Me.label33.TabIndex = 13
            '
            'label3
            '
            Me.label3.AutoSize = True
            Me.label3.ForeColor = System.Drawing.Color.Gray
            Me.label3.Location = New System.Drawing.Point(275, 160)
            Me.label3.Name = "label3"
            Me.label3.Size = New System.Drawing.Size(109, 13)
            Me.label3.TabIndex = 2
            Me.label3.Text = "Authorization program"
            '
            'groupBox1
            '
            Me.groupBox1.Controls.Add(Me.label41)
            Me.groupBox1.Controls.Add(Me.trackBar1)
            Me.groupBox1.Controls.Add(Me.label39)
            Me.groupBox1.Controls.Add(Me.label40)
            Me.groupBox1.Location = New System.Drawing.Point(436, 233)
            Me.groupBox1.Name = "groupBox1"
            Me.groupBox1.Size = New System.Drawing.Size(110, 80)
            Me.groupBox1.TabIndex = 26
            Me.groupBox1.TabStop = False
            Me.groupBox1.Text = "Security"
            Me.groupBox1.Visible = False
            '
            'label41
            '
            Me.label41.AutoSize = True
            Me.label41.Location = New System.Drawing.Point(55, 94)
            Me.label41.Name = "label41"
            Me.label41.Size = New System.Drawing.Size(29, 13)
            Me.label41.TabIndex = 25
            Me.label41.Text = "High"
            '
            'trackBar1
            '
            Me.trackBar1.Location = New System.Drawing.Point(7, 17)
            Me.trackBar1.Maximum = 2
            Me.trackBar1.Name = "trackBar1"
            Me.trackBar1.Orientation = System.Windows.Forms.Orientation.Vertical
            Me.trackBar1.Size = New System.Drawing.Size(42, 98)
            Me.trackBar1.TabIndex = 21
            Me.trackBar1.Value = 1
            '
            'label39
            '
            Me.label39.AutoSize = True
            Me.label39.Location = New System.Drawing.Point(55, 17)
            Me.label39.Name = "label39"
            Me.label39.Size = New System.Drawing.Size(27, 13)
            Me.label39.TabIndex = 23
            Me.label39.Text = "Low"
            '
            'label40
            '
            Me.label40.AutoSize = True
            Me.label40.Location = New System.Drawing.Point(55, 56)
            Me.label40.Name = "label40"
            Me.label40.Size = New System.Drawing.Size(44, 13)
            Me.label40.TabIndex = 24
            Me.label40.Text = "Medium"
            '
            'label48
            '
            Me.label48.AutoSize = True
            Me.label48.ForeColor = System.Drawing.Color.DimGray
            Me.label48.Location = New System.Drawing.Point(275, 130)
            Me.label48.Name = "label48"
            Me.label48.Size = New System.Drawing.Size(71, 13)
            Me.label48.TabIndex = 28
            Me.label48.Text = "Force Protect"
            Me.label48.Visible = False
            '
            'checkBox2GuardProcess
            '
            Me.checkBox2GuardProcess.CheckAlign = System.Drawing.ContentAlignment.TopLeft
            Me.checkBox2GuardProcess.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.checkBox2GuardProcess.Location = New System.Drawing.Point(461, 159)
            Me.checkBox2GuardProcess.Name = "checkBox2GuardProcess"
            Me.checkBox2GuardProcess.Size = New System.Drawing.Size(15, 14)
            Me.checkBox2GuardProcess.TabIndex = 9
            Me.checkBox2GuardProcess.UseVisualStyleBackColor = True
            AddHandler Me.checkBox2GuardProcess.CheckedChanged, AddressOf Me.checkBox2GuardProcess_CheckedChanged
            '
            'checkBox1ForceProtect
            '
            Me.checkBox1ForceProtect.AutoSize = True
            Me.checkBox1ForceProtect.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
            Me.checkBox1ForceProtect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.checkBox1ForceProtect.Location = New System.Drawing.Point(408, 128)
            Me.checkBox1ForceProtect.Name = "checkBox1ForceProtect"
            Me.checkBox1ForceProtect.Size = New System.Drawing.Size(64, 17)
            Me.checkBox1ForceProtect.TabIndex = 27
            Me.checkBox1ForceProtect.Text = "Disabled"
            Me.checkBox1ForceProtect.UseVisualStyleBackColor = True
            Me.checkBox1ForceProtect.Visible = False
            '
            'label5
            '
            Me.label5.AutoSize = True
            Me.label5.ForeColor = System.Drawing.Color.Gray
            Me.label5.Location = New System.Drawing.Point(275, 104)
            Me.label5.Name = "label5"
            Me.label5.Size = New System.Drawing.Size(102, 13)
            Me.label5.TabIndex = 4
            Me.label5.Text = "Real time Protection"
            '
            'label36
            '
            Me.label36.AutoSize = True
            Me.label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.label36.ForeColor = System.Drawing.Color.DimGray
            Me.label36.Location = New System.Drawing.Point(128, 186)
            Me.label36.Name = "label36"
            Me.label36.Size = New System.Drawing.Size(95, 13)
            Me.label36.TabIndex = 18
            Me.label36.Text = "Protect Anti Kill"
            '
            'label17
            '
            Me.label17.AutoSize = True
            Me.label17.Location = New System.Drawing.Point(405, 103)
            Me.label17.Name = "label17"
            Me.label17.Size = New System.Drawing.Size(46, 13)
            Me.label17.TabIndex = 8
            Me.label17.Text = "Enabled"
            '
            'checkBox1Access
            '
            Me.checkBox1Access.AutoSize = True
            Me.checkBox1Access.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
            Me.checkBox1Access.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.checkBox1Access.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.checkBox1Access.Location = New System.Drawing.Point(405, 179)
            Me.checkBox1Access.Name = "checkBox1Access"
            Me.checkBox1Access.Size = New System.Drawing.Size(67, 19)
            Me.checkBox1Access.TabIndex = 20
            Me.checkBox1Access.Text = "Access  "
            Me.checkBox1Access.UseVisualStyleBackColor = True
            '
            'label37
            '
            Me.label37.AutoSize = True
            Me.label37.ForeColor = System.Drawing.Color.Gray
            Me.label37.Location = New System.Drawing.Point(275, 186)
            Me.label37.Name = "label37"
            Me.label37.Size = New System.Drawing.Size(113, 13)
            Me.label37.TabIndex = 19
            Me.label37.Text = "Anti KILL SELRATOR S7"
            '
            'checkBoxRealTimeProtect
            '
            Me.checkBoxRealTimeProtect.CheckAlign = System.Drawing.ContentAlignment.TopLeft
            Me.checkBoxRealTimeProtect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.checkBoxRealTimeProtect.Location = New System.Drawing.Point(461, 103)
            Me.checkBoxRealTimeProtect.Name = "checkBoxRealTimeProtect"
            Me.checkBoxRealTimeProtect.Size = New System.Drawing.Size(15, 14)
            Me.checkBoxRealTimeProtect.TabIndex = 7
            Me.checkBoxRealTimeProtect.UseVisualStyleBackColor = True
            AddHandler Me.checkBoxRealTimeProtect.CheckedChanged, AddressOf Me.checkBoxRealTimeProtect_CheckedChanged
            '
            'panel32AdwancedST
            '
            Me.panel32AdwancedST.Controls.Add(Me.linkLabel20)
            Me.panel32AdwancedST.Controls.Add(Me.label35)
            Me.panel32AdwancedST.Controls.Add(Me.label34)
            Me.panel32AdwancedST.Controls.Add(Me.checkBox1Startup)
            Me.panel32AdwancedST.Controls.Add(Me.checkBox1Topmost)
            Me.panel32AdwancedST.Controls.Add(Me.checkBox1AutoClick)
            Me.panel32AdwancedST.Controls.Add(Me.checkBox1AutoScrollMenu)
            Me.panel32AdwancedST.Location = New System.Drawing.Point(83, 38)
            Me.panel32AdwancedST.Name = "panel32AdwancedST"
            Me.panel32AdwancedST.Size = New System.Drawing.Size(605, 326)
            Me.panel32AdwancedST.TabIndex = 33
            '
            'linkLabel20
            '
            Me.linkLabel20.AutoSize = True
            Me.linkLabel20.Location = New System.Drawing.Point(155, 65)
            Me.linkLabel20.Name = "linkLabel20"
            Me.linkLabel20.Size = New System.Drawing.Size(101, 13)
            Me.linkLabel20.TabIndex = 32
            Me.linkLabel20.TabStop = True
            Me.linkLabel20.Text = "Clear Ignored Driver"
            AddHandler Me.linkLabel20.Click, AddressOf Me.linkLabel20_Click
            '
            'label35
            '
            Me.label35.AutoSize = True
            Me.label35.Location = New System.Drawing.Point(155, 88)
            Me.label35.Name = "label35"
            Me.label35.Size = New System.Drawing.Size(55, 13)
            Me.label35.TabIndex = 31
            Me.label35.Text = "Ignored  0"
            '
            'label34
            '
            Me.label34.AutoSize = True
            Me.label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.label34.Location = New System.Drawing.Point(380, 57)
            Me.label34.Name = "label34"
            Me.label34.Size = New System.Drawing.Size(50, 16)
            Me.label34.TabIndex = 14
            Me.label34.Text = "Startup"
            '
            'checkBox1Startup
            '
            Me.checkBox1Startup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.checkBox1Startup.Location = New System.Drawing.Point(436, 58)
            Me.checkBox1Startup.Name = "checkBox1Startup"
            Me.checkBox1Startup.Size = New System.Drawing.Size(13, 16)
            Me.checkBox1Startup.TabIndex = 15
            Me.checkBox1Startup.Text = "checkBox1"
            Me.checkBox1Startup.UseVisualStyleBackColor = True
            AddHandler Me.checkBox1Startup.CheckedChanged, AddressOf Me.checkBox1Startup_CheckedChanged
            '
            'checkBox1Topmost
            '
            Me.checkBox1Topmost.AutoSize = True
            Me.checkBox1Topmost.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
            Me.checkBox1Topmost.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.checkBox1Topmost.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.checkBox1Topmost.Location = New System.Drawing.Point(368, 83)
            Me.checkBox1Topmost.Name = "checkBox1Topmost"
            Me.checkBox1Topmost.Size = New System.Drawing.Size(81, 20)
            Me.checkBox1Topmost.TabIndex = 16
            Me.checkBox1Topmost.Text = "Top Most"
            Me.checkBox1Topmost.UseVisualStyleBackColor = True
            AddHandler Me.checkBox1Topmost.CheckedChanged, AddressOf Me.checkBox1Topmost_CheckedChanged
            '
            'checkBox1AutoClick
            '
            Me.checkBox1AutoClick.AutoSize = True
            Me.checkBox1AutoClick.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
            Me.checkBox1AutoClick.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.checkBox1AutoClick.Location = New System.Drawing.Point(378, 138)
            Me.checkBox1AutoClick.Name = "checkBox1AutoClick"
            Me.checkBox1AutoClick.Size = New System.Drawing.Size(71, 17)
            Me.checkBox1AutoClick.TabIndex = 30
            Me.checkBox1AutoClick.Text = "Auto Click"
            Me.checkBox1AutoClick.UseVisualStyleBackColor = True
            '
            'checkBox1AutoScrollMenu
            '
            Me.checkBox1AutoScrollMenu.AutoSize = True
            Me.checkBox1AutoScrollMenu.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
            Me.checkBox1AutoScrollMenu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.checkBox1AutoScrollMenu.Location = New System.Drawing.Point(345, 111)
            Me.checkBox1AutoScrollMenu.Name = "checkBox1AutoScrollMenu"
            Me.checkBox1AutoScrollMenu.Size = New System.Drawing.Size(104, 17)
            Me.checkBox1AutoScrollMenu.TabIndex = 29
            Me.checkBox1AutoScrollMenu.Text = "Auto Scroll Menu"
            Me.checkBox1AutoScrollMenu.UseVisualStyleBackColor = True
            '
            'panel29
            '
            Me.panel29.BackColor = System.Drawing.Color.Crimson
            Me.panel29.Controls.Add(Me.linkLabel22DT)
            Me.panel29.Controls.Add(Me.linkLabel21AD)
            Me.panel29.Controls.Add(Me.linkLabel20PRT)
            Me.panel29.Dock = System.Windows.Forms.DockStyle.Top
            Me.panel29.Location = New System.Drawing.Point(0, 0)
            Me.panel29.Name = "panel29"
            Me.panel29.Size = New System.Drawing.Size(771, 32)
            Me.panel29.TabIndex = 31
            AddHandler Me.panel29.Paint, AddressOf Me.panel29_Paint
            '
            'linkLabel22DT
            '
            Me.linkLabel22DT.AutoSize = True
            Me.linkLabel22DT.BackColor = System.Drawing.Color.Transparent
            Me.linkLabel22DT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.linkLabel22DT.LinkColor = System.Drawing.Color.White
            Me.linkLabel22DT.Location = New System.Drawing.Point(430, 10)
            Me.linkLabel22DT.Name = "linkLabel22DT"
            Me.linkLabel22DT.Size = New System.Drawing.Size(63, 16)
            Me.linkLabel22DT.TabIndex = 2
            Me.linkLabel22DT.TabStop = True
            Me.linkLabel22DT.Text = "Detected"
            AddHandler Me.linkLabel22DT.Click, AddressOf Me.linkLabel22DT_Click
            '
            'linkLabel21AD
            '
            Me.linkLabel21AD.AutoSize = True
            Me.linkLabel21AD.BackColor = System.Drawing.Color.Transparent
            Me.linkLabel21AD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.linkLabel21AD.LinkColor = System.Drawing.Color.White
            Me.linkLabel21AD.Location = New System.Drawing.Point(278, 10)
            Me.linkLabel21AD.Name = "linkLabel21AD"
            Me.linkLabel21AD.Size = New System.Drawing.Size(72, 16)
            Me.linkLabel21AD.TabIndex = 1
            Me.linkLabel21AD.TabStop = True
            Me.linkLabel21AD.Text = "Adwanced"
            AddHandler Me.linkLabel21AD.Click, AddressOf Me.linkLabel21AD_Click
            '
            'linkLabel20PRT
            '
            Me.linkLabel20PRT.AutoSize = True
            Me.linkLabel20PRT.BackColor = System.Drawing.Color.Transparent
            Me.linkLabel20PRT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.linkLabel20PRT.LinkColor = System.Drawing.Color.White
            Me.linkLabel20PRT.Location = New System.Drawing.Point(356, 10)
            Me.linkLabel20PRT.Name = "linkLabel20PRT"
            Me.linkLabel20PRT.Size = New System.Drawing.Size(68, 16)
            Me.linkLabel20PRT.TabIndex = 0
            Me.linkLabel20PRT.TabStop = True
            Me.linkLabel20PRT.Text = "Protection"
            AddHandler Me.linkLabel20PRT.Click, AddressOf Me.linkLabel20PRT_Click
            '
            'panel13
            '
            Me.panel13.BackColor = System.Drawing.Color.White
            Me.panel13.Controls.Add(Me.panel23)
            Me.panel13.Controls.Add(Me.label56)
            Me.panel13.Controls.Add(Me.label55)
            Me.panel13.Controls.Add(Me.linkLabel9)
            Me.panel13.Controls.Add(Me.linkLabel14)
            Me.panel13.Controls.Add(Me.label13)
            Me.panel13.Controls.Add(Me.label1)
            Me.panel13.Controls.Add(Me.groupBox2)
            Me.panel13.Location = New System.Drawing.Point(12, 6)
            Me.panel13.Name = "panel13"
            Me.panel13.Size = New System.Drawing.Size(771, 372)
            Me.panel13.TabIndex = 1
            AddHandler Me.panel13.MouseEnter, AddressOf Me.panel13_MouseEnter
            '
            'panel23
            '
            Me.panel23.Controls.Add(Me.label57)
            Me.panel23.Controls.Add(Me.label54)
            Me.panel23.Controls.Add(Me.linkLabel17)
            Me.panel23.Controls.Add(Me.linkLabel16)
            Me.panel23.Controls.Add(Me.linkLabel15)
            Me.panel23.Controls.Add(Me.label12)
            Me.panel23.Controls.Add(Me.linkLabel8)
            Me.panel23.Location = New System.Drawing.Point(486, 156)
            Me.panel23.Name = "panel23"
            Me.panel23.Size = New System.Drawing.Size(235, 172)
            Me.panel23.TabIndex = 42
            AddHandler Me.panel23.Paint, AddressOf Me.panel23_Paint
            '
            'label57
            '
            Me.label57.ImageIndex = 3
            Me.label57.ImageList = Me.imageList2
            Me.label57.Location = New System.Drawing.Point(57, 119)
            Me.label57.Name = "label57"
            Me.label57.Size = New System.Drawing.Size(48, 32)
            Me.label57.TabIndex = 40
            '
            'label54
            '
            Me.label54.BackColor = System.Drawing.Color.Transparent
            Me.label54.ImageKey = "authorizer.png"
            Me.label54.ImageList = Me.imageList2
            Me.label54.Location = New System.Drawing.Point(55, 11)
            Me.label54.Name = "label54"
            Me.label54.Size = New System.Drawing.Size(50, 45)
            Me.label54.TabIndex = 38
            '
            'linkLabel17
            '
            Me.linkLabel17.AutoSize = True
            Me.linkLabel17.BackColor = System.Drawing.Color.Transparent
            Me.linkLabel17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.linkLabel17.Location = New System.Drawing.Point(111, 27)
            Me.linkLabel17.Name = "linkLabel17"
            Me.linkLabel17.Size = New System.Drawing.Size(84, 16)
            Me.linkLabel17.TabIndex = 39
            Me.linkLabel17.TabStop = True
            Me.linkLabel17.Text = "Authorization"
            AddHandler Me.linkLabel17.Click, AddressOf Me.linkLabel6_Click
            AddHandler Me.linkLabel17.MouseEnter, AddressOf Me.linkLabel17_MouseEnter
            '
            'linkLabel16
            '
            Me.linkLabel16.AutoSize = True
            Me.linkLabel16.BackColor = System.Drawing.Color.Transparent
            Me.linkLabel16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.linkLabel16.Location = New System.Drawing.Point(113, 64)
            Me.linkLabel16.Name = "linkLabel16"
            Me.linkLabel16.Size = New System.Drawing.Size(54, 16)
            Me.linkLabel16.TabIndex = 0
            Me.linkLabel16.TabStop = True
            Me.linkLabel16.Text = "Options"
            AddHandler Me.linkLabel16.Click, AddressOf Me.linkLabel7_Click
            AddHandler Me.linkLabel16.MouseEnter, AddressOf Me.linkLabel16_MouseEnter
            '
            'linkLabel15
            '
            Me.linkLabel15.AutoSize = True
            Me.linkLabel15.BackColor = System.Drawing.Color.Transparent
            Me.linkLabel15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.linkLabel15.Location = New System.Drawing.Point(113, 92)
            Me.linkLabel15.Name = "linkLabel15"
            Me.linkLabel15.Size = New System.Drawing.Size(43, 16)
            Me.linkLabel15.TabIndex = 16
            Me.linkLabel15.TabStop = True
            Me.linkLabel15.Text = "Tools"
            AddHandler Me.linkLabel15.Click, AddressOf Me.linkLabel5_Click
            AddHandler Me.linkLabel15.MouseEnter, AddressOf Me.linkLabel15_MouseEnter
            '
            'label12
            '
            Me.label12.BackColor = System.Drawing.Color.Transparent
            Me.label12.ImageKey = "ServiceRole.png"
            Me.label12.ImageList = Me.imageList2
            Me.label12.Location = New System.Drawing.Point(56, 60)
            Me.label12.Name = "label12"
            Me.label12.Size = New System.Drawing.Size(51, 52)
            Me.label12.TabIndex = 34
            '
            'label56
            '
            Me.label56.AutoSize = True
            Me.label56.Location = New System.Drawing.Point(43, 225)
            Me.label56.Name = "label56"
            Me.label56.Size = New System.Drawing.Size(107, 13)
            Me.label56.TabIndex = 37
            Me.label56.Text = "Real Time Monitoring" & vbCrLf
            '
            'label55
            '
            Me.label55.AutoSize = True
            Me.label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.label55.Location = New System.Drawing.Point(45, 205)
            Me.label55.Name = "label55"
            Me.label55.Size = New System.Drawing.Size(80, 16)
            Me.label55.TabIndex = 36
            Me.label55.Text = "Monitoring"
            '
            'linkLabel14
            '
            Me.linkLabel14.AutoSize = True
            Me.linkLabel14.Location = New System.Drawing.Point(185, 228)
            Me.linkLabel14.Name = "linkLabel14"
            Me.linkLabel14.Size = New System.Drawing.Size(86, 13)
            Me.linkLabel14.TabIndex = 15
            Me.linkLabel14.TabStop = True
            Me.linkLabel14.Text = "Show Monitoring"
            AddHandler Me.linkLabel14.Click, AddressOf Me.linkLabel14_Click
            AddHandler Me.linkLabel14.MouseEnter, AddressOf Me.linkLabel14_MouseEnter
            '
            'label13
            '
            Me.label13.AutoSize = True
            Me.label13.Location = New System.Drawing.Point(45, 177)
            Me.label13.Name = "label13"
            Me.label13.Size = New System.Drawing.Size(121, 13)
            Me.label13.TabIndex = 35
            Me.label13.Text = "Add or Create Database"
            '
            'label1
            '
            Me.label1.AutoSize = True
            Me.label1.BackColor = System.Drawing.Color.White
            Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.label1.ForeColor = System.Drawing.Color.Black
            Me.label1.Location = New System.Drawing.Point(43, 156)
            Me.label1.Name = "label1"
            Me.label1.Size = New System.Drawing.Size(76, 16)
            Me.label1.TabIndex = 0
            Me.label1.Text = "Database"
            Me.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'groupBox2
            '
            Me.groupBox2.Controls.Add(Me.label21)
            Me.groupBox2.Controls.Add(Me.labelTotalDB)
            Me.groupBox2.Controls.Add(Me.label16)
            Me.groupBox2.Controls.Add(Me.labelRealTime)
            Me.groupBox2.Controls.Add(Me.panel4)
            Me.groupBox2.Location = New System.Drawing.Point(23, 13)
            Me.groupBox2.Name = "groupBox2"
            Me.groupBox2.Size = New System.Drawing.Size(726, 102)
            Me.groupBox2.TabIndex = 32
            Me.groupBox2.TabStop = False
            '
            'label21
            '
            Me.label21.AutoSize = True
            Me.label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.label21.ForeColor = System.Drawing.Color.DimGray
            Me.label21.Location = New System.Drawing.Point(25, 26)
            Me.label21.Name = "label21"
            Me.label21.Size = New System.Drawing.Size(121, 16)
            Me.label21.TabIndex = 1
            Me.label21.Text = "Database 2015 -"
            '
            'labelTotalDB
            '
            Me.labelTotalDB.AutoSize = True
            Me.labelTotalDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.labelTotalDB.ForeColor = System.Drawing.Color.DarkGray
            Me.labelTotalDB.Location = New System.Drawing.Point(145, 26)
            Me.labelTotalDB.Name = "labelTotalDB"
            Me.labelTotalDB.Size = New System.Drawing.Size(0, 16)
            Me.labelTotalDB.TabIndex = 2
            '
            'label16
            '
            Me.label16.AutoSize = True
            Me.label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.label16.ForeColor = System.Drawing.Color.DimGray
            Me.label16.Location = New System.Drawing.Point(25, 57)
            Me.label16.Name = "label16"
            Me.label16.Size = New System.Drawing.Size(114, 16)
            Me.label16.TabIndex = 0
            Me.label16.Text = "Real-Time PC -"
            '
            'labelRealTime
            '
            Me.labelRealTime.AutoSize = True
            Me.labelRealTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.labelRealTime.ForeColor = System.Drawing.Color.DarkGray
            Me.labelRealTime.Location = New System.Drawing.Point(145, 57)
            Me.labelRealTime.Name = "labelRealTime"
            Me.labelRealTime.Size = New System.Drawing.Size(0, 16)
            Me.labelRealTime.TabIndex = 3
            '
            'panel4
            '
            Me.panel4.Controls.Add(Me.panel8)
            Me.panel4.Controls.Add(Me.panel9)
            Me.panel4.Location = New System.Drawing.Point(463, 12)
            Me.panel4.Name = "panel4"
            Me.panel4.Size = New System.Drawing.Size(235, 80)
            Me.panel4.TabIndex = 33
            AddHandler Me.panel4.MouseEnter, AddressOf Me.panel4_MouseEnter
            '
            'panel8
            '
            Me.panel8.BackColor = System.Drawing.Color.WhiteSmoke
            Me.panel8.Controls.Add(Me.linkLabel2Smart)
            Me.panel8.Dock = System.Windows.Forms.DockStyle.Fill
            Me.panel8.Location = New System.Drawing.Point(0, 0)
            Me.panel8.Name = "panel8"
            Me.panel8.Size = New System.Drawing.Size(235, 80)
            Me.panel8.TabIndex = 9
            AddHandler Me.panel8.Paint, AddressOf Me.panel8_Paint
            '
            'linkLabel2Smart
            '
            Me.linkLabel2Smart.ActiveLinkColor = System.Drawing.Color.DimGray
            Me.linkLabel2Smart.AutoSize = True
            Me.linkLabel2Smart.BackColor = System.Drawing.Color.Transparent
            Me.linkLabel2Smart.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.linkLabel2Smart.ForeColor = System.Drawing.Color.White
            Me.linkLabel2Smart.LinkColor = System.Drawing.Color.Black
            Me.linkLabel2Smart.Location = New System.Drawing.Point(76, 30)
            Me.linkLabel2Smart.Name = "linkLabel2Smart"
            Me.linkLabel2Smart.Size = New System.Drawing.Size(83, 16)
            Me.linkLabel2Smart.TabIndex = 4
            Me.linkLabel2Smart.TabStop = True
            Me.linkLabel2Smart.Text = "Scan PC ..."
            AddHandler Me.linkLabel2Smart.Click, AddressOf Me.linkLabel2Smart_Click
            AddHandler Me.linkLabel2Smart.MouseEnter, AddressOf Me.linkLabel2Smart_MouseEnter
            '
            'panel9
            '
            Me.panel9.BackColor = System.Drawing.Color.White
            Me.panel9.Controls.Add(Me.label52)
            Me.panel9.Controls.Add(Me.linkLabel2)
            Me.panel9.Controls.Add(Me.label27)
            Me.panel9.Dock = System.Windows.Forms.DockStyle.Top
            Me.panel9.ForeColor = System.Drawing.Color.Black
            Me.panel9.Location = New System.Drawing.Point(0, 0)
            Me.panel9.Name = "panel9"
            Me.panel9.Size = New System.Drawing.Size(235, 0)
            Me.panel9.TabIndex = 10
            AddHandler Me.panel9.Paint, AddressOf Me.panel9_Paint
            '
            'label52
            '
            Me.label52.BackColor = System.Drawing.Color.Transparent
            Me.label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.label52.ForeColor = System.Drawing.Color.White
            Me.label52.Location = New System.Drawing.Point(55, 31)
            Me.label52.Name = "label52"
            Me.label52.Size = New System.Drawing.Size(117, 22)
            Me.label52.TabIndex = 10
            Me.label52.Text = "0"
            Me.label52.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'linkLabel2
            '
            Me.linkLabel2.AutoSize = True
            Me.linkLabel2.BackColor = System.Drawing.Color.Transparent
            Me.linkLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.linkLabel2.ForeColor = System.Drawing.Color.White
            Me.linkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
            Me.linkLabel2.LinkColor = System.Drawing.Color.White
            Me.linkLabel2.Location = New System.Drawing.Point(77, 55)
            Me.linkLabel2.Name = "linkLabel2"
            Me.linkLabel2.Size = New System.Drawing.Size(66, 13)
            Me.linkLabel2.TabIndex = 8
            Me.linkLabel2.TabStop = True
            Me.linkLabel2.Text = "View Log >>"
            AddHandler Me.linkLabel2.Click, AddressOf Me.linkLabel2_Click
            '
            'label27
            '
            Me.label27.BackColor = System.Drawing.Color.Transparent
            Me.label27.Dock = System.Windows.Forms.DockStyle.Top
            Me.label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.label27.ForeColor = System.Drawing.Color.White
            Me.label27.Location = New System.Drawing.Point(0, 0)
            Me.label27.Name = "label27"
            Me.label27.Size = New System.Drawing.Size(235, 23)
            Me.label27.TabIndex = 9
            Me.label27.Text = "Detected"
            Me.label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'panel19
            '
            Me.panel19.BackColor = System.Drawing.Color.White
            Me.panel19.Controls.Add(Me.label31)
            Me.panel19.Controls.Add(Me.label30)
            Me.panel19.Location = New System.Drawing.Point(12, 6)
            Me.panel19.Name = "panel19"
            Me.panel19.Size = New System.Drawing.Size(771, 372)
            Me.panel19.TabIndex = 7
            '
            'label31
            '
            Me.label31.AutoSize = True
            Me.label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.label31.ForeColor = System.Drawing.Color.DimGray
            Me.label31.Location = New System.Drawing.Point(317, 157)
            Me.label31.Name = "label31"
            Me.label31.Size = New System.Drawing.Size(139, 64)
            Me.label31.TabIndex = 1
            Me.label31.Text = "Protect PC" & vbCrLf & "Authorization Program" & vbCrLf & "Process Manager" & vbCrLf & "System Clieaner     "
            '
            'label30
            '
            Me.label30.AutoSize = True
            Me.label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.label30.ForeColor = System.Drawing.Color.DarkSlateGray
            Me.label30.Location = New System.Drawing.Point(268, 106)
            Me.label30.Name = "label30"
            Me.label30.Size = New System.Drawing.Size(287, 24)
            Me.label30.TabIndex = 0
            Me.label30.Text = "SELRATOR S7 ANTIVIRUS 2015"
            '
            'panel16
            '
            Me.panel16.BackColor = System.Drawing.Color.White
            Me.panel16.Controls.Add(Me.button2RunService)
            Me.panel16.Controls.Add(Me.label50)
            Me.panel16.Controls.Add(Me.label49)
            Me.panel16.Controls.Add(Me.button2BlockFile)
            Me.panel16.Controls.Add(Me.button1Clieaner)
            Me.panel16.Controls.Add(Me.label28)
            Me.panel16.Controls.Add(Me.label32)
            Me.panel16.Controls.Add(Me.button1RunProcess)
            Me.panel16.Controls.Add(Me.button2RunFile)
            Me.panel16.Controls.Add(Me.label29)
            Me.panel16.Location = New System.Drawing.Point(12, 6)
            Me.panel16.Name = "panel16"
            Me.panel16.Size = New System.Drawing.Size(771, 372)
            Me.panel16.TabIndex = 4
            '
            'button2RunService
            '
            Me.button2RunService.BackColor = System.Drawing.Color.Gainsboro
            Me.button2RunService.FlatAppearance.BorderColor = System.Drawing.Color.White
            Me.button2RunService.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.button2RunService.ForeColor = System.Drawing.Color.DimGray
            Me.button2RunService.Location = New System.Drawing.Point(186, 137)
            Me.button2RunService.Name = "button2RunService"
            Me.button2RunService.Size = New System.Drawing.Size(101, 24)
            Me.button2RunService.TabIndex = 11
            Me.button2RunService.Text = "Run"
            Me.button2RunService.UseVisualStyleBackColor = False
            AddHandler Me.button2RunService.Click, AddressOf Me.button2RunService_Click
            '
            'label50
            '
            Me.label50.AutoSize = True
            Me.label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.label50.ForeColor = System.Drawing.Color.DimGray
            Me.label50.Location = New System.Drawing.Point(200, 109)
            Me.label50.Name = "label50"
            Me.label50.Size = New System.Drawing.Size(68, 20)
            Me.label50.TabIndex = 10
            Me.label50.Text = "Service"
            '
            'label49
            '
            Me.label49.AutoSize = True
            Me.label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.label49.ForeColor = System.Drawing.Color.DimGray
            Me.label49.Location = New System.Drawing.Point(349, 214)
            Me.label49.Name = "label49"
            Me.label49.Size = New System.Drawing.Size(87, 20)
            Me.label49.TabIndex = 9
            Me.label49.Text = "Block File"
            '
            'button2BlockFile
            '
            Me.button2BlockFile.BackColor = System.Drawing.Color.Gainsboro
            Me.button2BlockFile.FlatAppearance.BorderColor = System.Drawing.Color.White
            Me.button2BlockFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.button2BlockFile.ForeColor = System.Drawing.Color.DimGray
            Me.button2BlockFile.Location = New System.Drawing.Point(342, 241)
            Me.button2BlockFile.Name = "button2BlockFile"
            Me.button2BlockFile.Size = New System.Drawing.Size(101, 24)
            Me.button2BlockFile.TabIndex = 8
            Me.button2BlockFile.Text = "Run"
            Me.button2BlockFile.UseVisualStyleBackColor = False
            AddHandler Me.button2BlockFile.Click, AddressOf Me.button2BlockFile_Click
            '
            'button1Clieaner
            '
            Me.button1Clieaner.BackColor = System.Drawing.Color.Gainsboro
            Me.button1Clieaner.FlatAppearance.BorderColor = System.Drawing.Color.White
            Me.button1Clieaner.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.button1Clieaner.ForeColor = System.Drawing.Color.DimGray
            Me.button1Clieaner.Location = New System.Drawing.Point(483, 135)
            Me.button1Clieaner.Name = "button1Clieaner"
            Me.button1Clieaner.Size = New System.Drawing.Size(101, 25)
            Me.button1Clieaner.TabIndex = 7
            Me.button1Clieaner.Text = "Run"
            Me.button1Clieaner.UseVisualStyleBackColor = False
            AddHandler Me.button1Clieaner.Click, AddressOf Me.deleteFileToolStripMenuItem1_Click
            '
            'label28
            '
            Me.label28.AutoSize = True
            Me.label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.label28.ForeColor = System.Drawing.Color.DimGray
            Me.label28.Location = New System.Drawing.Point(347, 108)
            Me.label28.Name = "label28"
            Me.label28.Size = New System.Drawing.Size(73, 20)
            Me.label28.TabIndex = 1
            Me.label28.Text = "Process"
            '
            'label32
            '
            Me.label32.AutoSize = True
            Me.label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.label32.ForeColor = System.Drawing.Color.DimGray
            Me.label32.Location = New System.Drawing.Point(483, 109)
            Me.label32.Name = "label32"
            Me.label32.Size = New System.Drawing.Size(99, 20)
            Me.label32.TabIndex = 6
            Me.label32.Text = "PC Cleaner"
            '
            'button1RunProcess
            '
            Me.button1RunProcess.BackColor = System.Drawing.Color.Gainsboro
            Me.button1RunProcess.FlatAppearance.BorderColor = System.Drawing.Color.White
            Me.button1RunProcess.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.button1RunProcess.ForeColor = System.Drawing.Color.DimGray
            Me.button1RunProcess.Location = New System.Drawing.Point(342, 136)
            Me.button1RunProcess.Name = "button1RunProcess"
            Me.button1RunProcess.Size = New System.Drawing.Size(101, 24)
            Me.button1RunProcess.TabIndex = 2
            Me.button1RunProcess.Text = "Run"
            Me.button1RunProcess.UseVisualStyleBackColor = False
            AddHandler Me.button1RunProcess.Click, AddressOf Me.button1RunProcess_Click
            '
            'button2RunFile
            '
            Me.button2RunFile.BackColor = System.Drawing.Color.Gainsboro
            Me.button2RunFile.FlatAppearance.BorderColor = System.Drawing.Color.White
            Me.button2RunFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.button2RunFile.ForeColor = System.Drawing.Color.DimGray
            Me.button2RunFile.Location = New System.Drawing.Point(189, 240)
            Me.button2RunFile.Name = "button2RunFile"
            Me.button2RunFile.Size = New System.Drawing.Size(101, 24)
            Me.button2RunFile.TabIndex = 3
            Me.button2RunFile.Text = "Run"
            Me.button2RunFile.UseVisualStyleBackColor = False
            AddHandler Me.button2RunFile.Click, AddressOf Me.button2RunFile_Click
            '
            'label29
            '
            Me.label29.AutoSize = True
            Me.label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.label29.ForeColor = System.Drawing.Color.DimGray
            Me.label29.Location = New System.Drawing.Point(209, 213)
            Me.label29.Name = "label29"
            Me.label29.Size = New System.Drawing.Size(62, 20)
            Me.label29.TabIndex = 4
            Me.label29.Text = "Delete"
            '
            'panelResultt
            '
            Me.panelResultt.BackColor = System.Drawing.Color.White
            Me.panelResultt.Controls.Add(Me.linkLabel13)
            Me.panelResultt.Controls.Add(Me.linkLabel13CheckFiles)
            Me.panelResultt.Controls.Add(Me.button1DelThr)
            Me.panelResultt.Controls.Add(Me.label24)
            Me.panelResultt.Controls.Add(Me.listViewThrats)
            Me.panelResultt.Controls.Add(Me.label25)
            Me.panelResultt.Location = New System.Drawing.Point(12, 6)
            Me.panelResultt.Name = "panelResultt"
            Me.panelResultt.Size = New System.Drawing.Size(771, 372)
            Me.panelResultt.TabIndex = 3
            '
            'linkLabel13
            '
            Me.linkLabel13.AutoSize = True
            Me.linkLabel13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.linkLabel13.Location = New System.Drawing.Point(230, 331)
            Me.linkLabel13.Name = "linkLabel13"
            Me.linkLabel13.Size = New System.Drawing.Size(311, 16)
            Me.linkLabel13.TabIndex = 5
            Me.linkLabel13.TabStop = True
            Me.linkLabel13.Text = ">> Antivirus scaning PC files. Click Here to return  <<"
            AddHandler Me.linkLabel13.Click, AddressOf Me.linkLabel13_Click
            '
            'linkLabel13CheckFiles
            '
            Me.linkLabel13CheckFiles.AutoSize = True
            Me.linkLabel13CheckFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.linkLabel13CheckFiles.Location = New System.Drawing.Point(23, 331)
            Me.linkLabel13CheckFiles.Name = "linkLabel13CheckFiles"
            Me.linkLabel13CheckFiles.Size = New System.Drawing.Size(96, 16)
            Me.linkLabel13CheckFiles.TabIndex = 4
            Me.linkLabel13CheckFiles.TabStop = True
            Me.linkLabel13CheckFiles.Text = "Check All Files"
            AddHandler Me.linkLabel13CheckFiles.Click, AddressOf Me.linkLabel13CheckFiles_Click
            '
            'button1DelThr
            '
            Me.button1DelThr.BackColor = System.Drawing.Color.Crimson
            Me.button1DelThr.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.button1DelThr.ForeColor = System.Drawing.Color.White
            Me.button1DelThr.Location = New System.Drawing.Point(654, 319)
            Me.button1DelThr.Name = "button1DelThr"
            Me.button1DelThr.Size = New System.Drawing.Size(99, 32)
            Me.button1DelThr.TabIndex = 3
            Me.button1DelThr.Text = "Delete"
            Me.button1DelThr.UseVisualStyleBackColor = False
            AddHandler Me.button1DelThr.Click, AddressOf Me.button1DelThr_Click
            '
            'label24
            '
            Me.label24.AutoSize = True
            Me.label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.label24.ForeColor = System.Drawing.Color.Red
            Me.label24.Location = New System.Drawing.Point(23, 29)
            Me.label24.Name = "label24"
            Me.label24.Size = New System.Drawing.Size(122, 16)
            Me.label24.TabIndex = 0
            Me.label24.Text = "Detected Threats - "
            '
            'listViewThrats
            '
            Me.listViewThrats.CheckBoxes = True
            Me.listViewThrats.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnHeader1, Me.columnHeader6, Me.columnHeader7})
            Me.listViewThrats.FullRowSelect = True
            Me.listViewThrats.GridLines = True
            Me.listViewThrats.Location = New System.Drawing.Point(23, 50)
            Me.listViewThrats.Name = "listViewThrats"
            Me.listViewThrats.Size = New System.Drawing.Size(730, 258)
            Me.listViewThrats.TabIndex = 2
            Me.listViewThrats.UseCompatibleStateImageBehavior = False
            Me.listViewThrats.View = System.Windows.Forms.View.Details
            '
            'columnHeader1
            '
            Me.columnHeader1.Text = "Patch"
            Me.columnHeader1.Width = 85
            '
            'columnHeader6
            '
            Me.columnHeader6.Text = "Threat"
            Me.columnHeader6.Width = 100
            '
            'columnHeader7
            '
            Me.columnHeader7.Text = "File"
            Me.columnHeader7.Width = 327
            '
            'label25
            '
            Me.label25.AutoSize = True
            Me.label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.label25.ForeColor = System.Drawing.Color.Red
            Me.label25.Location = New System.Drawing.Point(153, 29)
            Me.label25.Name = "label25"
            Me.label25.Size = New System.Drawing.Size(15, 16)
            Me.label25.TabIndex = 1
            Me.label25.Text = "0"
            '
            'panel5
            '
            Me.panel5.BackColor = System.Drawing.Color.White
            Me.panel5.Controls.Add(Me.label58)
            Me.panel5.Controls.Add(Me.button2Sgnat)
            Me.panel5.Controls.Add(Me.panel20)
            Me.panel5.Controls.Add(Me.panel28)
            Me.panel5.ForeColor = System.Drawing.Color.White
            Me.panel5.Location = New System.Drawing.Point(12, 6)
            Me.panel5.Name = "panel5"
            Me.panel5.Size = New System.Drawing.Size(771, 372)
            Me.panel5.TabIndex = 8
            '
            'label58
            '
            Me.label58.ForeColor = System.Drawing.Color.Black
            Me.label58.Location = New System.Drawing.Point(670, 278)
            Me.label58.Name = "label58"
            Me.label58.Size = New System.Drawing.Size(90, 23)
            Me.label58.TabIndex = 21
            Me.label58.Text = "2e"
            '
            'button2Sgnat
            '
            Me.button2Sgnat.AutoSize = True
            Me.button2Sgnat.BackColor = System.Drawing.Color.Crimson
            Me.button2Sgnat.Enabled = False
            Me.button2Sgnat.Location = New System.Drawing.Point(670, 331)
            Me.button2Sgnat.Name = "button2Sgnat"
            Me.button2Sgnat.Size = New System.Drawing.Size(90, 35)
            Me.button2Sgnat.TabIndex = 20
            Me.button2Sgnat.Text = "Save Signature"
            Me.button2Sgnat.UseVisualStyleBackColor = False
            AddHandler Me.button2Sgnat.Click, AddressOf Me.button2Sgnat_Click
            '
            'panel20
            '
            Me.panel20.AutoScroll = True
            Me.panel20.BackColor = System.Drawing.Color.White
            Me.panel20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.panel20.Controls.Add(Me.panel21)
            Me.panel20.Controls.Add(Me.panel31)
            Me.panel20.Controls.Add(Me.label47)
            Me.panel20.Controls.Add(Me.panel10)
            Me.panel20.Controls.Add(Me.label46)
            Me.panel20.Controls.Add(Me.panel12)
            Me.panel20.Controls.Add(Me.comboBox1)
            Me.panel20.Controls.Add(Me.panel15)
            Me.panel20.Controls.Add(Me.label45)
            Me.panel20.Controls.Add(Me.textBox5)
            Me.panel20.Controls.Add(Me.label44)
            Me.panel20.Location = New System.Drawing.Point(3, 5)
            Me.panel20.Name = "panel20"
            Me.panel20.Size = New System.Drawing.Size(650, 364)
            Me.panel20.TabIndex = 12
            '
            'panel21
            '
            Me.panel21.Controls.Add(Me.linkLabel4)
            Me.panel21.Controls.Add(Me.textBox6)
            Me.panel21.Location = New System.Drawing.Point(4, 144)
            Me.panel21.Name = "panel21"
            Me.panel21.Size = New System.Drawing.Size(620, 23)
            Me.panel21.TabIndex = 10
            '
            'linkLabel4
            '
            Me.linkLabel4.BackColor = System.Drawing.Color.WhiteSmoke
            Me.linkLabel4.Dock = System.Windows.Forms.DockStyle.Top
            Me.linkLabel4.LinkColor = System.Drawing.Color.DimGray
            Me.linkLabel4.Location = New System.Drawing.Point(0, 0)
            Me.linkLabel4.Name = "linkLabel4"
            Me.linkLabel4.Size = New System.Drawing.Size(620, 23)
            Me.linkLabel4.TabIndex = 0
            Me.linkLabel4.TabStop = True
            Me.linkLabel4.Text = "Process"
            Me.linkLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            AddHandler Me.linkLabel4.Click, AddressOf Me.linkLabel4_Click
            '
            'textBox6
            '
            Me.textBox6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.textBox6.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.textBox6.Location = New System.Drawing.Point(0, -124)
            Me.textBox6.Multiline = True
            Me.textBox6.Name = "textBox6"
            Me.textBox6.ScrollBars = System.Windows.Forms.ScrollBars.Both
            Me.textBox6.Size = New System.Drawing.Size(620, 147)
            Me.textBox6.TabIndex = 1
            Me.textBox6.WordWrap = False
            '
            'panel31
            '
            Me.panel31.BackColor = System.Drawing.Color.White
            Me.panel31.Controls.Add(Me.linkLabel19)
            Me.panel31.Controls.Add(Me.textBox7)
            Me.panel31.Location = New System.Drawing.Point(3, 173)
            Me.panel31.Name = "panel31"
            Me.panel31.Size = New System.Drawing.Size(621, 23)
            Me.panel31.TabIndex = 13
            '
            'linkLabel19
            '
            Me.linkLabel19.BackColor = System.Drawing.Color.WhiteSmoke
            Me.linkLabel19.Dock = System.Windows.Forms.DockStyle.Top
            Me.linkLabel19.Location = New System.Drawing.Point(0, 0)
            Me.linkLabel19.Name = "linkLabel19"
            Me.linkLabel19.Size = New System.Drawing.Size(621, 23)
            Me.linkLabel19.TabIndex = 0
            Me.linkLabel19.TabStop = True
            Me.linkLabel19.Text = "Create or Repaire file signature here"
            Me.linkLabel19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            AddHandler Me.linkLabel19.Click, AddressOf Me.linkLabel19_Click
            '
            'textBox7
            '
            Me.textBox7.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.textBox7.Location = New System.Drawing.Point(0, -447)
            Me.textBox7.MaxLength = 10000000
            Me.textBox7.Multiline = True
            Me.textBox7.Name = "textBox7"
            Me.textBox7.ScrollBars = System.Windows.Forms.ScrollBars.Both
            Me.textBox7.Size = New System.Drawing.Size(621, 470)
            Me.textBox7.TabIndex = 1
            Me.textBox7.WordWrap = False
            '
            'label47
            '
            Me.label47.AutoSize = True
            Me.label47.ForeColor = System.Drawing.Color.Black
            Me.label47.Location = New System.Drawing.Point(387, 9)
            Me.label47.Name = "label47"
            Me.label47.Size = New System.Drawing.Size(34, 13)
            Me.label47.TabIndex = 18
            Me.label47.Text = "Total:"
            '
            'panel10
            '
            Me.panel10.Controls.Add(Me.linkLabel4AutoGet)
            Me.panel10.Controls.Add(Me.linkLabel10)
            Me.panel10.Controls.Add(Me.textBox2)
            Me.panel10.Location = New System.Drawing.Point(4, 56)
            Me.panel10.Name = "panel10"
            Me.panel10.Size = New System.Drawing.Size(620, 23)
            Me.panel10.TabIndex = 7
            '
            'linkLabel4AutoGet
            '
            Me.linkLabel4AutoGet.AutoSize = True
            Me.linkLabel4AutoGet.Location = New System.Drawing.Point(11, 29)
            Me.linkLabel4AutoGet.Name = "linkLabel4AutoGet"
            Me.linkLabel4AutoGet.Size = New System.Drawing.Size(163, 13)
            Me.linkLabel4AutoGet.TabIndex = 4
            Me.linkLabel4AutoGet.TabStop = True
            Me.linkLabel4AutoGet.Text = "Get Directory and auto insert files"
            AddHandler Me.linkLabel4AutoGet.Click, AddressOf Me.linkLabel4AutoGet_Click
            '
            'linkLabel10
            '
            Me.linkLabel10.BackColor = System.Drawing.Color.WhiteSmoke
            Me.linkLabel10.Dock = System.Windows.Forms.DockStyle.Top
            Me.linkLabel10.ForeColor = System.Drawing.Color.White
            Me.linkLabel10.LinkColor = System.Drawing.Color.DimGray
            Me.linkLabel10.Location = New System.Drawing.Point(0, 0)
            Me.linkLabel10.Name = "linkLabel10"
            Me.linkLabel10.Size = New System.Drawing.Size(620, 23)
            Me.linkLabel10.TabIndex = 3
            Me.linkLabel10.TabStop = True
            Me.linkLabel10.Text = "Directory"
            Me.linkLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            AddHandler Me.linkLabel10.Click, AddressOf Me.linkLabel10_Click
            '
            'textBox2
            '
            Me.textBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.textBox2.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.textBox2.Location = New System.Drawing.Point(0, -103)
            Me.textBox2.Multiline = True
            Me.textBox2.Name = "textBox2"
            Me.textBox2.ScrollBars = System.Windows.Forms.ScrollBars.Both
            Me.textBox2.Size = New System.Drawing.Size(620, 126)
            Me.textBox2.TabIndex = 2
            Me.textBox2.WordWrap = False
            '
            'label46
            '
            Me.label46.AutoSize = True
            Me.label46.ForeColor = System.Drawing.Color.Black
            Me.label46.Location = New System.Drawing.Point(387, 32)
            Me.label46.Name = "label46"
            Me.label46.Size = New System.Drawing.Size(67, 13)
            Me.label46.TabIndex = 17
            Me.label46.Text = "View Threat:"
            '
            'panel12
            '
            Me.panel12.Controls.Add(Me.linkLabel11)
            Me.panel12.Controls.Add(Me.textBox3)
            Me.panel12.Location = New System.Drawing.Point(4, 85)
            Me.panel12.Name = "panel12"
            Me.panel12.Size = New System.Drawing.Size(620, 23)
            Me.panel12.TabIndex = 8
            '
            'linkLabel11
            '
            Me.linkLabel11.BackColor = System.Drawing.Color.WhiteSmoke
            Me.linkLabel11.Dock = System.Windows.Forms.DockStyle.Top
            Me.linkLabel11.LinkColor = System.Drawing.Color.DimGray
            Me.linkLabel11.Location = New System.Drawing.Point(0, 0)
            Me.linkLabel11.Name = "linkLabel11"
            Me.linkLabel11.Size = New System.Drawing.Size(620, 23)
            Me.linkLabel11.TabIndex = 4
            Me.linkLabel11.TabStop = True
            Me.linkLabel11.Text = "Files"
            Me.linkLabel11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            AddHandler Me.linkLabel11.Click, AddressOf Me.linkLabel11_Click
            '
            'textBox3
            '
            Me.textBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.textBox3.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.textBox3.Location = New System.Drawing.Point(0, -126)
            Me.textBox3.Multiline = True
            Me.textBox3.Name = "textBox3"
            Me.textBox3.ScrollBars = System.Windows.Forms.ScrollBars.Both
            Me.textBox3.Size = New System.Drawing.Size(620, 149)
            Me.textBox3.TabIndex = 3
            Me.textBox3.WordWrap = False
            '
            'comboBox1
            '
            Me.comboBox1.BackColor = System.Drawing.Color.WhiteSmoke
            Me.comboBox1.DropDownHeight = 300
            Me.comboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.comboBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.comboBox1.FormattingEnabled = True
            Me.comboBox1.IntegralHeight = False
            Me.comboBox1.Location = New System.Drawing.Point(459, 29)
            Me.comboBox1.Name = "comboBox1"
            Me.comboBox1.Size = New System.Drawing.Size(150, 21)
            Me.comboBox1.TabIndex = 5
            AddHandler Me.comboBox1.SelectedIndexChanged, AddressOf Me.comboBox1_SelectedIndexChanged
            '
            'panel15
            '
            Me.panel15.Controls.Add(Me.linkLabel12)
            Me.panel15.Controls.Add(Me.textBox4)
            Me.panel15.Location = New System.Drawing.Point(4, 115)
            Me.panel15.Name = "panel15"
            Me.panel15.Size = New System.Drawing.Size(620, 23)
            Me.panel15.TabIndex = 9
            '
            'linkLabel12
            '
            Me.linkLabel12.BackColor = System.Drawing.Color.WhiteSmoke
            Me.linkLabel12.Dock = System.Windows.Forms.DockStyle.Top
            Me.linkLabel12.LinkColor = System.Drawing.Color.DimGray
            Me.linkLabel12.Location = New System.Drawing.Point(0, 0)
            Me.linkLabel12.Name = "linkLabel12"
            Me.linkLabel12.Size = New System.Drawing.Size(620, 23)
            Me.linkLabel12.TabIndex = 7
            Me.linkLabel12.TabStop = True
            Me.linkLabel12.Text = "Registry"
            Me.linkLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            AddHandler Me.linkLabel12.Click, AddressOf Me.linkLabel12_Click
            '
            'textBox4
            '
            Me.textBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.textBox4.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.textBox4.Location = New System.Drawing.Point(0, -126)
            Me.textBox4.Multiline = True
            Me.textBox4.Name = "textBox4"
            Me.textBox4.ScrollBars = System.Windows.Forms.ScrollBars.Both
            Me.textBox4.Size = New System.Drawing.Size(620, 149)
            Me.textBox4.TabIndex = 6
            Me.textBox4.WordWrap = False
            '
            'label45
            '
            Me.label45.BackColor = System.Drawing.Color.Transparent
            Me.label45.ForeColor = System.Drawing.Color.Red
            Me.label45.Location = New System.Drawing.Point(459, 5)
            Me.label45.Name = "label45"
            Me.label45.Size = New System.Drawing.Size(148, 20)
            Me.label45.TabIndex = 15
            Me.label45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'textBox5
            '
            Me.textBox5.BackColor = System.Drawing.Color.WhiteSmoke
            Me.textBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.textBox5.ForeColor = System.Drawing.Color.Black
            Me.textBox5.Location = New System.Drawing.Point(91, 6)
            Me.textBox5.Name = "textBox5"
            Me.textBox5.Size = New System.Drawing.Size(219, 20)
            Me.textBox5.TabIndex = 11
            '
            'label44
            '
            Me.label44.AutoSize = True
            Me.label44.BackColor = System.Drawing.Color.Transparent
            Me.label44.ForeColor = System.Drawing.Color.Black
            Me.label44.Location = New System.Drawing.Point(4, 8)
            Me.label44.Name = "label44"
            Me.label44.Size = New System.Drawing.Size(72, 13)
            Me.label44.TabIndex = 10
            Me.label44.Text = "Threat Name:"
            '
            'panel28
            '
            Me.panel28.Controls.Add(Me.label43)
            Me.panel28.Controls.Add(Me.linkLabel4Clear)
            Me.panel28.Controls.Add(Me.button1AddThr)
            Me.panel28.Controls.Add(Me.button1)
            Me.panel28.Controls.Add(Me.linkLabel13RemoveThrData)
            Me.panel28.Location = New System.Drawing.Point(660, 3)
            Me.panel28.Name = "panel28"
            Me.panel28.Size = New System.Drawing.Size(108, 216)
            Me.panel28.TabIndex = 19
            '
            'label43
            '
            Me.label43.BackColor = System.Drawing.Color.Transparent
            Me.label43.Dock = System.Windows.Forms.DockStyle.Top
            Me.label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.label43.ForeColor = System.Drawing.Color.DarkGray
            Me.label43.Location = New System.Drawing.Point(0, 0)
            Me.label43.Name = "label43"
            Me.label43.Size = New System.Drawing.Size(108, 80)
            Me.label43.TabIndex = 0
            Me.label43.Text = "Add your Detected threat in database"
            Me.label43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'linkLabel4Clear
            '
            Me.linkLabel4Clear.AutoSize = True
            Me.linkLabel4Clear.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.linkLabel4Clear.Location = New System.Drawing.Point(10, 194)
            Me.linkLabel4Clear.Name = "linkLabel4Clear"
            Me.linkLabel4Clear.Size = New System.Drawing.Size(58, 16)
            Me.linkLabel4Clear.TabIndex = 16
            Me.linkLabel4Clear.TabStop = True
            Me.linkLabel4Clear.Text = "Clear All"
            AddHandler Me.linkLabel4Clear.Click, AddressOf Me.linkLabel4Clear_Click
            '
            'button1AddThr
            '
            Me.button1AddThr.BackColor = System.Drawing.Color.Crimson
            Me.button1AddThr.ForeColor = System.Drawing.Color.White
            Me.button1AddThr.Location = New System.Drawing.Point(10, 112)
            Me.button1AddThr.Name = "button1AddThr"
            Me.button1AddThr.Size = New System.Drawing.Size(87, 23)
            Me.button1AddThr.TabIndex = 13
            Me.button1AddThr.Text = "Add Threat"
            Me.button1AddThr.UseVisualStyleBackColor = False
            AddHandler Me.button1AddThr.Click, AddressOf Me.button1AddThr_Click
            '
            'button1
            '
            Me.button1.BackColor = System.Drawing.Color.Gainsboro
            Me.button1.ForeColor = System.Drawing.Color.Black
            Me.button1.Location = New System.Drawing.Point(10, 142)
            Me.button1.Name = "button1"
            Me.button1.Size = New System.Drawing.Size(93, 23)
            Me.button1.TabIndex = 14
            Me.button1.Text = "Save Database"
            Me.button1.UseVisualStyleBackColor = False
            AddHandler Me.button1.Click, AddressOf Me.button1_Click
            '
            'linkLabel13RemoveThrData
            '
            Me.linkLabel13RemoveThrData.AutoSize = True
            Me.linkLabel13RemoveThrData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.linkLabel13RemoveThrData.Location = New System.Drawing.Point(10, 172)
            Me.linkLabel13RemoveThrData.Name = "linkLabel13RemoveThrData"
            Me.linkLabel13RemoveThrData.Size = New System.Drawing.Size(60, 16)
            Me.linkLabel13RemoveThrData.TabIndex = 19
            Me.linkLabel13RemoveThrData.TabStop = True
            Me.linkLabel13RemoveThrData.Text = "Remove"
            AddHandler Me.linkLabel13RemoveThrData.Click, AddressOf Me.linkLabel13RemoveThrData_Click
            '
            'panel14
            '
            Me.panel14.BackColor = System.Drawing.Color.White
            Me.panel14.Controls.Add(Me.panel6)
            Me.panel14.Controls.Add(Me.ScannedCount)
            Me.panel14.Controls.Add(Me.TotalCount)
            Me.panel14.Location = New System.Drawing.Point(12, 6)
            Me.panel14.Name = "panel14"
            Me.panel14.Size = New System.Drawing.Size(771, 372)
            Me.panel14.TabIndex = 2
            '
            'panel6
            '
            Me.panel6.Controls.Add(Me.linkLabel18)
            Me.panel6.Controls.Add(Me.panel6SmartScan)
            Me.panel6.Controls.Add(Me.label51)
            Me.panel6.Controls.Add(Me.panel6CustomScan)
            Me.panel6.Controls.Add(Me.panel22)
            Me.panel6.Controls.Add(Me.panel7)
            Me.panel6.Controls.Add(Me.panel11)
            Me.panel6.Controls.Add(Me.label9)
            Me.panel6.Location = New System.Drawing.Point(17, 14)
            Me.panel6.Name = "panel6"
            Me.panel6.Size = New System.Drawing.Size(736, 340)
            Me.panel6.TabIndex = 7
            '
            'linkLabel18
            '
            Me.linkLabel18.AutoSize = True
            Me.linkLabel18.Location = New System.Drawing.Point(659, 15)
            Me.linkLabel18.Name = "linkLabel18"
            Me.linkLabel18.Size = New System.Drawing.Size(67, 13)
            Me.linkLabel18.TabIndex = 12
            Me.linkLabel18.TabStop = True
            Me.linkLabel18.Text = "Scan ToDay"
            AddHandler Me.linkLabel18.Click, AddressOf Me.linkLabel18_Click
            '
            'panel6SmartScan
            '
            Me.panel6SmartScan.BackColor = System.Drawing.Color.White
            Me.panel6SmartScan.Controls.Add(Me.label7)
            Me.panel6SmartScan.Controls.Add(Me.linkLabel1SmarScan)
            Me.panel6SmartScan.Location = New System.Drawing.Point(90, 48)
            Me.panel6SmartScan.Name = "panel6SmartScan"
            Me.panel6SmartScan.Size = New System.Drawing.Size(181, 54)
            Me.panel6SmartScan.TabIndex = 3
            AddHandler Me.panel6SmartScan.Paint, AddressOf Me.panel6SmartScan_Paint
            '
            'label7
            '
            Me.label7.AutoSize = True
            Me.label7.BackColor = System.Drawing.Color.Transparent
            Me.label7.ForeColor = System.Drawing.Color.Chartreuse
            Me.label7.Location = New System.Drawing.Point(55, 35)
            Me.label7.Name = "label7"
            Me.label7.Size = New System.Drawing.Size(70, 13)
            Me.label7.TabIndex = 3
            Me.label7.Text = "Scan full disk"
            '
            'linkLabel1SmarScan
            '
            Me.linkLabel1SmarScan.ActiveLinkColor = System.Drawing.Color.Red
            Me.linkLabel1SmarScan.AutoSize = True
            Me.linkLabel1SmarScan.BackColor = System.Drawing.Color.Transparent
            Me.linkLabel1SmarScan.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.linkLabel1SmarScan.LinkColor = System.Drawing.Color.White
            Me.linkLabel1SmarScan.Location = New System.Drawing.Point(47, 9)
            Me.linkLabel1SmarScan.Name = "linkLabel1SmarScan"
            Me.linkLabel1SmarScan.Size = New System.Drawing.Size(87, 16)
            Me.linkLabel1SmarScan.TabIndex = 2
            Me.linkLabel1SmarScan.TabStop = True
            Me.linkLabel1SmarScan.Text = "Smart Scan"
            AddHandler Me.linkLabel1SmarScan.Click, AddressOf Me.linkLabel1SmarScan_Click
            '
            'label51
            '
            Me.label51.BackColor = System.Drawing.Color.Transparent
            Me.label51.ForeColor = System.Drawing.Color.Black
            Me.label51.Location = New System.Drawing.Point(92, 10)
            Me.label51.Name = "label51"
            Me.label51.Size = New System.Drawing.Size(549, 26)
            Me.label51.TabIndex = 1
            Me.label51.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'panel6CustomScan
            '
            Me.panel6CustomScan.BackColor = System.Drawing.Color.White
            Me.panel6CustomScan.Controls.Add(Me.label8)
            Me.panel6CustomScan.Controls.Add(Me.linkLabel1Custom)
            Me.panel6CustomScan.Location = New System.Drawing.Point(277, 48)
            Me.panel6CustomScan.Name = "panel6CustomScan"
            Me.panel6CustomScan.Size = New System.Drawing.Size(181, 54)
            Me.panel6CustomScan.TabIndex = 5
            AddHandler Me.panel6CustomScan.Paint, AddressOf Me.panel6CustomScan_Paint
            '
            'label8
            '
            Me.label8.AutoSize = True
            Me.label8.BackColor = System.Drawing.Color.Transparent
            Me.label8.ForeColor = System.Drawing.Color.Chartreuse
            Me.label8.Location = New System.Drawing.Point(37, 35)
            Me.label8.Name = "label8"
            Me.label8.Size = New System.Drawing.Size(107, 13)
            Me.label8.TabIndex = 1
            Me.label8.Text = "Scan target diirectory"
            '
            'linkLabel1Custom
            '
            Me.linkLabel1Custom.ActiveLinkColor = System.Drawing.Color.Red
            Me.linkLabel1Custom.AutoSize = True
            Me.linkLabel1Custom.BackColor = System.Drawing.Color.Transparent
            Me.linkLabel1Custom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.linkLabel1Custom.LinkColor = System.Drawing.Color.White
            Me.linkLabel1Custom.Location = New System.Drawing.Point(48, 7)
            Me.linkLabel1Custom.Name = "linkLabel1Custom"
            Me.linkLabel1Custom.Size = New System.Drawing.Size(98, 16)
            Me.linkLabel1Custom.TabIndex = 0
            Me.linkLabel1Custom.TabStop = True
            Me.linkLabel1Custom.Text = "Custom Scan"
            AddHandler Me.linkLabel1Custom.Click, AddressOf Me.linkLabel1Custom_Click
            '
            'panel22
            '
            Me.panel22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.panel22.Controls.Add(Me.label42)
            Me.panel22.Controls.Add(Me.button1StopScan)
            Me.panel22.Controls.Add(Me.label15)
            Me.panel22.Controls.Add(Me.label14)
            Me.panel22.Controls.Add(Me.label23)
            Me.panel22.Controls.Add(Me.progressBar1)
            Me.panel22.Controls.Add(Me.label22)
            Me.panel22.Controls.Add(Me.label38)
            Me.panel22.Controls.Add(Me.label11)
            Me.panel22.Location = New System.Drawing.Point(90, 114)
            Me.panel22.Name = "panel22"
            Me.panel22.Size = New System.Drawing.Size(555, 147)
            Me.panel22.TabIndex = 11
            Me.panel22.Visible = False
            AddHandler Me.panel22.Paint, AddressOf Me.panel22_Paint
            '
            'label42
            '
            Me.label42.BackColor = System.Drawing.Color.Transparent
            Me.label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.label42.ForeColor = System.Drawing.Color.DarkGray
            Me.label42.Location = New System.Drawing.Point(484, 18)
            Me.label42.Name = "label42"
            Me.label42.Size = New System.Drawing.Size(62, 21)
            Me.label42.TabIndex = 10
            Me.label42.Text = "0 %"
            Me.label42.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'button1StopScan
            '
            Me.button1StopScan.BackColor = System.Drawing.SystemColors.ControlDarkDark
            Me.button1StopScan.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.button1StopScan.FlatAppearance.BorderColor = System.Drawing.Color.White
            Me.button1StopScan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.button1StopScan.ForeColor = System.Drawing.Color.White
            Me.button1StopScan.Location = New System.Drawing.Point(0, 116)
            Me.button1StopScan.Name = "button1StopScan"
            Me.button1StopScan.Size = New System.Drawing.Size(553, 29)
            Me.button1StopScan.TabIndex = 0
            Me.button1StopScan.Text = "Stop"
            Me.button1StopScan.UseVisualStyleBackColor = False
            AddHandler Me.button1StopScan.Click, AddressOf Me.button1StopScan_Click
            '
            'label15
            '
            Me.label15.AutoSize = True
            Me.label15.ForeColor = System.Drawing.Color.DimGray
            Me.label15.Location = New System.Drawing.Point(70, 95)
            Me.label15.Name = "label15"
            Me.label15.Size = New System.Drawing.Size(49, 13)
            Me.label15.TabIndex = 6
            Me.label15.Text = "00:00:00"
            '
            'label14
            '
            Me.label14.AutoSize = True
            Me.label14.BackColor = System.Drawing.Color.Transparent
            Me.label14.ForeColor = System.Drawing.Color.DimGray
            Me.label14.Location = New System.Drawing.Point(8, 95)
            Me.label14.Name = "label14"
            Me.label14.Size = New System.Drawing.Size(31, 13)
            Me.label14.TabIndex = 5
            Me.label14.Text = "Tme:"
            '
            'label23
            '
            Me.label23.AutoSize = True
            Me.label23.ForeColor = System.Drawing.Color.DimGray
            Me.label23.Location = New System.Drawing.Point(70, 77)
            Me.label23.Name = "label23"
            Me.label23.Size = New System.Drawing.Size(27, 13)
            Me.label23.TabIndex = 8
            Me.label23.Text = "N\A"
            '
            'progressBar1
            '
            Me.progressBar1.BackColor = System.Drawing.Color.WhiteSmoke
            Me.progressBar1.ForeColor = System.Drawing.Color.Gainsboro
            Me.progressBar1.Location = New System.Drawing.Point(8, 18)
            Me.progressBar1.Name = "progressBar1"
            Me.progressBar1.Size = New System.Drawing.Size(470, 21)
            Me.progressBar1.Step = 1
            Me.progressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
            Me.progressBar1.TabIndex = 6
            '
            'label22
            '
            Me.label22.AutoSize = True
            Me.label22.BackColor = System.Drawing.Color.Transparent
            Me.label22.ForeColor = System.Drawing.Color.DimGray
            Me.label22.Location = New System.Drawing.Point(8, 77)
            Me.label22.Name = "label22"
            Me.label22.Size = New System.Drawing.Size(53, 13)
            Me.label22.TabIndex = 7
            Me.label22.Text = "Scanned:"
            '
            'label38
            '
            Me.label38.BackColor = System.Drawing.Color.Transparent
            Me.label38.Dock = System.Windows.Forms.DockStyle.Top
            Me.label38.Location = New System.Drawing.Point(0, 0)
            Me.label38.Name = "label38"
            Me.label38.Size = New System.Drawing.Size(553, 15)
            Me.label38.TabIndex = 10
            Me.label38.Text = "0"
            Me.label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'label11
            '
            Me.label11.BackColor = System.Drawing.Color.Transparent
            Me.label11.Location = New System.Drawing.Point(8, 48)
            Me.label11.Name = "label11"
            Me.label11.Size = New System.Drawing.Size(470, 21)
            Me.label11.TabIndex = 4
            '
            'panel7
            '
            Me.panel7.BackColor = System.Drawing.Color.White
            Me.panel7.Controls.Add(Me.label6)
            Me.panel7.Controls.Add(Me.linkLabel4FastScan)
            Me.panel7.Location = New System.Drawing.Point(464, 48)
            Me.panel7.Name = "panel7"
            Me.panel7.Size = New System.Drawing.Size(181, 54)
            Me.panel7.TabIndex = 6
            AddHandler Me.panel7.Paint, AddressOf Me.panel7_Paint
            '
            'label6
            '
            Me.label6.AutoSize = True
            Me.label6.BackColor = System.Drawing.Color.Transparent
            Me.label6.ForeColor = System.Drawing.Color.Chartreuse
            Me.label6.Location = New System.Drawing.Point(28, 35)
            Me.label6.Name = "label6"
            Me.label6.Size = New System.Drawing.Size(124, 13)
            Me.label6.TabIndex = 1
            Me.label6.Text = "Memory,Registry,Threats"
            '
            'linkLabel4FastScan
            '
            Me.linkLabel4FastScan.AutoSize = True
            Me.linkLabel4FastScan.BackColor = System.Drawing.Color.Transparent
            Me.linkLabel4FastScan.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.linkLabel4FastScan.LinkColor = System.Drawing.Color.White
            Me.linkLabel4FastScan.Location = New System.Drawing.Point(23, 7)
            Me.linkLabel4FastScan.Name = "linkLabel4FastScan"
            Me.linkLabel4FastScan.Size = New System.Drawing.Size(116, 16)
            Me.linkLabel4FastScan.TabIndex = 0
            Me.linkLabel4FastScan.TabStop = True
            Me.linkLabel4FastScan.Text = "Scan Heuristics"
            AddHandler Me.linkLabel4FastScan.Click, AddressOf Me.linkLabel4FastScan_Click
            '
            'panel11
            '
            Me.panel11.BackColor = System.Drawing.Color.White
            Me.panel11.Controls.Add(Me.label10)
            Me.panel11.Controls.Add(Me.linkLabel1)
            Me.panel11.Controls.Add(Me.label10Found)
            Me.panel11.Location = New System.Drawing.Point(90, 109)
            Me.panel11.Name = "panel11"
            Me.panel11.Size = New System.Drawing.Size(555, 0)
            Me.panel11.TabIndex = 7
            AddHandler Me.panel11.Paint, AddressOf Me.panel11_Paint
            '
            'label10
            '
            Me.label10.BackColor = System.Drawing.Color.Transparent
            Me.label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.label10.ForeColor = System.Drawing.Color.White
            Me.label10.Location = New System.Drawing.Point(8, 9)
            Me.label10.Name = "label10"
            Me.label10.Size = New System.Drawing.Size(77, 18)
            Me.label10.TabIndex = 2
            Me.label10.Text = "Detected"
            '
            'linkLabel1
            '
            Me.linkLabel1.AutoSize = True
            Me.linkLabel1.BackColor = System.Drawing.Color.Transparent
            Me.linkLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.linkLabel1.ForeColor = System.Drawing.Color.Black
            Me.linkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
            Me.linkLabel1.LinkColor = System.Drawing.Color.White
            Me.linkLabel1.Location = New System.Drawing.Point(436, 9)
            Me.linkLabel1.Name = "linkLabel1"
            Me.linkLabel1.Size = New System.Drawing.Size(110, 16)
            Me.linkLabel1.TabIndex = 0
            Me.linkLabel1.TabStop = True
            Me.linkLabel1.Text = "View Threat >>"
            AddHandler Me.linkLabel1.Click, AddressOf Me.linkLabel1_Click
            '
            'label10Found
            '
            Me.label10Found.AutoSize = True
            Me.label10Found.BackColor = System.Drawing.Color.Transparent
            Me.label10Found.ForeColor = System.Drawing.Color.White
            Me.label10Found.Location = New System.Drawing.Point(252, 12)
            Me.label10Found.Name = "label10Found"
            Me.label10Found.Size = New System.Drawing.Size(13, 13)
            Me.label10Found.TabIndex = 2
            Me.label10Found.Text = "0"
            '
            'label9
            '
            Me.label9.AutoSize = True
            Me.label9.BackColor = System.Drawing.Color.Transparent
            Me.label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.label9.ForeColor = System.Drawing.Color.DimGray
            Me.label9.Location = New System.Drawing.Point(28, 15)
            Me.label9.Name = "label9"
            Me.label9.Size = New System.Drawing.Size(56, 15)
            Me.label9.TabIndex = 1
            Me.label9.Text = "Detected:"
            Me.label9.Visible = False
            '
            'ScannedCount
            '
            Me.ScannedCount.Location = New System.Drawing.Point(359, 395)
            Me.ScannedCount.Name = "ScannedCount"
            Me.ScannedCount.Size = New System.Drawing.Size(267, 23)
            Me.ScannedCount.TabIndex = 9
            Me.ScannedCount.Text = "0"
            Me.ScannedCount.Visible = False
            '
            'TotalCount
            '
            Me.TotalCount.Location = New System.Drawing.Point(107, 395)
            Me.TotalCount.Name = "TotalCount"
            Me.TotalCount.Size = New System.Drawing.Size(187, 23)
            Me.TotalCount.TabIndex = 8
            Me.TotalCount.Text = "0"
            Me.TotalCount.Visible = False
            '
            'panel17
            '
            Me.panel17.BackColor = System.Drawing.Color.White
            Me.panel17.Controls.Add(Me.label62)
            Me.panel17.Controls.Add(Me.panel26)
            Me.panel17.Controls.Add(Me.linkLabel17AddProcees)
            Me.panel17.Controls.Add(Me.panel25)
            Me.panel17.Controls.Add(Me.panel24)
            Me.panel17.Controls.Add(Me.panel27)
            Me.panel17.Location = New System.Drawing.Point(12, 6)
            Me.panel17.Name = "panel17"
            Me.panel17.Size = New System.Drawing.Size(771, 372)
            Me.panel17.TabIndex = 5
            '
            'label62
            '
            Me.label62.ImageIndex = 2
            Me.label62.ImageList = Me.imageList2
            Me.label62.Location = New System.Drawing.Point(14, 18)
            Me.label62.Name = "label62"
            Me.label62.Size = New System.Drawing.Size(32, 32)
            Me.label62.TabIndex = 12
            '
            'panel26
            '
            Me.panel26.BackColor = System.Drawing.Color.White
            Me.panel26.Controls.Add(Me.label60)
            Me.panel26.Controls.Add(Me.listView1Authorizated)
            Me.panel26.Controls.Add(Me.button1Block)
            Me.panel26.Controls.Add(Me.linkLabel9Clear)
            Me.panel26.Location = New System.Drawing.Point(14, 53)
            Me.panel26.Name = "panel26"
            Me.panel26.Size = New System.Drawing.Size(740, 307)
            Me.panel26.TabIndex = 9
            '
            'label60
            '
            Me.label60.Location = New System.Drawing.Point(393, 0)
            Me.label60.Name = "label60"
            Me.label60.Size = New System.Drawing.Size(339, 15)
            Me.label60.TabIndex = 7
            AddHandler Me.label60.Paint, AddressOf Me.panel30_Paint
            '
            'listView1Authorizated
            '
            Me.listView1Authorizated.CheckBoxes = True
            Me.listView1Authorizated.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnHeader2, Me.columnHeader3})
            Me.listView1Authorizated.GridLines = True
            Me.listView1Authorizated.Location = New System.Drawing.Point(4, 30)
            Me.listView1Authorizated.Name = "listView1Authorizated"
            Me.listView1Authorizated.Size = New System.Drawing.Size(728, 224)
            Me.listView1Authorizated.TabIndex = 0
            Me.listView1Authorizated.UseCompatibleStateImageBehavior = False
            Me.listView1Authorizated.View = System.Windows.Forms.View.Details
            '
            'columnHeader2
            '
            Me.columnHeader2.Text = "Process"
            Me.columnHeader2.Width = 150
            '
            'columnHeader3
            '
            Me.columnHeader3.Text = "File"
            Me.columnHeader3.Width = 387
            '
            'button1Block
            '
            Me.button1Block.BackColor = System.Drawing.Color.Gainsboro
            Me.button1Block.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.button1Block.ForeColor = System.Drawing.Color.Black
            Me.button1Block.Location = New System.Drawing.Point(630, 265)
            Me.button1Block.Name = "button1Block"
            Me.button1Block.Size = New System.Drawing.Size(102, 31)
            Me.button1Block.TabIndex = 4
            Me.button1Block.Text = "Block"
            Me.button1Block.UseVisualStyleBackColor = False
            AddHandler Me.button1Block.Click, AddressOf Me.button1Block_Click
            '
            'linkLabel9Clear
            '
            Me.linkLabel9Clear.AutoSize = True
            Me.linkLabel9Clear.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.linkLabel9Clear.Location = New System.Drawing.Point(5, 272)
            Me.linkLabel9Clear.Name = "linkLabel9Clear"
            Me.linkLabel9Clear.Size = New System.Drawing.Size(97, 16)
            Me.linkLabel9Clear.TabIndex = 6
            Me.linkLabel9Clear.TabStop = True
            Me.linkLabel9Clear.Text = "Clear Checked"
            AddHandler Me.linkLabel9Clear.Click, AddressOf Me.linkLabel9Clear_Click
            '
            'linkLabel17AddProcees
            '
            Me.linkLabel17AddProcees.AutoSize = True
            Me.linkLabel17AddProcees.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.linkLabel17AddProcees.LinkColor = System.Drawing.Color.Blue
            Me.linkLabel17AddProcees.Location = New System.Drawing.Point(52, 31)
            Me.linkLabel17AddProcees.Name = "linkLabel17AddProcees"
            Me.linkLabel17AddProcees.Size = New System.Drawing.Size(187, 16)
            Me.linkLabel17AddProcees.TabIndex = 11
            Me.linkLabel17AddProcees.TabStop = True
            Me.linkLabel17AddProcees.Text = "Verifie Process before block ?"
            AddHandler Me.linkLabel17AddProcees.Click, AddressOf Me.linkLabel17AddProcees_Click
            '
            'panel25
            '
            Me.panel25.Controls.Add(Me.label26)
            Me.panel25.Location = New System.Drawing.Point(580, 29)
            Me.panel25.Name = "panel25"
            Me.panel25.Size = New System.Drawing.Size(166, 24)
            Me.panel25.TabIndex = 9
            AddHandler Me.panel25.Paint, AddressOf Me.panel25_Paint
            AddHandler Me.panel25.Click, AddressOf Me.panel25_Click
            AddHandler Me.panel25.MouseEnter, AddressOf Me.panel25_MouseEnter
            '
            'label26
            '
            Me.label26.AutoSize = True
            Me.label26.BackColor = System.Drawing.Color.Transparent
            Me.label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.label26.ForeColor = System.Drawing.Color.Black
            Me.label26.Location = New System.Drawing.Point(20, 3)
            Me.label26.Name = "label26"
            Me.label26.Size = New System.Drawing.Size(126, 16)
            Me.label26.TabIndex = 3
            Me.label26.Text = "Blocked Process"
            Me.label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'panel24
            '
            Me.panel24.Controls.Add(Me.label20)
            Me.panel24.Location = New System.Drawing.Point(407, 29)
            Me.panel24.Name = "panel24"
            Me.panel24.Size = New System.Drawing.Size(167, 24)
            Me.panel24.TabIndex = 8
            AddHandler Me.panel24.Paint, AddressOf Me.panel24_Paint
            AddHandler Me.panel24.Click, AddressOf Me.panel24_Click
            AddHandler Me.panel24.MouseEnter, AddressOf Me.panel24_MouseEnter
            '
            'label20
            '
            Me.label20.AutoSize = True
            Me.label20.BackColor = System.Drawing.Color.Transparent
            Me.label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.label20.ForeColor = System.Drawing.Color.White
            Me.label20.Location = New System.Drawing.Point(6, 5)
            Me.label20.Name = "label20"
            Me.label20.Size = New System.Drawing.Size(155, 16)
            Me.label20.TabIndex = 2
            Me.label20.Text = "Authorizated Process"
            Me.label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'panel27
            '
            Me.panel27.Controls.Add(Me.label61)
            Me.panel27.Controls.Add(Me.linkLabel9ClearBlocked)
            Me.panel27.Controls.Add(Me.button2Authorizer)
            Me.panel27.Controls.Add(Me.listView1Blocked)
            Me.panel27.Location = New System.Drawing.Point(14, 53)
            Me.panel27.Name = "panel27"
            Me.panel27.Size = New System.Drawing.Size(740, 307)
            Me.panel27.TabIndex = 10
            '
            'label61
            '
            Me.label61.BackColor = System.Drawing.Color.White
            Me.label61.Location = New System.Drawing.Point(393, 0)
            Me.label61.Name = "label61"
            Me.label61.Size = New System.Drawing.Size(339, 15)
            Me.label61.TabIndex = 8
            AddHandler Me.label61.Paint, AddressOf Me.label61_Paint
            '
            'linkLabel9ClearBlocked
            '
            Me.linkLabel9ClearBlocked.AutoSize = True
            Me.linkLabel9ClearBlocked.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.linkLabel9ClearBlocked.Location = New System.Drawing.Point(5, 272)
            Me.linkLabel9ClearBlocked.Name = "linkLabel9ClearBlocked"
            Me.linkLabel9ClearBlocked.Size = New System.Drawing.Size(97, 16)
            Me.linkLabel9ClearBlocked.TabIndex = 7
            Me.linkLabel9ClearBlocked.TabStop = True
            Me.linkLabel9ClearBlocked.Text = "Clear Checked"
            AddHandler Me.linkLabel9ClearBlocked.Click, AddressOf Me.linkLabel9ClearBlocked_Click
            '
            'button2Authorizer
            '
            Me.button2Authorizer.BackColor = System.Drawing.Color.Gainsboro
            Me.button2Authorizer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.button2Authorizer.ForeColor = System.Drawing.Color.Black
            Me.button2Authorizer.Location = New System.Drawing.Point(630, 265)
            Me.button2Authorizer.Name = "button2Authorizer"
            Me.button2Authorizer.Size = New System.Drawing.Size(102, 31)
            Me.button2Authorizer.TabIndex = 5
            Me.button2Authorizer.Text = "Authorizer"
            Me.button2Authorizer.UseVisualStyleBackColor = False
            AddHandler Me.button2Authorizer.Click, AddressOf Me.button2Authorizer_Click
            '
            'listView1Blocked
            '
            Me.listView1Blocked.CheckBoxes = True
            Me.listView1Blocked.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnHeader4, Me.columnHeader5})
            Me.listView1Blocked.GridLines = True
            Me.listView1Blocked.Location = New System.Drawing.Point(4, 30)
            Me.listView1Blocked.Name = "listView1Blocked"
            Me.listView1Blocked.Size = New System.Drawing.Size(728, 224)
            Me.listView1Blocked.TabIndex = 1
            Me.listView1Blocked.UseCompatibleStateImageBehavior = False
            Me.listView1Blocked.View = System.Windows.Forms.View.Details
            '
            'columnHeader4
            '
            Me.columnHeader4.Text = "Blocked Process"
            Me.columnHeader4.Width = 146
            '
            'columnHeader5
            '
            Me.columnHeader5.Text = "File"
            Me.columnHeader5.Width = 387
            '
            'imageList1
            '
            Me.imageList1.ImageStream = CType(resources.GetObject("imageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
            Me.imageList1.TransparentColor = System.Drawing.Color.White
            Me.imageList1.Images.SetKeyName(0, "s1.PNG")
            Me.imageList1.Images.SetKeyName(1, "s2.png")
            '
            'timer1
            '
            AddHandler Me.timer1.Tick, AddressOf Me.timer1_Tick
            '
            'timer2
            '
            Me.timer2.Enabled = True
            AddHandler Me.timer2.Tick, AddressOf Me.timer2_Tick
            '
            'timer3
            '
            Me.timer3.Enabled = True
            AddHandler Me.timer3.Tick, AddressOf Me.ForceBlocklist
            '
            'contextMenuStrip1
            '
            Me.contextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.selraTorS7AntivirusToolStripMenuItem, Me.ProtectProcessToolStripMenuItem, Me.authorizatedProcessToolStripMenuItem, Me.KillProcToolStripMenuItem, Me.deleteFileToolStripMenuItem1, Me.exitToolStripMenuItem})
            Me.contextMenuStrip1.Name = "contextMenuStrip1"
            Me.contextMenuStrip1.Size = New System.Drawing.Size(188, 136)
            '
            'selraTorS7AntivirusToolStripMenuItem
            '
            Me.selraTorS7AntivirusToolStripMenuItem.Name = "selraTorS7AntivirusToolStripMenuItem"
            Me.selraTorS7AntivirusToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
            Me.selraTorS7AntivirusToolStripMenuItem.Text = "Show Antivirus"
            AddHandler Me.selraTorS7AntivirusToolStripMenuItem.Click, AddressOf Me.selraTorS7AntivirusToolStripMenuItem_Click
            '
            'ProtectProcessToolStripMenuItem
            '
            Me.ProtectProcessToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.enableToolStripMenuItem, Me.disableToolStripMenuItem})
            Me.ProtectProcessToolStripMenuItem.Name = "ProtectProcessToolStripMenuItem"
            Me.ProtectProcessToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
            Me.ProtectProcessToolStripMenuItem.Text = "Protect Process"
            '
            'enableToolStripMenuItem
            '
            Me.enableToolStripMenuItem.Name = "enableToolStripMenuItem"
            Me.enableToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
            Me.enableToolStripMenuItem.Text = "Enable"
            AddHandler Me.enableToolStripMenuItem.Click, AddressOf Me.enableToolStripMenuItem_Click
            '
            'disableToolStripMenuItem
            '
            Me.disableToolStripMenuItem.Name = "disableToolStripMenuItem"
            Me.disableToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
            Me.disableToolStripMenuItem.Text = "Disable"
            AddHandler Me.disableToolStripMenuItem.Click, AddressOf Me.disableToolStripMenuItem_Click
            '
            'authorizatedProcessToolStripMenuItem
            '
            Me.authorizatedProcessToolStripMenuItem.Name = "authorizatedProcessToolStripMenuItem"
            Me.authorizatedProcessToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
            Me.authorizatedProcessToolStripMenuItem.Text = "Authorizated Process"
            AddHandler Me.authorizatedProcessToolStripMenuItem.Click, AddressOf Me.selraTorS7AntivirusToolStripMenuItem_Click
            AddHandler Me.authorizatedProcessToolStripMenuItem.Click, AddressOf Me.linkLabel6_Click
            '
            'KillProcToolStripMenuItem
            '
            Me.KillProcToolStripMenuItem.Name = "KillProcToolStripMenuItem"
            Me.KillProcToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
            Me.KillProcToolStripMenuItem.Text = "Process"
            AddHandler Me.KillProcToolStripMenuItem.Click, AddressOf Me.KillProcToolStripMenuItem_Click
            '
            'deleteFileToolStripMenuItem1
            '
            Me.deleteFileToolStripMenuItem1.Name = "deleteFileToolStripMenuItem1"
            Me.deleteFileToolStripMenuItem1.Size = New System.Drawing.Size(187, 22)
            Me.deleteFileToolStripMenuItem1.Text = "System Cleaner"
            AddHandler Me.deleteFileToolStripMenuItem1.Click, AddressOf Me.deleteFileToolStripMenuItem1_Click
            '
            'exitToolStripMenuItem
            '
            Me.exitToolStripMenuItem.Name = "exitToolStripMenuItem"
            Me.exitToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
            Me.exitToolStripMenuItem.Text = "Exit"
            AddHandler Me.exitToolStripMenuItem.Click, AddressOf Me.exitToolStripMenuItem_Click
            '
            'notifyIcon1
            '
            Me.notifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
            Me.notifyIcon1.ContextMenuStrip = Me.contextMenuStrip1
            Me.notifyIcon1.Icon = CType(resources.GetObject("notifyIcon1.Icon"), System.Drawing.Icon)
            Me.notifyIcon1.Text = "SELRATOR S7 Antivirus"
            Me.notifyIcon1.Visible = True
            '
            'openFileDialog1
            '
            Me.openFileDialog1.FileName = "openFileDialog1"
            '
            'imageList3
            '
            Me.imageList3.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
            Me.imageList3.ImageSize = New System.Drawing.Size(16, 16)
            Me.imageList3.TransparentColor = System.Drawing.Color.Transparent
            '
            'FormEG
            '
            Me.BackColor = System.Drawing.Color.White
            Me.ClientSize = New System.Drawing.Size(795, 446)
            Me.Controls.Add(Me.panel3)
            Me.Controls.Add(Me.panel2)
            Me.Controls.Add(Me.panel1)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
            Me.Name = "FormEG"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Text = "Windows Antivirus Light 2015"
            AddHandler Me.Load, AddressOf Me.FormEG_Load
            AddHandler Me.FormClosing, AddressOf Me.FormEG_FormClosing
            Me.panel1.ResumeLayout(False)
            Me.panel1.PerformLayout()
            Me.panel3.ResumeLayout(False)
            Me.panel18.ResumeLayout(False)
            Me.panel30DetectedST.ResumeLayout(False)
            Me.panel30DetectedST.PerformLayout()
            Me.panel30ProtectionST.ResumeLayout(False)
            Me.panel30ProtectionST.PerformLayout()
            Me.groupBox1.ResumeLayout(False)
            Me.groupBox1.PerformLayout()
            CType(Me.trackBar1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.panel32AdwancedST.ResumeLayout(False)
            Me.panel32AdwancedST.PerformLayout()
            Me.panel29.ResumeLayout(False)
            Me.panel29.PerformLayout()
            Me.panel13.ResumeLayout(False)
            Me.panel13.PerformLayout()
            Me.panel23.ResumeLayout(False)
            Me.panel23.PerformLayout()
            Me.groupBox2.ResumeLayout(False)
            Me.groupBox2.PerformLayout()
            Me.panel4.ResumeLayout(False)
            Me.panel8.ResumeLayout(False)
            Me.panel8.PerformLayout()
            Me.panel9.ResumeLayout(False)
            Me.panel9.PerformLayout()
            Me.panel19.ResumeLayout(False)
            Me.panel19.PerformLayout()
            Me.panel16.ResumeLayout(False)
            Me.panel16.PerformLayout()
            Me.panelResultt.ResumeLayout(False)
            Me.panelResultt.PerformLayout()
            Me.panel5.ResumeLayout(False)
            Me.panel5.PerformLayout()
            Me.panel20.ResumeLayout(False)
            Me.panel20.PerformLayout()
            Me.panel21.ResumeLayout(False)
            Me.panel21.PerformLayout()
            Me.panel31.ResumeLayout(False)
            Me.panel31.PerformLayout()
            Me.panel10.ResumeLayout(False)
            Me.panel10.PerformLayout()
            Me.panel12.ResumeLayout(False)
            Me.panel12.PerformLayout()
            Me.panel15.ResumeLayout(False)
            Me.panel15.PerformLayout()
            Me.panel28.ResumeLayout(False)
            Me.panel28.PerformLayout()
            Me.panel14.ResumeLayout(False)
            Me.panel6.ResumeLayout(False)
            Me.panel6.PerformLayout()
            Me.panel6SmartScan.ResumeLayout(False)
            Me.panel6SmartScan.PerformLayout()
            Me.panel6CustomScan.ResumeLayout(False)
            Me.panel6CustomScan.PerformLayout()
            Me.panel22.ResumeLayout(False)
            Me.panel22.PerformLayout()
            Me.panel7.ResumeLayout(False)
            Me.panel7.PerformLayout()
            Me.panel11.ResumeLayout(False)
            Me.panel11.PerformLayout()
            Me.panel17.ResumeLayout(False)
            Me.panel17.PerformLayout()
            Me.panel26.ResumeLayout(False)
            Me.panel26.PerformLayout()
            Me.panel25.ResumeLayout(False)
            Me.panel25.PerformLayout()
            Me.panel24.ResumeLayout(False)
            Me.panel24.PerformLayout()
            Me.panel27.ResumeLayout(False)
            Me.panel27.PerformLayout()
            Me.contextMenuStrip1.ResumeLayout(False)
            Me.ResumeLayout(False)
        End Sub

#End Region

    End Class
End Namespace
