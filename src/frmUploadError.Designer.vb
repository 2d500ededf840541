<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUploadError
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.dgvError = New System.Windows.Forms.DataGridView()
        Me.colRowNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colErrorMsg = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgvError, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtFileName
        '
        Me.txtFileName.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.ReadOnly = True
        Me.txtFileName.TabIndex = 0
        '
        'dgvError
        '
        Me.dgvError.AllowUserToAddRows = False
        Me.dgvError.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colRowNo, Me.colErrorMsg})
        Me.dgvError.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvError.Name = "dgvError"
        Me.dgvError.ReadOnly = True
        Me.dgvError.TabIndex = 1
        '
        'colRowNo
        '
        Me.colRowNo.HeaderText = "Row No"
        Me.colRowNo.Name = "colRowNo"
        Me.colRowNo.Width = 80
        '
        'colErrorMsg
        '
        Me.colErrorMsg.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colErrorMsg.HeaderText = "Message"
        Me.colErrorMsg.Name = "colErrorMsg"
        '
        'frmUploadError
        '
        Me.ClientSize = New System.Drawing.Size(800, 400)
        Me.Controls.Add(Me.dgvError)
        Me.Controls.Add(Me.txtFileName)
        Me.Name = "frmUploadError"
        Me.Text = "Upload Result"
        CType(Me.dgvError, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents dgvError As System.Windows.Forms.DataGridView
    Friend WithEvents colRowNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colErrorMsg As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
