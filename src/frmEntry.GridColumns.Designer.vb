Partial Class frmEntry
    Inherits System.Windows.Forms.Form

    Friend WithEvents colSONo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSeqNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colProductNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDlvDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDeliveryTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDlvLocation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLocation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPlant As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPartNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPartName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colModel As System.Windows.Forms.DataGridViewTextBoxColumn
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
