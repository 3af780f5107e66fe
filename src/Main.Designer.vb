<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.menuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.settingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.databaseSettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.keyPersonSettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MemberRegistrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.KeyNoticeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserAccountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CustomerInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SMSRechargeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SummaryReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DailyTransactionReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.serviceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.sMSServiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangePasswordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccountStatementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MessageStatementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.helpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.aboutUsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.helpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.registerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrTime = New System.Windows.Forms.Timer(Me.components)
        Me.panel1 = New System.Windows.Forms.Panel()
        Me.LblBalance = New System.Windows.Forms.Label()
        Me.LblCustomer = New System.Windows.Forms.Label()
        Me.LblMessage = New System.Windows.Forms.Label()
        Me.LblInbox = New System.Windows.Forms.Label()
        Me.LbloutBox = New System.Windows.Forms.Label()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.menuStrip1.SuspendLayout()
        Me.panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'menuStrip1
        '
        Me.menuStrip1.AutoSize = False
        Me.menuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.menuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.settingToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.serviceToolStripMenuItem, Me.ReportsToolStripMenuItem, Me.helpToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.menuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.menuStrip1.Name = "menuStrip1"
        Me.menuStrip1.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.menuStrip1.Size = New System.Drawing.Size(633, 39)
        Me.menuStrip1.TabIndex = 2
        Me.menuStrip1.Text = "menuStrip1"
        '
        'settingToolStripMenuItem
        '
        Me.settingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripSeparator1, Me.databaseSettingToolStripMenuItem, Me.toolStripSeparator2, Me.keyPersonSettingToolStripMenuItem, Me.ToolStripMenuItem1, Me.MemberRegistrationToolStripMenuItem, Me.ToolStripMenuItem2, Me.KeyNoticeToolStripMenuItem})
        Me.settingToolStripMenuItem.Image = CType(resources.GetObject("settingToolStripMenuItem.Image"), System.Drawing.Image)
        Me.settingToolStripMenuItem.Name = "settingToolStripMenuItem"
        Me.settingToolStripMenuItem.Size = New System.Drawing.Size(98, 35)
        Me.settingToolStripMenuItem.Text = "Settings"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(221, 6)
        '
        'databaseSettingToolStripMenuItem
        '
        Me.databaseSettingToolStripMenuItem.Image = CType(resources.GetObject("databaseSettingToolStripMenuItem.Image"), System.Drawing.Image)
        Me.databaseSettingToolStripMenuItem.Name = "databaseSettingToolStripMenuItem"
        Me.databaseSettingToolStripMenuItem.Size = New System.Drawing.Size(224, 26)
        Me.databaseSettingToolStripMenuItem.Text = "Database Setting"
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(221, 6)
        '
        'keyPersonSettingToolStripMenuItem
        '
        Me.keyPersonSettingToolStripMenuItem.Image = CType(resources.GetObject("keyPersonSettingToolStripMenuItem.Image"), System.Drawing.Image)
        Me.keyPersonSettingToolStripMenuItem.Name = "keyPersonSettingToolStripMenuItem"
        Me.keyPersonSettingToolStripMenuItem.Size = New System.Drawing.Size(224, 26)
        Me.keyPersonSettingToolStripMenuItem.Text = "Key Person Setting"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(221, 6)
        '
        'MemberRegistrationToolStripMenuItem
        '
        Me.MemberRegistrationToolStripMenuItem.Image = CType(resources.GetObject("MemberRegistrationToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MemberRegistrationToolStripMenuItem.Name = "MemberRegistrationToolStripMenuItem"
        Me.MemberRegistrationToolStripMenuItem.Size = New System.Drawing.Size(224, 26)
        Me.MemberRegistrationToolStripMenuItem.Text = "Member Registration"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(221, 6)
        '
        'KeyNoticeToolStripMenuItem
        '
        Me.KeyNoticeToolStripMenuItem.Name = "KeyNoticeToolStripMenuItem"
        Me.KeyNoticeToolStripMenuItem.Size = New System.Drawing.Size(224, 26)
        Me.KeyNoticeToolStripMenuItem.Text = "Key Notice"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UserAccountToolStripMenuItem, Me.ToolStripMenuItem3, Me.CustomerInformationToolStripMenuItem, Me.SMSRechargeToolStripMenuItem, Me.SummaryReportsToolStripMenuItem, Me.DailyTransactionReportsToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Image = CType(resources.GetObject("ToolsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(81, 35)
        Me.ToolsToolStripMenuItem.Text = "Tools"
        '
        'UserAccountToolStripMenuItem
        '
        Me.UserAccountToolStripMenuItem.Image = CType(resources.GetObject("UserAccountToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UserAccountToolStripMenuItem.Name = "UserAccountToolStripMenuItem"
        Me.UserAccountToolStripMenuItem.Size = New System.Drawing.Size(253, 26)
        Me.UserAccountToolStripMenuItem.Text = "User Account"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(250, 6)
        '
        'CustomerInformationToolStripMenuItem
        '
        Me.CustomerInformationToolStripMenuItem.Image = CType(resources.GetObject("CustomerInformationToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CustomerInformationToolStripMenuItem.Name = "CustomerInformationToolStripMenuItem"
        Me.CustomerInformationToolStripMenuItem.Size = New System.Drawing.Size(253, 26)
        Me.CustomerInformationToolStripMenuItem.Text = "Customer Information"
        '
        'SMSRechargeToolStripMenuItem
        '
        Me.SMSRechargeToolStripMenuItem.Image = CType(resources.GetObject("SMSRechargeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SMSRechargeToolStripMenuItem.Name = "SMSRechargeToolStripMenuItem"
        Me.SMSRechargeToolStripMenuItem.Size = New System.Drawing.Size(253, 26)
        Me.SMSRechargeToolStripMenuItem.Text = "SMS Recharge"
        '
        'SummaryReportsToolStripMenuItem
        '
        Me.SummaryReportsToolStripMenuItem.Image = CType(resources.GetObject("SummaryReportsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SummaryReportsToolStripMenuItem.Name = "SummaryReportsToolStripMenuItem"
        Me.SummaryReportsToolStripMenuItem.Size = New System.Drawing.Size(253, 26)
        Me.SummaryReportsToolStripMenuItem.Text = "Summary Reports"
        '
        'DailyTransactionReportsToolStripMenuItem
        '
        Me.DailyTransactionReportsToolStripMenuItem.Image = CType(resources.GetObject("DailyTransactionReportsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DailyTransactionReportsToolStripMenuItem.Name = "DailyTransactionReportsToolStripMenuItem"
        Me.DailyTransactionReportsToolStripMenuItem.Size = New System.Drawing.Size(253, 26)
        Me.DailyTransactionReportsToolStripMenuItem.Text = "Daily Transaction Reports"
        '
        'serviceToolStripMenuItem
        '
        Me.serviceToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sMSServiceToolStripMenuItem, Me.ChangePasswordToolStripMenuItem})
        Me.serviceToolStripMenuItem.Image = My.Resources.Resources.SMS_service
        Me.serviceToolStripMenuItem.Name = "serviceToolStripMenuItem"
        Me.serviceToolStripMenuItem.Size = New System.Drawing.Size(74, 35)
        Me.serviceToolStripMenuItem.Text = "SMS"
        '
        'sMSServiceToolStripMenuItem
        '
        Me.sMSServiceToolStripMenuItem.Image = CType(resources.GetObject("sMSServiceToolStripMenuItem.Image"), System.Drawing.Image)
        Me.sMSServiceToolStripMenuItem.Name = "sMSServiceToolStripMenuItem"
        Me.sMSServiceToolStripMenuItem.Size = New System.Drawing.Size(200, 26)
        Me.sMSServiceToolStripMenuItem.Text = "SMS Service"
        '
        'ChangePasswordToolStripMenuItem
        '
        Me.ChangePasswordToolStripMenuItem.Image = CType(resources.GetObject("ChangePasswordToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ChangePasswordToolStripMenuItem.Name = "ChangePasswordToolStripMenuItem"
        Me.ChangePasswordToolStripMenuItem.Size = New System.Drawing.Size(200, 26)
        Me.ChangePasswordToolStripMenuItem.Text = "Change Password"
        '
        'ReportsToolStripMenuItem
        '
        Me.ReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AccountStatementToolStripMenuItem, Me.MessageStatementToolStripMenuItem})
        Me.ReportsToolStripMenuItem.Image = CType(resources.GetObject("ReportsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ReportsToolStripMenuItem.Name = "ReportsToolStripMenuItem"
        Me.ReportsToolStripMenuItem.Size = New System.Drawing.Size(96, 35)
        Me.ReportsToolStripMenuItem.Text = "Reports"
        '
        'AccountStatementToolStripMenuItem
        '
        Me.AccountStatementToolStripMenuItem.Image = CType(resources.GetObject("AccountStatementToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AccountStatementToolStripMenuItem.Name = "AccountStatementToolStripMenuItem"
        Me.AccountStatementToolStripMenuItem.Size = New System.Drawing.Size(214, 26)
        Me.AccountStatementToolStripMenuItem.Text = "Account Statement"
        '
        'MessageStatementToolStripMenuItem
        '
        Me.MessageStatementToolStripMenuItem.Image = CType(resources.GetObject("MessageStatementToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MessageStatementToolStripMenuItem.Name = "MessageStatementToolStripMenuItem"
        Me.MessageStatementToolStripMenuItem.Size = New System.Drawing.Size(214, 26)
        Me.MessageStatementToolStripMenuItem.Text = "Message Statement"
        '
        'helpToolStripMenuItem
        '
        Me.helpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.aboutUsToolStripMenuItem, Me.toolStripSeparator3, Me.helpToolStripMenuItem1, Me.ToolStripMenuItem4, Me.registerToolStripMenuItem})
        Me.helpToolStripMenuItem.Image = CType(resources.GetObject("helpToolStripMenuItem.Image"), System.Drawing.Image)
        Me.helpToolStripMenuItem.Name = "helpToolStripMenuItem"
        Me.helpToolStripMenuItem.Size = New System.Drawing.Size(77, 35)
        Me.helpToolStripMenuItem.Text = "Help"
        '
        'aboutUsToolStripMenuItem
        '
        Me.aboutUsToolStripMenuItem.Image = CType(resources.GetObject("aboutUsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.aboutUsToolStripMenuItem.Name = "aboutUsToolStripMenuItem"
        Me.aboutUsToolStripMenuItem.Size = New System.Drawing.Size(145, 26)
        Me.aboutUsToolStripMenuItem.Text = "About Us"
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        Me.toolStripSeparator3.Size = New System.Drawing.Size(142, 6)
        '
        'helpToolStripMenuItem1
        '
        Me.helpToolStripMenuItem1.Image = CType(resources.GetObject("helpToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.helpToolStripMenuItem1.Name = "helpToolStripMenuItem1"
        Me.helpToolStripMenuItem1.Size = New System.Drawing.Size(145, 26)
        Me.helpToolStripMenuItem1.Text = "Help"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(142, 6)
        '
        'registerToolStripMenuItem
        '
        Me.registerToolStripMenuItem.Image = CType(resources.GetObject("registerToolStripMenuItem.Image"), System.Drawing.Image)
        Me.registerToolStripMenuItem.Name = "registerToolStripMenuItem"
        Me.registerToolStripMenuItem.Size = New System.Drawing.Size(145, 26)
        Me.registerToolStripMenuItem.Text = "Register"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Image = CType(resources.GetObject("ExitToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(69, 35)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'tmrTime
        '
        Me.tmrTime.Enabled = True
        Me.tmrTime.Interval = 1000
        '
        'panel1
        '
        Me.panel1.BackgroundImage = CType(resources.GetObject("panel1.BackgroundImage"), System.Drawing.Image)
        Me.panel1.Controls.Add(Me.LblBalance)
        Me.panel1.Controls.Add(Me.LblCustomer)
        Me.panel1.Controls.Add(Me.LblMessage)
        Me.panel1.Controls.Add(Me.LblInbox)
        Me.panel1.Controls.Add(Me.LbloutBox)
        Me.panel1.Controls.Add(Me.lblTime)
        Me.panel1.Location = New System.Drawing.Point(0, 33)
        Me.panel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(633, 384)
        Me.panel1.TabIndex = 3
        '
        'LblBalance
        '
        Me.LblBalance.BackColor = System.Drawing.Color.Transparent
        Me.LblBalance.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBalance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblBalance.Location = New System.Drawing.Point(4, 300)
        Me.LblBalance.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblBalance.Name = "LblBalance"
        Me.LblBalance.Size = New System.Drawing.Size(629, 32)
        Me.LblBalance.TabIndex = 8
        Me.LblBalance.Tag = ""
        Me.LblBalance.Text = "Currant Available Balance (NPR)=0.00"
        Me.LblBalance.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblCustomer
        '
        Me.LblCustomer.BackColor = System.Drawing.Color.Transparent
        Me.LblCustomer.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCustomer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblCustomer.Location = New System.Drawing.Point(-1, 18)
        Me.LblCustomer.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblCustomer.Name = "LblCustomer"
        Me.LblCustomer.Size = New System.Drawing.Size(635, 32)
        Me.LblCustomer.TabIndex = 7
        Me.LblCustomer.Tag = ""
        Me.LblCustomer.Text = "06:12:44"
        Me.LblCustomer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblMessage
        '
        Me.LblMessage.BackColor = System.Drawing.Color.Transparent
        Me.LblMessage.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMessage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblMessage.Location = New System.Drawing.Point(1, 332)
        Me.LblMessage.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblMessage.Name = "LblMessage"
        Me.LblMessage.Size = New System.Drawing.Size(632, 32)
        Me.LblMessage.TabIndex = 3
        Me.LblMessage.Tag = ""
        Me.LblMessage.Text = "06:12:44"
        Me.LblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblInbox
        '
        Me.LblInbox.BackColor = System.Drawing.Color.Transparent
        Me.LblInbox.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblInbox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblInbox.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblInbox.Location = New System.Drawing.Point(16, 180)
        Me.LblInbox.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblInbox.Name = "LblInbox"
        Me.LblInbox.Size = New System.Drawing.Size(177, 30)
        Me.LblInbox.TabIndex = 2
        Me.LblInbox.Tag = ""
        Me.LblInbox.Text = "Inbox (5)"
        Me.LblInbox.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LbloutBox
        '
        Me.LbloutBox.BackColor = System.Drawing.Color.Transparent
        Me.LbloutBox.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbloutBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LbloutBox.Location = New System.Drawing.Point(421, 180)
        Me.LbloutBox.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LbloutBox.Name = "LbloutBox"
        Me.LbloutBox.Size = New System.Drawing.Size(196, 30)
        Me.LbloutBox.TabIndex = 1
        Me.LbloutBox.Tag = ""
        Me.LbloutBox.Text = "Outbox (23)"
        Me.LbloutBox.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTime
        '
        Me.lblTime.BackColor = System.Drawing.Color.Transparent
        Me.lblTime.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTime.ForeColor = System.Drawing.Color.Olive
        Me.lblTime.Location = New System.Drawing.Point(175, 137)
        Me.lblTime.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(287, 30)
        Me.lblTime.TabIndex = 0
        Me.lblTime.Tag = ""
        Me.lblTime.Text = "06:12:44"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(633, 412)
        Me.Controls.Add(Me.menuStrip1)
        Me.Controls.Add(Me.panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SMS Service"
        Me.menuStrip1.ResumeLayout(False)
        Me.menuStrip1.PerformLayout()
        Me.panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents menuStrip1 As System.Windows.Forms.MenuStrip
    Private WithEvents settingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents databaseSettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents keyPersonSettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents serviceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents sMSServiceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents helpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents aboutUsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents helpToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents registerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents LblInbox As System.Windows.Forms.Label
    Private WithEvents tmrTime As System.Windows.Forms.Timer
    Private WithEvents panel1 As System.Windows.Forms.Panel
    Private WithEvents LbloutBox As System.Windows.Forms.Label
    Private WithEvents lblTime As System.Windows.Forms.Label
    Private WithEvents LblMessage As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents LblCustomer As System.Windows.Forms.Label
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserAccountToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CustomerInformationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MemberRegistrationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SMSRechargeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents LblBalance As System.Windows.Forms.Label
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AccountStatementToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MessageStatementToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SummaryReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangePasswordToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DailyTransactionReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KeyNoticeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
