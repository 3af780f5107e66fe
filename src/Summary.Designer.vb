<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Summary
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Summary))
        Me.LstMember = New System.Windows.Forms.ListView()
        Me.LvID = New System.Windows.Forms.ColumnHeader()
        Me.lvCustomer = New System.Windows.Forms.ColumnHeader()
        Me.LvMobile_Number = New System.Windows.Forms.ColumnHeader()
        Me.LvPreBalance = New System.Windows.Forms.ColumnHeader()
        Me.lvSMS_Count = New System.Windows.Forms.ColumnHeader()
        Me.LvCredit = New System.Windows.Forms.ColumnHeader()
        Me.LvBalance = New System.Windows.Forms.ColumnHeader()
        Me.LvStatus = New System.Windows.Forms.ColumnHeader()
        Me.CmdShow = New System.Windows.Forms.Button()
        Me.CmdExport = New System.Windows.Forms.Button()
        Me.TxtSearch = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LstMember
        '
        Me.LstMember.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LstMember.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.LvID, Me.lvCustomer, Me.LvMobile_Number, Me.LvPreBalance, Me.lvSMS_Count, Me.LvCredit, Me.LvBalance, Me.LvStatus})
        Me.LstMember.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstMember.FullRowSelect = True
        Me.LstMember.GridLines = True
        Me.LstMember.HideSelection = False
        Me.LstMember.Location = New System.Drawing.Point(16, 54)
        Me.LstMember.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LstMember.Name = "LstMember"
        Me.LstMember.Size = New System.Drawing.Size(1431, 569)
        Me.LstMember.TabIndex = 11
        Me.LstMember.UseCompatibleStateImageBehavior = False
        Me.LstMember.View = System.Windows.Forms.View.Details
        '
        'LvID
        '
        Me.LvID.Text = "ID"
        '
        'lvCustomer
        '
        Me.lvCustomer.Text = "Customer Name"
        Me.lvCustomer.Width = 330
        '
        'LvMobile_Number
        '
        Me.LvMobile_Number.Text = "Mobile_Number"
        Me.LvMobile_Number.Width = 120
        '
        'LvPreBalance
        '
        Me.LvPreBalance.Text = "Recharge Rs"
        Me.LvPreBalance.Width = 130
        '
        'lvSMS_Count
        '
        Me.lvSMS_Count.Text = "SMS Unit"
        '
        'LvCredit
        '
        Me.LvCredit.Text = "Consumption_Rs"
        Me.LvCredit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LvCredit.Width = 130
        '
        'LvBalance
        '
        Me.LvBalance.Text = "Balance_Rs"
        Me.LvBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LvBalance.Width = 130
        '
        'LvStatus
        '
        Me.LvStatus.Text = "Status"
        Me.LvStatus.Width = 90
        '
        'CmdShow
        '
        Me.CmdShow.Location = New System.Drawing.Point(1271, 15)
        Me.CmdShow.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CmdShow.Name = "CmdShow"
        Me.CmdShow.Size = New System.Drawing.Size(177, 30)
        Me.CmdShow.TabIndex = 12
        Me.CmdShow.Text = "Show"
        Me.CmdShow.UseVisualStyleBackColor = True
        '
        'CmdExport
        '
        Me.CmdExport.Location = New System.Drawing.Point(16, 15)
        Me.CmdExport.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CmdExport.Name = "CmdExport"
        Me.CmdExport.Size = New System.Drawing.Size(177, 30)
        Me.CmdExport.TabIndex = 13
        Me.CmdExport.Text = "Export"
        Me.CmdExport.UseVisualStyleBackColor = True
        '
        'TxtSearch
        '
        Me.TxtSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSearch.Location = New System.Drawing.Point(339, 15)
        Me.TxtSearch.Name = "TxtSearch"
        Me.TxtSearch.Size = New System.Drawing.Size(175, 28)
        Me.TxtSearch.TabIndex = 14
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(263, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 24)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Search"
        '
        'Summary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1464, 639)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TxtSearch)
        Me.Controls.Add(Me.CmdExport)
        Me.Controls.Add(Me.CmdShow)
        Me.Controls.Add(Me.LstMember)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.Name = "Summary"
        Me.Text = "Balance Summary"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents LstMember As System.Windows.Forms.ListView
    Friend WithEvents LvID As System.Windows.Forms.ColumnHeader
    Private WithEvents lvCustomer As System.Windows.Forms.ColumnHeader
    Friend WithEvents LvPreBalance As System.Windows.Forms.ColumnHeader
    Private WithEvents lvSMS_Count As System.Windows.Forms.ColumnHeader
    Friend WithEvents LvCredit As System.Windows.Forms.ColumnHeader
    Friend WithEvents LvBalance As System.Windows.Forms.ColumnHeader
    Friend WithEvents CmdShow As System.Windows.Forms.Button
    Friend WithEvents CmdExport As System.Windows.Forms.Button
    Friend WithEvents LvMobile_Number As System.Windows.Forms.ColumnHeader
    Friend WithEvents LvStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtSearch As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
