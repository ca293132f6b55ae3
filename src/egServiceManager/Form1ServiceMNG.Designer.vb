Namespace egServiceManager
Partial Class Form1ServiceMNG
    Inherits System.Windows.Forms.Form

    Friend panel1 As System.Windows.Forms.Panel
    Friend label1 As System.Windows.Forms.Label
    Friend label2Total As System.Windows.Forms.Label
    Friend listView1 As System.Windows.Forms.ListView
    Friend columnHeader1 As System.Windows.Forms.ColumnHeader
    Friend columnHeader2 As System.Windows.Forms.ColumnHeader
    Friend columnHeader3 As System.Windows.Forms.ColumnHeader
    Friend columnHeader4 As System.Windows.Forms.ColumnHeader
    Friend button1Uninstall As System.Windows.Forms.Button
    Friend checkBox1 As System.Windows.Forms.CheckBox
    Friend linkLabel1SaveServiceLog As System.Windows.Forms.LinkLabel
    Friend button1StopService As System.Windows.Forms.Button
#Region "Windows, созданные констуктором форм"

    Friend Sub InitializeComponent()
        Me.panel1 = New System.Windows.Forms.Panel()
        Me.label1 = New System.Windows.Forms.Label()
        Me.label2Total = New System.Windows.Forms.Label()
        Me.listView1 = New System.Windows.Forms.ListView()
        Me.columnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.columnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.columnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.columnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.button1Uninstall = New System.Windows.Forms.Button()
        Me.checkBox1 = New System.Windows.Forms.CheckBox()
        Me.linkLabel1SaveServiceLog = New System.Windows.Forms.LinkLabel()
        Me.button1StopService = New System.Windows.Forms.Button()
        Me.panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'panel1
        '
        Me.panel1.Controls.Add(Me.label1)
        Me.panel1.Controls.Add(Me.label2Total)
        Me.panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.panel1.Location = New System.Drawing.Point(0, 0)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(730, 50)
        Me.panel1.TabIndex = 0
        AddHandler Me.panel1.Paint, AddressOf Me.panel1_Paint
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.BackColor = System.Drawing.Color.Transparent
        Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label1.ForeColor = System.Drawing.Color.DimGray
        Me.label1.Location = New System.Drawing.Point(12, 15)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(219, 20)
        Me.label1.TabIndex = 0
        Me.label1.Text = "Selrator S7 Service Controll"
        '
        'label2Total
        '
        Me.label2Total.BackColor = System.Drawing.Color.Transparent
        Me.label2Total.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label2Total.ForeColor = System.Drawing.Color.Silver
        Me.label2Total.Location = New System.Drawing.Point(499, 15)
        Me.label2Total.Name = "label2Total"
        Me.label2Total.Size = New System.Drawing.Size(219, 23)
        Me.label2Total.TabIndex = 4
        Me.label2Total.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'listView1
        '
        Me.listView1.CheckBoxes = True
        Me.listView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnHeader1, Me.columnHeader2, Me.columnHeader3, Me.columnHeader4})
        Me.listView1.FullRowSelect = True
        Me.listView1.GridLines = True
        Me.listView1.Location = New System.Drawing.Point(12, 94)
        Me.listView1.Name = "listView1"
        Me.listView1.Size = New System.Drawing.Size(706, 337)
        Me.listView1.TabIndex = 1
        Me.listView1.UseCompatibleStateImageBehavior = False
        Me.listView1.View = System.Windows.Forms.View.Details
        '
        'columnHeader1
        '
        Me.columnHeader1.Text = "Service Name"
        Me.columnHeader1.Width = 175
        '
        'columnHeader2
        '
        Me.columnHeader2.Text = "Status"
        Me.columnHeader2.Width = 67
        '
        'columnHeader3
        '
        Me.columnHeader3.Text = "Description"
        Me.columnHeader3.Width = 276
        '
        'columnHeader4
        '
        Me.columnHeader4.Text = "Location"
        Me.columnHeader4.Width = 123
        '
        'button1Uninstall
        '
        Me.button1Uninstall.BackColor = System.Drawing.Color.Gainsboro
        Me.button1Uninstall.Location = New System.Drawing.Point(583, 65)
        Me.button1Uninstall.Name = "button1Uninstall"
        Me.button1Uninstall.Size = New System.Drawing.Size(135, 23)
        Me.button1Uninstall.TabIndex = 2
        Me.button1Uninstall.Text = "Uninstall"
        Me.button1Uninstall.UseVisualStyleBackColor = False
        AddHandler Me.button1Uninstall.Click, AddressOf Me.button1Uninstall_Click
        '
        'checkBox1
        '
        Me.checkBox1.AutoSize = True
        Me.checkBox1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.checkBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.checkBox1.Location = New System.Drawing.Point(486, 68)
        Me.checkBox1.Name = "checkBox1"
        Me.checkBox1.Size = New System.Drawing.Size(76, 17)
        Me.checkBox1.TabIndex = 3
        Me.checkBox1.Text = "Delete File "
        Me.checkBox1.UseVisualStyleBackColor = True
        '
        'linkLabel1SaveServiceLog
        '
        Me.linkLabel1SaveServiceLog.AutoSize = True
        Me.linkLabel1SaveServiceLog.Location = New System.Drawing.Point(12, 440)
        Me.linkLabel1SaveServiceLog.Name = "linkLabel1SaveServiceLog"
        Me.linkLabel1SaveServiceLog.Size = New System.Drawing.Size(206, 13)
        Me.linkLabel1SaveServiceLog.TabIndex = 5
        Me.linkLabel1SaveServiceLog.TabStop = True
        Me.linkLabel1SaveServiceLog.Text = "Save runing Service Name, Status to Log "
        AddHandler Me.linkLabel1SaveServiceLog.Click, AddressOf Me.linkLabel1SaveServiceLog_Click
        '
        'button1StopService
        '
        Me.button1StopService.BackColor = System.Drawing.Color.Gainsboro
        Me.button1StopService.Location = New System.Drawing.Point(12, 65)
        Me.button1StopService.Name = "button1StopService"
        Me.button1StopService.Size = New System.Drawing.Size(92, 23)
        Me.button1StopService.TabIndex = 6
        Me.button1StopService.Text = "Stop"
        Me.button1StopService.UseVisualStyleBackColor = False
        AddHandler Me.button1StopService.Click, AddressOf Me.button1StopService_Click
        '
        'Form1ServiceMNG
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(730, 462)
        Me.Controls.Add(Me.button1StopService)
        Me.Controls.Add(Me.linkLabel1SaveServiceLog)
        Me.Controls.Add(Me.checkBox1)
        Me.Controls.Add(Me.button1Uninstall)
        Me.Controls.Add(Me.listView1)
        Me.Controls.Add(Me.panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Form1ServiceMNG"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Service Manager"
        AddHandler Me.Load, AddressOf Me.Form1_Load
        Me.panel1.ResumeLayout(False)
        Me.panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

End Class
End Namespace
