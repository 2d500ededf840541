' Sales order search screen. It gathers class, delivery type, SO number, date ranges, status and
' customer filters, runs the search through ifc.SOMainSearch and DAL, and fills dgvSearch with one
' row per order, including a per-row credit balance from GetCreditBalanced. Double-clicking a row
' loads that order into frmEntry, and New opens or resets frmEntry for a fresh order; both are
' held back while frmEntry shows an unsaved edit. The shared stateEntry, stateList and SONumber
' values carry the mode and the chosen order between this form and frmEntry. Load records the
' user's program use through mst, and FormClosing stamps the exit time in SYS_LogUser_Detail, both
' keyed by the assembly name with "_32" removed.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Reflection

Public Class frmSearch
    Public showWarning As Boolean

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        ' Both paths that open or reset the entry screen start from the new state with an empty SO
        ' number; an unsaved edit keeps its own.
        If Not Application.OpenForms.OfType(Of frmEntry).Any Then
            stateEntry = "new"
            SONumber = ""
            frmEntry.Show()
        Else
            ' Save enabled marks an edit in progress, so focus goes to the Save button and the
            ' CANCELEDIT message is shown, leaving the form's data untouched.
            If frmEntry.btnSave.Enabled Then
                frmEntry.Activate()
                frmEntry.btnSave.Select()
                Call ShowMessageBox("CANCELEDIT", "", "")
            Else
                ' The form is already open and idle, so it is reused: restored if minimized,
                ' rebound, then its fields, grid and buttons are reset in place to new-order
                ' defaults instead of reopening it.
                stateEntry = "new"
                SONumber = ""
                If frmEntry.WindowState = FormWindowState.Minimized Then frmEntry.WindowState = FormWindowState.Normal
                frmEntry.Activate()
                frmEntry.ComboBoxBinding()
                btnState(frmEntry, stateEntry)
                clearFields(frmEntry)
                fieldState(frmEntry, stateEntry)
                frmEntry.GridDetail.Rows.Clear()
                ' Commercial and Kanban match this form's own startup choice.
                frmEntry.RbCommercial.Checked = True
                frmEntry.RbKanban.Checked = True
                frmEntry.TxtSODate.Text = String.Format("{0:dd/MM/yyyy}", DateTime.Now)
                frmEntry.SetSONoYear()
                frmEntry.CbSOStatus.SelectedValue = "O"
                ' A new order starts Open and its status combo is locked.
                frmEntry.CbSOStatus.Enabled = False
                frmEntry.TxtDelTol.Text = ""
                frmEntry.TxtCreditLimit.Text = "0"
                frmEntry.TxtBalanceCL.Text = "0"
                frmEntry.TxtBalancePercent.Text = "100.00"
                frmEntry.CbSOStatus.SelectedValue = "O"
                frmEntry.TxtNote.Text = ""
                frmEntry.CbHandlingClass.Select()
                frmEntry.HitungTotalDetail()
                frmEntry.TxtNote.ReadOnly = False
                ' Copy, Add and Remove are re-enabled and their labels turned black to match.
                frmEntry.BtnCopy.Enabled = True
                frmEntry.btnAdd.Enabled = True
                frmEntry.btnRemove.Enabled = True
                frmEntry.lblCopy.ForeColor = Color.Black
                frmEntry.lblAdd.ForeColor = Color.Black
                frmEntry.lblRemove.ForeColor = Color.Black
            End If
        End If
    End Sub
    ''' <summary>
    ''' Refreshes the clock label on each tick; the timer is started in Load.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        lblCurrentTime.Text = DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss")
    End Sub

    Private Sub frmSearch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both modes start in search, which FormClosing and the double-click handler test before
        ' acting.
        stateEntry = "search"
        stateList = "search"
        btnFlag(Me)

        lblUsername.Text = ifc.getUsername(strUserLogin)
        RbCommercial.Checked = True
        RbKanban.Checked = True
        ' Only admins ("Y") see the record status filter; for "N" it is hidden here and disabled
        ' again after binding.
        If strAdminStatus = "N" Then
            lblStatus.Visible = False
            CbStatus.Visible = False
        End If
        Timer1.Start()

        Call ComboBoxBinding()
        If strAdminStatus = "N" Then CbStatus.Enabled = False
        ' Clears the customer choice so none is preselected, then puts the cursor on the SO
        ' number.
        CbCustomer.SelectedValue = "" : TxtSONo.Select()

        ' The user's log row for this program ID is inserted the first time and updated
        ' afterwards; FormClosing matches the same ID when it stamps the exit time.
        If mst.checkExistSysLogUSerDetail(strUserLogin.Trim, Assembly.GetExecutingAssembly().GetName().Name.Replace("_32", "")) = False Then
            mst.insertLogUserDetail(strUserLogin.Trim, Assembly.GetExecutingAssembly().GetName().Name.Replace("_32", ""))
        Else
            mst.updateLogUserDetail(strUserLogin.Trim, Assembly.GetExecutingAssembly().GetName().Name.Replace("_32", ""))
        End If
    End Sub
    ''' <summary>
    ''' Binds the SO status, record status and customer lists from mst. The two status lists use
    ''' DisplayText/DisplayValue and are set to an empty value right after binding; the customer
    ''' list is bound again each time it drops down.
    ''' </summary>
    Private Sub ComboBoxBinding()

        CbSOStatus.DataSource = mst.GetMststatus
        CbSOStatus.DisplayMember = "DisplayText"
        CbSOStatus.ValueMember = "DisplayValue"
        CbSOStatus.SelectedValue = ""
        CbStatus.DataSource = mst.GetMststatusDoc
        CbStatus.DisplayMember = "DisplayText"
        CbStatus.ValueMember = "DisplayValue"
        CbStatus.SelectedValue = ""

        ' binding combobox Customer        
        CbCustomer.DataSource = mst.GetMstCustomer
        CbCustomer.DisplayMember = "CustomerName"
        CbCustomer.ValueMember = "CustomerCode"

    End Sub

    Private Sub BtnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        refreshData()
    End Sub
    ''' <summary>
    ''' Clears the grid, turns the radio choices into one-letter codes, hands every filter to
    ''' ifc.SOMainSearch to build the SQL, and fills one grid row per result row. A Nothing table
    ''' just restores the cursor; an empty one shows NOTFOUND. The shared dt, DefaultCurrency,
    ''' CustomerBalanceCL and BCLPercent are left holding what the last row processed put there.
    ''' </summary>
    Public Function refreshData()
        Dim classType As String
        Dim deliveryType As String

        Cursor = Cursors.WaitCursor
        stateEntry = "search"
        stateList = stateEntry
        btnFlag(Me)
        dgvSearch.Rows.Clear()
        validateForm = False
        classType = ""
        ' Class code: Commercial gives C, Non-commercial N, Stock S, and none checked "". Delivery
        ' below: Kanban K, Non-kanban N, otherwise "".
        If RbCommercial.Checked Then classType = "C" _
            Else If RbNonCommercial.Checked Then classType = "N" _
            Else If RbStock.Checked Then classType = "S"
        deliveryType = ""
        If RbKanban.Checked Then
            deliveryType = "K"
        ElseIf RbNonKanban.Checked Then
            deliveryType = "N"
        End If

        ' Dates pass through ChangeFormatDate. Both statuses go as their displayed text, the
        ' customer as getCode of its displayed text, and strAdminStatus is the last argument.
        strSelect = ifc.SOMainSearch(classType, deliveryType, TxtSONo.Text.Trim,
            ChangeFormatDate(TxtSODateFrom.Text.Trim), ChangeFormatDate(TxtSODateTo.Text.Trim), CbSOStatus.Text.Trim, getCode(CbCustomer.Text.Trim),
            ChangeFormatDate(TxtDelvDateFrom.Text.Trim), ChangeFormatDate(TxtDelvDateTo.Text.Trim), CbStatus.Text.Trim,
            strAdminStatus)
        dt = DAL.GetDataTable(strSelect)

        If dt Is Nothing Then
            Cursor = Cursors.Default
            Exit Function
        End If
        ' colStatus is shown only for admins ("Y"), though it is filled for every row.
        If dt.Rows.Count > 0 Then
            If strAdminStatus = "Y" Then
                dgvSearch.Columns("colStatus").Visible = True
            Else
                dgvSearch.Columns("colStatus").Visible = False
            End If
            ' Inject data ke DataGridView
            For i As Integer = 0 To dt.Rows.Count - 1
                ' The grid was cleared above, so the row just added has index i and lines up with
                ' dt row i.
                dgvSearch.Rows.Add()
                dgvSearch.Rows(i).Cells("colSONo").Value = dt.Rows(i)("SONo").ToString.Trim
                If Not IsDBNull(dt.Rows(i)("SODate")) Then dgvSearch.Rows(i).Cells("colSODate").Value = dt.Rows(i)("SODate")
                If Not (dt.Rows(i)("DeliveryDate") Is DBNull.Value) Or dt.Rows(i)("DeliveryDate").ToString <> "" Then dgvSearch.Rows(i).Cells("colDelDate").Value = dt.Rows(i)("DeliveryDate")
                ' Any status other than "O", empty included, is shown as "C - Close".
                dgvSearch.Rows(i).Cells("colSOStatus").Value = IIf(dt.Rows(i)("SOStatus").ToString.Trim = "O", "O - Open", "C - Close")
                dgvSearch.Rows(i).Cells("colHandlingCls").Value = dt.Rows(i)("HandlingClassCode").ToString.Trim & " - " & dt.Rows(i)("HandlingClassName").ToString.Trim
                dgvSearch.Rows(i).Cells("ColPIC").Value = dt.Rows(i)("SalesPIC").ToString.Trim & " - " & dt.Rows(i)("EmployeeName").ToString.Trim

                ' A null tax or facility code leaves an empty cell instead of a lone " - ".
                If Not IsDBNull(dt.Rows(i)("TaxCode")) Then dgvSearch.Rows(i).Cells("colTax").Value = dt.Rows(i)("TaxCode").ToString.Trim & " - " & dt.Rows(i)("TaxName").ToString.Trim _
                    Else dgvSearch.Rows(i).Cells("colTax").Value = ""
                If Not IsDBNull(dt.Rows(i)("FacilityCode")) Then dgvSearch.Rows(i).Cells("colFacility").Value = dt.Rows(i)("FacilityCode").ToString.Trim & " - " & dt.Rows(i)("FacilityName").ToString.Trim _
                    Else dgvSearch.Rows(i).Cells("colFacility").Value = ""

                dgvSearch.Rows(i).Cells("colCustomer").Value = dt.Rows(i)("CustomerCode").ToString.Trim & " - " & dt.Rows(i)("CustomerName").ToString.Trim
                dgvSearch.Rows(i).Cells("colContactName").Value = dt.Rows(i)("ContactName").ToString.Trim
                dgvSearch.Rows(i).Cells("colSettleTerm").Value = dt.Rows(i)("SettleTermCode").ToString.Trim & " - " & dt.Rows(i)("SettleTermName").ToString.Trim
                dgvSearch.Rows(i).Cells("ColCurrency").Value = dt.Rows(i)("CurrencyCode").ToString.Trim & " - " & dt.Rows(i)("CurrencyName").ToString.Trim
                ' Overwritten on each row, so after the loop it holds the last row's currency.
                DefaultCurrency = dt.Rows(i)("CurrencyCode").ToString.Trim
                dgvSearch.Rows(i).Cells("colCustPONo").Value = dt.Rows(i)("CustPONo").ToString.Trim
                dgvSearch.Rows(i).Cells("colDlvTolerance").Value = dt.Rows(i)("DeliveryTolerance").ToString.Trim
                dgvSearch.Rows(i).Cells("colCreditLimit").Value = FormattingNoDecimalValue(dt.Rows(i)("CreditLimit").ToString.Trim, False, True)
                ' Each row gets its own balance table. GetCreditBalanced runs two queries per row
                ' and also sets the shared balance values.
                Dim dtAmt As DataTable = GetCreditBalanced(dt.Rows(i)("CreditLimit"), dt.Rows(i)("TotalAmount"), dt.Rows(i)("CustomerCode"), dt.Rows(i)("SONo"))
                dgvSearch.Rows(i).Cells("colBalanceCL").Value = FormattingNoDecimalValue(dtAmt.Rows(0)("BalanceCL").ToString.Trim, False, True)
                dgvSearch.Rows(i).Cells("colPercent").Value = dtAmt.Rows(0)("BalanceCLPercent").ToString.Trim

                ' Only "Y" reads as Active.
                dgvSearch.Rows(i).Cells("colStatus").Value = IIf(dt.Rows(i)("Status").ToString.Trim = "Y", "Active", "Inactive")
            Next
        Else
            Cursor = Cursors.Default
            ShowMessageBox("NOTFOUND", "", "")
            Exit Function
        End If

        Cursor = Cursors.Default
    End Function
    ''' <summary>
    ''' Returns a one-row table of display strings: what is left of the customer's credit limit, and
    ''' that amount as a percent of the limit. The used amount is the summed TotalAmount of the
    ''' customer's other active ('Y') orders in SLS_Order and SLS_Scrap, plus this order's own
    ''' total. Example: limit 1000, other orders 300, scrap 200, this order 100 gives used 600,
    ''' balance 400, percent 40, shown as "40.00". The raw values also go to the shared
    ''' CustomerBalanceCL and BCLPercent.
    ''' </summary>
    Private Function GetCreditBalanced(creditlimit As Decimal, totalAmt As Decimal, custCode As String, soNo As String) As DataTable
        Dim strSQL As String = ""
        Dim dtAmt As New DataTable

        dtAmt.Columns.Add("BalanceCL", GetType(String))
        dtAmt.Columns.Add("BalanceCLPercent", GetType(String))

        Dim calBalancePercent As Double = 100.0
        Dim newBalanceCL As Double = 0.0
        Dim totalUnDelivSO As Double = 0.0

        ' SLS_ORDER
        strSQL = "SELECT SONo, CustomerCode, SUM([TotalAmount]) as TotalUnDlvSO FROM [dbo].[SLS_Order] GROUP BY SONo, CustomerCode, Status " &
                "HAVING Status='Y' AND CustomerCode = '" & custCode.Replace("'", "''") & "' AND SONo <> '" & soNo.Replace("'", "''") & "'"


        Dim dtUnDelivSO As DataTable = DAL.GetDataTable(strSQL)
        If dtUnDelivSO.Rows.Count > 0 Then
            For c As Integer = 0 To dtUnDelivSO.Rows.Count - 1
                ' Null sums are skipped; every other group's sum is added to the running total.
                If Not (dtUnDelivSO.Rows(c)("TotalUnDlvSO") Is DBNull.Value) Then
                    totalUnDelivSO += Double.Parse(dtUnDelivSO.Rows(c)("TotalUnDlvSO").ToString.Trim)
                End If
            Next
        Else
            totalUnDelivSO = 0.0
        End If

        ' SLS_SCRAP
        strSQL = "SELECT SONo, CustomerCode, SUM([TotalAmount]) as TotalUnDlvSO FROM [dbo].[SLS_Scrap] GROUP BY SONo, CustomerCode, Status " &
                "HAVING Status='Y' AND CustomerCode = '" & custCode.Replace("'", "''") & "' AND SONo <> '" & soNo.Replace("'", "''") & "'"
        ' Same query against SLS_Scrap; its sums add onto the order total, so both tables count
        ' against the one limit.
        Dim dtUnDelivScrap As DataTable = DAL.GetDataTable(strSQL)
        If dtUnDelivScrap.Rows.Count > 0 Then
            For c As Integer = 0 To dtUnDelivScrap.Rows.Count - 1
                If Not IsDBNull(dtUnDelivScrap.Rows(c)("TotalUnDlvSO")) Then
                    totalUnDelivSO += Double.Parse(dtUnDelivScrap.Rows(c)("TotalUnDlvSO").ToString.Trim)
                End If
            Next
        Else
            totalUnDelivSO += 0.0
        End If

        ' This order's own TotalAmount is added last, so the balance counts it as used.
        totalUnDelivSO += totalAmt
        newBalanceCL = creditlimit - totalUnDelivSO
        CustomerBalanceCL = newBalanceCL
        ' With a zero limit this Double division gives an infinite or NaN value instead of
        ' throwing; the branch below replaces it.
        calBalancePercent = (newBalanceCL / creditlimit) * 100.0

        ' For a zero limit, BCLPercent and the percent shown are set to 0 and not to the division
        ' result.
        If creditlimit = 0 Then
            BCLPercent = 0.0
            calBalancePercent = 0.0
        Else
            BCLPercent = calBalancePercent
        End If

        Dim dr As DataRow = dtAmt.NewRow()
        ' Formatted here with True, False; refreshData formats the result again with False, True.
        dr("BalanceCL") = FormattingNoDecimalValue(newBalanceCL.ToString, True, False)
        ' When the percent's text has a ".", it is cut, not rounded, to two decimals: 33.3333
        ' becomes "33.33" and -12.345 becomes "-12.34". With no "." (such as 40 or 0), N2 gives
        ' "40.00".
        Dim indexPoint As Integer = calBalancePercent.ToString.IndexOf(".")
        If indexPoint > 0 Then dr("BalanceCLPercent") = calBalancePercent.ToString.Substring(0, Math.Min(indexPoint + 3, calBalancePercent.ToString.Length)) _
        Else dr("BalanceCLPercent") = calBalancePercent.ToString("N2")
        dtAmt.Rows.Add(dr)

        Return dtAmt
    End Function
    ''' <summary>
    ''' Returns False, shows the mCheckValidate warning and focuses Commercial only when no class or
    ''' delivery radio is checked and the SO number, customer and all four date boxes are blank. The
    ''' result is also kept in the shared flgVal.
    ''' </summary>
    Private Function checkValidate() As Boolean
        ' Splitting the bare mask "/  /" gives "" as its first part, so an (0) element of "" means
        ' that date box was left blank.
        Dim dateSOFrom() As String = TxtSODateFrom.Text.Trim.Split("/")
        Dim dateSOTo() As String = TxtSODateTo.Text.Trim.Split("/")
        Dim deliveryDateFrom() As String = TxtDelvDateFrom.Text.Trim.Split("/")
        Dim deliveryDateTo() As String = TxtDelvDateTo.Text.Trim.Split("/")

        If Not RbCommercial.Checked And Not RbNonCommercial.Checked And Not RbStock.Checked And Not RbKanban.Checked And Not RbNonKanban.Checked _
            And TxtSONo.Text.Trim = "" And dateSOFrom(0) = "" And dateSOTo(0) = "" And
            CbCustomer.Text.Trim = "" And deliveryDateFrom(0) = "" And deliveryDateTo(0) = "" Then
            MessageBox.Show(mCheckValidate, mWarning, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            RbCommercial.Focus()
            flgVal = False
        Else
            flgVal = True
        End If
        Return flgVal

    End Function
    Private Sub dgvSearch_DoubleClick(sender As Object, e As EventArgs) Handles dgvSearch.DoubleClick
        If dgvSearch.Rows.Count > 0 Then
            showWarning = True
            ' And binds tighter than Or, so the Save check and the open-form check are tested
            ' together. An unsaved edit keeps its state; only an order that is opened resets it.
            If stateEntry = "edit" Or stateEntry = "new" Or frmEntry.btnSave.Enabled = True And Application.OpenForms.OfType(Of frmEntry).Any Then
                frmEntry.Activate()
                frmEntry.btnSave.Select()
                Call ShowMessageBox("CANCELEDIT", "", "")
            Else
                ' The order's class and delivery radios are copied across from this form before
                ' the order is loaded.
                stateEntry = "search"
                stateList = "search"
                btnFlag(Me)
                If RbCommercial.Checked Then
                    frmEntry.RbCommercial.Checked = True
                ElseIf RbNonCommercial.Checked Then
                    frmEntry.RbNonCommercial.Checked = True
                ElseIf RbStock.Checked Then
                    frmEntry.RbStock.Checked = True
                End If
                If RbKanban.Checked Then
                    frmEntry.RbKanban.Checked = True
                ElseIf RbNonKanban.Checked Then
                    frmEntry.RbNonKanban.Checked = True
                End If
                frmEntry.GridDetail.Rows.Clear()

                ' SONumber is the shared order number that GetEdit is given below; it comes from
                ' the current row.
                SONumber = dgvSearch.CurrentRow.Cells("colSONo").Value.ToString.Trim

                ' Shown fresh when closed; otherwise restored, activated and its buttons
                ' reflagged.
                If Not Application.OpenForms.OfType(Of frmEntry).Any Then
                    frmEntry.Show()
                Else
                    If frmEntry.WindowState = FormWindowState.Minimized Then frmEntry.WindowState = FormWindowState.Normal
                    frmEntry.Activate()
                    btnFlag(frmEntry)
                End If
                frmEntry.ComboBoxBinding()
                frmEntry.GetEdit(SONumber)
                btnState(frmEntry, stateEntry)
                fieldState(frmEntry, stateEntry)
                ' AlreadyDelivery, AlreadyLR and AlreadyWOS are read right after GetEdit; if any
                ' is set, Delete is disabled and greyed.
                If (AlreadyDelivery Or AlreadyLR Or AlreadyWOS) Then frmEntry.btnDelete.Enabled = False : frmEntry.lblDelete.ForeColor = Color.Gray

                ' Back to search, so the next double-click or close isn't treated as an edit in
                ' progress.
                stateEntry = "search"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus along a fixed chain: any class radio, Kanban, SO number, SO dates, SO
    ''' status, customer, delivery dates, record status for admins, then Search.
    ''' </summary>
    Private Sub RbCommercial_KeyDown(sender As Object, e As KeyEventArgs) Handles RbCommercial.KeyDown
        If e.KeyCode = Keys.Enter Then RbKanban.Select()
    End Sub

    Private Sub RbNonCommercial_KeyDown(sender As Object, e As KeyEventArgs) Handles RbNonCommercial.KeyDown
        If e.KeyCode = Keys.Enter Then RbKanban.Select()
    End Sub
    Private Sub RbStock_KeyDown(sender As Object, e As KeyEventArgs) Handles RbStock.KeyDown
        If e.KeyCode = Keys.Enter Then RbKanban.Select()
    End Sub
    Private Sub RbKanban_KeyDown(sender As Object, e As KeyEventArgs) Handles RbKanban.KeyDown
        If e.KeyCode = Keys.Enter Then TxtSONo.Select()
    End Sub

    Private Sub RbNonKanban_KeyDown(sender As Object, e As KeyEventArgs) Handles RbNonKanban.KeyDown
        If e.KeyCode = Keys.Enter Then TxtSONo.Select()
    End Sub

    Private Sub TxtSONo_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtSONo.KeyDown
        If e.KeyCode = Keys.Enter Then TxtSODateFrom.Select()
    End Sub

    ''' <summary>
    ''' Date boxes pass focus on only after validateDateFormat accepts the text; otherwise focus
    ''' stays put.
    ''' </summary>
    Private Sub TxtSODateFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtSODateFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateDateFormat(TxtSODateFrom, "SO Date From") Then TxtSODateTo.Select()
        End If
    End Sub

    Private Sub TxtSODateTo_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtSODateTo.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateDateFormat(TxtSODateTo, "SO Date To") Then CbSOStatus.Select()
        End If
    End Sub

    Private Sub CbSOStatus_KeyDown(sender As Object, e As KeyEventArgs) Handles CbSOStatus.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' An invalid status reselects the combo so it can be corrected before moving on.
            If validateComboBox(CbSOStatus, CbSOStatus.Text) Then
                CbCustomer.Select()
            Else
                CbSOStatus.Select()
            End If
        End If
    End Sub

    Private Sub CbCustomer_KeyDown(sender As Object, e As KeyEventArgs) Handles CbCustomer.KeyDown
        ' Down arrow opens the customer list instead of stepping through its items.
        If e.KeyCode = Keys.Down Then
            CbCustomer.DroppedDown = True
        ElseIf e.KeyCode = Keys.Enter Then
            If validateComboBox(CbCustomer, "Customer", "Customer") Then TxtDelvDateFrom.Select()
        End If
    End Sub

    Private Sub TxtDelvDateFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtDelvDateFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateDateFormat(TxtDelvDateFrom, "Delivery Date From") Then TxtDelvDateTo.Select()
        End If
    End Sub

    Private Sub TxtDelvDateTo_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtDelvDateTo.KeyDown
        ' Admins go on to the record status combo and "N" users straight to Search; with any other
        ' admin value Enter does nothing here.
        If strAdminStatus = "Y" Then
            If e.KeyCode = Keys.Enter Then
                If validateDateFormat(TxtDelvDateTo, "Delivery Date To") Then CbStatus.Select()
            End If
        ElseIf strAdminStatus = "N" Then
            If e.KeyCode = Keys.Enter Then
                If validateDateFormat(TxtDelvDateTo, "Delivery Date To") Then btnSearch.Select()
            End If
        End If
    End Sub

    Private Sub CbStatus_KeyDown(sender As Object, e As KeyEventArgs) Handles CbStatus.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateComboBox(CbStatus, CbStatus.Text) Then btnSearch.Select() _
                Else CbStatus.Select()
        End If
    End Sub

    ''' <summary>
    ''' Non-commercial and Stock force Non-kanban, and the Kanban handler below forces Commercial,
    ''' so these handlers keep Kanban paired with Commercial.
    ''' </summary>
    Private Sub RbNonCommercial_CheckedChanged(sender As Object, e As EventArgs) Handles RbNonCommercial.CheckedChanged
        If RbNonCommercial.Checked Then
            RbNonKanban.Checked = True
        End If
    End Sub

    Private Sub RbStock_CheckedChanged(sender As Object, e As EventArgs) Handles RbStock.CheckedChanged
        If RbStock.Checked Then
            RbNonKanban.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Clears the upload dialog's file name before showing it modally.
    ''' </summary>
    Private Sub BtnUpload_Click(sender As Object, e As EventArgs) Handles BtnUpload.Click
        frmUploadParam.txtFileName.Text = ""
        frmUploadParam.ShowDialog()
    End Sub

    ''' <summary>
    ''' The customer list is fetched again on every drop-down. The current code is held in temp and
    ''' put back after rebinding, so reopening the list keeps the selection.
    ''' </summary>
    Private Sub CbCustomer_DropDown(sender As Object, e As EventArgs) Handles CbCustomer.DropDown
        Dim temp As String = ""
        If stateEntry = "edit" Or Not IsNothing(CbCustomer.SelectedValue) Then
            temp = CbCustomer.SelectedValue
        End If
        CbCustomer.DataSource = mst.GetMstCustomer
        CbCustomer.DisplayMember = "CustomerName"
        CbCustomer.ValueMember = "CustomerCode"
        If Not IsNothing(temp) Then CbCustomer.SelectedValue = temp
    End Sub

    Private Sub CbCustomer_Validated(sender As Object, e As EventArgs) Handles CbCustomer.Validated
        ' validasi jika isi combobox customer telah diganti / dimodifikasi
        If CbCustomer.Text.Trim <> "" Then
            ' An empty box skips the check so the customer filter can be cleared.
            validateComboBox(CbCustomer, "Customer", "Customer")
        End If
    End Sub

    Private Sub CbCustomer_TextChanged(sender As Object, e As EventArgs) Handles CbCustomer.TextChanged
        ' Any text change sets the shared cmbKeyPress flag.
        cmbKeyPress = True
    End Sub

    ''' <summary>
    ''' While stateEntry is not search, closing is refused with CANCELEDIT and frmEntry is brought
    ''' forward. If that message can't be found, the handler returns early and the close goes ahead.
    ''' </summary>
    Private Sub frmSearch_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If stateEntry <> "search" Then
            If IsNothing(SysMsg.fGetSysMessage("", "", "CANCELEDIT")) Then Exit Sub
            MessageBox.Show(SysMsg.fGetSysMessage("", "", "CANCELEDIT"), SysMsg.fGetmessageType("CANCELEDIT"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
            If frmEntry.WindowState = FormWindowState.Minimized Then frmEntry.WindowState = FormWindowState.Normal
            frmEntry.Activate()
        Else
            ' In search mode the exit time is stamped on this user's log rows that have no exit
            ' time yet, for the same program ID that Load wrote. A failure is shown and the form
            ' still closes.
            Try
                Dim _strSQL As String
                _strSQL = "UPDATE SYS_LogUser_Detail SET ExitTimestamp = GETDATE() " _
                        & "WHERE UserID = '" & strUserLogin.Replace("'", "''") & "' AND ProgramID = '" & Assembly.GetExecutingAssembly().GetName().Name.Replace("_32", "") & "' " _
                        & "AND ExitTimestamp IS NULL"
                DAL.runExecuteQuery(_strSQL)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try


        End If

    End Sub

    ''' <summary>
    ''' Picking Kanban moves the class back to Commercial.
    ''' </summary>
    Private Sub RbKanban_CheckedChanged(sender As Object, e As EventArgs) Handles RbKanban.CheckedChanged
        If RbKanban.Checked Then
            RbCommercial.Checked = True
        End If
    End Sub

    Private Sub RbNonKanban_CheckedChanged(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' The picked date is written into the masked box; quoting the slashes keeps a literal "/"
    ''' whatever the culture's date separator.
    ''' </summary>
    Private Sub dtpSODateFrom_CloseUp(sender As Object, e As EventArgs) Handles dtpSODateFrom.CloseUp
        TxtSODateFrom.Text = dtpSODateFrom.Value.ToString("dd'/'MM'/'yyyy")
        If validateDateFormat(TxtSODateFrom, "SO Date From") Then
            TxtSODateTo.Select()
            ' "/  /" is the empty mask, so the range check runs only when SO Date To holds a date.
            ' A To date earlier than the new From, such as day 3 against day 10 of one month,
            ' clears To.
            If TxtSODateTo.Text.Trim <> "/  /" Then
                Dim dtSODateFrom As DateTime = DateTime.ParseExact(TxtSODateFrom.Text.Trim, "dd/MM/yyyy", CultureInfo.CurrentCulture)
                Dim dtSODateTo As DateTime = DateTime.ParseExact(TxtSODateTo.Text.Trim, "dd/MM/yyyy", CultureInfo.CurrentCulture)
                If dtSODateTo < dtSODateFrom Then TxtSODateTo.Clear()
            End If
            ' The To picker can't then go below the chosen From date.
            dtpSODateTo.MinDate = New DateTime(dtpSODateFrom.Value.Date.Year, dtpSODateFrom.Value.Date.Month, dtpSODateFrom.Value.Date.Day)
        Else
            TxtSODateFrom.Select()
        End If
    End Sub

    Private Sub dtpSODateTo_CloseUp(sender As Object, e As EventArgs) Handles dtpSODateTo.CloseUp
        TxtSODateTo.Text = dtpSODateTo.Value.ToString("dd'/'MM'/'yyyy")
        If validateDateFormat(TxtSODateTo, "SO Date To") Then
            CbSOStatus.Select()
        Else
            TxtSODateTo.Select()
        End If
    End Sub
    ''' <summary>
    ''' Same range handling as the SO dates, for the delivery dates.
    ''' </summary>
    Private Sub dtpDlvDateFrom_CloseUp(sender As Object, e As EventArgs) Handles dtpDlvDateFrom.CloseUp
        TxtDelvDateFrom.Text = dtpDlvDateFrom.Value.ToString("dd'/'MM'/'yyyy")
        If validateDateFormat(TxtDelvDateFrom, "Delivery Date From") Then
            TxtDelvDateTo.Select()
            If TxtDelvDateTo.Text.Trim <> "/  /" Then
                Dim dtSODelvFrom As DateTime = DateTime.ParseExact(TxtDelvDateFrom.Text.Trim, "dd/MM/yyyy", CultureInfo.CurrentCulture)
                Dim dtSODelvTo As DateTime = DateTime.ParseExact(TxtDelvDateTo.Text.Trim, "dd/MM/yyyy", CultureInfo.CurrentCulture)
                If dtSODelvTo < dtSODelvFrom Then TxtDelvDateTo.Clear()
            End If
            dtpDlvDateTo.MinDate = New DateTime(dtpDlvDateFrom.Value.Date.Year, dtpDlvDateFrom.Value.Date.Month, dtpDlvDateFrom.Value.Date.Day)
        Else
            TxtDelvDateFrom.Select()
        End If
    End Sub

    Private Sub dtpDlvDateTo_CloseUp(sender As Object, e As EventArgs) Handles dtpDlvDateTo.CloseUp
        TxtDelvDateTo.Text = dtpDlvDateTo.Value.ToString("dd'/'MM'/'yyyy")
        If validateDateFormat(TxtDelvDateTo, "Delivery Date To") Then
            TxtDelvDateTo.Select()
        End If
    End Sub
    ''' <summary>
    ''' Tab order is set by hand: Tab from Kanban goes to Upload, from Upload to record status, and
    ''' from record status back to Kanban; Shift+Tab keeps Kanban in place.
    ''' </summary>
    Private Sub RbKanban_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles RbKanban.PreviewKeyDown
        If Not e.Shift And e.KeyCode = Keys.Tab Then
            BtnUpload.Select()
        ElseIf e.Shift And e.KeyCode = Keys.Tab Then
            RbKanban.Select()
        End If
    End Sub

    ''' <summary>
    ''' Non-admins, whose status combo is hidden, Tab from Delivery Date To back to Kanban.
    ''' </summary>
    Private Sub TxtDelvDateTo_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles TxtDelvDateTo.PreviewKeyDown
        If Not e.Shift And e.KeyCode = Keys.Tab Then
            If Not CbStatus.Visible Then RbKanban.Select()
        End If
    End Sub

    ''' <summary>
    ''' Tab keeps focus on Commercial; Shift+Tab goes to the SO number.
    ''' </summary>
    Private Sub RbCommercial_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles RbCommercial.PreviewKeyDown
        If Not e.Shift And e.KeyCode = Keys.Tab Then
            RbCommercial.Select()
        ElseIf e.Shift And e.KeyCode = Keys.Tab Then
            TxtSONo.Select()
        End If
    End Sub

    ''' <summary>
    ''' Shift+Tab from Search goes to Commercial, and Shift+Tab from the SO number goes to Search.
    ''' </summary>
    Private Sub BtnSearch_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles btnSearch.PreviewKeyDown
        If e.Shift And e.KeyCode = Keys.Tab Then
            RbCommercial.Select()
        End If
    End Sub

    Private Sub CbStatus_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles CbStatus.PreviewKeyDown
        If Not e.Shift And e.KeyCode = Keys.Tab Then
            RbKanban.Select()
        End If
    End Sub

    Private Sub BtnUpload_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles BtnUpload.PreviewKeyDown
        If Not e.Shift And e.KeyCode = Keys.Tab Then
            CbStatus.Select()
        End If
    End Sub

    Private Sub TxtSONo_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles TxtSONo.PreviewKeyDown
        If e.Shift And e.KeyCode = Keys.Tab Then
            btnSearch.Select()
        End If
    End Sub

    ''' <summary>
    ''' Emptying the From box back to the bare mask resets the To picker's minimum to the fixed
    ''' floor set here.
    ''' </summary>
    Private Sub TxtSODateFrom_KeyUp(sender As Object, e As KeyEventArgs) Handles TxtSODateFrom.KeyUp
        If TxtSODateFrom.Text.Trim = "/  /" Then dtpSODateTo.MinDate = New DateTime(1900, 1, 1)
    End Sub
    Private Sub TxtDelvDateFrom_KeyUp(sender As Object, e As KeyEventArgs) Handles TxtDelvDateFrom.KeyUp
        If TxtDelvDateFrom.Text.Trim = "/  /" Then dtpDlvDateTo.MinDate = New DateTime(1900, 1, 1)
    End Sub
    ''' <summary>
    ''' Leaving a filled date box rechecks it and returns focus on failure; the bare mask "/  /"
    ''' counts as blank and is skipped.
    ''' </summary>
    Private Sub TxtSODateFrom_Validated(sender As Object, e As EventArgs) Handles TxtSODateFrom.Validated
        If TxtSODateFrom.Text.Trim <> "/  /" Then
            If Not validateDateFormat(TxtSODateFrom, "SO Date From") Then TxtSODateFrom.Select() Else Exit Sub
        End If
    End Sub

    Private Sub TxtSODateTo_Validated(sender As Object, e As EventArgs) Handles TxtSODateTo.Validated
        If TxtSODateTo.Text.Trim <> "/  /" Then
            If Not validateDateFormat(TxtSODateTo, "SO Date To") Then TxtSODateTo.Select() Else Exit Sub
        End If
    End Sub

    Private Sub TxtDelvDateFrom_Validated(sender As Object, e As EventArgs) Handles TxtDelvDateFrom.Validated
        If TxtDelvDateFrom.Text.Trim <> "/  /" Then
            If Not validateDateFormat(TxtDelvDateFrom, "Delivery Date From") Then TxtDelvDateFrom.Select() Else Exit Sub
        End If
    End Sub

    Private Sub TxtDelvDateTo_Validated(sender As Object, e As EventArgs) Handles TxtDelvDateTo.Validated
        If TxtDelvDateTo.Text.Trim <> "/  /" Then
            If Not validateDateFormat(TxtDelvDateTo, "Delivery Date To") Then TxtDelvDateTo.Select() Else Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' A typed status goes through validateComboBox on leaving; blank text skips the check.
    ''' </summary>
    Private Sub CbSOStatus_Validated(sender As Object, e As EventArgs) Handles CbSOStatus.Validated
        If CbSOStatus.Text.Trim <> "" Then
            validateComboBox(CbSOStatus, CbSOStatus.Text)
        End If
    End Sub

    ''' <summary>
    ''' Numeric columns compare as numbers, so 9 sorts before 10 instead of after it as text. If
    ''' either cell is empty, SortResult stays 0 and the pair counts as equal. Date columns compare
    ''' through CDate, all others as strings, and Handled = True makes the grid use this result.
    ''' </summary>
    Private Sub dgvSearch_SortCompare(sender As Object, e As DataGridViewSortCompareEventArgs) Handles dgvSearch.SortCompare
        Select Case e.Column.Name
            Case "colDlvTolerance", "colCreditLimit", "colBalanceCL", "colPercent"
                If e.CellValue1 <> "" And e.CellValue2 <> "" Then
                    e.SortResult = CDbl(e.CellValue1).CompareTo(CDbl(e.CellValue2))
                End If
            Case "colSODate", "colDelDate"
                e.SortResult = CDate(e.CellValue1).CompareTo(CDate(e.CellValue2))
            Case Else
                e.SortResult = CStr(e.CellValue1).CompareTo(CStr(e.CellValue2))
        End Select

        e.Handled = True
    End Sub
End Class
