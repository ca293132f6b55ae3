Namespace DriverMessage
Partial Class FormDRVMessage
    Inherits System.Windows.Forms.Form

    Friend label1 As System.Windows.Forms.Label
    Friend button1OK As System.Windows.Forms.Button
    Friend button2Cancel As System.Windows.Forms.Button

    Friend Sub InitializeComponent()
        Me.label1 = New System.Windows.Forms.Label()
        Me.button1OK = New System.Windows.Forms.Button()
        Me.button2Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'label1
        '
        Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
        Me.label1.ForeColor = System.Drawing.Color.White
        Me.label1.Location = New System.Drawing.Point(12, 15)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(356, 50)
        Me.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'button1OK
        '
        Me.button1OK.BackColor = System.Drawing.Color.White
        Me.button1OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.button1OK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.button1OK.Location = New System.Drawing.Point(85, 80)
        Me.button1OK.Name = "button1OK"
        Me.button1OK.Size = New System.Drawing.Size(100, 30)
        Me.button1OK.Text = "Yes"
        Me.button1OK.UseVisualStyleBackColor = False
        '
        'button2Cancel
        '
        Me.button2Cancel.BackColor = System.Drawing.Color.White
        Me.button2Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.button2Cancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.button2Cancel.Location = New System.Drawing.Point(195, 80)
        Me.button2Cancel.Name = "button2Cancel"
        Me.button2Cancel.Size = New System.Drawing.Size(100, 30)
        Me.button2Cancel.Text = "No"
        Me.button2Cancel.UseVisualStyleBackColor = False
        '
        'FormDRVMessage
        '
        Me.AcceptButton = Me.button1OK
        Me.BackColor = System.Drawing.Color.Crimson
        Me.CancelButton = Me.button2Cancel
        Me.ClientSize = New System.Drawing.Size(380, 125)
        Me.Controls.Add(Me.button2Cancel)
        Me.Controls.Add(Me.button1OK)
        Me.Controls.Add(Me.label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FormDRVMessage"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        AddHandler Me.Load, AddressOf Me.FormDRVMessage_Load
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
