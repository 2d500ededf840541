' Drives the detail-line grid of the sales order entry form: report preview, copying a line,
' opening a line for editing, and removing lines. Copy and double-click both call
' enableDisablefrmAddEditDetail with the form's entry state and then load the current grid row
' into the frmAddEditDetail dialog's controls before showing it modally. The row header cell works
' as a marker: "+" for lines added in this session, "X" for lines marked for removal, and empty
' for other lines. The flags AlreadyDelivery, AlreadyWOS and AlreadyLR are set here from the
' status checks and read by SetDisableHeader.
Imports System.Windows.Forms.DataGridViewRow
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmEntry
    Inherits Form

    Private Sub BtnPreview_Click(sender As Object, e As EventArgs) Handles btnPreview.Click
        ' The report path is the application's startup folder plus a Reports subfolder; in this
        ' handler it is used only for the existence check, which stops the preview before
        ' FormReport opens when the file is absent.
        Dim _rptFullname As String = Application.StartupPath & "\Reports\" + "SL01SlsOrd-report.rpt"
        If Not File.Exists(_rptFullname) Then
            ShowMessageBox("NOTEXIST", _
                           "Report File", "")
            Exit Sub
        End If

        FormReport.ShowDialog()
    End Sub

#Region "Detail: Add, Edit, and Remove"

    ''' <summary>
    ''' Opens the detail dialog prefilled from the current grid row as a template for a new line,
    ''' with per-line quantities, dates and audit fields cleared.
    ''' </summary>
    Private Sub BtnCopy_Click(sender As Object, e As EventArgs) Handles BtnCopy.Click
        ' Marks the dialog session as a copy, as opposed to "edit", which GridDetail_DoubleClick
        ' sets.
        stateList = "copy" '20211105, add SL.01 32 conversion
        Me.Cursor = Cursors.WaitCursor

        stateDgvEntry = True 'GUI add SL.01 32 conversion

        ' The cursor was switched to wait just above, so it is put back before leaving on an empty
        ' grid; otherwise it would stay a wait cursor.
        If GridDetail.Rows.Count < 1 Then Me.Cursor = Cursors.Default : Exit Sub 'GUI changing add

        ' The form's entry state decides editability: only "new" or "edit" leaves the copied
        ' fields open, and any other state shows the copy read-only with OK disabled.
        enableDisablefrmAddEditDetail(stateEntry)

        With frmAddEditDetail
            .ComboBoxBinding()

            ' The copy gets a fresh sequence number from GetSeqNo instead of the source row's
            ' colSeqNo, so the two lines do not share a number.
            .txtSOSeqNo.Text = GetSeqNo() 'GUI add SL.01 32 conversion
            .txtProductNo.Text = GridDetail.CurrentRow.Cells("colProductNo").Value.ToString.Trim
            ' Delivery date, quantity and weight are blanked because they belong to the new line;
            ' product, size, UOM, price and amount are carried over.
            .mtbDeliveryDate.Text = ""
            .txtDeliveryTime.Text = GridDetail.CurrentRow.Cells("colDeliveryTime").Value.ToString.Trim
            .cmbDestination.SelectedValue = getCode(GridDetail.CurrentRow.Cells("colDlvLocation").Value.ToString.Trim)
            .cmbLocation.SelectedValue = getCode(GridDetail.CurrentRow.Cells("colLocation").Value.ToString.Trim)
            ' The plant list depends on the location, so it is rebound after the location is
            ' chosen and before the plant is selected; in the other order the plant code would be
            ' looked up in the previous list.
            .cmbPlant.DataSource = mst.GetMstPlant(.cmbLocation.SelectedValue)
            .cmbPlant.DisplayMember = "PlantName"
            .cmbPlant.ValueMember = "PlantCode"
            .cmbPlant.SelectedValue = getCode(GridDetail.CurrentRow.Cells("colPlant").Value.ToString.Trim)
            .txtPartNo.Text = GridDetail.CurrentRow.Cells("colPartNo").Value.ToString.Trim
            .txtPartName.Text = GridDetail.CurrentRow.Cells("colPartName").Value.ToString.Trim
            .txtModel.Text = GridDetail.CurrentRow.Cells("colModel").Value.ToString.Trim
            .txtMaker.Text = GridDetail.CurrentRow.Cells("colMaker").Value.ToString.Trim
            .txtMill.Text = GridDetail.CurrentRow.Cells("colMill").Value.ToString.Trim
            .txtCommodity.Text = GridDetail.CurrentRow.Cells("colCommodity").Value.ToString.Trim
            .txtSpecCd.Text = GridDetail.CurrentRow.Cells("colSpecCd").Value.ToString.Trim
            .txtCoatCd.Text = GridDetail.CurrentRow.Cells("colCoatCd").Value.ToString.Trim
            .txtSpec.Text = GridDetail.CurrentRow.Cells("colSpec").Value.ToString.Trim
            .txtCoating.Text = GridDetail.CurrentRow.Cells("colCoating").Value.ToString.Trim
            ' When the row has no coating text but has a product number, the coating code is
            ' fetched by product number and also used as the coating text.
            If (.txtCoating.Text.Trim = "" And .txtProductNo.Text.Trim <> "") Then
                .txtCoatCd.Text = GetCoatingByProductNo(.txtProductNo.Text)
                .txtCoating.Text = .txtCoatCd.Text
            End If
            .txtOiling.Text = GridDetail.CurrentRow.Cells("colOiling").Value.ToString.Trim
            .txtThick.Text = GridDetail.CurrentRow.Cells("colThick").Value.ToString.Trim
            .txtWidth.Text = GridDetail.CurrentRow.Cells("colWidth").Value.ToString.Trim
            .txtLength1.Text = GridDetail.CurrentRow.Cells("colLength1").Value.ToString
            .txtLength2.Text = GridDetail.CurrentRow.Cells("colLength2").Value.ToString
            .txtQty.Text = ""
            .txtWeight.Text = ""
            .txtWeightSheet.Text = GridDetail.CurrentRow.Cells("colUnitWeight").Value.ToString 'GUI add SL.01 32 conversion
            .txtQtyPack.Text = GridDetail.CurrentRow.Cells("colQtyPack").Value.ToString
            .cmbUom.SelectedValue = getCode(GridDetail.CurrentRow.Cells("colUOM").Value.ToString.Trim)
            .txtCurrency.Text = GridDetail.CurrentRow.Cells("colCurrency").Value.ToString
            ' Price is parsed to Double, rounded to three decimals and then formatted; for example
            ' "1234.56789" becomes 1234.568 before FormattingNoDecimalValue. Math.Round uses
            ' banker's rounding by default. An empty price cell leaves the price box blank.
            If GridDetail.CurrentRow.Cells("colPrice").Value <> "" Then
                Dim price As Double = 0
                price = GridDetail.CurrentRow.Cells("colPrice").Value.ToString
                price = System.Math.Round(price, 3)
                .txtPrice.Text = FormattingNoDecimalValue(price.ToString, True, False)
            Else
                .txtPrice.Text = ""
            End If
            .txtAmount.Text = GridDetail.CurrentRow.Cells("colAmount").Value.ToString
            .txtRemark.Text = GridDetail.CurrentRow.Cells("colRemark").Value.ToString
            .txtInspectionDrawing.Text = GridDetail.CurrentRow.Cells("colFileInspectionDrawing").Value.ToString
            .txtSOStatus.Text = GridDetail.CurrentRow.Cells("colSOStatus").Value.ToString
            ' The copy is recorded as entered by the current login, with entry and modification
            ' dates left empty.
            .txtEntUser.Text = strUserLogin
            .txtEntDate.Text = ""
            .txtModUser.Text = ""
            .txtModDate.Text = ""

            ' ShowDialog blocks until the dialog closes, so the cursor is restored only after the
            ' user has finished with the copy.
            .ShowDialog()
            Me.Cursor = Cursors.Default

        End With

    End Sub

    ''' <summary>
    ''' Processes every selected row: lines added in this session are deleted from the grid, while
    ''' other lines are only marked "X" once the downstream status checks pass.
    ''' </summary>
    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click

        For Each row As DataGridViewRow In GridDetail.SelectedRows

            ' Rows already marked "X" are skipped, so removing them again changes nothing.
            If row.HeaderCell.Value Is "X" Then
                Continue For
            End If

            ' delAmount is overwritten on each pass, so after the loop it holds the amount of the
            ' last row processed.
            delAmount = row.Cells("colAmount").Value

            ' Rows not marked "+" must first pass the status checks for their sequence number
            ' under the current sales order.
            If row.HeaderCell.Value IsNot "+" Then

                Dim seq As String = row.Cells("colSeqNo").Value
                'start - GUI add SL.01 32 conversion
                'to check wether this seq no has been scheduled for delivery. 
                If RbKanban.Checked = True Then
                    'add history checking for Delivery, added on 20171102
                    If CheckStatusDelivery(mdl.SONumber, seq) = True Then
                        ' Exit Sub ends the whole loop, not just this row: rows handled earlier in
                        ' this pass keep their "X" mark and later rows are left untouched.
                        AlreadyDelivery = True
                        ShowMessageBox("ALREADYNEXTDETAIL", _
                                    "Sales Order",
                                    "scheduled for delivery.")
                        Exit Sub
                    End If
                ElseIf RbNonKanban.Checked = True Then
                    'add history checking for Loading Request, added on 20171102
                    If CheckStatusLR(mdl.SONumber, seq) = True Then
                        ' In non-kanban mode the loading request check runs before the production
                        ' check, so a line found in both reports the loading request message.
                        AlreadyLR = True
                        ShowMessageBox("ALREADYNEXTDETAIL", _
                                     "Sales Order",
                                     "at loading request.")
                        Exit Sub
                    End If
                    'add history checking for Production, added on 20171102
                    If CheckStatusWOS(mdl.SONumber, seq) = True Then
                        AlreadyWOS = True
                        ShowMessageBox("ALREADYNEXTDETAIL", _
                              "Sales Order",
                                     "scheduled for production.")
                        Exit Sub
                    End If

                End If
                'end - GUI add SL.01 32 conversion

                row.HeaderCell.Value = "X"
                ' The row stays in the grid with an "X" header and a red background instead of
                ' being removed.
                row.DefaultCellStyle.BackColor = Color.PaleVioletRed
            Else
                ' A "+" row only exists in the grid, so it is removed outright.
                GridDetail.Rows.Remove(row)

                ' When the last line is gone, the header controls that are locked while lines
                ' exist are re-enabled, so customer, currency and handling class can be changed
                ' again.
                If GridDetail.Rows.Count = 0 Then
                    pnlCommercial.Enabled = True
                    pnlKanban.Enabled = True
                    CbHandlingClass.Enabled = True
                    CbCustomer.Enabled = True
                    CbCurrency.Enabled = True
                End If

                ' The customer's credit balance is rechecked after a new line is dropped.
                CheckCustomerCreditBalance(CbCustomer.SelectedValue)

            End If

            ' Sequence numbers and totals are recomputed after every row, whether it was removed
            ' or marked.
            UrutkanSeqNoBaru()
            HitungTotalDetail()

        Next

    End Sub

    ''' <summary>
    ''' Opens the current grid row in the detail dialog for viewing or editing, locking it when the
    ''' line has already moved on to delivery, loading request or production.
    ''' </summary>
    Private Sub GridDetail_DoubleClick(sender As Object, e As EventArgs) Handles GridDetail.DoubleClick
        stateList = "edit" '20211105, add SL.01 32 conversion
        Me.Cursor = Cursors.WaitCursor

        ' validateForm stays False while the dialog is open and is set True afterwards only in
        ' "new" or "edit" state.
        validateForm = False 'GUI rename

        stateDgvEntry = True  'GUI add SL.01 32 conversion

        If GridDetail.Rows.Count < 1 Then Me.Cursor = Cursors.Default : Exit Sub
        'start - GUI revisi add SL.01 32 conversion
        If stateEntry <> "search" And stateEntry <> "delete" And stateEntry <> "save" And stateEntry <> "cancel" Then
            ' Status checks run only while the form is in an editing state; in "search", "delete",
            ' "save" or "cancel" the dialog is simply read-only.
            Dim SeqNo As String = GridDetail.CurrentRow.Cells("colSeqNo").Value.ToString.Trim
            If RbKanban.Checked = True Then
                ' In kanban mode, a line already scheduled for delivery opens read-only through
                ' the "search" state.
                If CheckStatusDelivery(mdl.SONumber, SeqNo) = True Then
                    AlreadyDelivery = True
                    enableDisablefrmAddEditDetail("search")
                Else
                    AlreadyDelivery = False
                    enableDisablefrmAddEditDetail(stateEntry)
                End If
            ElseIf RbNonKanban.Checked = True Then
                If CheckStatusWOS(mdl.SONumber, SeqNo) = True Then
                    AlreadyWOS = True
                    enableDisablefrmAddEditDetail("search")
                Else
                    AlreadyWOS = False
                    enableDisablefrmAddEditDetail(stateEntry)
                End If


                ' The later calls override the earlier one. Production plus loading request gives
                ' read-only; production without loading request gives stateEntry; loading request
                ' alone gives read-only; neither gives stateEntry.
                If CheckStatusLR(mdl.SONumber, SeqNo) = True Then
                    AlreadyLR = True
                    If AlreadyWOS = False Then
                        enableDisablefrmAddEditDetail("search")
                    End If
                Else
                    AlreadyLR = False
                    If AlreadyWOS Then
                        enableDisablefrmAddEditDetail(stateEntry)
                    End If
                End If
            End If
            ' OK, Cancel and price are re-enabled after the status logic, so even a line opened
            ' read-only above can still be confirmed and have its price changed.
            With frmAddEditDetail
                .btnCancel.Enabled = True
                .btnOK.Enabled = True
                .lblOK.ForeColor = Color.Black
                .lblCancel.ForeColor = Color.Black
                .txtPrice.ReadOnly = False
            End With

        Else
            enableDisablefrmAddEditDetail(stateEntry)

        End If
        'end - GUI revisi add SL.01 32 conversion

        With frmAddEditDetail
            .ComboBoxBinding()

            ' Unlike the copy, the row's own sequence number, delivery date, quantity and weight
            ' are shown.
            .txtSOSeqNo.Text = GridDetail.CurrentRow.Cells("colSeqNo").Value.ToString.Trim
            .txtProductNo.Text = GridDetail.CurrentRow.Cells("colProductNo").Value.ToString.Trim
            .mtbDeliveryDate.Text = GridDetail.CurrentRow.Cells("colDlvDate").Value.ToString.Trim
            .txtDeliveryTime.Text = GridDetail.CurrentRow.Cells("colDeliveryTime").Value.ToString.Trim
            .cmbDestination.SelectedValue = getCode(GridDetail.CurrentRow.Cells("colDlvLocation").Value.ToString.Trim)
            .cmbLocation.SelectedValue = getCode(GridDetail.CurrentRow.Cells("colLocation").Value.ToString.Trim)
            ' The plant list is rebound only when a location was resolved; otherwise the plant
            ' combo keeps whatever list it already had before the plant code is selected.
            If Not IsNothing(.cmbLocation.SelectedValue) And .cmbLocation.Text.Trim <> "" Then
                .cmbPlant.DataSource = mst.GetMstPlant(.cmbLocation.SelectedValue)
                .cmbPlant.DisplayMember = "PlantName"
                .cmbPlant.ValueMember = "PlantCode"
            End If
            .cmbPlant.SelectedValue = getCode(GridDetail.CurrentRow.Cells("colPlant").Value.ToString.Trim)
            .txtPartNo.Text = GridDetail.CurrentRow.Cells("colPartNo").Value.ToString.Trim
            .txtPartName.Text = GridDetail.CurrentRow.Cells("colPartName").Value.ToString.Trim
            .txtModel.Text = GridDetail.CurrentRow.Cells("colModel").Value.ToString.Trim
            .txtMaker.Text = GridDetail.CurrentRow.Cells("colMaker").Value.ToString.Trim
            .txtMill.Text = GridDetail.CurrentRow.Cells("colMill").Value.ToString.Trim
            .txtCommodity.Text = GridDetail.CurrentRow.Cells("colCommodity").Value.ToString.Trim
            .txtSpecCd.Text = GridDetail.CurrentRow.Cells("colSpecCd").Value.ToString.Trim
            .txtCoatCd.Text = GridDetail.CurrentRow.Cells("colCoatCd").Value.ToString.Trim
            .txtSpec.Text = GridDetail.CurrentRow.Cells("colSpec").Value.ToString.Trim
            .txtCoating.Text = GridDetail.CurrentRow.Cells("colCoating").Value.ToString.Trim
            If (.txtCoating.Text.Trim = "" And .txtProductNo.Text.Trim <> "") Then
                .txtCoatCd.Text = GetCoatingByProductNo(.txtProductNo.Text)
                .txtCoating.Text = .txtCoatCd.Text
            End If
            .txtOiling.Text = GridDetail.CurrentRow.Cells("colOiling").Value.ToString.Trim
            .txtThick.Text = GridDetail.CurrentRow.Cells("colThick").Value.ToString.Trim
            .txtWidth.Text = GridDetail.CurrentRow.Cells("colWidth").Value.ToString.Trim
            .txtLength1.Text = GridDetail.CurrentRow.Cells("colLength1").Value.ToString
            .txtLength2.Text = GridDetail.CurrentRow.Cells("colLength2").Value.ToString
            .txtQty.Text = GridDetail.CurrentRow.Cells("colQty").Value.ToString
            .txtQtyPack.Text = GridDetail.CurrentRow.Cells("colQtyPack").Value.ToString
            .txtWeight.Text = GridDetail.CurrentRow.Cells("colWeight").Value.ToString
            .txtWeightSheet.Text = GridDetail.CurrentRow.Cells("colUnitWeight").Value.ToString 'GUI add SL.01 32 conversion
            .cmbUom.SelectedValue = getCode(GridDetail.CurrentRow.Cells("colUOM").Value.ToString.Trim)
            .txtCurrency.Text = GridDetail.CurrentRow.Cells("colCurrency").Value.ToString
            If GridDetail.CurrentRow.Cells("colPrice").Value <> "" Then
                Dim price As Double = 0
                price = GridDetail.CurrentRow.Cells("colPrice").Value.ToString
                price = System.Math.Round(price, 3)
                .txtPrice.Text = FormattingNoDecimalValue(price.ToString, True, False)
            Else
                .txtPrice.Text = ""
            End If
            .txtAmount.Text = GridDetail.CurrentRow.Cells("colAmount").Value.ToString
            .txtRemark.Text = GridDetail.CurrentRow.Cells("colRemark").Value.ToString
            .txtInspectionDrawing.Text = GridDetail.CurrentRow.Cells("colFileInspectionDrawing").Value.ToString
            .txtSOStatus.Text = GridDetail.CurrentRow.Cells("colSOStatus").Value.ToString

            ' The header marker picks the audit fields: "+" lines show the current login as
            ' entering user with empty dates, and all other lines show their stored entry and
            ' modification values.
            If GridDetail.CurrentRow.HeaderCell.Value Is Nothing Then
                .txtEntUser.Text = GridDetail.CurrentRow.Cells("colEntUser").Value.ToString
                .txtEntDate.Text = GridDetail.CurrentRow.Cells("colEntDate").Value.ToString
                .txtModUser.Text = GridDetail.CurrentRow.Cells("colModUser").Value.ToString
                .txtModDate.Text = GridDetail.CurrentRow.Cells("colModDate").Value.ToString
            ElseIf GridDetail.CurrentRow.HeaderCell.Value = "+" Then
                .txtEntUser.Text = strUserLogin
                .txtEntDate.Text = ""
                .txtModUser.Text = ""
                .txtModDate.Text = ""
            Else
                .txtEntUser.Text = GridDetail.CurrentRow.Cells("colEntUser").Value.ToString
                .txtEntDate.Text = GridDetail.CurrentRow.Cells("colEntDate").Value.ToString
                .txtModUser.Text = GridDetail.CurrentRow.Cells("colModUser").Value.ToString
                .txtModDate.Text = GridDetail.CurrentRow.Cells("colModDate").Value.ToString
            End If

            .ShowDialog()

            ' ShowDialog has returned here, so validateForm is re-armed only after the user closes
            ' the dialog.
            If stateEntry = "new" Or stateEntry = "edit" Then
                validateForm = True 'GUI rename
            End If

            Me.Cursor = Cursors.Default
        End With

    End Sub
#End Region

#Region "DISABLE/ENABLE FORMS ADD EDIT DETAIL"

    ''' <summary>
    ''' Sets which detail-dialog inputs are editable. Only "edit" or "new" opens them; any other
    ''' string, such as "search", "delete", "save" or "cancel", locks them and greys the OK and
    ''' Cancel labels. Product, part and spec boxes are not touched here.
    ''' </summary>
    Public Sub enableDisablefrmAddEditDetail(ByVal sttEntry As String)

        If sttEntry = "edit" Or sttEntry = "new" Then
            With frmAddEditDetail
                .btnCancel.Enabled = True
                .btnOK.Enabled = True
                .mtbDeliveryDate.ReadOnly = False 'disabledValue
                .dtpDeliveryDate.Enabled = True 'GUI add SL.01 32 conversion
                .txtDeliveryTime.ReadOnly = False 'disabledValue
                .cmbDestination.Enabled = True
                .cmbLocation.Enabled = True
                .cmbPlant.Enabled = True
                .txtQty.ReadOnly = False 'disabledValue
                .txtWeight.ReadOnly = False 'disabledValue
                .txtPrice.ReadOnly = False 'disabledValue
                .txtAmount.ReadOnly = False 'disabledValue
                .txtRemark.ReadOnly = False 'disabledValue
                .cmbUom.Enabled = True
                .btnInspectionDrawing.Enabled = True
                .lblOK.ForeColor = Color.Black
                .lblCancel.ForeColor = Color.Black
            End With

        Else
            With frmAddEditDetail
                .btnCancel.Enabled = False
                .btnOK.Enabled = False
                .mtbDeliveryDate.ReadOnly = True 'disabledValue
                .dtpDeliveryDate.Enabled = False 'GUI add SL.01 32 conversion
                .txtDeliveryTime.ReadOnly = True 'disabledValue
                .cmbDestination.Enabled = False
                .cmbLocation.Enabled = False
                .cmbPlant.Enabled = False
                .txtQty.ReadOnly = True 'disabledValue
                .txtWeight.ReadOnly = True 'disabledValue
                .txtPrice.ReadOnly = True 'disabledValue
                .txtAmount.ReadOnly = True 'disabledValue
                .txtRemark.ReadOnly = True 'disabledValue
                .cmbUom.Enabled = False
                .btnInspectionDrawing.Enabled = False
                .lblOK.ForeColor = Color.Gray
                .lblCancel.ForeColor = Color.Gray
            End With
        End If

    End Sub

#End Region

#Region "function for header"

    ''' <summary>
    ''' Locks the sales order header when status is True and unlocks it when status is False, then
    ''' moves focus.
    ''' </summary>
    Private Sub SetDisableHeader(ByVal status As Boolean)
        TxtSODate.ReadOnly = status

        ' "status = False" is a comparison, so each combo's Enabled is the inverse of status while
        ' each text box's ReadOnly equals status.
        DtSODate.Enabled = status = False
        CbHandlingClass.Enabled = status = False
        CbPIC.Enabled = status = False
        CbCustomer.Enabled = status = False
        CbSettleTerm.Enabled = status = False
        CbCurrency.Enabled = status = False

        TxtPONo.ReadOnly = status
        CbTax.Enabled = status = False

        'Start-GUI add SL.01 32 conversion
        CbFacility.Enabled = status = False

        ' The delivery tolerance box follows status only when a line has reached delivery,
        ' production or loading request, and focus then goes to the note; otherwise the tolerance
        ' box is left as it is.
        If AlreadyDelivery = True Or AlreadyWOS = True Or AlreadyLR = True Then
            TxtDelTol.ReadOnly = status
            'End-GUI add SL.01 32 conversion
            TxtNote.Select()
        Else
            If status = True Then
                CbTax.Select()
            End If

        End If


    End Sub

    Public Sub SetSONoYear()

        ' Year and month are cut from the SO date text by position: "05/11/21" gives year "21"
        ' from the last two characters and month "11" from the characters starting at position 4.
        ' The text is assumed to hold the month at that position.
        Dim sono As String = Microsoft.VisualBasic.Right(TxtSODate.Text, 2)
        CbSOYear.Text = sono
        CBSOMonth.Text = Microsoft.VisualBasic.Mid(TxtSODate.Text, 4, 2)

    End Sub

#End Region

End Class
