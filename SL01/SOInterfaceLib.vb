''' <summary>
''' Sales-order reads, the SQL text of order writes, and the upload checks. The members that return
''' SQL text are run by their callers (alone or in a batch), so values go into that text as literals
''' with quotes doubled; every other query takes its values as parameters.
''' </summary>
Public Class SOInterfaceLib
    ''' <summary>
    ''' Each instance holds its own DataAccessLayer, but that class keeps its connection string in a
    ''' Shared field, so every query here works only once the connection string has been set
    ''' elsewhere.
    ''' </summary>
    Private ReadOnly dal As New DataAccessLayer

    ''' <summary>"UserID - FullName", or the ID alone when the user is unknown.</summary>
    Public Function getUsername(ByVal userID As String) As String
        ' GetDataTable reports a failed query itself and returns an empty table, so a database
        ' error also ends in the bare userID being returned.
        Dim dt As DataTable = dal.GetDataTable("SELECT FullName FROM SYS_User WHERE UserID = @p0", userID)
        If dt.Rows.Count = 0 Then Return userID
        ' Trim drops padding that fixed-width columns may carry, so "U01" with name "Ann  " gives
        ' "U01 - Ann".
        Return userID & " - " & dt.Rows(0)("FullName").ToString.Trim
    End Function

    Public Function getUserLocationCode(ByVal userID As String) As String
        ' No matching user, or a failed query (an empty table either way), gives "". A NULL
        ' LocationCode also gives "", because DBNull.ToString is empty.
        Dim dt As DataTable = dal.GetDataTable("SELECT LocationCode FROM SYS_User WHERE UserID = @p0", userID)
        If dt.Rows.Count = 0 Then Return ""
        Return dt.Rows(0)("LocationCode").ToString.Trim
    End Function

    ''' <summary>
    ''' The search: one row per order with its names, the first delivery date of its active lines, and
    ''' credit limit and total (0 when empty). Empty filters are left out. soStatus and status are the
    ''' texts the combos show ("O - Open", "Active"); non-admins only see active orders.
    ''' </summary>
    Public Function SOMainSearch(ByVal classType As String, ByVal deliveryType As String, ByVal soNo As String, ByVal soDateFrom As String, ByVal soDateTo As String, ByVal soStatus As String, ByVal customerCode As String, ByVal deliveryDateFrom As String, ByVal deliveryDateTo As String, ByVal status As String, ByVal adminStatus As String) As String
        ' The derived table d holds, per order, the earliest DeliveryDate of its active lines.
        ' Because it is LEFT JOINed, an order with no active lines still appears, with
        ' DeliveryDate NULL. The text is only built and returned here. Filter values go in through
        ' Lit as quoted literals, and "WHERE 1 = 1" lets every filter below start with " AND".
        Dim sql As String = "SELECT h.SONo, h.SODate, d.DeliveryDate, h.SOStatus, h.HandlingClassCode, hc.HandlingClassName, h.SalesPIC, e.EmployeeName, " &
            "h.TaxCode, t.TaxName, h.FacilityCode, f.FacilityName, h.CustomerCode, c.CustomerName, c.Contact AS ContactName, h.SettleTermCode, " &
            "s.SettleTermName, h.CurrencyCode, cu.CurrencyName, h.CustPONo, h.DeliveryTolerance, COALESCE(h.CreditLimit, 0) AS CreditLimit, " &
            "COALESCE(h.TotalAmount, 0) AS TotalAmount, h.Status " &
            "FROM SLS_Order h " &
            "LEFT JOIN (SELECT SONo, MIN(DeliveryDate) AS DeliveryDate FROM SLS_Order_Detail WHERE Status = 'Y' GROUP BY SONo) d ON d.SONo = h.SONo " &
            "LEFT JOIN MST_Handling_Class hc ON hc.HandlingClassCode = h.HandlingClassCode " &
            "LEFT JOIN MST_Employee e ON e.EmployeeCode = h.SalesPIC " &
            "LEFT JOIN MST_Tax t ON t.TaxCode = h.TaxCode " &
            "LEFT JOIN MST_Facility f ON f.FacilityCode = h.FacilityCode " &
            "LEFT JOIN MST_Customer c ON c.CustomerCode = h.CustomerCode " &
            "LEFT JOIN MST_Settlement_Condition s ON s.SettleTermCode = h.SettleTermCode " &
            "LEFT JOIN MST_Currency cu ON cu.CurrencyCode = h.CurrencyCode " &
            "WHERE 1 = 1"
        ' Each filter is added only for non-empty text, so Lit's NULL result for empty text never
        ' reaches this WHERE clause.
        If classType <> "" Then sql &= " AND h.CommercialFlag = " & Lit(classType)
        If deliveryType <> "" Then sql &= " AND h.KanbanFlag = " & Lit(deliveryType)
        ' The trailing % makes this a prefix match: "SO2405" finds every order numbered SO2405….
        If soNo <> "" Then sql &= " AND h.SONo LIKE " & Lit(soNo & "%")
        If soDateFrom <> "" Then sql &= " AND h.SODate >= " & Lit(soDateFrom)
        If soDateTo <> "" Then sql &= " AND h.SODate <= " & Lit(soDateTo)
        ' The combo text is cut at its first hyphen and trimmed, so "O - Open" filters on 'O' and
        ' "C - Close" on 'C'.
        If soStatus <> "" Then sql &= " AND h.SOStatus = " & Lit(soStatus.Split("-"c)(0).Trim)
        If customerCode <> "" Then sql &= " AND h.CustomerCode = " & Lit(customerCode)
        ' Delivery dates are checked against all active lines through EXISTS. An order matches
        ' when any one of its lines is in range, so the DeliveryDate column shown (the earliest
        ' line) can lie outside the range.
        If deliveryDateFrom <> "" Or deliveryDateTo <> "" Then
            sql &= " AND EXISTS (SELECT 1 FROM SLS_Order_Detail x WHERE x.SONo = h.SONo AND x.Status = 'Y'"
            If deliveryDateFrom <> "" Then sql &= " AND x.DeliveryDate >= " & Lit(deliveryDateFrom)
            If deliveryDateTo <> "" Then sql &= " AND x.DeliveryDate <= " & Lit(deliveryDateTo)
            sql &= ")"
        End If
        ' Any adminStatus other than "Y" forces active orders only, and the status filter is then
        ' ignored. For admins, "Active" maps to 'Y' and any other non-empty text maps to 'N'.
        If adminStatus <> "Y" Then
            sql &= " AND h.Status = 'Y'"
        ElseIf status <> "" Then
            sql &= " AND h.Status = " & Lit(If(status = "Active", "Y", "N"))
        End If
        Return sql & " ORDER BY h.SONo"
    End Function

    ''' <summary>
    ''' Inserts an order header under the next SO number, "SO" + yy + MM + a 4-digit run (the highest
    ''' run of that year and month plus one), then selects that number as SONumber. Run again after a
    ''' rolled-back trial it gives the same number. Empty texts and thousands separators are handled as
    ''' the entry screen passes them.
    ''' </summary>
    Public Function SaveSO(ByVal commercialFlag As Object, ByVal kanbanFlag As Object, ByVal soYear As Object, ByVal soMonth As Object, ByVal soDate As Object, ByVal soStatus As Object, ByVal handlingClassCode As Object, ByVal salesPIC As Object, ByVal taxCode As Object, ByVal facilityCode As Object, ByVal customerCode As Object, ByVal settleTermCode As Object, ByVal currencyCode As Object, ByVal custPONo As Object, ByVal deliveryTolerance As Object, ByVal creditLimit As Object, ByVal balanceCL As Object, ByVal balanceCLPercent As Object, ByVal totalQty As Object, ByVal totalWeight As Object, ByVal totalAmount As Object, ByVal note As Object, ByVal uploadFile As Object, ByVal status As Object, ByVal userID As Object, ByVal pcID As Object, ByVal programID As Object) As String
        ' CInt accepts the Integer values of GetMstYear and GetMstMonth or their text. Year 24,
        ' month 5 gives "SO2405". Empty or non-numeric input throws before any SQL is built.
        Dim prefix As String = "SO" & CInt(soYear).ToString("00") & CInt(soMonth).ToString("00")
        ' MAX without GROUP BY still yields one row when no order of that prefix exists, so
        ' COALESCE makes the run 1 and the header is still inserted. Example: highest "SO24050012"
        ' → RIGHT 4 is "0012" → 12 + 1 = 13 → '0000' + '13' = "000013" → RIGHT 4 gives
        ' "SO24050013". The LIKE pattern with four underscores matches exactly four characters
        ' after the prefix. The values follow the column list one for one, so a column added on
        ' one side needs its value added on the other.
        Return "INSERT INTO SLS_Order (SONo, CommercialFlag, KanbanFlag, SODate, SOStatus, HandlingClassCode, SalesPIC, TaxCode, FacilityCode, " &
            "CustomerCode, SettleTermCode, CurrencyCode, CustPONo, DeliveryTolerance, CreditLimit, BalanceCL, BalanceCLPercent, TotalQty, " &
            "TotalWeight, TotalAmount, Note, UploadFile, Status, EntUserID, EntPCID, EntPrgID, EntTimestamp) " &
            "SELECT " & Lit(prefix) & " + RIGHT('0000' + CAST(COALESCE(MAX(CAST(RIGHT(SONo, 4) AS int)), 0) + 1 AS varchar(4)), 4), " &
            Lits(commercialFlag, kanbanFlag, soDate, soStatus, handlingClassCode, salesPIC, taxCode, facilityCode, customerCode,
                 settleTermCode, currencyCode, custPONo) & ", " & Num(deliveryTolerance) & ", " &
            String.Join(", ", Num0(creditLimit), Num0(balanceCL), Num0(balanceCLPercent), Num0(totalQty), Num0(totalWeight), Num0(totalAmount)) & ", " &
            Lits(note, uploadFile, status, userID, pcID, programID) & ", GETDATE() " &
            "FROM SLS_Order WHERE SONo LIKE " & Lit(prefix & "____") & "; " &
            "SELECT MAX(SONo) AS SONumber FROM SLS_Order WHERE SONo LIKE " & Lit(prefix & "____")
    End Function

    ''' <summary>Inserts one order line. The delivery date comes as dd/MM/yyyy, or empty for stock.</summary>
    Public Function SaveSODetail(ByVal soNo As Object, ByVal seqNo As Object, ByVal productNo As Object, ByVal deliveryDate As Object, ByVal deliveryTime As Object, ByVal deliveryPlace As Object, ByVal locationCode As Object, ByVal plantCode As Object, ByVal partNo As Object, ByVal partName As Object, ByVal model As Object, ByVal makerCode As Object, ByVal millCode As Object, ByVal commodityCode As Object, ByVal specificationCode As Object, ByVal coatingCode As Object, ByVal oiling As Object, ByVal thick As Object, ByVal width As Object, ByVal length1 As Object, ByVal length2 As Object, ByVal qty As Object, ByVal weight As Object, ByVal weightPerSheet As Object, ByVal qtyPerPack As Object, ByVal uomCode As Object, ByVal currencyCode As Object, ByVal price As Object, ByVal amount As Object, ByVal remark As Object, ByVal status As Object, ByVal inspDrawing As Object, ByVal soStatus As Object, ByVal nextProcess As Object, ByVal nextDocNo As Object, ByVal userID As Object, ByVal pcID As Object, ByVal programID As Object) As String
        ' The column list is LineColumns and the values come from LineValues, which keeps the same
        ' order. seqNo goes through Num, so "3" or 3 becomes 3 and empty becomes NULL.
        Return "INSERT INTO SLS_Order_Detail (SONo, SOSeqNo, " & String.Join(", ", LineColumns) & ", EntUserID, EntPCID, EntPrgID, EntTimestamp) VALUES (" &
            Lit(soNo) & ", " & Num(seqNo) & ", " &
            String.Join(", ", LineValues(productNo, deliveryDate, deliveryTime, deliveryPlace, locationCode, plantCode, partNo, partName, model, makerCode,
                millCode, commodityCode, specificationCode, coatingCode, oiling, thick, width, length1, length2, qty, weight, weightPerSheet, qtyPerPack,
                uomCode, currencyCode, price, amount, remark, status, inspDrawing, soStatus, nextProcess, nextDocNo)) & ", " &
            Lits(userID, pcID, programID) & ", GETDATE())"
    End Function

    ''' <summary>Updates one stored line, found by SO number and sequence number.</summary>
    Public Function UpdateSODetail(ByVal soNo As Object, ByVal seqNo As Object, ByVal productNo As Object, ByVal deliveryDate As Object, ByVal deliveryTime As Object, ByVal deliveryPlace As Object, ByVal locationCode As Object, ByVal plantCode As Object, ByVal partNo As Object, ByVal partName As Object, ByVal model As Object, ByVal makerCode As Object, ByVal millCode As Object, ByVal commodityCode As Object, ByVal specificationCode As Object, ByVal coatingCode As Object, ByVal oiling As Object, ByVal thick As Object, ByVal width As Object, ByVal length1 As Object, ByVal length2 As Object, ByVal qty As Object, ByVal weight As Object, ByVal weightPerSheet As Object, ByVal qtyPerPack As Object, ByVal uomCode As Object, ByVal currencyCode As Object, ByVal price As Object, ByVal amount As Object, ByVal remark As Object, ByVal status As Object, ByVal inspDrawing As Object, ByVal soStatus As Object, ByVal nextProcess As Object, ByVal nextDocNo As Object, ByVal userID As Object, ByVal pcID As Object, ByVal programID As Object) As String
        ' LineValues parses the delivery date, so a date not in dd/MM/yyyy form throws
        ' FormatException here, before any SQL exists.
        Dim values() As String = LineValues(productNo, deliveryDate, deliveryTime, deliveryPlace, locationCode, plantCode, partNo, partName, model, makerCode,
                millCode, commodityCode, specificationCode, coatingCode, oiling, thick, width, length1, length2, qty, weight, weightPerSheet, qtyPerPack,
                uomCode, currencyCode, price, amount, remark, status, inspDrawing, soStatus, nextProcess, nextDocNo)
        ' The Select overload with an index pairs each column with the value at the same position.
        ' LineColumns and LineValues must therefore stay in the same order and length (33 each),
        ' or values land in the wrong columns or indexing fails.
        Return "UPDATE SLS_Order_Detail SET " & String.Join(", ", LineColumns.Select(Function(c, i) c & " = " & values(i))) &
            ", ModUserID = " & Lit(userID) & ", ModPCID = " & Lit(pcID) & ", ModPrgID = " & Lit(programID) & ", ModTimestamp = GETDATE()" &
            " WHERE SONo = " & Lit(soNo) & " AND SOSeqNo = " & Num(seqNo)
    End Function

    ''' <summary>Deactivates one line, as deleting an order deactivates its header and lines.</summary>
    Public Function DeleteSODetail(ByVal soNo As String, ByVal seqNo As Integer, ByVal userID As String) As String
        ' seqNo is an Integer and goes into the text as it is. The line keeps its row, with Status
        ' 'N', and it drops out of GetCurrentSODetailData and Print, which read only active lines
        ' while the order is active.
        Return "UPDATE SLS_Order_Detail SET Status = 'N', ModUserID = " & Lit(userID) & ", ModTimestamp = GETDATE() WHERE SONo = " & Lit(soNo) & " AND SOSeqNo = " & seqNo
    End Function

    ''' <summary>
    ''' Every header column this screen edits is overwritten, with empty texts becoming NULL and
    ''' empty amounts becoming 0 through Num0. DeliveryTolerance uses Num, so it can become NULL.
    ''' UploadFile and the Ent… columns are left untouched. The WHERE uses only SONo, so the update
    ''' hits at most the one order with that number.
    ''' </summary>
    Public Function UpdateSOHeader(ByVal soNo As Object, ByVal commercialFlag As Object, ByVal kanbanFlag As Object, ByVal soDate As Object, ByVal soStatus As Object, ByVal handlingClassCode As Object, ByVal salesPIC As Object, ByVal taxCode As Object, ByVal facilityCode As Object, ByVal customerCode As Object, ByVal settleTermCode As Object, ByVal currencyCode As Object, ByVal custPONo As Object, ByVal deliveryTolerance As Object, ByVal creditLimit As Object, ByVal balanceCL As Object, ByVal balanceCLPercent As Object, ByVal totalQty As Object, ByVal totalWeight As Object, ByVal totalAmount As Object, ByVal note As Object, ByVal status As Object, ByVal userID As Object, ByVal pcID As Object, ByVal programID As Object) As String
        Return "UPDATE SLS_Order SET CommercialFlag = " & Lit(commercialFlag) & ", KanbanFlag = " & Lit(kanbanFlag) & ", SODate = " & Lit(soDate) &
            ", SOStatus = " & Lit(soStatus) & ", HandlingClassCode = " & Lit(handlingClassCode) & ", SalesPIC = " & Lit(salesPIC) &
            ", TaxCode = " & Lit(taxCode) & ", FacilityCode = " & Lit(facilityCode) & ", CustomerCode = " & Lit(customerCode) &
            ", SettleTermCode = " & Lit(settleTermCode) & ", CurrencyCode = " & Lit(currencyCode) & ", CustPONo = " & Lit(custPONo) &
            ", DeliveryTolerance = " & Num(deliveryTolerance) & ", CreditLimit = " & Num0(creditLimit) & ", BalanceCL = " & Num0(balanceCL) &
            ", BalanceCLPercent = " & Num0(balanceCLPercent) & ", TotalQty = " & Num0(totalQty) & ", TotalWeight = " & Num0(totalWeight) &
            ", TotalAmount = " & Num0(totalAmount) & ", Note = " & Lit(note) & ", Status = " & Lit(status) &
            ", ModUserID = " & Lit(userID) & ", ModPCID = " & Lit(pcID) & ", ModPrgID = " & Lit(programID) & ", ModTimestamp = GETDATE()" &
            " WHERE SONo = " & Lit(soNo)
    End Function

    ''' <summary>The order header, whatever its status, with its rowversion Timestamp as bytes.</summary>
    Public Function GetCurrentSOData(ByVal soNo As String) As DataTable
        ' SELECT * takes every column, so the table's shape follows the database table.
        Return dal.GetDataTable("SELECT * FROM SLS_Order WHERE SONo = @p0", soNo)
    End Function

    ''' <summary>
    ''' The order's active lines (all of them when the order itself is inactive), with Specification and
    ''' Coating shown as "code - name".
    ''' </summary>
    Public Function GetCurrentSODetailData(ByVal soNo As String) As DataTable
        ' The inner JOIN to the header lets the filter see the order's status. With SQL Server's
        ' default null handling, code + ' - ' + name is NULL when the LEFT JOIN finds no master
        ' row, so a missing specification or coating shows as empty.
        Return dal.GetDataTable("SELECT d.*, d.SpecificationCode + ' - ' + s.SpecificationName AS Specification, d.CoatingCode + ' - ' + c.CoatingName AS Coating " &
            "FROM SLS_Order_Detail d JOIN SLS_Order h ON h.SONo = d.SONo " &
            "LEFT JOIN MST_Specification s ON s.SpecificationCode = d.SpecificationCode " &
            "LEFT JOIN MST_Coating c ON c.CoatingCode = d.CoatingCode " &
            "WHERE d.SONo = @p0 AND (d.Status = 'Y' OR h.Status <> 'Y') ORDER BY d.SOSeqNo", soNo)
    End Function

    ''' <summary>Stores a file's bytes in SYS_Image through the given procedure, under this program and the path.</summary>
    Public Sub InsertImage(ByVal filePath As String, ByVal spName As String)
        ' All arguments are evaluated before runProcedure opens a connection, so a missing or
        ' locked file fails in ReadAllBytes with nothing sent. Size -1 declares varbinary(max) for
        ' the whole file. Procedure errors reach the caller, since runProcedure does not catch
        ' them.
        dal.runProcedure(spName, New SqlParameter("@ProgramID", "SL01SlsOrd"), New SqlParameter("@UploadPath", filePath),
                         New SqlParameter("@Image", SqlDbType.VarBinary, -1) With {.Value = IO.File.ReadAllBytes(filePath)})
    End Sub

    ''' <summary>
    ''' The report's data: a DataSet of the given name with the tables Header (the order with its names
    ''' and the printing user) and Detail (its active lines).
    ''' </summary>
    Public Function Print(ByVal soNo As String, ByVal userID As String, ByVal dataSetName As String) As DataSet
        ' The DataSet takes the caller's name, so the caller picks the name under which a report
        ' looks for its data.
        Dim report As New DataSet(dataSetName)
        ' SYS_User is joined on the printing user's ID (@p1), not on an order column, so every
        ' header row carries the same PrintedBy. An unknown user leaves PrintedBy NULL without
        ' dropping the header.
        Dim header As DataTable = dal.GetDataTable("SELECT h.SONo, h.SODate, h.SOStatus, h.CommercialFlag, h.KanbanFlag, " &
            "h.HandlingClassCode + ' - ' + hc.HandlingClassName AS HandlingClass, h.SalesPIC + ' - ' + e.EmployeeName AS SalesPIC, " &
            "h.TaxCode + ' - ' + t.TaxName AS Tax, h.FacilityCode + ' - ' + f.FacilityName AS Facility, h.CustomerCode, c.CustomerName, c.Contact, " &
            "h.SettleTermCode + ' - ' + s.SettleTermName AS SettleTerm, h.CurrencyCode, h.CustPONo, h.DeliveryTolerance, h.TotalQty, h.TotalWeight, " &
            "h.TotalAmount, h.Note, u.FullName AS PrintedBy " &
            "FROM SLS_Order h " &
            "LEFT JOIN MST_Handling_Class hc ON hc.HandlingClassCode = h.HandlingClassCode " &
            "LEFT JOIN MST_Employee e ON e.EmployeeCode = h.SalesPIC " &
            "LEFT JOIN MST_Tax t ON t.TaxCode = h.TaxCode " &
            "LEFT JOIN MST_Facility f ON f.FacilityCode = h.FacilityCode " &
            "LEFT JOIN MST_Customer c ON c.CustomerCode = h.CustomerCode " &
            "LEFT JOIN MST_Settlement_Condition s ON s.SettleTermCode = h.SettleTermCode " &
            "LEFT JOIN SYS_User u ON u.UserID = @p1 " &
            "WHERE h.SONo = @p0", soNo, userID)
        ' GetDataTable returns unnamed tables, so each one is named before it is added, letting
        ' consumers find them as Header and Detail. After a failed query this is an empty table,
        ' and the DataSet still gets both names.
        header.TableName = "Header"
        ' Only active lines are printed, whatever the header status. Maker, Mill and Commodity
        ' show names alone, while the other masters show "code - name", which is NULL when no
        ' master row matches.
        Dim detail As DataTable = dal.GetDataTable("SELECT d.SOSeqNo, d.ProductNo, d.PartNo, d.PartName, d.Model, d.DeliveryDate, d.DeliveryTime, " &
            "d.DeliveryPlace + ' - ' + p.ShipToLocationName AS DeliveryPlace, d.LocationCode + ' - ' + l.LocationName AS Location, " &
            "d.PlantCode + ' - ' + pl.PlantName AS Plant, mk.MakerName AS Maker, ml.MillName AS Mill, cm.CommodityName AS Commodity, " &
            "d.SpecificationCode + ' - ' + sp.SpecificationName AS Specification, d.CoatingCode + ' - ' + co.CoatingName AS Coating, " &
            "d.Oiling, d.Thick, d.Width, d.Length1, d.Length2, d.Qty, d.Weight, d.UOMCode, d.CurrencyCode, d.Price, d.Amount, d.Remark " &
            "FROM SLS_Order_Detail d " &
            "LEFT JOIN MST_Ship_To_Location p ON p.ShipToLocationCode = d.DeliveryPlace " &
            "LEFT JOIN MST_Location l ON l.LocationCode = d.LocationCode " &
            "LEFT JOIN MST_Plant pl ON pl.PlantCode = d.PlantCode " &
            "LEFT JOIN MST_Maker mk ON mk.MakerCode = d.MakerCode " &
            "LEFT JOIN MST_Mill ml ON ml.MillCode = d.MillCode " &
            "LEFT JOIN MST_Commodity cm ON cm.CommodityCode = d.CommodityCode " &
            "LEFT JOIN MST_Specification sp ON sp.SpecificationCode = d.SpecificationCode " &
            "LEFT JOIN MST_Coating co ON co.CoatingCode = d.CoatingCode " &
            "WHERE d.SONo = @p0 AND d.Status = 'Y' ORDER BY d.SOSeqNo", soNo)
        detail.TableName = "Detail"
        report.Tables.Add(header)
        report.Tables.Add(detail)
        Return report
    End Function

    ''' <summary>Writes an uploaded order's totals and credit figures once its lines are known.</summary>
    Public Function UpdateUploadSO(ByVal soNo As String, ByVal totalWeight As Decimal, ByVal totalQty As Decimal, ByVal totalAmount As Decimal, ByVal balanceCL As Decimal, ByVal balanceCLPercent As Decimal) As String
        ' Every argument is a Decimal, whose text is never empty, so Num never yields NULL here
        ' and each total is always written.
        Return "UPDATE SLS_Order SET TotalWeight = " & Num(totalWeight) & ", TotalQty = " & Num(totalQty) & ", TotalAmount = " & Num(totalAmount) &
            ", BalanceCL = " & Num(balanceCL) & ", BalanceCLPercent = " & Num(balanceCLPercent) & " WHERE SONo = " & Lit(soNo)
    End Function

    ''' <summary>
    ''' Each upload check asks only whether an active master row with that code exists, through
    ''' Exists below.
    ''' </summary>
    Public Function UploadCheckHandlingClass(ByVal handlingClassCode As String) As Boolean
        Return Exists("MST_Handling_Class", "HandlingClassCode", handlingClassCode)
    End Function

    Public Function UploadCheckCustomer(ByVal customerCode As String) As Boolean
        Return Exists("MST_Customer", "CustomerCode", customerCode)
    End Function

    Public Function UploadCheckPIC(ByVal employeeCode As String) As Boolean
        Return Exists("MST_Employee", "EmployeeCode", employeeCode)
    End Function

    Public Function UploadCheckSettleTerm(ByVal settleTermCode As String) As Boolean
        Return Exists("MST_Settlement_Condition", "SettleTermCode", settleTermCode)
    End Function

    Public Function UploadCheckCurrency(ByVal currencyCode As String) As Boolean
        Return Exists("MST_Currency", "CurrencyCode", currencyCode)
    End Function

    Public Function UploadCheckUOM(ByVal uomCode As String) As Boolean
        ' The parent slot of Exists is used here as a fixed filter on the shared lookup table, so
        ' only codes listed under TableID 'MST_UOM' count as units.
        Return Exists("MST_Lookup_Detail", "Code", uomCode, "TableID", "MST_UOM")
    End Function

    Public Function UploadCheckCustomerPlace(ByVal shipToLocationCode As String, ByVal customerCode As String) As Boolean
        ' The two-code checks also require the parent: a delivery place counts only when it
        ' belongs to the given customer, and an active place of another customer fails.
        Return Exists("MST_Ship_To_Location", "ShipToLocationCode", shipToLocationCode, "CustomerCode", customerCode)
    End Function

    Public Function UploadCheckLocation(ByVal locationCode As String) As Boolean
        Return Exists("MST_Location", "LocationCode", locationCode)
    End Function

    Public Function UploadCheckPlant(ByVal plantCode As String, ByVal locationCode As String) As Boolean
        ' A plant passes only when it is active and belongs to the given location, matching what
        ' GetMstPlant offers.
        Return Exists("MST_Plant", "PlantCode", plantCode, "LocationCode", locationCode)
    End Function

    Public Function UploadCheckMaker(ByVal makerCode As String) As Boolean
        Return Exists("MST_Maker", "MakerCode", makerCode)
    End Function

    Public Function UploadCheckMill(ByVal millCode As String, ByVal makerCode As String) As Boolean
        ' A mill passes only under the given maker.
        Return Exists("MST_Mill", "MillCode", millCode, "MakerCode", makerCode)
    End Function

    Public Function UploadCheckCommodity(ByVal commodityCode As String) As Boolean
        Return Exists("MST_Commodity", "CommodityCode", commodityCode)
    End Function

    Public Function UploadCheckSpecification(ByVal specificationCode As String, ByVal commodityCode As String) As Boolean
        ' A specification passes only under the given commodity.
        Return Exists("MST_Specification", "SpecificationCode", specificationCode, "CommodityCode", commodityCode)
    End Function

    Public Function UploadCheckCoating(ByVal coatingCode As String, ByVal specificationCode As String) As Boolean
        ' A coating passes only under the given specification.
        Return Exists("MST_Coating", "CoatingCode", coatingCode, "SpecificationCode", specificationCode)
    End Function

    ''' <summary>The active product row for a product number.</summary>
    Public Function UploadGetID(ByVal productNo As String) As DataTable
        ' An empty table means the product number is unknown or inactive. A failed query also
        ' gives an empty table, so it reads the same way.
        Return dal.GetDataTable("SELECT * FROM MST_Product WHERE ProductNo = @p0 AND Status = 'Y'", productNo)
    End Function

    ''' <summary>The order's header when an upload wrote it.</summary>
    Public Function checkResetDataUploadHeader(ByVal soNo As String) As DataTable
        ' This uses the same WHERE as resetDataUploadHeader, so the rows returned are exactly the
        ' ones that reset would delete.
        Return dal.GetDataTable("SELECT * FROM SLS_Order WHERE SONo = @p0 AND UploadFile IS NOT NULL", soNo)
    End Function

    Public Sub resetDataUploadHeader(ByVal soNo As String)
        ' Only a header with UploadFile set is deleted, so an order entered without an upload
        ' keeps its row. Errors reach the caller, because runExecuteQuery does not catch them.
        dal.runExecuteQuery("DELETE FROM SLS_Order WHERE SONo = @p0 AND UploadFile IS NOT NULL", soNo)
    End Sub

    ''' <summary>The order's lines when an upload wrote them (their program is the one that uploads).</summary>
    Public Function checkResetDataUploadDetail(ByVal soNo As String) As DataTable
        ' This uses the same WHERE as resetDataUploadDetail. The fixed program ID is the one
        ' InsertImage stores under, and lines with an InspDrawing value are never counted.
        Return dal.GetDataTable("SELECT * FROM SLS_Order_Detail WHERE SONo = @p0 AND EntPrgID = 'SL01SlsOrd' AND InspDrawing IS NULL", soNo)
    End Function

    Public Sub resetDataUploadDetail(ByVal soNo As String)
        ' The delete is physical, not a Status change like DeleteSODetail, and it keeps lines of
        ' other programs or with InspDrawing set.
        dal.runExecuteQuery("DELETE FROM SLS_Order_Detail WHERE SONo = @p0 AND EntPrgID = 'SL01SlsOrd' AND InspDrawing IS NULL", soNo)
    End Sub

    ''' <summary>The line columns that SaveSODetail and UpdateSODetail write, in argument order.</summary>
    Private Shared ReadOnly LineColumns() As String = {"ProductNo", "DeliveryDate", "DeliveryTime", "DeliveryPlace", "LocationCode", "PlantCode",
        "PartNo", "PartName", "Model", "MakerCode", "MillCode", "CommodityCode", "SpecificationCode", "CoatingCode", "Oiling", "Thick", "Width",
        "Length1", "Length2", "Qty", "Weight", "WeightPerSheet", "QtyPerPack", "UOMCode", "CurrencyCode", "Price", "Amount", "Remark", "Status",
        "InspDrawing", "SOStatus", "NextProcess", "NextDocNo"}

    ''' <summary>
    ''' Positions follow LineColumns. Index 1 is the delivery date, indexes 15–22 (Thick to
    ''' QtyPerPack) and 25–26 (Price, Amount) are numbers through Num, and every other value goes
    ''' through Lit as quoted text.
    ''' </summary>
    Private Shared Function LineValues(ByVal ParamArray v() As Object) As String()
        Dim dateText As String = If(v(1), "").ToString.Trim
        ' The screen's day-first text is rewritten as ISO text: "05/03/2024" becomes '2024-03-05',
        ' read as 5 March. Empty or Nothing gives NULL, and any other form throws FormatException.
        Dim deliveryDate As String = If(dateText = "", "NULL", Lit(Date.ParseExact(dateText, "dd/MM/yyyy", CultureInfo.InvariantCulture).ToString("yyyy-MM-dd")))
        Return {Lit(v(0)), deliveryDate, Lit(v(2)), Lit(v(3)), Lit(v(4)), Lit(v(5)), Lit(v(6)), Lit(v(7)), Lit(v(8)), Lit(v(9)), Lit(v(10)), Lit(v(11)),
            Lit(v(12)), Lit(v(13)), Lit(v(14)), Num(v(15)), Num(v(16)), Num(v(17)), Num(v(18)), Num(v(19)), Num(v(20)), Num(v(21)), Num(v(22)),
            Lit(v(23)), Lit(v(24)), Num(v(25)), Num(v(26)), Lit(v(27)), Lit(v(28)), Lit(v(29)), Lit(v(30)), Lit(v(31)), Lit(v(32))}
    End Function

    ''' <summary>True when an active row has the code (and the parent code, when one is given).</summary>
    Private Function Exists(ByVal table As String, ByVal column As String, ByVal code As String, Optional ByVal parentColumn As String = Nothing, Optional ByVal parentCode As String = Nothing) As Boolean
        ' Table and column names are joined into the SQL text directly. Every caller in this class
        ' passes fixed names, while the codes go in as @p0 and @p1.
        Dim sql As String = "SELECT " & column & " FROM " & table & " WHERE " & column & " = @p0 AND Status = 'Y'"
        If parentColumn Is Nothing Then Return dal.GetDataTable(sql, code).Rows.Count > 0
        Return dal.GetDataTable(sql & " AND " & parentColumn & " = @p1", code, parentCode).Rows.Count > 0
    End Function

    ''' <summary>A text literal, quotes doubled; NULL for Nothing or empty text.</summary>
    Private Shared Function Lit(ByVal value As Object) As String
        ' Nothing and DBNull both give empty text here (DBNull.ToString is ""), so both become
        ' NULL. Text is trimmed, and " O'Neil " becomes 'O''Neil'.
        Dim text As String = If(value, "").ToString.Trim
        If text = "" Then Return "NULL"
        Return "'" & text.Replace("'", "''") & "'"
    End Function

    ''' <summary>A number literal from a number or from text with thousands separators; NULL when empty.</summary>
    Private Shared Function Num(ByVal value As Object) As String
        ' Commas are removed before parsing, so "1,234.50" becomes 1234.50. Decimal keeps the
        ' written scale, and the invariant culture always writes a point. Text that is not a
        ' number throws FormatException to the caller.
        Dim text As String = If(value, "").ToString.Replace(",", "").Trim
        If text = "" Then Return "NULL"
        Return Decimal.Parse(text, NumberStyles.Float, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
    End Function

    ''' <summary>As Num, with 0 for an empty value.</summary>
    Private Shared Function Num0(ByVal value As Object) As String
        Dim literal As String = Num(value)
        ' Num returns "NULL" only for empty input, so only empty input becomes 0. A real 0 stays
        ' "0".
        Return If(literal = "NULL", "0", literal)
    End Function

    Private Shared Function Lits(ByVal ParamArray values() As Object) As String
        ' Literals are comma-joined in argument order, which SaveSO and SaveSODetail rely on to
        ' line up with their column lists.
        Return String.Join(", ", values.Select(Function(v) Lit(v)))
    End Function
End Class
