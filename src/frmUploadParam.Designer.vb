<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmUploadParam
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUploadParam))
        Me.lblUpload = New System.Windows.Forms.Label()
        Me.rbOption2 = New System.Windows.Forms.RadioButton()
        Me.rbOption1 = New System.Windows.Forms.RadioButton()
        Me.btnFileName = New System.Windows.Forms.Button()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.lblFileName = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbHandlingClass = New System.Windows.Forms.ComboBox()
        Me.lblHandlingClass = New System.Windows.Forms.Label()
        Me.pnlUpload = New System.Windows.Forms.Panel()
        Me.btnUpload = New System.Windows.Forms.Button()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.lblProgramName = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblDateToday = New System.Windows.Forms.Label()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.timer = New System.Windows.Forms.Timer(Me.components)
        Me.dlgOpenFile = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox1.SuspendLayout()
        Me.pnlUpload.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblUpload
        '
        Me.lblUpload.AutoSize = True
        Me.lblUpload.Location = New System.Drawing.Point(419, 77)
        Me.lblUpload.Name = "lblUpload"
        Me.lblUpload.Size = New System.Drawing.Size(41, 13)
        Me.lblUpload.TabIndex = 8
        Me.lblUpload.Text = "Upload"
        '
        'rbOption2
        '
        Me.rbOption2.AutoSize = True
        Me.rbOption2.Location = New System.Drawing.Point(20, 49)
        Me.rbOption2.Name = "rbOption2"
        Me.rbOption2.Size = New System.Drawing.Size(111, 17)
        Me.rbOption2.TabIndex = 3
        Me.rbOption2.TabStop = True
        Me.rbOption2.Text = "Option 2 (TELRITIX)"
        Me.rbOption2.UseVisualStyleBackColor = True
        '
        'rbOption1
        '
        Me.rbOption1.AutoSize = True
        Me.rbOption1.Location = New System.Drawing.Point(20, 24)
        Me.rbOption1.Name = "rbOption1"
        Me.rbOption1.Size = New System.Drawing.Size(96, 17)
        Me.rbOption1.TabIndex = 2
        Me.rbOption1.TabStop = True
        Me.rbOption1.Text = "Option 1 (NORDEVAN)"
        Me.rbOption1.UseVisualStyleBackColor = True
        '
        'btnFileName
        '
        Me.btnFileName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnFileName.Location = New System.Drawing.Point(436, 11)
        Me.btnFileName.Name = "btnFileName"
        Me.btnFileName.Size = New System.Drawing.Size(25, 21)
        Me.btnFileName.TabIndex = 9
        Me.btnFileName.Text = "..."
        Me.btnFileName.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnFileName.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFileName.UseVisualStyleBackColor = True
        '
        'txtFileName
        '
        Me.txtFileName.Location = New System.Drawing.Point(110, 11)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(326, 20)
        Me.txtFileName.TabIndex = 6
        '
        'lblFileName
        '
        Me.lblFileName.AutoSize = True
        Me.lblFileName.Location = New System.Drawing.Point(11, 14)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(54, 13)
        Me.lblFileName.TabIndex = 5
        Me.lblFileName.Text = "File Name"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbOption2)
        Me.GroupBox1.Controls.Add(Me.rbOption1)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 49)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(273, 74)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Format"
        Me.GroupBox1.Visible = False
        '
        'cmbHandlingClass
        '
        Me.cmbHandlingClass.FormattingEnabled = True
        Me.cmbHandlingClass.Location = New System.Drawing.Point(110, 11)
        Me.cmbHandlingClass.Name = "cmbHandlingClass"
        Me.cmbHandlingClass.Size = New System.Drawing.Size(177, 21)
        Me.cmbHandlingClass.TabIndex = 1
        Me.cmbHandlingClass.Visible = False
        '
        'lblHandlingClass
        '
        Me.lblHandlingClass.AutoSize = True
        Me.lblHandlingClass.Location = New System.Drawing.Point(11, 14)
        Me.lblHandlingClass.Name = "lblHandlingClass"
        Me.lblHandlingClass.Size = New System.Drawing.Size(77, 13)
        Me.lblHandlingClass.TabIndex = 0
        Me.lblHandlingClass.Text = "Handling Class"
        Me.lblHandlingClass.Visible = False
        '
        'pnlUpload
        '
        Me.pnlUpload.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlUpload.Controls.Add(Me.btnFileName)
        Me.pnlUpload.Controls.Add(Me.lblUpload)
        Me.pnlUpload.Controls.Add(Me.btnUpload)
        Me.pnlUpload.Controls.Add(Me.txtFileName)
        Me.pnlUpload.Controls.Add(Me.lblFileName)
        Me.pnlUpload.Controls.Add(Me.GroupBox1)
        Me.pnlUpload.Controls.Add(Me.cmbHandlingClass)
        Me.pnlUpload.Controls.Add(Me.lblHandlingClass)
        Me.pnlUpload.Location = New System.Drawing.Point(0, 71)
        Me.pnlUpload.Name = "pnlUpload"
        Me.pnlUpload.Size = New System.Drawing.Size(482, 218)
        Me.pnlUpload.TabIndex = 381
        '
        'btnUpload
        '
        Me.btnUpload.BackgroundImage = My.Resources.Resources.if_upload_folder_435521
        Me.btnUpload.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnUpload.Location = New System.Drawing.Point(422, 38)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Size = New System.Drawing.Size(39, 36)
        Me.btnUpload.TabIndex = 7
        Me.btnUpload.UseVisualStyleBackColor = True
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.PaleGreen
        Me.pnlHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHeader.Controls.Add(Me.lblProgramName)
        Me.pnlHeader.Controls.Add(Me.Panel6)
        Me.pnlHeader.Controls.Add(Me.PictureBox1)
        Me.pnlHeader.Location = New System.Drawing.Point(-1, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(482, 62)
        Me.pnlHeader.TabIndex = 382
        Me.pnlHeader.TabStop = True
        '
        'lblProgramName
        '
        Me.lblProgramName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgramName.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblProgramName.Location = New System.Drawing.Point(144, 3)
        Me.lblProgramName.Name = "lblProgramName"
        Me.lblProgramName.Size = New System.Drawing.Size(167, 56)
        Me.lblProgramName.TabIndex = 13
        Me.lblProgramName.Text = "Sales Order"
        Me.lblProgramName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.PaleGreen
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.lblDateToday)
        Me.Panel6.Controls.Add(Me.lblUsername)
        Me.Panel6.Location = New System.Drawing.Point(314, -1)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(167, 62)
        Me.Panel6.TabIndex = 377
        Me.Panel6.TabStop = True
        '
        'lblDateToday
        '
        Me.lblDateToday.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateToday.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblDateToday.Location = New System.Drawing.Point(2, 25)
        Me.lblDateToday.Name = "lblDateToday"
        Me.lblDateToday.Size = New System.Drawing.Size(159, 18)
        Me.lblDateToday.TabIndex = 8
        Me.lblDateToday.Text = "dd/MM/yyyy hh:mm:ss"
        Me.lblDateToday.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUsername
        '
        Me.lblUsername.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsername.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblUsername.Location = New System.Drawing.Point(2, 4)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(160, 21)
        Me.lblUsername.TabIndex = 7
        Me.lblUsername.Text = "userID-FullName"
        Me.lblUsername.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'timer
        '
        Me.timer.Enabled = True
        '
        'dlgOpenFile
        '
        Me.dlgOpenFile.FileName = "dlgOpenFileExcel"
        '
        'frmUploadParam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 293)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.pnlUpload)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximumSize = New System.Drawing.Size(500, 332)
        Me.MinimumSize = New System.Drawing.Size(500, 332)
        Me.Name = "frmUploadParam"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Upload Parameter (Sales Order)"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnlUpload.ResumeLayout(False)
        Me.pnlUpload.PerformLayout()
        Me.pnlHeader.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblUpload As Label
    Friend WithEvents rbOption2 As RadioButton
    Friend WithEvents rbOption1 As RadioButton
    Friend WithEvents btnFileName As Button
    Friend WithEvents btnUpload As Button
    Friend WithEvents txtFileName As TextBox
    Friend WithEvents lblFileName As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents cmbHandlingClass As ComboBox
    Friend WithEvents lblHandlingClass As Label
    Friend WithEvents pnlUpload As Panel
    Friend WithEvents pnlHeader As Panel
    Friend WithEvents lblProgramName As Label
    Friend WithEvents Panel6 As Panel
    Friend WithEvents lblDateToday As Label
    Friend WithEvents lblUsername As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents timer As System.Windows.Forms.Timer
    Friend WithEvents dlgOpenFile As OpenFileDialog
End Class
