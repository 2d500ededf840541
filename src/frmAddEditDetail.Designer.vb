<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddEditDetail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddEditDetail))
        Me.pnlModified = New System.Windows.Forms.Panel()
        Me.txtModDate = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtModUser = New System.Windows.Forms.TextBox()
        Me.pnlCreated = New System.Windows.Forms.Panel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtEntUser = New System.Windows.Forms.TextBox()
        Me.txtEntDate = New System.Windows.Forms.TextBox()
        Me.pnlEntry = New System.Windows.Forms.Panel()
        Me.txtSpecCd = New System.Windows.Forms.TextBox()
        Me.txtModel = New System.Windows.Forms.TextBox()
        Me.txtSOStatus = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtSOSeqNo = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.btnInspectionDrawing = New System.Windows.Forms.Button()
        Me.txtInspectionDrawing = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.dtpDeliveryDate = New System.Windows.Forms.DateTimePicker()
        Me.mtbDeliveryDate = New System.Windows.Forms.MaskedTextBox()
        Me.txtOiling = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtRemark = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtCurrency = New System.Windows.Forms.TextBox()
        Me.cmbUom = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtDeliveryTime = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtLength2 = New System.Windows.Forms.TextBox()
        Me.txtLength1 = New System.Windows.Forms.TextBox()
        Me.txtWidth = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtThick = New System.Windows.Forms.TextBox()
        Me.lblLength = New System.Windows.Forms.Label()
        Me.lblThickness = New System.Windows.Forms.Label()
        Me.lblWidth = New System.Windows.Forms.Label()
        Me.cmbPlant = New System.Windows.Forms.ComboBox()
        Me.cmbLocation = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtCoating = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtMill = New System.Windows.Forms.TextBox()
        Me.txtMaker = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblMaker = New System.Windows.Forms.Label()
        Me.txtCommodity = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtProductNo = New System.Windows.Forms.TextBox()
        Me.txtQtyPack = New System.Windows.Forms.TextBox()
        Me.txtWeightSheet = New System.Windows.Forms.TextBox()
        Me.txtWeight = New System.Windows.Forms.TextBox()
        Me.txtQty = New System.Windows.Forms.TextBox()
        Me.txtSpec = New System.Windows.Forms.TextBox()
        Me.txtPartNo = New System.Windows.Forms.TextBox()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.txtPrice = New System.Windows.Forms.TextBox()
        Me.cmbDestination = New System.Windows.Forms.ComboBox()
        Me.txtPartName = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblCurrentTime = New System.Windows.Forms.Label()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.lblProgramName = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblOK = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblCancel = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.txtCoatCd = New System.Windows.Forms.TextBox()
        Me.pnlModified.SuspendLayout()
        Me.pnlCreated.SuspendLayout()
        Me.pnlEntry.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlModified
        '
        Me.pnlModified.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlModified.Controls.Add(Me.txtModDate)
        Me.pnlModified.Controls.Add(Me.Label27)
        Me.pnlModified.Controls.Add(Me.txtModUser)
        Me.pnlModified.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlModified.Location = New System.Drawing.Point(305, 412)
        Me.pnlModified.Name = "pnlModified"
        Me.pnlModified.Size = New System.Drawing.Size(297, 29)
        Me.pnlModified.TabIndex = 225
        '
        'txtModDate
        '
        Me.txtModDate.Location = New System.Drawing.Point(159, 3)
        Me.txtModDate.Name = "txtModDate"
        Me.txtModDate.ReadOnly = True
        Me.txtModDate.Size = New System.Drawing.Size(129, 20)
        Me.txtModDate.TabIndex = 8
        Me.txtModDate.TabStop = False
        Me.txtModDate.Text = "04/07/2018 12:00:00"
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
        'txtModUser
        '
        Me.txtModUser.Location = New System.Drawing.Point(88, 3)
        Me.txtModUser.Name = "txtModUser"
        Me.txtModUser.ReadOnly = True
        Me.txtModUser.Size = New System.Drawing.Size(65, 20)
        Me.txtModUser.TabIndex = 7
        Me.txtModUser.TabStop = False
        Me.txtModUser.Text = "XXX04"
        '
        'pnlCreated
        '
        Me.pnlCreated.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCreated.Controls.Add(Me.Label28)
        Me.pnlCreated.Controls.Add(Me.txtEntUser)
        Me.pnlCreated.Controls.Add(Me.txtEntDate)
        Me.pnlCreated.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlCreated.Location = New System.Drawing.Point(5, 412)
        Me.pnlCreated.Name = "pnlCreated"
        Me.pnlCreated.Size = New System.Drawing.Size(297, 29)
        Me.pnlCreated.TabIndex = 224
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
        'txtEntUser
        '
        Me.txtEntUser.Location = New System.Drawing.Point(87, 3)
        Me.txtEntUser.Name = "txtEntUser"
        Me.txtEntUser.ReadOnly = True
        Me.txtEntUser.Size = New System.Drawing.Size(65, 20)
        Me.txtEntUser.TabIndex = 1
        Me.txtEntUser.TabStop = False
        Me.txtEntUser.Text = "XXX01"
        '
        'txtEntDate
        '
        Me.txtEntDate.Location = New System.Drawing.Point(158, 3)
        Me.txtEntDate.Name = "txtEntDate"
        Me.txtEntDate.ReadOnly = True
        Me.txtEntDate.Size = New System.Drawing.Size(129, 20)
        Me.txtEntDate.TabIndex = 2
        Me.txtEntDate.TabStop = False
        Me.txtEntDate.Text = "02/03/2018 12:00:00"
        '
        'pnlEntry
        '
        Me.pnlEntry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlEntry.Controls.Add(Me.txtCoatCd)
        Me.pnlEntry.Controls.Add(Me.txtSpecCd)
        Me.pnlEntry.Controls.Add(Me.txtModel)
        Me.pnlEntry.Controls.Add(Me.txtSOStatus)
        Me.pnlEntry.Controls.Add(Me.Label31)
        Me.pnlEntry.Controls.Add(Me.txtSOSeqNo)
        Me.pnlEntry.Controls.Add(Me.Label30)
        Me.pnlEntry.Controls.Add(Me.btnInspectionDrawing)
        Me.pnlEntry.Controls.Add(Me.txtInspectionDrawing)
        Me.pnlEntry.Controls.Add(Me.Label29)
        Me.pnlEntry.Controls.Add(Me.dtpDeliveryDate)
        Me.pnlEntry.Controls.Add(Me.mtbDeliveryDate)
        Me.pnlEntry.Controls.Add(Me.txtOiling)
        Me.pnlEntry.Controls.Add(Me.Label26)
        Me.pnlEntry.Controls.Add(Me.txtRemark)
        Me.pnlEntry.Controls.Add(Me.Label25)
        Me.pnlEntry.Controls.Add(Me.txtCurrency)
        Me.pnlEntry.Controls.Add(Me.cmbUom)
        Me.pnlEntry.Controls.Add(Me.Label24)
        Me.pnlEntry.Controls.Add(Me.txtDeliveryTime)
        Me.pnlEntry.Controls.Add(Me.Label23)
        Me.pnlEntry.Controls.Add(Me.Label21)
        Me.pnlEntry.Controls.Add(Me.txtLength2)
        Me.pnlEntry.Controls.Add(Me.txtLength1)
        Me.pnlEntry.Controls.Add(Me.txtWidth)
        Me.pnlEntry.Controls.Add(Me.Label22)
        Me.pnlEntry.Controls.Add(Me.txtThick)
        Me.pnlEntry.Controls.Add(Me.lblLength)
        Me.pnlEntry.Controls.Add(Me.lblThickness)
        Me.pnlEntry.Controls.Add(Me.lblWidth)
        Me.pnlEntry.Controls.Add(Me.cmbPlant)
        Me.pnlEntry.Controls.Add(Me.cmbLocation)
        Me.pnlEntry.Controls.Add(Me.Label19)
        Me.pnlEntry.Controls.Add(Me.Label20)
        Me.pnlEntry.Controls.Add(Me.Label11)
        Me.pnlEntry.Controls.Add(Me.txtCoating)
        Me.pnlEntry.Controls.Add(Me.Label18)
        Me.pnlEntry.Controls.Add(Me.txtMill)
        Me.pnlEntry.Controls.Add(Me.txtMaker)
        Me.pnlEntry.Controls.Add(Me.Label3)
        Me.pnlEntry.Controls.Add(Me.lblMaker)
        Me.pnlEntry.Controls.Add(Me.txtCommodity)
        Me.pnlEntry.Controls.Add(Me.Label10)
        Me.pnlEntry.Controls.Add(Me.txtProductNo)
        Me.pnlEntry.Controls.Add(Me.txtQtyPack)
        Me.pnlEntry.Controls.Add(Me.txtWeightSheet)
        Me.pnlEntry.Controls.Add(Me.txtWeight)
        Me.pnlEntry.Controls.Add(Me.txtQty)
        Me.pnlEntry.Controls.Add(Me.txtSpec)
        Me.pnlEntry.Controls.Add(Me.txtPartNo)
        Me.pnlEntry.Controls.Add(Me.txtAmount)
        Me.pnlEntry.Controls.Add(Me.txtPrice)
        Me.pnlEntry.Controls.Add(Me.cmbDestination)
        Me.pnlEntry.Controls.Add(Me.txtPartName)
        Me.pnlEntry.Controls.Add(Me.Label17)
        Me.pnlEntry.Controls.Add(Me.Label16)
        Me.pnlEntry.Controls.Add(Me.Label12)
        Me.pnlEntry.Controls.Add(Me.Label15)
        Me.pnlEntry.Controls.Add(Me.Label14)
        Me.pnlEntry.Controls.Add(Me.Label6)
        Me.pnlEntry.Controls.Add(Me.Label5)
        Me.pnlEntry.Controls.Add(Me.Label13)
        Me.pnlEntry.Controls.Add(Me.Label9)
        Me.pnlEntry.Controls.Add(Me.Label8)
        Me.pnlEntry.Controls.Add(Me.Label7)
        Me.pnlEntry.Controls.Add(Me.Label4)
        Me.pnlEntry.Controls.Add(Me.Label2)
        Me.pnlEntry.Controls.Add(Me.Label1)
        Me.pnlEntry.Location = New System.Drawing.Point(5, 137)
        Me.pnlEntry.Name = "pnlEntry"
        Me.pnlEntry.Size = New System.Drawing.Size(1040, 271)
        Me.pnlEntry.TabIndex = 223
        '
        'txtSpecCd
        '
        Me.txtSpecCd.Location = New System.Drawing.Point(575, 89)
        Me.txtSpecCd.Name = "txtSpecCd"
        Me.txtSpecCd.ReadOnly = True
        Me.txtSpecCd.Size = New System.Drawing.Size(83, 21)
        Me.txtSpecCd.TabIndex = 397
        Me.txtSpecCd.TabStop = False
        Me.txtSpecCd.Visible = False
        '
        'txtModel
        '
        Me.txtModel.Location = New System.Drawing.Point(289, 214)
        Me.txtModel.Name = "txtModel"
        Me.txtModel.ReadOnly = True
        Me.txtModel.Size = New System.Drawing.Size(66, 21)
        Me.txtModel.TabIndex = 396
        Me.txtModel.TabStop = False
        Me.txtModel.Visible = False
        '
        'txtSOStatus
        '
        Me.txtSOStatus.Location = New System.Drawing.Point(787, 242)
        Me.txtSOStatus.Name = "txtSOStatus"
        Me.txtSOStatus.ReadOnly = True
        Me.txtSOStatus.Size = New System.Drawing.Size(73, 21)
        Me.txtSOStatus.TabIndex = 15
        Me.txtSOStatus.TabStop = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(689, 245)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(62, 15)
        Me.Label31.TabIndex = 394
        Me.Label31.Text = "SO Status"
        '
        'txtSOSeqNo
        '
        Me.txtSOSeqNo.Location = New System.Drawing.Point(147, 16)
        Me.txtSOSeqNo.Name = "txtSOSeqNo"
        Me.txtSOSeqNo.ReadOnly = True
        Me.txtSOSeqNo.Size = New System.Drawing.Size(85, 21)
        Me.txtSOSeqNo.TabIndex = 1
        Me.txtSOSeqNo.TabStop = False
        Me.txtSOSeqNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(15, 19)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(71, 15)
        Me.Label30.TabIndex = 390
        Me.Label30.Text = "SO Seq No."
        '
        'btnInspectionDrawing
        '
        Me.btnInspectionDrawing.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnInspectionDrawing.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnInspectionDrawing.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnInspectionDrawing.Location = New System.Drawing.Point(987, 215)
        Me.btnInspectionDrawing.Name = "btnInspectionDrawing"
        Me.btnInspectionDrawing.Size = New System.Drawing.Size(33, 21)
        Me.btnInspectionDrawing.TabIndex = 14
        Me.btnInspectionDrawing.Text = "..."
        Me.btnInspectionDrawing.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnInspectionDrawing.UseVisualStyleBackColor = False
        '
        'txtInspectionDrawing
        '
        Me.txtInspectionDrawing.Location = New System.Drawing.Point(808, 215)
        Me.txtInspectionDrawing.Name = "txtInspectionDrawing"
        Me.txtInspectionDrawing.ReadOnly = True
        Me.txtInspectionDrawing.Size = New System.Drawing.Size(173, 21)
        Me.txtInspectionDrawing.TabIndex = 14
        Me.txtInspectionDrawing.TabStop = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(689, 218)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(113, 15)
        Me.Label29.TabIndex = 388
        Me.Label29.Text = "Inspection Drawing"
        '
        'dtpDeliveryDate
        '
        Me.dtpDeliveryDate.Location = New System.Drawing.Point(233, 64)
        Me.dtpDeliveryDate.Name = "dtpDeliveryDate"
        Me.dtpDeliveryDate.Size = New System.Drawing.Size(19, 21)
        Me.dtpDeliveryDate.TabIndex = 3
        Me.dtpDeliveryDate.TabStop = False
        '
        'mtbDeliveryDate
        '
        Me.mtbDeliveryDate.Location = New System.Drawing.Point(147, 64)
        Me.mtbDeliveryDate.Mask = "##/##/####"
        Me.mtbDeliveryDate.Name = "mtbDeliveryDate"
        Me.mtbDeliveryDate.Size = New System.Drawing.Size(85, 21)
        Me.mtbDeliveryDate.TabIndex = 3
        '
        'txtOiling
        '
        Me.txtOiling.Location = New System.Drawing.Point(431, 113)
        Me.txtOiling.Name = "txtOiling"
        Me.txtOiling.ReadOnly = True
        Me.txtOiling.Size = New System.Drawing.Size(83, 21)
        Me.txtOiling.TabIndex = 255
        Me.txtOiling.TabStop = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(349, 117)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(39, 15)
        Me.Label26.TabIndex = 254
        Me.Label26.Text = "Oiling"
        '
        'txtRemark
        '
        Me.txtRemark.Location = New System.Drawing.Point(787, 191)
        Me.txtRemark.MaxLength = 50
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(233, 21)
        Me.txtRemark.TabIndex = 13
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(689, 194)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(51, 15)
        Me.Label25.TabIndex = 252
        Me.Label25.Text = "Remark"
        '
        'txtCurrency
        '
        Me.txtCurrency.Location = New System.Drawing.Point(787, 119)
        Me.txtCurrency.Name = "txtCurrency"
        Me.txtCurrency.ReadOnly = True
        Me.txtCurrency.Size = New System.Drawing.Size(124, 21)
        Me.txtCurrency.TabIndex = 11
        Me.txtCurrency.TabStop = False
        '
        'cmbUom
        '
        Me.cmbUom.DropDownWidth = 150
        Me.cmbUom.FormattingEnabled = True
        Me.cmbUom.ItemHeight = 15
        Me.cmbUom.Location = New System.Drawing.Point(787, 92)
        Me.cmbUom.MaxLength = 10
        Me.cmbUom.Name = "cmbUom"
        Me.cmbUom.Size = New System.Drawing.Size(124, 23)
        Me.cmbUom.TabIndex = 10
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(689, 98)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(34, 15)
        Me.Label24.TabIndex = 249
        Me.Label24.Text = "UOM"
        '
        'txtDeliveryTime
        '
        Me.txtDeliveryTime.Location = New System.Drawing.Point(147, 88)
        Me.txtDeliveryTime.MaxLength = 5
        Me.txtDeliveryTime.Name = "txtDeliveryTime"
        Me.txtDeliveryTime.Size = New System.Drawing.Size(85, 21)
        Me.txtDeliveryTime.TabIndex = 4
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(16, 90)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(81, 15)
        Me.Label23.TabIndex = 247
        Me.Label23.Text = "Delivery Time"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(349, 167)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(63, 15)
        Me.Label21.TabIndex = 246
        Me.Label21.Text = "Size (mm)"
        '
        'txtLength2
        '
        Me.txtLength2.Location = New System.Drawing.Point(603, 164)
        Me.txtLength2.Name = "txtLength2"
        Me.txtLength2.ReadOnly = True
        Me.txtLength2.Size = New System.Drawing.Size(56, 21)
        Me.txtLength2.TabIndex = 245
        Me.txtLength2.TabStop = False
        Me.txtLength2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLength1
        '
        Me.txtLength1.Location = New System.Drawing.Point(547, 164)
        Me.txtLength1.Name = "txtLength1"
        Me.txtLength1.ReadOnly = True
        Me.txtLength1.Size = New System.Drawing.Size(56, 21)
        Me.txtLength1.TabIndex = 244
        Me.txtLength1.TabStop = False
        Me.txtLength1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(489, 164)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.ReadOnly = True
        Me.txtWidth.Size = New System.Drawing.Size(56, 21)
        Me.txtWidth.TabIndex = 243
        Me.txtWidth.TabStop = False
        Me.txtWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(603, 146)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(55, 15)
        Me.Label22.TabIndex = 242
        Me.Label22.Text = "Length 2"
        '
        'txtThick
        '
        Me.txtThick.Location = New System.Drawing.Point(431, 164)
        Me.txtThick.Name = "txtThick"
        Me.txtThick.ReadOnly = True
        Me.txtThick.Size = New System.Drawing.Size(56, 21)
        Me.txtThick.TabIndex = 241
        Me.txtThick.TabStop = False
        Me.txtThick.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblLength
        '
        Me.lblLength.AutoSize = True
        Me.lblLength.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLength.Location = New System.Drawing.Point(547, 146)
        Me.lblLength.Name = "lblLength"
        Me.lblLength.Size = New System.Drawing.Size(55, 15)
        Me.lblLength.TabIndex = 240
        Me.lblLength.Text = "Length 1"
        '
        'lblThickness
        '
        Me.lblThickness.AutoSize = True
        Me.lblThickness.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblThickness.Location = New System.Drawing.Point(441, 146)
        Me.lblThickness.Name = "lblThickness"
        Me.lblThickness.Size = New System.Drawing.Size(36, 15)
        Me.lblThickness.TabIndex = 238
        Me.lblThickness.Text = "Thick"
        '
        'lblWidth
        '
        Me.lblWidth.AutoSize = True
        Me.lblWidth.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWidth.Location = New System.Drawing.Point(496, 146)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(41, 15)
        Me.lblWidth.TabIndex = 239
        Me.lblWidth.Text = "Width "
        '
        'cmbPlant
        '
        Me.cmbPlant.DropDownWidth = 200
        Me.cmbPlant.FormattingEnabled = True
        Me.cmbPlant.Location = New System.Drawing.Point(147, 164)
        Me.cmbPlant.MaxLength = 6
        Me.cmbPlant.Name = "cmbPlant"
        Me.cmbPlant.Size = New System.Drawing.Size(136, 23)
        Me.cmbPlant.TabIndex = 7
        '
        'cmbLocation
        '
        Me.cmbLocation.DropDownWidth = 200
        Me.cmbLocation.FormattingEnabled = True
        Me.cmbLocation.Location = New System.Drawing.Point(147, 138)
        Me.cmbLocation.MaxLength = 6
        Me.cmbLocation.Name = "cmbLocation"
        Me.cmbLocation.Size = New System.Drawing.Size(136, 23)
        Me.cmbLocation.TabIndex = 6
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(16, 141)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(54, 15)
        Me.Label19.TabIndex = 235
        Me.Label19.Text = "Location"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(16, 168)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(35, 15)
        Me.Label20.TabIndex = 233
        Me.Label20.Text = "Plant"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(689, 122)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 15)
        Me.Label11.TabIndex = 231
        Me.Label11.Text = "Currency"
        '
        'txtCoating
        '
        Me.txtCoating.Location = New System.Drawing.Point(431, 89)
        Me.txtCoating.Name = "txtCoating"
        Me.txtCoating.ReadOnly = True
        Me.txtCoating.Size = New System.Drawing.Size(83, 21)
        Me.txtCoating.TabIndex = 230
        Me.txtCoating.TabStop = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(349, 93)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(50, 15)
        Me.Label18.TabIndex = 229
        Me.Label18.Text = "Coating"
        '
        'txtMill
        '
        Me.txtMill.Location = New System.Drawing.Point(525, 18)
        Me.txtMill.Name = "txtMill"
        Me.txtMill.ReadOnly = True
        Me.txtMill.Size = New System.Drawing.Size(133, 21)
        Me.txtMill.TabIndex = 228
        Me.txtMill.TabStop = False
        '
        'txtMaker
        '
        Me.txtMaker.Location = New System.Drawing.Point(431, 17)
        Me.txtMaker.Name = "txtMaker"
        Me.txtMaker.ReadOnly = True
        Me.txtMaker.Size = New System.Drawing.Size(83, 21)
        Me.txtMaker.TabIndex = 227
        Me.txtMaker.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(514, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(11, 15)
        Me.Label3.TabIndex = 226
        Me.Label3.Text = "-"
        '
        'lblMaker
        '
        Me.lblMaker.AutoSize = True
        Me.lblMaker.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaker.Location = New System.Drawing.Point(349, 21)
        Me.lblMaker.Name = "lblMaker"
        Me.lblMaker.Size = New System.Drawing.Size(68, 15)
        Me.lblMaker.TabIndex = 225
        Me.lblMaker.Text = "Maker - Mill"
        '
        'txtCommodity
        '
        Me.txtCommodity.Location = New System.Drawing.Point(431, 41)
        Me.txtCommodity.Name = "txtCommodity"
        Me.txtCommodity.ReadOnly = True
        Me.txtCommodity.Size = New System.Drawing.Size(227, 21)
        Me.txtCommodity.TabIndex = 38
        Me.txtCommodity.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(349, 44)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(70, 15)
        Me.Label10.TabIndex = 37
        Me.Label10.Text = "Commodity"
        '
        'txtProductNo
        '
        Me.txtProductNo.Location = New System.Drawing.Point(147, 40)
        Me.txtProductNo.Name = "txtProductNo"
        Me.txtProductNo.ReadOnly = True
        Me.txtProductNo.Size = New System.Drawing.Size(85, 21)
        Me.txtProductNo.TabIndex = 2
        Me.txtProductNo.TabStop = False
        Me.txtProductNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtQtyPack
        '
        Me.txtQtyPack.Location = New System.Drawing.Point(947, 66)
        Me.txtQtyPack.Name = "txtQtyPack"
        Me.txtQtyPack.ReadOnly = True
        Me.txtQtyPack.Size = New System.Drawing.Size(73, 21)
        Me.txtQtyPack.TabIndex = 34
        Me.txtQtyPack.TabStop = False
        Me.txtQtyPack.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWeightSheet
        '
        Me.txtWeightSheet.Location = New System.Drawing.Point(787, 66)
        Me.txtWeightSheet.Name = "txtWeightSheet"
        Me.txtWeightSheet.ReadOnly = True
        Me.txtWeightSheet.Size = New System.Drawing.Size(73, 21)
        Me.txtWeightSheet.TabIndex = 34
        Me.txtWeightSheet.TabStop = False
        Me.txtWeightSheet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWeight
        '
        Me.txtWeight.Location = New System.Drawing.Point(787, 40)
        Me.txtWeight.MaxLength = 11
        Me.txtWeight.Name = "txtWeight"
        Me.txtWeight.Size = New System.Drawing.Size(73, 21)
        Me.txtWeight.TabIndex = 9
        Me.txtWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtQty
        '
        Me.txtQty.Location = New System.Drawing.Point(787, 16)
        Me.txtQty.MaxLength = 11
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(73, 21)
        Me.txtQty.TabIndex = 8
        Me.txtQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSpec
        '
        Me.txtSpec.Location = New System.Drawing.Point(431, 65)
        Me.txtSpec.Name = "txtSpec"
        Me.txtSpec.ReadOnly = True
        Me.txtSpec.Size = New System.Drawing.Size(227, 21)
        Me.txtSpec.TabIndex = 29
        Me.txtSpec.TabStop = False
        '
        'txtPartNo
        '
        Me.txtPartNo.Location = New System.Drawing.Point(147, 190)
        Me.txtPartNo.Name = "txtPartNo"
        Me.txtPartNo.ReadOnly = True
        Me.txtPartNo.Size = New System.Drawing.Size(85, 21)
        Me.txtPartNo.TabIndex = 28
        Me.txtPartNo.TabStop = False
        '
        'txtAmount
        '
        Me.txtAmount.Location = New System.Drawing.Point(787, 167)
        Me.txtAmount.MaxLength = 16
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(124, 21)
        Me.txtAmount.TabIndex = 12
        Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPrice
        '
        Me.txtPrice.Location = New System.Drawing.Point(787, 143)
        Me.txtPrice.MaxLength = 24
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(124, 21)
        Me.txtPrice.TabIndex = 11
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbDestination
        '
        Me.cmbDestination.DropDownWidth = 200
        Me.cmbDestination.FormattingEnabled = True
        Me.cmbDestination.Location = New System.Drawing.Point(147, 112)
        Me.cmbDestination.MaxLength = 60
        Me.cmbDestination.Name = "cmbDestination"
        Me.cmbDestination.Size = New System.Drawing.Size(136, 23)
        Me.cmbDestination.TabIndex = 5
        '
        'txtPartName
        '
        Me.txtPartName.Location = New System.Drawing.Point(147, 214)
        Me.txtPartName.Name = "txtPartName"
        Me.txtPartName.ReadOnly = True
        Me.txtPartName.Size = New System.Drawing.Size(136, 21)
        Me.txtPartName.TabIndex = 18
        Me.txtPartName.TabStop = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(691, 170)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(49, 15)
        Me.Label17.TabIndex = 13
        Me.Label17.Text = "Amount"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(690, 147)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(35, 15)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "Price"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(886, 69)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(54, 15)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "Qty/Pack"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(689, 69)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(86, 15)
        Me.Label15.TabIndex = 11
        Me.Label15.Text = "Weight / Sheet"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(689, 44)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(45, 15)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "Weight"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(864, 42)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 15)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "KG"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(864, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(28, 15)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Pcs"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(689, 20)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(24, 15)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "Qty"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(349, 69)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 15)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Spec"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 116)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(84, 15)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Delivery Place"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 217)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(66, 15)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Part Name"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 193)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 15)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Part No."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Delivery Date"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Product No."
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.PaleGreen
        Me.pnlHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHeader.Controls.Add(Me.Panel6)
        Me.pnlHeader.Controls.Add(Me.lblProgramName)
        Me.pnlHeader.Controls.Add(Me.PictureBox1)
        Me.pnlHeader.Location = New System.Drawing.Point(1, 6)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(1050, 62)
        Me.pnlHeader.TabIndex = 221
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.PaleGreen
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.lblCurrentTime)
        Me.Panel6.Controls.Add(Me.lblUsername)
        Me.Panel6.Location = New System.Drawing.Point(881, -1)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(168, 62)
        Me.Panel6.TabIndex = 276
        '
        'lblCurrentTime
        '
        Me.lblCurrentTime.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentTime.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblCurrentTime.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCurrentTime.Location = New System.Drawing.Point(-8, 31)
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
        Me.lblUsername.Location = New System.Drawing.Point(-3, 11)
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
        Me.lblProgramName.Location = New System.Drawing.Point(146, 5)
        Me.lblProgramName.Name = "lblProgramName"
        Me.lblProgramName.Size = New System.Drawing.Size(729, 51)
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
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Khaki
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblOK)
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Controls.Add(Me.lblCancel)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Location = New System.Drawing.Point(1, 75)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1050, 56)
        Me.Panel1.TabIndex = 222
        '
        'lblOK
        '
        Me.lblOK.AutoSize = True
        Me.lblOK.BackColor = System.Drawing.Color.Khaki
        Me.lblOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOK.Location = New System.Drawing.Point(19, 38)
        Me.lblOK.Name = "lblOK"
        Me.lblOK.Size = New System.Drawing.Size(22, 14)
        Me.lblOK.TabIndex = 8
        Me.lblOK.Text = "OK"
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOK.Location = New System.Drawing.Point(11, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(39, 36)
        Me.btnOK.TabIndex = 15
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'lblCancel
        '
        Me.lblCancel.AutoSize = True
        Me.lblCancel.BackColor = System.Drawing.Color.Khaki
        Me.lblCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCancel.Location = New System.Drawing.Point(63, 38)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.Size = New System.Drawing.Size(44, 14)
        Me.lblCancel.TabIndex = 4
        Me.lblCancel.Text = "Cancel"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnCancel.Location = New System.Drawing.Point(65, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(39, 36)
        Me.btnCancel.TabIndex = 16
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'txtCoatCd
        '
        Me.txtCoatCd.Location = New System.Drawing.Point(575, 113)
        Me.txtCoatCd.Name = "txtCoatCd"
        Me.txtCoatCd.ReadOnly = True
        Me.txtCoatCd.Size = New System.Drawing.Size(83, 21)
        Me.txtCoatCd.TabIndex = 397
        Me.txtCoatCd.TabStop = False
        Me.txtCoatCd.Visible = False
        '
        'frmAddEditDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1051, 444)
        Me.Controls.Add(Me.pnlModified)
        Me.Controls.Add(Me.pnlCreated)
        Me.Controls.Add(Me.pnlEntry)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(1067, 483)
        Me.MinimumSize = New System.Drawing.Size(1067, 483)
        Me.Name = "frmAddEditDetail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SL01SlsOrd | Sales Order - Add/Edit Detail"
        Me.pnlModified.ResumeLayout(False)
        Me.pnlModified.PerformLayout()
        Me.pnlCreated.ResumeLayout(False)
        Me.pnlCreated.PerformLayout()
        Me.pnlEntry.ResumeLayout(False)
        Me.pnlEntry.PerformLayout()
        Me.pnlHeader.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlModified As System.Windows.Forms.Panel
    Friend WithEvents txtModDate As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtModUser As System.Windows.Forms.TextBox
    Friend WithEvents pnlCreated As System.Windows.Forms.Panel
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtEntUser As System.Windows.Forms.TextBox
    Friend WithEvents txtEntDate As System.Windows.Forms.TextBox
    Friend WithEvents pnlEntry As System.Windows.Forms.Panel
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents lblProgramName As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblOK As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblCancel As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPartName As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtWeightSheet As System.Windows.Forms.TextBox
    Friend WithEvents txtWeight As System.Windows.Forms.TextBox
    Friend WithEvents txtQty As System.Windows.Forms.TextBox
    Friend WithEvents txtSpec As System.Windows.Forms.TextBox
    Friend WithEvents txtPartNo As System.Windows.Forms.TextBox
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents txtProductNo As System.Windows.Forms.TextBox
    Friend WithEvents txtCommodity As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtMill As System.Windows.Forms.TextBox
    Friend WithEvents txtMaker As System.Windows.Forms.TextBox
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents lblMaker As System.Windows.Forms.Label
    Friend WithEvents cmbDestination As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCoating As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cmbPlant As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLocation As System.Windows.Forms.ComboBox
    Private WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtLength2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLength1 As System.Windows.Forms.TextBox
    Friend WithEvents txtWidth As System.Windows.Forms.TextBox
    Private WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtThick As System.Windows.Forms.TextBox
    Private WithEvents lblLength As System.Windows.Forms.Label
    Private WithEvents lblThickness As System.Windows.Forms.Label
    Private WithEvents lblWidth As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtDeliveryTime As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtCurrency As System.Windows.Forms.TextBox
    Friend WithEvents cmbUom As System.Windows.Forms.ComboBox
    Friend WithEvents txtOiling As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents dtpDeliveryDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents mtbDeliveryDate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents btnInspectionDrawing As System.Windows.Forms.Button
    Friend WithEvents txtInspectionDrawing As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtSOSeqNo As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents txtSOStatus As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtModel As System.Windows.Forms.TextBox
    Friend WithEvents txtSpecCd As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtQtyPack As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblCurrentTime As System.Windows.Forms.Label
    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Friend WithEvents txtCoatCd As System.Windows.Forms.TextBox
End Class
