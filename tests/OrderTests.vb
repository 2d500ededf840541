''' <summary>Orders: save a new order, open, edit and save, delete, and what blocks them.</summary>
Public Class OrderTests

    <Fact>
    Public Sub NewOrderWithTwoLinesIsSavedUnderTheNextNumber()
        TestDb.Reset()
        Dim prefix As String = "SO" & Date.Today.ToString("yyMM")
        ' A seeded order numbered 0007 in the current year-month prefix makes the next run number
        ' 0008.
        TestDb.AddOrder(prefix & "0007", "C002", 1000, soDate:=Date.Today.ToString("yyyy-MM-dd"))
        Dim drawing As String = IO.Path.GetTempFileName()
        ' The drawing is a temporary file with known bytes. The save is expected to store them in
        ' SYS_Image under the file's path.
        IO.File.WriteAllBytes(drawing, {1, 2, 3, 200})
        Dim runNo As String = Nothing
        Dim lines As Integer
        Dim saveOn As Boolean = True
        Dim connectionsBefore, connectionsAfter As Integer
        Dim run = Ui.Start(Sub(r, search)
                               Dim entry = NewOrder(search)
                               FillHeader(entry)
                               AddLine(r, entry, "100001", "100", Sub(line) line.txtInspectionDrawing.Text = drawing)
                               AddLine(r, entry, "100002", "1", Sub(line)
                                                                    ' Setting the weight and recommitting the UOM
                                                                    ' recalculates the second line's amount. The stored
                                                                    ' 25,600,000 comes from that recalculation.
                                                                    Type(line.txtWeight, "2000")
                                                                    Ui.Raise(line.cmbUom, "OnSelectionChangeCommitted")
                                                                End Sub)
                               ' The server connections are counted around the save, so a
                               ' connection the save leaves open shows up as a difference.
                               connectionsBefore = TestDb.ServerConnections()
                               entry.btnSave.PerformClick()
                               connectionsAfter = TestDb.ServerConnections()
                               runNo = entry.TxtSORunNo.Text
                               lines = entry.GridDetail.Rows.Count
                               saveOn = entry.btnSave.Enabled
                           End Sub)
        Assert.Equal("INFORMATION: SLS010 - Data has been added.", run.LastMessage)
        Assert.Equal("0008", runNo)
        Assert.Equal(2, lines)
        ' After a successful save, Save is disabled.
        Assert.False(saveOn)
        ' The save's trial run gives its connection back to the pool.
        Assert.Equal(connectionsBefore, connectionsAfter)
        Dim header = TestDb.Query($"SELECT * FROM SLS_Order WHERE SONo = '{prefix}0008'").Rows(0)
        Assert.Equal("C001", header("CustomerCode"))
        ' The header total is the sum of the two line amounts: 26,500,000 + 25,600,000 =
        ' 52,100,000.
        Assert.Equal(52100000D, CDec(header("TotalAmount")))
        Assert.Equal("Y", header("Status"))
        Dim detail = TestDb.Query($"SELECT SOSeqNo, Amount, SOStatus, InspDrawing FROM SLS_Order_Detail WHERE SONo = '{prefix}0008' ORDER BY SOSeqNo")
        Assert.Equal({26500000D, 25600000D}, detail.Rows.Cast(Of DataRow).Select(Function(d) CDec(d("Amount"))))
        ' The lines are saved with status O, while the header is saved with Y.
        Assert.All(detail.Rows.Cast(Of DataRow), Sub(d) Assert.Equal("O", d("SOStatus")))
        Assert.Equal(drawing, detail.Rows(0)("InspDrawing"))
        Assert.Equal(New Byte() {1, 2, 3, 200}, TestDb.Value($"SELECT Image FROM SYS_Image WHERE ProgramID = 'SL01SlsOrd' AND UploadPath = '{drawing}'"))
    End Sub

    <Fact>
    Public Sub OpenedOrderIsEditedAndSavedWithANewTimestamp()
        TestDb.Reset()
        TestDb.AddOrder("SO26120001", "C001", 50000000)
        ' The coating code is set on the stored line so the edit can be checked to keep a field
        ' the dialog doesn't touch.
        TestDb.Exec("UPDATE SLS_Order_Detail SET CoatingCode = 'Z12'")
        ' The timestamp is read before the UI opens the order, so any write by the edit will
        ' differ from it.
        Dim before = TestDb.Value("SELECT Timestamp FROM SLS_Order WHERE SONo = 'SO26120001'")
        Dim customer, runNo, balance, created, lineQty As String
        Dim readOnlyNote As Boolean
        Dim run = Ui.Start(Sub(r, search)
                               Dim entry = OpenOrder(search, "SO26120001")
                               customer = entry.CbCustomer.Text
                               runNo = entry.TxtSORunNo.Text
                               balance = entry.TxtBalanceCL.Text
                               created = entry.TxtCreatedUser.Text
                               ' The note is read-only when an order is opened and becomes
                               ' editable only after Edit.
                               readOnlyNote = entry.TxtNote.ReadOnly
                               entry.btnEdit.PerformClick()
                               entry.TxtNote.Text = "Deliver in two trucks"
                               r.When("frmAddEditDetail", Sub(f)
                                                              Dim line = CType(f, frmAddEditDetail)
                                                              Type(line.txtQty, "20")
                                                              Ui.Raise(line.cmbUom, "OnSelectionChangeCommitted")
                                                              line.btnOK.PerformClick()
                                                          End Sub)
                               ' A double-click on the detail grid opens the line dialog for the
                               ' current row. The handler queued just before serves it.
                               Ui.Raise(entry.GridDetail, "OnDoubleClick")
                               entry.btnSave.PerformClick()
                               lineQty = Cell(entry, 0, "colQty")
                           End Sub)
        Assert.Equal("C001 - PT Astra Otoparts", customer)
        Assert.Equal("0001", runNo)
        ' 500,000,000 limit − 50,000,000 of this order = 450,000,000.
        Assert.Equal("450,000,000.00", balance)
        Assert.Equal("SALES01", created)
        Assert.True(readOnlyNote)
        Assert.Equal("INFORMATION: SLS011 - Data has been updated.", run.LastMessage)
        Assert.Equal("20", lineQty)
        Assert.Equal("Deliver in two trucks", TestDb.Value("SELECT Note FROM SLS_Order WHERE SONo = 'SO26120001'"))
        ' 20 × 265,000 = 5,300,000, so the amount is recalculated from the new quantity at the
        ' same price.
        Assert.Equal(5300000D, CDec(TestDb.Value("SELECT Amount FROM SLS_Order_Detail WHERE SONo = 'SO26120001'")))
        Assert.Equal("Z12", TestDb.Value("SELECT CoatingCode FROM SLS_Order_Detail WHERE SONo = 'SO26120001'"))
        Assert.NotEqual(before, TestDb.Value("SELECT Timestamp FROM SLS_Order WHERE SONo = 'SO26120001'"))
    End Sub

    <Fact>
    Public Sub SearchWindowLeavesAnUnsavedEditAlone()
        TestDb.Reset()
        TestDb.AddOrder("SO26120001", "C001", 50000000)
        Dim run = Ui.Start(Sub(r, search)
                               Dim entry = OpenOrder(search, "SO26120001")
                               entry.btnEdit.PerformClick()
                               entry.TxtNote.Text = "Edited"
                               ' New and a double-click on the search grid are each refused with
                               ' SLS008 while the edit is unsaved. The later Save then stores the
                               ' edit.
                               search.btnNew.PerformClick()
                               Ui.Raise(search.dgvSearch, "OnDoubleClick")
                               entry.btnSave.PerformClick()
                           End Sub)
        Assert.Equal({"WARNING: SLS008 - Please Save or Cancel first!", "WARNING: SLS008 - Please Save or Cancel first!",
                      "INFORMATION: SLS011 - Data has been updated."}, run.Messages)
        ' There is one order, so the unfiltered query reads its note.
        Assert.Equal("Edited", TestDb.Value("SELECT Note FROM SLS_Order"))
    End Sub

    <Fact>
    Public Sub ChangeByAnotherUserRefusesTheSave()
        TestDb.Reset()
        ' A database that has seen some updates: the row versions end in bytes above 0x7F.
        TestDb.Exec("SELECT setval('dbo.rowversion_seq', 200)")
        TestDb.AddOrder("SO26120001", "C001", 50000000)
        Dim run = Ui.Start(Sub(r, search)
                               Dim entry = OpenOrder(search, "SO26120001")
                               entry.btnEdit.PerformClick()
                               entry.TxtNote.Text = "Mine"
                               ' Another user's write after the order was opened changes its row
                               ' version, so the save is expected to be refused.
                               TestDb.Exec("UPDATE SLS_Order SET Note = 'Theirs' WHERE SONo = 'SO26120001'")
                               entry.btnSave.PerformClick()
                           End Sub)
        Assert.Equal("WARNING: SLS013 - The data has been changed by another user", run.LastMessage)
        ' The other user's note stays, so the refused save wrote nothing.
        Assert.Equal("Theirs", TestDb.Value("SELECT Note FROM SLS_Order WHERE SONo = 'SO26120001'"))
    End Sub

    <Fact>
    Public Sub DeleteAfterYesDeactivatesOrderAndLines()
        TestDb.Reset()
        TestDb.AddOrder("SO26120001", "C001", 50000000)
        Dim run = Ui.Start(Sub(r, search)
                               Dim entry = OpenOrder(search, "SO26120001")
                               entry.btnDelete.PerformClick()
                           End Sub)
        ' The question message comes before the deletion, so deletion follows the confirmation.
        Assert.Equal({"QUESTION: SLS023 - Are you sure want to delete this record ?", "INFORMATION: SLS012 - Data has been deleted"}, run.Messages)
        ' Delete sets Status to N on the header and the line instead of removing the rows. The row
        ' is still found.
        Assert.Equal("N", TestDb.Value("SELECT Status FROM SLS_Order WHERE SONo = 'SO26120001'"))
        Assert.Equal("N", TestDb.Value("SELECT Status FROM SLS_Order_Detail WHERE SONo = 'SO26120001'"))
    End Sub

    <Fact>
    Public Sub FreezeAndSecuredDatesBlock()
        TestDb.Reset()
        TestDb.AddOrder("SO26120001", "C001", 50000000)
        Dim panelsOn As Boolean = True
        Dim run = Ui.Start(Sub(r, search)
                               Dim entry = NewOrder(search)
                               FillHeader(entry)
                               entry.TxtSODate.Text = "15/03/2025"
                               entry.btnSave.PerformClick()
                               ' Each entry screen is disposed before the next opens, because
                               ' NewOrder and OpenOrder take the Single open frmEntry and would
                               ' fail with two.
                               entry.Dispose()
                               entry = OpenOrder(search, "SO26120001")
                               ' The freeze period spans the current time, so both the delete and
                               ' the later new entry fall inside it.
                               TestDb.Exec("INSERT INTO SYS_Freeze_Period VALUES (GETDATE() - interval '1 hour', GETDATE() + interval '1 hour')")
                               entry.btnDelete.PerformClick()
                               entry.Dispose()
                               entry = NewOrder(search)
                               ' Or combines the three states, so panelsOn is False only if all
                               ' three panels are disabled.
                               panelsOn = entry.pnlBtn.Enabled Or entry.pnlHeader.Enabled Or entry.pnlEntry.Enabled
                           End Sub)
        Assert.Contains("WARNING: SLS005 - Date cannot used during secure date period!", run.Messages)
        Assert.False(panelsOn)
        Assert.Equal("WARNING: SLS014 - Data cannot be changed during the freeze period!", run.LastMessage)
        ' The only row is the seeded order, so the back-dated new order wasn't saved.
        Assert.Equal(1, TestDb.Query("SELECT * FROM SLS_Order").Rows.Count)
        ' The seeded order is still active, so the delete during the freeze didn't run.
        Assert.Equal("Y", TestDb.Value("SELECT Status FROM SLS_Order WHERE SONo = 'SO26120001'"))
    End Sub

    <Fact>
    Public Sub OrderAtLoadingRequestWarnsAndCannotBeDeleted()
        TestDb.Reset()
        TestDb.AddOrder("SO26120001", "C001", 50000000)
        TestDb.Exec("UPDATE SLS_Order SET KanbanFlag = 'N'; INSERT INTO DLV_LR_Detail VALUES ('LR1', 1, 'SO26120001', 1, 'Y')")
        Dim deleteOn As Boolean = True
        Dim run = Ui.Start(Sub(r, search)
                               ' The non-Kanban filter is chosen before OpenOrder searches, so the
                               ' order is in the grid.
                               search.RbNonKanban.Checked = True
                               Dim entry = OpenOrder(search, "SO26120001")
                               deleteOn = entry.btnDelete.Enabled
                           End Sub)
        Assert.Equal("WARNING: SLS016 - Sales Order already at loading request.", run.LastMessage)
        Assert.False(deleteOn)
    End Sub

    <Fact>
    Public Sub StockPackingWithoutAWorkOrderIsNotProduction()
        TestDb.Reset()
        TestDb.AddOrder("SO26120001", "C001", 50000000)
        ' The schedule links the order's line to packing PK1, which has a stock record.
        TestDb.Exec("UPDATE SLS_Order SET KanbanFlag = 'N'; INSERT INTO SLS_Schedule_Detail VALUES ('DS1', 1, 'SO26120001', 1, 'Y'); " &
                    "INSERT INTO SLS_Schedule_Product VALUES ('DS1', 1, 'PK1'); INSERT INTO INV_Product_Stock VALUES ('PK1', '')")
        Dim deleteOn As Boolean
        Dim run = Ui.Start(Sub(r, search)
                               search.RbNonKanban.Checked = True
                               deleteOn = OpenOrder(search, "SO26120001").btnDelete.Enabled
                           End Sub)
        ' Unlike the loading-request case, opening this order gives no warning and leaves Delete
        ' enabled.
        Assert.Empty(run.Messages)
        Assert.True(deleteOn)
    End Sub
End Class
