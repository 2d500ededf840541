''' <summary>Order lines: product lookup, the line dialog, copy and remove, and the checks around them.</summary>
Public Class LineTests

    <Fact>
    Public Sub LineIsFoundPricedAndAddedWithTotalsAndBalance()
        ' Each test starts from a reset database, so seeded orders and credit usage from other
        ' tests don't change the totals and balances expected here.
        TestDb.Reset()
        Dim found As List(Of String)
        Dim product, amount, header, total, balance, percent As String
        Ui.Start(Sub(run, search)
                     Dim entry = NewOrder(search)
                     FillHeader(entry)
                     ' The lookup handler is queued before Add is pressed. It records every
                     ' product the Find button lists, then double-clicks without choosing a row,
                     ' so the first listed product is the one picked.
                     run.When("frmAddDetail", Sub(f)
                                                  Dim lookup = CType(f, frmAddDetail)
                                                  lookup.btnFind.PerformClick()
                                                  found = lookup.dgvDetail.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("colProductNo").Value)).ToList
                                                  Ui.Raise(lookup.dgvDetail, "OnDoubleClick")
                                              End Sub)
                     run.When("frmAddEditDetail", Sub(f)
                                                      FillLine(CType(f, frmAddEditDetail), "100")
                                                      CType(f, frmAddEditDetail).btnOK.PerformClick()
                                                      ' The lookup is closed from the line handler
                                                      ' because, as CloseLookup explains, OK doesn't close
                                                      ' it while the line dialog sits on top.
                                                      CloseLookup(run)
                                                  End Sub)
                     entry.btnAdd.PerformClick()
                     product = Cell(entry, 0, "colProductNo")
                     amount = Cell(entry, 0, "colAmount")
                     ' The row header is read directly instead of through Cell, because Cell only
                     ' reads body cells by column name.
                     header = entry.GridDetail.Rows(0).HeaderCell.Value
                     total = entry.TxtSumAmount.Text
                     balance = entry.TxtBalanceCL.Text
                     percent = entry.TxtBalancePercent.Text
                 End Sub)
        ' Class C products of customer C001 only.
        Assert.Equal({"100001", "100002"}, found)
        Assert.Equal("100001", product)
        ' 100 sheets at the newest sheet price, 265,000.
        Assert.Equal("26,500,000.00", amount)
        Assert.Equal("+", header)
        Assert.Equal("26,500,000.00", total)
        ' The balance and the line amount add up to the limit: 473,500,000 + 26,500,000 =
        ' 500,000,000. The percent is 473,500,000 / 500,000,000 = 94.7%.
        Assert.Equal("473,500,000.00", balance)
        Assert.Equal("94.7", percent)
    End Sub

    <Fact>
    Public Sub AmountFollowsTheUnit()
        TestDb.Reset()
        Dim amounts As New Dictionary(Of String, String)
        Ui.Start(Sub(run, search)
                     Dim entry = NewOrder(search)
                     FillHeader(entry)
                     ' Each unit is chosen and the price retyped inside the same open dialog, so
                     ' every amount is recalculated from the same quantity of 100.
                     AddLine(run, entry, "100001", "100", Sub(line)
                                                              For Each unit In {"SH", "KG", "MT", "PK"}
                                                                  line.cmbUom.SelectedValue = unit
                                                                  Type(line.txtPrice, "1000")
                                                                  amounts(unit) = line.txtAmount.Text
                                                              Next
                                                          End Sub)
                 End Sub)
        ' 100 sheets of 18.686 kg weigh 1,869 kg as shown; a pack holds 50 sheets.
        Assert.Equal(100000D, CDec(amounts("SH")))
        Assert.Equal(1869000D, CDec(amounts("KG")))
        Assert.Equal(1869D, CDec(amounts("MT")))
        Assert.Equal(2000D, CDec(amounts("PK")))
    End Sub

    <Fact>
    Public Sub FractionalPriceAndAmountKeepTheirDecimals()
        TestDb.Reset()
        Dim price, amount As String
        Ui.Start(Sub(run, search)
                     Dim entry = NewOrder(search)
                     FillHeader(entry)
                     AddLine(run, entry, "100001", "3", Sub(line)
                                                            ' A price is typed, then the user tabs back into it and on through the amount.
                                                            Type(line.txtPrice, "1000.5")
                                                            ' Entering and validating both boxes again checks
                                                            ' that reformatting on focus changes doesn't round
                                                            ' the half unit away.
                                                            For Each box As TextBox In {line.txtPrice, line.txtAmount}
                                                                Ui.Raise(box, "OnEnter")
                                                                Ui.Raise(box, "OnValidated")
                                                            Next
                                                        End Sub)
                     price = Cell(entry, 0, "colPrice")
                     amount = Cell(entry, 0, "colAmount")
                 End Sub)
        Assert.Equal("1,000.50", price)
        ' 3 × 1,000.50 = 3,001.50, so the amount keeps both decimals of the price.
        Assert.Equal("3,001.50", amount)
    End Sub

    <Fact>
    Public Sub CopyAddsANewLineAndRemoveTakesItOut()
        TestDb.Reset()
        Dim copySeq, copyQty, copyDate, copyCoating As String
        Dim afterCopy, afterRemove As Integer
        Dim totalAfterCopy, totalAfterRemove As String
        Ui.Start(Sub(run, search)
                     Dim entry = NewOrder(search)
                     ' Handling class O is used here, so product 100003 is offered in the lookup
                     ' instead of the class C products.
                     FillHeader(entry, handlingClass:="O")
                     AddLine(run, entry, "100003", "100")
                     ' This handler is queued after AddLine's handlers, so it serves the line
                     ' dialog that Copy opens. It reads the copied fields before FillLine
                     ' overwrites them.
                     run.When("frmAddEditDetail", Sub(f)
                                                      Dim line = CType(f, frmAddEditDetail)
                                                      copySeq = line.txtSOSeqNo.Text
                                                      copyQty = line.txtQty.Text
                                                      ' The masked date box shows only its literals when
                                                      ' empty, and Trim leaves "/  /". That shows the copy
                                                      ' doesn't carry the delivery date over.
                                                      copyDate = line.mtbDeliveryDate.Text.Trim
                                                      FillLine(line, "50")
                                                      line.btnOK.PerformClick()
                                                  End Sub)
                     entry.BtnCopy.PerformClick()
                     afterCopy = entry.GridDetail.Rows.Count
                     ' The coating code isn't set in the dialog, so Z12 in row 1 shows it was
                     ' copied from the source line.
                     copyCoating = Cell(entry, 1, "colCoatCd")
                     totalAfterCopy = entry.TxtSumAmount.Text
                     ' Clearing the selection first makes sure Remove acts only on the copied row
                     ' and not on the first line.
                     entry.GridDetail.ClearSelection()
                     entry.GridDetail.Rows(1).Selected = True
                     entry.btnRemove.PerformClick()
                     afterRemove = entry.GridDetail.Rows.Count
                     totalAfterRemove = entry.TxtSumAmount.Text
                 End Sub)
        Assert.Equal("2", copySeq)
        Assert.Equal("", copyQty)
        Assert.Equal("/  /", copyDate)
        Assert.Equal(2, afterCopy)
        Assert.Equal("Z12", copyCoating)
        ' The first line of 100 is 9,500,000, so the copy of 50 adds 4,750,000: 9,500,000 +
        ' 4,750,000 = 14,250,000. Removing the copy brings the total back to 9,500,000.
        Assert.Equal("14,250,000.00", totalAfterCopy)
        Assert.Equal(1, afterRemove)
        Assert.Equal("9,500,000.00", totalAfterRemove)
    End Sub

    <Fact>
    Public Sub AddNeedsAFilledHeader()
        TestDb.Reset()
        Dim lookupOpened As Boolean
        Dim run = Ui.Start(Sub(r, search)
                               ' This handler is queued once and closes the lookup. lookupOpened
                               ' then tells whether any Add press got past the header checks.
                               r.When("frmAddDetail", Sub(f)
                                                          lookupOpened = True
                                                          f.Close()
                                                      End Sub)
                               Dim entry = NewOrder(search)
                               ' This first Add, on an empty header, is expected to stop at the
                               ' handling class, the first field checked.
                               entry.btnAdd.PerformClick()
                               FillHeader(entry)
                               entry.TxtPONo.Text = ""
                               entry.btnAdd.PerformClick()
                               ' The lookup hasn't opened yet, so the missing PO blocked the
                               ' second Add.
                               Assert.False(lookupOpened)
                               ' A stock order needs no customer PO.
                               entry.RbStock.Checked = True
                               entry.btnAdd.PerformClick()
                           End Sub)
        Assert.True(lookupOpened)
        ' Exactly two warnings are expected: the stock Add raises none.
        Assert.Equal({"WARNING: SLS002 - Handling Class can't be null.", "WARNING: SLS002 - Customer PO No can't be null."}, run.Messages)
    End Sub

    <Fact>
    Public Sub CreditCheckWarnsBelowTwentyPercentAndBlocksWithoutLimitOrBalance()
        TestDb.Reset()
        ' The first seeded order is for C001. It leaves a balance that the expected 16% implies is
        ' 80,000,000 of 500,000,000, below the 20% threshold.
        TestDb.AddOrder("SO26110001", "C001", 420000000, soDate:="2026-11-20")
        ' This order for C002 is expected to use up its balance, which gives the no-balance case.
        TestDb.AddOrder("SO26110002", "C002", 120000, soDate:="2026-11-20")
        Dim low, noLimit, noBalance As Boolean
        Dim lowPercent As String
        Dim detailAfterLow, detailAfterNoLimit As Boolean
        Dim run = Ui.Start(Sub(r, search)
                               Dim entry = NewOrder(search)
                               ' CheckCustomerCreditBalance is called directly, without a filled
                               ' header. Its result and the detail group's Enabled state are read
                               ' after each call.
                               low = entry.CheckCustomerCreditBalance("C001")
                               lowPercent = entry.TxtBalancePercent.Text
                               detailAfterLow = entry.gbDetail.Enabled
                               noLimit = entry.CheckCustomerCreditBalance("C003")
                               detailAfterNoLimit = entry.gbDetail.Enabled
                               noBalance = entry.CheckCustomerCreditBalance("C002")
                           End Sub)
        Assert.True(low)
        Assert.Equal("16.00", lowPercent)
        ' A low balance only warns: the check returns True and the detail group stays enabled.
        Assert.True(detailAfterLow)
        Assert.False(noLimit)
        ' A missing limit returns False and disables the detail group. A missing balance returns
        ' False too.
        Assert.False(detailAfterNoLimit)
        Assert.False(noBalance)
        Assert.Equal({"WARNING: SLS020 - Customer balanced credit limit is below 20%!",
                      "WARNING: SLS019 - Customer credit limit not found!",
                      "WARNING: SLS018 - Customer doesn't have balanced! Please finish any outstanding invoice first!"}, run.Messages)
    End Sub

    <Fact>
    Public Sub LineRefusedByTheCreditCheckIsNotKept()
        TestDb.Reset()
        Dim lines As Integer = -1
        Dim total As String
        Dim run = Ui.Start(Sub(r, search)
                               Dim entry = NewOrder(search)
                               FillHeader(entry)
                               ' Meanwhile another user's order takes most of the customer's limit.
                               TestDb.AddOrder("SO26110001", "C001", 480000000, soDate:="2026-11-20")
                               r.When("frmAddDetail", Sub(f)
                                                          ' No product is chosen by number, so the
                                                          ' double-click picks the first listed product.
                                                          CType(f, frmAddDetail).btnFind.PerformClick()
                                                          Ui.Raise(CType(f, frmAddDetail).dgvDetail, "OnDoubleClick")
                                                      End Sub)
                               r.When("frmAddEditDetail", Sub(f)
                                                              Dim line = CType(f, frmAddEditDetail)
                                                              FillLine(line, "100")
                                                              line.btnOK.PerformClick()
                                                              ' OK is pressed twice, and each press is expected to
                                                              ' give the same warning without adding the line.
                                                              ' Cancel then closes the dialog.
                                                              line.btnOK.PerformClick()
                                                              line.btnCancel.PerformClick()
                                                              CloseLookup(r)
                                                          End Sub)
                               entry.btnAdd.PerformClick()
                               lines = entry.GridDetail.Rows.Count
                               total = entry.TxtSumAmount.Text
                           End Sub)
        Assert.Equal(0, lines)
        ' The empty grid and zero total show the refused line left nothing behind.
        Assert.Equal("0.00", total)
        Assert.Equal({"WARNING: SLS018 - Customer doesn't have balanced! Please finish any outstanding invoice first!",
                      "WARNING: SLS018 - Customer doesn't have balanced! Please finish any outstanding invoice first!"}, run.Messages)
    End Sub

    <Fact>
    Public Sub LineDialogRefusesMissingDateOtherLocationAndBackDate()
        TestDb.Reset()
        Dim run = Ui.Start(Sub(r, search)
                               Dim entry = NewOrder(search)
                               FillHeader(entry)
                               ' A first line at location JKT is added, so the second line's
                               ' location can be checked against it.
                               AddLine(r, entry, "100001", "100")
                               r.When("frmAddDetail", Sub(f)
                                                          CType(f, frmAddDetail).btnFind.PerformClick()
                                                          Ui.Raise(CType(f, frmAddDetail).dgvDetail, "OnDoubleClick")
                                                      End Sub)
                               r.When("frmAddEditDetail", Sub(f)
                                                              Dim line = CType(f, frmAddEditDetail)
                                                              FillLine(line, "10")
                                                              ' Each rule is broken in turn in the same dialog,
                                                              ' and each OK or Enter is expected to warn in that
                                                              ' order.
                                                              line.mtbDeliveryDate.Text = ""
                                                              line.btnOK.PerformClick()
                                                              FillLine(line, "10")
                                                              ' SelectedValue is set here instead of typing, so no
                                                              ' Enter follows and the location check runs on OK.
                                                              line.cmbLocation.SelectedValue = "SBY"
                                                              line.btnOK.PerformClick()
                                                              line.mtbDeliveryDate.Text = Date.Today.AddDays(-3).ToString("dd'/'MM'/'yyyy")
                                                              ' The back date is confirmed with Enter. The check
                                                              ' fires there rather than on OK.
                                                              Ui.Enter(line.mtbDeliveryDate)
                                                              line.btnCancel.PerformClick()
                                                              CloseLookup(r)
                                                          End Sub)
                               entry.btnAdd.PerformClick()
                               ' Only the first line remains, so none of the refused inputs added
                               ' a row.
                               Assert.Equal(1, entry.GridDetail.Rows.Count)
                           End Sub)
        Assert.Equal({"WARNING: SLS002 - Delivery Date can't be null.",
                      "WARNING: SLS007 - You have Invalid Location, you already choose Location: JKT",
                      "WARNING: SLS004 - Delivery Date cannot input back date"}, run.Messages.Take(3))
    End Sub
End Class
