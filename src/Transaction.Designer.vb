<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Transaction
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Transaction))
        Me.TxtDate = New System.Windows.Forms.MaskedTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtConsumed = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtConsumedRS = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtCustomerID = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtCurrentBal = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtAddRs = New System.Windows.Forms.TextBox()
        Me.CmdSave = New System.Windows.Forms.Button()
        Me.LstMember = New System.Windows.Forms.ListView()
        Me.LvSN = New System.Windows.Forms.ColumnHeader()
        Me.lvDate = New System.Windows.Forms.ColumnHeader()
        Me.lvSMS_Count = New System.Windows.Forms.ColumnHeader()
        Me.lvDebit = New System.Windows.Forms.ColumnHeader()
        Me.LvCredit = New System.Windows.Forms.ColumnHeader()
        Me.LvBalance = New System.Windows.Forms.ColumnHeader()
        Me.LvRemarks = New System.Windows.Forms.ColumnHeader()
        Me.CmdAdd = New System.Windows.Forms.Button()
        Me.TxtRemarks = New System.Windows.Forms.TextBox()
        Me.Remarks = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxtCustomer = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'TxtDate
        '
        Me.TxtDate.Enabled = False
        Me.TxtDate.Location = New System.Drawing.Point(124, 17)
        Me.TxtDate.Mask = "####/##/##"
        Me.TxtDate.Name = "TxtDate"
        Me.TxtDate.Size = New System.Drawing.Size(105, 20)
        Me.TxtDate.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 16)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "CURRENT DATE"
        '
        'TxtConsumed
        '
        Me.TxtConsumed.Enabled = False
        Me.TxtConsumed.Location = New System.Drawing.Point(6, 107)
        Me.TxtConsumed.Name = "TxtConsumed"
        Me.TxtConsumed.Size = New System.Drawing.Size(112, 20)
        Me.TxtConsumed.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(105, 16)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "SMS Consumed"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(121, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 16)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Consumed Rs"
        '
        'TxtConsumedRS
        '
        Me.TxtConsumedRS.Enabled = False
        Me.TxtConsumedRS.Location = New System.Drawing.Point(124, 107)
        Me.TxtConsumedRS.Name = "TxtConsumedRS"
        Me.TxtConsumedRS.Size = New System.Drawing.Size(112, 20)
        Me.TxtConsumedRS.TabIndex = 3
        Me.TxtConsumedRS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(350, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(160, 16)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "SELECT CUSTOMER_ID"
        '
        'TxtCustomerID
        '
        Me.TxtCustomerID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TxtCustomerID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCustomerID.FormattingEnabled = True
        Me.TxtCustomerID.Items.AddRange(New Object() {"Automobiles", "CleanMe", "Cooperative", "Transport"})
        Me.TxtCustomerID.Location = New System.Drawing.Point(516, 18)
        Me.TxtCustomerID.Name = "TxtCustomerID"
        Me.TxtCustomerID.Size = New System.Drawing.Size(119, 24)
        Me.TxtCustomerID.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(239, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(103, 16)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "Current Balance"
        '
        'TxtCurrentBal
        '
        Me.TxtCurrentBal.Enabled = False
        Me.TxtCurrentBal.Location = New System.Drawing.Point(242, 107)
        Me.TxtCurrentBal.Name = "TxtCurrentBal"
        Me.TxtCurrentBal.Size = New System.Drawing.Size(112, 20)
        Me.TxtCurrentBal.TabIndex = 4
        Me.TxtCurrentBal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(357, 87)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(86, 16)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "Add Balance"
        '
        'TxtAddRs
        '
        Me.TxtAddRs.Location = New System.Drawing.Point(360, 107)
        Me.TxtAddRs.Name = "TxtAddRs"
        Me.TxtAddRs.Size = New System.Drawing.Size(112, 20)
        Me.TxtAddRs.TabIndex = 5
        Me.TxtAddRs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CmdSave
        '
        Me.CmdSave.Enabled = False
        Me.CmdSave.Location = New System.Drawing.Point(561, 107)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(73, 46)
        Me.CmdSave.TabIndex = 7
        Me.CmdSave.Text = "Save"
        Me.CmdSave.UseVisualStyleBackColor = True
        '
        'LstMember
        '
        Me.LstMember.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.LvSN, Me.lvDate, Me.lvSMS_Count, Me.lvDebit, Me.LvCredit, Me.LvBalance, Me.LvRemarks})
        Me.LstMember.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstMember.FullRowSelect = True
        Me.LstMember.GridLines = True
        Me.LstMember.HideSelection = False
        Me.LstMember.Location = New System.Drawing.Point(6, 169)
        Me.LstMember.Name = "LstMember"
        Me.LstMember.Size = New System.Drawing.Size(628, 234)
        Me.LstMember.TabIndex = 9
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
        Me.lvDate.Width = 90
        '
        'lvSMS_Count
        '
        Me.lvSMS_Count.Text = "Count"
        '
        'lvDebit
        '
        Me.lvDebit.Text = "Debit"
        Me.lvDebit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.lvDebit.Width = 100
        '
        'LvCredit
        '
        Me.LvCredit.Text = "Credit"
        Me.LvCredit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LvCredit.Width = 100
        '
        'LvBalance
        '
        Me.LvBalance.Text = "Balance"
        Me.LvBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LvBalance.Width = 100
        '
        'LvRemarks
        '
        Me.LvRemarks.Text = "Remarks"
        Me.LvRemarks.Width = 94
        '
        'CmdAdd
        '
        Me.CmdAdd.Enabled = False
        Me.CmdAdd.Location = New System.Drawing.Point(482, 107)
        Me.CmdAdd.Name = "CmdAdd"
        Me.CmdAdd.Size = New System.Drawing.Size(73, 46)
        Me.CmdAdd.TabIndex = 8
        Me.CmdAdd.Text = "Add"
        Me.CmdAdd.UseVisualStyleBackColor = True
        '
        'TxtRemarks
        '
        Me.TxtRemarks.Location = New System.Drawing.Point(124, 133)
        Me.TxtRemarks.Name = "TxtRemarks"
        Me.TxtRemarks.Size = New System.Drawing.Size(348, 20)
        Me.TxtRemarks.TabIndex = 6
        '
        'Remarks
        '
        Me.Remarks.AutoSize = True
        Me.Remarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Remarks.Location = New System.Drawing.Point(3, 134)
        Me.Remarks.Name = "Remarks"
        Me.Remarks.Size = New System.Drawing.Size(63, 16)
        Me.Remarks.TabIndex = 32
        Me.Remarks.Text = "Remarks"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(3, 53)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(105, 16)
        Me.Label7.TabIndex = 34
        Me.Label7.Text = "Customer Name"
        '
        'TxtCustomer
        '
        Me.TxtCustomer.Location = New System.Drawing.Point(124, 52)
        Me.TxtCustomer.Name = "TxtCustomer"
        Me.TxtCustomer.Size = New System.Drawing.Size(510, 20)
        Me.TxtCustomer.TabIndex = 33
        '
        'Transaction
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 411)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TxtCustomer)
        Me.Controls.Add(Me.Remarks)
        Me.Controls.Add(Me.TxtRemarks)
        Me.Controls.Add(Me.CmdAdd)
        Me.Controls.Add(Me.LstMember)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TxtAddRs)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TxtCurrentBal)
        Me.Controls.Add(Me.TxtCustomerID)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TxtConsumedRS)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TxtConsumed)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TxtDate)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Transaction"
        Me.Text = "SMS Recharge"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtConsumed As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtConsumedRS As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtCustomerID As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtCurrentBal As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtAddRs As System.Windows.Forms.TextBox
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Private WithEvents LstMember As System.Windows.Forms.ListView
    Friend WithEvents LvSN As System.Windows.Forms.ColumnHeader
    Private WithEvents lvDate As System.Windows.Forms.ColumnHeader
    Private WithEvents lvSMS_Count As System.Windows.Forms.ColumnHeader
    Private WithEvents lvDebit As System.Windows.Forms.ColumnHeader
    Friend WithEvents LvCredit As System.Windows.Forms.ColumnHeader
    Friend WithEvents LvBalance As System.Windows.Forms.ColumnHeader
    Friend WithEvents LvRemarks As System.Windows.Forms.ColumnHeader
    Friend WithEvents CmdAdd As System.Windows.Forms.Button
    Friend WithEvents TxtRemarks As System.Windows.Forms.TextBox
    Friend WithEvents Remarks As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TxtCustomer As System.Windows.Forms.TextBox
End Class
