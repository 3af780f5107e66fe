<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SMSStatement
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SMSStatement))
        Me.LstMember = New System.Windows.Forms.ListView()
        Me.LvSN = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LvMobile_Number = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvSMS_Messages = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvStatus = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SMS_OUT = New System.Windows.Forms.RadioButton()
        Me.SMS_IN = New System.Windows.Forms.RadioButton()
        Me.TxtMonthFrom1 = New System.Windows.Forms.ComboBox()
        Me.TxtMonthTo1 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CmdShow = New System.Windows.Forms.Button()
        Me.CmdExport = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtGroup = New System.Windows.Forms.ComboBox()
        Me.TxtMonthFrom = New System.Windows.Forms.DateTimePicker()
        Me.TxtMonthTo = New System.Windows.Forms.DateTimePicker()
        Me.SuspendLayout()
        '
        'LstMember
        '
        Me.LstMember.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LstMember.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.LvSN, Me.lvDate, Me.LvMobile_Number, Me.lvSMS_Messages, Me.lvStatus})
        Me.LstMember.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstMember.FullRowSelect = True
        Me.LstMember.GridLines = True
        Me.LstMember.HideSelection = False
        Me.LstMember.Location = New System.Drawing.Point(12, 69)
        Me.LstMember.Name = "LstMember"
        Me.LstMember.Size = New System.Drawing.Size(867, 422)
        Me.LstMember.TabIndex = 11
        Me.LstMember.UseCompatibleStateImageBehavior = False
        Me.LstMember.View = System.Windows.Forms.View.Details
        '
        'LvSN
        '
        Me.LvSN.Text = "SN"
        Me.LvSN.Width = 80
        '
        'lvDate
        '
        Me.lvDate.Text = "Date/Time"
        Me.lvDate.Width = 180
        '
        'LvMobile_Number
        '
        Me.LvMobile_Number.Text = "Mobile_Number"
        Me.LvMobile_Number.Width = 130
        '
        'lvSMS_Messages
        '
        Me.lvSMS_Messages.Text = "SMS_Message"
        Me.lvSMS_Messages.Width = 400
        '
        'lvStatus
        '
        Me.lvStatus.Text = "Status"
        '
        'SMS_OUT
        '
        Me.SMS_OUT.AutoSize = True
        Me.SMS_OUT.Checked = True
        Me.SMS_OUT.Location = New System.Drawing.Point(12, 12)
        Me.SMS_OUT.Name = "SMS_OUT"
        Me.SMS_OUT.Size = New System.Drawing.Size(77, 17)
        Me.SMS_OUT.TabIndex = 12
        Me.SMS_OUT.TabStop = True
        Me.SMS_OUT.Text = "SMS_OUT"
        Me.SMS_OUT.UseVisualStyleBackColor = True
        '
        'SMS_IN
        '
        Me.SMS_IN.AutoSize = True
        Me.SMS_IN.Location = New System.Drawing.Point(12, 39)
        Me.SMS_IN.Name = "SMS_IN"
        Me.SMS_IN.Size = New System.Drawing.Size(65, 17)
        Me.SMS_IN.TabIndex = 13
        Me.SMS_IN.Text = "SMS_IN"
        Me.SMS_IN.UseVisualStyleBackColor = True
        '
        'TxtMonthFrom1
        '
        Me.TxtMonthFrom1.FormattingEnabled = True
        Me.TxtMonthFrom1.Location = New System.Drawing.Point(652, 12)
        Me.TxtMonthFrom1.Name = "TxtMonthFrom1"
        Me.TxtMonthFrom1.Size = New System.Drawing.Size(106, 21)
        Me.TxtMonthFrom1.TabIndex = 14
        Me.TxtMonthFrom1.Visible = False
        '
        'TxtMonthTo1
        '
        Me.TxtMonthTo1.FormattingEnabled = True
        Me.TxtMonthTo1.Location = New System.Drawing.Point(652, 38)
        Me.TxtMonthTo1.Name = "TxtMonthTo1"
        Me.TxtMonthTo1.Size = New System.Drawing.Size(106, 21)
        Me.TxtMonthTo1.TabIndex = 15
        Me.TxtMonthTo1.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(205, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "From Month"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(205, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "To Month"
        '
        'CmdShow
        '
        Me.CmdShow.Location = New System.Drawing.Point(764, 8)
        Me.CmdShow.Name = "CmdShow"
        Me.CmdShow.Size = New System.Drawing.Size(115, 27)
        Me.CmdShow.TabIndex = 18
        Me.CmdShow.Text = "Show"
        Me.CmdShow.UseVisualStyleBackColor = True
        '
        'CmdExport
        '
        Me.CmdExport.Location = New System.Drawing.Point(764, 34)
        Me.CmdExport.Name = "CmdExport"
        Me.CmdExport.Size = New System.Drawing.Size(115, 27)
        Me.CmdExport.TabIndex = 19
        Me.CmdExport.Text = "Export"
        Me.CmdExport.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(415, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Group by"
        '
        'TxtGroup
        '
        Me.TxtGroup.FormattingEnabled = True
        Me.TxtGroup.Items.AddRange(New Object() {"<All>", "Month", "Mobile_Number", "Days"})
        Me.TxtGroup.Location = New System.Drawing.Point(483, 12)
        Me.TxtGroup.Name = "TxtGroup"
        Me.TxtGroup.Size = New System.Drawing.Size(123, 21)
        Me.TxtGroup.TabIndex = 21
        '
        'TxtMonthFrom
        '
        Me.TxtMonthFrom.CustomFormat = "yyyy-MM-dd"
        Me.TxtMonthFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TxtMonthFrom.Location = New System.Drawing.Point(274, 12)
        Me.TxtMonthFrom.Name = "TxtMonthFrom"
        Me.TxtMonthFrom.Size = New System.Drawing.Size(123, 20)
        Me.TxtMonthFrom.TabIndex = 22
        '
        'TxtMonthTo
        '
        Me.TxtMonthTo.CustomFormat = "yyyy-MM-dd"
        Me.TxtMonthTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TxtMonthTo.Location = New System.Drawing.Point(274, 38)
        Me.TxtMonthTo.Name = "TxtMonthTo"
        Me.TxtMonthTo.Size = New System.Drawing.Size(123, 20)
        Me.TxtMonthTo.TabIndex = 23
        '
        'SMSStatement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(891, 503)
        Me.Controls.Add(Me.TxtMonthTo)
        Me.Controls.Add(Me.TxtMonthFrom)
        Me.Controls.Add(Me.TxtGroup)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CmdExport)
        Me.Controls.Add(Me.CmdShow)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TxtMonthTo1)
        Me.Controls.Add(Me.TxtMonthFrom1)
        Me.Controls.Add(Me.SMS_IN)
        Me.Controls.Add(Me.SMS_OUT)
        Me.Controls.Add(Me.LstMember)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SMSStatement"
        Me.Text = "SMS Statement"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents LstMember As System.Windows.Forms.ListView
    Friend WithEvents LvSN As System.Windows.Forms.ColumnHeader
    Private WithEvents lvDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents LvMobile_Number As System.Windows.Forms.ColumnHeader
    Private WithEvents lvSMS_Messages As System.Windows.Forms.ColumnHeader
    Private WithEvents lvStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents SMS_OUT As System.Windows.Forms.RadioButton
    Friend WithEvents SMS_IN As System.Windows.Forms.RadioButton
    Friend WithEvents TxtMonthFrom1 As System.Windows.Forms.ComboBox
    Friend WithEvents TxtMonthTo1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CmdShow As System.Windows.Forms.Button
    Friend WithEvents CmdExport As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtGroup As System.Windows.Forms.ComboBox
    Friend WithEvents TxtMonthFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents TxtMonthTo As System.Windows.Forms.DateTimePicker
End Class
