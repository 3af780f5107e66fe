<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DailyReports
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DailyReports))
        Me.TxtCustomerID = New System.Windows.Forms.ComboBox()
        Me.LblCustomerID = New System.Windows.Forms.Label()
        Me.CmdShow = New System.Windows.Forms.Button()
        Me.CmdExport = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.LstMember = New System.Windows.Forms.ListView()
        Me.LvSN = New System.Windows.Forms.ColumnHeader()
        Me.lvDate = New System.Windows.Forms.ColumnHeader()
        Me.LvCustomer = New System.Windows.Forms.ColumnHeader()
        Me.lvMobile = New System.Windows.Forms.ColumnHeader()
        Me.lvRemarks = New System.Windows.Forms.ColumnHeader()
        Me.LvRecharge = New System.Windows.Forms.ColumnHeader()
        Me.SuspendLayout()
        '
        'TxtCustomerID
        '
        Me.TxtCustomerID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TxtCustomerID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCustomerID.FormattingEnabled = True
        Me.TxtCustomerID.Items.AddRange(New Object() {"Automobiles", "CleanMe", "Cooperative", "Transport"})
        Me.TxtCustomerID.Location = New System.Drawing.Point(460, 7)
        Me.TxtCustomerID.Name = "TxtCustomerID"
        Me.TxtCustomerID.Size = New System.Drawing.Size(119, 24)
        Me.TxtCustomerID.TabIndex = 35
        '
        'LblCustomerID
        '
        Me.LblCustomerID.AutoSize = True
        Me.LblCustomerID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCustomerID.Location = New System.Drawing.Point(355, 10)
        Me.LblCustomerID.Name = "LblCustomerID"
        Me.LblCustomerID.Size = New System.Drawing.Size(85, 16)
        Me.LblCustomerID.TabIndex = 36
        Me.LblCustomerID.Text = "Customer_ID"
        '
        'CmdShow
        '
        Me.CmdShow.Location = New System.Drawing.Point(764, 6)
        Me.CmdShow.Name = "CmdShow"
        Me.CmdShow.Size = New System.Drawing.Size(125, 25)
        Me.CmdShow.TabIndex = 30
        Me.CmdShow.Text = "Show"
        Me.CmdShow.UseVisualStyleBackColor = True
        '
        'CmdExport
        '
        Me.CmdExport.Location = New System.Drawing.Point(895, 6)
        Me.CmdExport.Name = "CmdExport"
        Me.CmdExport.Size = New System.Drawing.Size(125, 25)
        Me.CmdExport.TabIndex = 31
        Me.CmdExport.Text = "Export"
        Me.CmdExport.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(176, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Date To"
        '
        'TxtDateTo
        '
        Me.TxtDateTo.Location = New System.Drawing.Point(238, 6)
        Me.TxtDateTo.Mask = "####/##/##"
        Me.TxtDateTo.Name = "TxtDateTo"
        Me.TxtDateTo.Size = New System.Drawing.Size(95, 20)
        Me.TxtDateTo.TabIndex = 29
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "Date From"
        '
        'TxtDateFrom
        '
        Me.TxtDateFrom.Location = New System.Drawing.Point(74, 6)
        Me.TxtDateFrom.Mask = "####/##/##"
        Me.TxtDateFrom.Name = "TxtDateFrom"
        Me.TxtDateFrom.Size = New System.Drawing.Size(96, 20)
        Me.TxtDateFrom.TabIndex = 28
        '
        'LstMember
        '
        Me.LstMember.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LstMember.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.LvSN, Me.lvDate, Me.LvCustomer, Me.lvMobile, Me.lvRemarks, Me.LvRecharge})
        Me.LstMember.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstMember.FullRowSelect = True
        Me.LstMember.GridLines = True
        Me.LstMember.HideSelection = False
        Me.LstMember.Location = New System.Drawing.Point(12, 40)
        Me.LstMember.Name = "LstMember"
        Me.LstMember.Size = New System.Drawing.Size(1008, 476)
        Me.LstMember.TabIndex = 32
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
        'LvCustomer
        '
        Me.LvCustomer.Text = "Customer"
        Me.LvCustomer.Width = 430
        '
        'lvMobile
        '
        Me.lvMobile.Text = "Mobile"
        Me.lvMobile.Width = 130
        '
        'lvRemarks
        '
        Me.lvRemarks.Text = "Remarks"
        Me.lvRemarks.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.lvRemarks.Width = 130
        '
        'LvRecharge
        '
        Me.LvRecharge.Text = "Recharge Rs"
        Me.LvRecharge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LvRecharge.Width = 130
        '
        'DailyReports
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1032, 528)
        Me.Controls.Add(Me.TxtCustomerID)
        Me.Controls.Add(Me.LblCustomerID)
        Me.Controls.Add(Me.CmdShow)
        Me.Controls.Add(Me.CmdExport)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TxtDateTo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TxtDateFrom)
        Me.Controls.Add(Me.LstMember)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DailyReports"
        Me.Text = "Form1"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtCustomerID As System.Windows.Forms.ComboBox
    Friend WithEvents LblCustomerID As System.Windows.Forms.Label
    Friend WithEvents CmdShow As System.Windows.Forms.Button
    Friend WithEvents CmdExport As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtDateTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtDateFrom As System.Windows.Forms.MaskedTextBox
    Private WithEvents LstMember As System.Windows.Forms.ListView
    Friend WithEvents LvSN As System.Windows.Forms.ColumnHeader
    Private WithEvents lvDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents LvCustomer As System.Windows.Forms.ColumnHeader
    Private WithEvents lvMobile As System.Windows.Forms.ColumnHeader
    Private WithEvents lvRemarks As System.Windows.Forms.ColumnHeader
    Friend WithEvents LvRecharge As System.Windows.Forms.ColumnHeader
End Class
