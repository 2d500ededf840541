' Loads a saved sales order into this entry form, validates the header before saving, numbers the
' detail rows, and keeps the quantity, weight, amount and credit-balance boxes up to date. GetEdit
' fills the header controls and the grid, then runs CheckCustomerCreditBalance (when a customer is
' selected and the grid has rows) and HitungTotalDetail, which rebuilds the totals from the grid.
' Form-level state links the methods: CustomerCL, CustomerBalanceCL and BCLPercent are written by
' the load and credit routines and read by HitungTotalDetail and CheckValidation. stateEntry
' decides whether totals also change the credit balance. GetSeqNo and UrutkanSeqNoBaru both start
' from the highest SOSeqNo already stored for SONumber.
Imports System.Text

Partial Public Class frmEntry
    Inherits Form

    ''' <summary>
    ''' Checks the header in a fixed order and stops at the first failure, showing a message and
    ''' moving focus to that control. It returns True only when every check passes. The last check
    ''' reads BCLPercent, so the credit routines must have run first for it to reflect the current
    ''' order.
    ''' </summary>
    Private Function CheckValidation() As Boolean
        Dim isValid As Boolean = False
        ' A Kanban type is required. Because And does not short-circuit, both radio buttons are
        ' always read.
        If RbKanban.Checked = False And RbNonKanban.Checked = False Then
            Call ShowMessageBox("MANDATORY", "Kanban Type", "")
            RbKanban.Select()
            isValid = False
        ElseIf Not validateMandatory(TxtSODate, "SO Date") Then
            TxtSODate.Select()
            isValid = False
        ElseIf IsNothing(CbHandlingClass.SelectedValue) Then
            Call validateMandatory(CbHandlingClass, "Handling Class")
            CbHandlingClass.Select()
            isValid = False
        ElseIf IsNothing(CbPIC.SelectedValue) Then
            Call validateMandatory(CbPIC, "PIC")
            CbPIC.Select()
            isValid = False
        ElseIf IsNothing(CbCustomer.SelectedValue) Then
            Call validateMandatory(CbCustomer, "Customer")
            CbCustomer.Select()
            isValid = False
        ElseIf IsNothing(CbSettleTerm.SelectedValue) Then
            Call validateMandatory(CbSettleTerm, "SettleTerm")
            CbSettleTerm.Select()
            isValid = False
        ElseIf IsNothing(CbCurrency.SelectedValue) Then
            Call validateMandatory(CbCurrency, "Currency")
            CbCurrency.Select()
            isValid = False
        ElseIf String.IsNullOrEmpty(TxtPONo.Text) And RbStock.Checked = False Then
            Call validateMandatory(TxtPONo, "Customer PO No")
            TxtPONo.Select()
            isValid = False
        ElseIf Not validateDateFormat(TxtSODate, "SO Date") Then
            TxtSODate.Select()
            isValid = False
        ElseIf BCLPercent <= 0 Then
            Call ShowMessageBox("NOBALANCE", "", "")
            isValid = False
        Else
            isValid = True
        End If

        Return isValid
    End Function

    ''' <summary>
    ''' Returns the next detail sequence number as text. It only computes one in the "new" or "copy"
    ''' list states and returns "1" in any other state. The result is one more than the larger of
    ''' the highest stored SOSeqNo and the last grid row's colSeqNo. For example, stored 5 with last
    ''' row 7 gives "8", and stored 5 with last row 3 gives "6".
    ''' </summary>
    Public Function GetSeqNo() As String
        Dim sSeqNo As String = "1"
        Dim iCurrSeqNo As Integer = 0
        Dim iSeqNo As Integer = 0
        Dim gridRows As Integer = 0
        If stateList = "new" Or stateList = "copy" Then
            gridRows = GridDetail.Rows.Count
            Dim sSelect As String = "select TOP 1 SOSeqNo From SLS_Order_Detail WHERE SONo='" & Replace(SONumber, "'", "''") & "' ORDER BY SOSeqNo DESC"
            Dim result = DAL.GetDataTable(sSelect)
            If result.Rows.Count > 0 Then
                ' Convert.ToUInt32 throws on a negative or non-numeric value. The result is then
                ' stored in an Integer.
                iSeqNo = Convert.ToUInt32(result.Rows(0).Item("SOSeqNo").ToString)
                If gridRows > 0 Then
                    ' Only the last grid row is read, so this relies on that row holding the
                    ' highest number in the grid.
                    If GridDetail.Rows(gridRows - 1).Cells("colSeqNo").Value < iSeqNo Then
                        iCurrSeqNo = iSeqNo
                    Else
                        iCurrSeqNo = GridDetail.Rows(gridRows - 1).Cells("colSeqNo").Value
                    End If
                Else
                    iCurrSeqNo = iSeqNo
                End If
                iSeqNo = iCurrSeqNo + 1
                sSeqNo = iSeqNo.ToString
            Else
                'tdk ada data
                If gridRows > 0 Then
                    ' With nothing stored for this order, the last row's number is used only when
                    ' it is positive. Otherwise the count restarts from 0 and the result is "1".
                    If GridDetail.Rows(gridRows - 1).Cells("colSeqNo").Value > 0 Then
                        iCurrSeqNo = GridDetail.Rows(gridRows - 1).Cells("colSeqNo").Value
                    End If
                    iSeqNo = iCurrSeqNo + 1
                    sSeqNo = iSeqNo.ToString
                Else
                    sSeqNo = "1"
                End If

            End If
        End If

        Return sSeqNo
    End Function

    ''' <summary>
    ''' Numbers the rows whose header cell is "+", each from the row above it. Only a "+" row at
    ''' index 0 starts from the highest stored SOSeqNo. For example, with stored max 4 and rows 1,
    ''' 2, +, +: the third row reads 2 from the row above and becomes 3, then the fourth reads that
    ''' 3 and becomes 4.
    ''' </summary>
    Private Sub UrutkanSeqNoBaru()
        Dim iSeqNo As Integer = 0
        Dim sSelect As String = "select TOP 1 SOSeqNo From SLS_Order_Detail WHERE SONo='" & Replace(SONumber, "'", "''") & "' ORDER BY SOSeqNo DESC"
        Dim result = DAL.GetDataTable(sSelect)
        If result.Rows.Count > 0 Then
            iSeqNo = Convert.ToUInt32(result.Rows(0).Item("SOSeqNo").ToString)
        End If
        If GridDetail.Rows.Count > 0 Then
            For i As Integer = 0 To GridDetail.Rows.Count - 1
                If GridDetail.Rows(i).HeaderCell.Value = "+" Then
                    If i > 0 Then
                        iSeqNo = GridDetail.Rows(i - 1).Cells("colSeqNo").Value
                    End If
                    ' Earlier rows are written first, so a run of "+" rows counts up one by one.
                    GridDetail.Rows(i).Cells("colSeqNo").Value = iSeqNo + 1
                End If
            Next i
        End If
    End Sub

    ''' <summary>
    ''' The parameter hides the SONumber that the other methods use, so every SONumber inside this
    ''' method is the argument. An empty argument returns with nothing changed.
    ''' </summary>
    Public Sub GetEdit(ByVal SONumber As String)
        Dim dtCurrSO As DataTable
        Dim dtCurrSODetail As DataTable

        If String.IsNullOrEmpty(SONumber) Then Exit Sub
        dtCurrSO = ifc.GetCurrentSOData(SONumber)
        dtCurrSODetail = ifc.GetCurrentSODetailData(SONumber)
        ' Nothing is loaded when the header query returns no row, and the detail table is then
        ' ignored.
        If dtCurrSO.Rows.Count > 0 Then
            ' ISO-8859-1 maps each byte to exactly one character, so the row-version bytes survive
            ' the conversion one-to-one in strTimeStamp.
            strTimeStamp = Encoding.GetEncoding("iso-8859-1").GetString(CType(dtCurrSO.Rows(0)("Timestamp"), Byte()))

            ' A flag value other than C, N or S leaves the SO type radio buttons as they were.
            If dtCurrSO.Rows(0).Item("CommercialFlag").ToString.Trim = "C" Then         'SO Type
                RbCommercial.Checked = True
            ElseIf dtCurrSO.Rows(0).Item("CommercialFlag").ToString.Trim = "N" Then
                RbNonCommercial.Checked = True
            ElseIf dtCurrSO.Rows(0).Item("CommercialFlag").ToString.Trim = "S" Then
                RbStock.Checked = True
            End If

            If dtCurrSO.Rows(0).Item("KanbanFlag").ToString.Trim = "K" Then         'Kanban Type
                RbKanban.Checked = True
            ElseIf dtCurrSO.Rows(0).Item("KanbanFlag").ToString.Trim = "N" Then
                RbNonKanban.Checked = True
            End If

            Dim sNo As String = dtCurrSO.Rows(0).Item("SONo").ToString.Trim         'SO No. 
            ' Mid is 1-based. Characters 3–4 of the SO number select the year, 5–6 the month and
            ' 7–11 become the run number. Convert.ToInt32 throws if those characters are not
            ' digits.
            CbSOYear.SelectedValue = Convert.ToInt32(Mid(dtCurrSO.Rows(0).Item("SONo").ToString.Trim, 3, 2))
            CBSOMonth.SelectedValue = Convert.ToInt32(Mid(dtCurrSO.Rows(0).Item("SONo").ToString.Trim, 5, 2))
            TxtSORunNo.Text = Mid(sNo, 7, 5)

            Dim dDate = CDate(dtCurrSO.Rows(0).Item("SODate"))                      'SO Date
            ' The quoted slashes force "/" as the separator whatever the current culture uses.
            TxtSODate.Text = dDate.ToString("dd'/'MM'/'yyyy")

            CbSOStatus.SelectedValue = dtCurrSO.Rows(0).Item("SOStatus").ToString.Trim      'status

            CbHandlingClass.SelectedValue = dtCurrSO.Rows(0).Item("HandlingClassCode").ToString.Trim    'Handling class 

            CbPIC.SelectedValue = dtCurrSO.Rows(0).Item("SalesPIC").ToString.Trim           'PIC

            CbTax.SelectedValue = dtCurrSO.Rows(0).Item("TaxCode").ToString.Trim            'Tax 

            ' The facility list depends on the tax code, so it is bound after CbTax is set. The
            ' facility value is assigned only after binding, so it can be found in the new list.
            CbFacility.DataSource = mst.GetMstFacitilyTax(CbTax.SelectedValue)
            CbFacility.DisplayMember = "FacilityName"
            CbFacility.ValueMember = "FacilityCode"
            CbFacility.SelectedValue = dtCurrSO.Rows(0).Item("FacilityCode").ToString.Trim                  'facility 


            CbCustomer.SelectedValue = dtCurrSO.Rows(0).Item("CustomerCode").ToString.Trim          'Customer

            ' Setting DefaultCurrency here keeps the order's own currency, because
            ' CheckCustomerCreditBalance fills it only when it is empty.
            DefaultCurrency = dtCurrSO.Rows(0).Item("CurrencyCode").ToString.Trim

            'Credit limit
            Dim creditLimit As Double = 0.0
            If Not IsDBNull(dtCurrSO.Rows(0)("CreditLimit")) Then
                ' The text is converted to Double by implicit conversion using the current
                ' culture.
                creditLimit = dtCurrSO.Rows(0)("CreditLimit").ToString
            End If
            CustomerCL = creditLimit
            TxtCreditLimit.Text = FormattingNoDecimalValue(creditLimit.ToString(), True, False)

            'balance credit limit
            Dim bCreditLmt As Double = 0.0
            If Not IsDBNull(dtCurrSO.Rows(0)("BalanceCL")) Then
                bCreditLmt = dtCurrSO.Rows(0)("BalanceCL").ToString()
            End If
            CustomerBalanceCL = bCreditLmt
            TxtBalanceCL.Text = FormattingNoDecimalValue(bCreditLmt.ToString, True, False)

            'balancePercent
            Dim bcl As Double = 0.0
            If Not IsDBNull(dtCurrSO.Rows(0)("BalanceCLPercent")) Then
                bcl = dtCurrSO.Rows(0)("BalanceCLPercent").ToString
            End If
            ' These are the stored credit figures. CheckCustomerCreditBalance, called further
            ' down, can replace them with freshly computed ones.
            BCLPercent = bcl
            TxtBalancePercent.Text = bcl.ToString("0.#0")

            'contact person 
            TxtContact.Text = getContactName(getCode(CbCustomer.Text))

            CbSettleTerm.SelectedValue = dtCurrSO.Rows(0).Item("SettleTermCode").ToString.Trim 'SettleTerm

            CbCurrency.SelectedValue = dtCurrSO.Rows(0).Item("CurrencyCode").ToString.Trim     'Currency

            TxtPONo.Text = dtCurrSO.Rows(0).Item("CustPONo").ToString.Trim                  'Customer PO No

            TxtDelTol.Text = dtCurrSO.Rows(0).Item("DeliveryTolerance").ToString.Trim         'delivery tolerance

            TxtNote.Text = dtCurrSO.Rows(0).Item("Note").ToString.Trim                      'Note

            ' An inactive order cannot be edited or deleted and is put in the "delete" state. In
            ' that state HitungTotalDetail leaves the credit boxes alone.
            If dtCurrSO.Rows(0).Item("Status").ToString.Trim = "Y" Then                     'status
                TxtStatus.Text = "Active"
            Else
                TxtStatus.Text = "Inactive"
                btnEdit.Enabled = False
                btnDelete.Enabled = False
                stateEntry = "delete"
            End If

            ' These header totals are shown first and are later replaced by HitungTotalDetail,
            ' which recomputes them from the grid rows.
            Dim bTotalQty As Double = 0
            If Not dtCurrSO.Rows(0)("TotalQty") Is DBNull.Value Then
                bTotalQty = CDbl(dtCurrSO.Rows(0)("TotalQty"))
            End If

            Dim bTotalWeight As Double = 0
            If Not dtCurrSO.Rows(0)("TotalWeight") Is DBNull.Value Then
                bTotalWeight = CDbl(dtCurrSO.Rows(0)("TotalWeight"))
            End If

            Dim bTotalAmount As Double = 0
            If Not dtCurrSO.Rows(0)("TotalAmount") Is DBNull.Value Then
                bTotalAmount = CDbl(dtCurrSO.Rows(0)("TotalAmount"))
            End If

            TxtSumQty.Text = FormattingNoDecimalValue(bTotalQty.ToString, False, False)
            TxtSumWeight.Text = FormattingNoDecimalValue(bTotalWeight.ToString(), False, False)
            TxtSumAmount.Text = FormattingNoDecimalValue(bTotalAmount.ToString, False, True)

            Call GetLastCreateAndModified(SONumber)

            ' The flags are reset before the loop, and any single detail row can set one of them.
            GridDetail.Rows.Clear()
            userSameLoc = False
            AlreadyDelivery = False
            AlreadyWOS = False
            AlreadyLR = False
            If dtCurrSODetail.Rows.Count > 0 Then
                ' The per-row Active/Inactive column is shown only when strAdminStatus is "Y".
                If strAdminStatus = "Y" Then
                    GridDetail.Columns("colStatus").Visible = True
                Else
                    GridDetail.Columns("colStatus").Visible = False
                End If
                For iDetail As Integer = 0 To dtCurrSODetail.Rows.Count - 1
                    ' The grid was just cleared, so each added row's index equals iDetail.
                    GridDetail.Rows.Add()

                    GridDetail.Rows(iDetail).Cells("colSONo").Value = dtCurrSODetail.Rows(iDetail).Item("SONo").ToString.Trim
                    GridDetail.Rows(iDetail).Cells("colSeqNo").Value = dtCurrSODetail.Rows(iDetail).Item("SOSeqNo").ToString.Trim
                    Dim sSeqNo = CStr(GridDetail.Rows(iDetail).Cells("colSeqNo").Value)
                    ' This relies on the Kanban radio button set above from KanbanFlag. Kanban
                    ' orders are checked for delivery; other orders are checked for loading
                    ' request and for production.
                    If RbKanban.Checked = True Then
                        If CheckStatusDelivery(SONumber, sSeqNo) = True Then
                            AlreadyDelivery = True
                        End If
                    Else
                        If CheckStatusLR(SONumber, sSeqNo) = True Then
                            AlreadyLR = True
                        End If
                        If CheckStatusWOS(SONumber, sSeqNo) = True Then
                            AlreadyWOS = True
                        End If
                    End If
                    GridDetail.Rows(iDetail).Cells("colProductNo").Value = dtCurrSODetail.Rows(iDetail).Item("ProductNo").ToString.Trim     'Product 

                    If Not dtCurrSODetail.Rows(iDetail).Item("DeliveryDate") Is DBNull.Value Then       'delivery date
                        Dim dtDlvDate = CDate(dtCurrSODetail.Rows(iDetail).Item("DeliveryDate"))
                        GridDetail.Rows(iDetail).Cells("colDlvDate").Value = dtDlvDate.ToString("dd'/'MM'/'yyyy")
                    Else
                        GridDetail.Rows(iDetail).Cells("colDlvDate").Value = ""
                    End If

                    GridDetail.Rows(iDetail).Cells("colDeliveryTime").Value = dtCurrSODetail.Rows(iDetail).Item("DeliveryTime").ToString.Trim        'delivery time

                    GridDetail.Rows(iDetail).Cells("colDlvLocation").Value = dtCurrSODetail.Rows(iDetail).Item("DeliveryPlace").ToString.Trim        'delivery place

                    ' This code from getCode is compared with the user's location further down,
                    ' while the grid cell keeps the raw LocationCode text.
                    Dim sLocCode As Object = getCode(dtCurrSODetail.Rows(iDetail).Item("LocationCode").ToString.Trim)                                  'location
                    GridDetail.Rows(iDetail).Cells("colLocation").Value = dtCurrSODetail.Rows(iDetail).Item("LocationCode").ToString.Trim

                    GridDetail.Rows(iDetail).Cells("colPlant").Value = dtCurrSODetail.Rows(iDetail).Item("PlantCode").ToString.Trim                    'plant

                    GridDetail.Rows(iDetail).Cells("colPartNo").Value = dtCurrSODetail.Rows(iDetail).Item("PartNo").ToString.Trim                       'partno

                    GridDetail.Rows(iDetail).Cells("colPartName").Value = dtCurrSODetail.Rows(iDetail).Item("PartName").ToString.Trim                   'partname

                    GridDetail.Rows(iDetail).Cells("colModel").Value = dtCurrSODetail.Rows(iDetail).Item("Model").ToString.Trim                         'model

                    GridDetail.Rows(iDetail).Cells("colMaker").Value = dtCurrSODetail.Rows(iDetail).Item("MakerCode").ToString.Trim                     'maker

                    GridDetail.Rows(iDetail).Cells("colMill").Value = dtCurrSODetail.Rows(iDetail).Item("MillCode").ToString.Trim                       'mill

                    GridDetail.Rows(iDetail).Cells("colCommodity").Value = dtCurrSODetail.Rows(iDetail).Item("CommodityCode").ToString.Trim             'commodity

                    If IsDBNull(dtCurrSODetail.Rows(iDetail).Item("SpecificationCode")) = False Then                                                    'spec
                        GridDetail.Rows(iDetail).Cells("colSpec").Value = dtCurrSODetail.Rows(iDetail).Item("Specification").ToString.Trim
                        GridDetail.Rows(iDetail).Cells("colSpecCd").Value = dtCurrSODetail.Rows(iDetail).Item("SpecificationCode").ToString.Trim
                    Else
                        GridDetail.Rows(iDetail).Cells("colSpec").Value = ""
                        GridDetail.Rows(iDetail).Cells("colSpecCd").Value = ""
                    End If

                    If IsDBNull(dtCurrSODetail.Rows(iDetail).Item("CoatingCode")) = False Then                                                          'coating
                        GridDetail.Rows(iDetail).Cells("colCoating").Value = dtCurrSODetail.Rows(iDetail).Item("Coating").ToString.Trim
                        GridDetail.Rows(iDetail).Cells("colCoatCd").Value = dtCurrSODetail.Rows(iDetail).Item("CoatingCode").ToString.Trim
                    Else
                        GridDetail.Rows(iDetail).Cells("colCoating").Value = ""
                        GridDetail.Rows(iDetail).Cells("colCoatCd").Value = ""
                    End If

                    GridDetail.Rows(iDetail).Cells("colOiling").Value = dtCurrSODetail.Rows(iDetail).Item("Oiling").ToString.Trim                       'oiling

                    GridDetail.Rows(iDetail).Cells("colThick").Value = dtCurrSODetail.Rows(iDetail).Item("Thick").ToString.Trim                         'thick

                    GridDetail.Rows(iDetail).Cells("colWidth").Value = dtCurrSODetail.Rows(iDetail).Item("Width").ToString.Trim                         'width

                    GridDetail.Rows(iDetail).Cells("colLength1").Value = dtCurrSODetail.Rows(iDetail).Item("Length1").ToString.Trim                     'length1

                    GridDetail.Rows(iDetail).Cells("colLength2").Value = dtCurrSODetail.Rows(iDetail).Item("Length2").ToString.Trim                     'length2

                    GridDetail.Rows(iDetail).Cells("colQty").Value = FormattingNoDecimalValue(dtCurrSODetail.Rows(iDetail).Item("Qty").ToString.Trim, False, False)   'qty

                    If dtCurrSODetail.Rows(iDetail).Item("QtyPerPack") IsNot DBNull.Value Then                                                          'qty pack 
                        GridDetail.Rows(iDetail).Cells("colQtyPack").Value = FormattingNoDecimalValue(dtCurrSODetail.Rows(iDetail).Item("QtyPerPack").ToString.Trim, False, False)
                    Else
                        GridDetail.Rows(iDetail).Cells("colQtyPack").Value = ""
                    End If

                    GridDetail.Rows(iDetail).Cells("colWeight").Value = FormattingNoDecimalValue(dtCurrSODetail.Rows(iDetail).Item("Weight").ToString.Trim, False, False) 'weight

                    GridDetail.Rows(iDetail).Cells("colUnitWeight").Value = dtCurrSODetail.Rows(iDetail).Item("WeightPerSheet").ToString.Trim           'unit weight

                    GridDetail.Rows(iDetail).Cells("colUOM").Value = dtCurrSODetail.Rows(iDetail).Item("UOMCode").ToString.Trim                         'UOM

                    GridDetail.Rows(iDetail).Cells("colCurrency").Value = dtCurrSODetail.Rows(iDetail).Item("CurrencyCode").ToString.Trim               'currency

                    GridDetail.Rows(iDetail).Cells("colPrice").Value = FormattingNoDecimalValue(dtCurrSODetail.Rows(iDetail).Item("Price").ToString.Trim, True, False)     'price

                    GridDetail.Rows(iDetail).Cells("colAmount").Value = FormattingNoDecimalValue(dtCurrSODetail.Rows(iDetail).Item("Amount").ToString.Trim, False, True)  'amount

                    GridDetail.Rows(iDetail).Cells("colRemark").Value = dtCurrSODetail.Rows(iDetail).Item("Remark").ToString.Trim                        'Remark

                    GridDetail.Rows(iDetail).Cells("colEntUser").Value = dtCurrSODetail.Rows(iDetail).Item("EntUserId").ToString.Trim                     'entry user

                    ' The entry timestamp is parsed from its string form using the current
                    ' culture.
                    Dim dTimeEnt = Convert.ToDateTime(dtCurrSODetail.Rows(iDetail).Item("EntTimestamp").ToString.Trim)
                    GridDetail.Rows(iDetail).Cells("colEntDate").Value = dTimeEnt.ToString("dd/MM/yyyy HH:mm:ss")                                          'entry timestamp

                    ' The modified user and date are filled only when ModTimestamp has a value;
                    ' otherwise both cells are blanked.
                    If Not String.IsNullOrEmpty(dtCurrSODetail.Rows(iDetail).Item("ModTimestamp").ToString.Trim) Then                                   'modified user
                        GridDetail.Rows(iDetail).Cells("colModUser").Value = dtCurrSODetail.Rows(iDetail).Item("ModUserId").ToString.Trim
                        Dim dTimeMod = Convert.ToDateTime(dtCurrSODetail.Rows(iDetail).Item("ModTimestamp").ToString.Trim)
                        GridDetail.Rows(iDetail).Cells("colModDate").Value = dTimeMod.ToString("dd/MM/yyyy HH:mm:ss")
                    Else
                        GridDetail.Rows(iDetail).Cells("colModUser").Value = ""
                        GridDetail.Rows(iDetail).Cells("colModDate").Value = ""
                    End If

                    GridDetail.Rows(iDetail).Cells("colFileInspectionDrawing").Value = dtCurrSODetail.Rows(iDetail).Item("InspDrawing").ToString.Trim    'inspection drawing 

                    ' Any SOStatus other than "O" shows as "Close", and any Status other than "Y"
                    ' shows as "Inactive".
                    GridDetail.Rows(iDetail).Cells("colSOStatus").Value = IIf(dtCurrSODetail.Rows(iDetail).Item("SOStatus").ToString.Trim = "O", "Open", "Close")    'status
                    GridDetail.Rows(iDetail).Cells("colStatus").Value = IIf(dtCurrSODetail.Rows(iDetail).Item("Status").ToString.Trim = "Y", "Active", "Inactive")

                    If sLocCode = strUserLocationCd Then
                        userSameLoc = True
                    End If
                Next
                ' If no row's location matches strUserLocationCd, the order becomes read-only
                ' ("delete" state) and the method returns. This happens before the credit check,
                ' the totals recomputation and the warnings, and the loaded grid rows stay on
                ' screen.
                If userSameLoc = False Then
                    stateEntry = "delete"
                    ShowMessageBox("WRONGLOCATION", "", "")
                    Exit Sub
                End If

            End If

            GridDetail.Select()

            ' The credit balance is recomputed only with a selected customer and at least one
            ' detail row. And evaluates all three conditions.
            If Not IsNothing(CbCustomer.SelectedValue) And CbCustomer.Text <> "" And GridDetail.Rows.Count > 0 Then
                CheckCustomerCreditBalance(CbCustomer.SelectedValue)
            End If

            ' Totals are rebuilt from the grid and replace the header totals shown earlier.
            Call HitungTotalDetail()

            ' Each warning needs frmSearch.showWarning and clears it once shown. At most one of
            ' the three messages appears per load, checked in the order delivery, production,
            ' loading request.
            If frmSearch.showWarning And AlreadyDelivery = True Then
                Call ShowMessageBox("ALREADYNEXT", "Sales Order", "scheduled for delivery.")
                frmSearch.showWarning = False
            End If
            If frmSearch.showWarning And AlreadyWOS = True Then
                Call ShowMessageBox("ALREADYNEXT", "Sales Order", "scheduled for production.")
                frmSearch.showWarning = False
            End If
            If frmSearch.showWarning And AlreadyLR = True Then
                Call ShowMessageBox("ALREADYNEXT", "Sales Order", "at loading request.")
                frmSearch.showWarning = False
            End If

        End If
    End Sub

    ''' <summary>
    ''' Sums weight, quantity and amount over the grid rows, skipping rows whose header cell is "X"
    ''' and blank amount cells. In the "edit" and "new" states it also adjusts the credit balance by
    ''' delAmount; in other states it only records the total in SOTotalAmount.
    ''' </summary>
    Public Sub HitungTotalDetail()
        Dim bTotalWeight As Double = 0
        Dim bTotalQty As Double = 0
        Dim bTotalAmount As Double = 0
        Dim bCreditBalance As Double = CustomerBalanceCL
        Dim bCLPercent As Double = BCLPercent

        ' When delAmount is positive it is added back to the balance. For example,
        ' CustomerBalanceCL 1,000 and delAmount 200 give 1,200, which is 30% of a CustomerCL of
        ' 4,000.
        Dim dAmount As Decimal = delAmount

        For iCount As Integer = 0 To GridDetail.Rows.Count - 1
            If Not GridDetail.Rows(iCount).HeaderCell.Value Is "X" Then
                bTotalWeight += Convert.ToDouble(GridDetail.Rows(iCount).Cells("colWeight").Value)
                bTotalQty += Convert.ToDouble(GridDetail.Rows(iCount).Cells("colQty").Value)
                If Not GridDetail.Rows(iCount).Cells("colAmount").Value = "" Then
                    bTotalAmount += Convert.ToDouble(GridDetail.Rows(iCount).Cells("colAmount").Value)
                End If
            End If
        Next
        TxtSumQty.Text = FormattingNoDecimalValue(bTotalQty.ToString, False, False)
        TxtSumWeight.Text = FormattingNoDecimalValue(bTotalWeight.ToString, False, False)
        TxtSumAmount.Text = FormattingNoDecimalValue(bTotalAmount.ToString, False, True)

        If stateEntry = "edit" Or stateEntry = "new" Then
            If dAmount > 0 Then
                bCreditBalance = CustomerBalanceCL + dAmount
            Else
                bCreditBalance = CustomerBalanceCL
            End If
            TxtBalanceCL.Text = FormattingNoDecimalValue(bCreditBalance.ToString, True, False)
            ' The percentage text is cut off, not rounded, at two decimals. For example, 33.3333
            ' has its "." at index 2 and becomes "33.33", while 12.5 stays "12.5". A value with no
            ' "." in its text, such as 30, is shown as "30.00" via N2.
            bCLPercent = (bCreditBalance / CustomerCL) * 100
            Dim idx = bCLPercent.ToString.IndexOf(".")
            If idx > 0 Then
                TxtBalancePercent.Text = bCLPercent.ToString.Substring(0, Math.Min(idx + 3, bCLPercent.ToString.Length))
            Else
                TxtBalancePercent.Text = bCLPercent.ToString("N2")
            End If
            ' The adjusted balance is written back to the form field, so the next calculation
            ' starts from it.
            CustomerBalanceCL = bCreditBalance
        Else
            SOTotalAmount = bTotalAmount
        End If
    End Sub

    ''' <summary>
    ''' Renumbers the rows 1, 2, 3… in grid order and clears the number of rows whose header cell is
    ''' "x". It also marks rows with an empty header as "v". For example, headers "", "x", "+" get
    ''' numbers 1, blank and 2, and the first header becomes "v".
    ''' </summary>
    Public Sub SortSeqNo()
        Dim iSeqNumb = 0
        For iCount As Integer = 0 To GridDetail.Rows.Count - 1
            If Not GridDetail.Rows(iCount).HeaderCell.Value Is "x" Then
                iSeqNumb += 1
                If GridDetail.Rows(iCount).HeaderCell.Value = "" Then
                    GridDetail.Rows(iCount).HeaderCell.Value = "v"
                End If
                GridDetail.Rows(iCount).Cells("colSeqNo").Value = iSeqNumb.ToString
            Else
                GridDetail.Rows(iCount).Cells("colSeqNo").Value = ""
            End If
        Next
    End Sub

    ''' <summary>
    ''' Recomputes the customer's remaining credit and sets CustomerBalanceCL, BCLPercent and the
    ''' credit text boxes. Returns False when the customer has no positive credit limit or no
    ''' balance left; both cases also disable gbDetail.
    ''' </summary>
    Public Function CheckCustomerCreditBalance(ByVal custCode As String) As Boolean
        ' The other amounts declared here stay 0 within this method. The balance is therefore the
        ' credit limit minus the unfinished order amounts.
        Dim bBalancePercent As Double = 100
        Dim bCreditLimit As Double = 0
        Dim bBalance As Double = 0
        Dim bDlvNoteAmount As Double = 0
        Dim bOverLmtAmount As Double = 0
        Dim bInvoiceAmount As Double = 0
        Dim bSalesDlvNoteAmount As Double = 0
        Dim bUnfinishAmount As Double = 0
        Dim bAdjCreditLimit As Double = 0
        Dim bSOTotalAmount As Double = 0
        Dim strSQL As String
        Dim result As DataTable
        ' This is the current order's total as shown, converted by CDbl with grouping separators
        ' allowed by the current culture.
        If TxtSumAmount.Text <> "" Then
            bSOTotalAmount = CDbl(TxtSumAmount.Text)
        End If

        strSQL = "SELECT CreditLimit, CurrencyCode FROM MST_Customer WHERE CustomerCode = '" & Replace(custCode, "'", "''") & "'"
        result = DAL.GetDataTable(strSQL)
        ' If the customer is not found, the credit limit stays 0 and the method carries on.
        If result.Rows.Count > 0 Then
            If Not result.Rows(0).Item("CurrencyCode") Is DBNull.Value Then
                ' The currency is taken from the customer only when none is set yet, so the value
                ' set while loading the order wins.
                If DefaultCurrency = "" Then
                    DefaultCurrency = result.Rows(0).Item("CurrencyCode").ToString.Trim
                End If
            End If
            If Not result.Rows(0).Item("CreditLimit") Is DBNull.Value Then
                bCreditLimit = Double.Parse(result.Rows(0).Item("CreditLimit").ToString.Trim)
                CustomerCL = bCreditLimit
            End If
            If bCreditLimit > 0 Then
                TxtCreditLimit.Text = FormattingNoDecimalValue(bCreditLimit.ToString, True, False)
            Else
                Call ShowMessageBox("NOCREDITLIMIT", "", "")
                TxtCreditLimit.Text = "0"
                gbDetail.Enabled = False
                Return False
            End If
        End If

        ' This sums the active detail amounts of this customer's other orders, with one row per
        ' order and the rows added up in the loop. The order being edited is excluded because its
        ' total is added from TxtSumAmount below, which avoids counting it twice.
        strSQL = "SELECT CustomerCode, SUM([Amount]) as TotalUnDlvSO FROM SLS_Order a JOIN SLS_Order_Detail b ON a.SONo=b.SONo
        GROUP BY a.SONo, a.CustomerCode, b.Status HAVING b.Status='Y' AND CustomerCode = '" & Replace(custCode, "'", "''") & "' AND a.SONo <> '" & Replace(SONumber, "'", "''") & "'"
        result = DAL.GetDataTable(strSQL)
        If result.Rows.Count > 0 Then
            For iCount = 0 To result.Rows.Count - 1
                If Not result.Rows(iCount).Item("TotalUnDlvSO") Is DBNull.Value Then
                    bUnfinishAmount += Double.Parse(result.Rows(iCount).Item("TotalUnDlvSO").ToString.Trim)
                End If
            Next
        Else
            bUnfinishAmount = 0
        End If

        ' The same sum is taken over scrap orders, again excluding the current SONumber.
        strSQL = "SELECT b.CustomerCode, SUM([Amount]) as TotalUnDlvSO FROM SLS_Scrap a JOIN SLS_Scrap_Detail b ON a.SONo=b.SONo
        GROUP BY a.SONo, b.CustomerCode, b.Status HAVING b.Status='Y' AND b.CustomerCode = '" & Replace(custCode, "'", "''") & "' AND a.SONo <> '" & Replace(SONumber, "'", "''") & "'"
        result = DAL.GetDataTable(strSQL)
        If result.Rows.Count > 0 Then
            For iCount = 0 To result.Rows.Count - 1
                If Not IsDBNull(result.Rows(iCount).Item("TotalUnDlvSO")) Then
                    bUnfinishAmount += Double.Parse(result.Rows(iCount).Item("TotalUnDlvSO").ToString.Trim)
                End If
            Next
        Else
            bUnfinishAmount += 0
        End If

        bUnfinishAmount += bSOTotalAmount

        ' For example, a limit of 10,000, other open orders of 6,000 and this order's 2,500 leave
        ' 1,500, which is 15%. That falls in the 0–20 band, so the BALANCELIMIT message is shown
        ' and the method returns True.
        bBalance = bCreditLimit - bDlvNoteAmount - bOverLmtAmount - bInvoiceAmount - bSalesDlvNoteAmount - bUnfinishAmount + bAdjCreditLimit
        CustomerBalanceCL = bBalance
        bBalancePercent = (bBalance / bCreditLimit) * 100
        If bCreditLimit = 0 Then
            BCLPercent = 0
        Else
            BCLPercent = bBalancePercent
        End If
        TxtBalanceCL.Text = FormattingNoDecimalValue(bBalance.ToString, True, False)
        Dim idx = bBalancePercent.ToString.IndexOf(".")
        If idx > 0 Then
            ' The balance percentage is truncated to two decimals the same way HitungTotalDetail
            ' does it.
            TxtBalancePercent.Text = bBalancePercent.ToString.Substring(0, Math.Min(idx + 3, bBalancePercent.ToString.Length))
        Else
            TxtBalancePercent.Text = bBalancePercent.ToString("N2")
        End If
        ' A balance above 0% and up to 20% still allows entry with only a warning. Zero or below
        ' disables the detail group box.
        If bBalancePercent > 0 And bBalancePercent <= 20 Then
            Call ShowMessageBox("BALANCELIMIT", "", "")
            Return True
        ElseIf bBalancePercent <= 0 Then
            Call ShowMessageBox("NOBALANCE", "", "")
            gbDetail.Enabled = False
            ' BCLPercent is recomputed from the displayed text with commas removed and rounded to
            ' three decimals with banker's rounding. CheckValidation later reads that value.
            bBalance = TxtBalanceCL.Text.Replace(",", "")

            bCreditLimit = TxtCreditLimit.Text.Replace(",", "")
            BCLPercent = Math.Round((bBalance / bCreditLimit) * 100, 3, MidpointRounding.ToEven)
            Return False
        End If
        Return True
    End Function

End Class
