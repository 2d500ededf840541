' Runs the SO entry screen. The Load, New, Edit and Save handlers open it in new or view mode,
' bind its lookup combo boxes and switch between new, edit and save. They keep shared state in
' stateEntry, stateList, SONumber and the Already flags, which btnState and fieldState read to set
' which controls are enabled. A chain of KeyDown handlers moves focus on Enter, and a combo box
' must pass its checks before focus moves on. Choosing a customer fills in its contact, settlement
' term and currency and re-checks the credit balance. ComboBoxBinding has to run before any
' SelectedValue is assigned.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.IO.File

Imports SL01_32.ClsDal
Imports SL01_32.ClsMst
Imports SL01_32.ClsMsg
Imports SL01_32.ClsLog
Imports SL01_32.ClsFunc
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Partial Public Class frmEntry
    Inherits System.Windows.Forms.Form

    Private sourceDir As String = String.Empty
    Public delAmount As Decimal = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Opens the detail dialog only when CheckValidation passes. It first copies the header's
    ''' handling class, customer, tax and facility text into the dialog and empties its grid, so
    ''' every Add starts with no detail rows. ShowDialog blocks until the dialog closes.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        If CheckValidation() Then
            stateList = "new"
            enableDisablefrmAddEditDetail(stateEntry)
            frmAddDetail.txtHandlingClass.Text = CbHandlingClass.Text
            frmAddDetail.txtCustomer.Text = CbCustomer.Text
            frmAddDetail.txtTax.Text = CbTax.Text
            frmAddDetail.txtFacility.Text = CbFacility.Text
            frmAddDetail.dgvDetail.Rows.Clear()
            frmAddDetail.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' In "new" mode the combo boxes are bound and the fields cleared before the defaults are
    ''' written, so the defaults survive clearFields. Any other mode clears the fields and then
    ''' locks the note and the copy, add and remove buttons, graying their labels.
    ''' </summary>
    Private Sub frmEntry_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        btnFlag(Me)
        lblUsername.Text = ifc.getUsername(strUserLogin)
        strUserLocationCd = ifc.getUserLocationCode(strUserLogin)
        ' The status panel is hidden only when the admin status is exactly "N".
        If strAdminStatus = "N" Then
            pnlStatus.Visible = False
        End If
        If stateEntry = "new" Then
            Call ComboBoxBinding()
            clearFields(Me)
            btnState(Me, stateEntry)
            fieldState(Me, stateEntry)
            ''SETUP CONTENT''
            RbCommercial.Checked = True
            RbKanban.Checked = True
            TxtStatus.Text = "Active"
            TxtDelTol.Text = "0"
            TxtCreditLimit.Text = "0"
            TxtBalanceCL.Text = "0"
            TxtBalancePercent.Text = "100.00"
            ' The SO date defaults to today in day/month/year order with two-digit day and month.
            TxtSODate.Text = String.Format("{0:dd/MM/yyyy}", DateTime.Now)
            Call SetSONoYear()
            ' "O" is matched against the ValueMember column of the status list, so it only takes
            ' effect once ComboBoxBinding has bound CbSOStatus.
            CbSOStatus.SelectedValue = "O"
            TxtNote.Text = ""
            Call TxtSODate.Select()
            Call HitungTotalDetail()
        Else
            btnState(Me, stateEntry)
            clearFields(Me)
            fieldState(Me, stateEntry)
            TxtNote.ReadOnly = True
            BtnCopy.Enabled = False
            btnAdd.Enabled = False
            btnRemove.Enabled = False
            lblCopy.ForeColor = Color.Gray
            lblAdd.ForeColor = Color.Gray
            lblRemove.ForeColor = Color.Gray
        End If
        ' When fFreeze returns False, the button, header and entry panels are all disabled and the
        ' form can only be viewed. btnSave_Click shows the FREEZE message in the same case.
        If Not fFreeze() Then
            pnlBtn.Enabled = False
            pnlHeader.Enabled = False
            pnlEntry.Enabled = False
        End If
        ' Each tick rewrites the clock label with the current date and time.
        Timer1.Start()
    End Sub

    ''' <summary>
    ''' Binds each combo box to a table from mst, naming its display and value columns. Later
    ''' assignments such as CbSOStatus.SelectedValue = "O" or the customer's settle term and
    ''' currency look up values in the ValueMember column, so they need this binding in place.
    ''' btnNew_Click calls it again, which reloads every list.
    ''' </summary>
    Public Sub ComboBoxBinding()
        CbHandlingClass.DataSource = mst.GetMstHandlingClass
        CbHandlingClass.DisplayMember = "HandlingClassName"
        CbHandlingClass.ValueMember = "HandlingClassCode"

        CbTax.DataSource = mst.GetMstTax
        CbTax.DisplayMember = "TaxName"
        CbTax.ValueMember = "TaxCode"

        CbPIC.DataSource = mst.GetMstEmployee
        CbPIC.DisplayMember = "EmployeeName"
        CbPIC.ValueMember = "EmployeeCode"

        CbCustomer.DataSource = mst.GetMstCustomer
        CbCustomer.DisplayMember = "CustomerName"
        CbCustomer.ValueMember = "CustomerCode"

        CbSettleTerm.DataSource = mst.GetMstSettlementTerm
        CbSettleTerm.DisplayMember = "SettleTermName"
        CbSettleTerm.ValueMember = "SettleTermCode"

        CbCurrency.DataSource = mst.GetMstCurrency
        CbCurrency.DisplayMember = "CurrencyName"
        CbCurrency.ValueMember = "CurrencyCode"

        CbSOYear.DataSource = mst.GetMstYear
        CbSOYear.DisplayMember = "DisplayText"
        CbSOYear.ValueMember = "DisplayValue"

        CBSOMonth.DataSource = mst.GetMstMonth
        CBSOMonth.DisplayMember = "DisplayText"
        CBSOMonth.ValueMember = "DisplayValue"

        CbSOStatus.DataSource = mst.GetMststatus
        CbSOStatus.DisplayMember = "DisplayText"
        CbSOStatus.ValueMember = "DisplayValue"
    End Sub

    ''' <summary>
    ''' Enter on Commercial moves to Kanban and checks it. Non-Commercial and Stock both move to
    ''' Non-Kanban and check it.
    ''' </summary>
    Private Sub RbCommercial_KeyDown(sender As Object, e As KeyEventArgs) Handles RbCommercial.KeyDown
        If e.KeyCode = Keys.Enter Then
            RbKanban.Select()
            RbKanban.Checked = True
        End If
    End Sub

    Private Sub RbNonCommercial_KeyDown(sender As Object, e As KeyEventArgs) Handles RbNonCommercial.KeyDown
        If e.KeyCode = Keys.Enter Then
            RbNonKanban.Select()
            RbNonKanban.Checked = True
        End If
    End Sub

    Private Sub RbStock_KeyDown(sender As Object, e As KeyEventArgs) Handles RbStock.KeyDown
        If e.KeyCode = Keys.Enter Then
            RbNonKanban.Select()
            RbNonKanban.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Either Kanban option leads on to the year, then the month, then the SO date.
    ''' </summary>
    Private Sub RbKanban_KeyDown(sender As Object, e As KeyEventArgs) Handles RbKanban.KeyDown
        If e.KeyCode = Keys.Enter Then
            CbSOYear.Select()
        End If
    End Sub

    Private Sub RbNonKanban_KeyDown(sender As Object, e As KeyEventArgs) Handles RbNonKanban.KeyDown
        If e.KeyCode = Keys.Enter Then
            CbSOYear.Select()
        End If
    End Sub

    Private Sub CbSOYear_KeyDown(sender As Object, e As KeyEventArgs) Handles CbSOYear.KeyDown
        If e.KeyCode = Keys.Enter Then
            CBSOMonth.Select()
        End If
    End Sub

    Private Sub CBSOMonth_KeyDown(sender As Object, e As KeyEventArgs) Handles CBSOMonth.KeyDown
        If e.KeyCode = Keys.Enter Then
            TxtSODate.Select()
        End If
    End Sub

    ''' <summary>
    ''' Enter on the SO status moves to the handling class, where the validated part of the chain
    ''' starts.
    ''' </summary>
    Private Sub CbSOStatus_KeyDown(sender As Object, e As KeyEventArgs) Handles CbSOStatus.KeyDown
        If e.KeyCode = Keys.Enter Then
            CbHandlingClass.Select()
        End If
    End Sub

    ''' <summary>
    ''' The Down arrow opens the list. Enter first checks that a value is present and then checks it
    ''' with validateComboBox. Focus moves to PIC only when both pass, so an invalid entry keeps
    ''' focus here.
    ''' </summary>
    Private Sub CbHandlingClass_KeyDown(sender As Object, e As KeyEventArgs) Handles CbHandlingClass.KeyDown
        If e.KeyCode = Keys.Down Then
            CbHandlingClass.DroppedDown = True
        ElseIf e.KeyCode = Keys.Enter Then
            If validateMandatory(CbHandlingClass, "Handling Class") = True Then
                If validateComboBox(CbHandlingClass, "HandlingClass", "Handling_Class") = True Then
                    CbPIC.Select()
                End If
            End If
        End If
    End Sub

    Private Sub CbPIC_KeyDown(sender As Object, e As KeyEventArgs) Handles CbPIC.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateMandatory(CbPIC, "PIC") = True Then
                If validateComboBox(CbPIC, "Employee", "Employee") = True Then
                    CbTax.Select()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The facility gets no mandatory check, only validateComboBox. In "new" mode the next field is
    ''' the customer; otherwise focus jumps straight to the delivery tolerance.
    ''' </summary>
    Private Sub CbFacility_KeyDown(sender As Object, e As KeyEventArgs) Handles CbFacility.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateComboBox(CbFacility, "Facility", "Facility") = True Then
                If stateEntry = "new" Then
                    CbCustomer.Select()
                Else
                    Call TxtDelTol.Select()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' getCode takes the customer code from the combo text. That code is used to fill the contact,
    ''' settle term and currency and to run the credit balance check. The else branch only runs when
    ''' validateComboBox fails: it blanks the dependent fields and resets credit to 0 and balance to
    ''' 100. A failed mandatory check changes nothing.
    ''' </summary>
    Private Sub CbCustomer_KeyDown(sender As Object, e As KeyEventArgs) Handles CbCustomer.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateMandatory(CbCustomer, "Customer") = True Then
                If validateComboBox(CbCustomer, "Customer", "Customer") = True Then
                    TxtContact.Text = getContactName(getCode(CbCustomer.Text))
                    CbSettleTerm.SelectedValue = getSettleTermByCustomerCd(getCode(CbCustomer.Text))
                    CbCurrency.SelectedValue = getCurrencyByCustomerCd(getCode(CbCustomer.Text))
                    ' DefaultCurrency is set before CheckCustomerCreditBalance runs, the same
                    ' order CbCurrency_KeyDown uses.
                    DefaultCurrency = CbCurrency.SelectedValue
                    CheckCustomerCreditBalance(getCode(CbCustomer.Text))
                    CbSettleTerm.Select()
                Else
                    TxtContact.Text = ""
                    CbSettleTerm.SelectedValue = ""
                    CbCurrency.SelectedValue = ""
                    TxtCreditLimit.Text = "0"
                    TxtBalanceCL.Text = "0"
                    TxtBalancePercent.Text = "100"
                End If

            End If

        End If
    End Sub

    Private Sub TxtContact_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtContact.KeyDown
        If e.KeyCode = Keys.Enter Then
            CbSettleTerm.Select()
        End If
    End Sub

    Private Sub CbSettleTerm_KeyDown(sender As Object, e As KeyEventArgs) Handles CbSettleTerm.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateMandatory(CbSettleTerm, "Settle Term") = True Then
                If validateComboBox(CbSettleTerm, "SettleTerm", "Settlement_Condition") = True Then
                    CbCurrency.Select()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Confirming a currency updates DefaultCurrency and re-runs the credit check for the customer
    ''' already chosen.
    ''' </summary>
    Private Sub CbCurrency_KeyDown(sender As Object, e As KeyEventArgs) Handles CbCurrency.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateMandatory(CbCurrency, "Currency") = True Then
                If validateComboBox(CbCurrency, "Currency", "Currency") = True Then
                    DefaultCurrency = CbCurrency.SelectedValue
                    CheckCustomerCreditBalance(getCode(CbCustomer.Text))
                    TxtPONo.Select()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The customer PO number is mandatory unless Stock is checked; with Stock, Enter moves on
    ''' without checking it.
    ''' </summary>
    Private Sub TxtPONo_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtPONo.KeyDown
        If e.KeyCode = Keys.Enter Then
            If RbStock.Checked = False Then
                If validateMandatoryTextBox(TxtPONo, "Customer PO No.") = True Then
                    TxtDelTol.Select()
                End If
            Else
                TxtDelTol.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' After validateDecimal passes, a non-empty value must be below 100. For example, 99.5 passes,
    ''' while 100 shows the message and keeps focus here. A valid value moves to Add in "new" mode
    ''' and to Copy in "edit" mode; in any other state focus stays. An empty value goes straight to
    ''' Copy.
    ''' </summary>
    Private Sub TxtDelTol_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtDelTol.KeyDown
        If e.KeyCode = Keys.Enter Then
            If validateDecimal(TxtDelTol, 3) = True Then
                If TxtDelTol.Text.Trim.Length > 0 Then
                    If CType(TxtDelTol.Text.Trim, Decimal) < 100 Then
                        If stateEntry = "new" Then
                            btnAdd.Select()
                        ElseIf stateEntry = "edit" Then
                            BtnCopy.Select()
                        End If
                    Else
                        Call ShowMessageBox("COMMONMSG", "Delivery Tolerance is not valid", "should be less than 100%")
                        Call TxtDelTol.Select()
                    End If
                Else
                    BtnCopy.Select()
                End If

            End If


        End If
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        lblCurrentTime.Text = DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss")

    End Sub

    ''' <summary>
    ''' While Save is enabled, closing is cancelled and the CANCELEDIT message shown, but only if
    ''' SysMsg returns that message. If it returns Nothing, the form closes. When Save is disabled,
    ''' stateEntry goes back to "search" as the form closes.
    ''' </summary>
    Private Sub frmEntry_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If btnSave.Enabled = True Then
            If IsNothing(SysMsg.fGetSysMessage("", "", "CANCELEDIT")) = False Then
                ShowMessageBox("CANCELEDIT", "", "")
                e.Cancel = True
            End If
        Else
            stateEntry = "search"
        End If
    End Sub

    ''' <summary>
    ''' Starts a fresh SO. It rebinds the lists, switches to "new", clears SONumber and sets
    ''' BCLPercent to 100 to match the 100.00 shown. It also empties the detail grid and recomputes
    ''' the totals. The Already flags are reset here because btnSave_Click reads them to decide
    ''' whether Delete stays enabled.
    ''' </summary>
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        Call ComboBoxBinding()
        stateEntry = "new"
        btnState(Me, stateEntry)
        fieldState(Me, stateEntry)
        clearFields(Me)
        SONumber = ""
        BCLPercent = 100
        ''Clear the SO Detail
        GridDetail.Rows.Clear()
        Call HitungTotalDetail()
        ''End SO Detail''
        ''SETUP CONTENT''
        Call GetLastCreateAndModified("")
        TxtStatus.Text = "Active"
        TxtDelTol.Text = "0"
        TxtCreditLimit.Text = "0"
        TxtBalanceCL.Text = "0"
        TxtBalancePercent.Text = "100.00"
        TxtSODate.Text = String.Format("{0:dd/MM/yyyy}", DateTime.Now)
        Call SetSONoYear()
        CbSOStatus.SelectedValue = "O"
        TxtNote.Text = ""
        Call TxtSODate.Select()
        TxtNote.ReadOnly = False
        BtnCopy.Enabled = True
        btnAdd.Enabled = True
        btnRemove.Enabled = True
        lblCopy.ForeColor = Color.Black
        lblAdd.ForeColor = Color.Black
        lblRemove.ForeColor = Color.Black
        AlreadyDelivery = False
        AlreadyWOS = False
        AlreadyLR = False
        validateForm = True
    End Sub

    ''' <summary>
    ''' With no SONumber, Edit sets the "new" defaults without clearing the fields. With a SONumber,
    ''' it loads that order through GetEdit and puts focus on the delivery tolerance.
    ''' </summary>
    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        If SONumber = "" Then
            stateEntry = "new"
            stateList = "new"
            TxtStatus.Text = "Active"
            TxtDelTol.Text = "0"
            TxtCreditLimit.Text = "0"
            TxtBalanceCL.Text = "0"
            TxtBalancePercent.Text = "100.00"
            TxtSODate.Text = String.Format("{0:dd/MM/yyyy}", DateTime.Now)
            Call SetSONoYear()
            CbSOStatus.SelectedValue = "O"
            TxtNote.Text = ""
            Call TxtSODate.Select()
        Else
            Call GetEdit(SONumber)
            stateEntry = "edit"
            stateList = "edit"
            Call TxtDelTol.Select()
        End If
        btnState(Me, stateEntry)
        fieldState(Me, stateEntry)
        TxtNote.ReadOnly = False
        BtnCopy.Enabled = True
        btnAdd.Enabled = True
        btnRemove.Enabled = True
        lblCopy.ForeColor = Color.Black
        lblAdd.ForeColor = Color.Black
        lblRemove.ForeColor = Color.Black
        ' The header is locked only for a saved SO that already has detail rows. For example, an
        ' existing order with two rows gives SetDisableHeader(True), while an unsaved one with
        ' rows, or any SO with no rows, gives False.
        If GridDetail.Rows.Count > 0 Then
            If SONumber <> "" Then
                SetDisableHeader(True)
            Else
                SetDisableHeader(False)
            End If
        Else
            SetDisableHeader(False)
        End If
        validateForm = True
    End Sub

    ''' <summary>
    ''' Saving is refused with the FREEZE message when fFreeze returns False. After fSaveData, if
    ''' any of the delivery, LR or WOS flags is set, Delete is disabled and its label grayed.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If Not fFreeze() Then
            Call ShowMessageBox("FREEZE", "", "")
        Else
            Call fSaveData()
            If AlreadyDelivery Or AlreadyLR Or AlreadyWOS Then
                btnDelete.Enabled = False
                lblDelete.ForeColor = Color.Gray

            End If
        End If
    End Sub
End Class
