<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomerInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomerInfo))
        Me.Label6 = New System.Windows.Forms.Label
        Me.TxtMMobile = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TxtMAddress = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TxtMName = New System.Windows.Forms.TextBox
        Me.CmdDelete = New System.Windows.Forms.Button
        Me.CmdEdit = New System.Windows.Forms.Button
        Me.CmdAdd = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.LblCustomerID = New System.Windows.Forms.Label
        Me.LstMember = New System.Windows.Forms.ListView
        Me.LvSN = New System.Windows.Forms.ColumnHeader
        Me.lvName = New System.Windows.Forms.ColumnHeader
        Me.lvAddress = New System.Windows.Forms.ColumnHeader
        Me.LvPhone = New System.Windows.Forms.ColumnHeader
        Me.lvMobile = New System.Windows.Forms.ColumnHeader
        Me.Label2 = New System.Windows.Forms.Label
        Me.TxtPhone = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TxtSearch = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Txtpersms = New System.Windows.Forms.TextBox
        Me.ChDisable = New System.Windows.Forms.CheckBox
        Me.LvPerSMS = New System.Windows.Forms.ColumnHeader
        Me.LvDisable = New System.Windows.Forms.ColumnHeader
        Me.SuspendLayout()
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(423, 77)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 16)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "Mobile No"
        '
        'TxtMMobile
        '
        Me.TxtMMobile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMMobile.Location = New System.Drawing.Point(539, 77)
        Me.TxtMMobile.MaxLength = 10
        Me.TxtMMobile.Name = "TxtMMobile"
        Me.TxtMMobile.Size = New System.Drawing.Size(192, 22)
        Me.TxtMMobile.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(423, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 16)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Address"
        '
        'TxtMAddress
        '
        Me.TxtMAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMAddress.Location = New System.Drawing.Point(539, 49)
        Me.TxtMAddress.MaxLength = 80
        Me.TxtMAddress.Name = "TxtMAddress"
        Me.TxtMAddress.Size = New System.Drawing.Size(192, 22)
        Me.TxtMAddress.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 16)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "Name"
        '
        'TxtMName
        '
        Me.TxtMName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMName.Location = New System.Drawing.Point(95, 49)
        Me.TxtMName.MaxLength = 100
        Me.TxtMName.Name = "TxtMName"
        Me.TxtMName.Size = New System.Drawing.Size(276, 22)
        Me.TxtMName.TabIndex = 0
        '
        'CmdDelete
        '
        Me.CmdDelete.Enabled = False
        Me.CmdDelete.Location = New System.Drawing.Point(668, 134)
        Me.CmdDelete.Name = "CmdDelete"
        Me.CmdDelete.Size = New System.Drawing.Size(63, 26)
        Me.CmdDelete.TabIndex = 5
        Me.CmdDelete.Text = "Delete"
        Me.CmdDelete.UseVisualStyleBackColor = True
        '
        'CmdEdit
        '
        Me.CmdEdit.Enabled = False
        Me.CmdEdit.Location = New System.Drawing.Point(602, 134)
        Me.CmdEdit.Name = "CmdEdit"
        Me.CmdEdit.Size = New System.Drawing.Size(60, 26)
        Me.CmdEdit.TabIndex = 6
        Me.CmdEdit.Text = "Edit"
        Me.CmdEdit.UseVisualStyleBackColor = True
        '
        'CmdAdd
        '
        Me.CmdAdd.Location = New System.Drawing.Point(540, 134)
        Me.CmdAdd.Name = "CmdAdd"
        Me.CmdAdd.Size = New System.Drawing.Size(56, 26)
        Me.CmdAdd.TabIndex = 7
        Me.CmdAdd.Text = "Add"
        Me.CmdAdd.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(385, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(140, 16)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "NEW CUSTOMER_ID"
        '
        'LblCustomerID
        '
        Me.LblCustomerID.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblCustomerID.AutoSize = True
        Me.LblCustomerID.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCustomerID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblCustomerID.Location = New System.Drawing.Point(704, 15)
        Me.LblCustomerID.Name = "LblCustomerID"
        Me.LblCustomerID.Size = New System.Drawing.Size(35, 18)
        Me.LblCustomerID.TabIndex = 37
        Me.LblCustomerID.Text = "000"
        Me.LblCustomerID.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LstMember
        '
        Me.LstMember.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.LvSN, Me.lvName, Me.lvAddress, Me.LvPhone, Me.lvMobile, Me.LvPerSMS, Me.LvDisable})
        Me.LstMember.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstMember.FullRowSelect = True
        Me.LstMember.GridLines = True
        Me.LstMember.HideSelection = False
        Me.LstMember.Location = New System.Drawing.Point(11, 175)
        Me.LstMember.Name = "LstMember"
        Me.LstMember.Size = New System.Drawing.Size(720, 200)
        Me.LstMember.TabIndex = 7
        Me.LstMember.UseCompatibleStateImageBehavior = False
        Me.LstMember.View = System.Windows.Forms.View.Details
        '
        'LvSN
        '
        Me.LvSN.Text = "ID"
        Me.LvSN.Width = 40
        '
        'lvName
        '
        Me.lvName.Text = "Name"
        Me.lvName.Width = 210
        '
        'lvAddress
        '
        Me.lvAddress.Text = "Address"
        Me.lvAddress.Width = 128
        '
        'LvPhone
        '
        Me.LvPhone.DisplayIndex = 4
        Me.LvPhone.Text = "Phone"
        Me.LvPhone.Width = 100
        '
        'lvMobile
        '
        Me.lvMobile.DisplayIndex = 3
        Me.lvMobile.Text = "Mobile"
        Me.lvMobile.Width = 100
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 77)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 16)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Phone"
        '
        'TxtPhone
        '
        Me.TxtPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPhone.Location = New System.Drawing.Point(95, 77)
        Me.TxtPhone.MaxLength = 30
        Me.TxtPhone.Name = "TxtPhone"
        Me.TxtPhone.Size = New System.Drawing.Size(276, 22)
        Me.TxtPhone.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(357, 396)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 16)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "Search"
        '
        'TxtSearch
        '
        Me.TxtSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSearch.Location = New System.Drawing.Point(426, 393)
        Me.TxtSearch.MaxLength = 49
        Me.TxtSearch.Name = "TxtSearch"
        Me.TxtSearch.Size = New System.Drawing.Size(305, 22)
        Me.TxtSearch.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 106)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(77, 16)
        Me.Label7.TabIndex = 44
        Me.Label7.Text = "Per sms Rs"
        '
        'Txtpersms
        '
        Me.Txtpersms.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txtpersms.Location = New System.Drawing.Point(95, 106)
        Me.Txtpersms.Name = "Txtpersms"
        Me.Txtpersms.Size = New System.Drawing.Size(115, 22)
        Me.Txtpersms.TabIndex = 4
        '
        'ChDisable
        '
        Me.ChDisable.AutoSize = True
        Me.ChDisable.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChDisable.Location = New System.Drawing.Point(227, 108)
        Me.ChDisable.Name = "ChDisable"
        Me.ChDisable.Size = New System.Drawing.Size(144, 20)
        Me.ChDisable.TabIndex = 45
        Me.ChDisable.Text = "Account is disabled"
        Me.ChDisable.UseVisualStyleBackColor = True
        '
        'LvPerSMS
        '
        Me.LvPerSMS.Text = "Rate"
        Me.LvPerSMS.Width = 50
        '
        'LvDisable
        '
        Me.LvDisable.Text = "Status"
        Me.LvDisable.Width = 70
        '
        'CustomerInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(744, 427)
        Me.Controls.Add(Me.ChDisable)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Txtpersms)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TxtSearch)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TxtPhone)
        Me.Controls.Add(Me.LstMember)
        Me.Controls.Add(Me.LblCustomerID)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CmdDelete)
        Me.Controls.Add(Me.CmdEdit)
        Me.Controls.Add(Me.CmdAdd)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TxtMMobile)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TxtMAddress)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TxtMName)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CustomerInfo"
        Me.Text = "CUSTOMER REGISTRATION"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtMMobile As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtMAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtMName As System.Windows.Forms.TextBox
    Friend WithEvents CmdDelete As System.Windows.Forms.Button
    Friend WithEvents CmdEdit As System.Windows.Forms.Button
    Friend WithEvents CmdAdd As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LblCustomerID As System.Windows.Forms.Label
    Private WithEvents LstMember As System.Windows.Forms.ListView
    Friend WithEvents LvSN As System.Windows.Forms.ColumnHeader
    Private WithEvents lvName As System.Windows.Forms.ColumnHeader
    Private WithEvents lvAddress As System.Windows.Forms.ColumnHeader
    Private WithEvents lvMobile As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtSearch As System.Windows.Forms.TextBox
    Friend WithEvents LvPhone As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Txtpersms As System.Windows.Forms.TextBox
    Friend WithEvents ChDisable As System.Windows.Forms.CheckBox
    Friend WithEvents LvPerSMS As System.Windows.Forms.ColumnHeader
    Friend WithEvents LvDisable As System.Windows.Forms.ColumnHeader
End Class
