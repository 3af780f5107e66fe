<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DatabaseSetting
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DatabaseSetting))
        Me.TxtStype = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtFooter = New System.Windows.Forms.TextBox()
        Me.CmdConnect = New System.Windows.Forms.Button()
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.LblSN = New System.Windows.Forms.Label()
        Me.GrSQL = New System.Windows.Forms.GroupBox()
        Me.TxtDatabase = New System.Windows.Forms.ComboBox()
        Me.TxtPassword = New System.Windows.Forms.TextBox()
        Me.TxtUser = New System.Windows.Forms.TextBox()
        Me.TxtServer = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.TxtExam = New System.Windows.Forms.TextBox()
        Me.LblExam = New System.Windows.Forms.Label()
        Me.GrSQL.SuspendLayout()
        Me.SuspendLayout()
        '
        'TxtStype
        '
        Me.TxtStype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TxtStype.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtStype.FormattingEnabled = True
        Me.TxtStype.Items.AddRange(New Object() {"Automobiles", "CleanMe", "Cooperative", "Transport", "School", "Registration"})
        Me.TxtStype.Location = New System.Drawing.Point(15, 37)
        Me.TxtStype.Name = "TxtStype"
        Me.TxtStype.Size = New System.Drawing.Size(165, 24)
        Me.TxtStype.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Software Type"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(352, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Message Sender"
        '
        'TxtFooter
        '
        Me.TxtFooter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFooter.Location = New System.Drawing.Point(355, 39)
        Me.TxtFooter.Name = "TxtFooter"
        Me.TxtFooter.Size = New System.Drawing.Size(188, 22)
        Me.TxtFooter.TabIndex = 5
        '
        'CmdConnect
        '
        Me.CmdConnect.Location = New System.Drawing.Point(389, 207)
        Me.CmdConnect.Name = "CmdConnect"
        Me.CmdConnect.Size = New System.Drawing.Size(75, 22)
        Me.CmdConnect.TabIndex = 21
        Me.CmdConnect.Text = "Connect"
        Me.CmdConnect.UseVisualStyleBackColor = True
        '
        'CmdSave
        '
        Me.CmdSave.Location = New System.Drawing.Point(470, 207)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(73, 22)
        Me.CmdSave.TabIndex = 22
        Me.CmdSave.Text = "&Save"
        Me.CmdSave.UseVisualStyleBackColor = True
        '
        'LblSN
        '
        Me.LblSN.AutoSize = True
        Me.LblSN.Location = New System.Drawing.Point(12, 216)
        Me.LblSN.Name = "LblSN"
        Me.LblSN.Size = New System.Drawing.Size(13, 13)
        Me.LblSN.TabIndex = 43
        Me.LblSN.Text = "0"
        Me.LblSN.Visible = False
        '
        'GrSQL
        '
        Me.GrSQL.Controls.Add(Me.TxtDatabase)
        Me.GrSQL.Controls.Add(Me.TxtPassword)
        Me.GrSQL.Controls.Add(Me.TxtUser)
        Me.GrSQL.Controls.Add(Me.TxtServer)
        Me.GrSQL.Controls.Add(Me.Label8)
        Me.GrSQL.Controls.Add(Me.Label7)
        Me.GrSQL.Controls.Add(Me.Label6)
        Me.GrSQL.Controls.Add(Me.Label5)
        Me.GrSQL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrSQL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GrSQL.Location = New System.Drawing.Point(15, 98)
        Me.GrSQL.Name = "GrSQL"
        Me.GrSQL.Size = New System.Drawing.Size(528, 103)
        Me.GrSQL.TabIndex = 44
        Me.GrSQL.TabStop = False
        Me.GrSQL.Text = "SQL Server Database"
        '
        'TxtDatabase
        '
        Me.TxtDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDatabase.FormattingEnabled = True
        Me.TxtDatabase.Location = New System.Drawing.Point(382, 64)
        Me.TxtDatabase.Name = "TxtDatabase"
        Me.TxtDatabase.Size = New System.Drawing.Size(136, 24)
        Me.TxtDatabase.TabIndex = 50
        '
        'TxtPassword
        '
        Me.TxtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPassword.Location = New System.Drawing.Point(281, 64)
        Me.TxtPassword.Name = "TxtPassword"
        Me.TxtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtPassword.Size = New System.Drawing.Size(95, 24)
        Me.TxtPassword.TabIndex = 49
        '
        'TxtUser
        '
        Me.TxtUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtUser.Location = New System.Drawing.Point(171, 62)
        Me.TxtUser.Name = "TxtUser"
        Me.TxtUser.Size = New System.Drawing.Size(104, 24)
        Me.TxtUser.TabIndex = 48
        '
        'TxtServer
        '
        Me.TxtServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtServer.FormattingEnabled = True
        Me.TxtServer.Location = New System.Drawing.Point(14, 62)
        Me.TxtServer.Name = "TxtServer"
        Me.TxtServer.Size = New System.Drawing.Size(151, 24)
        Me.TxtServer.TabIndex = 47
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(379, 34)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(105, 16)
        Me.Label8.TabIndex = 46
        Me.Label8.Text = "DatabaseName"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(278, 34)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 16)
        Me.Label7.TabIndex = 45
        Me.Label7.Text = "Password"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(168, 34)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 16)
        Me.Label6.TabIndex = 44
        Me.Label6.Text = "UserName"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(11, 34)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 16)
        Me.Label5.TabIndex = 43
        Me.Label5.Text = "ServerName"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'TxtExam
        '
        Me.TxtExam.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtExam.Location = New System.Drawing.Point(113, 198)
        Me.TxtExam.Name = "TxtExam"
        Me.TxtExam.Size = New System.Drawing.Size(104, 24)
        Me.TxtExam.TabIndex = 50
        '
        'LblExam
        '
        Me.LblExam.AutoSize = True
        Me.LblExam.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblExam.Location = New System.Drawing.Point(26, 203)
        Me.LblExam.Name = "LblExam"
        Me.LblExam.Size = New System.Drawing.Size(60, 16)
        Me.LblExam.TabIndex = 49
        Me.LblExam.Text = "ExamNo"
        '
        'DatabaseSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(553, 239)
        Me.Controls.Add(Me.TxtExam)
        Me.Controls.Add(Me.LblExam)
        Me.Controls.Add(Me.GrSQL)
        Me.Controls.Add(Me.LblSN)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.CmdConnect)
        Me.Controls.Add(Me.TxtFooter)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TxtStype)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DatabaseSetting"
        Me.Text = "Database Setting"
        Me.GrSQL.ResumeLayout(False)
        Me.GrSQL.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtStype As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtFooter As System.Windows.Forms.TextBox
    Friend WithEvents CmdConnect As System.Windows.Forms.Button
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents LblSN As System.Windows.Forms.Label
    Friend WithEvents GrSQL As System.Windows.Forms.GroupBox
    Friend WithEvents TxtPassword As System.Windows.Forms.TextBox
    Friend WithEvents TxtUser As System.Windows.Forms.TextBox
    Friend WithEvents TxtServer As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TxtDatabase As System.Windows.Forms.ComboBox
    Friend WithEvents TxtExam As System.Windows.Forms.TextBox
    Friend WithEvents LblExam As System.Windows.Forms.Label
End Class
