<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Registration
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Registration))
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.TxtCategory = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CmdAdd = New System.Windows.Forms.Button()
        Me.CmdEdit = New System.Windows.Forms.Button()
        Me.CmdDelete = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtMName = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtMAddress = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtMMobile = New System.Windows.Forms.TextBox()
        Me.CmdMDelete = New System.Windows.Forms.Button()
        Me.CmdMEdit = New System.Windows.Forms.Button()
        Me.CmdMAdd = New System.Windows.Forms.Button()
        Me.TxtSearch = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LstMember = New System.Windows.Forms.ListView()
        Me.LvSN = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvAddress = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvMobile = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SuspendLayout()
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 16
        Me.ListBox1.Location = New System.Drawing.Point(12, 26)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(282, 116)
        Me.ListBox1.TabIndex = 0
        '
        'TxtCategory
        '
        Me.TxtCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCategory.Location = New System.Drawing.Point(305, 38)
        Me.TxtCategory.MaxLength = 30
        Me.TxtCategory.Name = "TxtCategory"
        Me.TxtCategory.Size = New System.Drawing.Size(231, 22)
        Me.TxtCategory.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(302, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Group Name"
        '
        'CmdAdd
        '
        Me.CmdAdd.Location = New System.Drawing.Point(305, 116)
        Me.CmdAdd.Name = "CmdAdd"
        Me.CmdAdd.Size = New System.Drawing.Size(67, 26)
        Me.CmdAdd.TabIndex = 3
        Me.CmdAdd.Text = "Add"
        Me.CmdAdd.UseVisualStyleBackColor = True
        '
        'CmdEdit
        '
        Me.CmdEdit.Enabled = False
        Me.CmdEdit.Location = New System.Drawing.Point(378, 116)
        Me.CmdEdit.Name = "CmdEdit"
        Me.CmdEdit.Size = New System.Drawing.Size(72, 26)
        Me.CmdEdit.TabIndex = 4
        Me.CmdEdit.Text = "Edit"
        Me.CmdEdit.UseVisualStyleBackColor = True
        '
        'CmdDelete
        '
        Me.CmdDelete.Enabled = False
        Me.CmdDelete.Location = New System.Drawing.Point(456, 116)
        Me.CmdDelete.Name = "CmdDelete"
        Me.CmdDelete.Size = New System.Drawing.Size(80, 26)
        Me.CmdDelete.TabIndex = 5
        Me.CmdDelete.Text = "Delete"
        Me.CmdDelete.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "SMS Group List"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 163)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 16)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Name"
        '
        'TxtMName
        '
        Me.TxtMName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMName.Location = New System.Drawing.Point(116, 163)
        Me.TxtMName.MaxLength = 60
        Me.TxtMName.Name = "TxtMName"
        Me.TxtMName.Size = New System.Drawing.Size(420, 22)
        Me.TxtMName.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(9, 194)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 16)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Address"
        '
        'TxtMAddress
        '
        Me.TxtMAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMAddress.Location = New System.Drawing.Point(116, 194)
        Me.TxtMAddress.MaxLength = 30
        Me.TxtMAddress.Name = "TxtMAddress"
        Me.TxtMAddress.Size = New System.Drawing.Size(178, 22)
        Me.TxtMAddress.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(302, 200)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 16)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Mobile No"
        '
        'TxtMMobile
        '
        Me.TxtMMobile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMMobile.Location = New System.Drawing.Point(390, 194)
        Me.TxtMMobile.MaxLength = 10
        Me.TxtMMobile.Name = "TxtMMobile"
        Me.TxtMMobile.Size = New System.Drawing.Size(146, 22)
        Me.TxtMMobile.TabIndex = 13
        '
        'CmdMDelete
        '
        Me.CmdMDelete.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdMDelete.Enabled = False
        Me.CmdMDelete.Location = New System.Drawing.Point(466, 434)
        Me.CmdMDelete.Name = "CmdMDelete"
        Me.CmdMDelete.Size = New System.Drawing.Size(70, 26)
        Me.CmdMDelete.TabIndex = 17
        Me.CmdMDelete.Text = "&Delete"
        Me.CmdMDelete.UseVisualStyleBackColor = True
        '
        'CmdMEdit
        '
        Me.CmdMEdit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdMEdit.Enabled = False
        Me.CmdMEdit.Location = New System.Drawing.Point(390, 434)
        Me.CmdMEdit.Name = "CmdMEdit"
        Me.CmdMEdit.Size = New System.Drawing.Size(70, 26)
        Me.CmdMEdit.TabIndex = 16
        Me.CmdMEdit.Text = "&Edit"
        Me.CmdMEdit.UseVisualStyleBackColor = True
        '
        'CmdMAdd
        '
        Me.CmdMAdd.Location = New System.Drawing.Point(317, 434)
        Me.CmdMAdd.Name = "CmdMAdd"
        Me.CmdMAdd.Size = New System.Drawing.Size(67, 26)
        Me.CmdMAdd.TabIndex = 15
        Me.CmdMAdd.Text = "&Add"
        Me.CmdMAdd.UseVisualStyleBackColor = True
        '
        'TxtSearch
        '
        Me.TxtSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSearch.Location = New System.Drawing.Point(72, 438)
        Me.TxtSearch.Name = "TxtSearch"
        Me.TxtSearch.Size = New System.Drawing.Size(222, 22)
        Me.TxtSearch.TabIndex = 18
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 439)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(54, 16)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Search:"
        '
        'LstMember
        '
        Me.LstMember.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.LvSN, Me.lvName, Me.lvAddress, Me.lvMobile})
        Me.LstMember.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstMember.FullRowSelect = True
        Me.LstMember.GridLines = True
        Me.LstMember.HideSelection = False
        Me.LstMember.Location = New System.Drawing.Point(12, 228)
        Me.LstMember.Name = "LstMember"
        Me.LstMember.Size = New System.Drawing.Size(524, 200)
        Me.LstMember.TabIndex = 20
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
        'Registration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(546, 469)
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
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CmdDelete)
        Me.Controls.Add(Me.CmdEdit)
        Me.Controls.Add(Me.CmdAdd)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TxtCategory)
        Me.Controls.Add(Me.ListBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Registration"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Member Registration"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents TxtCategory As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CmdAdd As System.Windows.Forms.Button
    Friend WithEvents CmdEdit As System.Windows.Forms.Button
    Friend WithEvents CmdDelete As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtMName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtMAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtMMobile As System.Windows.Forms.TextBox
    Friend WithEvents CmdMDelete As System.Windows.Forms.Button
    Friend WithEvents CmdMEdit As System.Windows.Forms.Button
    Friend WithEvents CmdMAdd As System.Windows.Forms.Button
    Friend WithEvents TxtSearch As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents LstMember As System.Windows.Forms.ListView
    Friend WithEvents LvSN As System.Windows.Forms.ColumnHeader
    Private WithEvents lvName As System.Windows.Forms.ColumnHeader
    Private WithEvents lvAddress As System.Windows.Forms.ColumnHeader
    Private WithEvents lvMobile As System.Windows.Forms.ColumnHeader
End Class
