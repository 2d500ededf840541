''' <summary>Master data lists and the user log.</summary>
Public Class MasterInterfaceLib
    Public Function checkExistSysLogUSerDetail(ByVal userID As String, ByVal programID As String) As Boolean
        Throw New NotImplementedException("checkExistSysLogUSerDetail")
    End Function

    Public Sub insertLogUserDetail(ByVal userID As String, ByVal programID As String)
        Throw New NotImplementedException("insertLogUserDetail")
    End Sub

    Public Sub updateLogUserDetail(ByVal userID As String, ByVal programID As String)
        Throw New NotImplementedException("updateLogUserDetail")
    End Sub

    Public Function GetMststatus() As DataTable
        Throw New NotImplementedException("GetMststatus")
    End Function

    Public Function GetMststatusDoc() As DataTable
        Throw New NotImplementedException("GetMststatusDoc")
    End Function

    Public Function GetMstCustomer() As DataTable
        Throw New NotImplementedException("GetMstCustomer")
    End Function

    Public Function GetMstHandlingClass() As DataTable
        Throw New NotImplementedException("GetMstHandlingClass")
    End Function

    Public Function GetMstTax() As DataTable
        Throw New NotImplementedException("GetMstTax")
    End Function

    Public Function GetMstEmployee() As DataTable
        Throw New NotImplementedException("GetMstEmployee")
    End Function

    Public Function GetMstSettlementTerm() As DataTable
        Throw New NotImplementedException("GetMstSettlementTerm")
    End Function

    Public Function GetMstCurrency() As DataTable
        Throw New NotImplementedException("GetMstCurrency")
    End Function

    Public Function GetMstYear() As DataTable
        Throw New NotImplementedException("GetMstYear")
    End Function

    Public Function GetMstMonth() As DataTable
        Throw New NotImplementedException("GetMstMonth")
    End Function

    Public Function GetMstFacitilyTax(ByVal taxCode As Object) As DataTable
        Throw New NotImplementedException("GetMstFacitilyTax")
    End Function

    Public Function GetMstPlant(ByVal locationCode As Object) As DataTable
        Throw New NotImplementedException("GetMstPlant")
    End Function

    Public Function GetMstLocation() As DataTable
        Throw New NotImplementedException("GetMstLocation")
    End Function

    Public Function GetMstUOM() As DataTable
        Throw New NotImplementedException("GetMstUOM")
    End Function

    Public Function GetMstDeliveryPlace(Optional ByVal customerCode As Object = Nothing) As DataTable
        Throw New NotImplementedException("GetMstDeliveryPlace")
    End Function

    Public Function GetMstMaker() As DataTable
        Throw New NotImplementedException("GetMstMaker")
    End Function

    Public Function GetMstCommodity() As DataTable
        Throw New NotImplementedException("GetMstCommodity")
    End Function

    Public Function GetMstMill(ByVal makerCode As String) As DataTable
        Throw New NotImplementedException("GetMstMill")
    End Function

    Public Function GetMstSpecification(ByVal commodityCode As String) As DataTable
        Throw New NotImplementedException("GetMstSpecification")
    End Function

    Public Function GetQtyPackProduct(ByVal productNo As String) As DataTable
        Throw New NotImplementedException("GetQtyPackProduct")
    End Function
End Class
