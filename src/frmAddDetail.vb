''' <summary>
''' Searches active products and lists them in a grid, then passes a chosen row to frmAddEditDetail.
''' The fixed filters are handling class, customer, tax and facility, read from text boxes; maker,
''' mill, commodity, specification and size filters are optional. A double-click or Enter on a row
''' copies its cells, plus frmEntry's sequence number and currency, into frmAddEditDetail and shows
''' it as a modal dialog. The maker and commodity combos fill the dependent mill and specification
''' lists whenever they are chosen, confirmed with Enter or validated, and each reload tries to keep
''' the child code already picked. The shared flags validateForm and stateDgvEntry, and the
''' stateList value, are set here: validateForm is cleared while the edit dialog is open and set
''' again by keys in the combos, and the maker and commodity Validated handlers run only when it is
''' set. Enter moves focus through the filters in a fixed order that ends on the Find button.
''' </summary>
Public Class frmAddDetail

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Shows the current time, day first with a 24-hour clock, refreshed on every tick once
        ' Load starts the timer.
        lblCurrentTime.Text = Date.Now.ToString("dd/MM/yyyy HH:mm:ss")
    End Sub

    Private Sub frmAddDetail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The order matters: bind the lists, clear the fields, then set the maker and commodity
        ' SelectedValue to an empty string so neither shows a bound item. Only after that does the
        ' timer start.
        lblUsername.Text = ifc.getUsername(strUserLogin)
        ComboBoxBinding()
        btnFind.Select()
        clearFields(Me)
        cmbMaker.SelectedValue = ""
        cmbCommodity.SelectedValue = ""
        Timer1.Start()
    End Sub

    ''' <summary>
    ''' Fills maker and commodity from the master tables, showing names and keeping codes as values.
    ''' Mill and specification are not bound here because they depend on a parent choice. The four
    ''' size boxes are emptied at the same time.
    ''' </summary>
    Private Sub ComboBoxBinding()
        With cmbMaker
            .DataSource = mst.GetMstMaker
            .DisplayMember = "MakerName"
            .ValueMember = "MakerCode"
        End With
        With cmbCommodity
            .DataSource = mst.GetMstCommodity
            .DisplayMember = "CommodityName"
            .ValueMember = "CommodityCode"
        End With
        txtThick.Text = ""
        txtWidth.Text = ""
        txtLength1.Text = ""
        txtLength2.Text = ""
    End Sub

    ''' <summary>
    ''' Sets validateForm to False so the maker and commodity Validated handlers do nothing while
    ''' focus moves to the dialog. An empty grid leaves by the early exit with the cursor restored.
    ''' </summary>
    Private Sub dgvDetail_DoubleClick(sender As Object, e As EventArgs) Handles dgvDetail.DoubleClick
        Me.Cursor = Cursors.WaitCursor
        validateForm = False
        stateDgvEntry = True
        If dgvDetail.Rows.Count < 1 Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' The edit form is reset first (enable state, bound lists, cleared fields) and only then
        ' filled. Otherwise the cleared fields would wipe the copied values.
        frmEntry.enableDisablefrmAddEditDetail(stateEntry)
        frmAddEditDetail.ComboBoxBinding()
        clearFields(frmAddEditDetail)
        frmAddEditDetail.txtSOSeqNo.Text = frmEntry.GetSeqNo
        ' The cells copied here hold the combined code-and-name text built in btnFind_Click, for
        ' example commodity and maker. The two plain code fields come from colSpecCd and
        ' colCoatCd. Only the fields up to width are trimmed; the rest are copied as they are.
        frmAddEditDetail.txtProductNo.Text = dgvDetail.CurrentRow.Cells("colProductNo").Value.ToString().Trim
        frmAddEditDetail.txtCommodity.Text = dgvDetail.CurrentRow.Cells("colCommodity").Value.ToString().Trim
        frmAddEditDetail.txtSpecCd.Text = dgvDetail.CurrentRow.Cells("colSpecCd").Value.ToString().Trim
        frmAddEditDetail.txtSpec.Text = dgvDetail.CurrentRow.Cells("colSpec").Value.ToString().Trim
        frmAddEditDetail.txtCoating.Text = dgvDetail.CurrentRow.Cells("colCoating").Value.ToString().Trim
        frmAddEditDetail.txtCoatCd.Text = dgvDetail.CurrentRow.Cells("colCoatCd").Value.ToString().Trim
        frmAddEditDetail.txtOiling.Text = dgvDetail.CurrentRow.Cells("colOiling").Value.ToString().Trim
        frmAddEditDetail.txtThick.Text = dgvDetail.CurrentRow.Cells("colThick").Value.ToString().Trim
        frmAddEditDetail.txtWidth.Text = dgvDetail.CurrentRow.Cells("colWidth").Value.ToString().Trim
        frmAddEditDetail.txtLength1.Text = dgvDetail.CurrentRow.Cells("colLength1").Value.ToString()
        frmAddEditDetail.txtLength2.Text = dgvDetail.CurrentRow.Cells("colLength2").Value.ToString()
        frmAddEditDetail.txtPartNo.Text = dgvDetail.CurrentRow.Cells("colPartNo").Value.ToString()
        frmAddEditDetail.txtPartName.Text = dgvDetail.CurrentRow.Cells("colPartName").Value.ToString()
        frmAddEditDetail.txtMaker.Text = dgvDetail.CurrentRow.Cells("colMaker").Value.ToString()
        frmAddEditDetail.txtMill.Text = dgvDetail.CurrentRow.Cells("colMill").Value.ToString()
        frmAddEditDetail.txtWeightSheet.Text = dgvDetail.CurrentRow.Cells("colWeightPerSheet").Value.ToString()
        frmAddEditDetail.txtQtyPack.Text = dgvDetail.CurrentRow.Cells("colQtyPack").Value.ToString()
        frmAddEditDetail.txtModel.Text = dgvDetail.CurrentRow.Cells("colModel").Value.ToString()
        frmAddEditDetail.cmbUom.SelectedValue = dgvDetail.CurrentRow.Cells("colUOM").Value.ToString()
        ' Currency is not a product column, so it comes from the open frmEntry form.
        frmAddEditDetail.txtCurrency.Text = frmEntry.CbCurrency.Text
        ' ShowDialog blocks until the edit form closes, so validateForm and the cursor are
        ' restored only afterwards.
        frmAddEditDetail.ShowDialog()
        validateForm = True
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Enter on the grid runs the same steps as a double-click, so any change to the copied fields
    ''' has to be made in both handlers.
    ''' </summary>
    Private Sub dgvDetail_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvDetail.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.Cursor = Cursors.WaitCursor
            validateForm = False
            stateDgvEntry = True
            If dgvDetail.Rows.Count < 1 Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            frmEntry.enableDisablefrmAddEditDetail(stateEntry)
            frmAddEditDetail.ComboBoxBinding()
            clearFields(frmAddEditDetail)
            frmAddEditDetail.txtSOSeqNo.Text = frmEntry.GetSeqNo
            frmAddEditDetail.txtProductNo.Text = dgvDetail.CurrentRow.Cells("colProductNo").Value.ToString().Trim
            frmAddEditDetail.txtCommodity.Text = dgvDetail.CurrentRow.Cells("colCommodity").Value.ToString().Trim
            frmAddEditDetail.txtSpecCd.Text = dgvDetail.CurrentRow.Cells("colSpecCd").Value.ToString().Trim
            frmAddEditDetail.txtSpec.Text = dgvDetail.CurrentRow.Cells("colSpec").Value.ToString().Trim
            frmAddEditDetail.txtCoating.Text = dgvDetail.CurrentRow.Cells("colCoating").Value.ToString().Trim
            frmAddEditDetail.txtCoatCd.Text = dgvDetail.CurrentRow.Cells("colCoatCd").Value.ToString().Trim
            frmAddEditDetail.txtOiling.Text = dgvDetail.CurrentRow.Cells("colOiling").Value.ToString().Trim
            frmAddEditDetail.txtThick.Text = dgvDetail.CurrentRow.Cells("colThick").Value.ToString().Trim
            frmAddEditDetail.txtWidth.Text = dgvDetail.CurrentRow.Cells("colWidth").Value.ToString().Trim
            frmAddEditDetail.txtLength1.Text = dgvDetail.CurrentRow.Cells("colLength1").Value.ToString()
            frmAddEditDetail.txtLength2.Text = dgvDetail.CurrentRow.Cells("colLength2").Value.ToString()
            frmAddEditDetail.txtPartNo.Text = dgvDetail.CurrentRow.Cells("colPartNo").Value.ToString()
            frmAddEditDetail.txtPartName.Text = dgvDetail.CurrentRow.Cells("colPartName").Value.ToString()
            frmAddEditDetail.txtMaker.Text = dgvDetail.CurrentRow.Cells("colMaker").Value.ToString()
            frmAddEditDetail.txtMill.Text = dgvDetail.CurrentRow.Cells("colMill").Value.ToString()
            frmAddEditDetail.txtWeightSheet.Text = dgvDetail.CurrentRow.Cells("colWeightPerSheet").Value.ToString()
            frmAddEditDetail.txtQtyPack.Text = dgvDetail.CurrentRow.Cells("colQtyPack").Value.ToString()
            frmAddEditDetail.txtModel.Text = dgvDetail.CurrentRow.Cells("colModel").Value.ToString()
            frmAddEditDetail.cmbUom.SelectedValue = dgvDetail.CurrentRow.Cells("colUOM").Value.ToString()
            frmAddEditDetail.txtCurrency.Text = frmEntry.CbCurrency.Text
            frmAddEditDetail.ShowDialog()
            validateForm = True
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub btnFind_Click(sender As Object, e As EventArgs) Handles btnFind.Click
        Dim strsql As String
        Dim dt As DataTable
        Dim i As Integer

        ' Clearing the grid first keeps the loop's index i equal to the position of the row just
        ' added by Rows.Add.
        dgvDetail.Rows.Clear()

        Me.Cursor = Cursors.WaitCursor

        Dim HandlingClassCode As String = getCode(txtHandlingClass.Text.Trim)
        Dim CustomerCode As String = getCode(txtCustomer.Text.Trim)
        ' An empty tax or facility text gives an empty code. The LIKE '%%' filter below then
        ' matches any non-null code, so that field no longer narrows the result.
        Dim TaxCode As String = IIf(txtTax.Text <> "", getCode(txtTax.Text.Trim), "")
        Dim FacilityCode As String = IIf(txtFacility.Text <> "", getCode(txtFacility.Text.Trim), "")

        ' Every value put into the SQL has each single quote doubled. Customer and coating use
        ' LEFT JOINs, so those rows stay when no match exists. The other joins are inner, so a
        ' product whose maker, mill, commodity, specification, tax, facility or handling class
        ' code has no master row is left out. Only products with Status 'Y' are returned.
        strsql = "SELECT a.ProductNo, " &
            "a.MakerCode, " &
            "f.MakerName, " &
            "a.MillCode, " &
            "g.MillName, " &
            "a.CommodityCode, " &
            "h.CommodityName, " &
            "a.SpecificationCode, " &
            "i.SpecificationName, " &
            "a.CoatingCode, " &
            "j.CoatingName, " &
            "a.Oiling, " &
            "a.Thick, " &
            "a.Width, " &
            "a.Length1, " &
            "a.Length2, " &
            "a.PartNo, " &
            "a.PartName,a.WeightPerSheet,a.Model, " &
            "a.Status, " &
            "a.QtyPerPack, " &
            "a.UOM " &
            "FROM MST_Product a " &
            "JOIN MST_Handling_Class b ON a.HandlingClassCode = b.HandlingClassCode " &
            "LEFT JOIN MST_Customer c ON a.CustomerCode=c.CustomerCode " &
            "JOIN MST_Tax d ON a.TaxCode=d.TaxCode " &
            "JOIN MST_Facility e ON a.FacilityCode=e.FacilityCode " &
            "JOIN MST_Maker f ON a.MakerCode=f.MakerCode " &
            "JOIN MST_Mill g ON a.MillCode=g.MillCode " &
            "JOIN MST_Commodity h ON a.CommodityCode=h.CommodityCode " &
            "JOIN MST_Specification i ON a.SpecificationCode=i.SpecificationCode " &
            "LEFT JOIN MST_Coating j ON a.CoatingCode=j.CoatingCode " &
            "WHERE a.Status = 'Y' AND a.HandlingClassCode='" & Replace(HandlingClassCode, "'", "''") & "' AND a.TaxCode like'%" & Replace(TaxCode, "'", "''") & "%' AND a.FacilityCode like '%" & Replace(FacilityCode, "'", "''") & "%'"
        ' For handling class "O" the search also accepts products with no customer. Every other
        ' class needs an exact customer match.
        If HandlingClassCode = "O" Then
            strsql = strsql & " AND " & "(a.CustomerCode='" & Replace(CustomerCode, "'", "''") & "' OR a.CustomerCode IS NULL) "
        Else
            strsql = strsql & " AND " & "a.CustomerCode='" & Replace(CustomerCode, "'", "''") & "' "
        End If


        If (cmbMaker.Text.Trim <> "" Or cmbMill.Text.Trim <> "" Or cmbCommodity.Text.Trim <> "" Or cmbSpec.Text.Trim <> "") Or (txtThick.Text.Trim <> "") Or (txtWidth.Text.Trim <> "") Or (txtLength1.Text.Trim <> "") Or (txtLength2.Text.Trim <> "") Then

            ' Maker, mill and commodity are matched as substrings of the stored code by LIKE
            ' '%code%'. Specification is matched exactly. Each filter applies only when the combo
            ' has text and a bound value.
            If cmbMaker.Text.Trim <> "" And Not IsNothing(cmbMaker.SelectedValue) Then
                strsql = strsql & "AND a.MakerCode like '%" & Replace(cmbMaker.SelectedValue.ToString, "'", "''") & "%' "
            End If

            If cmbMill.Text.Trim <> "" And Not IsNothing(cmbMill.SelectedValue) Then
                strsql = strsql & "AND a.MillCode like '%" & Replace(cmbMill.SelectedValue.ToString, "'", "''") & "%' "
            End If

            If cmbCommodity.Text.Trim <> "" And Not IsNothing(cmbCommodity.SelectedValue) Then
                strsql = strsql & " AND a.CommodityCode like '%" & Replace(cmbCommodity.SelectedValue.ToString, "'", "''") & "%' "
            End If

            If cmbSpec.Text.Trim <> "" And Not IsNothing(cmbSpec.SelectedValue) Then
                strsql = strsql & " AND a.SpecificationCode = '" & Replace(cmbSpec.SelectedValue.ToString, "'", "''") & "'"
            End If

            If txtThick.Text.Trim <> "" Then
                ' Val reads the leading number with '.' as the decimal point. Str puts a leading
                ' space before positive numbers, which Trim removes. For example, "1.20" becomes
                ' 1.2, then " 1.2", then "1.2", and "12x" becomes 12.
                strsql = strsql & " AND a.Thick = " & Str(Val(txtThick.Text.Trim)).Trim
            End If
            If txtWidth.Text.Trim <> "" Then
                strsql = strsql & " AND a.Width= " & Str(Val(txtWidth.Text.Trim)).Trim
            End If
            If txtLength1.Text.Trim <> "" Then
                strsql = strsql & " AND a.Length1 = " & Str(Val(txtLength1.Text.Trim)).Trim
            End If
            If txtLength2.Text.Trim <> "" Then
                strsql = strsql & " AND a.Length2 = " & Str(Val(txtLength2.Text.Trim)).Trim
            End If
        End If

        dt = DAL.GetDataTable(strsql)

        ' Maker, mill, commodity and specification cells hold "code - name" text for display.
        ' colSpecCd and colCoatCd hold the bare codes that the edit form takes.
        If dt.Rows.Count > 0 Then
            For i = 0 To dt.Rows.Count - 1
                dgvDetail.Rows.Add()
                dgvDetail.Rows(i).Cells("colProductNo").Value = dt.Rows.Item(i)("ProductNo").ToString.Trim
                dgvDetail.Rows(i).Cells("colMaker").Value = dt.Rows.Item(i)("MakerCode").ToString.Trim & " - " & dt.Rows.Item(i)("MakerName").ToString.Trim
                dgvDetail.Rows(i).Cells("colMill").Value = dt.Rows.Item(i)("MillCode").ToString.Trim & " - " & dt.Rows.Item(i)("MillName").ToString.Trim
                dgvDetail.Rows(i).Cells("colCommodity").Value = dt.Rows.Item(i)("CommodityCode").ToString.Trim & " - " & dt.Rows.Item(i)("CommodityName").ToString.Trim
                dgvDetail.Rows(i).Cells("colSpecCd").Value = dt.Rows.Item(i)("SpecificationCode").ToString.Trim
                dgvDetail.Rows(i).Cells("colSpec").Value = dt.Rows.Item(i)("SpecificationCode").ToString.Trim & " - " & dt.Rows.Item(i)("SpecificationName").ToString.Trim
                ' Coating comes from a LEFT JOIN, so its code can be DBNull. In that case both
                ' coating cells are set to empty strings.
                If Not IsDBNull(dt.Rows.Item(i)("CoatingCode")) Then
                    dgvDetail.Rows(i).Cells("colCoating").Value = dt.Rows.Item(i)("CoatingCode").ToString.Trim & " - " & dt.Rows.Item(i)("CoatingName").ToString.Trim
                    dgvDetail.Rows(i).Cells("colCoatCd").Value = dt.Rows.Item(i)("CoatingCode").ToString.Trim
                Else
                    dgvDetail.Rows(i).Cells("colCoating").Value = ""
                    dgvDetail.Rows(i).Cells("colCoatCd").Value = ""
                End If

                dgvDetail.Rows(i).Cells("colOiling").Value = dt.Rows.Item(i)("Oiling").ToString.Trim
                dgvDetail.Rows(i).Cells("colThick").Value = dt.Rows.Item(i)("Thick").ToString.Trim
                dgvDetail.Rows(i).Cells("colWidth").Value = dt.Rows.Item(i)("Width").ToString.Trim
                dgvDetail.Rows(i).Cells("colLength1").Value = dt.Rows.Item(i)("Length1").ToString.Trim
                dgvDetail.Rows(i).Cells("colLength2").Value = dt.Rows.Item(i)("Length2").ToString.Trim
                dgvDetail.Rows(i).Cells("colPartNo").Value = dt.Rows.Item(i)("PartNo").ToString.Trim
                dgvDetail.Rows(i).Cells("colPartName").Value = dt.Rows.Item(i)("PartName").ToString.Trim
                dgvDetail.Rows(i).Cells("colWeightPerSheet").Value = dt.Rows.Item(i)("WeightPerSheet").ToString.Trim
                dgvDetail.Rows(i).Cells("colQtyPack").Value = dt.Rows.Item(i)("QtyPerPack").ToString.Trim
                dgvDetail.Rows(i).Cells("colModel").Value = dt.Rows.Item(i)("Model").ToString.Trim
                dgvDetail.Rows(i).Cells("colUOM").Value = dt.Rows.Item(i)("UOM").ToString.Trim

            Next
            Me.Cursor = Cursors.Default
            ' Focus moves to the grid so Enter can open the edit form at once. When nothing
            ' matches, a NOTFOUND message is shown instead.
            dgvDetail.Select()
        Else
            Me.Cursor = Cursors.Default
            ShowMessageBox("NOTFOUND", "", "")
        End If
    End Sub

    ''' <summary>
    ''' Reloads the mill list for the chosen maker. The mill code in use beforehand is held in temp
    ''' and set again on the new list.
    ''' </summary>
    Private Sub cmbMaker_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbMaker.SelectionChangeCommitted
        If Not IsNothing(cmbMaker.SelectedValue) Or cmbMaker.Text.Trim <> "" Then

            Dim temp As String = ""
            If Not IsNothing(cmbMill.SelectedValue) And cmbMill.Text.Trim <> "" Then
                temp = cmbMill.SelectedValue
            End If

            cmbMill.DataSource = mst.GetMstMill(cmbMaker.SelectedValue.ToString)
            cmbMill.DisplayMember = "MillName"
            cmbMill.ValueMember = "MillCode"

            ' temp starts as an empty string, so this assignment runs every time. When no mill was
            ' chosen before, SelectedValue is set to "".
            If Not IsNothing(temp) Then
                cmbMill.SelectedValue = temp
            End If
        Else
            cmbMill.SelectedValue = ""

        End If

    End Sub

    ''' <summary>
    ''' Enter checks the maker through validateComboBox. When it passes and the maker has a value,
    ''' the mill list is reloaded with the earlier mill code set again. Focus then moves to the mill
    ''' combo.
    ''' </summary>
    Private Sub cmbMaker_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbMaker.KeyDown
        If e.KeyCode = Keys.Enter Then

            If validateComboBox(cmbMaker, "Maker", "Maker") Then
                If Not IsNothing(cmbMaker.SelectedValue) And cmbMaker.Text.Trim <> "" Then
                    Dim temp As String = ""
                    If Not IsNothing(cmbMill.SelectedValue) Then
                        temp = cmbMill.SelectedValue
                    End If

                    cmbMill.DataSource = mst.GetMstMill(cmbMaker.SelectedValue.ToString)
                    cmbMill.DisplayMember = "MillName"
                    cmbMill.ValueMember = "MillCode"
                    cmbMill.SelectedValue = temp
                End If
                cmbMill.Select()
            End If
        End If
    End Sub

    Private Sub cmbMill_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbMill.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Focus moves on only when the mill passes validateComboBox, so an invalid mill keeps
            ' focus.
            If validateComboBox(cmbMill, "Mill", "Mill") Then
                cmbCommodity.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the maker's Enter handler: validate, reload specifications for the
    ''' commodity, set the earlier code again, then move on.
    ''' </summary>
    Private Sub cmbCommodity_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbCommodity.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateComboBox(cmbCommodity, "Commodity", "Commodity") Then
                If Not IsNothing(cmbCommodity.SelectedValue) And cmbCommodity.Text.Trim <> "" Then
                    Dim temp As String = ""
                    If Not IsNothing(cmbSpec.SelectedValue) Then
                        temp = cmbSpec.SelectedValue
                    End If

                    cmbSpec.DataSource = mst.GetMstSpecification(cmbCommodity.SelectedValue.ToString)
                    cmbSpec.DisplayMember = "SpecificationName"
                    cmbSpec.ValueMember = "SpecificationCode"
                    cmbSpec.SelectedValue = temp
                End If
                cmbSpec.Select()
            End If
        End If
    End Sub

    Private Sub cmbSpec_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbSpec.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateComboBox(cmbSpec, "Specification", "Specification") Then
                txtThick.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter moves to the next size box. A non-empty entry must first pass validateDecimal, which
    ''' is given 3 here and 1 for width and both lengths. An empty box moves on without any check.
    ''' </summary>
    Private Sub txtThick_KeyDown(sender As Object, e As KeyEventArgs) Handles txtThick.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtThick.Text <> "" Then
                If validateDecimal(txtThick, 3) Then
                    txtWidth.Select()
                End If
            Else
                txtWidth.Select()
            End If
        End If
    End Sub

    Private Sub txtWidth_KeyDown(sender As Object, e As KeyEventArgs) Handles txtWidth.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtWidth.Text <> "" Then
                If validateDecimal(txtWidth, 1) Then
                    txtLength1.Select()
                End If
            Else
                txtLength1.Select()
            End If
        End If
    End Sub

    Private Sub txtLength1_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLength1.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtLength1.Text <> "" Then
                If validateDecimal(txtLength1, 1) Then
                    txtLength2.Select()
                End If
            Else
                txtLength2.Select()
            End If
        End If
    End Sub

    Private Sub txtLength2_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLength2.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtLength2.Text <> "" Then
                If validateDecimal(txtLength2, 1) Then
                    btnFind.Select()
                End If
            Else
                btnFind.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Specifications reloaded through the commodity mirror the way mills are reloaded through the
    ''' maker. The earlier specification code is held in temp and set again.
    ''' </summary>
    Private Sub cmbCommodity_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbCommodity.SelectionChangeCommitted
        If Not IsNothing(cmbCommodity.SelectedValue) Or cmbCommodity.Text.Trim <> "" Then

            Dim temp As String = ""
            If Not IsNothing(cmbSpec.SelectedValue) And cmbSpec.Text.Trim <> "" Then
                temp = cmbSpec.SelectedValue
            End If

            cmbSpec.DataSource = mst.GetMstSpecification(cmbCommodity.SelectedValue.ToString)
            cmbSpec.DisplayMember = "SpecificationName"
            cmbSpec.ValueMember = "SpecificationCode"

            If Not IsNothing(temp) Then
                cmbSpec.SelectedValue = temp
            End If
        Else
            cmbSpec.SelectedValue = ""

        End If
    End Sub

    ''' <summary>
    ''' Opening the list queries the maker table again each time, so new master rows appear without
    ''' reopening the form. The earlier selection is set again on the new list.
    ''' </summary>
    Private Sub cmbMaker_DropDown(sender As Object, e As EventArgs) Handles cmbMaker.DropDown
        Dim temp As String = ""
        If cmbMaker.Text.Trim <> "" And Not IsNothing(cmbMaker.SelectedValue) Then
            temp = cmbMaker.SelectedValue
        End If

        cmbMaker.DataSource = mst.GetMstMaker()
        cmbMaker.DisplayMember = "MakerName"
        cmbMaker.ValueMember = "MakerCode"

        If Not IsNothing(temp) Then
            cmbMaker.SelectedValue = temp
        End If
    End Sub

    ''' <summary>
    ''' Same refresh-and-restore step as the maker list, for commodities.
    ''' </summary>
    Private Sub cmbCommodity_DropDown(sender As Object, e As EventArgs) Handles cmbCommodity.DropDown
        Dim temp As String = ""
        If cmbCommodity.Text.Trim <> "" And Not IsNothing(cmbCommodity.SelectedValue) Then
            temp = cmbCommodity.SelectedValue
        End If

        cmbCommodity.DataSource = mst.GetMstCommodity()
        cmbCommodity.DisplayMember = "CommodityName"
        cmbCommodity.ValueMember = "CommodityCode"

        If Not IsNothing(temp) Then
            cmbCommodity.SelectedValue = temp
        End If
    End Sub

    ''' <summary>
    ''' Any key in the maker combo sets validateForm again after the grid handlers cleared it, so
    ''' cmbMaker_Validated works once more.
    ''' </summary>
    Private Sub cmbMaker_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles cmbMaker.PreviewKeyDown
        validateForm = True
    End Sub
    ''' <summary>
    ''' Runs only when validateForm is True. It takes the maker code from the typed text through
    ''' getCode, not from SelectedValue, so a typed entry also drives the mill list.
    ''' </summary>
    Private Sub cmbMaker_Validated(sender As Object, e As EventArgs) Handles cmbMaker.Validated

        If validateForm = True Then

            If validateComboBox(cmbMaker, "Maker", "Maker") Then
                Dim temp As String = ""
                If Not IsNothing(cmbMill.SelectedValue) Then
                    temp = cmbMill.SelectedValue
                End If
                cmbMill.DataSource = mst.GetMstMill(getCode(cmbMaker.Text.Trim))
                cmbMill.DisplayMember = "MillName"
                cmbMill.ValueMember = "MillCode"
                cmbMill.SelectedValue = temp
            End If


        End If
    End Sub

    ''' <summary>
    ''' Sets validateForm again for cmbCommodity_Validated, as the maker's PreviewKeyDown does.
    ''' </summary>
    Private Sub cmbCommodity_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles cmbCommodity.PreviewKeyDown
        validateForm = True
    End Sub
    ''' <summary>
    ''' Like cmbMaker_Validated: when validateForm is set and the commodity passes validateComboBox,
    ''' the specifications are reloaded using the code from the typed text. The earlier
    ''' specification code is set again.
    ''' </summary>
    Private Sub cmbCommodity_Validated(sender As Object, e As EventArgs) Handles cmbCommodity.Validated

        If validateForm = True Then

            If validateComboBox(cmbCommodity, "Commodity", "Commodity") Then
                Dim tspec As String = ""
                If Not IsNothing(cmbSpec.SelectedValue) Then
                    tspec = cmbSpec.SelectedValue
                End If
                cmbSpec.DataSource = mst.GetMstSpecification(getCode(cmbCommodity.Text.Trim))
                cmbSpec.DisplayMember = "SpecificationName"
                cmbSpec.ValueMember = "SpecificationCode"
                cmbSpec.SelectedValue = tspec
            End If
        End If
    End Sub

    ''' <summary>
    ''' When the commodity text is emptied, the specification text and list are cleared, so
    ''' specifications from the earlier commodity cannot still be chosen. The list height is set
    ''' back to 106 pixels.
    ''' </summary>
    Private Sub cmbCommodity_KeyUp(sender As Object, e As KeyEventArgs) Handles cmbCommodity.KeyUp
        If cmbCommodity.Text.Length <= 0 Then
            cmbSpec.Text = ""
            cmbSpec.DataSource = Nothing
            cmbSpec.DropDownHeight = 106

        End If
    End Sub

    ''' <summary>
    ''' Same as the commodity KeyUp, for the maker and its mill list.
    ''' </summary>
    Private Sub cmbMaker_KeyUp(sender As Object, e As KeyEventArgs) Handles cmbMaker.KeyUp
        If cmbMaker.Text.Length <= 0 Then
            cmbMill.Text = ""
            cmbMill.DataSource = Nothing
            cmbMill.DropDownHeight = 106

        End If
    End Sub

    Private Sub frmAddDetail_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' stateList is set to "search" however the form is closed.
        stateList = "search"
    End Sub

    ''' <summary>
    ''' The mill is checked against its parent maker only when mill text is present. An empty mill
    ''' is allowed as "no filter".
    ''' </summary>
    Private Sub cmbMill_Validated(sender As Object, e As EventArgs) Handles cmbMill.Validated
        If cmbMill.Text.Trim <> "" Then
            validateComboBoxParent(cmbMill, "Mill", "Mill", cmbMaker, "Maker")
        End If
    End Sub
    ''' <summary>
    ''' Allows backspace, '.' (46) and the digits '0' to '9' (48 to 57). Every other key, including
    ''' '/' (47) and '-', is dropped by setting Handled.
    ''' </summary>
    Private Sub txtThick_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtThick.KeyPress
        If e.KeyChar = ControlChars.Back Then
        ElseIf Asc(e.KeyChar) < 46 Or Asc(e.KeyChar) > 57 Or Asc(e.KeyChar) = 47 Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtWidth_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtWidth.KeyPress
        If e.KeyChar = ControlChars.Back Then
        ElseIf Asc(e.KeyChar) < 46 Or Asc(e.KeyChar) > 57 Or Asc(e.KeyChar) = 47 Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtLength1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtLength1.KeyPress
        If e.KeyChar = ControlChars.Back Then
        ElseIf Asc(e.KeyChar) < 46 Or Asc(e.KeyChar) > 57 Or Asc(e.KeyChar) = 47 Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtLength2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtLength2.KeyPress
        If e.KeyChar = ControlChars.Back Then
        ElseIf Asc(e.KeyChar) < 46 Or Asc(e.KeyChar) > 57 Or Asc(e.KeyChar) = 47 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Unlike the maker and commodity handlers, this check does not depend on validateForm. A
    ''' specification that fails validateComboBox takes focus back.
    ''' </summary>
    Private Sub cmbSpec_Validated(sender As Object, e As EventArgs) Handles cmbSpec.Validated
        If Not validateComboBox(cmbSpec, "Specification", "Specification") Then
            cmbSpec.Select()
        End If
    End Sub
    ''' <summary>
    ''' Numeric columns are compared as Double, so "9" sorts before "10"; a text compare would put
    ''' "10" first. When either cell is empty, SortResult is left as it was. Handled is set for
    ''' every column, so the grid never uses its own comparison.
    ''' </summary>
    Private Sub dgvDetail_SortCompare(sender As Object, e As DataGridViewSortCompareEventArgs) Handles dgvDetail.SortCompare
        Select Case e.Column.Name
            Case "colProductNo", "colThick", "colWidth", "colLength1", "colLength2", "colQtyPack", "colWeightPerSheet"
                Dim val1 As Double
                Dim val2 As Double
                If e.CellValue1 <> "" And e.CellValue2 <> "" Then
                    val1 = CDbl(e.CellValue1)
                    val2 = CDbl(e.CellValue2)
                    e.SortResult = val1.CompareTo(val2)
                End If

            Case Else
                ' Other columns use String.CompareTo on the cell text, which follows the current
                ' culture's string comparison.
                e.SortResult = CStr(e.CellValue1).CompareTo(CStr(e.CellValue2))
        End Select
        e.Handled = True
    End Sub

End Class
