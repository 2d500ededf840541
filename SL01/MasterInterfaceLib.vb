''' <summary>
''' Master data lists for the combo boxes, and the user log. Every list shows "code - name" in its
''' name column, since the screens take the code back from the shown text.
''' </summary>
Public Class MasterInterfaceLib
    Private ReadOnly dal As New DataAccessLayer

    Public Function checkExistSysLogUSerDetail(ByVal userID As String, ByVal programID As String) As Boolean
        Return dal.GetDataTable("SELECT UserID FROM SYS_LogUser_Detail WHERE UserID = @p0 AND ProgramID = @p1", userID, programID).Rows.Count > 0
    End Function

    Public Sub insertLogUserDetail(ByVal userID As String, ByVal programID As String)
        dal.runExecuteQuery("INSERT INTO SYS_LogUser_Detail (UserID, ProgramID, LoginTimestamp) VALUES (@p0, @p1, GETDATE())", userID, programID)
    End Sub

    ''' <summary>A new login: the login time is renewed and the exit time cleared.</summary>
    Public Sub updateLogUserDetail(ByVal userID As String, ByVal programID As String)
        dal.runExecuteQuery("UPDATE SYS_LogUser_Detail SET LoginTimestamp = GETDATE(), ExitTimestamp = NULL WHERE UserID = @p0 AND ProgramID = @p1", userID, programID)
    End Sub

    ''' <summary>Sales-order status: O open, C closed.</summary>
    Public Function GetMststatus() As DataTable
        Return Choices({"O", "O - Open"}, {"C", "C - Close"})
    End Function

    ''' <summary>Record status: Y active, N inactive.</summary>
    Public Function GetMststatusDoc() As DataTable
        Return Choices({"Y", "Active"}, {"N", "Inactive"})
    End Function

    Public Function GetMstCustomer() As DataTable
        Return List("Customer", "MST_Customer")
    End Function

    Public Function GetMstHandlingClass() As DataTable
        Return List("HandlingClass", "MST_Handling_Class")
    End Function

    Public Function GetMstTax() As DataTable
        Return List("Tax", "MST_Tax")
    End Function

    Public Function GetMstEmployee() As DataTable
        Return List("Employee", "MST_Employee")
    End Function

    Public Function GetMstSettlementTerm() As DataTable
        Return List("SettleTerm", "MST_Settlement_Condition")
    End Function

    Public Function GetMstCurrency() As DataTable
        Return List("Currency", "MST_Currency")
    End Function

    ''' <summary>SO number years: two-digit text, Integer value (2020 to next year).</summary>
    Public Function GetMstYear() As DataTable
        Dim table As DataTable = Choices()
        For year As Integer = 20 To Date.Today.Year Mod 100 + 1
            table.Rows.Add(year, year.ToString("00"))
        Next
        Return table
    End Function

    ''' <summary>SO number months: two-digit text, Integer value.</summary>
    Public Function GetMstMonth() As DataTable
        Dim table As DataTable = Choices()
        For month As Integer = 1 To 12
            table.Rows.Add(month, month.ToString("00"))
        Next
        Return table
    End Function

    ''' <summary>Facilities under a tax; none when no tax is chosen.</summary>
    Public Function GetMstFacitilyTax(ByVal taxCode As Object) As DataTable
        Return List("Facility", "MST_Facility", "TaxCode", taxCode)
    End Function

    ''' <summary>Plants of a location; none when no location is chosen.</summary>
    Public Function GetMstPlant(ByVal locationCode As Object) As DataTable
        Return List("Plant", "MST_Plant", "LocationCode", locationCode)
    End Function

    Public Function GetMstLocation() As DataTable
        Return List("Location", "MST_Location")
    End Function

    Public Function GetMstUOM() As DataTable
        Return dal.GetDataTable("SELECT Code, Code + ' - ' + Name AS UomName FROM MST_Lookup_Detail WHERE TableID = 'MST_UOM' AND Status = 'Y' ORDER BY Code")
    End Function

    ''' <summary>The customer's delivery places, or every place when no customer is given.</summary>
    Public Function GetMstDeliveryPlace(Optional ByVal customerCode As Object = Nothing) As DataTable
        If IsNothing(customerCode) Then Return List("ShipToLocation", "MST_Ship_To_Location")
        Return List("ShipToLocation", "MST_Ship_To_Location", "CustomerCode", customerCode)
    End Function

    Public Function GetMstMaker() As DataTable
        Return List("Maker", "MST_Maker")
    End Function

    Public Function GetMstCommodity() As DataTable
        Return List("Commodity", "MST_Commodity")
    End Function

    Public Function GetMstMill(ByVal makerCode As String) As DataTable
        Return List("Mill", "MST_Mill", "MakerCode", makerCode)
    End Function

    Public Function GetMstSpecification(ByVal commodityCode As String) As DataTable
        Return List("Specification", "MST_Specification", "CommodityCode", commodityCode)
    End Function

    Public Function GetQtyPackProduct(ByVal productNo As String) As DataTable
        Return dal.GetDataTable("SELECT QtyPerPack FROM MST_Product WHERE ProductNo = @p0", productNo)
    End Function

    ''' <summary>
    ''' Active rows of a master table as columns nameCode and nameName ("code - name"), optionally under
    ''' a parent code. A parent of Nothing matches no row.
    ''' </summary>
    Private Function List(ByVal name As String, ByVal table As String, Optional ByVal parentColumn As String = Nothing, Optional ByVal parentCode As Object = Nothing) As DataTable
        Dim sql As String = "SELECT " & name & "Code, " & name & "Code + ' - ' + " & name & "Name AS " & name & "Name FROM " & table & " WHERE Status = 'Y'"
        If parentColumn IsNot Nothing Then sql &= " AND " & parentColumn & " = @p0"
        Return dal.GetDataTable(sql & " ORDER BY " & name & "Code", If(parentColumn Is Nothing, New Object() {}, New Object() {parentCode}))
    End Function

    ''' <summary>A fixed list with columns DisplayValue and DisplayText.</summary>
    Private Shared Function Choices(ByVal ParamArray items()() As Object) As DataTable
        Dim table As New DataTable
        table.Columns.Add("DisplayValue", If(items.Length = 0, GetType(Integer), GetType(String)))
        table.Columns.Add("DisplayText", GetType(String))
        For Each item In items
            table.Rows.Add(item)
        Next
        Return table
    End Function
End Class
