''' <summary>The steps a person takes on the entry screen, shared by the order and line tests.</summary>
Public Module Entry
    Public ReadOnly Property InTenDays As String
        Get
            Return Date.Today.AddDays(10).ToString("dd'/'MM'/'yyyy")
        End Get
    End Property

    ''' <summary>New on the search window: the entry screen in new mode.</summary>
    Public Function NewOrder(ByVal search As frmSearch) As frmEntry
        search.btnNew.PerformClick()
        Return Application.OpenForms.OfType(Of frmEntry).Single
    End Function

    ''' <summary>Search, then a double-click on the order's row.</summary>
    Public Function OpenOrder(ByVal search As frmSearch, ByVal soNo As String) As frmEntry
        search.btnSearch.PerformClick()
        search.dgvSearch.CurrentCell = search.dgvSearch.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("colSONo").Value = soNo).Cells("colSONo")
        Ui.Raise(search.dgvSearch, "OnDoubleClick")
        Return Application.OpenForms.OfType(Of frmEntry).Single
    End Function

    ''' <summary>
    ''' The header: codes typed and confirmed with Enter, which fills the customer's contact, terms,
    ''' currency and credit, and the facilities of the tax.
    ''' </summary>
    Public Sub FillHeader(ByVal entry As frmEntry, Optional ByVal customer As String = "C001", Optional ByVal handlingClass As String = "C")
        Type(entry.CbHandlingClass, handlingClass)
        Type(entry.CbPIC, "E0001")
        Type(entry.CbTax, "T1")
        Type(entry.CbFacility, "F01")
        Type(entry.CbCustomer, customer)
        Type(entry.TxtPONo, "PO-" & customer)
    End Sub

    ''' <summary>Text typed into a box and Enter pressed.</summary>
    Public Sub Type(ByVal box As Control, ByVal text As String)
        box.Text = text
        Ui.Enter(box)
    End Sub

    ''' <summary>
    ''' Queues the product lookup and the line dialog, then presses Add: the product is found and
    ''' picked, and the line is filled (lineStep may change it) and confirmed.
    ''' </summary>
    Public Sub AddLine(ByVal run As Ui, ByVal entry As frmEntry, ByVal productNo As String, ByVal qty As String, Optional ByVal lineStep As Action(Of frmAddEditDetail) = Nothing)
        run.When("frmAddDetail", Sub(f)
                                     Dim lookup = CType(f, frmAddDetail)
                                     lookup.btnFind.PerformClick()
                                     Dim row = lookup.dgvDetail.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("colProductNo").Value = productNo)
                                     lookup.dgvDetail.CurrentCell = row.Cells("colProductNo")
                                     Ui.Raise(lookup.dgvDetail, "OnDoubleClick")
                                 End Sub)
        run.When("frmAddEditDetail", Sub(f)
                                         Dim line = CType(f, frmAddEditDetail)
                                         FillLine(line, qty)
                                         If lineStep IsNot Nothing Then lineStep(line)
                                         line.btnOK.PerformClick()
                                         If Not line.Visible Then CloseLookup(run)
                                     End Sub)
        entry.btnAdd.PerformClick()
    End Sub

    ''' <summary>
    ''' OK in the line dialog closes the product lookup too, but under Mono a dialog does not close
    ''' while another one is open on top of it, so the user closes the lookup.
    ''' </summary>
    Public Sub CloseLookup(ByVal run As Ui)
        run.When("frmAddDetail", Sub(f) f.Close())
    End Sub

    ''' <summary>Delivery date, place, location and plant, qty, and the price of the line's UOM.</summary>
    Public Sub FillLine(ByVal line As frmAddEditDetail, ByVal qty As String)
        line.mtbDeliveryDate.Text = InTenDays
        Type(line.cmbDestination, "CKR1")
        Type(line.cmbLocation, "JKT")
        Type(line.cmbPlant, "JKT1")
        Type(line.txtQty, qty)
        Ui.Raise(line.cmbUom, "OnSelectionChangeCommitted")
    End Sub

    Public Function Cell(ByVal entry As frmEntry, ByVal row As Integer, ByVal column As String) As String
        Return Convert.ToString(entry.GridDetail.Rows(row).Cells(column).Value)
    End Function
End Module
