' Saves, cancels and deletes sales orders from the entry form, working in the mode held in
' stateEntry. A save in "new" mode runs the header statement inside a rolled-back transaction to
' learn the order number. It then builds one statement per grid line with that number and hands
' the header and the lines as one list to DAL.executeMultiQuery. A save in "edit" mode first
' compares the stored row timestamp with strTimeStamp, then turns each marked grid row into a
' delete, insert or update statement; inspection drawing files are uploaded on the spot, before
' either list runs. Delete sets Status to 'N' on the header and its lines after the same timestamp
' check, and cancel and each finished action reload the order with GetEdit or clear the form, then
' reset the buttons through btnState and fieldState.
Imports SL01.CommonClass
Imports SL01SlsOrd.mdl
Imports System.Data.SqlClient
Imports SL01.ConfigLib
Imports System.Text
Imports SL01


Partial Public Class frmEntry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the form as a new order or as changes to the loaded one, according to stateEntry; any
    ''' other state goes straight to the button lockdown at the end. All writes go through statement
    ''' lists given to DAL.executeMultiQuery, and success is read afterwards from DAL.transacResult
    ''' rather than returned. Any exception thrown on the way lands in the Catch at the end. One
    ''' example is CInt or CDec on a blank or non-numeric cell.
    ''' </summary>
    Private Sub fSaveData()
        ' The class-level list is emptied on every save so statements from an earlier attempt are
        ' not replayed; the new-mode branch fills this list, while the edit branch declares its
        ' own local list of the same name.
        AllStrCollection = New List(Of String)
        ' A failed validation leaves before any button or database change.
        If CheckValidation() = False Then Exit Sub
        btnFlag(Me)
        Try
            Dim SQLSaveDetail As String
            If stateEntry = "new" Then
                Dim strQry As String = ""
                Dim SOTypeCode As String = ""
                Dim OrderTypeCode As String = ""
                Dim activetStatus As String = ""
                Dim DtSO As New DataTable
                ' Each radio group maps to a one-letter code; with no button in a group checked,
                ' its code stays an empty string and is passed on as such.
                If RbCommercial.Checked = True Then
                    SOTypeCode = "C"
                ElseIf RbNonCommercial.Checked = True Then
                    SOTypeCode = "N"
                ElseIf RbStock.Checked = True Then
                    SOTypeCode = "S"
                End If

                ' Only the exact text "Active" gives "Y"; any other text, including a blank box,
                ' gives "N".
                If TxtStatus.Text = "Active" Then
                    activetStatus = "Y"
                Else
                    activetStatus = "N"
                End If

                If RbKanban.Checked = True Then
                    OrderTypeCode = "K"
                ElseIf RbNonKanban.Checked = True Then
                    OrderTypeCode = "N"
                End If

                ' This statement goes into the batch below as its first entry, so the header is
                ' written before any of its lines.
                strQry = ifc.SaveSO(SOTypeCode, _
                                    OrderTypeCode, _
                                    CbSOYear.SelectedValue, _
                                    CBSOMonth.SelectedValue, _
                                    ChangeFormatDate(TxtSODate.Text), _
                                    CbSOStatus.SelectedValue, _
                                    CbHandlingClass.SelectedValue, _
                                    CbPIC.SelectedValue, _
                                    CbTax.SelectedValue, _
                                    CbFacility.SelectedValue, _
                                    CbCustomer.SelectedValue, _
                                    CbSettleTerm.SelectedValue, _
                                    CbCurrency.SelectedValue, _
                                    TxtPONo.Text, _
                                    TxtDelTol.Text, _
                                    TxtCreditLimit.Text, _
                                    TxtBalanceCL.Text, _
                                    TxtBalancePercent.Text, _
                                    TxtSumQty.Text, _
                                    TxtSumWeight.Text, _
                                    TxtSumAmount.Text, _
                                    TxtNote.Text, _
                                    "", _
                                    activetStatus, _
                                    strUserLogin, SystemInformation.ComputerName, "SL01SlsOrd")

                AllStrCollection.Add(strQry)

                'transaction
                Dim conn As New SqlConnection(ConnectionString)
                ' The header statement is run once here only to learn the new order number. The
                ' transaction is then rolled back, and the same statement is replayed in the batch
                ' below.
                Dim cmd As New SqlCommand(strQry, conn)
                conn.Open()
                ' transaction is a class field, so the Catch at the end of this method can still
                ' reach it and test whether it is open.
                transaction = conn.BeginTransaction
                cmd.Transaction = transaction
                ' A CommandTimeout of 0 lets the SqlCommand wait for the header statement without
                ' a time limit.
                cmd.CommandTimeout = 0
                Dim sdaSO As New SqlDataAdapter(cmd)

                Try
                    ' If the header statement fails, the database message is shown, the
                    ' transaction is rolled back and the method is left; no lines are built and no
                    ' batch runs.
                    sdaSO.Fill(DtSO)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, mError, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    DtSO = Nothing
                    transaction.Rollback()
                    conn.Close()
                    Exit Sub
                End Try
                ' A missing row throws and ends in the outer Catch. A DBNull number becomes "",
                ' which skips the lines and fails the check after the batch.
                SONumber = DtSO.Rows(0)("SONumber").ToString().Trim

                transaction.Rollback()
                conn.Close()
                ' Lines are built and the batch is run only when the grid has at least one row and
                ' a number came back; with SONumber "" the batch is skipped and the check after it
                ' takes the failure path.
                If GridDetail.Rows.Count > 0 And SONumber <> "" Then
                    For j As Integer = 0 To GridDetail.Rows.Count - 1

                        ' A cell whose Value is Nothing makes ToString throw a
                        ' NullReferenceException, which goes to the outer Catch; the trial
                        ' transaction is already rolled back by then, so the guard there skips a
                        ' second Rollback.
                        Dim strFileInspection As String = GridDetail.Rows(j).Cells("colFileInspectionDrawing").Value.ToString.Trim
                        If Not strFileInspection = "" Then
                            If System.IO.File.Exists(strFileInspection) Then
                                ' Single quotes in the path are doubled so the path stays one SQL
                                ' string literal: C:\a'b.pdf is sent as 'C:\a''b.pdf'.
                                Dim CommandSQL As String = "SELECT ProgramID, UploadPath FROM SYS_Image WHERE ProgramID = 'SL01SlsOrd' AND UploadPath = '" & strFileInspection.Replace("'", "''") & "'"
                                Dim dtImage As DataTable = DAL.GetDataTable(CommandSQL)
                                ' A file already registered for this program and path is not
                                ' uploaded again; a path that does not exist on disk is never
                                ' uploaded but is still written into the line statement below.
                                If dtImage.Rows.Count <= 0 Then
                                    ' The upload runs at once. It is not one of the statements
                                    ' collected for the batch, so it happens before that
                                    ' batch and apart from it.
                                    ifc.InsertImage(strFileInspection, "spUploadImage1")
                                End If
                            End If

                        End If
                        ' Every line gets the number learned from the trial run. CInt and CDec
                        ' convert the text of sequence, thickness, width, first length, quantity
                        ' and weight; a blank or non-numeric cell throws into the outer Catch, so
                        ' the batch never runs, though uploads for earlier rows have already
                        ' happened.
                        SQLSaveDetail = ifc.SaveSODetail(SONumber, CInt(GridDetail.Rows(j).Cells("colSeqNo").Value.ToString.Trim), _
                                                        GridDetail.Rows(j).Cells("colProductNo").Value.ToString.Trim, _
                                                        GridDetail.Rows(j).Cells("colDlvDate").Value.ToString.Trim, _
                                                        GridDetail.Rows(j).Cells("colDeliveryTime").Value.ToString.Trim, _
                                                        getCode(GridDetail.Rows(j).Cells("colDlvLocation").Value.ToString.Trim()), _
                                                        getCode(GridDetail.Rows(j).Cells("colLocation").Value.ToString.Trim()), _
                                                        getCode(GridDetail.Rows(j).Cells("colPlant").Value.ToString.Trim()), _
                                                        GridDetail.Rows(j).Cells("colPartNo").Value.ToString.Trim, _
                                                        GridDetail.Rows(j).Cells("colPartName").Value.ToString.Trim, _
                                                        GridDetail.Rows(j).Cells("colModel").Value.ToString.Trim, _
                                                        getCode(GridDetail.Rows(j).Cells("colMaker").Value.ToString.Trim()), _
                                                        getCode(GridDetail.Rows(j).Cells("colMill").Value.ToString.Trim()), _
                                                        getCode(GridDetail.Rows(j).Cells("colCommodity").Value.ToString.Trim()), _
                                                        GridDetail.Rows(j).Cells("colSpecCd").Value.ToString.Trim, _
                                                        GridDetail.Rows(j).Cells("colCoatCd").Value.ToString.Trim, _
                                                        GridDetail.Rows(j).Cells("colOiling").Value.ToString.Trim, _
                                                        CDec(GridDetail.Rows(j).Cells("colThick").Value.ToString.Trim), _
                                                        CDec(GridDetail.Rows(j).Cells("colWidth").Value.ToString.Trim), _
                                                        CDec(GridDetail.Rows(j).Cells("colLength1").Value.ToString.Trim), _
                                                        GridDetail.Rows(j).Cells("colLength2").Value.ToString.Trim, _
                                                        CDec(GridDetail.Rows(j).Cells("colQty").Value.ToString.Trim), _
                                                        CDec(GridDetail.Rows(j).Cells("colWeight").Value.ToString.Trim), GridDetail.Rows(j).Cells("colUnitWeight").Value.ToString.Trim, GridDetail.Rows(j).Cells("colQtyPack").Value.ToString.Trim, _
                                                        getCode(GridDetail.Rows(j).Cells("colUOM").Value.ToString.Trim()), _
                                                        getCode(GridDetail.Rows(j).Cells("colCurrency").Value.ToString.Trim()), _
                                                        GridDetail.Rows(j).Cells("colPrice").Value.ToString.Trim, _
                                                        GridDetail.Rows(j).Cells("colAmount").Value.ToString.Trim, _
                                                        GridDetail.Rows(j).Cells("colRemark").Value.ToString.Trim, _
                                                        "Y", _
                                                        GridDetail.Rows(j).Cells("colFileInspectionDrawing").Value.ToString.Trim, _
                                                        "O", _
                                                        GridDetail.Rows(j).Cells("colNextProcess").Value.ToString.Trim, _
                                                        GridDetail.Rows(j).Cells("colNextDocNo").Value.ToString.Trim, _
                                                        strUserLogin, SystemInformation.ComputerName, "SL01SlsOrd")
                        ' Lines follow the header in grid order, so the list reads header, row 0,
                        ' row 1, and so on.
                        AllStrCollection.Add(SQLSaveDetail)


                    Next
                    ' The collected list runs only here; its outcome is not returned but read from
                    ' DAL.transacResult below.
                    DAL.executeMultiQuery(AllStrCollection)
                End If

                ' VB And evaluates both sides; success needs the batch result to be True and the
                ' number to be non-empty.
                If DAL.transacResult And SONumber <> "" Then
                    ShowMessageBox("ADDED")

                    ' On success the form leaves entry mode, the search list is refreshed and the
                    ' saved order is read back with GetEdit, so the form shows what the database
                    ' holds.
                    stateEntry = "search"
                    stateList = "search"

                    frmSearch.refreshData()
                    GetEdit(SONumber)
                    btnState(Me, stateEntry)
                    fieldState(Me, stateEntry)
                Else
                    ' On failure the number is cleared and stateEntry stays "new", so a second
                    ' Save repeats the trial run to learn a number; Exit Sub skips the lockdown at
                    ' the end.
                    SONumber = ""
                    btnState(Me, stateEntry)
                    Cursor = Cursors.Default

                    Exit Sub
                End If
            ElseIf stateEntry = "edit" Then

                Dim SQLEditHeader As String = ""
                Dim SQLEditDetail As String = ""
                Dim strTypeCode As String = ""
                Dim strOrderTypeCode As String = ""
                Dim strUpdStatus As String = ""
                ' This local list hides the class field AllStrCollection for the rest of the
                ' branch, so the edit statements collect here and the field stays empty.
                Dim AllStrCollection As New List(Of String)

                Dim DtTSO As New DataTable
                ' Re-reads the stored order for the timestamp; if no row comes back, Rows(0)
                ' throws and the outer Catch shows the message.
                DtTSO = ifc.GetCurrentSOData(SONumber)
                ' Both sides must be turned into text with the same encoding, or equal timestamps
                ' would not compare equal. Latin-1 gives every byte a character of its own, so
                ' different timestamps never read the same (as bytes from 0x80 do in UTF-8).
                Dim strTS As String = System.Text.Encoding.GetEncoding("iso-8859-1").GetString(DtTSO.Rows(0)("Timestamp"))
                ' A differing timestamp leads to the MULTIUSER branch below, where nothing is
                ' written and the stored order is reloaded.
                If strTS.Equals(strTimeStamp) Then
                    If RbCommercial.Checked = True Then
                        strTypeCode = "C"
                    ElseIf RbNonCommercial.Checked = True Then
                        strTypeCode = "N"
                    ElseIf RbStock.Checked = True Then
                        strTypeCode = "S"
                    End If

                    If TxtStatus.Text = "Active" Then
                        strUpdStatus = "Y"
                    Else
                        strUpdStatus = "N"
                    End If

                    If RbKanban.Checked = True Then
                        strOrderTypeCode = "K"
                    ElseIf RbNonKanban.Checked = True Then
                        strOrderTypeCode = "N"
                    End If

                    ' Unlike the new-mode header, the numeric boxes go through CDec here, so a
                    ' blank credit limit, balance or total box throws before any statement runs.
                    SQLEditHeader = ifc.UpdateSOHeader(SONumber, strTypeCode, strOrderTypeCode, _
                                                        ChangeFormatDate(TxtSODate.Text), _
                                                        CbSOStatus.SelectedValue, CbHandlingClass.SelectedValue, _
                                                        CbPIC.SelectedValue, CbTax.SelectedValue, _
                                                        CbFacility.SelectedValue, CbCustomer.SelectedValue, _
                                                        CbSettleTerm.SelectedValue, CbCurrency.SelectedValue, _
                                                        TxtPONo.Text, TxtDelTol.Text, CDec(TxtCreditLimit.Text), _
                                                        CDec(TxtBalanceCL.Text), CDec(TxtBalancePercent.Text), _
                                                        CDec(TxtSumQty.Text), CDec(TxtSumWeight.Text), _
                                                        CDec(TxtSumAmount.Text), TxtNote.Text, _
                                                        strUpdStatus, _
                                                        strUserLogin, SystemInformation.ComputerName, "SL01SlsOrd")
                    ' The header update is first in the list, ahead of every line statement.
                    AllStrCollection.Add(SQLEditHeader)


                    If GridDetail.Rows.Count > 0 Then
                        For i As Integer = 0 To GridDetail.Rows.Count - 1
                            ' The row header marker decides the statement: "X" deletes the line by
                            ' its sequence number, "+" inserts it, "V" updates it. Rows with no
                            ' marker are left out of the list.
                            If Not IsNothing(GridDetail.Rows(i).HeaderCell.Value) Then
                                If GridDetail.Rows(i).HeaderCell.Value.ToString = "X" Then
                                    SQLEditDetail = ifc.DeleteSODetail(SONumber, Convert.ToInt32(GridDetail.Rows(i).Cells("colSeqNo").Value.ToString.Trim), strUserLogin)
                                ElseIf GridDetail.Rows(i).HeaderCell.Value.ToString = "+" Then

                                    ' Insert and update both repeat the new-mode file upload check
                                    ' before their statement is built; the delete path never
                                    ' uploads.
                                    Dim strFileInspection As String = GridDetail.Rows(i).Cells("colFileInspectionDrawing").Value.ToString.Trim
                                    If Not strFileInspection = "" Then
                                        If System.IO.File.Exists(strFileInspection) Then
                                            Dim CommandSQL As String = "SELECT ProgramID, UploadPath FROM SYS_Image WHERE ProgramID = 'SL01SlsOrd' AND UploadPath = '" & strFileInspection.Replace("'", "''") & "'"
                                            Dim dtImage As DataTable = DAL.GetDataTable(CommandSQL)
                                            If dtImage.Rows.Count <= 0 Then
                                                ifc.InsertImage(strFileInspection, "spUploadImage1")
                                            End If
                                        End If

                                    End If
                                    ' A "+" row is written with the same SaveSODetail statement as
                                    ' a line of a new order, under the existing SONumber.
                                    SQLEditDetail = ifc.SaveSODetail(SONumber, CInt(GridDetail.Rows(i).Cells("colSeqNo").Value.ToString.Trim), _
                                                                    GridDetail.Rows(i).Cells("colProductNo").Value.ToString.Trim, _
                                                                    GridDetail.Rows(i).Cells("colDlvDate").Value.ToString.Trim, _
                                                                    GridDetail.Rows(i).Cells("colDeliveryTime").Value.ToString.Trim, _
                                                                    getCode(GridDetail.Rows(i).Cells("colDlvLocation").Value.ToString.Trim()), _
                                                                    getCode(GridDetail.Rows(i).Cells("colLocation").Value.ToString.Trim()), _
                                                                    getCode(GridDetail.Rows(i).Cells("colPlant").Value.ToString.Trim()), _
                                                                    GridDetail.Rows(i).Cells("colPartNo").Value.ToString.Trim, _
                                                                    GridDetail.Rows(i).Cells("colPartName").Value.ToString.Trim, _
                                                                    GridDetail.Rows(i).Cells("colModel").Value.ToString.Trim, _
                                                                    getCode(GridDetail.Rows(i).Cells("colMaker").Value.ToString.Trim()), _
                                                                    getCode(GridDetail.Rows(i).Cells("colMill").Value.ToString.Trim()), _
                                                                    getCode(GridDetail.Rows(i).Cells("colCommodity").Value.ToString.Trim()), _
                                                                    GridDetail.Rows(i).Cells("colSpecCd").Value.ToString.Trim, _
                                                                    GridDetail.Rows(i).Cells("colCoatCd").Value.ToString.Trim, _
                                                                    GridDetail.Rows(i).Cells("colOiling").Value.ToString.Trim, _
                                                                    CDec(GridDetail.Rows(i).Cells("colThick").Value.ToString.Trim), _
                                                                    CDec(GridDetail.Rows(i).Cells("colWidth").Value.ToString.Trim), _
                                                                    CDec(GridDetail.Rows(i).Cells("colLength1").Value.ToString.Trim), _
                                                                    GridDetail.Rows(i).Cells("colLength2").Value.ToString.Trim, _
                                                                    CDec(GridDetail.Rows(i).Cells("colQty").Value.ToString.Trim), _
                                                                    CDec(GridDetail.Rows(i).Cells("colWeight").Value.ToString.Trim), GridDetail.Rows(i).Cells("colUnitWeight").Value.ToString.Trim, GridDetail.Rows(i).Cells("colQtyPack").Value.ToString.Trim, _
                                                                    getCode(GridDetail.Rows(i).Cells("colUOM").Value.ToString.Trim()), _
                                                                    getCode(GridDetail.Rows(i).Cells("colCurrency").Value.ToString.Trim()), _
                                                                    GridDetail.Rows(i).Cells("colPrice").Value.ToString.Trim, _
                                                                    GridDetail.Rows(i).Cells("colAmount").Value.ToString.Trim, _
                                                                    GridDetail.Rows(i).Cells("colRemark").Value.ToString.Trim, _
                                                                    "Y", _
                                                                   GridDetail.Rows(i).Cells("colFileInspectionDrawing").Value.ToString.Trim, _
                                                                   "O", _
                                                                   GridDetail.Rows(i).Cells("colNextProcess").Value.ToString.Trim, _
                                                                   GridDetail.Rows(i).Cells("colNextDocNo").Value.ToString.Trim, _
                                                                   strUserLogin, SystemInformation.ComputerName, "SL01SlsOrd")

                                ElseIf GridDetail.Rows(i).HeaderCell.Value.ToString = "V" Then

                                    Dim strFileInspection As String = GridDetail.Rows(i).Cells("colFileInspectionDrawing").Value.ToString.Trim
                                    If Not strFileInspection = "" Then
                                        If System.IO.File.Exists(strFileInspection) Then
                                            Dim CommandSQL As String = "SELECT ProgramID, UploadPath FROM SYS_Image WHERE ProgramID = 'SL01SlsOrd' AND UploadPath = '" & strFileInspection.Replace("'", "''") & "'"
                                            Dim dtImage As DataTable = DAL.GetDataTable(CommandSQL)
                                            If dtImage.Rows.Count <= 0 Then
                                                ifc.InsertImage(strFileInspection, "spUploadImage1")
                                            End If
                                        End If

                                    End If
                                    ' A "V" row passes the same fields as an insert to
                                    ' UpdateSODetail, keyed by SONumber and its sequence number.
                                    SQLEditDetail = ifc.UpdateSODetail(SONumber, Convert.ToInt32(GridDetail.Rows(i).Cells("colSeqNo").Value.ToString.Trim), _
                                                                    GridDetail.Rows(i).Cells("colProductNo").Value.ToString.Trim, _
                                                                    GridDetail.Rows(i).Cells("colDlvDate").Value.ToString.Trim, _
                                                                    GridDetail.Rows(i).Cells("colDeliveryTime").Value.ToString.Trim, _
                                                                    getCode(GridDetail.Rows(i).Cells("colDlvLocation").Value.ToString.Trim()), _
                                                                    getCode(GridDetail.Rows(i).Cells("colLocation").Value.ToString.Trim()), _
                                                                    getCode(GridDetail.Rows(i).Cells("colPlant").Value.ToString.Trim()), _
                                                                    GridDetail.Rows(i).Cells("colPartNo").Value.ToString.Trim, _
                                                                    GridDetail.Rows(i).Cells("colPartName").Value.ToString.Trim, _
                                                                    GridDetail.Rows(i).Cells("colModel").Value.ToString.Trim, _
                                                                    getCode(GridDetail.Rows(i).Cells("colMaker").Value.ToString.Trim()), _
                                                                    getCode(GridDetail.Rows(i).Cells("colMill").Value.ToString.Trim()), _
                                                                    getCode(GridDetail.Rows(i).Cells("colCommodity").Value.ToString.Trim()), _
                                                                    GridDetail.Rows(i).Cells("colSpecCd").Value.ToString.Trim, _
                                                                    GridDetail.Rows(i).Cells("colCoatCd").Value.ToString.Trim, _
                                                                    GridDetail.Rows(i).Cells("colOiling").Value.ToString.Trim, _
                                                                    CDec(GridDetail.Rows(i).Cells("colThick").Value.ToString.Trim), _
                                                                    CDec(GridDetail.Rows(i).Cells("colWidth").Value.ToString.Trim), _
                                                                    CDec(GridDetail.Rows(i).Cells("colLength1").Value.ToString.Trim), _
                                                                    GridDetail.Rows(i).Cells("colLength2").Value.ToString.Trim, _
                                                                    CDec(GridDetail.Rows(i).Cells("colQty").Value.ToString.Trim), _
                                                                    CDec(GridDetail.Rows(i).Cells("colWeight").Value.ToString.Trim), GridDetail.Rows(i).Cells("colUnitWeight").Value.ToString.Trim, GridDetail.Rows(i).Cells("colQtyPack").Value.ToString.Trim, _
                                                                    getCode(GridDetail.Rows(i).Cells("colUOM").Value.ToString.Trim()), _
                                                                    getCode(GridDetail.Rows(i).Cells("colCurrency").Value.ToString.Trim()), _
                                                                    GridDetail.Rows(i).Cells("colPrice").Value.ToString.Trim, _
                                                                    GridDetail.Rows(i).Cells("colAmount").Value.ToString.Trim, _
                                                                    GridDetail.Rows(i).Cells("colRemark").Value.ToString.Trim, _
                                                                    "Y", _
                                                                   GridDetail.Rows(i).Cells("colFileInspectionDrawing").Value.ToString.Trim, _
                                                                   "O", _
                                                                   GridDetail.Rows(i).Cells("colNextProcess").Value.ToString.Trim, _
                                                                   GridDetail.Rows(i).Cells("colNextDocNo").Value.ToString.Trim, _
                                                                   strUserLogin, SystemInformation.ComputerName, "SL01SlsOrd")
                                End If
                                AllStrCollection.Add(SQLEditDetail)
                            End If
                        Next
                        ' As in new mode, the list runs only when the grid has rows; the header
                        ' update sits in the same list, so with an empty grid it is not run here.
                        DAL.executeMultiQuery(AllStrCollection)
                    End If
                    ' Success returns the form to search mode and reloads the order through
                    ' GetEdit; failure only restores the cursor and leaves with stateEntry still
                    ' "edit".
                    If DAL.transacResult Then
                        ShowMessageBox("UPDATED")

                        stateEntry = "search"
                        stateList = "search"
                        frmSearch.refreshData()
                        GetEdit(SONumber)
                        btnState(Me, stateEntry)
                        fieldState(Me, stateEntry)
                    Else
                        Cursor = Cursors.Default
                        Exit Sub
                    End If
                Else
                    ' The stored timestamp differs, so the user's edits are dropped by reloading
                    ' the stored order and returning to search mode.
                    ShowMessageBox("MULTIUSER")

                    stateEntry = "search"
                    GetEdit(SONumber)
                    btnState(Me, stateEntry)
                    fieldState(Me, stateEntry)
                End If
            End If
            ' Reached after a successful save or a MULTIUSER reload: the note is locked and copy,
            ' add and remove are disabled, whatever btnState and fieldState left.
            TxtNote.ReadOnly = True
            BtnCopy.Enabled = False
            btnAdd.Enabled = False
            btnRemove.Enabled = False
        Catch ex As Exception
            ' Only a new-mode failure clears SONumber, so a failed edit keeps the loaded order
            ' number.
            If stateEntry = "new" Then
                SONumber = ""
                ' The Connection of a SqlTransaction is Nothing once it has been committed or
                ' rolled back. This guard stops a second Rollback after the trial run's ones,
                ' which would throw.
                If transaction IsNot Nothing AndAlso transaction.Connection IsNot Nothing Then
                    transaction.Rollback()
                End If
            End If
            ' Buttons are reset for the current state before the error message appears.
            btnState(Me, stateEntry)
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub


    ''' <summary>
    ''' Returns True when any SYS_Image row has this upload path, whatever its ProgramID, unlike the
    ''' checks in fSaveData, which also require ProgramID 'SL01SlsOrd'. A Nothing path is treated as
    ''' an empty string so Replace does not throw, and quotes are doubled as in those checks.
    ''' </summary>
    Public Function CheckExistFileUploadPath(ByVal strPath As String) As Boolean
        Dim CommandSQL As String = "SELECT * FROM SYS_Image WHERE UploadPath = '" & If(strPath, "").Replace("'", "''") & "'"
        Dim dt As DataTable = DAL.GetDataTable(CommandSQL)
        If dt.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Throws away unsaved input and returns to search mode. With no order number, nothing has been
    ''' saved or loaded, so the form and grid are cleared and edit, delete and preview are disabled
    ''' with greyed labels; otherwise the stored order is read back with GetEdit.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        stateList = "search"
        btnFlag(Me)
        stateEntry = "search"
        If SONumber = "" Then
            clearFields(Me)
            GridDetail.Rows.Clear()

            btnEdit.Enabled = False
            lblEdit.ForeColor = Color.Gray
            btnDelete.Enabled = False
            lblDelete.ForeColor = Color.Gray
            btnPreview.Enabled = False
            lblPreview.ForeColor = Color.Gray
        Else

            GetEdit(SONumber)
        End If

        btnState(Me, stateEntry)
        fieldState(Me, stateEntry)
        ' As after a save, the note and the line buttons are locked in search mode.
        TxtNote.ReadOnly = True
        BtnCopy.Enabled = False
        btnAdd.Enabled = False
        btnRemove.Enabled = False

        lblCopy.ForeColor = Color.Gray
        lblAdd.ForeColor = Color.Gray
        lblRemove.ForeColor = Color.Gray

        ' Placed after btnState and fieldState, so an order with AlreadyDelivery, AlreadyLR or
        ' AlreadyWOS set ends with Delete disabled whatever those calls set.
        If AlreadyDelivery Or AlreadyLR Or AlreadyWOS Then
            btnDelete.Enabled = False
            lblDelete.ForeColor = Color.Gray
        End If
        validateForm = False
    End Sub

    ''' <summary>
    ''' Marks the order and its lines inactive after several checks: fFreeze must return True, no
    ''' follow-on flag may be set, a run number must be shown, the stored timestamp must match
    ''' strTimeStamp, and the user must answer Yes.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' stateEntry is set before the checks, so every early exit below leaves the form in search
        ' state.
        stateEntry = "search"
        If Not fFreeze() Then
            ShowMessageBox("FREEZE")
            Exit Sub
        Else
            ' With AlreadyDelivery, AlreadyWOS or AlreadyLR set, the order has a next process and
            ' deletion is refused.
            If AlreadyDelivery Or AlreadyWOS Or AlreadyLR Then
                ShowMessageBox("ALREADYNEXT", "Sales Order", "have next process.")
                Exit Sub
            End If
            ' A blank run number box means no order is loaded, reported as NORECORD.
            If stateEntry = "new" Or TxtSORunNo.Text = "" Then
                ShowMessageBox("NORECORD")
            Else

                ' GetEdit reloads the order before the stored timestamp is read and compared.
                GetEdit(SONumber)
                Dim DtTSO As DataTable = ifc.GetCurrentSOData(SONumber)
                ' Same Latin-1 decoding as in fSaveData, so the two timestamps compare byte for
                ' byte.
                Dim strTS As String = System.Text.Encoding.GetEncoding("iso-8859-1").GetString(DtTSO.Rows(0)("Timestamp"))

                If strTS.Equals(strTimeStamp) Then
                    Dim answer As MsgBoxResult
                    answer = MsgBox(SysMsg.fGetSysMessage("", "", "YESNODEL"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, SysMsg.fGetmessageType("YESNODEL"))
                    If answer = vbYes Then
                        ' The delete is an update of Status to 'N' with the modifying user, PC and
                        ' program, so the rows stay in the table. The program ID is the assembly
                        ' name with "_32" removed, e.g. SL01SlsOrd_32 becomes SL01SlsOrd, and
                        ' user, PC and order number have their quotes doubled.
                        Dim SQLDeleteMaster As String = "UPDATE SLS_ORDER SET Status = 'N', ModUserID='" & strUserLogin.Replace("'", "''") & "', ModPCID='" & SystemInformation.ComputerName.Replace("'", "''") & "', ModPrgID='" & My.Application.Info.AssemblyName.Replace("_32", "") & "' WHERE SONo = '" & SONumber.Replace("'", "''") & "'"

                        ' strCollections is shared, so it is cleared first; the header statement
                        ' goes in before the detail statement.
                        strCollections.Clear()
                        strCollections.Add(SQLDeleteMaster)

                        SQLDeleteMaster = "UPDATE SLS_ORDER_Detail SET Status = 'N', ModUserID='" & strUserLogin.Replace("'", "''") & "', ModPCID='" & SystemInformation.ComputerName.Replace("'", "''") & "', ModPrgID='" & My.Application.Info.AssemblyName.Replace("_32", "") & "' WHERE SONo = '" & SONumber.Replace("'", "''") & "'"
                        strCollections.Add(SQLDeleteMaster)
                        ' The result is read from DAL.transacResult; on failure the cursor is
                        ' restored and nothing on the form changes.
                        DAL.executeMultiQuery(strCollections)
                        If DAL.transacResult Then
                            ShowMessageBox("DELETED")
                            btnFlag(Me)
                            validateForm = False
                        Else
                            Cursor = Cursors.Default
                            Exit Sub
                        End If



                        ' After a successful delete the search list is refreshed, the form
                        ' switches to the "delete" state, and every field, total and grid row is
                        ' cleared. Answering No skips all of this and only resets the cursor.
                        frmSearch.refreshData()
                        stateList = "delete"

                        btnState(Me, stateList)
                        clearFields(Me)
                        TxtStatus.Text = ""
                        TxtSumAmount.Text = ""
                        TxtSumQty.Text = ""
                        TxtSumWeight.Text = ""
                        GridDetail.Rows.Clear()
                        stateEntry = "delete"
                    End If
                Else
                    ' The stored timestamp differs from strTimeStamp, so nothing is written.
                    ShowMessageBox("MULTIUSER")
                End If
            End If
            Cursor = Cursors.Default
        End If
    End Sub

End Class
