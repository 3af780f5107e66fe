<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AcDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AcDetails))
        Me.LstMember = New System.Windows.Forms.ListView
        Me.LvSN = New System.Windows.Forms.ColumnHeader
        Me.lvName = New System.Windows.Forms.ColumnHeader
        Me.lvAddress = New System.Windows.Forms.ColumnHeader
        Me.lvMobile = New System.Windows.Forms.ColumnHeader
        Me.Label7 = New System.Windows.Forms.Label
        Me.TxtSearch = New System.Windows.Forms.TextBox
        Me.ChAll = New System.Windows.Forms.RadioButton
        Me.ChServicing = New System.Windows.Forms.RadioButton
        Me.CmdShow = New System.Windows.Forms.Button
        Me.CmdSend = New System.Windows.Forms.Button
        Me.CmdSubmit = New System.Windows.Forms.Button
        Me.TxtGroup = New System.Windows.Forms.ComboBox
        Me.LblCount = New System.Windows.Forms.Label
        Me.TxtFilter = New System.Windows.Forms.ComboBox
        Me.LblFilter = New System.Windows.Forms.Label
        Me.TxtFilter1 = New System.Windows.Forms.ComboBox
        Me.CmdAppend = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LstMember
        '
        Me.LstMember.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.LvSN, Me.lvName, Me.lvAddress, Me.lvMobile})
        Me.LstMember.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.LstMember.FullRowSelect = True
        Me.LstMember.GridLines = True
        Me.LstMember.HideSelection = False
        Me.LstMember.Location = New System.Drawing.Point(12, 57)
        Me.LstMember.Name = "LstMember"
        Me.LstMember.Size = New System.Drawing.Size(782, 384)
        Me.LstMember.TabIndex = 23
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
        Me.lvName.Width = 300
        '
        'lvAddress
        '
        Me.lvAddress.Text = "Address"
        Me.lvAddress.Width = 215
        '
        'lvMobile
        '
        Me.lvMobile.Text = "Mobile Number"
        Me.lvMobile.Width = 160
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 447)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(54, 16)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Search:"
        '
        'TxtSearch
        '
        Me.TxtSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSearch.Location = New System.Drawing.Point(76, 447)
        Me.TxtSearch.Name = "TxtSearch"
        Me.TxtSearch.Size = New System.Drawing.Size(184, 22)
        Me.TxtSearch.TabIndex = 21
        '
        'ChAll
        '
        Me.ChAll.AutoSize = True
        Me.ChAll.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.ChAll.Location = New System.Drawing.Point(117, 23)
        Me.ChAll.Name = "ChAll"
        Me.ChAll.Size = New System.Drawing.Size(92, 20)
        Me.ChAll.TabIndex = 24
        Me.ChAll.Text = "All Account"
        Me.ChAll.UseVisualStyleBackColor = True
        '
        'ChServicing
        '
        Me.ChServicing.AutoSize = True
        Me.ChServicing.Checked = True
        Me.ChServicing.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.ChServicing.Location = New System.Drawing.Point(10, 22)
        Me.ChServicing.Name = "ChServicing"
        Me.ChServicing.Size = New System.Drawing.Size(101, 20)
        Me.ChServicing.TabIndex = 25
        Me.ChServicing.TabStop = True
        Me.ChServicing.Text = "Key Persons"
        Me.ChServicing.UseVisualStyleBackColor = True
        '
        'CmdShow
        '
        Me.CmdShow.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.CmdShow.Location = New System.Drawing.Point(726, 21)
        Me.CmdShow.Name = "CmdShow"
        Me.CmdShow.Size = New System.Drawing.Size(68, 30)
        Me.CmdShow.TabIndex = 28
        Me.CmdShow.Text = "&Show"
        Me.CmdShow.UseVisualStyleBackColor = True
        '
        'CmdSend
        '
        Me.CmdSend.Enabled = False
        Me.CmdSend.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.CmdSend.Location = New System.Drawing.Point(433, 448)
        Me.CmdSend.Name = "CmdSend"
        Me.CmdSend.Size = New System.Drawing.Size(92, 30)
        Me.CmdSend.TabIndex = 29
        Me.CmdSend.Text = "Send"
        Me.CmdSend.UseVisualStyleBackColor = True
        '
        'CmdSubmit
        '
        Me.CmdSubmit.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.CmdSubmit.Location = New System.Drawing.Point(531, 448)
        Me.CmdSubmit.Name = "CmdSubmit"
        Me.CmdSubmit.Size = New System.Drawing.Size(126, 30)
        Me.CmdSubmit.TabIndex = 30
        Me.CmdSubmit.Text = "Submit Number"
        Me.CmdSubmit.UseVisualStyleBackColor = True
        '
        'TxtGroup
        '
        Me.TxtGroup.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtGroup.FormattingEnabled = True
        Me.TxtGroup.Location = New System.Drawing.Point(215, 21)
        Me.TxtGroup.Name = "TxtGroup"
        Me.TxtGroup.Size = New System.Drawing.Size(137, 24)
        Me.TxtGroup.TabIndex = 31
        '
        'LblCount
        '
        Me.LblCount.AutoSize = True
        Me.LblCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCount.Location = New System.Drawing.Point(266, 450)
        Me.LblCount.Name = "LblCount"
        Me.LblCount.Size = New System.Drawing.Size(78, 16)
        Me.LblCount.TabIndex = 32
        Me.LblCount.Text = "0 Record(s)"
        '
        'TxtFilter
        '
        Me.TxtFilter.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFilter.FormattingEnabled = True
        Me.TxtFilter.Location = New System.Drawing.Point(419, 21)
        Me.TxtFilter.Name = "TxtFilter"
        Me.TxtFilter.Size = New System.Drawing.Size(138, 24)
        Me.TxtFilter.TabIndex = 33
        Me.TxtFilter.Visible = False
        '
        'LblFilter
        '
        Me.LblFilter.AutoSize = True
        Me.LblFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFilter.Location = New System.Drawing.Point(358, 23)
        Me.LblFilter.Name = "LblFilter"
        Me.LblFilter.Size = New System.Drawing.Size(55, 16)
        Me.LblFilter.TabIndex = 34
        Me.LblFilter.Text = "Filter by"
        Me.LblFilter.Visible = False
        '
        'TxtFilter1
        '
        Me.TxtFilter1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFilter1.FormattingEnabled = True
        Me.TxtFilter1.Location = New System.Drawing.Point(563, 21)
        Me.TxtFilter1.Name = "TxtFilter1"
        Me.TxtFilter1.Size = New System.Drawing.Size(146, 24)
        Me.TxtFilter1.TabIndex = 35
        Me.TxtFilter1.Visible = False
        '
        'CmdAppend
        '
        Me.CmdAppend.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.CmdAppend.Location = New System.Drawing.Point(668, 450)
        Me.CmdAppend.Name = "CmdAppend"
        Me.CmdAppend.Size = New System.Drawing.Size(126, 30)
        Me.CmdAppend.TabIndex = 36
        Me.CmdAppend.Text = "Append Number"
        Me.CmdAppend.UseVisualStyleBackColor = True
        '
        'AcDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(806, 487)
        Me.Controls.Add(Me.CmdAppend)
        Me.Controls.Add(Me.TxtFilter1)
        Me.Controls.Add(Me.LblFilter)
        Me.Controls.Add(Me.TxtFilter)
        Me.Controls.Add(Me.LblCount)
        Me.Controls.Add(Me.TxtGroup)
        Me.Controls.Add(Me.CmdSubmit)
        Me.Controls.Add(Me.CmdSend)
        Me.Controls.Add(Me.CmdShow)
        Me.Controls.Add(Me.ChServicing)
        Me.Controls.Add(Me.ChAll)
        Me.Controls.Add(Me.LstMember)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TxtSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AcDetails"
        Me.Text = "Account Descriptions"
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
    Friend WithEvents ChAll As System.Windows.Forms.RadioButton
    Friend WithEvents ChServicing As System.Windows.Forms.RadioButton
    Friend WithEvents CmdShow As System.Windows.Forms.Button
    Friend WithEvents CmdSend As System.Windows.Forms.Button
    Friend WithEvents CmdSubmit As System.Windows.Forms.Button
    Friend WithEvents TxtGroup As System.Windows.Forms.ComboBox
    Friend WithEvents LblCount As System.Windows.Forms.Label
    Friend WithEvents TxtFilter As System.Windows.Forms.ComboBox
    Friend WithEvents LblFilter As System.Windows.Forms.Label
    Friend WithEvents TxtFilter1 As System.Windows.Forms.ComboBox
    Friend WithEvents CmdAppend As System.Windows.Forms.Button
End Class
