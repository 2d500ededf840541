''' <summary>The tests' own access to the database behind the SQL Server stand-in.</summary>
Public Module TestDb
    Public ReadOnly ConnectionString As String = "Server=" & Ui.Server & ";initial Catalog=" & Ui.Database & ";User ID=sa;Password=sa"

    ''' <summary>Empties what the program and the tests write, so each test starts from the seed.</summary>
    Public Sub Reset()
        Exec("DELETE FROM SLS_Order_Detail; DELETE FROM SLS_Order; DELETE FROM SLS_Scrap_Detail; DELETE FROM SLS_Scrap; " &
             "DELETE FROM SLS_Schedule_Detail; DELETE FROM SLS_Schedule_Product; DELETE FROM INV_Product_Stock; DELETE FROM DLV_LR_Detail; " &
             "DELETE FROM SYS_LogUser_Detail; DELETE FROM SYS_Image; DELETE FROM SYS_Freeze_Period WHERE StartTimestamp > '2026-01-01'")
    End Sub

    Public Sub Exec(ByVal sql As String)
        Using conn As New SqlConnection(ConnectionString), cmd As New SqlCommand(sql, conn)
            conn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Function Query(ByVal sql As String) As DataTable
        Dim table As New DataTable
        Using adapter As New SqlDataAdapter(sql, ConnectionString)
            adapter.Fill(table)
        End Using
        Return table
    End Function

    ''' <summary>The first column of the first row, or Nothing.</summary>
    Public Function Value(ByVal sql As String) As Object
        Dim table As DataTable = Query(sql)
        Return If(table.Rows.Count = 0, Nothing, table.Rows(0)(0))
    End Function

    ''' <summary>Open client connections to the SQL Server stand-in, from this machine's TCP table (port 1433 is 0599).</summary>
    Public Function ServerConnections() As Integer
        Return IO.File.ReadAllLines("/proc/net/tcp").Skip(1).Select(Function(l) l.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)).Count(Function(f) f(2).EndsWith(":0599") AndAlso f(3) = "01")
    End Function

    ''' <summary>
    ''' An order of the customer with one line, written straight into the tables, for the screens that
    ''' read orders.
    ''' </summary>
    Public Sub AddOrder(ByVal soNo As String, ByVal customer As String, ByVal totalAmount As Decimal, Optional ByVal status As String = "Y", Optional ByVal soDate As String = "2026-12-01", Optional ByVal location As String = "JKT")
        Exec("INSERT INTO SLS_Order (SONo, CommercialFlag, KanbanFlag, SODate, SOStatus, HandlingClassCode, SalesPIC, TaxCode, FacilityCode, CustomerCode, " &
             "SettleTermCode, CurrencyCode, CustPONo, DeliveryTolerance, CreditLimit, BalanceCL, BalanceCLPercent, TotalQty, TotalWeight, TotalAmount, Status, EntUserID) " &
             $"VALUES ('{soNo}', 'C', 'K', '{soDate}', 'O', 'C', 'E0001', 'T1', 'F01', '{customer}', 'N30', 'IDR', 'PO-{soNo}', 0, 500000000, 0, 0, 10, 186.86, {totalAmount}, '{status}', 'SALES01'); " &
             "INSERT INTO SLS_Order_Detail (SONo, SOSeqNo, ProductNo, DeliveryDate, DeliveryTime, DeliveryPlace, LocationCode, PlantCode, MakerCode, MillCode, " &
             "CommodityCode, SpecificationCode, Oiling, Thick, Width, Length1, Qty, QtyPerPack, Weight, WeightPerSheet, UOMCode, CurrencyCode, Price, Amount, " &
             "SOStatus, Status, EntUserID) " &
             $"VALUES ('{soNo}', 1, '100001', '2026-12-20', '08:00', 'CKR1', '{location}', '{location}1', 'KS', 'K1', 'CR', 'SPCC', 'O', 0.8, 1219, 2438, 10, 50, 186.86, 18.686, 'SH', 'IDR', {totalAmount / 10}, {totalAmount}, 'O', '{status}', 'SALES01')")
    End Sub
End Module
