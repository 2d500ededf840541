<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddDetail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddDetail))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblCurrentTime = New System.Windows.Forms.Label()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.lblProgramName = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbMill = New System.Windows.Forms.ComboBox()
        Me.cmbMaker = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtFacility = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnFind = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtLength2 = New System.Windows.Forms.TextBox()
        Me.txtLength1 = New System.Windows.Forms.TextBox()
        Me.txtWidth = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtThick = New System.Windows.Forms.TextBox()
        Me.txtCustomer = New System.Windows.Forms.TextBox()
        Me.txtTax = New System.Windows.Forms.TextBox()
        Me.lblLength = New System.Windows.Forms.Label()
        Me.txtHandlingClass = New System.Windows.Forms.TextBox()
        Me.lblThickness = New System.Windows.Forms.Label()
        Me.lblWidth = New System.Windows.Forms.Label()
        Me.cmbCommodity = New System.Windows.Forms.ComboBox()
        Me.cmbSpec = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblCommodity = New System.Windows.Forms.Label()
        Me.lblMaker = New System.Windows.Forms.Label()
        Me.lblSpesification = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgvDetail = New System.Windows.Forms.DataGridView()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.colProductNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMaker = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMill = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCommodity = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSpecCd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSpec = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCoating = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCoatCd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colOiling = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colThick = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWidth = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLength1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLength2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPartNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPartName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colWeightPerSheet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colQtyPack = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colModel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUOM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlHeader.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.PaleGreen
        Me.pnlHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHeader.Controls.Add(Me.Panel6)
        Me.pnlHeader.Controls.Add(Me.lblProgramName)
        Me.pnlHeader.Controls.Add(Me.PictureBox1)
        Me.pnlHeader.Location = New System.Drawing.Point(1, 7)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(883, 62)
        Me.pnlHeader.TabIndex = 47
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.PaleGreen
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.lblCurrentTime)
        Me.Panel6.Controls.Add(Me.lblUsername)
        Me.Panel6.Location = New System.Drawing.Point(714, -1)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(168, 62)
        Me.Panel6.TabIndex = 276
        '
        'lblCurrentTime
        '
        Me.lblCurrentTime.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentTime.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblCurrentTime.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCurrentTime.Location = New System.Drawing.Point(-7, 31)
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
        Me.lblUsername.Location = New System.Drawing.Point(-2, 11)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(167, 15)
        Me.lblUsername.TabIndex = 40
        Me.lblUsername.Text = "UserID-FullName"
        Me.lblUsername.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblProgramName
        '
        Me.lblProgramName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgramName.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblProgramName.Location = New System.Drawing.Point(141, 3)
        Me.lblProgramName.Name = "lblProgramName"
        Me.lblProgramName.Size = New System.Drawing.Size(570, 52)
        Me.lblProgramName.TabIndex = 13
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbMill)
        Me.GroupBox1.Controls.Add(Me.cmbMaker)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtFacility)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.btnFind)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtLength2)
        Me.GroupBox1.Controls.Add(Me.txtLength1)
        Me.GroupBox1.Controls.Add(Me.txtWidth)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtThick)
        Me.GroupBox1.Controls.Add(Me.txtCustomer)
        Me.GroupBox1.Controls.Add(Me.txtTax)
        Me.GroupBox1.Controls.Add(Me.lblLength)
        Me.GroupBox1.Controls.Add(Me.txtHandlingClass)
        Me.GroupBox1.Controls.Add(Me.lblThickness)
        Me.GroupBox1.Controls.Add(Me.lblWidth)
        Me.GroupBox1.Controls.Add(Me.cmbCommodity)
        Me.GroupBox1.Controls.Add(Me.cmbSpec)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.lblCommodity)
        Me.GroupBox1.Controls.Add(Me.lblMaker)
        Me.GroupBox1.Controls.Add(Me.lblSpesification)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(9, 71)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(864, 122)
        Me.GroupBox1.TabIndex = 50
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Parameter"
        '
        'cmbMill
        '
        Me.cmbMill.DropDownWidth = 200
        Me.cmbMill.FormattingEnabled = True
        Me.cmbMill.Location = New System.Drawing.Point(268, 88)
        Me.cmbMill.MaxLength = 2
        Me.cmbMill.Name = "cmbMill"
        Me.cmbMill.Size = New System.Drawing.Size(101, 23)
        Me.cmbMill.TabIndex = 2
        '
        'cmbMaker
        '
        Me.cmbMaker.DropDownWidth = 200
        Me.cmbMaker.FormattingEnabled = True
        Me.cmbMaker.Location = New System.Drawing.Point(141, 88)
        Me.cmbMaker.MaxLength = 2
        Me.cmbMaker.Name = "cmbMaker"
        Me.cmbMaker.Size = New System.Drawing.Size(111, 23)
        Me.cmbMaker.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(224, 67)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(11, 15)
        Me.Label6.TabIndex = 222
        Me.Label6.Text = "-"
        '
        'txtFacility
        '
        Me.txtFacility.Location = New System.Drawing.Point(237, 64)
        Me.txtFacility.Name = "txtFacility"
        Me.txtFacility.ReadOnly = True
        Me.txtFacility.Size = New System.Drawing.Size(81, 21)
        Me.txtFacility.TabIndex = 221
        Me.txtFacility.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(254, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(11, 15)
        Me.Label3.TabIndex = 220
        Me.Label3.Text = "-"
        '
        'btnFind
        '
        Me.btnFind.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFind.Location = New System.Drawing.Point(772, 25)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(81, 34)
        Me.btnFind.TabIndex = 9
        Me.btnFind.Text = "Find"
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(415, 93)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 15)
        Me.Label7.TabIndex = 218
        Me.Label7.Text = "Size (mm)"
        '
        'txtLength2
        '
        Me.txtLength2.Location = New System.Drawing.Point(670, 90)
        Me.txtLength2.MaxLength = 8
        Me.txtLength2.Name = "txtLength2"
        Me.txtLength2.Size = New System.Drawing.Size(56, 21)
        Me.txtLength2.TabIndex = 8
        Me.txtLength2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLength1
        '
        Me.txtLength1.Location = New System.Drawing.Point(612, 90)
        Me.txtLength1.MaxLength = 8
        Me.txtLength1.Name = "txtLength1"
        Me.txtLength1.Size = New System.Drawing.Size(56, 21)
        Me.txtLength1.TabIndex = 7
        Me.txtLength1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(554, 90)
        Me.txtWidth.MaxLength = 7
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(56, 21)
        Me.txtWidth.TabIndex = 6
        Me.txtWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(670, 72)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(55, 15)
        Me.Label10.TabIndex = 135
        Me.Label10.Text = "Length 2"
        '
        'txtThick
        '
        Me.txtThick.Location = New System.Drawing.Point(496, 90)
        Me.txtThick.MaxLength = 9
        Me.txtThick.Name = "txtThick"
        Me.txtThick.Size = New System.Drawing.Size(56, 21)
        Me.txtThick.TabIndex = 5
        Me.txtThick.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCustomer
        '
        Me.txtCustomer.Location = New System.Drawing.Point(141, 40)
        Me.txtCustomer.Name = "txtCustomer"
        Me.txtCustomer.ReadOnly = True
        Me.txtCustomer.Size = New System.Drawing.Size(126, 21)
        Me.txtCustomer.TabIndex = 212
        Me.txtCustomer.TabStop = False
        '
        'txtTax
        '
        Me.txtTax.Location = New System.Drawing.Point(141, 64)
        Me.txtTax.Name = "txtTax"
        Me.txtTax.ReadOnly = True
        Me.txtTax.Size = New System.Drawing.Size(81, 21)
        Me.txtTax.TabIndex = 211
        Me.txtTax.TabStop = False
        '
        'lblLength
        '
        Me.lblLength.AutoSize = True
        Me.lblLength.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLength.Location = New System.Drawing.Point(612, 72)
        Me.lblLength.Name = "lblLength"
        Me.lblLength.Size = New System.Drawing.Size(55, 15)
        Me.lblLength.TabIndex = 130
        Me.lblLength.Text = "Length 1"
        '
        'txtHandlingClass
        '
        Me.txtHandlingClass.Location = New System.Drawing.Point(141, 15)
        Me.txtHandlingClass.Name = "txtHandlingClass"
        Me.txtHandlingClass.ReadOnly = True
        Me.txtHandlingClass.Size = New System.Drawing.Size(126, 21)
        Me.txtHandlingClass.TabIndex = 209
        Me.txtHandlingClass.TabStop = False
        '
        'lblThickness
        '
        Me.lblThickness.AutoSize = True
        Me.lblThickness.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblThickness.Location = New System.Drawing.Point(506, 72)
        Me.lblThickness.Name = "lblThickness"
        Me.lblThickness.Size = New System.Drawing.Size(36, 15)
        Me.lblThickness.TabIndex = 128
        Me.lblThickness.Text = "Thick"
        '
        'lblWidth
        '
        Me.lblWidth.AutoSize = True
        Me.lblWidth.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWidth.Location = New System.Drawing.Point(561, 72)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(41, 15)
        Me.lblWidth.TabIndex = 129
        Me.lblWidth.Text = "Width "
        '
        'cmbCommodity
        '
        Me.cmbCommodity.DropDownWidth = 300
        Me.cmbCommodity.FormattingEnabled = True
        Me.cmbCommodity.Location = New System.Drawing.Point(496, 13)
        Me.cmbCommodity.MaxLength = 2
        Me.cmbCommodity.Name = "cmbCommodity"
        Me.cmbCommodity.Size = New System.Drawing.Size(142, 23)
        Me.cmbCommodity.TabIndex = 3
        '
        'cmbSpec
        '
        Me.cmbSpec.DropDownWidth = 380
        Me.cmbSpec.FormattingEnabled = True
        Me.cmbSpec.Location = New System.Drawing.Point(496, 39)
        Me.cmbSpec.MaxLength = 30
        Me.cmbSpec.Name = "cmbSpec"
        Me.cmbSpec.Size = New System.Drawing.Size(198, 23)
        Me.cmbSpec.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(30, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 15)
        Me.Label4.TabIndex = 136
        Me.Label4.Text = "Customer"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(30, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 15)
        Me.Label2.TabIndex = 132
        Me.Label2.Text = "Handling Class "
        '
        'lblCommodity
        '
        Me.lblCommodity.AutoSize = True
        Me.lblCommodity.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommodity.Location = New System.Drawing.Point(415, 17)
        Me.lblCommodity.Name = "lblCommodity"
        Me.lblCommodity.Size = New System.Drawing.Size(73, 15)
        Me.lblCommodity.TabIndex = 128
        Me.lblCommodity.Text = "Commodity "
        '
        'lblMaker
        '
        Me.lblMaker.AutoSize = True
        Me.lblMaker.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaker.Location = New System.Drawing.Point(30, 93)
        Me.lblMaker.Name = "lblMaker"
        Me.lblMaker.Size = New System.Drawing.Size(68, 15)
        Me.lblMaker.TabIndex = 125
        Me.lblMaker.Text = "Maker - Mill"
        '
        'lblSpesification
        '
        Me.lblSpesification.AutoSize = True
        Me.lblSpesification.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpesification.Location = New System.Drawing.Point(415, 44)
        Me.lblSpesification.Name = "lblSpesification"
        Me.lblSpesification.Size = New System.Drawing.Size(35, 15)
        Me.lblSpesification.TabIndex = 122
        Me.lblSpesification.Text = "Spec"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(30, 66)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 15)
        Me.Label1.TabIndex = 117
        Me.Label1.Text = "Tax - Facility"
        '
        'dgvDetail
        '
        Me.dgvDetail.AllowUserToAddRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Wheat
        Me.dgvDetail.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colProductNo, Me.colMaker, Me.colMill, Me.colCommodity, Me.colSpecCd, Me.colSpec, Me.colCoating, Me.colCoatCd, Me.colOiling, Me.colThick, Me.colWidth, Me.colLength1, Me.colLength2, Me.colPartNo, Me.colPartName, Me.colWeightPerSheet, Me.colQtyPack, Me.colModel, Me.colUOM})
        Me.dgvDetail.Location = New System.Drawing.Point(1, 200)
        Me.dgvDetail.Name = "dgvDetail"
        Me.dgvDetail.ReadOnly = True
        Me.dgvDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDetail.Size = New System.Drawing.Size(883, 417)
        Me.dgvDetail.TabIndex = 10
        Me.dgvDetail.TabStop = False
        '
        'Timer1
        '
        '
        'colProductNo
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colProductNo.DefaultCellStyle = DataGridViewCellStyle2
        Me.colProductNo.HeaderText = "Product No"
        Me.colProductNo.Name = "colProductNo"
        Me.colProductNo.ReadOnly = True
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
        'colWeightPerSheet
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colWeightPerSheet.DefaultCellStyle = DataGridViewCellStyle7
        Me.colWeightPerSheet.HeaderText = "Weight/Sheet"
        Me.colWeightPerSheet.Name = "colWeightPerSheet"
        Me.colWeightPerSheet.ReadOnly = True
        '
        'colQtyPack
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colQtyPack.DefaultCellStyle = DataGridViewCellStyle8
        Me.colQtyPack.HeaderText = "Qty/Pack"
        Me.colQtyPack.Name = "colQtyPack"
        Me.colQtyPack.ReadOnly = True
        '
        'colModel
        '
        Me.colModel.HeaderText = "Model"
        Me.colModel.Name = "colModel"
        Me.colModel.ReadOnly = True
        '
        'colUOM
        '
        Me.colUOM.HeaderText = "UOM"
        Me.colUOM.Name = "colUOM"
        Me.colUOM.ReadOnly = True
        '
        'frmAddDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(885, 618)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.dgvDetail)
        Me.Controls.Add(Me.pnlHeader)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(901, 657)
        Me.MinimumSize = New System.Drawing.Size(901, 657)
        Me.Name = "frmAddDetail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SL01SlsOrd | Sales Order - Add Detail"
        Me.pnlHeader.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents lblProgramName As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbMill As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMaker As System.Windows.Forms.ComboBox
    Private WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtFacility As System.Windows.Forms.TextBox
    Private WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Private WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtLength2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLength1 As System.Windows.Forms.TextBox
    Friend WithEvents txtWidth As System.Windows.Forms.TextBox
    Private WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtThick As System.Windows.Forms.TextBox
    Friend WithEvents txtCustomer As System.Windows.Forms.TextBox
    Friend WithEvents txtTax As System.Windows.Forms.TextBox
    Private WithEvents lblLength As System.Windows.Forms.Label
    Friend WithEvents txtHandlingClass As System.Windows.Forms.TextBox
    Private WithEvents lblThickness As System.Windows.Forms.Label
    Private WithEvents lblWidth As System.Windows.Forms.Label
    Friend WithEvents cmbCommodity As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSpec As System.Windows.Forms.ComboBox
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents lblCommodity As System.Windows.Forms.Label
    Private WithEvents lblMaker As System.Windows.Forms.Label
    Private WithEvents lblSpesification As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgvDetail As System.Windows.Forms.DataGridView
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblCurrentTime As System.Windows.Forms.Label
    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Friend WithEvents colProductNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMaker As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMill As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCommodity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSpecCd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSpec As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCoating As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCoatCd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colOiling As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colThick As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWidth As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLength1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLength2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPartNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPartName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWeightPerSheet As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colQtyPack As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colModel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUOM As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
