<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SerialPort1 = New MonoSerialPort()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Port = New System.Windows.Forms.Button()
        Me.COMStatus = New System.Windows.Forms.Label()
        Me.Read = New System.Windows.Forms.Button()
        Me.Write = New System.Windows.Forms.Button()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnCount = 13
        Me.DataGridView1.RowCount = 18
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(12, 12)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(620, 440)
        Me.DataGridView1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 467)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Password"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(100, 464)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 20)
        Me.TextBox1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 497)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "New password"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(100, 494)
        Me.TextBox2.MaxLength = 6
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(100, 20)
        Me.TextBox2.TabIndex = 2
        '
        'Port
        '
        Me.Port.Location = New System.Drawing.Point(230, 462)
        Me.Port.Name = "Port"
        Me.Port.Size = New System.Drawing.Size(75, 23)
        Me.Port.TabIndex = 3
        Me.Port.Text = "Port"
        '
        'COMStatus
        '
        Me.COMStatus.AutoSize = True
        Me.COMStatus.Location = New System.Drawing.Point(315, 467)
        Me.COMStatus.Name = "COMStatus"
        Me.COMStatus.Text = "COM1"
        '
        'Read
        '
        Me.Read.Location = New System.Drawing.Point(470, 462)
        Me.Read.Name = "Read"
        Me.Read.Size = New System.Drawing.Size(75, 23)
        Me.Read.TabIndex = 4
        Me.Read.Text = "Read"
        '
        'Write
        '
        Me.Write.Location = New System.Drawing.Point(557, 462)
        Me.Write.Name = "Write"
        Me.Write.Size = New System.Drawing.Size(75, 23)
        Me.Write.TabIndex = 5
        Me.Write.Text = "Write"
        '
        'Form1
        '
        Me.ClientSize = New System.Drawing.Size(644, 526)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Port)
        Me.Controls.Add(Me.COMStatus)
        Me.Controls.Add(Me.Read)
        Me.Controls.Add(Me.Write)
        Me.Name = "Form1"
        Me.Text = "Analog1"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SerialPort1 As MonoSerialPort
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Port As System.Windows.Forms.Button
    Friend WithEvents COMStatus As System.Windows.Forms.Label
    Friend WithEvents Read As System.Windows.Forms.Button
    Friend WithEvents Write As System.Windows.Forms.Button

End Class
