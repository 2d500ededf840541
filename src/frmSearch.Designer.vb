<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearch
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSearch))
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.lblProgramName = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.pnlBtn = New System.Windows.Forms.Panel()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.BtnUpload = New System.Windows.Forms.Button()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.lblNew = New System.Windows.Forms.Label()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.dgvSearch = New System.Windows.Forms.DataGridView()
        Me.gbParam = New System.Windows.Forms.GroupBox()
        Me.TxtSONo = New System.Windows.Forms.TextBox()
        Me.dtpDlvDateTo = New System.Windows.Forms.DateTimePicker()
        Me.TxtDelvDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.dtpDlvDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.TxtDelvDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.dtpSODateTo = New System.Windows.Forms.DateTimePicker()
        Me.TxtSODateTo = New System.Windows.Forms.MaskedTextBox()
        Me.dtpSODateFrom = New System.Windows.Forms.DateTimePicker()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.RbKanban = New System.Windows.Forms.RadioButton()
        Me.RbNonKanban = New System.Windows.Forms.RadioButton()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.RbStock = New System.Windows.Forms.RadioButton()
        Me.RbCommercial = New System.Windows.Forms.RadioButton()
        Me.RbNonCommercial = New System.Windows.Forms.RadioButton()
        Me.TxtSODateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CbStatus = New System.Windows.Forms.ComboBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CbCustomer = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CbSOStatus = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblCurrentTime = New System.Windows.Forms.Label()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.colSONo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSODate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDelDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSOStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHandlingCls = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColPIC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTax = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFacility = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCustomer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colContactName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSettleTerm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCurrency = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCustPONo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDlvTolerance = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCreditLimit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBalanceCL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPercent = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlHeader.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBtn.SuspendLayout()
        CType(Me.dgvSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbParam.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlHeader
        '
        Me.pnlHeader.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlHeader.BackColor = System.Drawing.Color.PaleGreen
        Me.pnlHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHeader.Controls.Add(Me.lblProgramName)
        Me.pnlHeader.Controls.Add(Me.PictureBox1)
        Me.pnlHeader.Location = New System.Drawing.Point(0, 6)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(1073, 62)
        Me.pnlHeader.TabIndex = 46
        '
        'lblProgramName
        '
        Me.lblProgramName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgramName.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblProgramName.Location = New System.Drawing.Point(145, 5)
        Me.lblProgramName.Name = "lblProgramName"
        Me.lblProgramName.Size = New System.Drawing.Size(727, 51)
        Me.lblProgramName.TabIndex = 22
        Me.lblProgramName.Text = "Sales Order"
        Me.lblProgramName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(140, 58)
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'pnlBtn
        '
        Me.pnlBtn.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlBtn.AutoSize = True
        Me.pnlBtn.BackColor = System.Drawing.Color.Khaki
        Me.pnlBtn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBtn.Controls.Add(Me.Label46)
        Me.pnlBtn.Controls.Add(Me.BtnUpload)
        Me.pnlBtn.Controls.Add(Me.lblSearch)
        Me.pnlBtn.Controls.Add(Me.btnSearch)
        Me.pnlBtn.Controls.Add(Me.lblNew)
        Me.pnlBtn.Controls.Add(Me.btnNew)
        Me.pnlBtn.Location = New System.Drawing.Point(0, 74)
        Me.pnlBtn.Name = "pnlBtn"
        Me.pnlBtn.Size = New System.Drawing.Size(1073, 56)
        Me.pnlBtn.TabIndex = 47
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(995, 38)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(44, 14)
        Me.Label46.TabIndex = 274
        Me.Label46.Text = "Upload"
        '
        'BtnUpload
        '
        Me.BtnUpload.BackgroundImage = CType(resources.GetObject("BtnUpload.BackgroundImage"), System.Drawing.Image)
        Me.BtnUpload.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnUpload.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnUpload.Location = New System.Drawing.Point(998, 3)
        Me.BtnUpload.Name = "BtnUpload"
        Me.BtnUpload.Size = New System.Drawing.Size(39, 36)
        Me.BtnUpload.TabIndex = 16
        Me.BtnUpload.UseVisualStyleBackColor = True
        '
        'lblSearch
        '
        Me.lblSearch.AutoSize = True
        Me.lblSearch.BackColor = System.Drawing.Color.Khaki
        Me.lblSearch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.Location = New System.Drawing.Point(7, 38)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(45, 14)
        Me.lblSearch.TabIndex = 8
        Me.lblSearch.Text = "Search"
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSearch.Location = New System.Drawing.Point(11, 3)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(39, 36)
        Me.btnSearch.TabIndex = 14
        Me.btnSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearch.UseVisualStyleBackColor = False
        '
        'lblNew
        '
        Me.lblNew.AutoSize = True
        Me.lblNew.BackColor = System.Drawing.Color.Khaki
        Me.lblNew.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNew.Location = New System.Drawing.Point(69, 38)
        Me.lblNew.Name = "lblNew"
        Me.lblNew.Size = New System.Drawing.Size(31, 14)
        Me.lblNew.TabIndex = 4
        Me.lblNew.Text = "New"
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNew.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnNew.Location = New System.Drawing.Point(65, 3)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(39, 36)
        Me.btnNew.TabIndex = 15
        Me.btnNew.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'dgvSearch
        '
        Me.dgvSearch.AllowUserToAddRows = False
        Me.dgvSearch.AllowUserToDeleteRows = False
        Me.dgvSearch.AllowUserToOrderColumns = True
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.Wheat
        Me.dgvSearch.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle19
        Me.dgvSearch.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.dgvSearch.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSearch.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSONo, Me.colSODate, Me.colDelDate, Me.colSOStatus, Me.colHandlingCls, Me.ColPIC, Me.colTax, Me.colFacility, Me.colCustomer, Me.colContactName, Me.colSettleTerm, Me.ColCurrency, Me.colCustPONo, Me.colDlvTolerance, Me.colCreditLimit, Me.colBalanceCL, Me.colPercent, Me.colStatus})
        Me.dgvSearch.Location = New System.Drawing.Point(2, 237)
        Me.dgvSearch.Name = "dgvSearch"
        Me.dgvSearch.ReadOnly = True
        Me.dgvSearch.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSearch.Size = New System.Drawing.Size(1071, 377)
        Me.dgvSearch.TabIndex = 269
        Me.dgvSearch.TabStop = False
        '
        'gbParam
        '
        Me.gbParam.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.gbParam.Controls.Add(Me.TxtSONo)
        Me.gbParam.Controls.Add(Me.dtpDlvDateTo)
        Me.gbParam.Controls.Add(Me.TxtDelvDateTo)
        Me.gbParam.Controls.Add(Me.dtpDlvDateFrom)
        Me.gbParam.Controls.Add(Me.TxtDelvDateFrom)
        Me.gbParam.Controls.Add(Me.Label8)
        Me.gbParam.Controls.Add(Me.dtpSODateTo)
        Me.gbParam.Controls.Add(Me.TxtSODateTo)
        Me.gbParam.Controls.Add(Me.dtpSODateFrom)
        Me.gbParam.Controls.Add(Me.Panel7)
        Me.gbParam.Controls.Add(Me.Panel8)
        Me.gbParam.Controls.Add(Me.TxtSODateFrom)
        Me.gbParam.Controls.Add(Me.Label9)
        Me.gbParam.Controls.Add(Me.CbStatus)
        Me.gbParam.Controls.Add(Me.lblStatus)
        Me.gbParam.Controls.Add(Me.Label3)
        Me.gbParam.Controls.Add(Me.CbCustomer)
        Me.gbParam.Controls.Add(Me.Label7)
        Me.gbParam.Controls.Add(Me.CbSOStatus)
        Me.gbParam.Controls.Add(Me.Label1)
        Me.gbParam.Controls.Add(Me.Label2)
        Me.gbParam.Controls.Add(Me.Label21)
        Me.gbParam.Location = New System.Drawing.Point(10, 132)
        Me.gbParam.Name = "gbParam"
        Me.gbParam.Size = New System.Drawing.Size(1051, 99)
        Me.gbParam.TabIndex = 268
        Me.gbParam.TabStop = False
        Me.gbParam.Text = "Parameter"
        '
        'TxtSONo
        '
        Me.TxtSONo.Location = New System.Drawing.Point(465, 18)
        Me.TxtSONo.MaxLength = 10
        Me.TxtSONo.Name = "TxtSONo"
        Me.TxtSONo.Size = New System.Drawing.Size(160, 21)
        Me.TxtSONo.TabIndex = 6
        '
        'dtpDlvDateTo
        '
        Me.dtpDlvDateTo.Location = New System.Drawing.Point(1017, 45)
        Me.dtpDlvDateTo.Name = "dtpDlvDateTo"
        Me.dtpDlvDateTo.Size = New System.Drawing.Size(19, 21)
        Me.dtpDlvDateTo.TabIndex = 385
        Me.dtpDlvDateTo.TabStop = False
        '
        'TxtDelvDateTo
        '
        Me.TxtDelvDateTo.Location = New System.Drawing.Point(931, 45)
        Me.TxtDelvDateTo.Mask = "##/##/####"
        Me.TxtDelvDateTo.Name = "TxtDelvDateTo"
        Me.TxtDelvDateTo.Size = New System.Drawing.Size(85, 21)
        Me.TxtDelvDateTo.TabIndex = 12
        '
        'dtpDlvDateFrom
        '
        Me.dtpDlvDateFrom.Location = New System.Drawing.Point(894, 44)
        Me.dtpDlvDateFrom.Name = "dtpDlvDateFrom"
        Me.dtpDlvDateFrom.Size = New System.Drawing.Size(19, 21)
        Me.dtpDlvDateFrom.TabIndex = 383
        Me.dtpDlvDateFrom.TabStop = False
        '
        'TxtDelvDateFrom
        '
        Me.TxtDelvDateFrom.Location = New System.Drawing.Point(808, 44)
        Me.TxtDelvDateFrom.Mask = "##/##/####"
        Me.TxtDelvDateFrom.Name = "TxtDelvDateFrom"
        Me.TxtDelvDateFrom.Size = New System.Drawing.Size(85, 21)
        Me.TxtDelvDateFrom.TabIndex = 11
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(916, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(11, 15)
        Me.Label8.TabIndex = 381
        Me.Label8.Text = "-"
        '
        'dtpSODateTo
        '
        Me.dtpSODateTo.Location = New System.Drawing.Point(674, 43)
        Me.dtpSODateTo.Name = "dtpSODateTo"
        Me.dtpSODateTo.Size = New System.Drawing.Size(19, 21)
        Me.dtpSODateTo.TabIndex = 380
        Me.dtpSODateTo.TabStop = False
        '
        'TxtSODateTo
        '
        Me.TxtSODateTo.Location = New System.Drawing.Point(588, 43)
        Me.TxtSODateTo.Mask = "##/##/####"
        Me.TxtSODateTo.Name = "TxtSODateTo"
        Me.TxtSODateTo.Size = New System.Drawing.Size(85, 21)
        Me.TxtSODateTo.TabIndex = 8
        '
        'dtpSODateFrom
        '
        Me.dtpSODateFrom.Location = New System.Drawing.Point(551, 42)
        Me.dtpSODateFrom.Name = "dtpSODateFrom"
        Me.dtpSODateFrom.Size = New System.Drawing.Size(19, 21)
        Me.dtpSODateFrom.TabIndex = 378
        Me.dtpSODateFrom.TabStop = False
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.RbKanban)
        Me.Panel7.Controls.Add(Me.RbNonKanban)
        Me.Panel7.Location = New System.Drawing.Point(10, 57)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(249, 35)
        Me.Panel7.TabIndex = 362
        Me.Panel7.TabStop = True
        '
        'RbKanban
        '
        Me.RbKanban.AutoSize = True
        Me.RbKanban.Location = New System.Drawing.Point(7, 7)
        Me.RbKanban.Name = "RbKanban"
        Me.RbKanban.Size = New System.Drawing.Size(68, 19)
        Me.RbKanban.TabIndex = 4
        Me.RbKanban.TabStop = True
        Me.RbKanban.Text = "Kanban"
        Me.RbKanban.UseVisualStyleBackColor = True
        '
        'RbNonKanban
        '
        Me.RbNonKanban.AutoSize = True
        Me.RbNonKanban.Location = New System.Drawing.Point(125, 7)
        Me.RbNonKanban.Name = "RbNonKanban"
        Me.RbNonKanban.Size = New System.Drawing.Size(94, 19)
        Me.RbNonKanban.TabIndex = 5
        Me.RbNonKanban.TabStop = True
        Me.RbNonKanban.Text = "Non Kanban"
        Me.RbNonKanban.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.RbStock)
        Me.Panel8.Controls.Add(Me.RbCommercial)
        Me.Panel8.Controls.Add(Me.RbNonCommercial)
        Me.Panel8.Location = New System.Drawing.Point(10, 17)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(349, 35)
        Me.Panel8.TabIndex = 361
        Me.Panel8.TabStop = True
        '
        'RbStock
        '
        Me.RbStock.AutoSize = True
        Me.RbStock.Location = New System.Drawing.Point(282, 7)
        Me.RbStock.Name = "RbStock"
        Me.RbStock.Size = New System.Drawing.Size(55, 19)
        Me.RbStock.TabIndex = 3
        Me.RbStock.TabStop = True
        Me.RbStock.Text = "Stock"
        Me.RbStock.UseVisualStyleBackColor = True
        '
        'RbCommercial
        '
        Me.RbCommercial.AutoSize = True
        Me.RbCommercial.Location = New System.Drawing.Point(7, 7)
        Me.RbCommercial.Name = "RbCommercial"
        Me.RbCommercial.Size = New System.Drawing.Size(93, 19)
        Me.RbCommercial.TabIndex = 1
        Me.RbCommercial.TabStop = True
        Me.RbCommercial.Text = "Commercial"
        Me.RbCommercial.UseVisualStyleBackColor = True
        '
        'RbNonCommercial
        '
        Me.RbNonCommercial.AutoSize = True
        Me.RbNonCommercial.Location = New System.Drawing.Point(125, 7)
        Me.RbNonCommercial.Name = "RbNonCommercial"
        Me.RbNonCommercial.Size = New System.Drawing.Size(119, 19)
        Me.RbNonCommercial.TabIndex = 2
        Me.RbNonCommercial.TabStop = True
        Me.RbNonCommercial.Text = "Non Commercial"
        Me.RbNonCommercial.UseVisualStyleBackColor = True
        '
        'TxtSODateFrom
        '
        Me.TxtSODateFrom.Location = New System.Drawing.Point(465, 42)
        Me.TxtSODateFrom.Mask = "##/##/####"
        Me.TxtSODateFrom.Name = "TxtSODateFrom"
        Me.TxtSODateFrom.Size = New System.Drawing.Size(85, 21)
        Me.TxtSODateFrom.TabIndex = 7
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(573, 45)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(11, 15)
        Me.Label9.TabIndex = 276
        Me.Label9.Text = "-"
        '
        'CbStatus
        '
        Me.CbStatus.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbStatus.FormattingEnabled = True
        Me.CbStatus.Location = New System.Drawing.Point(808, 71)
        Me.CbStatus.MaxLength = 8
        Me.CbStatus.Name = "CbStatus"
        Me.CbStatus.Size = New System.Drawing.Size(114, 23)
        Me.CbStatus.TabIndex = 13
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(725, 74)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(42, 15)
        Me.lblStatus.TabIndex = 270
        Me.lblStatus.Text = "Status"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(725, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 15)
        Me.Label3.TabIndex = 268
        Me.Label3.Text = "Delivery Date"
        '
        'CbCustomer
        '
        Me.CbCustomer.DropDownWidth = 255
        Me.CbCustomer.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbCustomer.FormattingEnabled = True
        Me.CbCustomer.Location = New System.Drawing.Point(808, 16)
        Me.CbCustomer.MaxLength = 12
        Me.CbCustomer.Name = "CbCustomer"
        Me.CbCustomer.Size = New System.Drawing.Size(228, 23)
        Me.CbCustomer.TabIndex = 10
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(725, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 15)
        Me.Label7.TabIndex = 266
        Me.Label7.Text = "Customer"
        '
        'CbSOStatus
        '
        Me.CbSOStatus.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbSOStatus.FormattingEnabled = True
        Me.CbSOStatus.Location = New System.Drawing.Point(465, 66)
        Me.CbSOStatus.MaxLength = 1
        Me.CbSOStatus.Name = "CbSOStatus"
        Me.CbSOStatus.Size = New System.Drawing.Size(114, 23)
        Me.CbSOStatus.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(397, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 15)
        Me.Label1.TabIndex = 260
        Me.Label1.Text = "SO No."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(397, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 15)
        Me.Label2.TabIndex = 261
        Me.Label2.Text = "SO Date"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(397, 71)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(62, 15)
        Me.Label21.TabIndex = 262
        Me.Label21.Text = "SO Status"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.PaleGreen
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.lblCurrentTime)
        Me.Panel6.Controls.Add(Me.lblUsername)
        Me.Panel6.Location = New System.Drawing.Point(905, 6)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(168, 62)
        Me.Panel6.TabIndex = 276
        '
        'lblCurrentTime
        '
        Me.lblCurrentTime.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentTime.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblCurrentTime.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCurrentTime.Location = New System.Drawing.Point(-8, 30)
        Me.lblCurrentTime.Name = "lblCurrentTime"
        Me.lblCurrentTime.Size = New System.Drawing.Size(172, 15)
        Me.lblCurrentTime.TabIndex = 41
        Me.lblCurrentTime.Text = "dd/MM/yyyy hh:mm:ss"
        Me.lblCurrentTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUsername
        '
        Me.lblUsername.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsername.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblUsername.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblUsername.Location = New System.Drawing.Point(-3, 10)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(167, 15)
        Me.lblUsername.TabIndex = 40
        Me.lblUsername.Text = "UserID-FullName"
        Me.lblUsername.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Timer1
        '
        '
        'colSONo
        '
        Me.colSONo.HeaderText = "SO No"
        Me.colSONo.Name = "colSONo"
        Me.colSONo.ReadOnly = True
        Me.colSONo.Width = 90
        '
        'colSODate
        '
        DataGridViewCellStyle10.Format = "dd/MM/yyyy"
        Me.colSODate.DefaultCellStyle = DataGridViewCellStyle10
        Me.colSODate.HeaderText = "SO Date"
        Me.colSODate.Name = "colSODate"
        Me.colSODate.ReadOnly = True
        Me.colSODate.Width = 80
        '
        'colDelDate
        '
        DataGridViewCellStyle15.Format = "dd/MM/yyyy"
        Me.colDelDate.DefaultCellStyle = DataGridViewCellStyle15
        Me.colDelDate.HeaderText = "Dlv Date"
        Me.colDelDate.Name = "colDelDate"
        Me.colDelDate.ReadOnly = True
        Me.colDelDate.Visible = False
        '
        'colSOStatus
        '
        Me.colSOStatus.HeaderText = "SO Status"
        Me.colSOStatus.Name = "colSOStatus"
        Me.colSOStatus.ReadOnly = True
        Me.colSOStatus.Width = 80
        '
        'colHandlingCls
        '
        Me.colHandlingCls.HeaderText = "Handling Class"
        Me.colHandlingCls.Name = "colHandlingCls"
        Me.colHandlingCls.ReadOnly = True
        '
        'ColPIC
        '
        Me.ColPIC.HeaderText = "PIC"
        Me.ColPIC.Name = "ColPIC"
        Me.ColPIC.ReadOnly = True
        Me.ColPIC.Width = 90
        '
        'colTax
        '
        Me.colTax.HeaderText = "Tax"
        Me.colTax.Name = "colTax"
        Me.colTax.ReadOnly = True
        Me.colTax.Width = 50
        '
        'colFacility
        '
        Me.colFacility.HeaderText = "Facility"
        Me.colFacility.Name = "colFacility"
        Me.colFacility.ReadOnly = True
        Me.colFacility.Width = 60
        '
        'colCustomer
        '
        Me.colCustomer.HeaderText = "Customer"
        Me.colCustomer.Name = "colCustomer"
        Me.colCustomer.ReadOnly = True
        '
        'colContactName
        '
        Me.colContactName.HeaderText = "Contact Name"
        Me.colContactName.Name = "colContactName"
        Me.colContactName.ReadOnly = True
        '
        'colSettleTerm
        '
        Me.colSettleTerm.HeaderText = "Settle Term"
        Me.colSettleTerm.Name = "colSettleTerm"
        Me.colSettleTerm.ReadOnly = True
        '
        'ColCurrency
        '
        Me.ColCurrency.HeaderText = "Currency"
        Me.ColCurrency.Name = "ColCurrency"
        Me.ColCurrency.ReadOnly = True
        Me.ColCurrency.Width = 70
        '
        'colCustPONo
        '
        Me.colCustPONo.HeaderText = "Customer PO No"
        Me.colCustPONo.Name = "colCustPONo"
        Me.colCustPONo.ReadOnly = True
        '
        'colDlvTolerance
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colDlvTolerance.DefaultCellStyle = DataGridViewCellStyle16
        Me.colDlvTolerance.HeaderText = "Delivery Tolerance"
        Me.colDlvTolerance.Name = "colDlvTolerance"
        Me.colDlvTolerance.ReadOnly = True
        Me.colDlvTolerance.Width = 65
        '
        'colCreditLimit
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colCreditLimit.DefaultCellStyle = DataGridViewCellStyle17
        Me.colCreditLimit.HeaderText = "Credit Limit"
        Me.colCreditLimit.Name = "colCreditLimit"
        Me.colCreditLimit.ReadOnly = True
        Me.colCreditLimit.Width = 110
        '
        'colBalanceCL
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colBalanceCL.DefaultCellStyle = DataGridViewCellStyle18
        Me.colBalanceCL.HeaderText = "Balance CL"
        Me.colBalanceCL.Name = "colBalanceCL"
        Me.colBalanceCL.ReadOnly = True
        '
        'colPercent
        '
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colPercent.DefaultCellStyle = DataGridViewCellStyle21
        Me.colPercent.HeaderText = "BCL %"
        Me.colPercent.Name = "colPercent"
        Me.colPercent.ReadOnly = True
        Me.colPercent.Width = 50
        '
        'colStatus
        '
        Me.colStatus.HeaderText = "Status"
        Me.colStatus.Name = "colStatus"
        Me.colStatus.ReadOnly = True
        Me.colStatus.Visible = False
        Me.colStatus.Width = 50
        '
        'frmSearch
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.ClientSize = New System.Drawing.Size(1075, 614)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.dgvSearch)
        Me.Controls.Add(Me.gbParam)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.pnlBtn)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(1091, 653)
        Me.MinimumSize = New System.Drawing.Size(1091, 653)
        Me.Name = "frmSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SL01SlsOrd | Sales Order - Search"
        Me.pnlHeader.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBtn.ResumeLayout(False)
        Me.pnlBtn.PerformLayout()
        CType(Me.dgvSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbParam.ResumeLayout(False)
        Me.gbParam.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents lblProgramName As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents pnlBtn As System.Windows.Forms.Panel
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents BtnUpload As System.Windows.Forms.Button
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents lblNew As System.Windows.Forms.Label
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents dgvSearch As System.Windows.Forms.DataGridView
    Friend WithEvents gbParam As System.Windows.Forms.GroupBox
    Friend WithEvents CbStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CbCustomer As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CbSOStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents RbKanban As System.Windows.Forms.RadioButton
    Friend WithEvents RbNonKanban As System.Windows.Forms.RadioButton
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents RbCommercial As System.Windows.Forms.RadioButton
    Friend WithEvents RbNonCommercial As System.Windows.Forms.RadioButton
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents RbStock As System.Windows.Forms.RadioButton
    Friend WithEvents dtpDlvDateTo As DateTimePicker
    Friend WithEvents TxtDelvDateTo As MaskedTextBox
    Friend WithEvents dtpDlvDateFrom As DateTimePicker
    Friend WithEvents TxtDelvDateFrom As MaskedTextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents dtpSODateTo As DateTimePicker
    Friend WithEvents TxtSODateTo As MaskedTextBox
    Friend WithEvents dtpSODateFrom As DateTimePicker
    Friend WithEvents TxtSODateFrom As MaskedTextBox
    Friend WithEvents TxtSONo As TextBox
    Friend WithEvents Timer1 As Timer
    Friend WithEvents lblCurrentTime As Label
    Friend WithEvents lblUsername As Label
    Friend WithEvents colSONo As DataGridViewTextBoxColumn
    Friend WithEvents colSODate As DataGridViewTextBoxColumn
    Friend WithEvents colDelDate As DataGridViewTextBoxColumn
    Friend WithEvents colSOStatus As DataGridViewTextBoxColumn
    Friend WithEvents colHandlingCls As DataGridViewTextBoxColumn
    Friend WithEvents ColPIC As DataGridViewTextBoxColumn
    Friend WithEvents colTax As DataGridViewTextBoxColumn
    Friend WithEvents colFacility As DataGridViewTextBoxColumn
    Friend WithEvents colCustomer As DataGridViewTextBoxColumn
    Friend WithEvents colContactName As DataGridViewTextBoxColumn
    Friend WithEvents colSettleTerm As DataGridViewTextBoxColumn
    Friend WithEvents ColCurrency As DataGridViewTextBoxColumn
    Friend WithEvents colCustPONo As DataGridViewTextBoxColumn
    Friend WithEvents colDlvTolerance As DataGridViewTextBoxColumn
    Friend WithEvents colCreditLimit As DataGridViewTextBoxColumn
    Friend WithEvents colBalanceCL As DataGridViewTextBoxColumn
    Friend WithEvents colPercent As DataGridViewTextBoxColumn
    Friend WithEvents colStatus As DataGridViewTextBoxColumn
End Class
