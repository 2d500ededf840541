' Edits one sales-order detail line in a dialog and writes it back into frmEntry.GridDetail,
' either over the current row or as a new row. Load seeds the fields from the entry form.
' Enter-key and Validated handlers then move focus through the fields and keep quantity, weight,
' price and amount consistent, using HitungAmount and GetProductPrice. OK runs ValidateDetailSO,
' which also runs the location and credit-limit checks, then writes the row, recomputes totals and
' runs the customer credit check. Shared module state drives the flow: stateList ("new", "copy",
' "edit", "search"), the validateForm flag that gates the Validated handlers, BCLPercent and
' DefaultCurrency.
Imports CrystalDecisions.CrystalReports.Engine

Public Class frmAddEditDetail
    ''' <summary>
    ''' Amount this line held when the dialog opened, taken from txtAmount in Load.
    ''' ValidateTotalAmount subtracts it from the order sum so that an edited line is not counted
    ''' twice.
    ''' </summary>
    Dim firstValue As Decimal = 0
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' 24-hour clock refreshed on every tick; the timer is started at the end of Load.
        lblCurrentTime.Text = Date.Now.ToString("dd/MM/yyyy HH:mm:ss")
    End Sub

    Private Sub btnBrowseMaterial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmAddDetail.ShowDialog()
    End Sub

    ''' <summary>
    ''' Writes the dialog's fields into the entry grid only after ValidateDetailSO passes. Edit mode
    ''' overwrites the current row; other modes append a row. Totals and the credit check run
    ''' afterwards, and the dialog closes only when that check passes.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Me.ValidateDetailSO Then
            ' Edit mode writes into whatever row is current in the entry grid, so that row must
            ' still be the one the dialog was opened for.
            If stateList = "edit" Then
                frmEntry.GridDetail.CurrentRow.Cells("colSONo").Value = SONumber
                frmEntry.GridDetail.CurrentRow.Cells("colSeqNo").Value = txtSOSeqNo.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colProductNo").Value = txtProductNo.Text.Trim
                ' A masked date box with no digits entered trims to "/  /", so that case is stored
                ' as an empty string instead of the bare separators.
                frmEntry.GridDetail.CurrentRow.Cells("colDlvDate").Value = IIf(mtbDeliveryDate.Text.Trim = "/  /", "", mtbDeliveryDate.Text.Trim)
                frmEntry.GridDetail.CurrentRow.Cells("colDeliveryTime").Value = txtDeliveryTime.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colDlvLocation").Value = cmbDestination.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colLocation").Value = cmbLocation.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colPlant").Value = cmbPlant.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colPartNo").Value = txtPartNo.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colPartName").Value = txtPartName.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colModel").Value = txtModel.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colMaker").Value = txtMaker.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colMill").Value = txtMill.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colCommodity").Value = txtCommodity.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colSpecCd").Value = txtSpecCd.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colSpec").Value = txtSpec.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colCoating").Value = txtCoating.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colCoatCd").Value = txtCoatCd.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colOiling").Value = txtOiling.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colThick").Value = txtThick.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colWidth").Value = txtWidth.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colLength1").Value = txtLength1.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colLength2").Value = txtLength2.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colQty").Value = txtQty.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colWeight").Value = txtWeight.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colUnitWeight").Value = txtWeightSheet.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colQtyPack").Value = txtQtyPack.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colUOM").Value = cmbUom.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colCurrency").Value = txtCurrency.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colPrice").Value = txtPrice.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colAmount").Value = txtAmount.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colRemark").Value = txtRemark.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colFileInspectionDrawing").Value = txtInspectionDrawing.Text.Trim
                frmEntry.GridDetail.CurrentRow.Cells("colSOStatus").Value = txtSOStatus.Text.Trim

                ' Next-process and next-document columns are cleared on every save, so any link
                ' the line had to a following document is dropped when it is edited.
                frmEntry.GridDetail.CurrentRow.Cells("colNextProcess").Value = ""
                frmEntry.GridDetail.CurrentRow.Cells("colNextDocNo").Value = ""
                ' A row already flagged "+" (added and not yet saved) keeps its green "+" marking.
                ' Any other edited row is flagged "V" and painted yellow.
                If Not frmEntry.GridDetail.CurrentRow.HeaderCell.Value Is "+" Then
                    frmEntry.GridDetail.CurrentRow.HeaderCell.Value = "V"
                    frmEntry.GridDetail.CurrentRow.DefaultCellStyle.BackColor = Color.Yellow
                End If
            Else
                ' With no rows, the new row is addressed through CurrentRow, which relies on the
                ' first added row becoming the current row.
                If frmEntry.GridDetail.Rows.Count < 1 Then
                    frmEntry.GridDetail.Rows.Add()
                    frmEntry.GridDetail.CurrentRow.Cells("colSONo").Value = SONumber
                    frmEntry.GridDetail.CurrentRow.Cells("colSeqNo").Value = txtSOSeqNo.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colProductNo").Value = txtProductNo.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colDlvDate").Value = IIf(mtbDeliveryDate.Text.Trim = "/  /", "", mtbDeliveryDate.Text.Trim)
                    frmEntry.GridDetail.CurrentRow.Cells("colDeliveryTime").Value = txtDeliveryTime.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colDlvLocation").Value = cmbDestination.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colLocation").Value = cmbLocation.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colPlant").Value = cmbPlant.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colPartNo").Value = txtPartNo.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colPartName").Value = txtPartName.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colModel").Value = txtModel.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colMaker").Value = txtMaker.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colMill").Value = txtMill.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colCommodity").Value = txtCommodity.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colSpecCd").Value = txtSpecCd.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colSpec").Value = txtSpec.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colCoating").Value = txtCoating.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colCoatCd").Value = txtCoatCd.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colOiling").Value = txtOiling.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colThick").Value = txtThick.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colWidth").Value = txtWidth.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colLength1").Value = txtLength1.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colLength2").Value = txtLength2.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colQty").Value = txtQty.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colWeight").Value = txtWeight.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colUnitWeight").Value = txtWeightSheet.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colQtyPack").Value = txtQtyPack.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colUOM").Value = cmbUom.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colCurrency").Value = txtCurrency.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colPrice").Value = txtPrice.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colAmount").Value = txtAmount.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colRemark").Value = txtRemark.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colFileInspectionDrawing").Value = txtInspectionDrawing.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colSOStatus").Value = txtSOStatus.Text.Trim
                    frmEntry.GridDetail.CurrentRow.Cells("colNextProcess").Value = ""
                    frmEntry.GridDetail.CurrentRow.Cells("colNextDocNo").Value = ""

                    ' "+" with a light-green background marks a row added in this dialog; the edit
                    ' branch checks for this flag.
                    frmEntry.GridDetail.CurrentRow.HeaderCell.Value = "+"
                    frmEntry.GridDetail.CurrentRow.DefaultCellStyle.BackColor = Color.LightGreen
                Else
                    Dim rowIndex As Integer
                    ' The count read before Add is the index the appended row receives; with 3
                    ' rows, rowIndex is 3. The rollback after a failed credit check likewise
                    ' removes the last row.
                    rowIndex = frmEntry.GridDetail.Rows.Count
                    frmEntry.GridDetail.Rows.Add()
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colSONo").Value = SONumber
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colSeqNo").Value = txtSOSeqNo.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colProductNo").Value = txtProductNo.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colDlvDate").Value = IIf(mtbDeliveryDate.Text.Trim = "/  /", "", mtbDeliveryDate.Text.Trim)
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colDeliveryTime").Value = txtDeliveryTime.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colDlvLocation").Value = cmbDestination.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colLocation").Value = cmbLocation.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colPlant").Value = cmbPlant.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colPartNo").Value = txtPartNo.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colPartName").Value = txtPartName.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colModel").Value = txtModel.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colMaker").Value = txtMaker.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colMill").Value = txtMill.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colCommodity").Value = txtCommodity.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colSpecCd").Value = txtSpecCd.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colSpec").Value = txtSpec.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colCoating").Value = txtCoating.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colCoatCd").Value = txtCoatCd.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colOiling").Value = txtOiling.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colThick").Value = txtThick.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colWidth").Value = txtWidth.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colLength1").Value = txtLength1.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colLength2").Value = txtLength2.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colQty").Value = txtQty.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colWeight").Value = txtWeight.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colUnitWeight").Value = txtWeightSheet.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colQtyPack").Value = txtQtyPack.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colUOM").Value = cmbUom.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colCurrency").Value = txtCurrency.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colPrice").Value = txtPrice.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colAmount").Value = txtAmount.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colRemark").Value = txtRemark.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colFileInspectionDrawing").Value = txtInspectionDrawing.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colSOStatus").Value = txtSOStatus.Text.Trim
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colNextProcess").Value = ""
                    frmEntry.GridDetail.Rows(rowIndex).Cells("colNextDocNo").Value = ""

                    frmEntry.GridDetail.Rows(rowIndex).HeaderCell.Value = "+"
                    frmEntry.GridDetail.Rows(rowIndex).DefaultCellStyle.BackColor = Color.LightGreen
                End If
            End If

            ' Totals are recomputed before the credit check so that the check sees this line. The
            ' grid row is already written when the check runs. If the check fails, the dialog
            ' stays open, and a row that was added is taken out again so that a retry or Cancel
            ' does not leave it in the grid.
            frmEntry.HitungTotalDetail()

            ' The check runs against the totals just recomputed, so it already includes this line.
            If frmEntry.CheckCustomerCreditBalance(getCode(frmEntry.CbCustomer.Text)) Then
                ' Once the grid has any row, the commercial/kanban panels, handling class,
                ' customer and currency on the entry form are locked, because existing lines
                ' depend on them. An empty grid unlocks them.
                If frmEntry.GridDetail.Rows.Count > 0 Then
                    frmEntry.pnlCommercial.Enabled = False
                    frmEntry.pnlKanban.Enabled = False
                    frmEntry.CbHandlingClass.Enabled = False
                    frmEntry.CbCustomer.Enabled = False
                    frmEntry.CbCurrency.Enabled = False
                Else
                    frmEntry.pnlCommercial.Enabled = True
                    frmEntry.pnlKanban.Enabled = True
                    frmEntry.CbHandlingClass.Enabled = True
                    frmEntry.CbCustomer.Enabled = True
                    frmEntry.CbCurrency.Enabled = True
                End If
                ' The browse dialog is closed together with this one.
                frmAddDetail.Close()
                Me.Close()
            ElseIf stateList <> "edit" Then
                frmEntry.GridDetail.Rows.RemoveAt(frmEntry.GridDetail.Rows.Count - 1)
                frmEntry.HitungTotalDetail()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Credit-limit check for commercial lines. It returns False only when the remaining balance,
    ''' as a percentage of CustomerCL, is zero or below, and it leaves BCLPercent holding the new
    ''' percentage on success.
    ''' </summary>
    Private Function ValidateTotalAmount() As Boolean
        Dim TotWeight, TotQty As Double
        TotWeight = 0 : TotQty = 0
        Dim TotAmount As Decimal
        TotAmount = 0
        Dim Balance, BalancePercent, BCLPercentTemp As Double
        Balance = 0 : BalancePercent = 0
        ' The previous percentage is kept so that a rejected line does not change BCLPercent.
        BCLPercentTemp = BCLPercent

        ' ValidateDetailSO has already required qty, weight and amount to be filled before this
        ' function is called, so these conversions get non-empty text.
        TotQty = TotQty + Convert.ToDouble(txtQty.Text)
        TotWeight = TotWeight + Convert.ToDouble(txtWeight.Text)
        TotAmount = TotAmount + CDec(txtAmount.Text)

        Dim SumAmount As Decimal = 0
        ' Sum of the order excluding this line's opening amount. Example: sum 600 with firstValue
        ' 100 gives 500, to which the new amount is added below.
        If frmEntry.TxtSumAmount.Text.Trim <> "" Then
            SumAmount = CDec(frmEntry.TxtSumAmount.Text) - firstValue
        End If

        ' New and copied orders start from the customer's remaining balance. Other modes rebuild
        ' the balance from the full limit minus the rest of the order.
        If stateList = "new" Or stateList = "copy" Then
            Balance = CustomerBalanceCL - Convert.ToDouble(TotAmount)
        Else
            Balance = CustomerCL - Convert.ToDouble(SumAmount) - Convert.ToDouble(TotAmount)
        End If

        ' CustomerCL is the divisor in both branches, so the percentage is always relative to the
        ' full credit limit.
        BalancePercent = (Balance / CustomerCL) * 100
        BCLPercent = BalancePercent
        ' The 0–20 percent band and the above-20 band both pass. Example rejection in new mode:
        ' balance 500 and amount 600 leave -100, below 0 percent, so NOBALANCE is shown and
        ' BCLPercent is restored.
        If BalancePercent > 0 And BalancePercent <= 20 Then
            Return True
        ElseIf BalancePercent <= 0 Then
            ShowMessageBox("NOBALANCE", "", "")
            BCLPercent = BCLPercentTemp
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Keeps every line of the order on one location by comparing the chosen location with the
    ''' location stored in the grid, case-insensitively. On a match it rebinds the plant list for
    ''' that location.
    ''' </summary>
    Private Function ValidateSelectedLocation() As Boolean
        Dim selectedInputLocation As String = ""
        Dim strMessage As String = ""
        ' SelectedValue is the location code when an item is bound; typed text that matches no
        ' item falls back to the raw text.
        If Not IsNothing(cmbLocation.SelectedValue) Then
            selectedInputLocation = cmbLocation.SelectedValue
        Else
            selectedInputLocation = cmbLocation.Text
        End If
        ' The loop returns on the first row whenever a location is chosen, so only row 0 is
        ' compared in practice. In edit mode the row being edited is included.
        For i As Integer = 0 To frmEntry.GridDetail.Rows.Count - 1
            If selectedInputLocation <> "" Then
                If getCode(frmEntry.GridDetail.Rows(i).Cells("colLocation").Value).ToString.ToLower() <> selectedInputLocation.ToLower() Then
                    ' The location already used by the order is put into the message so the user
                    ' knows which one to pick.
                    strMessage = getCode(frmEntry.GridDetail.Rows(i).Cells("colLocation").Value)

                    ShowMessageBox("COMMONMSG", "You have Invalid Location", "you already choose Location: " + strMessage)
                    cmbLocation.Select()
                    Return False
                Else
                    ' The chosen plant is read before the plant list is rebound, so that the
                    ' selection can be put back afterwards.
                    Dim selectedInputPlant As String = ""
                    If Not IsNothing(cmbPlant.SelectedValue) Then
                        selectedInputPlant = cmbPlant.SelectedValue
                    End If

                    ' Setting the location again before rebinding makes sure that GetMstPlant
                    ' receives the code, not display text.
                    cmbLocation.SelectedValue = selectedInputLocation
                    cmbPlant.DataSource = mst.GetMstPlant(cmbLocation.SelectedValue)
                    cmbPlant.DisplayMember = "PlantName"
                    cmbPlant.ValueMember = "PlantCode"
                    cmbPlant.SelectedValue = selectedInputPlant
                    Return True
                End If
            End If
        Next
        ' An empty grid, or an empty location choice, gives no conflict.
        Return True
    End Function

    ''' <summary>
    ''' Stores only the chosen file path in txtInspectionDrawing; nothing is copied or opened here.
    ''' </summary>
    Private Sub btnInspectionDrawing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInspectionDrawing.Click
        Dim ofd As New OpenFileDialog

        ofd.Title = "Open File Dialog"
        ofd.InitialDirectory = "C:\"
        ofd.Filter = "Images files (*.jpg)|*.jpg|All files (*.*)|*.*"
        ' FilterIndex is 1-based, so 2 preselects "All files (*.*)" rather than the jpg filter.
        ofd.FilterIndex = 2
        ' RestoreDirectory puts the process's current directory back after the dialog closes, so
        ' relative paths used elsewhere are not moved.
        ofd.RestoreDirectory = True

        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtInspectionDrawing.Text = ofd.FileName
        End If

    End Sub

    Private Sub frmAddEditDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The header currency is cached here; GetProductPrice uses it when the UOM changes.
        DefaultCurrency = frmEntry.CbCurrency.SelectedValue
        lblUsername.Text = ifc.getUsername(strUserLogin)

        ' Records the opening amount for ValidateTotalAmount. New lines start with an empty amount
        ' box and leave firstValue at 0.
        If txtAmount.Text <> "" Then
            firstValue = txtAmount.Text.Trim
        End If

        If stateList = "new" Then
            ' Only new lines get a fresh sequence number from the entry form; edited lines keep
            ' the one already loaded.
            txtSOSeqNo.Text = frmEntry.GetSeqNo()

            ' Today's date without a time part, so that today itself stays selectable while
            ' earlier days are blocked in the picker.
            dtpDeliveryDate.MinDate = New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day)

            txtCurrency.Text = frmEntry.CbCurrency.Text
        End If
        ' A line without its own status takes the header's status.
        If txtSOStatus.Text = "" Then
            txtSOStatus.Text = frmEntry.CbSOStatus.Text.Trim
        End If

        ' For these edited lines focus starts at the price box; every other case starts at the
        ' delivery date.
        If stateList = "edit" And (frmEntry.RbNonKanban.Checked Or AlreadyDelivery Or AlreadyLR) Then
            txtPrice.Select()
        Else
            mtbDeliveryDate.Select()
        End If

        ' Turns on the Validated handlers, which FormClosing and hovering over Cancel turn off
        ' again.
        validateForm = True
        Timer1.Start()
    End Sub

    ''' <summary>
    ''' Recomputes txtAmount from price and either quantity or weight, depending on the UOM code,
    ''' rounding to 2 decimals. An empty price clears the amount.
    ''' </summary>
    Private Sub HitungAmount()
        Dim dblPrice, dblAmount, dblQty, dblWeight, dblQtyPerPack As Double
        Dim strUOM As String
        dblPrice = 0
        dblAmount = 0
        dblQty = 0
        dblWeight = 0
        ' 1 is the fallback divisor when the product has no pack size.
        dblQtyPerPack = 1
        strUOM = cmbUom.SelectedValue
        If txtPrice.Text.Trim <> "" Then
            dblPrice = txtPrice.Text.Trim
            ' KG and MT lines, and lines without a quantity, are priced by weight in the branch
            ' below. Every other UOM is priced by quantity.
            If txtQty.Text.Trim <> "" And strUOM <> "KG" And strUOM <> "MT" Then
                dblQty = Convert.ToDouble(txtQty.Text.Trim)
                ' Per-pack pricing. Example: qty 10, QtyPerPack 4 and price 2.5 give 10 / 4 × 2.5
                ' = 6.25.
                If strUOM = "PK" Then
                    Dim dt As DataTable
                    dt = mst.GetQtyPackProduct(txtProductNo.Text)
                    If dt.Rows.Count > 0 Then
                        ' A null QtyPerPack, or a product with no row, keeps the divisor at 1.
                        If Not dt.Rows(0)("QtyPerPack") Is DBNull.Value Then dblQtyPerPack = dt.Rows(0)("QtyPerPack").ToString()
                    End If
                    ' Math.Round with no mode argument rounds halves to the nearest even digit.
                    dblAmount = Math.Round(((dblQty / dblQtyPerPack) * dblPrice), 2)
                Else
                    dblAmount = Math.Round((dblQty * dblPrice), 2)
                End If
            Else
                ' Weight pricing; an empty weight gives an amount of 0 instead of clearing the
                ' box.
                If txtWeight.Text.Trim <> "" Then
                    dblWeight = txtWeight.Text.Trim
                    ' MT prices are per tonne, so the weight is divided by 1000. Example: 2500 at
                    ' 300 gives 2.5 × 300 = 750.
                    If strUOM = "MT" Then
                        dblAmount = Math.Round(((dblWeight / 1000) * dblPrice), 2)
                    Else
                        dblAmount = Math.Round((dblWeight * dblPrice), 2)
                    End If
                Else
                    dblAmount = 0
                End If
            End If

            txtAmount.Text = FormattingNoDecimalValue(dblAmount.ToString, False, True)
        Else
            txtAmount.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Fills txtPrice with the sales price for the product, currency and UOM that has most recently
    ''' taken effect. When no row matches, txtPrice keeps its current text.
    ''' </summary>
    Private Sub GetProductPrice(ByVal prodNo As String, ByVal currency As String, ByVal uom As String)
        Dim strSQL As String
        Dim dt As DataTable
        Dim price As Decimal
        price = 0
        ' Single quotes in the three values are doubled so they stay inside the SQL string
        ' literals. ORDER BY StartDate DESC puts the latest price whose start date is already
        ' reached first.
        strSQL = "SELECT SalesPrice FROM MST_Sales_Price_Detail WHERE ProductNo =" & "'" & Replace(prodNo, "'", "''") & "' AND CurrencyCode='" & Replace(currency, "'", "''") & "' AND UOM='" & Replace(uom, "'", "''") & "' AND StartDate <= GETDATE() ORDER BY StartDate DESC"
        dt = DAL.GetDataTable(strSQL)
        If dt.Rows.Count > 0 Then
            ' Only the first row, the newest price, is used.
            price = dt.Rows(0)("SalesPrice").ToString()
            txtPrice.Text = FormattingNoDecimalValue(price.ToString, True, False)
        End If
    End Sub

    ''' <summary>
    ''' Initial binding of the location, UOM and destination lists.
    ''' </summary>
    Sub ComboBoxBinding()
        cmbLocation.DataSource = mst.GetMstLocation()
        cmbLocation.DisplayMember = "LocationName"
        cmbLocation.ValueMember = "LocationCode"

        ' The plant list starts empty and is filled only after a location is chosen, because
        ' plants are loaded per location.
        cmbPlant.DataSource = Nothing

        cmbUom.DataSource = mst.GetMstUOM()
        cmbUom.DisplayMember = "UomName"
        cmbUom.ValueMember = "Code"

        ' Destinations are limited to the selected customer's places when a customer is chosen,
        ' otherwise all places are loaded.
        If Not IsNothing(frmEntry.CbCustomer.SelectedValue) Then
            cmbDestination.DataSource = mst.GetMstDeliveryPlace(frmEntry.CbCustomer.SelectedValue)
        Else
            cmbDestination.DataSource = mst.GetMstDeliveryPlace()
        End If
        cmbDestination.DisplayMember = "ShipToLocationName"
        cmbDestination.ValueMember = "ShipToLocationCode"
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, which reports the problem and
    ''' focuses the field. Each failing branch falls through to the final Return False. Only the
    ''' last branch can return True, and for commercial orders it does so only after the credit
    ''' check.
    ''' </summary>
    Private Function ValidateDetailSO() As Boolean
        ' Delivery date and destination are mandatory only for orders that are not stock orders.
        If frmEntry.RbStock.Checked = False And mtbDeliveryDate.Text.Trim = "/  /" Then
            validateMandatory(mtbDeliveryDate, Label2.Text.Trim)
            mtbDeliveryDate.Select()
        ElseIf frmEntry.RbStock.Checked = False And cmbDestination.SelectedValue = "" Then
            validateMandatory(cmbDestination, Label8.Text)
            cmbDestination.Select()
        ElseIf Not ValidateSelectedLocation() Then
            Return False
        ElseIf cmbLocation.SelectedValue = "" Or cmbLocation.Text = "" Then
            validateMandatory(cmbLocation, "Location")
            cmbLocation.Select()
        ElseIf cmbPlant.SelectedValue = "" Then
            validateMandatory(cmbPlant, Label20.Text)
            cmbPlant.Select()
        ElseIf txtQty.Text = "" Then
            validateMandatory(txtQty, "Qty")
            txtQty.Select()
        ElseIf txtWeight.Text = "" Then
            validateMandatory(txtWeight, "Weight")
            txtWeight.Select()
        ElseIf cmbUom.SelectedValue = "" Then
            validateMandatory(cmbUom, Label24.Text)
            cmbUom.Select()
        ElseIf (txtPrice.Text = "" Or txtPrice.Text = "0") And frmEntry.RbCommercial.Checked Then
            ShowMessageBox("MANDATORY", "Price", "")
            txtPrice.Select()
        ElseIf (txtAmount.Text = "" Or txtAmount.Text = "0") And frmEntry.RbCommercial.Checked Then
            ShowMessageBox("MANDATORY", "Amount", "")
            txtAmount.Select()
        ElseIf Not (validateDateFormat(mtbDeliveryDate, "Delivery Date")) Then
            mtbDeliveryDate.Select()
        Else
            ' Only commercial lines go through the credit-limit check.
            If frmEntry.RbCommercial.Checked Then
                If ValidateTotalAmount() = False Then
                    Return False
                Else
                    Return True
                End If
            Else
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Runs on both value change and close of the picker.
    ''' </summary>
    Private Sub dtpDeliveryDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDeliveryDate.ValueChanged, dtpDeliveryDate.CloseUp
        ' Quoting the slashes keeps them literal, so the culture's date separator is not
        ' substituted into the mask.
        mtbDeliveryDate.Text = dtpDeliveryDate.Value.ToString("dd'/'MM'/'yyyy")
        ' The assignment above fires TextChanged, which may move focus to the time box; this
        ' Select puts focus back on the date box.
        mtbDeliveryDate.Select()
    End Sub

    ''' <summary>
    ''' Enter on the date box moves on to the time box only when the date passes the checks.
    ''' </summary>
    Private Sub mtbDeliveryDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mtbDeliveryDate.KeyDown
        If e.KeyCode = Keys.Enter Then

            ' Stock orders may leave the date blank, but a date that is entered still goes through
            ' the back-date check.
            If frmEntry.RbStock.Checked Then
                If (validateBackDateFormat(mtbDeliveryDate, "Delivery Date")) Then
                    txtDeliveryTime.Select()
                End If
            Else
                ' The empty Then branches leave focus on the date box when a check fails.
                If (Not validateMandatory(mtbDeliveryDate, Label2.Text.Trim)) Then
                Else
                    If (Not validateBackDateFormat(mtbDeliveryDate, "Delivery Date")) Then
                    Else
                        txtDeliveryTime.Select()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Delivery time has no checks of its own; Enter just moves on.
    ''' </summary>
    Private Sub txtDeliveryTime_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDeliveryTime.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbDestination.Select()
        End If
    End Sub

    ''' <summary>
    ''' Enter on the destination box moves on to the location box once the value is found in the
    ''' Ship_To_Location lookup.
    ''' </summary>
    Private Sub cmbDestination_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDestination.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' For stock orders the destination is optional but still checked against the lookup.
            If frmEntry.RbStock.Checked Then
                If (validateComboBox(cmbDestination, "ShipToLocation", "Ship_To_Location")) Then
                    cmbLocation.Select()
                End If
            Else
                If validateMandatory(cmbDestination, Label8.Text) Then
                    If (validateComboBox(cmbDestination, "ShipToLocation", "Ship_To_Location")) Then
                        cmbLocation.Select()
                    End If
                Else
                    cmbDestination.Select()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter on the location box checks it, rebinds the plant list for the chosen location, keeps
    ''' the current plant if possible, and moves to the plant box.
    ''' </summary>
    Private Sub cmbLocation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbLocation.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateMandatory(cmbLocation, Label19.Text) Then
                If validateComboBox(cmbLocation, "Location", "Location") Then
                    ' With Or, typed text alone is enough to reach the rebinding, even when no
                    ' item is selected.
                    If Not IsNothing(cmbLocation.SelectedValue) Or cmbLocation.Text.Trim <> "" Then
                        Dim strPlant As String = ""

                        ' The plant is remembered only when one is both selected and shown.
                        If Not IsNothing(cmbPlant.SelectedValue) And cmbPlant.Text.Trim <> "" Then
                            strPlant = cmbPlant.SelectedValue
                        End If

                        cmbPlant.DataSource = mst.GetMstPlant(cmbLocation.SelectedValue)
                        cmbPlant.DisplayMember = "PlantName"
                        cmbPlant.ValueMember = "PlantCode"

                        ' strPlant starts as "", never Nothing, so this branch always runs and an
                        ' empty value clears the plant selection.
                        If Not IsNothing(strPlant) Then
                            cmbPlant.SelectedValue = strPlant
                        End If
                    End If
                    cmbPlant.Select()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter on the plant box moves on to the quantity box after the mandatory and lookup checks.
    ''' </summary>
    Private Sub cmbPlant_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPlant.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateMandatory(cmbPlant, Label20.Text) Then
                If validateComboBox(cmbPlant, "Plant", "Plant") Then
                    txtQty.Select()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter on the quantity box derives weight from quantity times unit weight, then moves to the
    ''' weight box and reprices when UOM and price are both filled.
    ''' </summary>
    Private Sub txtQty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQty.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateMandatory(txtQty, "Qty") Then
                If validateDecimal(txtQty, 3) Then
                    If txtQty.Text <> "" And txtWeightSheet.Text <> "" Then
                        Dim weight As Double
                        ' Example: 200 sheets at a unit weight of 12.5 give a weight of 2500.
                        weight = CDbl(txtQty.Text) * CDbl(txtWeightSheet.Text)

                        ' This is the largest weight the handler accepts. A larger product clears
                        ' the quantity instead of writing the weight.
                        If weight > 99999999.999 Then
                            ShowMessageBox("COMMONMSG", "Please changed the Amount smaller", "the value is over limit at database defined!")
                            txtQty.Text = ""
                            txtQty.Select()
                        Else
                            txtWeight.Text = FormattingNoDecimalValue(weight.ToString, False, False)
                            txtWeight.Select()
                        End If
                    Else
                        txtWeight.Select()
                    End If

                    ' Repricing runs even after the over-limit reset, and then uses the cleared
                    ' quantity.
                    If cmbUom.SelectedValue <> "" And txtPrice.Text <> "" Then
                        HitungAmount()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter on the weight box derives quantity as weight divided by unit weight, reprices when a
    ''' price is present, and then moves on to the UOM box.
    ''' </summary>
    Private Sub txtWeight_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWeight.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateMandatory(txtWeight, "Weight") Then
                If validateDecimal(txtWeight, 3) Then
                    If txtWeight.Text <> "" And txtWeightSheet.Text <> "" Then
                        Dim Qty As Double
                        ' Example: 2500 / 12.5 gives a quantity of 200.
                        Qty = CDbl(txtWeight.Text) / CDbl(txtWeightSheet.Text)
                        txtQty.Text = FormattingNoDecimalValue(Qty.ToString, False, False)

                        If txtPrice.Text <> "" Then
                            HitungAmount()
                        End If

                    End If

                    ' Focus moves to UOM whenever the weight passes the checks, whether or not a
                    ' unit weight was available.
                    cmbUom.Select()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' For the "SH" UOM with no weight entered, weight is filled from quantity times unit weight.
    ''' </summary>
    Private Sub cmbUom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbUom.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateMandatory(cmbUom, Label24.Text) Then
                ' With And, all four conditions are evaluated, so the lookup runs even when
                ' quantity or unit weight is empty.
                If validateComboBoxLookUp(cmbUom, "Uom", "MST_UOM") And txtQty.Text <> "" And txtWeightSheet.Text <> "" Then
                    If cmbUom.SelectedValue = "SH" And txtWeight.Text.Trim = "" Then
                        Dim Weight As Double
                        Weight = CDbl(txtQty.Text) * CDbl(txtWeightSheet.Text)
                        txtWeight.Text = FormattingNoDecimalValue(Weight.ToString, False, False)
                    End If
                End If
                txtPrice.Select()
            End If
            ' Repricing runs on every Enter, including when the mandatory check fails.
            HitungAmount()
        End If
    End Sub

    ''' <summary>
    ''' Commercial orders need a price. Other orders may leave it blank but are still held to 7
    ''' decimals.
    ''' </summary>
    Private Sub txtPrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrice.KeyDown
        If e.KeyCode = Keys.Enter Then
            If frmEntry.RbCommercial.Checked Then
                If validateMandatory(txtPrice, "Price") Then
                    If validateDecimal(txtPrice, 7) Then
                        If cmbUom.SelectedValue <> "" Then
                            HitungAmount()
                        End If

                        txtAmount.Select()
                    End If
                End If
            Else
                If validateDecimal(txtPrice, 7) Then
                    If cmbUom.SelectedValue <> "" Then
                        HitungAmount()
                    End If

                    txtAmount.Select()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Commercial amounts must be filled with at most 3 decimals. For other orders Enter just moves
    ''' on.
    ''' </summary>
    Private Sub txtAmount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAmount.KeyDown
        If e.KeyCode = Keys.Enter Then
            If frmEntry.RbCommercial.Checked Then
                If validateMandatory(txtAmount, "Amount") Then
                    If validateDecimal(txtAmount, 3) Then
                        txtRemark.Select()
                    End If
                End If
            Else
                txtRemark.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Remark is free text; Enter goes to the drawing button, whose Enter goes to OK.
    ''' </summary>
    Private Sub txtRemark_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRemark.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnInspectionDrawing.Select()
        End If
    End Sub

    ''' <summary>
    ''' Closes the browse dialog too. FormClosing then resets the shared state and clears the
    ''' fields.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        frmAddDetail.Close()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Choosing a location with the mouse rebinds the plant list and tries to keep the previous
    ''' plant.
    ''' </summary>
    Private Sub cmbLocation_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLocation.SelectionChangeCommitted
        If Not IsNothing(cmbLocation.SelectedValue) Then
            Dim strPlant As String = ""
            If Not IsNothing(cmbPlant.SelectedValue) Then
                strPlant = cmbPlant.SelectedValue
            End If
            cmbPlant.DataSource = mst.GetMstPlant(cmbLocation.SelectedValue)
            cmbPlant.DisplayMember = "PlantName"
            cmbPlant.ValueMember = "PlantCode"

            ' If the old plant code is not in the new list, the selection does not match any item.
            cmbPlant.SelectedValue = strPlant
        End If
    End Sub

    ''' <summary>
    ''' The list is reloaded on every opening so it reflects the customer currently chosen on the
    ''' entry form, and the previous destination is reselected.
    ''' </summary>
    Private Sub cmbDestination_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDestination.DropDown
        Dim strDestination As String = ""
        If Not IsNothing(cmbDestination.SelectedValue) Then
            strDestination = cmbDestination.SelectedValue
        End If

        cmbDestination.DataSource = mst.GetMstDeliveryPlace(frmEntry.CbCustomer.SelectedValue)
        cmbDestination.DisplayMember = "ShipToLocationName"
        cmbDestination.ValueMember = "ShipToLocationCode"

        cmbDestination.SelectedValue = strDestination
    End Sub

    ''' <summary>
    ''' Locations are reloaded on each opening. The previous code is kept only when text is shown
    ''' and an item is selected.
    ''' </summary>
    Private Sub cmbLocation_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLocation.DropDown
        Dim strLocation As String = ""
        If cmbLocation.Text.Trim <> "" And Not IsNothing(cmbLocation.SelectedValue) Then
            strLocation = cmbLocation.SelectedValue
        End If
        cmbLocation.DataSource = mst.GetMstLocation()
        cmbLocation.DisplayMember = "LocationName"
        cmbLocation.ValueMember = "LocationCode"

        ' strLocation is never Nothing, so an empty value is assigned when nothing was remembered.
        If Not IsNothing(strLocation) Then
            cmbLocation.SelectedValue = strLocation
        End If
    End Sub

    ''' <summary>
    ''' UOMs are reloaded on each opening and the previous code is reselected.
    ''' </summary>
    Private Sub cmbUom_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUom.DropDown
        Dim strUom As String = ""
        If Not IsNothing(cmbUom.SelectedValue) Then
            strUom = cmbUom.SelectedValue
        End If
        cmbUom.DataSource = mst.GetMstUOM()
        cmbUom.DisplayMember = "UomName"
        cmbUom.ValueMember = "Code"

        cmbUom.SelectedValue = strUom

    End Sub

    ''' <summary>
    ''' Filling the whole mask, by typing or through the picker, runs the back-date check and moves
    ''' focus on; exceptions are reported in a message box instead of propagating.
    ''' </summary>
    Private Sub mtbDeliveryDate_TextChanged(sender As Object, e As EventArgs) Handles mtbDeliveryDate.TextChanged
        Try
            ' Only a completely filled mask is checked (Mono's Text still holds the prompt
            ' characters here). The check is skipped while the form is being cleared (see FormClosing).
            If mtbDeliveryDate.MaskFull And stateList <> "search" Then
                If validateBackDateFormat(mtbDeliveryDate, "Delivery Date") Then
                    txtDeliveryTime.Select()
                End If

            End If
        Catch ex As Exception

            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Picking a UOM with the mouse fills the weight for "SH", sets the price according to the
    ''' order type, then reprices.
    ''' </summary>
    Private Sub cmbUom_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUom.SelectionChangeCommitted
        If Not IsNothing(cmbUom.SelectedValue) Then
            If cmbUom.SelectedValue = "SH" And txtQty.Text <> "" And txtWeightSheet.Text <> "" Then
                Dim Weight As Double
                Weight = CDbl(txtQty.Text) * CDbl(txtWeightSheet.Text)
                txtWeight.Text = FormattingNoDecimalValue(Weight.ToString, False, False)

                ' Unlike the quantity handlers, the weight has already been written when this
                ' warning appears; only focus moves to it.
                If Weight > 99999999.999 Then
                    MessageBox.Show("The Weight value is over limit at database defined!", mWarning, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    txtWeight.Select()
                End If
            End If

            ' Commercial orders load the master price for the new UOM. Non-commercial orders get
            ' 0, and any other order type gets an empty price, which makes HitungAmount clear the
            ' amount.
            If frmEntry.RbCommercial.Checked Then
                GetProductPrice(txtProductNo.Text.Trim(), DefaultCurrency, cmbUom.SelectedValue)
            ElseIf frmEntry.RbNonCommercial.Checked Then
                txtPrice.Text = "0"
            Else
                txtPrice.Text = ""
            End If
            HitungAmount()

        End If
    End Sub

    ''' <summary>
    ''' Tab from the price box skips a read-only amount box and goes straight to the remark.
    ''' </summary>
    Private Sub txtPrice_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles txtPrice.PreviewKeyDown
        If e.KeyCode = Keys.Tab Then
            If txtAmount.ReadOnly = True Then
                txtRemark.Select()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Leaving the destination box checks it against the lookup when validation is on.
    ''' </summary>
    Private Sub cmbDestination_Validated(sender As Object, e As EventArgs) Handles cmbDestination.Validated
        If validateForm AndAlso validateComboBox(cmbDestination, "ShipToLocation", "Ship_To_Location") Then
            cmbLocation.Select()
        End If

    End Sub

    ''' <summary>
    ''' Runs the same steps as the UOM selection handler when focus leaves a UOM box with text in
    ''' it.
    ''' </summary>
    Private Sub cmbUom_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUom.Validated
        If validateForm And cmbUom.Text.Trim <> "" Then
            If validateComboBoxLookUp(cmbUom, "Uom", "MST_UOM") Then
                If cmbUom.SelectedValue = "SH" And txtQty.Text <> "" And txtWeightSheet.Text <> "" Then
                    Dim Weight As Double
                    Weight = CDbl(txtQty.Text) * CDbl(txtWeightSheet.Text)
                    txtWeight.Text = FormattingNoDecimalValue(Weight.ToString, False, False)
                End If
                If frmEntry.RbCommercial.Checked Then
                    ' Here the UOM code passed to the price lookup comes from getCode of the shown
                    ' text, not from SelectedValue.
                    GetProductPrice(txtProductNo.Text.Trim(), DefaultCurrency, getCode(cmbUom.Text))
                ElseIf frmEntry.RbNonCommercial.Checked Then
                    txtPrice.Text = "0"
                Else
                    txtPrice.Text = ""
                End If
                HitungAmount()
            End If
        End If
    End Sub

    ''' <summary>
    ''' "####0" has no decimal places, so entering the box rounds the value. Example: 1234.56 shows
    ''' as 1235. The weight's Enter handler does the same; price and amount keep their decimals and
    ''' only lose the thousands separators.
    ''' </summary>
    Private Sub txtQty_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQty.Enter
        If txtQty.Text.Trim <> "" Then
            Dim qty As Double
            qty = CDbl(txtQty.Text)
            txtQty.Text = qty.ToString("####0")
        End If
    End Sub

    Private Sub txtWeight_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWeight.Enter
        If txtWeight.Text.Trim <> "" Then
            Dim weight As Double
            weight = CDbl(txtWeight.Text)
            txtWeight.Text = weight.ToString("####0")
        End If
    End Sub

    ''' <summary>
    ''' Up to 7 decimals, the precision that validateDecimal allows for price, so no digits are
    ''' lost. Example: 1,234.5 shows as 1234.5.
    ''' </summary>
    Private Sub txtPrice_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrice.Enter
        If txtPrice.Text.Trim <> "" Then
            Dim price As Double
            price = CDbl(txtPrice.Text)
            txtPrice.Text = price.ToString("####0.#######")
        End If
    End Sub

    ''' <summary>
    ''' Up to 3 decimals, so 1234.5678 shows as 1234.568.
    ''' </summary>
    Private Sub txtAmount_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmount.Enter
        If txtAmount.Text.Trim <> "" Then
            Dim amount As Double
            amount = CDbl(txtAmount.Text)
            txtAmount.Text = amount.ToString("####0.###")
        End If
    End Sub

    ''' <summary>
    ''' Erasing the location text also empties and unbinds the plant list, because plants belong to
    ''' a location.
    ''' </summary>
    Private Sub cmbLocation_KeyUp(sender As Object, e As KeyEventArgs) Handles cmbLocation.KeyUp
        If cmbLocation.Text.Length <= 0 Then
            cmbPlant.Text = ""
            cmbPlant.DataSource = Nothing
            cmbPlant.DropDownHeight = 106
        End If
    End Sub

    ''' <summary>
    ''' Enter on the drawing button moves focus to OK instead of pressing the button.
    ''' </summary>
    Private Sub btnInspectionDrawing_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnInspectionDrawing.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnOK.Select()
        End If
    End Sub

    ''' <summary>
    ''' Runs on every close, through OK or Cancel.
    ''' </summary>
    Private Sub frmAddEditDetail_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' "search" makes mtbDeliveryDate_TextChanged skip its check while clearFields empties the
        ' box. validateForm is switched off after clearing.
        stateList = "search"
        clearFields(Me)
        validateForm = False
    End Sub

    Private Sub cmbDestination_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cmbDestination.SelectionChangeCommitted
        SendKeys.Send("{HOME}")
    End Sub

    ''' <summary>
    ''' Checks the plant against its parent location only when a location has been entered.
    ''' </summary>
    Private Sub cmbPlant_Validated(sender As Object, e As EventArgs) Handles cmbPlant.Validated
        If validateForm And cmbLocation.Text.Trim <> "" Then
            validateComboBoxParent(cmbPlant, "Plant", "Plant", cmbLocation, "Location")
        End If
    End Sub

    ''' <summary>
    ''' Hovering over Cancel switches validation off, so clicking Cancel does not fire the Validated
    ''' handlers of the field being left.
    ''' </summary>
    Private Sub btnCancel_MouseEnter(sender As Object, e As EventArgs) Handles btnCancel.MouseEnter
        validateForm = False
    End Sub

    ''' <summary>
    ''' Validation comes back on once the pointer leaves Cancel without a click.
    ''' </summary>
    Private Sub btnCancel_MouseLeave(sender As Object, e As EventArgs) Handles btnCancel.MouseLeave
        validateForm = True
    End Sub

    ''' <summary>
    ''' Leaving the location box first checks consistency with the grid's lines. A conflicting value
    ''' is cleared; otherwise the lookup runs and the plant list is rebound while the current plant
    ''' is kept.
    ''' </summary>
    Private Sub cmbLocation_Validated(sender As Object, e As EventArgs) Handles cmbLocation.Validated
        If validateForm Then
            If Not ValidateSelectedLocation() Then
                cmbLocation.SelectedValue = ""
            Else
                If validateComboBox(cmbLocation, "Location", "Location") Then
                    If Not IsNothing(cmbLocation.SelectedValue) Or cmbLocation.Text.Trim <> "" Then
                        Dim strPlant As String = ""

                        If Not IsNothing(cmbPlant.SelectedValue) Then
                            strPlant = cmbPlant.SelectedValue
                        End If

                        cmbPlant.DataSource = mst.GetMstPlant(cmbLocation.SelectedValue)
                        cmbPlant.DisplayMember = "PlantName"
                        cmbPlant.ValueMember = "PlantCode"
                        cmbPlant.SelectedValue = strPlant

                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaving the quantity box requires a positive quantity, formats it, recomputes the weight as
    ''' in the Enter handler, and reprices.
    ''' </summary>
    Private Sub txtQty_Validated(sender As Object, e As EventArgs) Handles txtQty.Validated
        If validateForm Then
            If txtQty.Text.Trim <> "" Then
                ' CInt rounds, so an entry of 0.4 becomes 0 and is reported as missing.
                If CInt(txtQty.Text.Trim) > 0 Then
                    txtQty.Text = FormattingNoDecimalValue(txtQty.Text.Trim, False, False)
                    If validateDecimal(txtQty, 3) Then
                        If txtQty.Text <> "" And txtWeightSheet.Text <> "" Then
                            Dim weight As Double
                            weight = CDbl(txtQty.Text) * CDbl(txtWeightSheet.Text)

                            ' Same weight limit as the Enter handler; on overflow the quantity is
                            ' cleared and focus returns to it.
                            If weight > 99999999.999 Then
                                ShowMessageBox("COMMONMSG", "Please changed the Amount smaller", "the value is over limit at database defined!")
                                txtQty.Text = ""
                                txtQty.Select()
                            Else
                                txtWeight.Text = FormattingNoDecimalValue(weight.ToString, False, False)
                                txtWeight.Select()
                            End If
                        Else
                            txtWeight.Select()
                        End If

                        If cmbUom.SelectedValue <> "" And txtPrice.Text <> "" Then
                            HitungAmount()
                        End If
                    End If
                Else
                    ShowMessageBox("MANDATORY", "Qty", "")
                    txtQty.Select()
                End If
            Else
                ShowMessageBox("MANDATORY", "Qty", "")
                txtQty.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaving the weight box formats it, derives the quantity from the unit weight, and reprices
    ''' when a price is present.
    ''' </summary>
    Private Sub txtWeight_Validated(sender As Object, e As EventArgs) Handles txtWeight.Validated
        If validateForm Then
            If txtWeight.Text.Trim <> "" Then
                ' CInt rounds here as well. A weight that rounds to 0 or below skips all the steps
                ' below without a message.
                If CInt(txtWeight.Text.Trim) > 0 Then
                    txtWeight.Text = FormattingNoDecimalValue(txtWeight.Text.Trim, False, False)
                    If txtWeight.Text <> "" And txtWeightSheet.Text <> "" Then
                        Dim Qty As Double
                        ' Example: 2500 / 12.5 writes a quantity of 200.
                        Qty = CDbl(txtWeight.Text) / CDbl(txtWeightSheet.Text)
                        txtQty.Text = FormattingNoDecimalValue(Qty.ToString, False, False)

                    End If

                    If txtPrice.Text <> "" Then
                        HitungAmount()

                    End If
                End If
            Else
                ShowMessageBox("MANDATORY", "Weight", "")
                txtWeight.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaving the price box formats it and reprices when a UOM is chosen. Commercial orders also
    ''' reject an empty or zero price.
    ''' </summary>
    Private Sub txtPrice_Validated(sender As Object, e As EventArgs) Handles txtPrice.Validated
        If validateForm Then
            If frmEntry.RbCommercial.Checked Then
                If txtPrice.Text.Trim <> "" Then
                    ' This compares the numeric value, so "0.00" is rejected here, unlike the text
                    ' comparison in ValidateDetailSO.
                    If CDbl(txtPrice.Text.Trim) = 0 Then
                        ShowMessageBox("MANDATORY", "Price", "")
                        txtPrice.Select()
                    Else

                        txtPrice.Text = FormattingNoDecimalValue(txtPrice.Text.Trim(), True, False)

                        If cmbUom.SelectedValue <> "" Then
                            HitungAmount()
                        End If
                    End If
                Else
                    ShowMessageBox("MANDATORY", "Price", "")
                    txtPrice.Select()
                End If
            Else
                ' For other order types an empty price is allowed and left as it is.
                If txtPrice.Text.Trim <> "" Then

                    txtPrice.Text = FormattingNoDecimalValue(txtPrice.Text.Trim(), True, False)

                    If cmbUom.SelectedValue <> "" Then
                        HitungAmount()
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reformats the amount on leaving the box; this handler does not depend on validateForm.
    ''' </summary>
    Private Sub txtAmount_Validated(sender As Object, e As EventArgs) Handles txtAmount.Validated
        If txtAmount.Text.Trim <> "" Then
            txtAmount.Text = FormattingNoDecimalValue(txtAmount.Text.Trim(), False, True)
        End If
    End Sub

    ''' <summary>
    ''' Digits, backspace and "." are allowed. All other keys are swallowed.
    ''' </summary>
    Private Sub txtQty_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtQty.KeyPress
        If IsNumericOnly(e.KeyChar) = False Then
            If e.KeyChar = ControlChars.Back Or e.KeyChar = "." Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same key filter as the quantity box: digits, backspace and "." pass, everything else is
    ''' swallowed.
    ''' </summary>
    Private Sub txtWeight_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtWeight.KeyPress
        If IsNumericOnly(e.KeyChar) = False Then
            If e.KeyChar = ControlChars.Back Or e.KeyChar = "." Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        End If
    End Sub

End Class
