''' <summary>Sales-order reads, the SQL text of order writes, and the upload checks.</summary>
Public Class SOInterfaceLib
    Public Function getUsername(ByVal userID As String) As String
        Throw New NotImplementedException("getUsername")
    End Function

    Public Function getUserLocationCode(ByVal userID As String) As String
        Throw New NotImplementedException("getUserLocationCode")
    End Function

    Public Function SOMainSearch(ByVal classType As String, ByVal deliveryType As String, ByVal soNo As String, ByVal soDateFrom As String, ByVal soDateTo As String, ByVal soStatus As String, ByVal customerCode As String, ByVal deliveryDateFrom As String, ByVal deliveryDateTo As String, ByVal status As String, ByVal adminStatus As String) As String
        Throw New NotImplementedException("SOMainSearch")
    End Function

    Public Function SaveSO(ByVal commercialFlag As Object, ByVal kanbanFlag As Object, ByVal soYear As Object, ByVal soMonth As Object, ByVal soDate As Object, ByVal soStatus As Object, ByVal handlingClassCode As Object, ByVal salesPIC As Object, ByVal taxCode As Object, ByVal facilityCode As Object, ByVal customerCode As Object, ByVal settleTermCode As Object, ByVal currencyCode As Object, ByVal custPONo As Object, ByVal deliveryTolerance As Object, ByVal creditLimit As Object, ByVal balanceCL As Object, ByVal balanceCLPercent As Object, ByVal totalQty As Object, ByVal totalWeight As Object, ByVal totalAmount As Object, ByVal note As Object, ByVal uploadFile As Object, ByVal status As Object, ByVal userID As Object, ByVal pcID As Object, ByVal programID As Object) As String
        Throw New NotImplementedException("SaveSO")
    End Function

    Public Function SaveSODetail(ByVal soNo As Object, ByVal seqNo As Object, ByVal productNo As Object, ByVal deliveryDate As Object, ByVal deliveryTime As Object, ByVal deliveryPlace As Object, ByVal locationCode As Object, ByVal plantCode As Object, ByVal partNo As Object, ByVal partName As Object, ByVal model As Object, ByVal makerCode As Object, ByVal millCode As Object, ByVal commodityCode As Object, ByVal specificationCode As Object, ByVal coatingCode As Object, ByVal oiling As Object, ByVal thick As Object, ByVal width As Object, ByVal length1 As Object, ByVal length2 As Object, ByVal qty As Object, ByVal weight As Object, ByVal weightPerSheet As Object, ByVal qtyPerPack As Object, ByVal uomCode As Object, ByVal currencyCode As Object, ByVal price As Object, ByVal amount As Object, ByVal remark As Object, ByVal status As Object, ByVal inspDrawing As Object, ByVal soStatus As Object, ByVal nextProcess As Object, ByVal nextDocNo As Object, ByVal userID As Object, ByVal pcID As Object, ByVal programID As Object) As String
        Throw New NotImplementedException("SaveSODetail")
    End Function

    Public Function UpdateSODetail(ByVal soNo As Object, ByVal seqNo As Object, ByVal productNo As Object, ByVal deliveryDate As Object, ByVal deliveryTime As Object, ByVal deliveryPlace As Object, ByVal locationCode As Object, ByVal plantCode As Object, ByVal partNo As Object, ByVal partName As Object, ByVal model As Object, ByVal makerCode As Object, ByVal millCode As Object, ByVal commodityCode As Object, ByVal specificationCode As Object, ByVal coatingCode As Object, ByVal oiling As Object, ByVal thick As Object, ByVal width As Object, ByVal length1 As Object, ByVal length2 As Object, ByVal qty As Object, ByVal weight As Object, ByVal weightPerSheet As Object, ByVal qtyPerPack As Object, ByVal uomCode As Object, ByVal currencyCode As Object, ByVal price As Object, ByVal amount As Object, ByVal remark As Object, ByVal status As Object, ByVal inspDrawing As Object, ByVal soStatus As Object, ByVal nextProcess As Object, ByVal nextDocNo As Object, ByVal userID As Object, ByVal pcID As Object, ByVal programID As Object) As String
        Throw New NotImplementedException("UpdateSODetail")
    End Function

    Public Function DeleteSODetail(ByVal soNo As String, ByVal seqNo As Integer, ByVal userID As String) As String
        Throw New NotImplementedException("DeleteSODetail")
    End Function

    Public Function UpdateSOHeader(ByVal soNo As Object, ByVal commercialFlag As Object, ByVal kanbanFlag As Object, ByVal soDate As Object, ByVal soStatus As Object, ByVal handlingClassCode As Object, ByVal salesPIC As Object, ByVal taxCode As Object, ByVal facilityCode As Object, ByVal customerCode As Object, ByVal settleTermCode As Object, ByVal currencyCode As Object, ByVal custPONo As Object, ByVal deliveryTolerance As Object, ByVal creditLimit As Object, ByVal balanceCL As Object, ByVal balanceCLPercent As Object, ByVal totalQty As Object, ByVal totalWeight As Object, ByVal totalAmount As Object, ByVal note As Object, ByVal status As Object, ByVal userID As Object, ByVal pcID As Object, ByVal programID As Object) As String
        Throw New NotImplementedException("UpdateSOHeader")
    End Function

    Public Function GetCurrentSOData(ByVal soNo As String) As DataTable
        Throw New NotImplementedException("GetCurrentSOData")
    End Function

    Public Function GetCurrentSODetailData(ByVal soNo As String) As DataTable
        Throw New NotImplementedException("GetCurrentSODetailData")
    End Function

    Public Sub InsertImage(ByVal filePath As String, ByVal spName As String)
        Throw New NotImplementedException("InsertImage")
    End Sub

    Public Function Print(ByVal soNo As String, ByVal userID As String, ByVal dataSetName As String) As DataSet
        Throw New NotImplementedException("Print")
    End Function

    Public Function UpdateUploadSO(ByVal soNo As String, ByVal totalWeight As Decimal, ByVal totalQty As Decimal, ByVal totalAmount As Decimal, ByVal balanceCL As Decimal, ByVal balanceCLPercent As Decimal) As String
        Throw New NotImplementedException("UpdateUploadSO")
    End Function

    Public Function UploadCheckHandlingClass(ByVal handlingClassCode As String) As Boolean
        Throw New NotImplementedException("UploadCheckHandlingClass")
    End Function

    Public Function UploadCheckCustomer(ByVal customerCode As String) As Boolean
        Throw New NotImplementedException("UploadCheckCustomer")
    End Function

    Public Function UploadCheckPIC(ByVal employeeCode As String) As Boolean
        Throw New NotImplementedException("UploadCheckPIC")
    End Function

    Public Function UploadCheckSettleTerm(ByVal settleTermCode As String) As Boolean
        Throw New NotImplementedException("UploadCheckSettleTerm")
    End Function

    Public Function UploadCheckCurrency(ByVal currencyCode As String) As Boolean
        Throw New NotImplementedException("UploadCheckCurrency")
    End Function

    Public Function UploadCheckUOM(ByVal uomCode As String) As Boolean
        Throw New NotImplementedException("UploadCheckUOM")
    End Function

    Public Function UploadCheckCustomerPlace(ByVal shipToLocationCode As String, ByVal customerCode As String) As Boolean
        Throw New NotImplementedException("UploadCheckCustomerPlace")
    End Function

    Public Function UploadCheckLocation(ByVal locationCode As String) As Boolean
        Throw New NotImplementedException("UploadCheckLocation")
    End Function

    Public Function UploadCheckPlant(ByVal plantCode As String, ByVal locationCode As String) As Boolean
        Throw New NotImplementedException("UploadCheckPlant")
    End Function

    Public Function UploadCheckMaker(ByVal makerCode As String) As Boolean
        Throw New NotImplementedException("UploadCheckMaker")
    End Function

    Public Function UploadCheckMill(ByVal millCode As String, ByVal makerCode As String) As Boolean
        Throw New NotImplementedException("UploadCheckMill")
    End Function

    Public Function UploadCheckCommodity(ByVal commodityCode As String) As Boolean
        Throw New NotImplementedException("UploadCheckCommodity")
    End Function

    Public Function UploadCheckSpecification(ByVal specificationCode As String, ByVal commodityCode As String) As Boolean
        Throw New NotImplementedException("UploadCheckSpecification")
    End Function

    Public Function UploadCheckCoating(ByVal coatingCode As String, ByVal specificationCode As String) As Boolean
        Throw New NotImplementedException("UploadCheckCoating")
    End Function

    Public Function UploadGetID(ByVal productNo As String) As DataTable
        Throw New NotImplementedException("UploadGetID")
    End Function

    Public Function checkResetDataUploadHeader(ByVal soNo As String) As DataTable
        Throw New NotImplementedException("checkResetDataUploadHeader")
    End Function

    Public Sub resetDataUploadHeader(ByVal soNo As String)
        Throw New NotImplementedException("resetDataUploadHeader")
    End Sub

    Public Function checkResetDataUploadDetail(ByVal soNo As String) As DataTable
        Throw New NotImplementedException("checkResetDataUploadDetail")
    End Function

    Public Sub resetDataUploadDetail(ByVal soNo As String)
        Throw New NotImplementedException("resetDataUploadDetail")
    End Sub
End Class
