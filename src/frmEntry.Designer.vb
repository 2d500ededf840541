Partial Class frmEntry
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEntry))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.pnlBtn = New System.Windows.Forms.Panel
        Me.btnPreview = New System.Windows.Forms.Button
        Me.lblPreview = New System.Windows.Forms.Label
        Me.btnDelete = New System.Windows.Forms.Button
        Me.lblDelete = New System.Windows.Forms.Label
        Me.lblNew = New System.Windows.Forms.Label
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.lblEdit = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.lblSave = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblCancel = New System.Windows.Forms.Label
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.lblCurrentTime = New System.Windows.Forms.Label
        Me.lblUsername = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblProgramName = New System.Windows.Forms.Label
        Me.pnlEntry = New System.Windows.Forms.Panel
        Me.Label35 = New System.Windows.Forms.Label
        Me.CbSOYear = New System.Windows.Forms.ComboBox
        Me.CBSOMonth = New System.Windows.Forms.ComboBox
        Me.TxtSORunNo = New System.Windows.Forms.TextBox
        Me.DtSODate = New System.Windows.Forms.DateTimePicker
        Me.TxtSODate = New System.Windows.Forms.MaskedTextBox
        Me.CbPIC = New System.Windows.Forms.ComboBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.pnlKanban = New System.Windows.Forms.Panel
        Me.RbKanban = New System.Windows.Forms.RadioButton
        Me.RbNonKanban = New System.Windows.Forms.RadioButton
        Me.Label31 = New System.Windows.Forms.Label
        Me.TxtBalancePercent = New System.Windows.Forms.TextBox
        Me.TxtBalanceCL = New System.Windows.Forms.TextBox
        Me.TxtCreditLimit = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.pnlCommercial = New System.Windows.Forms.Panel
        Me.RbStock = New System.Windows.Forms.RadioButton
        Me.RbCommercial = New System.Windows.Forms.RadioButton
        Me.RbNonCommercial = New System.Windows.Forms.RadioButton
        Me.Label11 = New System.Windows.Forms.Label
        Me.TxtDelTol = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.TxtPONo = New System.Windows.Forms.TextBox
        Me.CbCurrency = New System.Windows.Forms.ComboBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.CbFacility = New System.Windows.Forms.ComboBox
        Me.TxtContact = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.CbCustomer = New System.Windows.Forms.ComboBox
        Me.CbTax = New System.Windows.Forms.ComboBox
        Me.CbHandlingClass = New System.Windows.Forms.ComboBox
        Me.CbSOStatus = New System.Windows.Forms.ComboBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.gbDetail = New System.Windows.Forms.GroupBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.TxtNote = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.BtnCopy = New System.Windows.Forms.Button
        Me.lblCopy = New System.Windows.Forms.Label
        Me.TxtSumQty = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.btnAdd = New System.Windows.Forms.Button
        Me.lblRemove = New System.Windows.Forms.Label
        Me.TxtSumAmount = New System.Windows.Forms.TextBox
        Me.btnRemove = New System.Windows.Forms.Button
        Me.TxtSumWeight = New System.Windows.Forms.TextBox
        Me.lblAdd = New System.Windows.Forms.Label
        Me.GridDetail = New System.Windows.Forms.DataGridView
        Me.colSONo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSeqNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colProductNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDlvDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDeliveryTime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDlvLocation = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colLocation = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPlant = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPartNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPartName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colModel = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colMaker = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colMill = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colCommodity = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSpecCd = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSpec = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colCoating = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colCoatCd = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colOiling = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colThick = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colWidth = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colLength1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colLength2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colQty = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colQtyPack = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colWeight = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colUnitWeight = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colUOM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colCurrency = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPrice = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colAmount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colRemark = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colFileInspectionDrawing = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSOStatus = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colStatus = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colNextProcess = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colNextDocNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colEntUser = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colEntDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colModUser = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colModDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.CbSettleTerm = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlStatus = New System.Windows.Forms.Panel
        Me.TxtStatus = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.pnlModified = New System.Windows.Forms.Panel
        Me.TxtModDate = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.TxtModUser = New System.Windows.Forms.TextBox
        Me.pnlCreated = New System.Windows.Forms.Panel
        Me.Label28 = New System.Windows.Forms.Label
        Me.TxtCreatedUser = New System.Windows.Forms.TextBox
        Me.TxtCreatedDate = New System.Windows.Forms.TextBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.pnlBtn.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.Panel9.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlEntry.SuspendLayout()
        Me.pnlKanban.SuspendLayout()
        Me.pnlCommercial.SuspendLayout()
        Me.gbDetail.SuspendLayout()
        CType(Me.GridDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlStatus.SuspendLayout()
        Me.pnlModified.SuspendLayout()
        Me.pnlCreated.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBtn
        '
        Me.pnlBtn.BackColor = System.Drawing.Color.Khaki
        Me.pnlBtn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBtn.Controls.Add(Me.btnPreview)
        Me.pnlBtn.Controls.Add(Me.lblPreview)
        Me.pnlBtn.Controls.Add(Me.btnDelete)
        Me.pnlBtn.Controls.Add(Me.lblDelete)
        Me.pnlBtn.Controls.Add(Me.lblNew)
        Me.pnlBtn.Controls.Add(Me.btnEdit)
        Me.pnlBtn.Controls.Add(Me.btnNew)
        Me.pnlBtn.Controls.Add(Me.lblEdit)
        Me.pnlBtn.Controls.Add(Me.btnSave)
        Me.pnlBtn.Controls.Add(Me.lblSave)
        Me.pnlBtn.Controls.Add(Me.btnCancel)
        Me.pnlBtn.Controls.Add(Me.lblCancel)
        Me.pnlBtn.Location = New System.Drawing.Point(0, 75)
        Me.pnlBtn.Name = "pnlBtn"
        Me.pnlBtn.Size = New System.Drawing.Size(1349, 56)
        Me.pnlBtn.TabIndex = 30
        '
        'btnPreview
        '
        Me.btnPreview.BackgroundImage = CType(resources.GetObject("btnPreview.BackgroundImage"), System.Drawing.Image)
        Me.btnPreview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPreview.Location = New System.Drawing.Point(1297, 2)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(39, 36)
        Me.btnPreview.TabIndex = 27
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'lblPreview
        '
        Me.lblPreview.AutoSize = True
        Me.lblPreview.BackColor = System.Drawing.Color.Khaki
        Me.lblPreview.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPreview.Location = New System.Drawing.Point(1291, 37)
        Me.lblPreview.Name = "lblPreview"
        Me.lblPreview.Size = New System.Drawing.Size(52, 14)
        Me.lblPreview.TabIndex = 47
        Me.lblPreview.Text = "Preview"
        '
        'btnDelete
        '
        Me.btnDelete.BackgroundImage = CType(resources.GetObject("btnDelete.BackgroundImage"), System.Drawing.Image)
        Me.btnDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDelete.Location = New System.Drawing.Point(249, 2)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(39, 36)
        Me.btnDelete.TabIndex = 26
        Me.btnDelete.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'lblDelete
        '
        Me.lblDelete.AutoSize = True
        Me.lblDelete.BackColor = System.Drawing.Color.Khaki
        Me.lblDelete.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDelete.Location = New System.Drawing.Point(248, 37)
        Me.lblDelete.Name = "lblDelete"
        Me.lblDelete.Size = New System.Drawing.Size(42, 14)
        Me.lblDelete.TabIndex = 39
        Me.lblDelete.Text = "Delete"
        '
        'lblNew
        '
        Me.lblNew.AutoSize = True
        Me.lblNew.BackColor = System.Drawing.Color.Khaki
        Me.lblNew.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNew.Location = New System.Drawing.Point(16, 38)
        Me.lblNew.Name = "lblNew"
        Me.lblNew.Size = New System.Drawing.Size(31, 14)
        Me.lblNew.TabIndex = 43
        Me.lblNew.Text = "New"
        '
        'btnEdit
        '
        Me.btnEdit.BackgroundImage = CType(resources.GetObject("btnEdit.BackgroundImage"), System.Drawing.Image)
        Me.btnEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEdit.Location = New System.Drawing.Point(63, 3)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(39, 36)
        Me.btnEdit.TabIndex = 23
        Me.btnEdit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNew.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnNew.Location = New System.Drawing.Point(11, 3)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(39, 36)
        Me.btnNew.TabIndex = 22
        Me.btnNew.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'lblEdit
        '
        Me.lblEdit.AutoSize = True
        Me.lblEdit.BackColor = System.Drawing.Color.Khaki
        Me.lblEdit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEdit.Location = New System.Drawing.Point(69, 38)
        Me.lblEdit.Name = "lblEdit"
        Me.lblEdit.Size = New System.Drawing.Size(27, 14)
        Me.lblEdit.TabIndex = 37
        Me.lblEdit.Text = "Edit"
        '
        'btnSave
        '
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSave.Location = New System.Drawing.Point(113, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(39, 36)
        Me.btnSave.TabIndex = 24
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'lblSave
        '
        Me.lblSave.AutoSize = True
        Me.lblSave.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSave.Location = New System.Drawing.Point(116, 38)
        Me.lblSave.Name = "lblSave"
        Me.lblSave.Size = New System.Drawing.Size(33, 14)
        Me.lblSave.TabIndex = 35
        Me.lblSave.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.Location = New System.Drawing.Point(163, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(39, 36)
        Me.btnCancel.TabIndex = 25
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblCancel
        '
        Me.lblCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCancel.Location = New System.Drawing.Point(162, 38)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.Size = New System.Drawing.Size(51, 15)
        Me.lblCancel.TabIndex = 41
        Me.lblCancel.Text = "Cancel"
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.PaleGreen
        Me.pnlHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHeader.Controls.Add(Me.Panel9)
        Me.pnlHeader.Controls.Add(Me.PictureBox1)
        Me.pnlHeader.Controls.Add(Me.lblProgramName)
        Me.pnlHeader.Location = New System.Drawing.Point(0, 6)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(1348, 62)
        Me.pnlHeader.TabIndex = 31
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.PaleGreen
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Controls.Add(Me.lblCurrentTime)
        Me.Panel9.Controls.Add(Me.lblUsername)
        Me.Panel9.Location = New System.Drawing.Point(1179, -1)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(168, 62)
        Me.Panel9.TabIndex = 276
        '
        'lblCurrentTime
        '
        Me.lblCurrentTime.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentTime.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblCurrentTime.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCurrentTime.Location = New System.Drawing.Point(-9, 31)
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
        Me.lblUsername.Location = New System.Drawing.Point(-4, 11)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(167, 15)
        Me.lblUsername.TabIndex = 40
        Me.lblUsername.Text = "UserID-FullName"
        Me.lblUsername.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(140, 58)
        Me.PictureBox1.TabIndex = 14
        Me.PictureBox1.TabStop = False
        '
        'lblProgramName
        '
        Me.lblProgramName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgramName.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblProgramName.Location = New System.Drawing.Point(138, 4)
        Me.lblProgramName.Name = "lblProgramName"
        Me.lblProgramName.Size = New System.Drawing.Size(1035, 51)
        Me.lblProgramName.TabIndex = 13
        Me.lblProgramName.Text = "Sales Order"
        Me.lblProgramName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlEntry
        '
        Me.pnlEntry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlEntry.Controls.Add(Me.Label35)
        Me.pnlEntry.Controls.Add(Me.CbSOYear)
        Me.pnlEntry.Controls.Add(Me.CBSOMonth)
        Me.pnlEntry.Controls.Add(Me.TxtSORunNo)
        Me.pnlEntry.Controls.Add(Me.DtSODate)
        Me.pnlEntry.Controls.Add(Me.TxtSODate)
        Me.pnlEntry.Controls.Add(Me.CbPIC)
        Me.pnlEntry.Controls.Add(Me.Label34)
        Me.pnlEntry.Controls.Add(Me.pnlKanban)
        Me.pnlEntry.Controls.Add(Me.Label31)
        Me.pnlEntry.Controls.Add(Me.TxtBalancePercent)
        Me.pnlEntry.Controls.Add(Me.TxtBalanceCL)
        Me.pnlEntry.Controls.Add(Me.TxtCreditLimit)
        Me.pnlEntry.Controls.Add(Me.Label30)
        Me.pnlEntry.Controls.Add(Me.Label29)
        Me.pnlEntry.Controls.Add(Me.pnlCommercial)
        Me.pnlEntry.Controls.Add(Me.Label11)
        Me.pnlEntry.Controls.Add(Me.TxtDelTol)
        Me.pnlEntry.Controls.Add(Me.Label10)
        Me.pnlEntry.Controls.Add(Me.TxtPONo)
        Me.pnlEntry.Controls.Add(Me.CbCurrency)
        Me.pnlEntry.Controls.Add(Me.Label25)
        Me.pnlEntry.Controls.Add(Me.Label32)
        Me.pnlEntry.Controls.Add(Me.CbFacility)
        Me.pnlEntry.Controls.Add(Me.TxtContact)
        Me.pnlEntry.Controls.Add(Me.Label24)
        Me.pnlEntry.Controls.Add(Me.CbCustomer)
        Me.pnlEntry.Controls.Add(Me.CbTax)
        Me.pnlEntry.Controls.Add(Me.CbHandlingClass)
        Me.pnlEntry.Controls.Add(Me.CbSOStatus)
        Me.pnlEntry.Controls.Add(Me.Label21)
        Me.pnlEntry.Controls.Add(Me.gbDetail)
        Me.pnlEntry.Controls.Add(Me.Label8)
        Me.pnlEntry.Controls.Add(Me.CbSettleTerm)
        Me.pnlEntry.Controls.Add(Me.Label19)
        Me.pnlEntry.Controls.Add(Me.Label7)
        Me.pnlEntry.Controls.Add(Me.Label4)
        Me.pnlEntry.Controls.Add(Me.Label3)
        Me.pnlEntry.Controls.Add(Me.Label2)
        Me.pnlEntry.Controls.Add(Me.Label1)
        Me.pnlEntry.Controls.Add(Me.pnlStatus)
        Me.pnlEntry.Location = New System.Drawing.Point(7, 136)
        Me.pnlEntry.Name = "pnlEntry"
        Me.pnlEntry.Size = New System.Drawing.Size(1338, 551)
        Me.pnlEntry.TabIndex = 29
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(118, 89)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(24, 15)
        Me.Label35.TabIndex = 392
        Me.Label35.Text = "SO"
        '
        'CbSOYear
        '
        Me.CbSOYear.Enabled = False
        Me.CbSOYear.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbSOYear.FormattingEnabled = True
        Me.CbSOYear.Location = New System.Drawing.Point(143, 85)
        Me.CbSOYear.MaxLength = 2
        Me.CbSOYear.Name = "CbSOYear"
        Me.CbSOYear.Size = New System.Drawing.Size(40, 23)
        Me.CbSOYear.TabIndex = 30
        Me.CbSOYear.TabStop = False
        '
        'CBSOMonth
        '
        Me.CBSOMonth.Enabled = False
        Me.CBSOMonth.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBSOMonth.FormattingEnabled = True
        Me.CBSOMonth.Location = New System.Drawing.Point(187, 85)
        Me.CBSOMonth.MaxLength = 2
        Me.CBSOMonth.Name = "CBSOMonth"
        Me.CBSOMonth.Size = New System.Drawing.Size(40, 23)
        Me.CBSOMonth.TabIndex = 31
        Me.CBSOMonth.TabStop = False
        '
        'TxtSORunNo
        '
        Me.TxtSORunNo.Location = New System.Drawing.Point(231, 85)
        Me.TxtSORunNo.Name = "TxtSORunNo"
        Me.TxtSORunNo.ReadOnly = True
        Me.TxtSORunNo.Size = New System.Drawing.Size(41, 21)
        Me.TxtSORunNo.TabIndex = 32
        Me.TxtSORunNo.TabStop = False
        Me.TxtSORunNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DtSODate
        '
        Me.DtSODate.Location = New System.Drawing.Point(208, 112)
        Me.DtSODate.Name = "DtSODate"
        Me.DtSODate.Size = New System.Drawing.Size(19, 21)
        Me.DtSODate.TabIndex = 2
        Me.DtSODate.TabStop = False
        '
        'TxtSODate
        '
        Me.TxtSODate.Location = New System.Drawing.Point(120, 112)
        Me.TxtSODate.Mask = "##/##/####"
        Me.TxtSODate.Name = "TxtSODate"
        Me.TxtSODate.Size = New System.Drawing.Size(85, 21)
        Me.TxtSODate.TabIndex = 3
        '
        'CbPIC
        '
        Me.CbPIC.DropDownWidth = 300
        Me.CbPIC.FormattingEnabled = True
        Me.CbPIC.Location = New System.Drawing.Point(119, 188)
        Me.CbPIC.MaxLength = 8
        Me.CbPIC.Name = "CbPIC"
        Me.CbPIC.Size = New System.Drawing.Size(199, 23)
        Me.CbPIC.TabIndex = 6
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(17, 191)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(27, 15)
        Me.Label34.TabIndex = 366
        Me.Label34.Text = "PIC"
        '
        'pnlKanban
        '
        Me.pnlKanban.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlKanban.Controls.Add(Me.RbKanban)
        Me.pnlKanban.Controls.Add(Me.RbNonKanban)
        Me.pnlKanban.Location = New System.Drawing.Point(13, 44)
        Me.pnlKanban.Name = "pnlKanban"
        Me.pnlKanban.Size = New System.Drawing.Size(259, 35)
        Me.pnlKanban.TabIndex = 2
        '
        'RbKanban
        '
        Me.RbKanban.AutoSize = True
        Me.RbKanban.Location = New System.Drawing.Point(16, 7)
        Me.RbKanban.Name = "RbKanban"
        Me.RbKanban.Size = New System.Drawing.Size(68, 19)
        Me.RbKanban.TabIndex = 2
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
        Me.RbNonKanban.TabIndex = 2
        Me.RbNonKanban.TabStop = True
        Me.RbNonKanban.Text = "Non Kanban"
        Me.RbNonKanban.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(1057, 132)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(18, 15)
        Me.Label31.TabIndex = 365
        Me.Label31.Text = "%"
        '
        'TxtBalancePercent
        '
        Me.TxtBalancePercent.Location = New System.Drawing.Point(1008, 129)
        Me.TxtBalancePercent.Name = "TxtBalancePercent"
        Me.TxtBalancePercent.ReadOnly = True
        Me.TxtBalancePercent.Size = New System.Drawing.Size(49, 21)
        Me.TxtBalancePercent.TabIndex = 17
        Me.TxtBalancePercent.TabStop = False
        Me.TxtBalancePercent.Text = "0"
        Me.TxtBalancePercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtBalanceCL
        '
        Me.TxtBalanceCL.Location = New System.Drawing.Point(836, 129)
        Me.TxtBalanceCL.Name = "TxtBalanceCL"
        Me.TxtBalanceCL.ReadOnly = True
        Me.TxtBalanceCL.Size = New System.Drawing.Size(169, 21)
        Me.TxtBalanceCL.TabIndex = 16
        Me.TxtBalanceCL.TabStop = False
        Me.TxtBalanceCL.Text = "0"
        Me.TxtBalanceCL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtCreditLimit
        '
        Me.TxtCreditLimit.Location = New System.Drawing.Point(836, 103)
        Me.TxtCreditLimit.Name = "TxtCreditLimit"
        Me.TxtCreditLimit.ReadOnly = True
        Me.TxtCreditLimit.Size = New System.Drawing.Size(169, 21)
        Me.TxtCreditLimit.TabIndex = 15
        Me.TxtCreditLimit.TabStop = False
        Me.TxtCreditLimit.Text = "0"
        Me.TxtCreditLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(723, 132)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(71, 15)
        Me.Label30.TabIndex = 361
        Me.Label30.Text = "Balance CL"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(723, 106)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(70, 15)
        Me.Label29.TabIndex = 360
        Me.Label29.Text = "Credit Limit"
        '
        'pnlCommercial
        '
        Me.pnlCommercial.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCommercial.Controls.Add(Me.RbStock)
        Me.pnlCommercial.Controls.Add(Me.RbCommercial)
        Me.pnlCommercial.Controls.Add(Me.RbNonCommercial)
        Me.pnlCommercial.Location = New System.Drawing.Point(13, 4)
        Me.pnlCommercial.Name = "pnlCommercial"
        Me.pnlCommercial.Size = New System.Drawing.Size(341, 35)
        Me.pnlCommercial.TabIndex = 1
        '
        'RbStock
        '
        Me.RbStock.AutoSize = True
        Me.RbStock.Location = New System.Drawing.Point(271, 6)
        Me.RbStock.Name = "RbStock"
        Me.RbStock.Size = New System.Drawing.Size(55, 19)
        Me.RbStock.TabIndex = 1
        Me.RbStock.TabStop = True
        Me.RbStock.Text = "Stock"
        Me.RbStock.UseVisualStyleBackColor = True
        '
        'RbCommercial
        '
        Me.RbCommercial.AutoSize = True
        Me.RbCommercial.Location = New System.Drawing.Point(16, 7)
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
        Me.RbNonCommercial.TabIndex = 1
        Me.RbNonCommercial.TabStop = True
        Me.RbNonCommercial.Text = "Non Commercial"
        Me.RbNonCommercial.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(891, 80)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(18, 15)
        Me.Label11.TabIndex = 358
        Me.Label11.Text = "%"
        '
        'TxtDelTol
        '
        Me.TxtDelTol.Location = New System.Drawing.Point(836, 77)
        Me.TxtDelTol.MaxLength = 3
        Me.TxtDelTol.Name = "TxtDelTol"
        Me.TxtDelTol.Size = New System.Drawing.Size(53, 21)
        Me.TxtDelTol.TabIndex = 14
        Me.TxtDelTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(723, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(107, 15)
        Me.Label10.TabIndex = 356
        Me.Label10.Text = "Delivery Tolerance"
        '
        'TxtPONo
        '
        Me.TxtPONo.Location = New System.Drawing.Point(836, 52)
        Me.TxtPONo.MaxLength = 50
        Me.TxtPONo.Name = "TxtPONo"
        Me.TxtPONo.Size = New System.Drawing.Size(169, 21)
        Me.TxtPONo.TabIndex = 13
        '
        'CbCurrency
        '
        Me.CbCurrency.DropDownWidth = 200
        Me.CbCurrency.FormattingEnabled = True
        Me.CbCurrency.Location = New System.Drawing.Point(440, 157)
        Me.CbCurrency.MaxLength = 3
        Me.CbCurrency.Name = "CbCurrency"
        Me.CbCurrency.Size = New System.Drawing.Size(156, 23)
        Me.CbCurrency.TabIndex = 12
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(345, 161)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(56, 15)
        Me.Label25.TabIndex = 350
        Me.Label25.Text = "Currency"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(543, 57)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(11, 15)
        Me.Label32.TabIndex = 349
        Me.Label32.Text = "-"
        '
        'CbFacility
        '
        Me.CbFacility.DropDownWidth = 200
        Me.CbFacility.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbFacility.FormattingEnabled = True
        Me.CbFacility.Location = New System.Drawing.Point(556, 53)
        Me.CbFacility.MaxLength = 3
        Me.CbFacility.Name = "CbFacility"
        Me.CbFacility.Size = New System.Drawing.Size(101, 23)
        Me.CbFacility.TabIndex = 8
        '
        'TxtContact
        '
        Me.TxtContact.Location = New System.Drawing.Point(440, 107)
        Me.TxtContact.Name = "TxtContact"
        Me.TxtContact.ReadOnly = True
        Me.TxtContact.Size = New System.Drawing.Size(217, 21)
        Me.TxtContact.TabIndex = 10
        Me.TxtContact.TabStop = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(346, 110)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(86, 15)
        Me.Label24.TabIndex = 337
        Me.Label24.Text = "Contact Name"
        '
        'CbCustomer
        '
        Me.CbCustomer.DropDownWidth = 300
        Me.CbCustomer.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbCustomer.FormattingEnabled = True
        Me.CbCustomer.Location = New System.Drawing.Point(440, 80)
        Me.CbCustomer.MaxLength = 12
        Me.CbCustomer.Name = "CbCustomer"
        Me.CbCustomer.Size = New System.Drawing.Size(217, 23)
        Me.CbCustomer.TabIndex = 9
        '
        'CbTax
        '
        Me.CbTax.DropDownWidth = 200
        Me.CbTax.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbTax.FormattingEnabled = True
        Me.CbTax.Location = New System.Drawing.Point(440, 53)
        Me.CbTax.MaxLength = 2
        Me.CbTax.Name = "CbTax"
        Me.CbTax.Size = New System.Drawing.Size(101, 23)
        Me.CbTax.TabIndex = 7
        '
        'CbHandlingClass
        '
        Me.CbHandlingClass.DropDownWidth = 200
        Me.CbHandlingClass.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbHandlingClass.FormattingEnabled = True
        Me.CbHandlingClass.Location = New System.Drawing.Point(119, 163)
        Me.CbHandlingClass.MaxLength = 1
        Me.CbHandlingClass.Name = "CbHandlingClass"
        Me.CbHandlingClass.Size = New System.Drawing.Size(153, 23)
        Me.CbHandlingClass.TabIndex = 5
        '
        'CbSOStatus
        '
        Me.CbSOStatus.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbSOStatus.FormattingEnabled = True
        Me.CbSOStatus.Location = New System.Drawing.Point(120, 137)
        Me.CbSOStatus.Name = "CbSOStatus"
        Me.CbSOStatus.Size = New System.Drawing.Size(107, 23)
        Me.CbSOStatus.TabIndex = 4
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(17, 140)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(62, 15)
        Me.Label21.TabIndex = 256
        Me.Label21.Text = "SO Status"
        '
        'gbDetail
        '
        Me.gbDetail.Controls.Add(Me.Label23)
        Me.gbDetail.Controls.Add(Me.TxtNote)
        Me.gbDetail.Controls.Add(Me.Label33)
        Me.gbDetail.Controls.Add(Me.BtnCopy)
        Me.gbDetail.Controls.Add(Me.lblCopy)
        Me.gbDetail.Controls.Add(Me.TxtSumQty)
        Me.gbDetail.Controls.Add(Me.Label13)
        Me.gbDetail.Controls.Add(Me.btnAdd)
        Me.gbDetail.Controls.Add(Me.lblRemove)
        Me.gbDetail.Controls.Add(Me.TxtSumAmount)
        Me.gbDetail.Controls.Add(Me.btnRemove)
        Me.gbDetail.Controls.Add(Me.TxtSumWeight)
        Me.gbDetail.Controls.Add(Me.lblAdd)
        Me.gbDetail.Controls.Add(Me.GridDetail)
        Me.gbDetail.Controls.Add(Me.Label17)
        Me.gbDetail.Controls.Add(Me.Label18)
        Me.gbDetail.Location = New System.Drawing.Point(4, 209)
        Me.gbDetail.Name = "gbDetail"
        Me.gbDetail.Size = New System.Drawing.Size(1326, 335)
        Me.gbDetail.TabIndex = 255
        Me.gbDetail.TabStop = False
        Me.gbDetail.Text = "SO Detail"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(977, 299)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(33, 15)
        Me.Label23.TabIndex = 275
        Me.Label23.Text = "Total"
        '
        'TxtNote
        '
        Me.TxtNote.Location = New System.Drawing.Point(53, 279)
        Me.TxtNote.MaxLength = 150
        Me.TxtNote.Multiline = True
        Me.TxtNote.Name = "TxtNote"
        Me.TxtNote.Size = New System.Drawing.Size(515, 49)
        Me.TxtNote.TabIndex = 21
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(14, 281)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(33, 15)
        Me.Label33.TabIndex = 273
        Me.Label33.Text = "Note"
        '
        'BtnCopy
        '
        Me.BtnCopy.BackgroundImage = CType(resources.GetObject("BtnCopy.BackgroundImage"), System.Drawing.Image)
        Me.BtnCopy.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnCopy.Location = New System.Drawing.Point(1180, 11)
        Me.BtnCopy.Name = "BtnCopy"
        Me.BtnCopy.Size = New System.Drawing.Size(39, 36)
        Me.BtnCopy.TabIndex = 18
        Me.BtnCopy.UseVisualStyleBackColor = True
        '
        'lblCopy
        '
        Me.lblCopy.AutoSize = True
        Me.lblCopy.BackColor = System.Drawing.SystemColors.Control
        Me.lblCopy.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopy.Location = New System.Drawing.Point(1184, 47)
        Me.lblCopy.Name = "lblCopy"
        Me.lblCopy.Size = New System.Drawing.Size(35, 14)
        Me.lblCopy.TabIndex = 272
        Me.lblCopy.Text = "Copy"
        '
        'TxtSumQty
        '
        Me.TxtSumQty.Location = New System.Drawing.Point(1015, 296)
        Me.TxtSumQty.Name = "TxtSumQty"
        Me.TxtSumQty.ReadOnly = True
        Me.TxtSumQty.Size = New System.Drawing.Size(101, 21)
        Me.TxtSumQty.TabIndex = 270
        Me.TxtSumQty.TabStop = False
        Me.TxtSumQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(1050, 277)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(24, 15)
        Me.Label13.TabIndex = 269
        Me.Label13.Text = "Qty"
        '
        'btnAdd
        '
        Me.btnAdd.BackgroundImage = CType(resources.GetObject("btnAdd.BackgroundImage"), System.Drawing.Image)
        Me.btnAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAdd.Location = New System.Drawing.Point(1229, 11)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(39, 36)
        Me.btnAdd.TabIndex = 19
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'lblRemove
        '
        Me.lblRemove.AutoSize = True
        Me.lblRemove.BackColor = System.Drawing.SystemColors.Control
        Me.lblRemove.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemove.Location = New System.Drawing.Point(1270, 47)
        Me.lblRemove.Name = "lblRemove"
        Me.lblRemove.Size = New System.Drawing.Size(52, 14)
        Me.lblRemove.TabIndex = 268
        Me.lblRemove.Text = "Remove"
        '
        'TxtSumAmount
        '
        Me.TxtSumAmount.Location = New System.Drawing.Point(1221, 296)
        Me.TxtSumAmount.Name = "TxtSumAmount"
        Me.TxtSumAmount.ReadOnly = True
        Me.TxtSumAmount.Size = New System.Drawing.Size(101, 21)
        Me.TxtSumAmount.TabIndex = 267
        Me.TxtSumAmount.TabStop = False
        Me.TxtSumAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnRemove
        '
        Me.btnRemove.BackgroundImage = CType(resources.GetObject("btnRemove.BackgroundImage"), System.Drawing.Image)
        Me.btnRemove.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRemove.Location = New System.Drawing.Point(1278, 11)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(39, 36)
        Me.btnRemove.TabIndex = 20
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'TxtSumWeight
        '
        Me.TxtSumWeight.Location = New System.Drawing.Point(1118, 296)
        Me.TxtSumWeight.Name = "TxtSumWeight"
        Me.TxtSumWeight.ReadOnly = True
        Me.TxtSumWeight.Size = New System.Drawing.Size(101, 21)
        Me.TxtSumWeight.TabIndex = 266
        Me.TxtSumWeight.TabStop = False
        Me.TxtSumWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAdd
        '
        Me.lblAdd.AutoSize = True
        Me.lblAdd.BackColor = System.Drawing.SystemColors.Control
        Me.lblAdd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd.Location = New System.Drawing.Point(1233, 47)
        Me.lblAdd.Name = "lblAdd"
        Me.lblAdd.Size = New System.Drawing.Size(29, 14)
        Me.lblAdd.TabIndex = 266
        Me.lblAdd.Text = "Add"
        '
        'GridDetail
        '
        Me.GridDetail.AllowUserToAddRows = False
        Me.GridDetail.AllowUserToOrderColumns = True
        Me.GridDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSONo, Me.colSeqNo, Me.colProductNo, Me.colDlvDate, Me.colDeliveryTime, Me.colDlvLocation, Me.colLocation, Me.colPlant, Me.colPartNo, Me.colPartName, Me.colModel, Me.colMaker, Me.colMill, Me.colCommodity, Me.colSpecCd, Me.colSpec, Me.colCoating, Me.colCoatCd, Me.colOiling, Me.colThick, Me.colWidth, Me.colLength1, Me.colLength2, Me.colQty, Me.colQtyPack, Me.colWeight, Me.colUnitWeight, Me.colUOM, Me.colCurrency, Me.colPrice, Me.colAmount, Me.colRemark, Me.colFileInspectionDrawing, Me.colSOStatus, Me.colStatus, Me.colNextProcess, Me.colNextDocNo, Me.colEntUser, Me.colEntDate, Me.colModUser, Me.colModDate})
        Me.GridDetail.Location = New System.Drawing.Point(2, 64)
        Me.GridDetail.Name = "GridDetail"
        Me.GridDetail.ReadOnly = True
        Me.GridDetail.RowHeadersWidth = 50
        Me.GridDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridDetail.Size = New System.Drawing.Size(1324, 210)
        Me.GridDetail.TabIndex = 0
        Me.GridDetail.TabStop = False
        '
        'colSONo
        '
        Me.colSONo.HeaderText = "SONo"
        Me.colSONo.Name = "colSONo"
        Me.colSONo.ReadOnly = True
        Me.colSONo.Visible = False
        '
        'colSeqNo
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colSeqNo.DefaultCellStyle = DataGridViewCellStyle1
        Me.colSeqNo.HeaderText = "Seq No"
        Me.colSeqNo.Name = "colSeqNo"
        Me.colSeqNo.ReadOnly = True
        Me.colSeqNo.Width = 60
        '
        'colProductNo
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colProductNo.DefaultCellStyle = DataGridViewCellStyle2
        Me.colProductNo.HeaderText = "Product No"
        Me.colProductNo.Name = "colProductNo"
        Me.colProductNo.ReadOnly = True
        Me.colProductNo.Width = 70
        '
        'colDlvDate
        '
        Me.colDlvDate.HeaderText = "Delivery Date"
        Me.colDlvDate.Name = "colDlvDate"
        Me.colDlvDate.ReadOnly = True
        '
        'colDeliveryTime
        '
        Me.colDeliveryTime.HeaderText = "Delivery Time"
        Me.colDeliveryTime.Name = "colDeliveryTime"
        Me.colDeliveryTime.ReadOnly = True
        '
        'colDlvLocation
        '
        Me.colDlvLocation.HeaderText = "Delivery Destination"
        Me.colDlvLocation.Name = "colDlvLocation"
        Me.colDlvLocation.ReadOnly = True
        '
        'colLocation
        '
        Me.colLocation.HeaderText = "Location"
        Me.colLocation.Name = "colLocation"
        Me.colLocation.ReadOnly = True
        '
        'colPlant
        '
        Me.colPlant.HeaderText = "Plant"
        Me.colPlant.Name = "colPlant"
        Me.colPlant.ReadOnly = True
        '
        'colPartNo
        '
        Me.colPartNo.HeaderText = "Part No"
        Me.colPartNo.Name = "colPartNo"
        Me.colPartNo.ReadOnly = True
        '
        'colPartName
        '
        Me.colPartName.HeaderText = "Part Name"
        Me.colPartName.Name = "colPartName"
        Me.colPartName.ReadOnly = True
        '
        'colModel
        '
        Me.colModel.HeaderText = "Model"
        Me.colModel.Name = "colModel"
        Me.colModel.ReadOnly = True
        '
        'colMaker
        '
        Me.colMaker.HeaderText = "Maker"
        Me.colMaker.Name = "colMaker"
        Me.colMaker.ReadOnly = True
        '
        'colMill
        '
        Me.colMill.HeaderText = "Mill"
        Me.colMill.Name = "colMill"
        Me.colMill.ReadOnly = True
        '
        'colCommodity
        '
        Me.colCommodity.HeaderText = "Commodity"
        Me.colCommodity.Name = "colCommodity"
        Me.colCommodity.ReadOnly = True
        '
        'colSpecCd
        '
        Me.colSpecCd.HeaderText = "SpecCd"
        Me.colSpecCd.Name = "colSpecCd"
        Me.colSpecCd.ReadOnly = True
        Me.colSpecCd.Visible = False
        '
        'colSpec
        '
        Me.colSpec.HeaderText = "Spec"
        Me.colSpec.Name = "colSpec"
        Me.colSpec.ReadOnly = True
        '
        'colCoating
        '
        Me.colCoating.HeaderText = "Coating"
        Me.colCoating.Name = "colCoating"
        Me.colCoating.ReadOnly = True
        '
        'colCoatCd
        '
        Me.colCoatCd.HeaderText = "CoatCd"
        Me.colCoatCd.Name = "colCoatCd"
        Me.colCoatCd.ReadOnly = True
        Me.colCoatCd.Visible = False
        '
        'colOiling
        '
        Me.colOiling.HeaderText = "Oiling"
        Me.colOiling.Name = "colOiling"
        Me.colOiling.ReadOnly = True
        '
        'colThick
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colThick.DefaultCellStyle = DataGridViewCellStyle3
        Me.colThick.HeaderText = "Thick"
        Me.colThick.Name = "colThick"
        Me.colThick.ReadOnly = True
        '
        'colWidth
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colWidth.DefaultCellStyle = DataGridViewCellStyle4
        Me.colWidth.HeaderText = "Width"
        Me.colWidth.Name = "colWidth"
        Me.colWidth.ReadOnly = True
        '
        'colLength1
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colLength1.DefaultCellStyle = DataGridViewCellStyle5
        Me.colLength1.HeaderText = "Length 1"
        Me.colLength1.Name = "colLength1"
        Me.colLength1.ReadOnly = True
        '
        'colLength2
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colLength2.DefaultCellStyle = DataGridViewCellStyle6
        Me.colLength2.HeaderText = "Length 2"
        Me.colLength2.Name = "colLength2"
        Me.colLength2.ReadOnly = True
        '
        'colQty
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colQty.DefaultCellStyle = DataGridViewCellStyle7
        Me.colQty.HeaderText = "Qty"
        Me.colQty.Name = "colQty"
        Me.colQty.ReadOnly = True
        '
        'colQtyPack
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colQtyPack.DefaultCellStyle = DataGridViewCellStyle8
        Me.colQtyPack.HeaderText = "Qty/Pack"
        Me.colQtyPack.Name = "colQtyPack"
        Me.colQtyPack.ReadOnly = True
        '
        'colWeight
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colWeight.DefaultCellStyle = DataGridViewCellStyle9
        Me.colWeight.HeaderText = "Weight"
        Me.colWeight.Name = "colWeight"
        Me.colWeight.ReadOnly = True
        '
        'colUnitWeight
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colUnitWeight.DefaultCellStyle = DataGridViewCellStyle10
        Me.colUnitWeight.HeaderText = "Weight/Sheet"
        Me.colUnitWeight.Name = "colUnitWeight"
        Me.colUnitWeight.ReadOnly = True
        '
        'colUOM
        '
        Me.colUOM.HeaderText = "UOM"
        Me.colUOM.Name = "colUOM"
        Me.colUOM.ReadOnly = True
        '
        'colCurrency
        '
        Me.colCurrency.HeaderText = "Currency"
        Me.colCurrency.Name = "colCurrency"
        Me.colCurrency.ReadOnly = True
        '
        'colPrice
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colPrice.DefaultCellStyle = DataGridViewCellStyle11
        Me.colPrice.HeaderText = "Price"
        Me.colPrice.Name = "colPrice"
        Me.colPrice.ReadOnly = True
        '
        'colAmount
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colAmount.DefaultCellStyle = DataGridViewCellStyle12
        Me.colAmount.HeaderText = "Amount"
        Me.colAmount.Name = "colAmount"
        Me.colAmount.ReadOnly = True
        '
        'colRemark
        '
        Me.colRemark.HeaderText = "Remark"
        Me.colRemark.Name = "colRemark"
        Me.colRemark.ReadOnly = True
        '
        'colFileInspectionDrawing
        '
        Me.colFileInspectionDrawing.HeaderText = "File Inspection Drawing"
        Me.colFileInspectionDrawing.Name = "colFileInspectionDrawing"
        Me.colFileInspectionDrawing.ReadOnly = True
        '
        'colSOStatus
        '
        Me.colSOStatus.HeaderText = "SOStatus"
        Me.colSOStatus.Name = "colSOStatus"
        Me.colSOStatus.ReadOnly = True
        '
        'colStatus
        '
        Me.colStatus.HeaderText = "Status"
        Me.colStatus.Name = "colStatus"
        Me.colStatus.ReadOnly = True
        Me.colStatus.Visible = False
        Me.colStatus.Width = 50
        '
        'colNextProcess
        '
        Me.colNextProcess.HeaderText = "NextProcess"
        Me.colNextProcess.Name = "colNextProcess"
        Me.colNextProcess.ReadOnly = True
        Me.colNextProcess.Visible = False
        '
        'colNextDocNo
        '
        Me.colNextDocNo.HeaderText = "NextDocNo"
        Me.colNextDocNo.Name = "colNextDocNo"
        Me.colNextDocNo.ReadOnly = True
        Me.colNextDocNo.Visible = False
        '
        'colEntUser
        '
        Me.colEntUser.HeaderText = "EntUser"
        Me.colEntUser.Name = "colEntUser"
        Me.colEntUser.ReadOnly = True
        Me.colEntUser.Visible = False
        '
        'colEntDate
        '
        Me.colEntDate.HeaderText = "EntDate"
        Me.colEntDate.Name = "colEntDate"
        Me.colEntDate.ReadOnly = True
        Me.colEntDate.Visible = False
        '
        'colModUser
        '
        Me.colModUser.HeaderText = "ModUser"
        Me.colModUser.Name = "colModUser"
        Me.colModUser.ReadOnly = True
        Me.colModUser.Visible = False
        '
        'colModDate
        '
        Me.colModDate.HeaderText = "ModDate"
        Me.colModDate.Name = "colModDate"
        Me.colModDate.ReadOnly = True
        Me.colModDate.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(1143, 279)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(45, 15)
        Me.Label17.TabIndex = 253
        Me.Label17.Text = "Weight"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(1245, 277)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(49, 15)
        Me.Label18.TabIndex = 254
        Me.Label18.Text = "Amount"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(722, 55)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 15)
        Me.Label8.TabIndex = 249
        Me.Label8.Text = "Customer PO No."
        '
        'CbSettleTerm
        '
        Me.CbSettleTerm.DropDownWidth = 200
        Me.CbSettleTerm.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbSettleTerm.FormattingEnabled = True
        Me.CbSettleTerm.Location = New System.Drawing.Point(440, 131)
        Me.CbSettleTerm.MaxLength = 4
        Me.CbSettleTerm.Name = "CbSettleTerm"
        Me.CbSettleTerm.Size = New System.Drawing.Size(217, 23)
        Me.CbSettleTerm.TabIndex = 11
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(346, 135)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(69, 15)
        Me.Label19.TabIndex = 247
        Me.Label19.Text = "Settle Term"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(346, 84)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 15)
        Me.Label7.TabIndex = 41
        Me.Label7.Text = "Customer"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(345, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 15)
        Me.Label4.TabIndex = 40
        Me.Label4.Text = "Tax - Facility"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 166)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 15)
        Me.Label3.TabIndex = 39
        Me.Label3.Text = "Handling Class"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 115)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 15)
        Me.Label2.TabIndex = 38
        Me.Label2.Text = "SO Date"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 89)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 15)
        Me.Label1.TabIndex = 37
        Me.Label1.Text = "SO No."
        '
        'pnlStatus
        '
        Me.pnlStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlStatus.Controls.Add(Me.TxtStatus)
        Me.pnlStatus.Controls.Add(Me.Label6)
        Me.pnlStatus.Location = New System.Drawing.Point(1173, 3)
        Me.pnlStatus.Name = "pnlStatus"
        Me.pnlStatus.Size = New System.Drawing.Size(160, 37)
        Me.pnlStatus.TabIndex = 36
        '
        'TxtStatus
        '
        Me.TxtStatus.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtStatus.Location = New System.Drawing.Point(59, 7)
        Me.TxtStatus.Name = "TxtStatus"
        Me.TxtStatus.ReadOnly = True
        Me.TxtStatus.Size = New System.Drawing.Size(93, 21)
        Me.TxtStatus.TabIndex = 268
        Me.TxtStatus.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 15)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Status "
        '
        'pnlModified
        '
        Me.pnlModified.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlModified.Controls.Add(Me.TxtModDate)
        Me.pnlModified.Controls.Add(Me.Label27)
        Me.pnlModified.Controls.Add(Me.TxtModUser)
        Me.pnlModified.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlModified.Location = New System.Drawing.Point(307, 690)
        Me.pnlModified.Name = "pnlModified"
        Me.pnlModified.Size = New System.Drawing.Size(297, 29)
        Me.pnlModified.TabIndex = 220
        '
        'TxtModDate
        '
        Me.TxtModDate.Location = New System.Drawing.Point(159, 3)
        Me.TxtModDate.Name = "TxtModDate"
        Me.TxtModDate.ReadOnly = True
        Me.TxtModDate.Size = New System.Drawing.Size(129, 20)
        Me.TxtModDate.TabIndex = 8
        Me.TxtModDate.TabStop = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(3, 6)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(71, 14)
        Me.Label27.TabIndex = 5
        Me.Label27.Text = "Last Modified"
        '
        'TxtModUser
        '
        Me.TxtModUser.Location = New System.Drawing.Point(88, 3)
        Me.TxtModUser.Name = "TxtModUser"
        Me.TxtModUser.ReadOnly = True
        Me.TxtModUser.Size = New System.Drawing.Size(65, 20)
        Me.TxtModUser.TabIndex = 7
        Me.TxtModUser.TabStop = False
        '
        'pnlCreated
        '
        Me.pnlCreated.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCreated.Controls.Add(Me.Label28)
        Me.pnlCreated.Controls.Add(Me.TxtCreatedUser)
        Me.pnlCreated.Controls.Add(Me.TxtCreatedDate)
        Me.pnlCreated.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlCreated.Location = New System.Drawing.Point(7, 690)
        Me.pnlCreated.Name = "pnlCreated"
        Me.pnlCreated.Size = New System.Drawing.Size(297, 29)
        Me.pnlCreated.TabIndex = 219
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(3, 6)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(45, 14)
        Me.Label28.TabIndex = 6
        Me.Label28.Text = "Created"
        '
        'TxtCreatedUser
        '
        Me.TxtCreatedUser.Location = New System.Drawing.Point(87, 3)
        Me.TxtCreatedUser.Name = "TxtCreatedUser"
        Me.TxtCreatedUser.ReadOnly = True
        Me.TxtCreatedUser.Size = New System.Drawing.Size(65, 20)
        Me.TxtCreatedUser.TabIndex = 1
        Me.TxtCreatedUser.TabStop = False
        '
        'TxtCreatedDate
        '
        Me.TxtCreatedDate.Location = New System.Drawing.Point(158, 3)
        Me.TxtCreatedDate.Name = "TxtCreatedDate"
        Me.TxtCreatedDate.ReadOnly = True
        Me.TxtCreatedDate.Size = New System.Drawing.Size(129, 20)
        Me.TxtCreatedDate.TabIndex = 2
        Me.TxtCreatedDate.TabStop = False
        '
        'frmEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1350, 722)
        Me.Controls.Add(Me.pnlModified)
        Me.Controls.Add(Me.pnlCreated)
        Me.Controls.Add(Me.pnlBtn)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.pnlEntry)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(1366, 761)
        Me.MinimumSize = New System.Drawing.Size(1366, 761)
        Me.Name = "frmEntry"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SL01SlsOrd | Sales Order - Entry"
        Me.pnlBtn.ResumeLayout(False)
        Me.pnlBtn.PerformLayout()
        Me.pnlHeader.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlEntry.ResumeLayout(False)
        Me.pnlEntry.PerformLayout()
        Me.pnlKanban.ResumeLayout(False)
        Me.pnlKanban.PerformLayout()
        Me.pnlCommercial.ResumeLayout(False)
        Me.pnlCommercial.PerformLayout()
        Me.gbDetail.ResumeLayout(False)
        Me.gbDetail.PerformLayout()
        CType(Me.GridDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlStatus.ResumeLayout(False)
        Me.pnlStatus.PerformLayout()
        Me.pnlModified.ResumeLayout(False)
        Me.pnlModified.PerformLayout()
        Me.pnlCreated.ResumeLayout(False)
        Me.pnlCreated.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
