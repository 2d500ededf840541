''' <summary>Order lines: product lookup, the line dialog, copy and remove, and the checks around them.</summary>
Public Class LineTests

    <Fact>
    Public Sub LineIsFoundPricedAndAddedWithTotalsAndBalance()
        TestDb.Reset()
        Dim found As List(Of String)
        Dim product, amount, header, total, balance, percent As String
        Ui.Start(Sub(run, search)
                     Dim entry = NewOrder(search)
                     FillHeader(entry)
                     run.When("frmAddDetail", Sub(f)
                                                  Dim lookup = CType(f, frmAddDetail)
                                                  lookup.btnFind.PerformClick()
                                                  found = lookup.dgvDetail.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("colProductNo").Value)).ToList
                                                  Ui.Raise(lookup.dgvDetail, "OnDoubleClick")
                                              End Sub)
                     run.When("frmAddEditDetail", Sub(f)
                                                      FillLine(CType(f, frmAddEditDetail), "100")
                                                      CType(f, frmAddEditDetail).btnOK.PerformClick()
                                                      CloseLookup(run)
                                                  End Sub)
                     entry.btnAdd.PerformClick()
                     product = Cell(entry, 0, "colProductNo")
                     amount = Cell(entry, 0, "colAmount")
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
        Assert.Equal("473,500,000.00", balance)
        Assert.Equal("94.7", percent)
    End Sub
End Class
