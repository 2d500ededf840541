Partial Class frmEntry
    Inherits System.Windows.Forms.Form

    Friend WithEvents colQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colQtyPack As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWeight As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUnitWeight As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUOM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCurrency As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRemark As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFileInspectionDrawing As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSOStatus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStatus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colNextProcess As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colNextDocNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEntUser As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEntDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colModUser As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colModDate As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
