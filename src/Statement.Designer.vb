<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Statement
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Statement))
        Me.LstMember = New System.Windows.Forms.ListView()
        Me.LvSN = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LvRemarks = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvSMS_Count = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvDebit = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LvCredit = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LvBalance = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TxtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.CmdExport = New System.Windows.Forms.Button()
        Me.CmdShow = New System.Windows.Forms.Button()
        Me.TxtCustomerID = New System.Windows.Forms.ComboBox()
        Me.LblCustomerID = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LstMember
        '
        Me.LstMember.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LstMember.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.LvSN, Me.lvDate, Me.LvRemarks, Me.lvSMS_Count, Me.lvDebit, Me.LvCredit, Me.LvBalance})
        Me.LstMember.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstMember.FullRowSelect = True
        Me.LstMember.GridLines = True
        Me.LstMember.HideSelection = False
        Me.LstMember.Location = New System.Drawing.Point(12, 46)
        Me.LstMember.Name = "LstMember"
        Me.LstMember.Size = New System.Drawing.Size(867, 422)
        Me.LstMember.TabIndex = 10
        Me.LstMember.UseCompatibleStateImageBehavior = False
        Me.LstMember.View = System.Windows.Forms.View.Details
        '
        'LvSN
        '
        Me.LvSN.Text = "SN"
        '
        'lvDate
        '
        Me.lvDate.Text = "Date"
        Me.lvDate.Width = 100
        '
        'LvRemarks
        '
        Me.LvRemarks.Text = "Remarks"
        Me.LvRemarks.Width = 130
        '
        'lvSMS_Count
        '
        Me.lvSMS_Count.Text = "SMS_Count"
        Me.lvSMS_Count.Width = 100
        '
        'lvDebit
        '
        Me.lvDebit.Text = "Recharge_Rs"
        Me.lvDebit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.lvDebit.Width = 150
        '
        'LvCredit
        '
        Me.LvCredit.Text = "Consumption_Rs"
        Me.LvCredit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LvCredit.Width = 150
        '
        'LvBalance
        '
        Me.LvBalance.Text = "Balance_Rs"
        Me.LvBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LvBalance.Width = 145
        '
        'TxtDateFrom
        '
        Me.TxtDateFrom.Location = New System.Drawing.Point(74, 12)
        Me.TxtDateFrom.Mask = "####/##/##"
        Me.TxtDateFrom.Name = "TxtDateFrom"
        Me.TxtDateFrom.Size = New System.Drawing.Size(96, 20)
        Me.TxtDateFrom.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Date From"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(176, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Date To"
        '
        'TxtDateTo
        '
        Me.TxtDateTo.Location = New System.Drawing.Point(238, 12)
        Me.TxtDateTo.Mask = "####/##/##"
        Me.TxtDateTo.Name = "TxtDateTo"
        Me.TxtDateTo.Size = New System.Drawing.Size(95, 20)
        Me.TxtDateTo.TabIndex = 1
        '
        'CmdExport
        '
        Me.CmdExport.Location = New System.Drawing.Point(754, 12)
        Me.CmdExport.Name = "CmdExport"
        Me.CmdExport.Size = New System.Drawing.Size(125, 25)
        Me.CmdExport.TabIndex = 3
        Me.CmdExport.Text = "Export"
        Me.CmdExport.UseVisualStyleBackColor = True
        '
        'CmdShow
        '
        Me.CmdShow.Location = New System.Drawing.Point(623, 12)
        Me.CmdShow.Name = "CmdShow"
        Me.CmdShow.Size = New System.Drawing.Size(125, 25)
        Me.CmdShow.TabIndex = 2
        Me.CmdShow.Text = "Show"
        Me.CmdShow.UseVisualStyleBackColor = True
        '
        'TxtCustomerID
        '
        Me.TxtCustomerID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TxtCustomerID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCustomerID.FormattingEnabled = True
        Me.TxtCustomerID.Items.AddRange(New Object() {"Automobiles", "CleanMe", "Cooperative", "Transport"})
        Me.TxtCustomerID.Location = New System.Drawing.Point(460, 13)
        Me.TxtCustomerID.Name = "TxtCustomerID"
        Me.TxtCustomerID.Size = New System.Drawing.Size(119, 24)
        Me.TxtCustomerID.TabIndex = 26
        '
        'LblCustomerID
        '
        Me.LblCustomerID.AutoSize = True
        Me.LblCustomerID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCustomerID.Location = New System.Drawing.Point(355, 16)
        Me.LblCustomerID.Name = "LblCustomerID"
        Me.LblCustomerID.Size = New System.Drawing.Size(85, 16)
        Me.LblCustomerID.TabIndex = 27
        Me.LblCustomerID.Text = "Customer_ID"
        '
        'Statement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(891, 480)
        Me.Controls.Add(Me.TxtCustomerID)
        Me.Controls.Add(Me.LblCustomerID)
        Me.Controls.Add(Me.CmdShow)
        Me.Controls.Add(Me.CmdExport)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TxtDateTo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TxtDateFrom)
        Me.Controls.Add(Me.LstMember)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Statement"
        Me.Text = "Customer Statement"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents LstMember As System.Windows.Forms.ListView
    Friend WithEvents LvSN As System.Windows.Forms.ColumnHeader
    Private WithEvents lvDate As System.Windows.Forms.ColumnHeader
    Private WithEvents lvSMS_Count As System.Windows.Forms.ColumnHeader
    Private WithEvents lvDebit As System.Windows.Forms.ColumnHeader
    Friend WithEvents LvCredit As System.Windows.Forms.ColumnHeader
    Friend WithEvents LvBalance As System.Windows.Forms.ColumnHeader
    Friend WithEvents LvRemarks As System.Windows.Forms.ColumnHeader
    Friend WithEvents TxtDateFrom As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtDateTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents CmdExport As Button
    Friend WithEvents CmdShow As Button
    Friend WithEvents TxtCustomerID As ComboBox
    Friend WithEvents LblCustomerID As Label
End Class
