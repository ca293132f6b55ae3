Namespace LoadLog
Partial Class Form1Log
    Inherits System.Windows.Forms.Form

    Friend panel1 As System.Windows.Forms.Panel
    Friend label1 As System.Windows.Forms.Label
    Friend listView1 As System.Windows.Forms.ListView
    Friend columnHeader1 As System.Windows.Forms.ColumnHeader
    Friend button1Delete As System.Windows.Forms.Button

    Friend Sub InitializeComponent()
        Me.panel1 = New System.Windows.Forms.Panel()
        Me.label1 = New System.Windows.Forms.Label()
        Me.listView1 = New System.Windows.Forms.ListView()
        Me.columnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.button1Delete = New System.Windows.Forms.Button()
        Me.panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'panel1
        '
        Me.panel1.Controls.Add(Me.label1)
        Me.panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(730, 50)
        AddHandler Me.panel1.Paint, AddressOf Me.panel1_Paint
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.BackColor = System.Drawing.Color.Transparent
        Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.label1.ForeColor = System.Drawing.Color.DimGray
        Me.label1.Location = New System.Drawing.Point(12, 15)
        Me.label1.Name = "label1"
        Me.label1.Text = "Selrator S7 Detected Log"
        '
        'listView1
        '
        Me.listView1.CheckBoxes = True
        Me.listView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnHeader1})
        Me.listView1.FullRowSelect = True
        Me.listView1.GridLines = True
        Me.listView1.Location = New System.Drawing.Point(12, 94)
        Me.listView1.Name = "listView1"
        Me.listView1.Size = New System.Drawing.Size(706, 356)
        Me.listView1.View = System.Windows.Forms.View.Details
        Me.columnHeader1.Text = "File"
        Me.columnHeader1.Width = 680
        '
        'button1Delete
        '
        Me.button1Delete.BackColor = System.Drawing.Color.Gainsboro
        Me.button1Delete.Location = New System.Drawing.Point(583, 65)
        Me.button1Delete.Name = "button1Delete"
        Me.button1Delete.Size = New System.Drawing.Size(135, 23)
        Me.button1Delete.Text = "Delete"
        Me.button1Delete.UseVisualStyleBackColor = False
        AddHandler Me.button1Delete.Click, AddressOf Me.button1Delete_Click
        '
        'Form1Log
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(730, 462)
        Me.Controls.Add(Me.button1Delete)
        Me.Controls.Add(Me.listView1)
        Me.Controls.Add(Me.panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Form1Log"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Detected Log"
        AddHandler Me.Load, AddressOf Me.Form1Log_Load
        Me.panel1.ResumeLayout(False)
        Me.panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
