<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KeyPerson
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(KeyPerson))
        Me.LstMember = New System.Windows.Forms.ListView()
        Me.LvSN = New System.Windows.Forms.ColumnHeader()
        Me.lvName = New System.Windows.Forms.ColumnHeader()
        Me.lvAddress = New System.Windows.Forms.ColumnHeader()
        Me.lvMobile = New System.Windows.Forms.ColumnHeader()
        Me.LvNoti = New System.Windows.Forms.ColumnHeader()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxtSearch = New System.Windows.Forms.TextBox()
        Me.CmdMDelete = New System.Windows.Forms.Button()
        Me.CmdMEdit = New System.Windows.Forms.Button()
        Me.CmdMAdd = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtMMobile = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtMAddress = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtMName = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'LstMember
        '
        Me.LstMember.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.LvSN, Me.lvName, Me.lvAddress, Me.lvMobile, Me.LvNoti})
        Me.LstMember.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstMember.FullRowSelect = True
        Me.LstMember.GridLines = True
        Me.LstMember.HideSelection = False
        Me.LstMember.Location = New System.Drawing.Point(12, 104)
        Me.LstMember.Name = "LstMember"
        Me.LstMember.Size = New System.Drawing.Size(524, 189)
        Me.LstMember.TabIndex = 32
        Me.LstMember.UseCompatibleStateImageBehavior = False
        Me.LstMember.View = System.Windows.Forms.View.Details
        '
        'LvSN
        '
        Me.LvSN.Text = "SN"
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
        'lvMobile
        '
        Me.lvMobile.Text = "Mobile Number"
        Me.lvMobile.Width = 100
        '
        'LvNoti
        '
        Me.LvNoti.Text = "Notification"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 305)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(54, 16)
        Me.Label7.TabIndex = 31
        Me.Label7.Text = "Search:"
        '
        'TxtSearch
        '
        Me.TxtSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSearch.Location = New System.Drawing.Point(72, 304)
        Me.TxtSearch.Name = "TxtSearch"
        Me.TxtSearch.Size = New System.Drawing.Size(222, 22)
        Me.TxtSearch.TabIndex = 30
        '
        'CmdMDelete
        '
        Me.CmdMDelete.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdMDelete.Enabled = False
        Me.CmdMDelete.Location = New System.Drawing.Point(466, 300)
        Me.CmdMDelete.Name = "CmdMDelete"
        Me.CmdMDelete.Size = New System.Drawing.Size(70, 26)
        Me.CmdMDelete.TabIndex = 29
        Me.CmdMDelete.Text = "&Delete"
        Me.CmdMDelete.UseVisualStyleBackColor = True
        '
        'CmdMEdit
        '
        Me.CmdMEdit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdMEdit.Enabled = False
        Me.CmdMEdit.Location = New System.Drawing.Point(390, 300)
        Me.CmdMEdit.Name = "CmdMEdit"
        Me.CmdMEdit.Size = New System.Drawing.Size(70, 26)
        Me.CmdMEdit.TabIndex = 28
        Me.CmdMEdit.Text = "&Edit"
        Me.CmdMEdit.UseVisualStyleBackColor = True
        '
        'CmdMAdd
        '
        Me.CmdMAdd.Location = New System.Drawing.Point(317, 300)
        Me.CmdMAdd.Name = "CmdMAdd"
        Me.CmdMAdd.Size = New System.Drawing.Size(67, 26)
        Me.CmdMAdd.TabIndex = 27
        Me.CmdMAdd.Text = "&Add"
        Me.CmdMAdd.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(302, 53)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 16)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "Mobile No"
        '
        'TxtMMobile
        '
        Me.TxtMMobile.Enabled = False
        Me.TxtMMobile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMMobile.Location = New System.Drawing.Point(390, 47)
        Me.TxtMMobile.MaxLength = 10
        Me.TxtMMobile.Name = "TxtMMobile"
        Me.TxtMMobile.Size = New System.Drawing.Size(146, 22)
        Me.TxtMMobile.TabIndex = 25
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(9, 47)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 16)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Address"
        '
        'TxtMAddress
        '
        Me.TxtMAddress.Enabled = False
        Me.TxtMAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMAddress.Location = New System.Drawing.Point(116, 47)
        Me.TxtMAddress.MaxLength = 49
        Me.TxtMAddress.Name = "TxtMAddress"
        Me.TxtMAddress.Size = New System.Drawing.Size(178, 22)
        Me.TxtMAddress.TabIndex = 23
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 16)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Name"
        '
        'TxtMName
        '
        Me.TxtMName.Enabled = False
        Me.TxtMName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMName.Location = New System.Drawing.Point(116, 16)
        Me.TxtMName.MaxLength = 49
        Me.TxtMName.Name = "TxtMName"
        Me.TxtMName.Size = New System.Drawing.Size(420, 22)
        Me.TxtMName.TabIndex = 21
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(390, 75)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(147, 17)
        Me.CheckBox1.TabIndex = 33
        Me.CheckBox1.Text = "Send Regular Notification"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'KeyPerson
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(548, 336)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.LstMember)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TxtSearch)
        Me.Controls.Add(Me.CmdMDelete)
        Me.Controls.Add(Me.CmdMEdit)
        Me.Controls.Add(Me.CmdMAdd)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TxtMMobile)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TxtMAddress)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TxtMName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "KeyPerson"
        Me.Text = "Key Person Setting"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents LstMember As System.Windows.Forms.ListView
    Friend WithEvents LvSN As System.Windows.Forms.ColumnHeader
    Private WithEvents lvName As System.Windows.Forms.ColumnHeader
    Private WithEvents lvAddress As System.Windows.Forms.ColumnHeader
    Private WithEvents lvMobile As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TxtSearch As System.Windows.Forms.TextBox
    Friend WithEvents CmdMDelete As System.Windows.Forms.Button
    Friend WithEvents CmdMEdit As System.Windows.Forms.Button
    Friend WithEvents CmdMAdd As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtMMobile As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtMAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtMName As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents LvNoti As System.Windows.Forms.ColumnHeader

End Class
