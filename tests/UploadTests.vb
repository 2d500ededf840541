''' <summary>Sales orders uploaded from an Excel workbook in the SO template, with the result window.</summary>
Public Class UploadTests
    ''' <summary>
    ''' These titles fill the first row. Workbook then overwrites cell A1 with its title argument,
    ''' which is how WrongWorkbookIsRefused gets a sheet the program rejects.
    ''' </summary>
    Private Shared ReadOnly HeaderTitles() As Object = {"Batch No", "Commercial", "Kanban", "SO Date", "Handling Class", "Customer", "Sales PIC",
        "Tax", "Facility", "Settle Term", "Currency", "PO No", "Delivery Tolerance", "Note"}
    Private Shared ReadOnly LineTitles() As Object = {"Batch No", "Seq No", "Delivery Place", "Product No", "Part No", "Part Name", "Location",
        "Plant", "Model", "Maker", "Mill", "Commodity", "Spec", "Coating", "Oiling", "Thick", "Width", "Length 1", "Length 2", "Qty", "Weight",
        "UOM", "Unit Price", "Amount", "Delivery Date", "Delivery Time", "Remark"}

    ''' <summary>
    ''' An omitted soDate is Nothing, which equals Date.MinValue, so the header takes today's date.
    ''' The custom format quotes the slashes so the current culture's date separator cannot replace
    ''' them.
    ''' </summary>
    Private Shared Function Header(ByVal batch As Integer, ByVal customer As String, Optional ByVal soDate As Date = Nothing) As Object()
        Return {batch, "Y", "Y", If(soDate = Nothing, Date.Today, soDate).ToString("dd'/'MM'/'yyyy"), "C", customer, "E0001", "T1", "F01", "N30", "IDR", "PO-XL-" & batch, 0, "Uploaded"}
    End Function

    ''' <summary>
    ''' Each line has 27 cells, one per LineTitles column. qty and weight are Object so that a test
    ''' can leave either one as empty text and give the other as a number.
    ''' </summary>
    Private Shared Function Line(ByVal batch As Integer, ByVal seq As Integer, ByVal product As String, ByVal qty As Object, ByVal weight As Object, ByVal uom As String, ByVal price As Double, ByVal amount As Double, Optional ByVal place As String = "CKR1") As Object()
        Return {batch, seq, place, product, "", "", "JKT", "JKT1", "", "", "", "", "", "", "", "", "", "", "", qty, weight, uom, price, amount, InTenDays, "08:00", ""}
    End Function

    ''' <summary>A workbook in the SO template: headers, the "Seq No" row, then lines.</summary>
    Private Shared Function Workbook(ByVal headers As IEnumerable(Of Object()), ByVal lines As IEnumerable(Of Object()), Optional ByVal title As String = "Batch No") As String
        ' A GUID in the name gives each workbook its own temp file, so two workbooks built in one
        ' test never overwrite each other.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "so-upload-" & Guid.NewGuid.ToString("N") & ".xlsx")
        Using book As New XLWorkbook
            Dim sheet = book.AddWorksheet("SO")
            Dim rows As New List(Of Object()) From {HeaderTitles}
            rows.AddRange(headers)
            rows.Add(LineTitles)
            rows.AddRange(lines)
            For r As Integer = 0 To rows.Count - 1
                For c As Integer = 0 To rows(r).Length - 1
                    ' Strings are written as text and everything else is converted with CDbl, so
                    ' batch and sequence numbers land as numbers. An empty string stays an empty
                    ' text cell.
                    If TypeOf rows(r)(c) Is String Then sheet.Cell(r + 1, c + 1).Value = CStr(rows(r)(c)) Else sheet.Cell(r + 1, c + 1).Value = CDbl(rows(r)(c))
                Next
            Next
            ' Written after the loop so that it replaces the "Batch No" title just set; with the
            ' default title the sheet is unchanged.
            sheet.Cell(1, 1).Value = title
            book.SaveAs(path)
        End Using
        Return path
    End Function

    ''' <summary>Upload on the search window: the workbook is picked and uploaded; the result rows are returned.</summary>
    Private Shared Function Upload(ByVal run As Ui, ByVal search As frmSearch, ByVal path As String) As List(Of String)
        ' The step is queued before the click because the parameter window is opened by it. Both
        ' the dialog's file name and the text box are set, as picking a file would set them.
        run.When("frmUploadParam", Sub(f)
                                       Dim param = CType(f, frmUploadParam)
                                       param.dlgOpenFile.FileName = path
                                       param.txtFileName.Text = IO.Path.GetFileName(path)
                                       param.btnUpload.PerformClick()
                                       ' If the upload leaves the parameter window open, it is
                                       ' closed here so that the click on the search window can
                                       ' return.
                                       If param.Visible Then param.Close()
                                   End Sub)
        search.BtnUpload.PerformClick()
        ' Looked up after the click returns. When no result window is open, as after a refused
        ' workbook, an empty list comes back.
        Dim result = Application.OpenForms.OfType(Of frmUploadError).SingleOrDefault
        If result Is Nothing Then Return New List(Of String)
        Return result.dgvError.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("colErrorMsg").Value)).ToList
    End Function

    ''' <summary>Running copies of the Excel stand-in.</summary>
    Private Shared Function ExcelProcesses() As Integer
        ' Counts the numeric /proc entries whose command line contains EXCEL.EXE. A process that
        ' ends between the listing and the read throws, and is then counted as absent.
        Return IO.Directory.GetDirectories("/proc").Where(Function(d) IO.Path.GetFileName(d).All(AddressOf Char.IsDigit)).Count(
            Function(d)
                Try
                    Return IO.File.ReadAllText(IO.Path.Combine(d, "cmdline")).Contains("EXCEL.EXE")
                Catch
                    Return False
                End Try
            End Function)
    End Function

    <Fact>
    Public Sub TwoOrdersAreUploadedWithTheirLines()
        TestDb.Reset()
        ' Order numbers are SO, then today's yyMM, then a four-digit running number, so after
        ' Reset the two uploaded orders are expected as 0001 and 0002.
        Dim prefix As String = "SO" & Date.Today.ToString("yyMM")
        Dim path = Workbook({Header(1, "C001"), Header(2, "C001")},
                            {Line(1, 1, "100001", 100, "", "SH", 265000, 26500000),
                             Line(1, 2, "100002", "", 2000, "KG", 12800, 25600000),
                             Line(2, 1, "100001", 10, "", "SH", 265000, 2650000)})
        ' Compared at the end to show that the upload leaves no extra Excel process behind.
        Dim excelBefore = ExcelProcesses()
        Dim rows As List(Of String) = Nothing
        Dim found As Integer
        Dim uploadUser As String = Nothing
        Dim run = Ui.Start(Sub(r, search)
                               ' Queued before Upload queues its own step. Both steps therefore
                               ' run on the same parameter window: this one reads the label and
                               ' leaves the window open for Upload's step.
                               r.When("frmUploadParam", Sub(f) uploadUser = CType(f, frmUploadParam).lblUsername.Text)
                               rows = Upload(r, search, path)
                               found = search.dgvSearch.Rows.Count
                           End Sub)
        Assert.Equal("SALES01 - Rina Wijaya", uploadUser)
        Assert.Equal("INFORMATION: SLS010 - Data has been added.", run.LastMessage)
        Assert.Equal({"[Header] Success insert data with SONo =" & prefix & "0001",
                      "[Detail] Success insert detail data with SONo =" & prefix & "0001 SeqNo :1",
                      "[Detail] Success insert detail data with SONo =" & prefix & "0001 SeqNo :2",
                      "[Header] Success insert data with SONo =" & prefix & "0002",
                      "[Detail] Success insert detail data with SONo =" & prefix & "0002 SeqNo :1"}, rows.Where(Function(t) t <> ""))
        Assert.Equal(2, found)
        ' Order 1's total is the sum of its two lines: 26,500,000 + 25,600,000 = 52,100,000.
        Assert.Equal(52100000D, CDec(TestDb.Value($"SELECT TotalAmount FROM SLS_Order WHERE SONo = '{prefix}0001'")))
        ' The sheet gives this line a quantity of 100 and an empty weight, so the stored 1869 is
        ' worked out by the program.
        Assert.Equal(1869D, CDec(TestDb.Value($"SELECT Weight FROM SLS_Order_Detail WHERE SONo = '{prefix}0001' AND SOSeqNo = 1")))
        Assert.Equal(1, TestDb.Query($"SELECT * FROM SLS_Order_Detail WHERE SONo = '{prefix}0002'").Rows.Count)
        Assert.Equal(excelBefore, ExcelProcesses())
    End Sub

    <Fact>
    Public Sub OrdersOfTwoMonthsKeepTheirOwnLines()
        TestDb.Reset()
        ' Subtracting today's day number lands on the last day of the previous month. Batches 2
        ' and 4 are therefore numbered under another yyMM, with running numbers that repeat those
        ' of batches 1 and 3.
        Dim lastMonth As Date = Date.Today.AddDays(-Date.Today.Day)
        Dim path = Workbook({Header(1, "C001"), Header(2, "C001", lastMonth), Header(3, "C001"), Header(4, "C001", lastMonth)},
                            {Line(1, 1, "100001", 1, "", "SH", 265000, 265000), Line(2, 1, "100001", 2, "", "SH", 265000, 530000),
                             Line(3, 1, "100001", 3, "", "SH", 265000, 795000), Line(4, 1, "100001", 4, "", "SH", 265000, 1060000)})
        Ui.Start(Sub(r, search) Upload(r, search, path))
        Dim orders = TestDb.Query("SELECT o.CustPONo, o.TotalAmount, d.Amount FROM SLS_Order o JOIN SLS_Order_Detail d ON d.SONo = o.SONo ORDER BY o.CustPONo")
        ' Each order's total equals its single line's amount, which shows that no line was
        ' attached to the other month's order with the same running number.
        Assert.Equal({"PO-XL-1 265000 265000", "PO-XL-2 530000 530000", "PO-XL-3 795000 795000", "PO-XL-4 1060000 1060000"},
                     orders.Rows.Cast(Of DataRow).Select(Function(o) $"{o(0)} {CDec(o(1)):0} {CDec(o(2)):0}"))
        Assert.Equal(4, TestDb.Query("SELECT * FROM SLS_Order_Detail").Rows.Count)
    End Sub

    <Fact>
    Public Sub CreditLimitCountsTheFilesEarlierOrdersAndEachCustomersOwnLimit()
        TestDb.Reset()
        ' Each order fits the limit of 500,000,000 alone; together they do not.
        Dim together = Workbook({Header(1, "C001"), Header(2, "C001")}, {Line(1, 1, "100001", 1000, "", "SH", 265000, 265000000), Line(2, 1, "100001", 1000, "", "SH", 265000, 265000000)})
        Dim noLimit = Workbook({Header(1, "C001"), Header(2, "C003")}, {Line(1, 1, "100001", 1, "", "SH", 265000, 265000), Line(2, 1, "100001", 1, "", "SH", 265000, 265000, place:="SBY1")})
        Dim togetherRows, noLimitRows As List(Of String)
        ' C003 has no credit limit during the run. The Finally block sets it back to 0 even if the
        ' run throws, so later tests find the customer as before.
        TestDb.Exec("UPDATE MST_Customer SET CreditLimit = NULL WHERE CustomerCode = 'C003'")
        Try
            Ui.Start(Sub(r, search)
                         togetherRows = Upload(r, search, together)
                         noLimitRows = Upload(r, search, noLimit)
                     End Sub)
        Finally
            TestDb.Exec("UPDATE MST_Customer SET CreditLimit = 0 WHERE CustomerCode = 'C003'")
        End Try
        Assert.Contains(" [Upload data failed] Balance Creadit Limit Customer already Exceed.", togetherRows)
        Assert.Contains(" [Upload data failed] Customer code: C003 does not have Credit Limit.", noLimitRows)
        ' Neither file stores any order, so a failure in one batch also drops the batches before
        ' it, including the order that fit its limit.
        Assert.Equal(0, TestDb.Query("SELECT * FROM SLS_Order").Rows.Count)
    End Sub

    <Fact>
    Public Sub WrongWorkbookIsRefused()
        TestDb.Reset()
        ' Only the title in cell A1 differs from a good workbook, so the refusal comes from the
        ' template check alone.
        Dim path = Workbook({Header(1, "C001")}, {Line(1, 1, "100001", 100, "", "SH", 265000, 26500000)}, title:="Customer list")
        Dim run = Ui.Start(Sub(r, search) Upload(r, search, path))
        Assert.Equal("WARNING: SLS007 - The selected Excel file is wrong, different with your selected format (SO Template)", run.LastMessage)
        Assert.Equal(0, TestDb.Query("SELECT * FROM SLS_Order").Rows.Count)
    End Sub

    <Fact>
    Public Sub UnknownCustomerOrProductStoresNothing()
        ' The second header's customer is unknown, so the first order is not stored either.
        TestDb.Reset()
        ' Batch 1 is valid on its own; only batch 2's customer is unknown.
        Dim badCustomer = Workbook({Header(1, "C001"), Header(2, "C999")}, {Line(1, 1, "100001", 100, "", "SH", 265000, 26500000), Line(2, 1, "100001", 10, "", "SH", 265000, 2650000)})
        ' The product number is not in the master table, so the file's only order is refused.
        Dim badProduct = Workbook({Header(1, "C001")}, {Line(1, 1, "999999", 100, "", "SH", 265000, 26500000)})
        Dim customerRows, productRows As List(Of String)
        Ui.Start(Sub(r, search)
                     customerRows = Upload(r, search, badCustomer)
                     productRows = Upload(r, search, badProduct)
                 End Sub)
        Assert.Contains(" [Upload data failed] Customer Code : C999 Not Exist at Master Table", customerRows)
        Assert.Contains(" [Upload data failed] Product No : 999999 Not Exist  at Master Table", productRows)
        Assert.Equal(0, TestDb.Query("SELECT * FROM SLS_Order").Rows.Count)
    End Sub
End Class
