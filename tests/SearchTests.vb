''' <summary>The search window: filters, credit balance, rights and date checks.</summary>
Public Class SearchTests

    ''' <summary>
    ''' Four orders for two customers plus one active scrap record. The third order has status N,
    ''' which the Active filter and the non-admin view leave out but an admin's unfiltered search
    ''' keeps.
    ''' </summary>
    Private Shared Sub AddOrders()
        TestDb.Reset()
        TestDb.AddOrder("SO26120001", "C001", 50000000, soDate:="2026-12-01")
        TestDb.AddOrder("SO26120002", "C001", 25000000, soDate:="2026-12-05")
        TestDb.AddOrder("SO26120003", "C001", 40000000, status:="N", soDate:="2026-12-06")
        TestDb.AddOrder("SO26110001", "C002", 20000, soDate:="2026-11-20")
        TestDb.Exec("INSERT INTO SLS_Scrap (SONo, CustomerCode, TotalAmount, Status) VALUES ('SC26120001', 'C001', 10000000, 'Y')")
    End Sub

    ''' <summary>
    ''' Takes a fresh list of the grid's rows for LINQ queries. It is called again after each search
    ''' because each search refills the grid.
    ''' </summary>
    Private Shared Function Rows(ByVal search As frmSearch) As List(Of DataGridViewRow)
        Return search.dgvSearch.Rows.Cast(Of DataGridViewRow).ToList
    End Function

    <Fact>
    Public Sub SearchFindsOrdersWithTheirCreditBalance()
        AddOrders()
        ' Only the November order gets a stored credit limit of zero, giving the case where there
        ' is no limit to take a percentage of.
        TestDb.Exec("UPDATE SLS_Order SET CreditLimit = 0 WHERE SONo = 'SO26110001'")
        Dim all, byCustomer, byDate As List(Of String)
        Dim balance, percent, noLimitPercent As String
        Ui.Start(Sub(u, search)
                     search.btnSearch.PerformClick()
                     all = Rows(search).Select(Function(r) CStr(r.Cells("colSONo").Value)).ToList
                     Dim first = Rows(search).First(Function(r) r.Cells("colSONo").Value = "SO26120001")
                     balance = first.Cells("colBalanceCL").Value
                     percent = first.Cells("colPercent").Value
                     noLimitPercent = Rows(search).First(Function(r) r.Cells("colSONo").Value = "SO26110001").Cells("colPercent").Value

                     search.CbCustomer.Text = "C002 - PT Denso Indonesia"
                     search.btnSearch.PerformClick()
                     byCustomer = Rows(search).Select(Function(r) CStr(r.Cells("colSONo").Value)).ToList

                     search.CbCustomer.Text = ""
                     ' Dates are typed day first into the masked boxes. From 02/12 to 31/12 leaves
                     ' out the order of 1 December and the November one, and Active then drops
                     ' SO26120003 with status N, so only SO26120002 remains.
                     search.TxtSODateFrom.Text = "02/12/2026"
                     search.TxtSODateTo.Text = "31/12/2026"
                     search.CbStatus.Text = "Active"
                     search.btnSearch.PerformClick()
                     byDate = Rows(search).Select(Function(r) CStr(r.Cells("colSONo").Value)).ToList
                 End Sub)
        Assert.Equal({"SO26110001", "SO26120001", "SO26120002", "SO26120003"}, all)
        ' 500,000,000 less the other active order (25,000,000), the scrap (10,000,000) and this order.
        Assert.Equal("415,000,000.00", balance)
        ' Traced from the balance: 415,000,000 / 500,000,000 × 100 = 83.00. The balance leaves out
        ' SO26120003 because its status is N, so only 25,000,000, the 10,000,000 scrap and this
        ' order's 50,000,000 are subtracted.
        Assert.Equal("83.00", percent)
        ' An order stored without a credit limit shows no percentage left.
        Assert.Equal("0.00", noLimitPercent)
        Assert.Equal({"SO26110001"}, byCustomer)
        Assert.Equal({"SO26120002"}, byDate)
    End Sub

    <Fact>
    Public Sub NonAdminSeesActiveOrdersAndNothingFoundIsSaid()
        AddOrders()
        Dim found As List(Of String)
        Dim statusShown As Boolean
        ' The flags "N Y Y Y Y N" drop only the admin right. The search then hides status N orders
        ' and the status column, and the second search, on a number that matches nothing, ends
        ' with the SLS009 message.
        Dim run = Ui.Start(Sub(u, search)
                               search.btnSearch.PerformClick()
                               found = Rows(search).Select(Function(r) CStr(r.Cells("colSONo").Value)).ToList
                               statusShown = search.dgvSearch.Columns("colStatus").Visible
                               search.TxtSONo.Text = "SO2599"
                               search.btnSearch.PerformClick()
                           End Sub, Ui.Args(flags:="N Y Y Y Y N"))
        Assert.Equal({"SO26110001", "SO26120001", "SO26120002"}, found)
        Assert.False(statusShown)
        Assert.Equal("INFORMATION: SLS009 - Data Not found.", run.LastMessage)
    End Sub

    <Fact>
    Public Sub ButtonsFollowTheRights()
        Dim searchOn, newOn As Boolean
        ' The flags "Y N N Y Y N" remove the read and add rights, so both buttons start disabled.
        ' The second run below drops every right but sets the super-user flag.
        Ui.Start(Sub(u, search)
                     searchOn = search.btnSearch.Enabled
                     newOn = search.btnNew.Enabled
                 End Sub, Ui.Args(flags:="Y N N Y Y N"))
        Assert.False(searchOn)
        Assert.False(newOn)
        ' The super-user may search and add without the read and add rights.
        Ui.Start(Sub(u, search)
                     searchOn = search.btnSearch.Enabled
                     newOn = search.btnNew.Enabled
                 End Sub, Ui.Args(flags:="Y N N N N Y"))
        Assert.True(searchOn)
        Assert.True(newOn)
    End Sub

    <Fact>
    Public Sub DateFiltersRefuseWrongAndSecuredDates()
        Dim wrong, secured, open As Boolean
        Dim run = Ui.Start(Sub(u, search)
                               ' Three dates are checked in turn. 32/12 is not a date; the March
                               ' date falls in a secure date period, as the SLS005 message shows;
                               ' the July date passes both checks.
                               search.TxtSODateFrom.Text = "32/12/2026"
                               wrong = validateDateFormat(search.TxtSODateFrom, "SO Date From")
                               search.TxtSODateFrom.Text = "15/03/2025"
                               secured = validateDateFormat(search.TxtSODateFrom, "SO Date From")
                               search.TxtSODateFrom.Text = "15/07/2025"
                               open = validateDateFormat(search.TxtSODateFrom, "SO Date From")
                           End Sub)
        Assert.False(wrong)
        Assert.False(secured)
        Assert.True(open)
        ' Each refused date adds one warning, in the order the checks ran, and the accepted date
        ' adds none.
        Assert.Equal({"WARNING: SLS003 - SO Date From: Input date wrong", "WARNING: SLS005 - Date cannot used during secure date period!"}, run.Messages)
    End Sub
End Class
