<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SMSService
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SMSService))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.CmdFromText = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TxtSENDDATE = New System.Windows.Forms.MaskedTextBox()
        Me.LblCount = New System.Windows.Forms.Label()
        Me.TxtPDU = New System.Windows.Forms.TextBox()
        Me.LblStatus = New System.Windows.Forms.Label()
        Me.CmdBrowse = New System.Windows.Forms.Button()
        Me.CmdSend = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtMobile = New System.Windows.Forms.TextBox()
        Me.TxtMessage = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ChSend100 = New System.Windows.Forms.CheckBox()
        Me.LblScode = New System.Windows.Forms.Label()
        Me.CmdSendDelete = New System.Windows.Forms.Button()
        Me.CmdSendExport = New System.Windows.Forms.Button()
        Me.TxtSendText = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtSendSearch = New System.Windows.Forms.TextBox()
        Me.LstSend = New System.Windows.Forms.ListView()
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LvSN = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvColMobile = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvColMsg = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvColTs = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvStatus = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Chcomment = New System.Windows.Forms.CheckBox()
        Me.ChReceived100 = New System.Windows.Forms.CheckBox()
        Me.LblRCode = New System.Windows.Forms.Label()
        Me.CmdReceiveDelete = New System.Windows.Forms.Button()
        Me.CmdReceiveExport = New System.Windows.Forms.Button()
        Me.TxtReceiveText = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtReceiveSearch = New System.Windows.Forms.TextBox()
        Me.LstReceive = New System.Windows.Forms.ListView()
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.CmdReSend = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxtDate = New System.Windows.Forms.ComboBox()
        Me.ChDraft100 = New System.Windows.Forms.CheckBox()
        Me.CmdRemoveAll = New System.Windows.Forms.Button()
        Me.LblDCode = New System.Windows.Forms.Label()
        Me.CmdDraftDelete = New System.Windows.Forms.Button()
        Me.CmdDraftExport = New System.Windows.Forms.Button()
        Me.TxtDraftText = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtDraftSearch = New System.Windows.Forms.TextBox()
        Me.LstDraft = New System.Windows.Forms.ListView()
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(707, 463)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabPage1.Controls.Add(Me.CmdFromText)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.TxtSENDDATE)
        Me.TabPage1.Controls.Add(Me.LblCount)
        Me.TabPage1.Controls.Add(Me.TxtPDU)
        Me.TabPage1.Controls.Add(Me.LblStatus)
        Me.TabPage1.Controls.Add(Me.CmdBrowse)
        Me.TabPage1.Controls.Add(Me.CmdSend)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.TxtMobile)
        Me.TabPage1.Controls.Add(Me.TxtMessage)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(699, 432)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = ".:: New ::."
        '
        'CmdFromText
        '
        Me.CmdFromText.Location = New System.Drawing.Point(410, 62)
        Me.CmdFromText.Name = "CmdFromText"
        Me.CmdFromText.Size = New System.Drawing.Size(277, 33)
        Me.CmdFromText.TabIndex = 20
        Me.CmdFromText.Text = "Get Mobile Numbers From Text File"
        Me.CmdFromText.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 28)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(195, 16)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "SMS_TO_BE_SENT DATE:"
        '
        'TxtSENDDATE
        '
        Me.TxtSENDDATE.Location = New System.Drawing.Point(213, 23)
        Me.TxtSENDDATE.Mask = "####/##/##"
        Me.TxtSENDDATE.Name = "TxtSENDDATE"
        Me.TxtSENDDATE.Size = New System.Drawing.Size(105, 24)
        Me.TxtSENDDATE.TabIndex = 18
        '
        'LblCount
        '
        Me.LblCount.AllowDrop = True
        Me.LblCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblCount.AutoEllipsis = True
        Me.LblCount.AutoSize = True
        Me.LblCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblCount.Location = New System.Drawing.Point(12, 372)
        Me.LblCount.Name = "LblCount"
        Me.LblCount.Size = New System.Drawing.Size(175, 16)
        Me.LblCount.TabIndex = 9
        Me.LblCount.Text = "0 Message(s) Prepared."
        '
        'TxtPDU
        '
        Me.TxtPDU.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtPDU.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPDU.Location = New System.Drawing.Point(15, 308)
        Me.TxtPDU.Multiline = True
        Me.TxtPDU.Name = "TxtPDU"
        Me.TxtPDU.ReadOnly = True
        Me.TxtPDU.Size = New System.Drawing.Size(672, 54)
        Me.TxtPDU.TabIndex = 8
        Me.TxtPDU.Text = ">160 Characters= 1 SMS (Plain Text) " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ">70 Characters = 1 SMS (Unicode)"
        '
        'LblStatus
        '
        Me.LblStatus.AutoSize = True
        Me.LblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblStatus.Location = New System.Drawing.Point(12, 401)
        Me.LblStatus.Name = "LblStatus"
        Me.LblStatus.Size = New System.Drawing.Size(58, 16)
        Me.LblStatus.TabIndex = 6
        Me.LblStatus.Text = "Ready."
        '
        'CmdBrowse
        '
        Me.CmdBrowse.Location = New System.Drawing.Point(410, 23)
        Me.CmdBrowse.Name = "CmdBrowse"
        Me.CmdBrowse.Size = New System.Drawing.Size(277, 33)
        Me.CmdBrowse.TabIndex = 5
        Me.CmdBrowse.Text = "Get Mobile Numbers"
        Me.CmdBrowse.UseVisualStyleBackColor = True
        '
        'CmdSend
        '
        Me.CmdSend.Location = New System.Drawing.Point(569, 379)
        Me.CmdSend.Name = "CmdSend"
        Me.CmdSend.Size = New System.Drawing.Size(118, 38)
        Me.CmdSend.TabIndex = 4
        Me.CmdSend.Text = "Send"
        Me.CmdSend.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 170)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Text Message(s):"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(352, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Mobile No: [Separate with (,) for multiple numbers]"
        '
        'TxtMobile
        '
        Me.TxtMobile.Location = New System.Drawing.Point(15, 98)
        Me.TxtMobile.Multiline = True
        Me.TxtMobile.Name = "TxtMobile"
        Me.TxtMobile.Size = New System.Drawing.Size(672, 60)
        Me.TxtMobile.TabIndex = 1
        Me.TxtMobile.Text = "9800000000"
        '
        'TxtMessage
        '
        Me.TxtMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMessage.Location = New System.Drawing.Point(15, 189)
        Me.TxtMessage.Multiline = True
        Me.TxtMessage.Name = "TxtMessage"
        Me.TxtMessage.Size = New System.Drawing.Size(672, 113)
        Me.TxtMessage.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabPage2.Controls.Add(Me.ChSend100)
        Me.TabPage2.Controls.Add(Me.LblScode)
        Me.TabPage2.Controls.Add(Me.CmdSendDelete)
        Me.TabPage2.Controls.Add(Me.CmdSendExport)
        Me.TabPage2.Controls.Add(Me.TxtSendText)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.TxtSendSearch)
        Me.TabPage2.Controls.Add(Me.LstSend)
        Me.TabPage2.Location = New System.Drawing.Point(4, 27)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(699, 432)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = ".:: Send ::."
        '
        'ChSend100
        '
        Me.ChSend100.AutoSize = True
        Me.ChSend100.Checked = True
        Me.ChSend100.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChSend100.Location = New System.Drawing.Point(9, 24)
        Me.ChSend100.Name = "ChSend100"
        Me.ChSend100.Size = New System.Drawing.Size(184, 22)
        Me.ChSend100.TabIndex = 19
        Me.ChSend100.Text = "Show Top 100 Records"
        Me.ChSend100.UseVisualStyleBackColor = True
        '
        'LblScode
        '
        Me.LblScode.AutoSize = True
        Me.LblScode.Location = New System.Drawing.Point(87, 342)
        Me.LblScode.Name = "LblScode"
        Me.LblScode.Size = New System.Drawing.Size(16, 18)
        Me.LblScode.TabIndex = 18
        Me.LblScode.Text = "0"
        Me.LblScode.Visible = False
        '
        'CmdSendDelete
        '
        Me.CmdSendDelete.Location = New System.Drawing.Point(628, 339)
        Me.CmdSendDelete.Name = "CmdSendDelete"
        Me.CmdSendDelete.Size = New System.Drawing.Size(67, 84)
        Me.CmdSendDelete.TabIndex = 17
        Me.CmdSendDelete.Text = "Delete"
        Me.CmdSendDelete.UseVisualStyleBackColor = True
        '
        'CmdSendExport
        '
        Me.CmdSendExport.Location = New System.Drawing.Point(9, 396)
        Me.CmdSendExport.Name = "CmdSendExport"
        Me.CmdSendExport.Size = New System.Drawing.Size(119, 27)
        Me.CmdSendExport.TabIndex = 16
        Me.CmdSendExport.Text = "Export to Excel"
        Me.CmdSendExport.UseVisualStyleBackColor = True
        '
        'TxtSendText
        '
        Me.TxtSendText.Location = New System.Drawing.Point(134, 339)
        Me.TxtSendText.Multiline = True
        Me.TxtSendText.Name = "TxtSendText"
        Me.TxtSendText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtSendText.Size = New System.Drawing.Size(491, 82)
        Me.TxtSendText.TabIndex = 15
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 339)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 18)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Search:"
        '
        'TxtSendSearch
        '
        Me.TxtSendSearch.Location = New System.Drawing.Point(9, 368)
        Me.TxtSendSearch.Name = "TxtSendSearch"
        Me.TxtSendSearch.Size = New System.Drawing.Size(119, 24)
        Me.TxtSendSearch.TabIndex = 13
        '
        'LstSend
        '
        Me.LstSend.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader11, Me.LvSN, Me.lvColMobile, Me.lvColMsg, Me.lvColTs, Me.lvStatus})
        Me.LstSend.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstSend.FullRowSelect = True
        Me.LstSend.GridLines = True
        Me.LstSend.HideSelection = False
        Me.LstSend.Location = New System.Drawing.Point(9, 52)
        Me.LstSend.Name = "LstSend"
        Me.LstSend.Size = New System.Drawing.Size(685, 281)
        Me.LstSend.TabIndex = 6
        Me.LstSend.UseCompatibleStateImageBehavior = False
        Me.LstSend.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Index"
        Me.ColumnHeader11.Width = 0
        '
        'LvSN
        '
        Me.LvSN.Text = "SN"
        '
        'lvColMobile
        '
        Me.lvColMobile.Text = "Mobile Number"
        Me.lvColMobile.Width = 120
        '
        'lvColMsg
        '
        Me.lvColMsg.Text = "Message"
        Me.lvColMsg.Width = 300
        '
        'lvColTs
        '
        Me.lvColTs.Text = "DateTime"
        Me.lvColTs.Width = 100
        '
        'lvStatus
        '
        Me.lvStatus.Text = "Status"
        Me.lvStatus.Width = 85
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabPage3.Controls.Add(Me.Chcomment)
        Me.TabPage3.Controls.Add(Me.ChReceived100)
        Me.TabPage3.Controls.Add(Me.LblRCode)
        Me.TabPage3.Controls.Add(Me.CmdReceiveDelete)
        Me.TabPage3.Controls.Add(Me.CmdReceiveExport)
        Me.TabPage3.Controls.Add(Me.TxtReceiveText)
        Me.TabPage3.Controls.Add(Me.Label4)
        Me.TabPage3.Controls.Add(Me.TxtReceiveSearch)
        Me.TabPage3.Controls.Add(Me.LstReceive)
        Me.TabPage3.Location = New System.Drawing.Point(4, 27)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(699, 432)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = ".:: Receive ::."
        '
        'Chcomment
        '
        Me.Chcomment.AutoSize = True
        Me.Chcomment.Location = New System.Drawing.Point(261, 23)
        Me.Chcomment.Name = "Chcomment"
        Me.Chcomment.Size = New System.Drawing.Size(136, 22)
        Me.Chcomment.TabIndex = 20
        Me.Chcomment.Text = "Comments only."
        Me.Chcomment.UseVisualStyleBackColor = True
        Me.Chcomment.Visible = False
        '
        'ChReceived100
        '
        Me.ChReceived100.AutoSize = True
        Me.ChReceived100.Checked = True
        Me.ChReceived100.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChReceived100.Location = New System.Drawing.Point(9, 23)
        Me.ChReceived100.Name = "ChReceived100"
        Me.ChReceived100.Size = New System.Drawing.Size(184, 22)
        Me.ChReceived100.TabIndex = 19
        Me.ChReceived100.Text = "Show Top 100 Records"
        Me.ChReceived100.UseVisualStyleBackColor = True
        '
        'LblRCode
        '
        Me.LblRCode.AutoSize = True
        Me.LblRCode.Location = New System.Drawing.Point(88, 342)
        Me.LblRCode.Name = "LblRCode"
        Me.LblRCode.Size = New System.Drawing.Size(16, 18)
        Me.LblRCode.TabIndex = 18
        Me.LblRCode.Text = "0"
        Me.LblRCode.Visible = False
        '
        'CmdReceiveDelete
        '
        Me.CmdReceiveDelete.Location = New System.Drawing.Point(628, 339)
        Me.CmdReceiveDelete.Name = "CmdReceiveDelete"
        Me.CmdReceiveDelete.Size = New System.Drawing.Size(67, 84)
        Me.CmdReceiveDelete.TabIndex = 17
        Me.CmdReceiveDelete.Text = "Delete"
        Me.CmdReceiveDelete.UseVisualStyleBackColor = True
        '
        'CmdReceiveExport
        '
        Me.CmdReceiveExport.Location = New System.Drawing.Point(9, 396)
        Me.CmdReceiveExport.Name = "CmdReceiveExport"
        Me.CmdReceiveExport.Size = New System.Drawing.Size(119, 27)
        Me.CmdReceiveExport.TabIndex = 16
        Me.CmdReceiveExport.Text = "Export to Excel"
        Me.CmdReceiveExport.UseVisualStyleBackColor = True
        '
        'TxtReceiveText
        '
        Me.TxtReceiveText.Location = New System.Drawing.Point(134, 339)
        Me.TxtReceiveText.Multiline = True
        Me.TxtReceiveText.Name = "TxtReceiveText"
        Me.TxtReceiveText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtReceiveText.Size = New System.Drawing.Size(491, 82)
        Me.TxtReceiveText.TabIndex = 15
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 339)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 18)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Search:"
        '
        'TxtReceiveSearch
        '
        Me.TxtReceiveSearch.Location = New System.Drawing.Point(9, 366)
        Me.TxtReceiveSearch.Name = "TxtReceiveSearch"
        Me.TxtReceiveSearch.Size = New System.Drawing.Size(119, 24)
        Me.TxtReceiveSearch.TabIndex = 13
        '
        'LstReceive
        '
        Me.LstReceive.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader12, Me.ColumnHeader9, Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.LstReceive.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstReceive.FullRowSelect = True
        Me.LstReceive.GridLines = True
        Me.LstReceive.HideSelection = False
        Me.LstReceive.Location = New System.Drawing.Point(9, 51)
        Me.LstReceive.Name = "LstReceive"
        Me.LstReceive.Size = New System.Drawing.Size(685, 282)
        Me.LstReceive.TabIndex = 7
        Me.LstReceive.UseCompatibleStateImageBehavior = False
        Me.LstReceive.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Index"
        Me.ColumnHeader12.Width = 0
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "SN"
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Mobile Number"
        Me.ColumnHeader1.Width = 120
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Message"
        Me.ColumnHeader2.Width = 300
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "DateTime"
        Me.ColumnHeader3.Width = 100
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Status"
        Me.ColumnHeader4.Width = 85
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabPage4.Controls.Add(Me.CmdReSend)
        Me.TabPage4.Controls.Add(Me.Label7)
        Me.TabPage4.Controls.Add(Me.TxtDate)
        Me.TabPage4.Controls.Add(Me.ChDraft100)
        Me.TabPage4.Controls.Add(Me.CmdRemoveAll)
        Me.TabPage4.Controls.Add(Me.LblDCode)
        Me.TabPage4.Controls.Add(Me.CmdDraftDelete)
        Me.TabPage4.Controls.Add(Me.CmdDraftExport)
        Me.TabPage4.Controls.Add(Me.TxtDraftText)
        Me.TabPage4.Controls.Add(Me.Label3)
        Me.TabPage4.Controls.Add(Me.TxtDraftSearch)
        Me.TabPage4.Controls.Add(Me.LstDraft)
        Me.TabPage4.Location = New System.Drawing.Point(4, 27)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(699, 432)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = ".:: Draft ::."
        '
        'CmdReSend
        '
        Me.CmdReSend.Location = New System.Drawing.Point(587, 21)
        Me.CmdReSend.Name = "CmdReSend"
        Me.CmdReSend.Size = New System.Drawing.Size(106, 23)
        Me.CmdReSend.TabIndex = 18
        Me.CmdReSend.Text = "Resend"
        Me.CmdReSend.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(311, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(84, 18)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Select Date"
        '
        'TxtDate
        '
        Me.TxtDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TxtDate.FormattingEnabled = True
        Me.TxtDate.Location = New System.Drawing.Point(413, 19)
        Me.TxtDate.Name = "TxtDate"
        Me.TxtDate.Size = New System.Drawing.Size(158, 26)
        Me.TxtDate.TabIndex = 16
        '
        'ChDraft100
        '
        Me.ChDraft100.AutoSize = True
        Me.ChDraft100.Checked = True
        Me.ChDraft100.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChDraft100.Location = New System.Drawing.Point(9, 23)
        Me.ChDraft100.Name = "ChDraft100"
        Me.ChDraft100.Size = New System.Drawing.Size(184, 22)
        Me.ChDraft100.TabIndex = 15
        Me.ChDraft100.Text = "Show Top 100 Records"
        Me.ChDraft100.UseVisualStyleBackColor = True
        '
        'CmdRemoveAll
        '
        Me.CmdRemoveAll.Location = New System.Drawing.Point(588, 382)
        Me.CmdRemoveAll.Name = "CmdRemoveAll"
        Me.CmdRemoveAll.Size = New System.Drawing.Size(106, 39)
        Me.CmdRemoveAll.TabIndex = 14
        Me.CmdRemoveAll.Text = "Remove All"
        Me.CmdRemoveAll.UseVisualStyleBackColor = True
        '
        'LblDCode
        '
        Me.LblDCode.AutoSize = True
        Me.LblDCode.Location = New System.Drawing.Point(98, 339)
        Me.LblDCode.Name = "LblDCode"
        Me.LblDCode.Size = New System.Drawing.Size(16, 18)
        Me.LblDCode.TabIndex = 13
        Me.LblDCode.Text = "0"
        Me.LblDCode.Visible = False
        '
        'CmdDraftDelete
        '
        Me.CmdDraftDelete.Location = New System.Drawing.Point(588, 339)
        Me.CmdDraftDelete.Name = "CmdDraftDelete"
        Me.CmdDraftDelete.Size = New System.Drawing.Size(106, 39)
        Me.CmdDraftDelete.TabIndex = 12
        Me.CmdDraftDelete.Text = "Delete"
        Me.CmdDraftDelete.UseVisualStyleBackColor = True
        '
        'CmdDraftExport
        '
        Me.CmdDraftExport.Location = New System.Drawing.Point(9, 396)
        Me.CmdDraftExport.Name = "CmdDraftExport"
        Me.CmdDraftExport.Size = New System.Drawing.Size(119, 27)
        Me.CmdDraftExport.TabIndex = 11
        Me.CmdDraftExport.Text = "Export to Excel"
        Me.CmdDraftExport.UseVisualStyleBackColor = True
        '
        'TxtDraftText
        '
        Me.TxtDraftText.Location = New System.Drawing.Point(134, 339)
        Me.TxtDraftText.Multiline = True
        Me.TxtDraftText.Name = "TxtDraftText"
        Me.TxtDraftText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtDraftText.Size = New System.Drawing.Size(448, 82)
        Me.TxtDraftText.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 339)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 18)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Search:"
        '
        'TxtDraftSearch
        '
        Me.TxtDraftSearch.Location = New System.Drawing.Point(9, 366)
        Me.TxtDraftSearch.Name = "TxtDraftSearch"
        Me.TxtDraftSearch.Size = New System.Drawing.Size(119, 24)
        Me.TxtDraftSearch.TabIndex = 8
        '
        'LstDraft
        '
        Me.LstDraft.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader13, Me.ColumnHeader10, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8})
        Me.LstDraft.FullRowSelect = True
        Me.LstDraft.GridLines = True
        Me.LstDraft.HideSelection = False
        Me.LstDraft.Location = New System.Drawing.Point(9, 51)
        Me.LstDraft.Name = "LstDraft"
        Me.LstDraft.Size = New System.Drawing.Size(685, 282)
        Me.LstDraft.TabIndex = 7
        Me.LstDraft.UseCompatibleStateImageBehavior = False
        Me.LstDraft.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Index"
        Me.ColumnHeader13.Width = 0
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "SN"
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Mobile Number"
        Me.ColumnHeader5.Width = 120
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Message"
        Me.ColumnHeader6.Width = 300
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "DateTime"
        Me.ColumnHeader7.Width = 100
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Status"
        Me.ColumnHeader8.Width = 85
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'SMSService
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(731, 485)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SMSService"
        Me.Text = "SMS SEND/RECEIVE"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TxtMessage As System.Windows.Forms.TextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtMobile As System.Windows.Forms.TextBox
    Private WithEvents LstSend As System.Windows.Forms.ListView
    Private WithEvents lvColMobile As System.Windows.Forms.ColumnHeader
    Private WithEvents lvColMsg As System.Windows.Forms.ColumnHeader
    Private WithEvents lvColTs As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvStatus As System.Windows.Forms.ColumnHeader
    Private WithEvents LstReceive As System.Windows.Forms.ListView
    Private WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Private WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Private WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Private WithEvents LstDraft As System.Windows.Forms.ListView
    Private WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Private WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Private WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents CmdSend As System.Windows.Forms.Button
    Friend WithEvents CmdDraftDelete As System.Windows.Forms.Button
    Friend WithEvents CmdDraftExport As System.Windows.Forms.Button
    Friend WithEvents TxtDraftText As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtDraftSearch As System.Windows.Forms.TextBox
    Friend WithEvents CmdSendDelete As System.Windows.Forms.Button
    Friend WithEvents CmdSendExport As System.Windows.Forms.Button
    Friend WithEvents TxtSendText As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtSendSearch As System.Windows.Forms.TextBox
    Friend WithEvents CmdReceiveDelete As System.Windows.Forms.Button
    Friend WithEvents CmdReceiveExport As System.Windows.Forms.Button
    Friend WithEvents TxtReceiveText As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtReceiveSearch As System.Windows.Forms.TextBox
    Friend WithEvents CmdBrowse As System.Windows.Forms.Button
    Friend WithEvents LvSN As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents LblStatus As System.Windows.Forms.Label
    Friend WithEvents LblScode As System.Windows.Forms.Label
    Friend WithEvents LblRCode As System.Windows.Forms.Label
    Friend WithEvents LblDCode As System.Windows.Forms.Label
    Friend WithEvents TxtPDU As System.Windows.Forms.TextBox
    Friend WithEvents CmdRemoveAll As System.Windows.Forms.Button
    Friend WithEvents ChSend100 As System.Windows.Forms.CheckBox
    Friend WithEvents ChReceived100 As System.Windows.Forms.CheckBox
    Friend WithEvents ChDraft100 As System.Windows.Forms.CheckBox
    Friend WithEvents Chcomment As System.Windows.Forms.CheckBox
    Friend WithEvents LblCount As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TxtDate As System.Windows.Forms.ComboBox
    Friend WithEvents CmdReSend As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TxtSENDDATE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents CmdFromText As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
