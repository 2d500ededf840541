' Fills and checks the header fields of an order entry form: master-data lookups, combo box
' refresh and validation, date entry and the sorting of the detail grid. Each lookup function
' builds a SELECT with single quotes in its argument doubled, runs it through DAL.GetDataTable and
' reads only the first row, giving a flag or a trimmed string, or "" when no row matches. Most
' combo handlers follow one pattern: DropDown rebinds the list and puts the earlier choice back,
' TextChanged raises cmbKeyPress, and Validated checks the entry only while validateForm is True.
' validateForm is cleared while the pointer is over the Cancel button and set again by Tab, so
' focus leaving a field toward Cancel skips validation. Committing a customer fills contact,
' settlement term and currency, and committing a tax reloads the facility list for that tax.
Partial Public Class frmEntry
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base Dispose runs in Finally, so the base form is released even if disposing the
        ' component list throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

    Public Function CheckStatusWOS(ByVal soNo As String, ByVal seqno As String) As Boolean
Dim strSQL As String
Dim resSet As DataTable
' The joins keep only schedule lines whose packings appear in product stock with a non-empty
' WOSNo. Doubling quotes keeps a value such as O'Neil inside the literal as O''Neil.
strSQL = "SELECT c.WOSNo, a.* FROM SLS_Schedule_Detail a 
                  JOIN SLS_Schedule_Product b ON a.DSNo=b.DSNo and a.DSSeqNo=b.DSSeqNo
                  JOIN INV_Product_Stock c ON b.PackingNo=c.PackingNo 
                  WHERE a.Status='Y' AND (WOSNo is not null AND WOSNo != '') AND a.SONo = '" & Replace(soNo, "'", "''") & "' AND a.SOSeqNo = '" & Replace(seqno, "'", "''") & "'"
resSet = DAL.GetDataTable(strSQL)
If resSet.Rows.Count > 0 Then
    Return True
Else
    Return False
End If
End Function

Public Function CheckStatusDelivery(ByVal soNo As String, ByVal seqno As String) As Boolean
Dim strSQL As String
Dim resSet As DataTable
' Same test as above without the stock join: any active schedule detail row for the SO line
' counts.
strSQL = "SELECT * FROM SLS_Schedule_Detail WHERE Status='Y' AND SONo = '" & Replace(soNo, "'", "''") & "' AND SOSeqNo = '" & Replace(seqno, "'", "''") & "'"
resSet = DAL.GetDataTable(strSQL)
If resSet.Rows.Count > 0 Then
    Return True
Else
    Return False
End If
End Function

Public Function CheckStatusLR(ByVal soNo As String, ByVal seqno As String) As Boolean
Dim strSQL As String
Dim resSet As DataTable
' Same test against DLV_LR_Detail instead of the schedule tables.
strSQL = "SELECT * FROM DLV_LR_Detail WHERE Status='Y' AND SONo = '" & Replace(soNo, "'", "''") & "' AND SOSeqNo = '" & Replace(seqno, "'", "''") & "'"
resSet = DAL.GetDataTable(strSQL)
If resSet.Rows.Count > 0 Then
    Return True
Else
    Return False
End If
End Function

''' <summary>
''' The three customer lookups share one shape; a null column comes back as "" because DBNull
''' converts to an empty string, the same as a missing customer.
''' </summary>
Public Function getContactName(ByVal custCd As String) As String
Dim strSQL As String
Dim resSet As DataTable
strSQL = "SELECT Contact FROM MST_Customer WHERE CustomerCode = '" & Replace(custCd, "'", "''") & "'"
resSet = DAL.GetDataTable(strSQL)
If resSet.Rows.Count > 0 Then
    Return resSet.Rows(0)("Contact").ToString.Trim
Else
    Return ""
End If
End Function

Public Function getSettleTermByCustomerCd(ByVal custCd As String) As String
Dim strSQL As String
Dim resSet As DataTable
strSQL = "SELECT SettleTermCode FROM MST_Customer WHERE CustomerCode = '" & Replace(custCd, "'", "''") & "'"
resSet = DAL.GetDataTable(strSQL)
If resSet.Rows.Count > 0 Then
    Return resSet.Rows(0)("SettleTermCode").ToString.Trim
Else
    Return ""
End If
End Function

Public Function getCurrencyByCustomerCd(ByVal custCd As String) As String
Dim strSQL As String
Dim resSet As DataTable
strSQL = "SELECT CurrencyCode FROM MST_Customer WHERE CustomerCode = '" & Replace(custCd, "'", "''") & "'"
resSet = DAL.GetDataTable(strSQL)
If resSet.Rows.Count > 0 Then
    Return resSet.Rows(0)("CurrencyCode").ToString.Trim
Else
    Return ""
End If
End Function
''' <summary>
''' SelectedValue is an Object handed to String parameters by late binding. DefaultCurrency is read
''' only after CbCurrency has been set, so it follows the customer's currency, not the previous one.
''' </summary>
Private Sub CbCustomer_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles CbCustomer.SelectionChangeCommitted
    If CbCustomer.SelectedValue IsNot Nothing Then
    CheckCustomerCreditBalance(CbCustomer.SelectedValue)
    TxtContact.Text = getContactName(CbCustomer.SelectedValue)
    CbSettleTerm.SelectedValue = getSettleTermByCustomerCd(CbCustomer.SelectedValue)
    CbCurrency.SelectedValue = getCurrencyByCustomerCd(CbCustomer.SelectedValue)
    DefaultCurrency = CbCurrency.SelectedValue
    CheckCustomerCreditBalance(CbCustomer.SelectedValue)
    End If
    ' Runs even when no customer is selected; the Home key puts the caret at the start of the
    ' combo's text.
    SendKeys.Send("{HOME}")
End Sub

''' <summary>
''' Non-commercial and stock orders are always non-Kanban; checking the other radio button clears
''' its partners in the same group.
''' </summary>
Private Sub RbNonCommercial_CheckedChanged(sender As Object, e As EventArgs) Handles RbNonCommercial.CheckedChanged
    If RbNonCommercial.Checked = True Then
        RbNonKanban.Checked = True
    End If
End Sub

Private Sub RbStock_CheckedChanged(sender As Object, e As EventArgs) Handles RbStock.CheckedChanged
    If RbStock.Checked = True Then
        RbNonKanban.Checked = True
    End If
End Sub

''' <summary>
''' Rebinding resets the selection, so the current code is kept first and restored after. In edit
''' mode with nothing selected handlingValue becomes Nothing and the restore is skipped.
''' </summary>
Private Sub CbHandlingClass_DropDown(sender As Object, e As EventArgs) Handles CbHandlingClass.DropDown
    Dim handlingValue As String = ""
    If stateEntry = "edit" Or IsNothing(CbHandlingClass.SelectedValue) = False Then
        handlingValue = CbHandlingClass.SelectedValue
    End If
    ' The list is fetched again on every drop-down, so master rows added meanwhile appear without
    ' reopening the form.
    CbHandlingClass.DataSource = mst.GetMstHandlingClass()
    CbHandlingClass.DisplayMember = "HandlingClassName"
    CbHandlingClass.ValueMember = "HandlingClassCode"
    If IsNothing(handlingValue) = False Then
        CbHandlingClass.SelectedValue = handlingValue
    End If
End Sub

Private Sub CbHandlingClass_TextChanged(sender As Object, e As EventArgs) Handles CbHandlingClass.TextChanged
    ' TextChanged also fires when code or rebinding changes the text, so the flag is raised then
    ' as well.
    cmbKeyPress = True
End Sub

Private Sub CbHandlingClass_Validated(sender As Object, e As EventArgs) Handles CbHandlingClass.Validated
    ' validateForm is False while the pointer is over Cancel, which is when this would otherwise
    ' run as focus moves to that button.
    If validateForm = True Then
        validateComboBox(CbHandlingClass, "HandlingClass", "Handling_Class")
    End If
End Sub

Private Sub CbPIC_DropDown(sender As Object, e As EventArgs) Handles CbPIC.DropDown
    Dim oldValue As String = ""
    If stateEntry = "edit" Or IsNothing(CbPIC.SelectedValue) = False Then
        oldValue = CbPIC.SelectedValue
    End If
    CbPIC.DataSource = mst.GetMstEmployee
    CbPIC.DisplayMember = "EmployeeName"
    CbPIC.ValueMember = "EmployeeCode"
    ' VB string comparison treats Nothing as "", so both an empty and a missing selection skip the
    ' restore here.
    If oldValue <> "" Then
        CbPIC.SelectedValue = oldValue
    End If
End Sub

Private Sub CbPIC_TextChanged(sender As Object, e As EventArgs) Handles CbPIC.TextChanged
    cmbKeyPress = True
End Sub

Private Sub CbPIC_Validated(sender As Object, e As EventArgs) Handles CbPIC.Validated
    If validateForm = True Then
        validateComboBox(CbPIC, "Employee", "Employee")
    End If
End Sub

Private Sub CbTax_TextChanged(sender As Object, e As EventArgs) Handles CbTax.TextChanged
    cmbKeyPress = True
End Sub

Private Sub CbTax_Validated(sender As Object, e As EventArgs) Handles CbTax.Validated
    ' An empty tax is left alone: no validation and no facility reload.
    If CbTax.Text.Trim = "" Then
        Exit Sub
    End If
    If validateForm = True Then
        If validateComboBox(CbTax, "Tax", "Tax") = True Then
            Dim LastFacility As String = ""
            If IsNothing(CbFacility.SelectedValue) = False Then
                LastFacility = CbFacility.SelectedValue
            End If
            ' The facility list depends on the tax, so it is reloaded for the new tax code and the
            ' previous facility is selected again where the new list still holds it.
            CbFacility.DataSource = mst.GetMstFacitilyTax(CbTax.SelectedValue)
            CbFacility.DisplayMember = "FacilityName"
            CbFacility.ValueMember = "FacilityCode"
            CbFacility.SelectedValue = LastFacility
        End If
    End If
End Sub

Private Sub CbTax_DropDown(sender As Object, e As EventArgs) Handles CbTax.DropDown
    Dim oldValue As String = ""
    ' Both tests are evaluated because And does not short-circuit; a value is kept only when text
    ' and selection are both present.
    If CbTax.Text.Trim <> "" And IsNothing(CbTax.SelectedValue) = False Then
        oldValue = CbTax.SelectedValue
    End If
    CbTax.DataSource = mst.GetMstTax()
    CbTax.DisplayMember = "TaxName"
    CbTax.ValueMember = "TaxCode"
    If IsNothing(oldValue) = False Then
        CbTax.SelectedValue = oldValue
    End If
End Sub

Private Sub CbFacility_DropDown(sender As Object, e As EventArgs) Handles CbFacility.DropDown
    ' With no tax chosen, SelectedValue is Nothing, which compares equal to "", so the facility
    ' list is not reloaded.
    If CbTax.SelectedValue <> "" Then
        Dim oldValue As String = ""
        If stateEntry = "edit" Or IsNothing(CbFacility.SelectedValue) = False Then
            oldValue = CbFacility.SelectedValue
        End If
        CbFacility.DataSource = mst.GetMstFacitilyTax(CbTax.SelectedValue)
        CbFacility.DisplayMember = "FacilityName"
        CbFacility.ValueMember = "FacilityCode"
        If IsNothing(oldValue) = False Then
            CbFacility.SelectedValue = oldValue
        End If
    End If
End Sub

Private Sub CbFacility_TextChanged(sender As Object, e As EventArgs) Handles CbFacility.TextChanged
    cmbKeyPress = True
End Sub

Private Sub CbFacility_Validated(sender As Object, e As EventArgs) Handles CbFacility.Validated
    ' An empty facility is not validated; a filled one is checked together with its parent tax.
    If validateForm = True And CbFacility.Text.Trim <> "" Then
        validateComboBoxParent(CbFacility, "Facility", "Facility", CbTax, "Tax")
    End If
End Sub

Private Sub CbCustomer_DropDown(sender As Object, e As EventArgs) Handles CbCustomer.DropDown
    Dim Custvalue As String = ""
    If stateEntry = "edit" Or IsNothing(CbCustomer.SelectedValue) = False Then
        Custvalue = CbCustomer.SelectedValue
    End If
    CbCustomer.DataSource = mst.GetMstCustomer
    CbCustomer.DisplayMember = "CustomerName"
    CbCustomer.ValueMember = "CustomerCode"
    If IsNothing(Custvalue) = False Then
        CbCustomer.SelectedValue = Custvalue
    End If
End Sub

Private Sub CbCustomer_TextChanged(sender As Object, e As EventArgs) Handles CbCustomer.TextChanged
    cmbKeyPress = True
End Sub

Private Sub CbCustomer_Validated(sender As Object, e As EventArgs) Handles CbCustomer.Validated
    If validateForm = True Then
        ' Here the code comes from getCode on the typed text rather than from SelectedValue, since
        ' a typed entry may not have committed a selection.
        If validateComboBox(CbCustomer, "Customer", "Customer") = True Then
            TxtContact.Text = getContactName(getCode(CbCustomer.Text))
            CbSettleTerm.SelectedValue = getSettleTermByCustomerCd(getCode(CbCustomer.Text))
            CbCurrency.SelectedValue = getCurrencyByCustomerCd(getCode(CbCustomer.Text))
            DefaultCurrency = CbCurrency.SelectedValue
            CheckCustomerCreditBalance(getCode(CbCustomer.Text))
        Else
            ' A rejected customer clears its dependent fields and resets the credit figures to
            ' limit 0, balance 0 and percentage 100.
            TxtContact.Text = ""
            CbSettleTerm.SelectedValue = ""
            CbCurrency.SelectedValue = ""
            TxtCreditLimit.Text = "0"
            TxtBalanceCL.Text = "0"
            TxtBalancePercent.Text = "100"
        End If
    End If
End Sub

Private Sub CbSettleTerm_DropDown(sender As Object, e As EventArgs) Handles CbSettleTerm.DropDown
    Dim oldValue As String = ""
    If stateEntry = "edit" Or IsNothing(CbSettleTerm.SelectedValue) = False Then
        oldValue = CbSettleTerm.SelectedValue
    End If
    CbSettleTerm.DataSource = mst.GetMstSettlementTerm()
    CbSettleTerm.DisplayMember = "SettleTermName"
    CbSettleTerm.ValueMember = "SettleTermCode"
    If IsNothing(oldValue) = False Then
        CbSettleTerm.SelectedValue = oldValue
    End If
End Sub

Private Sub CbSettleTerm_TextChanged(sender As Object, e As EventArgs) Handles CbSettleTerm.TextChanged
    cmbKeyPress = True
End Sub

Private Sub CbSettleTerm_Validated(sender As Object, e As EventArgs) Handles CbSettleTerm.Validated
    If validateForm = True Then
        validateComboBox(CbSettleTerm, "SettleTerm", "Settlement_Condition")
    End If
End Sub

Private Sub CbCurrency_DropDown(sender As Object, e As EventArgs) Handles CbCurrency.DropDown
    Dim oldValue As String = ""
    If stateEntry = "edit" Or IsNothing(CbCurrency.SelectedValue) = False Then
        oldValue = CbCurrency.SelectedValue
    End If
    CbCurrency.DataSource = mst.GetMstCurrency()
    CbCurrency.DisplayMember = "CurrencyName"
    CbCurrency.ValueMember = "CurrencyCode"
    If IsNothing(oldValue) = False Then
        CbCurrency.SelectedValue = oldValue
    End If
End Sub

Private Sub CbCurrency_TextChanged(sender As Object, e As EventArgs) Handles CbCurrency.TextChanged
    cmbKeyPress = True
End Sub

Private Sub CbCurrency_Validated(sender As Object, e As EventArgs) Handles CbCurrency.Validated
    If validateForm = True Then
        validateComboBox(CbCurrency, "Currency", "Currency")
        ' Runs whether or not validation passed, so DefaultCurrency always matches what the combo
        ' holds after leaving it.
        DefaultCurrency = CbCurrency.SelectedValue
    End If
End Sub

''' <summary>
''' The pair keeps validateForm False only while the pointer is over Cancel.
''' </summary>
Private Sub btnCancel_MouseEnter(sender As Object, e As EventArgs) Handles btnCancel.MouseEnter
    validateForm = False
End Sub

Private Sub btnCancel_MouseLeave(sender As Object, e As EventArgs) Handles btnCancel.MouseLeave
    validateForm = True
End Sub

Private Sub CbHandlingClass_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles CbHandlingClass.PreviewKeyDown
    ' Tab turns validation back on, so tabbing out of a field validates it even if the pointer
    ' still rests on Cancel.
    If e.KeyCode = Keys.Tab Then
        validateForm = True
    End If
End Sub

Private Sub CbPIC_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles CbPIC.PreviewKeyDown
    If e.KeyCode = Keys.Tab Then
        validateForm = True
    End If
End Sub

Private Sub CbTax_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles CbTax.PreviewKeyDown
    If e.KeyCode = Keys.Tab Then
        validateForm = True
    End If
End Sub

Private Sub CbFacility_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles CbFacility.PreviewKeyDown
    If e.KeyCode = Keys.Tab Then
        validateForm = True
    End If
End Sub

Private Sub CbCustomer_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles CbCustomer.PreviewKeyDown
    If e.KeyCode = Keys.Tab Then
        validateForm = True
    End If
End Sub

Private Sub CbSettleTerm_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles CbSettleTerm.PreviewKeyDown
    If e.KeyCode = Keys.Tab Then
        validateForm = True
    End If
End Sub

Private Sub CbCurrency_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles CbCurrency.PreviewKeyDown
    If e.KeyCode = Keys.Tab Then
        validateForm = True
    End If
End Sub

Private Sub TxtPONo_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles TxtPONo.PreviewKeyDown
    If e.KeyCode = Keys.Tab Then
        validateForm = True
    End If
End Sub

Private Sub TxtPONo_Validated(sender As Object, e As EventArgs) Handles TxtPONo.Validated
    ' Only non-empty text is passed to the mandatory check.
    If validateForm = True And TxtPONo.Text <> "" Then
        validateMandatoryTextBox(TxtPONo, "Customer PO No.")
    End If
End Sub

Private Sub CbTax_KeyDown(sender As Object, e As KeyEventArgs) Handles CbTax.KeyDown
    ' Enter validates the tax and then moves to the facility combo; the facility list is reloaded
    ' only when a tax with non-empty text is selected.
    If e.KeyCode = Keys.Enter Then
        If validateComboBox(CbTax, "Tax", "Tax") = True Then
            If IsNothing(CbTax.SelectedValue) = False And CbTax.Text.Trim <> "" Then
                Dim LastFacility As String = ""
                If stateEntry = "edit" Or IsNothing(CbFacility.SelectedValue) = False Then
                    LastFacility = CbFacility.SelectedValue
                End If
                CbFacility.DataSource = mst.GetMstFacitilyTax(CbTax.SelectedValue)
                CbFacility.DisplayMember = "FacilityName"
                CbFacility.ValueMember = "FacilityCode"
                If IsNothing(LastFacility) = False Then
                    CbFacility.SelectedValue = LastFacility
                End If
            End If
            ' Focus moves on any valid tax, reloaded or not.
            CbFacility.Select()
        End If
    End If
End Sub

Private Sub RbKanban_CheckedChanged(sender As Object, e As EventArgs) Handles RbKanban.CheckedChanged
    ' A Kanban order is always commercial, the mirror of the two non-Kanban rules above.
    If RbKanban.Checked = True Then
            RbCommercial.Checked = True
        End If
End Sub

''' <summary>
''' Shows who created and last changed the order; with no matching SONo all four audit boxes are
''' cleared.
''' </summary>
Sub GetLastCreateAndModified(ByVal soNo As String)
    Dim strSQL As String
    Dim resSet As DataTable
    strSQL = "SELECT EntUserID, EntTimestamp, ModUserID, ModTimestamp FROM SLS_Order WHERE SONo = '" & Replace(soNo, "'", "''") & "'"
    resSet = DAL.GetDataTable(strSQL)
    If resSet.Rows.Count > 0 Then
        TxtCreatedUser.Text = resSet.Rows(0)("EntUserID").ToString.Trim
        ' A null timestamp reads as "" and shows blank; otherwise a time of 14:05:09 is shown as
        ' 2:05:09 followed by the AM/PM designator.
        TxtCreatedDate.Text = If(resSet.Rows(0)("EntTimestamp").ToString.Trim <> "", Convert.ToDateTime(resSet.Rows(0)("EntTimestamp").ToString.Trim).ToString("dd/MM/yyyy h:mm:ss tt"), "")
        TxtModUser.Text = resSet.Rows(0)("ModUserID").ToString.Trim
        TxtModDate.Text = If(resSet.Rows(0)("ModTimestamp").ToString.Trim <> "", Convert.ToDateTime(resSet.Rows(0)("ModTimestamp").ToString.Trim).ToString("dd/MM/yyyy h:mm:ss tt"), "")
    Else
        TxtCreatedUser.Clear()
        TxtCreatedDate.Clear()
        TxtModUser.Clear()
        TxtModDate.Clear()
    End If
End Sub
''' <summary>
''' Handles both ValueChanged and CloseUp, so closing the calendar without changing the date also
''' copies it to the text box.
''' </summary>
Private Sub DtSODate_ValueChanged(sender As Object, e As EventArgs) Handles DtSODate.ValueChanged, DtSODate.CloseUp
    ' The quoted slashes are literal, so the separator is '/' whatever the culture's date
    ' separator is.
    TxtSODate.Text = DtSODate.Value.ToString("dd'/'MM'/'yyyy")
    ' The SO number's year is reset only for a new order or one that has no number yet.
    If stateEntry = "new" Or SONumber = "" Then
        SetSONoYear()
    End If
    ' Setting Text can let TxtSODate_TextChanged move focus to the next control; this call brings
    ' focus back to the date box.
    TxtSODate.Focus()
End Sub
Private Sub TxtSODate_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtSODate.KeyDown
    If e.KeyCode = Keys.Enter Then
        ' The mandatory check runs first and the format check only if it passes; focus moves on
        ' only in new or edit mode.
        If validateMandatory(TxtSODate, "SO Date") = True Then
            If validateDateFormat(TxtSODate, "SO Date") Then
                If stateEntry = "new" Then
                    CbHandlingClass.Select()
                ElseIf stateEntry = "edit" Then
                    CbSOStatus.Select()
                End If
            End If
        End If
    End If
End Sub

Private Sub TxtSODate_TextChanged(sender As Object, e As EventArgs) Handles TxtSODate.TextChanged
    Try
        ' A full mask is a complete dd/MM/yyyy value (Mono's Text still holds the prompt characters
        ' here). Focus jumps ahead only then, and never in search mode.
        If TxtSODate.MaskFull And stateEntry <> "search" Then
            If validateDateFormat(TxtSODate, "SO Date") Then
                ' The length test requires all 10 characters of dd/MM/yyyy.
                If stateEntry = "new" And TxtSODate.Text.Length = 10 Then
                    CbHandlingClass.Select()
                ElseIf stateEntry = "edit" And TxtSODate.Text.Length = 10 Then
                    CbSOStatus.Select()
                End If
            End If
        End If
    Catch ex As Exception
        ' Any exception is shown in a message box instead of escaping the event handler.
        MsgBox(ex.Message)
    End Try
End Sub

Private Sub RbNonKanban_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles RbNonKanban.PreviewKeyDown
    If e.KeyCode = Keys.Tab Then
        ' Tab from the non-Kanban button sends focus to the preview button.
        btnPreview.Select()
    End If
End Sub

Private Sub TxtDelTol_Validated(sender As Object, e As EventArgs) Handles TxtDelTol.Validated
    ' And evaluates both sides, so validateDecimal runs even while validateForm is False.
    If validateDecimal(TxtDelTol, 3) = True And validateForm = True Then
        If TxtDelTol.Text.Trim.Length > 0 Then
            If Not IsNumeric(TxtDelTol.Text) Then
                ShowMessageBox("NUMERIC", "Delivery Tolerance", "")
            Else
                ' CInt rounds first, so "99.4" passes as 99 but "99.6" becomes 100 and is
                ' rejected; the accepted whole range is 0 to 99.
                If CInt(TxtDelTol.Text.Trim) >= 100 Or CInt(TxtDelTol.Text.Trim) < 0 Then
                    ShowMessageBox("COMMONMSG", "Delivery Tolerance is not valid", "should be more than 0 and less than 100%")
                    TxtDelTol.Select()
                End If
            End If
        End If

    End If

End Sub

Private Sub CbTax_KeyUp(sender As Object, e As KeyEventArgs) Handles CbTax.KeyUp
    ' Emptying the tax also clears and unbinds the facility combo, so no facility from the earlier
    ' tax stays selected.
    If CbTax.Text.Length <= 0 Then
        CbFacility.Text = ""
        CbFacility.DataSource = Nothing
        CbFacility.DropDownHeight = 106
    End If
End Sub

Private Sub CbTax_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles CbTax.SelectionChangeCommitted
    ' Either a selected value or some text is enough to reload; the previous facility is kept only
    ' when it has both a value and text.
    If IsNothing(CbTax.SelectedValue) = False Or CbTax.Text.Trim <> "" Then
        Dim LastFacility As String = ""
        If IsNothing(CbFacility.SelectedValue) = False And CbFacility.Text.Trim <> "" Then
            LastFacility = CbFacility.SelectedValue
        End If
        CbFacility.DataSource = mst.GetMstFacitilyTax(CbTax.SelectedValue)
        CbFacility.DisplayMember = "FacilityName"
        CbFacility.ValueMember = "FacilityCode"
        If IsNothing(LastFacility) = False Then
            CbFacility.SelectedValue = LastFacility
        End If
    Else
        CbFacility.SelectedValue = ""

    End If
End Sub

Private Sub CbPIC_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles CbPIC.SelectionChangeCommitted
    SendKeys.Send("{HOME}")
End Sub

''' <summary>
''' Only Backspace, '.' (code 46) and the digits '0' to '9' (48 to 57) get through; '/' (47) sits
''' inside that range and is excluded separately, and '-' (45) is blocked, so a negative value
''' cannot be typed.
''' </summary>
Private Sub TxtDelTol_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtDelTol.KeyPress
    If Not (e.KeyChar = ControlChars.Back) Then
        If Asc(e.KeyChar) < 46 Or Asc(e.KeyChar) > 57 Or Asc(e.KeyChar) = 47 Then
            e.Handled = True
        End If
    End If
End Sub

''' <summary>
''' Returns the product's trimmed CoatingCode, or "" when the product is unknown or the column is
''' null.
''' </summary>
Public Function GetCoatingByProductNo(ByVal prodNo As String) As String
    Dim strSQL As String
    Dim resSet As DataTable
    strSQL = "SELECT CoatingCode FROM MST_Product WHERE ProductNo = '" & Replace(prodNo, "'", "''") & "'"
    resSet = DAL.GetDataTable(strSQL)
    If resSet.Rows.Count > 0 Then
        Return resSet.Rows(0)("CoatingCode").ToString.Trim
    Else
        Return ""
    End If
End Function

Private Sub CbCurrency_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles CbCurrency.SelectionChangeCommitted
    Dim Currency As String = ""
    If IsNothing(CbCurrency.SelectedValue) = False Then
        Currency = CbCurrency.SelectedValue
    End If
    ' The committed value is written back, with a missing value turned into "".
    CbCurrency.SelectedValue = Currency
End Sub

''' <summary>
''' Numeric columns compare as Double, so "9" sorts before "10", which plain text order would
''' reverse; when either cell is empty SortResult stays 0 and the two rows count as equal.
''' </summary>
Private Sub GridDetail_SortCompare(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewSortCompareEventArgs) Handles GridDetail.SortCompare
    Select Case e.Column.Name
        Case "colSeqNo", "colProductNo", "colThick", "colWidth", "colLength1", "colLength2", "colQty", "colQtyPack", "colWeight", "colUnitWeight", "colPrice", "colAmount"
            If e.CellValue1 <> "" And e.CellValue2 <> "" Then
                e.SortResult = CDbl(e.CellValue1).CompareTo(CDbl(e.CellValue2))
            End If
        Case "colDlvDate"
            ' The dates are dd/MM/yyyy text, which the program's en-US culture would read month first;
            ' a blank date (stock lines) counts as equal to anything, as above.
            If e.CellValue1 <> "" And e.CellValue2 <> "" Then
                e.SortResult = Date.ParseExact(e.CellValue1, "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture).CompareTo(Date.ParseExact(e.CellValue2, "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture))
            End If
        Case Else
            ' String.Compare also takes an empty (Nothing) cell, which sorts first.
            e.SortResult = String.Compare(CStr(e.CellValue1), CStr(e.CellValue2))
    End Select
    ' Always set, so the grid uses SortResult instead of its own comparison for every column.
    e.Handled = True
End Sub

End Class
