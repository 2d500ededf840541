Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Globalization
Imports System.IO
Imports Microsoft.Office.Interop
Imports Microsoft.Win32

''' <summary>
''' Imports a sales-order template workbook and queues the SQL that saves it. The chosen .xlsx is
''' read through Excel interop into a table of text, then split into header rows and detail rows at
''' the row whose second cell is "Seq No". Each header and its details are checked against master
''' data through Ifc and against the customer's credit balance, and the first failure writes one
''' message to frmUploadError's grid and ends the upload. The SQL text returned by Ifc.SaveSO,
''' SaveSODetail and UpdateUploadSO is collected in a list and handed to DAL.executeMultiQuery only
''' after every header has passed, so a stopped upload runs none of the queued statements. The
''' credit fields are filled by CheckCustomerCreditBalance and then spent down by UploadSOData, and
''' WeightSheet and QtyPack are filled by GetProductWeightSheet just before each detail row reads
''' them.
''' </summary>
Public Class frmUploadParam
    ''' <summary>
    ''' SQL text that Ifc.SaveSO builds for the header being processed. It is run once inside a
    ''' rolled-back transaction to read back an SO number, and the same text is also queued in
    ''' listSOInsert for the final batch.
    ''' </summary>
    Dim strInsertSlsOrder As String
    ''' <summary>
    ''' SQL text that Ifc.SaveSODetail builds for the current detail row. It is only queued; it is
    ''' never run on its own.
    ''' </summary>
    Dim strInsertSlsOrderDetail As String
    ''' <summary>
    ''' excelPath is the full path taken from the dialog, not from the textbox. conString is built
    ''' from it, but UploadSOData reads the workbook through interop. WeightSheet and QtyPack hold
    ''' the product master's WeightPerSheet and QtyPerPack as text, with "" meaning no value.
    ''' </summary>
    Dim excelPath, extension, conString, WorkSheetName, WeightSheet, QtyPack As String
    Dim storedProc As String = String.Empty
    Dim dsXlsHeader As DataSet
    Dim cmd As OleDbCommand
    Dim odaHead As OleDbDataAdapter
    ''' <summary>
    ''' Every master-data check and every piece of insert or update SQL text used by the upload
    ''' comes through this one instance.
    ''' </summary>
    Dim Ifc As New SL01.SOInterfaceLib
    ''' <summary>
    ''' The customer's credit limit, written by CheckCustomerCreditBalance. When that method finds
    ''' no customer row, the field keeps the value from the previous call, so btnUpload_Click sets
    ''' it back to 0 before each upload.
    ''' </summary>
    Dim creditLimit As Decimal = 0
    ''' <summary>
    ''' Remaining credit. CheckCustomerCreditBalance sets it from the database, UploadSOData
    ''' subtracts this file's earlier headers and each detail amount, and the result is passed into
    ''' the header insert and update SQL.
    ''' </summary>
    Dim balanceCL As Decimal = 0
    ''' <summary>
    ''' Remaining credit as a percentage of creditLimit, rounded to three decimals. It starts at 100
    ''' and is reset to 100 on every upload click.
    ''' </summary>
    Dim balancePercent As Decimal = 100

    ''' <summary>
    ''' Win32 import that turns Excel's main window handle into its process id. UploadSOData uses
    ''' that id to kill the Excel instance it started once the sheet has been read.
    ''' </summary>
    Public Declare Function GetWindowThreadProcessId Lib "user32.dll" (ByVal hWnd As IntPtr, ByRef lpdwProcessId As Integer) As Integer

    ''' <summary>
    ''' Fills the status combo, then shows the logged-in user as "UserID - FullName". If the lookup
    ''' throws, the application exits rather than leaving the form open without a known user.
    ''' </summary>
    Private Sub frmUploadParam_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        setCmbStatus(strAdminStatus, Me)
        ''Get User
        Try
            ' The user id goes in as a parameter, so no quoting or escaping of it is needed here.
            strSelect = "SELECT FullName FROM [dbo].[SYS_User] where UserID = @UserID"
            dt = GetDataTableWithParam(strSelect, "@UserID", strUserLogin)
            ' When no SYS_User row matches, the label keeps its design-time text and the form
            ' still opens.
            If dt.Rows.Count > 0 Then
                lblUsername.Text = strUserLogin & " - " & dt.Rows(0)(0).ToString.Trim
            End If
        Catch ex As Exception
            ShowMessageBox("INVALIDLOG", "", "")
            Application.Exit()
        End Try
        ' Starting both values empty means a detail row only sees figures that
        ' GetProductWeightSheet has loaded for its own product.
        WeightSheet = ""
        QtyPack = ""
        ' The timer only refreshes the clock label in timer_Tick.
        timer.Start()
        ' Clearing ActiveControl leaves no control focused when the form first shows.
        Me.ActiveControl = Nothing
    End Sub

    ''' <summary>
    ''' Runs a query with one named parameter on a fresh SQL Server connection and returns the
    ''' filled table. The connection, command and adapter are disposed by the Using blocks even when
    ''' Fill throws, and the exception goes on to the caller. Load catches it itself; calls from
    ''' CheckCustomerCreditBalance and GetProductWeightSheet end in UploadSOData's catch.
    ''' </summary>
    Private Function GetDataTableWithParam(ByVal query As String, ByVal paramName As String, ByVal paramValue As String) As DataTable
        Dim result As New DataTable
        Using sqlConn As New SqlClient.SqlConnection(ConnectionString)
            Using sqlCmd As New SqlClient.SqlCommand(query, sqlConn)
                ' A Nothing value becomes "", because AddWithValue would otherwise get a parameter
                ' with no value and the query would fail.
                sqlCmd.Parameters.AddWithValue(paramName, If(paramValue, ""))
                Using da As New SqlClient.SqlDataAdapter(sqlCmd)
                    ' Fill opens and closes the connection itself, so no explicit Open is needed.
                    da.Fill(result)
                End Using
            End Using
        End Using
        Return result
    End Function

    Private Sub timer_Tick(sender As Object, e As EventArgs) Handles timer.Tick
        ' Day-first, 24-hour clock text, refreshed on every tick.
        lblDateToday.Text = DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss")
    End Sub

    ''' <summary>
    ''' Sets the dialog up for one .xlsx file and shows it. What happens with the chosen file is
    ''' handled in dlgOpenFile_FileOk, and the upload itself in btnUpload_Click.
    ''' </summary>
    Private Sub btnFileName_Click(sender As Object, e As EventArgs) Handles btnFileName.Click
        ' Clearing FileName first stops a previous choice from showing as the default.
        dlgOpenFile.FileName = ""
        dlgOpenFile.DefaultExt = ".xlsx"
        dlgOpenFile.Filter = "Excel Documents (*.XLSX)|*.XLSX"
        dlgOpenFile.Multiselect = False
        ' RestoreDirectory puts the process's current directory back after the dialog, so relative
        ' paths used elsewhere keep working.
        dlgOpenFile.RestoreDirectory = True
        dlgOpenFile.ShowDialog()
    End Sub

    ''' <summary>
    ''' Only the bare name goes into the textbox. The full path stays in dlgOpenFile.FileName, which
    ''' is what btnUpload_Click reads.
    ''' </summary>
    Private Sub dlgOpenFile_FileOk(sender As Object, e As CancelEventArgs) Handles dlgOpenFile.FileOk
        txtFileName.Text = Path.GetFileName(dlgOpenFile.FileName)
    End Sub

    ''' <summary>
    ''' Starts an upload. It needs a file name in the textbox and an Excel installation that
    ''' CheckOffice64Bit can find; then it resets the credit fields and hands the full path to
    ''' UploadSOData. A name typed into the textbox by hand is not used, because the path always
    ''' comes from the dialog.
    ''' </summary>
    Private Sub btnUpload_Click(sender As Object, e As EventArgs) Handles btnUpload.Click
        If txtFileName.Text.Trim <> "" Then
            excelPath = dlgOpenFile.FileName
            ''Get the File Extension

            extension = Path.GetExtension(excelPath)
            ' A file name with no dot gives an empty extension and is rejected as a missing file
            ' name.
            If extension = "" Then
                ShowMessageBox("MANDATORY", "File Name", "")
                txtFileName.Focus()
            Else
                conString = String.Empty
                ' Any non-empty result lets the upload go on. Whether the result is "32" or "64"
                ' is not looked at here.
                Dim checkOffice As String = CheckOffice64Bit()
                If checkOffice <> "" Then
                    conString = String.Format(Excel07ConString, excelPath, "YES")
                    ' Each upload starts from no limit, no balance and 100 percent, so figures
                    ' from an earlier upload or customer can't carry over.
                    creditLimit = 0
                    balanceCL = 0
                    balancePercent = 100
                    UploadSOData(excelPath)
                Else
                    ' Reached when the registry has no App Paths entry for Excel or when no known
                    ' signature is found in EXCEL.EXE.
                    MsgBox("No Excel installed", MsgBoxStyle.Critical, "Upload Error")
                End If
            End If
        Else
            ShowMessageBox("NOTEXIST", "Template upload file", "")
        End If
    End Sub

    ''' <summary>
    ''' Finds Excel's install folder in the App Paths registry key and scans EXCEL.EXE for either of
    ''' two fixed byte signatures. It returns "32" or "64" for the first match, or "" when the key
    ''' is missing or neither signature is found.
    ''' </summary>
    Private Function CheckOffice64Bit() As String
        ' If the App Paths key is absent, Registry.GetValue returns Nothing and CStr turns that
        ' into "", so the whole path is just "EXCEL.EXE". The folder text is joined to the file
        ' name with no separator added.
        Dim ExcelExePath As String = CStr(Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\excel.exe", "Path", "Key does not exist")) & "EXCEL.EXE"
        If ExcelExePath = "EXCEL.EXE" Then
            MessageBox.Show("No Excel installed")
            Return ""
        End If
        ' FileShare.ReadWrite lets the file open even while a running Excel has it open. The
        ' reader is disposed by Using on every return path.
        Using stream As New System.IO.BinaryReader(System.IO.File.Open(ExcelExePath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite))
            'Excel 2003 - 806900100134
            'Excel 2007 - 806900761
            Dim offset As Integer = 0
            Dim fileLength As Integer = stream.BaseStream.Length
            ' Slides a six-byte window through the file one byte at a time. Six bytes are read,
            ' then the position moves back five, so the window starting at byte 0 is followed by
            ' the one starting at byte 1, and so on.
            While offset < fileLength - 5
                Dim a As Byte = stream.ReadByte
                Dim b As Byte = stream.ReadByte
                Dim c As Byte = stream.ReadByte
                Dim d As Byte = stream.ReadByte
                Dim e As Byte = stream.ReadByte
                Dim f As Byte = stream.ReadByte
                ' Joining Bytes with & writes each one as decimal text with no padding or
                ' separator. For example, bytes 1, 23, 0, 4, 5 and 6 give "1230456", so the text
                ' is compared as a whole against the fixed strings.
                Dim signature As String = a & b & c & d & e & f
                Select Case signature
                    Case "806900761"
                        'Excel 2007
                        offset = fileLength
                        Return "32"
                    Case "806900100134"
                        'Excel 2003
                        offset = fileLength
                        Return "64"
                End Select
                offset += 1
                ' Moving back five of the six bytes just read advances the window by exactly one
                ' byte.
                stream.BaseStream.Seek(-5, IO.SeekOrigin.Current)
            End While
        End Using
        ' No window matched either signature.
        Return ""
    End Function

    ''' <summary>
    ''' For one SO number, asks Ifc whether upload header rows exist and resets them if so, then
    ''' does the same for detail rows. Each reset call is made only when its matching check returns
    ''' at least one row.
    ''' </summary>
    Private Sub resetData(ByVal soNo As String)
        ''Reset Data
        Dim dtResetData As DataTable = Ifc.checkResetDataUploadHeader(soNo)
        If dtResetData.Rows.Count > 0 Then
            Ifc.resetDataUploadHeader(soNo)
        End If
        Dim dtResetDataD As DataTable = Ifc.checkResetDataUploadDetail(soNo)
        If dtResetDataD.Rows.Count > 0 Then
            Ifc.resetDataUploadDetail(soNo)
        End If
    End Sub

    ''' <summary>
    ''' Works out the customer's remaining credit and stores it in creditLimit, balanceCL and
    ''' balancePercent for UploadSOData. Example: a limit of 1000 with 300 in open orders and 200 in
    ''' open scrap gives balanceCL 500 and balancePercent 50.000, so it returns True. It returns
    ''' False when the limit is zero or less, or when the percentage is zero or less.
    ''' </summary>
    Function CheckCustomerCreditBalance(ByVal custCode As String) As Boolean
        'get Customer Credit Limit
        Dim totalShipped As Decimal = 0
        Dim totalBuyingOnProgress As Decimal = 0
        Dim totalClaim As Decimal = 0
        Dim totalPaid As Decimal = 0
        Dim totalAmountSO As Decimal = 0
        Dim totalOut As Decimal = 0
        ''=================== Get Scrap to Stock
        Dim totalScrapStock As Decimal = 0

        Dim strQuery As String = "SELECT CreditLimit, CurrencyCode FROM MST_Customer WHERE CustomerCode = @CustomerCode"
        Dim dtCL As DataTable = GetDataTableWithParam(strQuery, "@CustomerCode", custCode)
        ' When no customer row matches, neither creditLimit nor DefaultCurrency is touched here.
        If dtCL.Rows.Count > 0 Then
            If dtCL.Rows(0)("CurrencyCode") IsNot DBNull.Value Then
                ' DefaultCurrency is only filled while it is empty, so the first customer checked
                ' with a currency sets it and later customers don't change it.
                If DefaultCurrency = "" Then
                    DefaultCurrency = dtCL.Rows(0)("CurrencyCode").ToString.Trim
                End If
            End If
            If dtCL.Rows(0)("CreditLimit") IsNot DBNull.Value Then
                ' The text is converted to Decimal using the current culture. A non-numeric value
                ' throws to the caller.
                creditLimit = dtCL.Rows(0)("CreditLimit").ToString.Trim
            Else
                creditLimit = 0
            End If
        End If
        '' Get Total Amount SO
        strQuery = "SELECT SONo, CustomerCode, SUM([TotalAmount]) as TotalUnDlvSO " _
                & "FROM [dbo].[SLS_Order] GROUP BY SONo, CustomerCode, Status " _
                & "HAVING Status='Y' AND CustomerCode = @CustomerCode"
        Dim tblTotalUnDlvSO As DataTable = GetDataTableWithParam(strQuery, "@CustomerCode", custCode)
        If tblTotalUnDlvSO.Rows.Count > 0 Then
            For a As Integer = 0 To tblTotalUnDlvSO.Rows.Count - 1
                If tblTotalUnDlvSO.Rows(a)("TotalUnDlvSO") IsNot DBNull.Value Then
                    ' Null sums are skipped, so an order whose amounts are all null adds nothing.
                    totalAmountSO += CDec(tblTotalUnDlvSO.Rows(a)("TotalUnDlvSO").ToString.Trim)
                End If
            Next
        Else
            totalAmountSO = 0
        End If
        ''' Get Scrap
        strQuery = "SELECT SONo, CustomerCode, SUM([TotalAmount]) as TotalUnDlvSO" _
                & " FROM [dbo].[SLS_Scrap] GROUP BY SONo, CustomerCode, Status" _
                & " HAVING Status='Y' AND CustomerCode = @CustomerCode"
        Dim tblTotalUnDlvScrp As DataTable = GetDataTableWithParam(strQuery, "@CustomerCode", custCode)
        If tblTotalUnDlvScrp.Rows.Count > 0 Then
            For b As Integer = 0 To tblTotalUnDlvScrp.Rows.Count - 1
                If Not IsDBNull(tblTotalUnDlvScrp.Rows(b)("TotalUnDlvSO")) Then
                    ' Parsed as Double under the current culture, then widened back into the
                    ' Decimal total.
                    totalAmountSO += Double.Parse(tblTotalUnDlvScrp.Rows(b)("TotalUnDlvSO").ToString.Trim)
                End If
            Next
        Else
            totalAmountSO += 0
        End If
        totalAmountSO += totalScrapStock
        ' The other terms are zero here, so for example 1000 - 500 = 500.
        balanceCL = creditLimit - totalShipped - totalBuyingOnProgress - totalClaim - totalPaid - totalAmountSO + totalOut
        ' Returning before the division avoids dividing by zero. In that case balancePercent keeps
        ' its previous value.
        If creditLimit <= 0 Then Return False
        ' Banker's rounding to three places. For example, 200 left of a 600 limit gives 33.333.
        balancePercent = Math.Round((balanceCL / creditLimit) * 100, 3, MidpointRounding.ToEven)
        Return balancePercent > 0
    End Function

    ''' <summary>
    ''' Loads the product's WeightPerSheet and QtyPerPack into WeightSheet and QtyPack. A missing
    ''' product or a null column sets the matching field to "". UploadSOData calls it for every
    ''' detail row, so the values never come from another product.
    ''' </summary>
    Public Sub GetProductWeightSheet(ByVal prodNo As String)
        '' Get WeightPerSheet and QtyPerPack from MST_Product
        Dim strQuery As String = "SELECT WeightPerSheet, QtyPerPack FROM MST_Product" _
                    & " WHERE ProductNo = @ProductNo"
        Dim dtMP As DataTable = GetDataTableWithParam(strQuery, "@ProductNo", prodNo)
        If dtMP.Rows.Count > 0 Then
            Dim numWps As Decimal = 0
            Dim numQpp As Decimal = 0
            If Not IsDBNull(dtMP.Rows(0)("WeightPerSheet")) Then
                ' The value passes through Decimal under the current culture before it is stored
                ' as text. A non-numeric value would throw.
                numWps = dtMP.Rows(0)("WeightPerSheet").ToString.Trim
                WeightSheet = numWps.ToString
            Else
                WeightSheet = ""
            End If
            If Not IsDBNull(dtMP.Rows(0)("QtyPerPack")) Then
                numQpp = dtMP.Rows(0)("QtyPerPack").ToString.Trim
                QtyPack = numQpp.ToString
            Else
                QtyPack = ""
            End If
        Else
            WeightSheet = ""
            QtyPack = ""
        End If
    End Sub

    ''' <summary>
    ''' Counts the rows above the detail section. Rows with an empty second cell are skipped, and
    ''' counting stops at the first row whose second cell is exactly "Seq No ", with a trailing
    ''' space and no trimming. The count comes back as a Double inside an Object, because no return
    ''' type is declared.
    ''' </summary>
    Public Function getMax(ByVal dataMax As DataTable)
        Dim stringseqNo As String = "Seq No "
        Dim count As Double
        Dim total As Integer = dataMax.Rows.Count - 1
        For i = 0 To total
            Dim seqNoText As String = dataMax.Rows(i).ItemArray(1).ToString()
            If seqNoText <> "" Then
                ' If the second cells before the marker are "Commercial", "Y", "Y" and "N", the
                ' count is 4.
                If seqNoText = stringseqNo Then
                    Exit For
                Else
                    count += 1
                End If
            End If
        Next
        Return count
    End Function

    ''' <summary>
    ''' Writes the exception's full text into the error grid, but only when the grid is empty.
    ''' Exception.ToString already contains the inner exceptions' text. The recursive call on
    ''' InnerException therefore finds the grid filled and adds no further row.
    ''' </summary>
    Public Function setError(e As Exception)
        If frmUploadError.dgvError.Rows.Count < 1 Then
            frmUploadError.dgvError.Rows.Add()
            ' The row number shown is the grid's row count, which is 1 after the first Add.
            frmUploadError.dgvError.CurrentRow.Cells("colRowNo").Value = frmUploadError.dgvError.Rows.Count
            frmUploadError.dgvError.CurrentRow.Cells("colErrorMsg").Value = "[System]" & e.ToString
        End If

        If Not e.InnerException Is Nothing Then setError(e.InnerException)
    End Function

    ''' <summary>
    ''' Looks for the first header row with an empty required cell: SO date, handling class,
    ''' customer, sales PIC, settle term, currency or PO number (columns 3, 4, 5, 6, 9, 10 and 11).
    ''' It writes that row's batch number and a message to the error grid and returns True. It
    ''' returns False when every row is filled. counter stays 0, so the message goes into the grid's
    ''' first row.
    ''' </summary>
    Public Function checkMandatoryHeader(ByVal headerVal As DataTable) As Boolean
        Dim intLoop As Integer
        Dim counter As Integer = 0
        For intLoop = 0 To headerVal.Rows.Count - 1
            With headerVal
                ''BatchNo
                ''Commercial
                ''Kanban
                ''SODate
                If .Rows(intLoop).Item(3).ToString = "" Then
                    frmUploadError.dgvError.Rows.Add()
                    frmUploadError.dgvError.Rows(counter).Cells("colRowNo").Value = .Rows(intLoop).Item(0).ToString
                    frmUploadError.dgvError.Rows(counter).Cells("colErrorMsg").Value = "[Header] SO Date must have value"
                    Return True
                End If
                ''HandlingClass
                If .Rows(intLoop).Item(4).ToString = "" Then
                    frmUploadError.dgvError.Rows.Add()
                    frmUploadError.dgvError.Rows(counter).Cells("colRowNo").Value = .Rows(intLoop).Item(0).ToString
                    frmUploadError.dgvError.Rows(counter).Cells("colErrorMsg").Value = "[Header] Handling Class must have value"
                    Return True
                End If
                ''Customer
                If .Rows(intLoop).Item(5).ToString = "" Then
                    frmUploadError.dgvError.Rows.Add()
                    frmUploadError.dgvError.Rows(counter).Cells("colRowNo").Value = .Rows(intLoop).Item(0).ToString
                    frmUploadError.dgvError.Rows(counter).Cells("colErrorMsg").Value = "[Header] Customer must have value"
                    Return True
                End If
                ''Sales PIC
                If .Rows(intLoop).Item(6).ToString = "" Then
                    frmUploadError.dgvError.Rows.Add()
                    frmUploadError.dgvError.Rows(counter).Cells("colRowNo").Value = .Rows(intLoop).Item(0).ToString
                    frmUploadError.dgvError.Rows(counter).Cells("colErrorMsg").Value = "[Header] Sales PIC must have value"
                    Return True
                End If
                ''Tax
                ''Facility
                ''Settle Term
                If .Rows(intLoop).Item(9).ToString = "" Then
                    frmUploadError.dgvError.Rows.Add()
                    frmUploadError.dgvError.Rows(counter).Cells("colRowNo").Value = .Rows(intLoop).Item(0).ToString
                    frmUploadError.dgvError.Rows(counter).Cells("colErrorMsg").Value = "[Header] Settle Term must have value"
                    Return True
                End If
                ''Currency
                If .Rows(intLoop).Item(10).ToString = "" Then
                    frmUploadError.dgvError.Rows.Add()
                    frmUploadError.dgvError.Rows(counter).Cells("colRowNo").Value = .Rows(intLoop).Item(0).ToString
                    frmUploadError.dgvError.Rows(counter).Cells("colErrorMsg").Value = "[Header] Currency must have value"
                    Return True
                End If
                ''PO No
                If .Rows(intLoop).Item(11).ToString = "" Then
                    frmUploadError.dgvError.Rows.Add()
                    frmUploadError.dgvError.Rows(counter).Cells("colRowNo").Value = .Rows(intLoop).Item(0).ToString
                    frmUploadError.dgvError.Rows(counter).Cells("colErrorMsg").Value = "[Header] PO No must have value"
                    Return True
                End If
                ''Delivery Tolerance
                ''Note
            End With
        Next
        Return False
    End Function

    ''' <summary>
    ''' Detail-row version of checkMandatoryHeader. It checks delivery place, location, plant, qty,
    ''' weight, UOM, unit price, amount and delivery date (columns 2, 6, 7 and 19 to 24). It stops
    ''' at the first empty cell with one grid message and returns True, and returns False when
    ''' nothing is missing.
    ''' </summary>
    Public Function checkMandatoryDetails(ByVal detailVal As DataTable) As Boolean
        Dim intLoop As Integer
        Dim counter As Integer = 0
        For intLoop = 0 To detailVal.Rows.Count - 1
            With detailVal
                ''BatchNo
                ''Seq No
                ''Delivery Place 2
                If .Rows(intLoop).Item(2).ToString = "" Then
                    frmUploadError.dgvError.Rows.Add()
                    frmUploadError.dgvError.Rows(counter).Cells("colRowNo").Value = .Rows(intLoop).Item(0).ToString
                    frmUploadError.dgvError.Rows(counter).Cells("colErrorMsg").Value = "[Detail] Delivery Place must have value"
                    Return True
                End If
                ''Product No; Part No; Part Name; Location 6
                If .Rows(intLoop).Item(6).ToString = "" Then
                    frmUploadError.dgvError.Rows.Add()
                    frmUploadError.dgvError.Rows(counter).Cells("colRowNo").Value = .Rows(intLoop).Item(0).ToString
                    frmUploadError.dgvError.Rows(counter).Cells("colErrorMsg").Value = "[Detail] Location must have value"
                    Return True
                End If
                ''Plant 7
                If .Rows(intLoop).Item(7).ToString = "" Then
                    frmUploadError.dgvError.Rows.Add()
                    frmUploadError.dgvError.Rows(counter).Cells("colRowNo").Value = .Rows(intLoop).Item(0).ToString
                    frmUploadError.dgvError.Rows(counter).Cells("colErrorMsg").Value = "[Detail] Plant must have value"
                    Return True
                End If
                ''Model; Maker; Mill; Commodity; Spect; Coating; Oiling; Thick; Width; Length1; Length2; Qty 19
                If .Rows(intLoop).Item(19).ToString = "" Then
                    frmUploadError.dgvError.Rows.Add()
                    frmUploadError.dgvError.Rows(counter).Cells("colRowNo").Value = .Rows(intLoop).Item(0).ToString
                    frmUploadError.dgvError.Rows(counter).Cells("colErrorMsg").Value = "[Detail] Qty must have value"
                    Return True
                End If
                ''Weight 20
                If .Rows(intLoop).Item(20).ToString = "" Then
                    frmUploadError.dgvError.Rows.Add()
                    frmUploadError.dgvError.Rows(counter).Cells("colRowNo").Value = .Rows(intLoop).Item(0).ToString
                    frmUploadError.dgvError.Rows(counter).Cells("colErrorMsg").Value = "[Detail] Weight must have value"
                    Return True
                End If
                ''UOM 21
                If .Rows(intLoop).Item(21).ToString = "" Then
                    frmUploadError.dgvError.Rows.Add()
                    frmUploadError.dgvError.Rows(counter).Cells("colRowNo").Value = .Rows(intLoop).Item(0).ToString
                    frmUploadError.dgvError.Rows(counter).Cells("colErrorMsg").Value = "[Detail] UOM must have value"
                    Return True
                End If
                ''Unit Price 22
                If .Rows(intLoop).Item(22).ToString = "" Then
                    frmUploadError.dgvError.Rows.Add()
                    frmUploadError.dgvError.Rows(counter).Cells("colRowNo").Value = .Rows(intLoop).Item(0).ToString
                    frmUploadError.dgvError.Rows(counter).Cells("colErrorMsg").Value = "[Detail] Unit Price must have value"
                    Return True
                End If
                ''Amount 23
                If .Rows(intLoop).Item(23).ToString = "" Then
                    frmUploadError.dgvError.Rows.Add()
                    frmUploadError.dgvError.Rows(counter).Cells("colRowNo").Value = .Rows(intLoop).Item(0).ToString
                    frmUploadError.dgvError.Rows(counter).Cells("colErrorMsg").Value = "[Detail] Amount must have value"
                    Return True
                End If
                ''Delivery Date 24
                If .Rows(intLoop).Item(24).ToString = "" Then
                    frmUploadError.dgvError.Rows.Add()
                    frmUploadError.dgvError.Rows(counter).Cells("colRowNo").Value = .Rows(intLoop).Item(0).ToString
                    frmUploadError.dgvError.Rows(counter).Cells("colErrorMsg").Value = "[Detail] Delivery Date must have value"
                    Return True
                End If
            End With
        Next
        Return False
    End Function

    ''' <summary>
    ''' Reads the active sheet into text rows, splits them into header and detail tables, and
    ''' validates and queues inserts header by header. On any failed check it writes one grid
    ''' message and returns; otherwise it runs the whole queue at the end. Any exception is sent to
    ''' the catch block, which kills Excel and shows the error.
    ''' </summary>
    Private Sub UploadSOData(ByVal excelPath As String)
        ' A separate Excel instance is started for this read. Its window handle is the only link
        ' back to its process, which is killed later.
        Dim excApp As Excel.Application = New Excel.Application()
        Dim id As Integer = excApp.Hwnd
        Dim pid As Integer = 0
        Dim xlWorkBook As Excel.Workbook = excApp.Workbooks.Open(excelPath)
        ' Only the sheet that was active when the workbook was saved is read.
        Dim xlWorkSheet As Excel.Worksheet = xlWorkBook.ActiveSheet
        ' pid is filled through the ByRef parameter of the Win32 call.
        GetWindowThreadProcessId(id, pid)
        Dim proc As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessById(pid)
        Try
            Dim myRange As Microsoft.Office.Interop.Excel.Range = Nothing

            Dim myCells As Microsoft.Office.Interop.Excel.Range = xlWorkSheet.Cells
            ' The last-cell lookup gives the bottom-right corner of the sheet's used area. Its row
            ' and column set how many rows and columns are read.
            Dim xlCell As Microsoft.Office.Interop.Excel.Range = myCells.SpecialCells(Microsoft.Office.Interop.Excel.XlCellType.xlCellTypeLastCell)
            Dim xRow As Integer = xlCell.Row
            Dim xColCount As Integer = xlCell.Column


            Dim dt As DataTable = New DataTable()

            myRange = xlWorkSheet.UsedRange

            ' One buffer is reused for every row. LoadDataRow copies its contents into a new
            ' DataRow each time.
            Dim values(xColCount - 1) As String
            ' myRange is set to A1 so that Cells(j, k) relative to it is the same as sheet row j,
            ' column k.
            myRange = xlWorkSheet.Range("A1")
            Dim titleVal As String = ""
            If Not IsNothing(myRange.Value()) Then
                titleVal = myRange.Value().ToString()
            End If

            If xRow > 0 Then
                ' A1 must contain "Batch No" for the sheet to count as the SO template. Otherwise
                ' Excel is killed and the upload ends before anything is read.
                If Not titleVal.Contains("Batch No") Then
                    ShowMessageBox("COMMONMSG", "The selected Excel file is wrong", "different with your selected format (SO Template)")
                    proc.Kill()
                    Exit Sub
                End If
            End If

            If xColCount > 0 Then
                For i = 0 To (xColCount - 1)
                    ' The columns get automatic names, so every later access to this table goes by
                    ' index.
                    dt.Columns.Add(String.Empty)
                Next
                If xRow > 0 Then
                    ' Row 1 is skipped. A row is loaded only when its first cell's displayed text
                    ' is not blank.
                    For j = 2 To xRow
                        Dim val As String = CStr(myRange.Cells(j, 1).Text)
                        If val.Trim <> "" Then
                            For k = 1 To xColCount
                                ' .Value is read instead of .Text. A date cell therefore arrives
                                ' as CStr of a Date in the current culture, and a number as plain
                                ' number text; the date parsing below accepts both.
                                values(k - 1) = CStr(myRange.Cells(j, k).Value)
                            Next
                            dt.LoadDataRow(values, True)
                        End If
                    Next

                    ' Excel is killed right after reading, without closing the workbook, so every
                    ' later exit in this method has nothing of Excel left to release.
                    proc.Kill()

                End If

            End If

            Dim dtSOHeaders As DataTable = dt
            Dim state As String = "Seq No"

            '''compare header

            Dim Cek As Boolean = False

            ' Fixed layouts: header columns follow sheet columns 0 to 13, and detail columns
            ' follow sheet columns 0 to 26.
            Dim dtSOH As New DataTable
            Dim dtSOD As New DataTable

            dtSOH.Columns.Add("BatchNo", Type.GetType("System.String"))
            dtSOH.Columns.Add("Commercial", Type.GetType("System.String"))
            dtSOH.Columns.Add("Kanban", Type.GetType("System.String"))
            dtSOH.Columns.Add("SODate", Type.GetType("System.String"))
            dtSOH.Columns.Add("HandlingClass", Type.GetType("System.String"))
            dtSOH.Columns.Add("Customer", Type.GetType("System.String"))
            dtSOH.Columns.Add("SalesPIC", Type.GetType("System.String"))
            dtSOH.Columns.Add("Tax", Type.GetType("System.String"))
            dtSOH.Columns.Add("Facility", Type.GetType("System.String"))
            dtSOH.Columns.Add("SettleTerm", Type.GetType("System.String"))
            dtSOH.Columns.Add("Currency", Type.GetType("System.String"))
            dtSOH.Columns.Add("PONo", Type.GetType("System.String"))
            dtSOH.Columns.Add("DeliveryTolerance", Type.GetType("System.String"))
            dtSOH.Columns.Add("Note", Type.GetType("System.String"))

            dtSOD.Columns.Add("BatchNo", Type.GetType("System.String"))
            dtSOD.Columns.Add("SeqNo", Type.GetType("System.String"))
            dtSOD.Columns.Add("DeliveryPlace", Type.GetType("System.String"))
            dtSOD.Columns.Add("ProductNo", Type.GetType("System.String"))
            dtSOD.Columns.Add("PartNo", Type.GetType("System.String"))
            dtSOD.Columns.Add("PartName", Type.GetType("System.String"))
            dtSOD.Columns.Add("Location", Type.GetType("System.String"))
            dtSOD.Columns.Add("Plant", Type.GetType("System.String"))
            dtSOD.Columns.Add("Model", Type.GetType("System.String"))
            dtSOD.Columns.Add("Maker", Type.GetType("System.String"))
            dtSOD.Columns.Add("Mill", Type.GetType("System.String"))
            dtSOD.Columns.Add("Commodity", Type.GetType("System.String"))
            dtSOD.Columns.Add("Spect", Type.GetType("System.String"))
            dtSOD.Columns.Add("Coating", Type.GetType("System.String"))
            dtSOD.Columns.Add("Oiling", Type.GetType("System.String"))
            dtSOD.Columns.Add("Thick", Type.GetType("System.String"))
            dtSOD.Columns.Add("Width", Type.GetType("System.String"))
            dtSOD.Columns.Add("Length1", Type.GetType("System.String"))
            dtSOD.Columns.Add("Length2", Type.GetType("System.String"))
            dtSOD.Columns.Add("Qty", Type.GetType("System.String"))
            dtSOD.Columns.Add("Weight", Type.GetType("System.String"))
            dtSOD.Columns.Add("UOM", Type.GetType("System.String"))
            dtSOD.Columns.Add("UnitPrice", Type.GetType("System.String"))
            dtSOD.Columns.Add("Amount", Type.GetType("System.String"))
            dtSOD.Columns.Add("DeliveryDate", Type.GetType("System.String"))
            dtSOD.Columns.Add("DeliveryTime", Type.GetType("System.String"))
            dtSOD.Columns.Add("Remark", Type.GetType("System.String"))


            Dim currentCount As Double = getMax(dtSOHeaders)
            ' One is subtracted from getMax's count for the title row. For example, a title row
            ' and three header rows above the marker give 4 and 3, so batches 1 to 3 are kept as
            ' headers.
            Dim totHeader As Double = currentCount - 1

            '''comparing header and detail

            For a As Integer = 0 To dtSOHeaders.Rows.Count - 1
                With dtSOHeaders
                    ' The marker is matched after trimming, so trailing spaces in the sheet don't
                    ' matter at this point.
                    If .Rows(a).Item(1).ToString.Trim = state Then
                        Cek = True
                    End If

                    ' Rows with an empty batch cell and rows whose batch cell reads "Batch No"
                    ' (the column-title rows) go into neither table.
                    If Not (.Rows(a).Item(0).ToString Is "") And Not (.Rows(a).Item(0).ToString = "Batch No") Then

                        If Cek = False Then
                            ' In the header section the batch cell must be numeric. Text that
                            ' won't convert throws, and the catch block shows it.
                            Dim valueCompare As Decimal = .Rows(a).Item(0).ToString
                            ' Header rows whose batch number is larger than totHeader are dropped.
                            If valueCompare <= totHeader Then
                                dtSOH.Rows.Add(.Rows(a).Item(0).ToString, .Rows(a).Item(1).ToString, .Rows(a).Item(2).ToString, .Rows(a).Item(3).ToString, .Rows(a).Item(4).ToString,
                                               .Rows(a).Item(5).ToString, .Rows(a).Item(6).ToString, .Rows(a).Item(7).ToString, .Rows(a).Item(8).ToString, .Rows(a).Item(9).ToString,
                                               .Rows(a).Item(10).ToString, .Rows(a).Item(11).ToString, .Rows(a).Item(12).ToString, .Rows(a).Item(13).ToString)
                            End If
                        Else
                            ' All 27 cells are copied by index, so the sheet must be at least 27
                            ' columns wide or this throws.
                            dtSOD.Rows.Add(.Rows(a).Item(0).ToString, .Rows(a).Item(1).ToString, .Rows(a).Item(2).ToString, .Rows(a).Item(3).ToString, .Rows(a).Item(4).ToString,
                                               .Rows(a).Item(5).ToString, .Rows(a).Item(6).ToString, .Rows(a).Item(7).ToString, .Rows(a).Item(8).ToString, .Rows(a).Item(9).ToString,
                                               .Rows(a).Item(10).ToString, .Rows(a).Item(11).ToString, .Rows(a).Item(12).ToString, .Rows(a).Item(13).ToString, .Rows(a).Item(14).ToString,
                                               .Rows(a).Item(15).ToString, .Rows(a).Item(16).ToString, .Rows(a).Item(17).ToString, .Rows(a).Item(18).ToString, .Rows(a).Item(19).ToString,
                                               .Rows(a).Item(20).ToString, .Rows(a).Item(21).ToString, .Rows(a).Item(22).ToString, .Rows(a).Item(23).ToString, .Rows(a).Item(24).ToString,
                                               .Rows(a).Item(25).ToString, .Rows(a).Item(26).ToString)
                        End If
                    End If

                End With
            Next

            ''Buka Error

            If Not Application.OpenForms.OfType(Of frmUploadError).Any Then
                frmUploadError.Show()
            Else
                If frmUploadError.WindowState = FormWindowState.Minimized Then
                    frmUploadError.WindowState = FormWindowState.Normal
                End If
                frmUploadError.Activate()
            End If

            frmUploadError.txtFileName.Text = excelPath

            ''Insert Data for each row

            Dim dgvrowcount As Integer = 0
            ' Every insert and update is only text in this list until executeMultiQuery runs it.
            ' Any Exit Sub before that point leaves all of it unexecuted.
            Dim listSOInsert As New List(Of String)

            ' SONumber is shared outside this form and is cleared so that the first header always
            ' reserves a fresh number.
            SONumber = ""
            Dim lastSONo As String = ""
            ' lastSONo holds the "SO" + yy + MM prefix of the current header. dictSONo maps each
            ' prefix seen in this upload to the last sequence number handed out for it.
            Dim lastSeqNo As Integer = 0
            Dim dictSONo As New Dictionary(Of String, Integer)
            ' This file's earlier orders per customer, which the database does not hold yet.
            Dim dictCustAmt As New Dictionary(Of String, Decimal)

            ' Headers are handled one after another. Each header is fully validated and queued
            ' together with all its details before the next one begins.
            For rowloop As Integer = 0 To dtSOH.Rows.Count - 1
                Dim totalWeightHead As Decimal = 0
                Dim totalQtyHead As Decimal = 0
                Dim totalAmtHead As Decimal = 0
                Dim valCust As String = ""
                Dim currCode As String = ""
                Dim strCommFlag As String = ""
                With dtSOH
                    valCust = .Rows(rowloop).Item(5).ToString.Trim

                    ' Sets creditLimit, balanceCL and balancePercent for this header's customer
                    ' from the database alone.
                    Dim chkCL As Boolean = CheckCustomerCreditBalance(valCust)
                    ' Takes off what earlier headers of this file already used for the same
                    ' customer. For example, 700 left in the database minus 250 used earlier in
                    ' the file leaves 450. balancePercent is not recalculated from this until
                    ' after the details.
                    If dictCustAmt.ContainsKey(valCust) Then balanceCL -= dictCustAmt(valCust)
                    If chkCL = False Then
                        ' A limit of zero or less stops the upload, whatever the balance.
                        If creditLimit <= 0 Then
                            Dim errorRow As Integer = 0
                            frmUploadError.dgvError.Rows.Add()
                            frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = .Rows(rowloop).Item(0).ToString
                            frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Customer code: " & valCust & " does not have Credit Limit."
                            Exit Sub
                        End If
                        If balancePercent <= 0 Then
                            Dim errorRow As Integer = 0
                            frmUploadError.dgvError.Rows.Add()
                            frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = .Rows(rowloop).Item(0).ToString
                            frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Customer code: " & valCust & " does not any Balanced."
                            Exit Sub
                        End If
                    End If


                    Dim dtSODatex As New Date
                    Dim numSODatex As String = ""

                    ''SODate
                    If .Rows(rowloop).Item(3).ToString.Trim.Length = 0 Then
                        Dim errorRow As Integer = 0
                        frmUploadError.dgvError.Rows.Add()
                        frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = .Rows(rowloop).Item(0).ToString
                        frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] SO Date should be filled "
                        Exit Sub
                    Else
                        If .Rows(rowloop).Item(3).ToString.IndexOf("/") > 0 Then
                            If Date.TryParseExact(.Rows(rowloop).Item(3).ToString, "dd/MM/yyyy", CultureInfo.CurrentCulture, DateTimeStyles.None, dtSODatex) Then
                                numSODatex = dtSODatex.ToString("dd/MM/yyyy")
                            Else
                                dtSODatex = CDate(.Rows(rowloop).Item(3).ToString)
                                numSODatex = dtSODatex.ToString("dd/MM/yyyy")
                            End If
                        Else
                            ' A serial with a fraction is rounded by the Integer conversion.
                            ' Non-numeric text throws to the catch block.
                            Dim numDate As Integer = .Rows(rowloop).Item(3).ToString
                            Dim dtVal As Date = Date.FromOADate(numDate)
                            numSODatex = dtVal.ToString("dd/MM/yyyy")
                        End If
                    End If
                    ' Text in dd/MM/yyyy form gives the year's last two digits from its last two
                    ' characters and the month from characters 3 and 4. The prefix is then "SO" +
                    ' yy + MM.
                    Dim thnSO As String = numSODatex.Substring(numSODatex.Length - 2)
                    Dim blnSO As String = numSODatex.Substring(3, 2)
                    lastSONo = "SO" & thnSO & blnSO

                    ''Commercial flag
                    strCommFlag = .Rows(rowloop).Item(1).ToString

                    ' And binds tighter than Or, so the check fails for a blank value or any value
                    ' other than exactly "Y" or "N" after trimming. "Y" is stored as "C" and "N"
                    ' as "N".
                    If strCommFlag.Trim = "" Or Not strCommFlag.Trim = "Y" And Not strCommFlag.Trim = "N" Then
                        Dim errorRow As Integer = 0
                        frmUploadError.dgvError.Rows.Add()
                        frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = .Rows(rowloop).Item(0).ToString
                        frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Commercial Flag : " & .Rows(rowloop).Item(1).ToString & " Should be have Y/N value at Template Excel"
                        Exit Sub
                    Else
                        If strCommFlag.Trim = "Y" Then
                            strCommFlag = "C"
                        Else
                            strCommFlag = "N"
                        End If
                    End If

                    ''Kanban flag
                    Dim strKBNFLAG As String = .Rows(rowloop).Item(2).ToString

                    ' The same Y/N rule as the commercial flag, except that "Y" is stored as "K".
                    If strKBNFLAG.Trim = "" Or Not strKBNFLAG.Trim = "Y" And Not strKBNFLAG.Trim = "N" Then
                        Dim errorRow As Integer = 0
                        frmUploadError.dgvError.Rows.Add()
                        frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = .Rows(rowloop).Item(0).ToString
                        frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Kanban Flag : " & .Rows(rowloop).Item(2).ToString & " Should be have Y/N value at Template Excel"
                        Exit Sub
                    Else
                        If strKBNFLAG.Trim = "Y" Then
                            strKBNFLAG = "K"
                        Else
                            strKBNFLAG = "N"
                        End If
                    End If

                    Dim strHC As String = .Rows(rowloop).Item(4).ToString
                    ' Each code is passed to Ifc as it appears in the sheet, without trimming. The
                    ' first code that Ifc rejects stops the whole upload.
                    Dim chkHC As Boolean = Ifc.UploadCheckHandlingClass(strHC)
                    If Not chkHC Then
                        Dim errorRow As Integer = 0
                        frmUploadError.dgvError.Rows.Add()
                        frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = .Rows(rowloop).Item(0).ToString
                        frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Handling Class : " & .Rows(rowloop).Item(4).ToString & " Not Exist at Master Table"
                        Exit Sub
                    End If

                    ''Checking CustomerCode Exist or Not Exist
                    Dim chkCust As Boolean = Ifc.UploadCheckCustomer(valCust)
                    If Not chkCust Then
                        Dim errorRow As Integer = 0
                        frmUploadError.dgvError.Rows.Add()
                        frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = .Rows(rowloop).Item(0).ToString
                        frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Customer Code : " & .Rows(rowloop).Item(5).ToString & " Not Exist at Master Table"
                        Exit Sub
                    End If

                    Dim picCode As String = .Rows(rowloop).Item(6).ToString
                    Dim chkPIC As Boolean = Ifc.UploadCheckPIC(picCode)
                    If Not chkPIC Then
                        Dim errorRow As Integer = 0
                        frmUploadError.dgvError.Rows.Add()
                        frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = .Rows(rowloop).Item(0).ToString
                        frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] PIC : " & .Rows(rowloop).Item(6).ToString & " Not Exist at Master Table"
                        Exit Sub
                    End If

                    Dim stlTerm As String = .Rows(rowloop).Item(9).ToString
                    Dim chkSettle As Boolean = Ifc.UploadCheckSettleTerm(stlTerm)
                    If Not chkSettle Then
                        Dim errorRow As Integer = 0
                        frmUploadError.dgvError.Rows.Add()
                        frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = .Rows(rowloop).Item(0).ToString
                        frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Settle Term : " & .Rows(rowloop).Item(9).ToString & " Not Exist at Master Table"
                        Exit Sub
                    End If

                    currCode = .Rows(rowloop).Item(10).ToString
                    Dim chkCurrency As Boolean = Ifc.UploadCheckCurrency(currCode)
                    If Not chkCurrency Then
                        Dim errorRow As Integer = 0
                        frmUploadError.dgvError.Rows.Add()
                        frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = .Rows(rowloop).Item(0).ToString
                        frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Currency Code : " & .Rows(rowloop).Item(10).ToString & " Not Exist at Master Table"
                        Exit Sub
                    End If

                    ' The PO number only has to be non-blank. It is not checked against any table.
                    Dim custPO As String = .Rows(rowloop).Item(11).ToString
                    If custPO.Trim = "" Then
                        Dim errorRow As Integer = 0
                        frmUploadError.dgvError.Rows.Add()
                        frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = .Rows(rowloop).Item(0).ToString
                        frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Customer PO No must be filled"
                        Exit Sub
                    End If
                    ' The limit goes into the header SQL as text, converted in the current
                    ' culture.
                    Dim creditLimitExc As String = creditLimit
                    Dim dlvToleranceStr As String = .Rows(rowloop).Item(12).ToString
                    Dim dlvTolerance As Decimal = 0
                    ' An empty tolerance means 0. Any other text is converted to Decimal, and
                    ' non-numeric text throws to the catch block.
                    If dlvToleranceStr = "" Then
                        dlvTolerance = 0
                    Else
                        dlvTolerance = .Rows(rowloop).Item(12).ToString
                    End If

                    ' The header SQL is built with the credit figures as they stand at this point:
                    ' after earlier headers of the same customer, but before this header's own
                    ' details are taken off.
                    strInsertSlsOrder = Ifc.SaveSO(strCommFlag, strKBNFLAG, thnSO, blnSO, ChangeFormatDate(numSODatex), "O", strHC, picCode,
                                   .Rows(rowloop).Item(7).ToString, .Rows(rowloop).Item(8).ToString, valCust, stlTerm,
                                   currCode, custPO, dlvTolerance, creditLimitExc, balanceCL, balancePercent, 0, 0,
                                   0, .Rows(rowloop).Item(13).ToString, excelPath, "Y", strUserLogin, SystemInformation.ComputerName, My.Application.Info.AssemblyName.Replace("_32", ""))

                    listSOInsert.Add(strInsertSlsOrder)
                    ' A number is reserved when the upload has none yet or when this header's yyMM
                    ' prefix hasn't been seen. Otherwise the number is worked out locally from
                    ' dictSONo.
                    If SONumber = "" Or Not dictSONo.ContainsKey(lastSONo.ToUpper) Then
                        Dim dtInx As New DataTable
                        Dim sqlConn As New SqlClient.SqlConnection(ConnectionString)
                        Dim cmd As New SqlClient.SqlCommand(strInsertSlsOrder, sqlConn)
                        sqlConn.Open()
                        transaction = sqlConn.BeginTransaction
                        cmd.Transaction = transaction
                        ' CommandTimeout 0 lets the command run with no time limit.
                        cmd.CommandTimeout = 0
                        Dim da As New SqlClient.SqlDataAdapter(cmd)
                        Try
                            da.Fill(dtInx)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message, mError, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            dtInx = Nothing
                            transaction.Rollback()
                            sqlConn.Close()
                        End Try

                        If dtInx IsNot Nothing AndAlso dtInx.Rows.Count > 0 Then
                            ' The last four characters are the sequence and the rest is the
                            ' prefix. For example, "SOyyMM0012" stores key "SOyyMM" with value 12.
                            SONumber = dtInx.Rows(0).Item("SONumber").ToString.Trim
                            lastSONo = SONumber.Substring(0, SONumber.Length - 4)
                            lastSeqNo = SONumber.Substring(SONumber.Length - 4)
                            dictSONo.Add(lastSONo, lastSeqNo)
                            ' The rollback means this call saves nothing; it only gave back the
                            ' number. The header's own SQL is still queued in listSOInsert and
                            ' runs with the final batch.
                            transaction.Rollback()
                            sqlConn.Close()
                        Else
                            Dim errorRow As Integer = 0
                            frmUploadError.dgvError.Rows.Add()
                            frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = rowloop + 1
                            frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = "[Header] Failed save data Header"
                            Exit Sub
                        End If
                    Else
                        ' The next number of this header's own month, which need not be the last one's.
                        Dim numSONoX As String = lastSONo.Trim.ToUpper
                        Dim numSeqNox As String = dictSONo(numSONoX)
                        ' For example, with 12 stored for the prefix, sqno becomes 13, the
                        ' dictionary holds 13, and "D4" pads it to "0013" on the end of the
                        ' prefix.
                        Dim sqno As Integer = CInt(numSeqNox) + 1
                        dictSONo(lastSONo.Trim.ToUpper) = sqno
                        numSeqNox = sqno.ToString("D4")
                        SONumber = numSONoX & numSeqNox
                    End If
                    frmUploadError.dgvError.Rows.Add()
                    ' dgvrowcount counts the success rows written so far, and each new row is
                    ' placed at that index.
                    frmUploadError.dgvError.Rows(dgvrowcount).Cells("colRowNo").Value = dtSOH.Rows(rowloop).Item(0).ToString
                    frmUploadError.dgvError.Rows(dgvrowcount).Cells("colErrorMsg").Value = "[Header] Success insert data with SONo =" & SONumber
                    dgvrowcount += 1

                    ''DETAIL
                    Dim data() As DataRow = dtSOD.Select("BatchNo =" + dtSOH.Rows(rowloop).Item(0))
                    Dim totData As Integer = (data.Count - 1)
                    For a As Integer = 0 To totData
                        With data
                            Dim qtyDtl As String = data(a).ItemArray(19).ToString.Trim
                            Dim weightDtl As String = data(a).ItemArray(20).ToString.Trim
                            Dim amtDtl As String = data(a).ItemArray(23).ToString.Trim
                            Dim uomCode As String = data(a).ItemArray(21).ToString.Trim

                            ' Details are validated in order. The first failure clears the whole
                            ' grid, including earlier success rows, writes a single message and
                            ' ends the upload with nothing run.
                            Dim chkUOM As Boolean = Ifc.UploadCheckUOM(uomCode)
                            If Not chkUOM Then
                                Dim errorRow As Integer = 0
                                frmUploadError.dgvError.Rows.Clear()
                                frmUploadError.dgvError.Rows.Add()
                                frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = dtSOH.Rows(rowloop).Item(0).ToString
                                frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] UOM code : " & uomCode & " Not Exist at Master Table"
                                Exit Sub
                            End If


                            '''Getting weight and QtyPack
                            GetProductWeightSheet(data(a).ItemArray(3))

                            Dim strSeq As String = data(a).ItemArray(1).ToString
                            If strSeq.Trim = "" Then
                                Dim errorRow As Integer = 0
                                frmUploadError.dgvError.Rows.Clear()
                                frmUploadError.dgvError.Rows.Add()
                                frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = dtSOH.Rows(rowloop).Item(0).ToString
                                frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] SO SeqNo should be filled "
                                Exit Sub
                            End If

                            Dim delvPlace As String = data(a).ItemArray(2).ToString
                            ' The delivery place is checked for this header's customer, not on its
                            ' own.
                            Dim chkDlvFlc As Boolean = Ifc.UploadCheckCustomerPlace(delvPlace, valCust)
                            If Not chkDlvFlc Then
                                Dim errorRow As Integer = 0
                                frmUploadError.dgvError.Rows.Clear()
                                frmUploadError.dgvError.Rows.Add()
                                frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = dtSOH.Rows(rowloop).Item(0).ToString
                                frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Delivery Place : " & delvPlace & " for Customer Code : " & valCust & " Not Exist at Master Table"
                                Exit Sub
                            End If

                            Dim prodNo As String = data(a).ItemArray(3).ToString
                            ' Provides the product master row that the part, model, maker, mill,
                            ' commodity, spec, coating, oiling and size cells are checked against.
                            Dim getProd As DataTable = Ifc.UploadGetID(prodNo)
                            If getProd.Rows.Count = 0 Then
                                Dim errorRow As Integer = 0
                                frmUploadError.dgvError.Rows.Clear()
                                frmUploadError.dgvError.Rows.Add()
                                frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = dtSOH.Rows(rowloop).Item(0).ToString
                                frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Product No : " & prodNo & " Not Exist  at Master Table"
                                Exit Sub
                            End If

                            ''CheckPartNo
                            Dim partNo As String = data(a).ItemArray(4).ToString.Trim
                            ' From here on, a blank cell takes the master value and a filled cell
                            ' must equal the master value exactly, as a case-sensitive string
                            ' comparison. The size columns below are compared as numbers instead.
                            If partNo = "" Then
                                partNo = If(Not IsDBNull(getProd.Rows(0).Item("PartNo")), getProd.Rows(0).Item("PartNo").ToString, "")
                            End If
                            If partNo <> "" And partNo <> getProd.Rows(0).Item("PartNo").ToString Then
                                Dim errorRow As Integer = 0
                                frmUploadError.dgvError.Rows.Clear()
                                frmUploadError.dgvError.Rows.Add()
                                frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = dtSOH.Rows(rowloop).Item(0).ToString
                                frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] PartNo value : " & partNo & " is not same with PartNo at Master Product : " & prodNo
                                Exit Sub
                            End If

                            ''CheckPartName
                            Dim partName As String = data(a).ItemArray(5).ToString.Trim
                            If partName = "" Then
                                partName = If(Not IsDBNull(getProd.Rows(0).Item("PartName")), getProd.Rows(0).Item("PartName").ToString, "")
                            End If
                            If partName <> "" And partName <> getProd.Rows(0).Item("PartName").ToString Then
                                Dim errorRow As Integer = 0
                                frmUploadError.dgvError.Rows.Clear()
                                frmUploadError.dgvError.Rows.Add()
                                frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = dtSOH.Rows(rowloop).Item(0).ToString
                                frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] PartName value : " & partName & " is not same with PartName at Master Product : " & prodNo
                                Exit Sub
                            End If

                            ' The delivery date follows the same parsing rules as the SO date, and
                            ' it must be filled.
                            Dim numDate As String = ""
                            If data(a).ItemArray(24).ToString.Trim.Length = 0 Then
                                Dim errorRow As Integer = 0
                                frmUploadError.dgvError.Rows.Clear()
                                frmUploadError.dgvError.Rows.Add()
                                frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = dtSOH.Rows(rowloop).Item(0).ToString
                                frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Delivery Date is not valid."
                                Exit Sub
                            Else
                                If data(a).ItemArray(24).ToString.IndexOf("/") > 0 Then
                                    Dim dtSODate As New Date
                                    If Date.TryParseExact(data(a).ItemArray(24).ToString, "dd/MM/yyyy", CultureInfo.CurrentCulture, DateTimeStyles.None, dtSODate) Then
                                        numDate = dtSODate.ToString("dd/MM/yyyy")
                                    Else
                                        dtSODate = CDate(data(a).ItemArray(24).ToString)
                                        numDate = dtSODate.ToString("dd/MM/yyyy")
                                    End If
                                Else
                                    Dim DateVal As Integer = data(a).ItemArray(24).ToString
                                    Dim dtVal As Date = Date.FromOADate(DateVal)
                                    numDate = dtVal.ToString("dd/MM/yyyy")
                                End If
                            End If

                            Dim locCode As String = data(a).ItemArray(6).ToString
                            Dim chkLoc As Boolean = Ifc.UploadCheckLocation(locCode)
                            If Not chkLoc Then
                                Dim errorRow As Integer = 0
                                frmUploadError.dgvError.Rows.Clear()
                                frmUploadError.dgvError.Rows.Add()
                                frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = dtSOH.Rows(rowloop).Item(0).ToString
                                frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Location code : " & locCode & " Not Exist  at Master Table"
                                Exit Sub
                            End If
                            Dim plantCode As String = data(a).ItemArray(7).ToString
                            ' The plant is checked together with the location, so a plant that
                            ' exists under a different location fails.
                            Dim chkPlant As Boolean = Ifc.UploadCheckPlant(plantCode, locCode)
                            If Not chkPlant Then
                                Dim errorRow As Integer = 0
                                frmUploadError.dgvError.Rows.Clear()
                                frmUploadError.dgvError.Rows.Add()
                                frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = dtSOH.Rows(rowloop).Item(0).ToString
                                frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Plant code : " & plantCode & " for Location code : " & locCode & " Not Exist at Master Table"
                                Exit Sub
                            End If

                            Dim model As String = data(a).ItemArray(8).ToString.Trim
                            If model = "" Then
                                model = If(Not IsDBNull(getProd.Rows(0).Item("Model")), getProd.Rows(0).Item("Model").ToString, "")
                            End If
                            If model <> "" And model <> getProd.Rows(0).Item("Model").ToString Then
                                Dim errorRow As Integer = 0
                                frmUploadError.dgvError.Rows.Clear()
                                frmUploadError.dgvError.Rows.Add()
                                frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = dtSOH.Rows(rowloop).Item(0).ToString
                                frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Model value : " & model & " is not same with Model at Master Product : " & prodNo
                                Exit Sub
                            End If
                            Dim makerCode As String = data(a).ItemArray(9).ToString.Trim
                            If makerCode = "" Then
                                ' A blank maker cell takes the master code. The code must both
                                ' pass Ifc's check and equal the master code; either failure gives
                                ' the same message.
                                makerCode = getProd.Rows(0).Item("MakerCode").ToString
                            End If
                            Dim chkMaker As Boolean = Ifc.UploadCheckMaker(makerCode)
                            If Not chkMaker Or makerCode <> getProd.Rows(0).Item("MakerCode").ToString Then
                                Dim errorRow As Integer = 0
                                frmUploadError.dgvError.Rows.Clear()
                                frmUploadError.dgvError.Rows.Add()
                                frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = dtSOH.Rows(rowloop).Item(0).ToString
                                frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Maker code : " & makerCode & " is not same with MakerCode at Master Product : " & prodNo
                                Exit Sub
                            End If

                            Dim millCode As String = data(a).ItemArray(10).ToString.Trim
                            If millCode = "" Then
                                millCode = getProd.Rows(0).Item("MillCode").ToString
                            End If
                            ' The mill is checked under the chosen maker and must also equal the
                            ' master's mill code.
                            Dim chkMill As Boolean = Ifc.UploadCheckMill(millCode, makerCode)
                            If Not chkMill Or millCode <> getProd.Rows(0).Item("MillCode").ToString Then
                                Dim errorRow As Integer = 0
                                frmUploadError.dgvError.Rows.Clear()
                                frmUploadError.dgvError.Rows.Add()
                                frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = dtSOH.Rows(rowloop).Item(0).ToString
                                frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Mill code : " & millCode & " is not same with MillCode at Master Product : " & prodNo
                                Exit Sub
                            End If
                            Dim commCode As String = data(a).ItemArray(11).ToString.Trim
                            If commCode = "" Then
                                commCode = getProd.Rows(0).Item("CommodityCode").ToString
                            End If
                            Dim chkCommCode As Boolean = Ifc.UploadCheckCommodity(commCode)
                            If Not chkCommCode Or commCode <> getProd.Rows(0).Item("CommodityCode").ToString Then
                                Dim errorRow As Integer = 0
                                frmUploadError.dgvError.Rows.Clear()
                                frmUploadError.dgvError.Rows.Add()
                                frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = dtSOH.Rows(rowloop).Item(0).ToString
                                frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Commodity code : " & commCode & " is not same with Commodity at Master Product : " & prodNo
                                Exit Sub
                            End If
                            Dim specCode As String = data(a).ItemArray(12).ToString.Trim
                            If specCode = "" Then
                                specCode = getProd.Rows(0).Item("SpecificationCode").ToString
                            End If
                            ' First, the spec must exist under the commodity. Then it must equal
                            ' the master's spec code. The two failures give different messages.
                            Dim chkSpec As Boolean = Ifc.UploadCheckSpecification(specCode, commCode)
                            If Not chkSpec Then
                                Dim errorRow As Integer = 0
                                frmUploadError.dgvError.Rows.Clear()
                                frmUploadError.dgvError.Rows.Add()
                                frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = dtSOH.Rows(rowloop).Item(0).ToString
                                frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Spec code : " & specCode & " for Commodity code : " & commCode & " Not Exist at Master Table"
                                Exit Sub
                            End If
                            If specCode <> getProd.Rows(0).Item("SpecificationCode").ToString Then
                                Dim errorRow As Integer = 0
                                frmUploadError.dgvError.Rows.Clear()
                                frmUploadError.dgvError.Rows.Add()
                                frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = dtSOH.Rows(rowloop).Item(0).ToString
                                frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Spec code : " & specCode & " is not same with SpecCode at Master Product : " & prodNo
                                Exit Sub
                            End If
                            Dim coatCode As String = data(a).ItemArray(13).ToString.Trim
                            If coatCode = "" Then
                                coatCode = If(Not IsDBNull(getProd.Rows(0).Item("CoatingCode")), getProd.Rows(0).Item("CoatingCode").ToString, "")
                            End If
                            ' A coating code is only checked for existence under the spec and is
                            ' not compared with the master. A blank master coating leaves it ""
                            ' and skips the check.
                            Dim chkCoat As Boolean = Ifc.UploadCheckCoating(coatCode, specCode)
                            If coatCode <> "" And Not chkCoat Then
                                Dim errorRow As Integer = 0
                                frmUploadError.dgvError.Rows.Clear()
                                frmUploadError.dgvError.Rows.Add()
                                frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = dtSOH.Rows(rowloop).Item(0).ToString
                                frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Coating code : " & coatCode & " for Specification code : " & specCode & " Not Exist at Master Table"
                                Exit Sub
                            End If

                            Dim oilCode As String = data(a).ItemArray(14).ToString.Trim
                            If oilCode = "" Then
                                oilCode = getProd.Rows(0).Item("Oiling").ToString
                            End If
                            ' Oiling has no lookup table check; it only has to equal the master
                            ' text.
                            If oilCode <> getProd.Rows(0).Item("Oiling").ToString Then
                                Dim errorRow As Integer = 0
                                frmUploadError.dgvError.Rows.Clear()
                                frmUploadError.dgvError.Rows.Add()
                                frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = dtSOH.Rows(rowloop).Item(0).ToString
                                frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Oiling value : " & oilCode & " is not same with Oiling at Master Product : " & prodNo
                                Exit Sub
                            End If
                            Dim thick As Decimal = 0
                            Dim thickStr As String = data(a).ItemArray(15).ToString.Trim
                            If thickStr = "" Then
                                thickStr = getProd.Rows(0).Item("Thick").ToString
                            End If
                            ' Size values are compared as Decimals, so "1.0" in the sheet matches
                            ' "1.00" in the master. Text that won't convert throws to the catch
                            ' block.
                            thick = CDec(thickStr)
                            If thick <> CDec(getProd.Rows(0).Item("Thick").ToString) Then
                                Dim errorRow As Integer = 0
                                frmUploadError.dgvError.Rows.Clear()
                                frmUploadError.dgvError.Rows.Add()
                                frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = dtSOH.Rows(rowloop).Item(0).ToString
                                frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Thick value : " & thickStr & " is not same with Thick at Master Product : " & prodNo
                                Exit Sub
                            End If
                            Dim width As Decimal = 0
                            Dim widthStr As String = data(a).ItemArray(16).ToString.Trim
                            If widthStr = "" Then
                                widthStr = getProd.Rows(0).Item("Width").ToString
                            End If
                            width = CDec(widthStr)
                            If width <> CDec(getProd.Rows(0).Item("Width").ToString) Then
                                Dim errorRow As Integer = 0
                                frmUploadError.dgvError.Rows.Clear()
                                frmUploadError.dgvError.Rows.Add()
                                frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = dtSOH.Rows(rowloop).Item(0).ToString
                                frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Width value : " & widthStr & " is not same with Width at Master Product : " & prodNo
                                Exit Sub
                            End If
                            Dim length1 As Decimal = 0
                            Dim length1Str As String = data(a).ItemArray(17).ToString.Trim
                            If length1Str = "" Then
                                length1Str = getProd.Rows(0).Item("Length1").ToString
                            End If
                            length1 = CDec(length1Str)
                            If length1 <> CDec(getProd.Rows(0).Item("Length1").ToString) Then
                                Dim errorRow As Integer = 0
                                frmUploadError.dgvError.Rows.Clear()
                                frmUploadError.dgvError.Rows.Add()
                                frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = dtSOH.Rows(rowloop).Item(0).ToString
                                frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Length1 value : " & length1Str & " is not same with Length1 at Master Product : " & prodNo
                                Exit Sub
                            End If
                            ' When Length1 is positive and Weight is blank, the weight is worked
                            ' out as qty × WeightSheet, for example 10 × 2.37 = 23.7, written
                            ' "24". "N0" rounds to a whole number and adds group separators in the
                            ' current culture; CDec below reads them back. Otherwise a blank
                            ' weight stays blank.
                            If length1 > 0 Then
                                If weightDtl = "" Then
                                    If WeightSheet = "" Then
                                        Dim errorRow As Integer = 0
                                        frmUploadError.dgvError.Rows.Clear()
                                        frmUploadError.dgvError.Rows.Add()
                                        frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = dtSOH.Rows(rowloop).Item(0).ToString
                                        frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Weight/Sheet value cannot found at Master Product: " + data(a).ItemArray(3)
                                        Exit Sub
                                    Else
                                        If qtyDtl = "" Then
                                            Dim errorRow As Integer = 0
                                            frmUploadError.dgvError.Rows.Clear()
                                            frmUploadError.dgvError.Rows.Add()
                                            frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = dtSOH.Rows(rowloop).Item(0).ToString
                                            frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] For empty Weight, Qty Product should be filled"
                                            Exit Sub
                                        Else
                                            ' Commas are removed before conversion, so grouped
                                            ' text such as "1,250.5" reads as 1250.5.
                                            Dim numWeightSheet As Decimal = WeightSheet.Replace(",", "")
                                            Dim numWeight As Decimal = 0
                                            numWeight = CDec(qtyDtl) * numWeightSheet
                                            weightDtl = numWeight.ToString("N0")
                                        End If
                                    End If
                                End If
                            End If

                            Dim length2 As Decimal = 0
                            Dim length2Master As Decimal = 0
                            Dim length2Str As String = data(a).ItemArray(18).ToString.Trim
                            If length2Str = "" Then
                                length2Str = If(Not IsDBNull(getProd.Rows(0).Item("Length2")), getProd.Rows(0).Item("Length2").ToString, "")
                            End If
                            ' A null master Length2 counts as 0. A blank sheet value also counts
                            ' as 0, so both missing values match.
                            If Not IsDBNull(getProd.Rows(0).Item("Length2")) Then
                                length2Master = getProd.Rows(0).Item("Length2").ToString
                            End If
                            If length2Str <> "" Then
                                length2 = CDec(length2Str)
                            End If
                            If length2 <> length2Master Then
                                Dim errorRow As Integer = 0
                                frmUploadError.dgvError.Rows.Clear()
                                frmUploadError.dgvError.Rows.Add()
                                frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = dtSOH.Rows(rowloop).Item(0).ToString
                                frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Length2 value : " & length2Str & " is not same with Length2 at Master Product : " & prodNo
                                Exit Sub
                            End If

                            Dim unitPrice As String = data(a).ItemArray(22).ToString
                            ' Price and amount are required only when the commercial flag mapped
                            ' to "C". Non-commercial headers may leave them blank.
                            If unitPrice.Trim = "" And strCommFlag = "C" Then
                                Dim errorRow As Integer = 0
                                frmUploadError.dgvError.Rows.Clear()
                                frmUploadError.dgvError.Rows.Add()
                                frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = dtSOH.Rows(rowloop).Item(0).ToString
                                frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Price should be filled for commercial product."
                                Exit Sub
                            End If
                            If amtDtl.Trim = "" And strCommFlag = "C" Then
                                Dim errorRow As Integer = 0
                                frmUploadError.dgvError.Rows.Clear()
                                frmUploadError.dgvError.Rows.Add()
                                frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = dtSOH.Rows(rowloop).Item(0).ToString
                                frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Amount should be filled for commercial product."
                                Exit Sub
                            End If

                            ' The detail SQL carries the header's SONumber and the product's
                            ' WeightSheet and QtyPack as they were loaded for this row.
                            strInsertSlsOrderDetail = Ifc.SaveSODetail(SONumber, strSeq, prodNo, numDate, data(a).ItemArray(25).ToString, delvPlace, locCode, plantCode,
                                                                           partNo, partName, model, makerCode, millCode, commCode, specCode, coatCode, oilCode,
                                                                           thick, width, length1, length2Str, qtyDtl, weightDtl, WeightSheet, QtyPack,
                                                                           uomCode, currCode, unitPrice, amtDtl, data(a).ItemArray(26).ToString, "Y", "", "O", "", "",
                                                                           strUserLogin, SystemInformation.ComputerName, My.Application.Info.AssemblyName.Replace("_32", ""))
                            listSOInsert.Add(strInsertSlsOrderDetail)

                            ''''Total Qty/Total Weight,total Amount

                            If weightDtl.Trim.Length > 0 Then
                                totalWeightHead += CDec(weightDtl)
                            End If
                            If qtyDtl.Trim.Length > 0 Then
                                totalQtyHead += CDec(qtyDtl)
                            End If
                            If amtDtl.Trim.Length > 0 Then
                                totalAmtHead += CDec(amtDtl)
                                balanceCL -= CDec(amtDtl)
                            End If
                            ' For example, 450 left, then details of 200 and 300, leaves -50 after
                            ' the second detail, and the upload stops there.
                            If balanceCL < 0 Then
                                Dim errorRow As Integer = 0
                                frmUploadError.dgvError.Rows.Clear()
                                frmUploadError.dgvError.Rows.Add()
                                frmUploadError.dgvError.Rows(errorRow).Cells("colRowNo").Value = dtSOH.Rows(rowloop).Item(0).ToString
                                frmUploadError.dgvError.Rows(errorRow).Cells("colErrorMsg").Value = " [Upload data failed] Balance Creadit Limit Customer already Exceed."
                                Exit Sub
                            End If
                            frmUploadError.dgvError.Rows.Add()
                            frmUploadError.dgvError.Rows(dgvrowcount).Cells("colRowNo").Value = data(a).ItemArray(0)
                            frmUploadError.dgvError.Rows(dgvrowcount).Cells("colErrorMsg").Value = "[Detail] Success insert detail data with SONo =" & SONumber & " SeqNo :" & strSeq
                            dgvrowcount += 1
                        End With
                    Next
                    ' Adds this header's total to what the file has already used for this
                    ' customer, so a later header for the same customer subtracts it from its own
                    ' balance.
                    dictCustAmt(valCust) = If(dictCustAmt.ContainsKey(valCust), dictCustAmt(valCust), 0) + totalAmtHead
                    ' The percentage is recalculated only when there is a limit, which avoids
                    ' dividing by zero.
                    If creditLimit > 0 Then
                        balancePercent = Math.Round((balanceCL / creditLimit) * 100, 3, MidpointRounding.ToEven)
                    End If
                    ' dgvrowcount is cumulative across headers. A count of 1 or less means no
                    ' detail has succeeded yet in this upload; the upload then ends with the form
                    ' reset and nothing run.
                    If dgvrowcount > 1 And SONumber <> "" Then
                        ' The update SQL is queued after this header's details and carries the
                        ' totals and credit figures worked out above.
                        Dim strInserSOUpdate As String = Ifc.UpdateUploadSO(SONumber, totalWeightHead, totalQtyHead, totalAmtHead, balanceCL, balancePercent)
                        listSOInsert.Add(strInserSOUpdate)
                    Else
                        SONumber = ""
                        btnState(Me, stateEntry)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If

                End With
            Next

            ' All queued headers, details and updates are run in one call. DAL.transacResult tells
            ' whether it worked.
            DAL.executeMultiQuery(listSOInsert)

            ' On success the form closes before frmSearch reloads its data. On failure the form is
            ' reset and stays open.
            If DAL.transacResult And dgvrowcount > 1 Then
                ShowMessageBox("ADDED", "", "")
                txtFileName.Text = ""
                Me.Close()
                frmSearch.refreshData()
            Else
                SONumber = ""
                btnState(Me, stateEntry)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

        Catch ex As Exception
            ' Excel may already have been killed after reading, so it is only killed here if still
            ' running. The grid is then cleared so setError can write the exception into its first
            ' row.
            If Not proc.HasExited Then proc.Kill()
            frmUploadError.dgvError.Rows.Clear()
            frmUploadError.txtFileName.Text = excelPath
            frmUploadError.Show()

            SONumber = ""
            setError(ex)
        End Try
    End Sub
End Class
