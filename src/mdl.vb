' Holds the shared state, the startup routine and the helper routines of a Windows Forms
' sales-order program. Main reads database, login and permission values from the command line,
' builds a SQL Server connection string and runs the search form. The form helpers walk named
' panels on a form to clear inputs, enable buttons from the permission flags, and switch entry
' fields between editable and locked for states such as "new", "edit" and "search". The validation
' helpers look typed combo-box text up in master tables through DAL, check dates and numbers, and
' report problems through ShowMessageBox, which reads its text from SYS_Message. Many routines
' write the same module-level variables (strSelect, dt, strVal, flgVal, cb), so each call
' overwrites what the previous one left there.
Imports SL01
Imports System.Globalization
Imports System.Data.SqlClient
Imports System.Data.OleDb
Module mdl

#Region "Initialization"
    ''' <summary>
    ''' Module-wide data access object that every query in this module goes through: fSecureDate,
    ''' fFreeze, the combo-box validators, ShowMessageBox and FormattingNoDecimalValue.
    ''' </summary>
    Public DAL As DataAccessLayer = New DataAccessLayer
    ''' <summary>
    ''' strSelect is overwritten by every query helper below. The back-date checks in
    ''' validateBackDateFormat only apply while SONumber equals "", and in VB a Nothing value also
    ''' compares equal to "".
    ''' </summary>
    Public ConnectionString, strInsert, strUpdate, strDelete, strSelect, ArrivalNumber, SONumber As String
    Public dr As SqlDataReader
    ''' <summary>
    ''' dt is reassigned by fSecureDate, fFreeze and ShowMessageBox, so a caller holding a reference
    ''' in dt across one of those calls finds it replaced. FormattingNoDecimalValue declares its own
    ''' local dt and leaves this one alone.
    ''' </summary>
    Public dt, dt2 As New DataTable
    Public ds As New DataSet
    Public sda As SqlDataAdapter = New SqlDataAdapter
    Public con As SqlConnection = New SqlConnection
    Public cmd As SqlCommand = New SqlCommand
    Public transaction As SqlTransaction
    Public strTimeStamp As String
    Public transacResult As Boolean
    Public strServerName, strDatabaseName, strUserDb, strPassDb As String
    Public strUserLogin, strAdminStatus As String
    Public strVal As String
    Public strCollections As List(Of String) = New List(Of String)
    Public AllStrCollection As List(Of String) = New List(Of String)
    Public SysMsg As New SysMessages
    Public strUserLocationCd As String
    Public flagValidate As Boolean
    ''' <summary>
    ''' Shared result flag that validateMandatory, validateMandatoryTextBox and validateDecimal set
    ''' and then return.
    ''' </summary>
    Public flgVal As Boolean
    ''' <summary>
    ''' Filled by Main from arguments 6 to 10. btnFlag compares them with "Y" only, so any other
    ''' value, including Nothing, counts as no permission.
    ''' </summary>
    Public flagRead, flagAdd, flagEdit, flagDelete, flagSuperUser As String
    ''' <summary>
    ''' btnFlag enables Edit for a super user, and Delete for anyone, only while stateList is
    ''' "search". validateBackDateFormat skips the secure-date check while stateEntry is "search".
    ''' conStr receives the text built by fTextConnectionString.
    ''' </summary>
    Public conStr, status, stateEntry, stateList As String
    Public stateCon As Boolean
    Public btnAddClick As Boolean
    ''' <summary>
    ''' Holds the digits, '.', the Backspace, carriage-return and Tab characters, and the current
    ''' culture's decimal separator. It is built once, when the module's fields are initialised.
    ''' </summary>
    Public numDecimal As String = "0123456789." & ControlChars.Back & ControlChars.Cr & ControlChars.Tab & System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator()
    Public cb, rbStatus, userSameLoc, cmbKeyPress, validateForm As Boolean
    Public mst As MasterInterfaceLib = New MasterInterfaceLib
    Public ifc As SOInterfaceLib = New SOInterfaceLib
    ' upload excel
    Public spath, fileName, excelPath, strExtension, workSheetName, excelConstring, tempName As String
    Public xlsOleCmd As OleDb.OleDbCommand
    Public xlsOleAdt As OleDb.OleDbDataAdapter
    Public xlsDs As DataSet
    Public xlsDt As DataTable
    ' comma code
    Public comma As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator()

    ' *** Form Global Variable
    Public DefaultCurrency As String
    Public CustomerCL, CustomerBalanceCL, BCLPercent As Double
    Public SOTotalAmount As Double
    Public stateDgvEntry As Boolean
    Public AlreadyDelivery As Boolean
    Public AlreadyWOS As Boolean
    Public AlreadyLR As Boolean

    ' *** Messages
    Public mInformation As String = "Information"
    Public mWarning As String = "Warning"
    Public mError As String = "Error"
    Public mArgumentNotFound As Object = "Argument not found !"
    Public mValueNotFound As String = "Value not found!"
    Public mDataNotFound As String = "Data Not found."
    Public mInputNumeric As String = "Please input numeric"
    Public mCantBeNull As String = " can't be null."
    Public mDataAdded As String = "Data has been added."
    Public mWantDelete As String = "Are you sure want to delete this record ?"
    Public mDataDeleted As String = "Data has been deleted"
    Public mDatEdited As String = "Data has been updated."
    Public mNoRecordDeleted As String = "No Record deleted ."
    Public mCheckDetail As String = "Please fill Sales Order Detail information!"
    Public mCheckValidate As String = "Please fill data at least one parameter field"
    Public mDatePeriodNotValid As String = "SO Date cannot used during secure date period!"
    Public mInputDateWrong As String = "Input date wrong"
    Public mInputDateBack As String = "Delivery date cannot input back date"
    Public mPSaveCancelFirst As String = "Please Save or Cancel first!"
    Public mCreditLimitNotFound As String = "Customer credit limit not found!"
    Public mBalancedCreditLimit20Perc As String = "Customer balanced credit limit is below 20%!"
    Public mCusDoesntHaveBalance As String = "Customer doesn't have balanced! Please finish any outstanding invoice first!"
    Public mSODateMustFilled As String = "SO Date must be Filled"
    Public mHandlingClassMustFilled As String = "Handling Class must be selected"
    Public mPICMustFilled As String = "PIC must be selected"
    Public mCustomerMustFilled As String = "Customer must be selected"
    Public mSettleTermFilled As String = "Settle Term must be selected"
    Public mCurrencyFilled As String = "Currency must be selected"
    Public mCustomerPONoFilled As String = "Customer PO No. must be selected"
    Public mInputDeliveryDate As String = "Please input Delivery Date!"
    Public mInputDeliveryPlace As String = "Please input Delivery Place!"
    Public mInputLocation As String = "Please input Location!"
    Public mInputPlant As String = "Please input Plant!"
    Public mInputQuantity As String = "Please input Quantity!"
    Public mInputWeight As String = "Please input Weight!"
    Public mInputUOM As String = "Please input UOM!"
    Public mInputPrice As String = "Please input Price!"
    Public mInputAmount As String = "Please input Amount!"
    Public mUserNotExist As String = "User does not exist in the system."
    Public mUploadEmpty As String = "Please choose file"
    Public mUploadCredit As String = "Please check credit limit"
    Public MAlreadyChanged As String = "The data has been changed by another user"
    Public MAlreadyDeleted As String = "The data was deleted by another user"
    ''' <summary>
    ''' Composite format template. {0} takes the workbook path and {1} the HDR value, which tells
    ''' the OLE DB provider whether the first sheet row holds column names.
    ''' </summary>
    Public Excel03ConString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source={0};Extended Properties='Excel 8.0;HDR={1}'"
    ''' <summary>
    ''' Same placeholders as Excel03ConString, but for the ACE provider.
    ''' </summary>
    Public Excel07ConString As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source={0};Extended Properties='Excel 8.0;HDR={1}'"

    ' *** Entry point
    <STAThread()>
    Public Sub Main(ByVal ParamArray args() As String)
        ' A separate DataAccessLayer instance from the module-level DAL. The connection string and
        ' server name below are passed to this instance.
        Dim dataAccess As New DataAccessLayer
        Application.EnableVisualStyles()
        ' Forces en-US on the UI thread, so CDbl, IsNumeric and FormatNumber elsewhere in this
        ' module parse and print '.' as the decimal point and ',' as the group separator.
        Application.CurrentCulture = New CultureInfo("EN-US")
        Dim searchForm As New frmSearch
        ' When there are no arguments, the NOTEXIST message is shown with "Argument" and Main
        ' returns without starting a message loop, so the program ends.
        If args.Length = 0 Then
            ShowMessageBox("NOTEXIST", "Argument", "")
        Else
            ' Positional contract: server, database, database user, database password, login user,
            ' admin status, then the read, add, edit, delete and super-user flags. A non-empty
            ' array with fewer than eleven entries raises IndexOutOfRangeException at the first
            ' missing index.
            strServerName = args(0)
            strDatabaseName = args(1)
            strUserDb = args(2)
            strPassDb = args(3)
            strUserLogin = args(4)
            strAdminStatus = args(5)
            flagRead = args(6)
            flagAdd = args(7)
            flagEdit = args(8)
            flagDelete = args(9)
            flagSuperUser = args(10)
            ConnectionString = fTextConnectionString()
            dataAccess.SetConnectionString(ConnectionString)
            ' The server value may carry a SQL Server port as "host,port". For example,
            ' "srv01,1433" passes only "srv01" to SetServerName, while the connection string keeps
            ' the full value.
            Dim serverParts() As String = Split(strServerName, ",")
            dataAccess.SetServerName(serverParts(0))
            ' Blocks until the default frmSearch instance closes; the program ends when Main
            ' returns.
            Application.Run(My.Forms.frmSearch)
        End If
    End Sub

    ''' <summary>
    ''' Joins the four connection globals into Server, initial Catalog, User ID and Password
    ''' keywords and also leaves the result in conStr. It only gives a usable string after Main has
    ''' filled strServerName through strPassDb.
    ''' </summary>
    Private Function fTextConnectionString() As String
        conStr = " Server= " & strServerName & "; initial Catalog = " & strDatabaseName & ";  User ID= " & strUserDb & ";  Password= " & strPassDb & " "
        Return conStr
    End Function

    ' *** clearing Fields Components 
    Public Sub clearFields(ByRef frm As Form)
        ' Only direct children of the form are examined, and only those of type Panel whose name
        ' is one of the four below. Controls nested inside other containers are not cleared.
        For Each ctrl As Control In frm.Controls
            If TypeOf ctrl Is Panel Then
                If ctrl.Name = "pnlEntry" Or ctrl.Name = "gbParam" Or ctrl.Name = "pnlCreated" Or ctrl.Name = "pnlModified" Then
                    ' x is late-bound (Object), so Clear, Rows, SelectedValue and Text are
                    ' resolved at run time against whatever control type x turns out to be.
                    For Each x In ctrl.Controls
                        If x.Name = "gbDetail" Then
                            If TypeOf x Is DataGridView Then
                                x.Rows.Clear()
                            End If
                        End If
                        ' Text and masked boxes are emptied. Combo boxes get both SelectedValue
                        ' and Text set to "", which resets a bound selection as well as free-typed
                        ' text. Grids lose all their rows.
                        If TypeOf x Is TextBox Or TypeOf x Is MaskedTextBox Then
                            x.clear()
                        ElseIf TypeOf x Is ComboBox Then
                            x.SelectedValue = ""
                            x.Text = ""
                        ElseIf TypeOf x Is DataGridView Then
                            x.Rows.Clear()
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ' *** Button submit accessability
    Public Sub btnFlag(ByRef frm As Form)

        ' Enables or disables each Button and Label inside the pnlBtn panel from the permission
        ' flags. The label and button of the same action share a rule, and a grey ForeColor always
        ' accompanies Enabled = False.
        For Each ctrl As Control In frm.Controls
            If TypeOf ctrl Is Panel Then
                If ctrl.Name = "pnlBtn" Then
                    For Each Btn In ctrl.Controls
                        If TypeOf Btn Is Button Or TypeOf Btn Is Label Then
                            ' Search needs the read flag or the super-user flag.
                            If Btn.Name = "btnSearch" Or Btn.Name = "lblSearch" Then
                                If flagRead = "Y" Or flagSuperUser = "Y" Then
                                    Btn.Enabled = True
                                    Btn.ForeColor = Color.Black
                                Else
                                    Btn.Enabled = False
                                    Btn.ForeColor = Color.Gray
                                End If

                            ElseIf Btn.Name = "btnNew" Or Btn.Name = "lblNew" Then
                                ' New needs the add flag; the super-user flag alone is also
                                ' enough.
                                If flagAdd = "Y" Then
                                    Btn.Enabled = True
                                    Btn.ForeColor = Color.Black
                                ElseIf flagSuperUser = "Y" Then
                                    Btn.Enabled = True
                                    Btn.ForeColor = Color.Black
                                Else
                                    Btn.Enabled = False
                                    Btn.ForeColor = Color.Gray
                                End If
                            ElseIf Btn.Name = "btnEdit" Or Btn.Name = "lblEdit" Then
                                ' Edit needs the edit flag. A super user without it gets Edit only
                                ' while stateList is "search".
                                If flagEdit = "Y" Then
                                    Btn.Enabled = True
                                    Btn.ForeColor = Color.Black
                                ElseIf flagSuperUser = "Y" And stateList = "search" Then
                                    Btn.Enabled = True
                                    Btn.ForeColor = Color.Black
                                Else
                                    Btn.Enabled = False
                                    Btn.ForeColor = Color.Gray
                                End If
                            ElseIf Btn.Name = "btnCancel" Or Btn.Name = "lblCancel" Then
                                ' Cancel is available to anyone holding the add, edit or
                                ' super-user flag.
                                If flagAdd = "Y" Or flagEdit = "Y" Or flagSuperUser = "Y" Then
                                    Btn.Enabled = True
                                    Btn.ForeColor = Color.Black
                                Else
                                    Btn.Enabled = False
                                    Btn.ForeColor = Color.Gray
                                End If
                            ElseIf Btn.Name = "btnDelete" Or Btn.Name = "lblDelete" Then
                                ' Delete always requires stateList = "search", even with the
                                ' delete flag. For example, with flagDelete = "Y" and stateList =
                                ' "entry", Delete stays disabled.
                                If flagDelete = "Y" And stateList = "search" Then
                                    Btn.Enabled = True
                                    Btn.ForeColor = Color.Black
                                ElseIf flagSuperUser = "Y" And stateList = "search" Then
                                    Btn.Enabled = True
                                    Btn.ForeColor = Color.Black
                                Else
                                    Btn.Enabled = False
                                    Btn.ForeColor = Color.Gray
                                End If
                            Else
                                ' Any other control in pnlBtn, such as a Save or Preview button,
                                ' is always enabled and shown in black by this routine.
                                Btn.Enabled = True
                                Btn.ForeColor = Color.Black
                            End If
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ' *** Button submit state 
    Public Sub btnState(ByRef frm As Form, ByRef state As String)

        ' Sets pnlBtn buttons and labels for the action just taken. An unrecognised state string
        ' changes nothing.
        For Each ctrl As Control In frm.Controls
            If TypeOf ctrl Is Panel Then
                If ctrl.Name = "pnlBtn" Then
                    For Each Btn In ctrl.Controls
                        If TypeOf Btn Is Button Or TypeOf Btn Is Label Then
                            ' During "new" or "edit", only Save and Cancel are active, so the user
                            ' must finish or abandon the record before starting another action.
                            If state = "new" Then
                                If Btn.Name = "btnEdit" Or Btn.Name = "btnDelete" Or Btn.Name = "btnNew" Or Btn.Name = "lblEdit" Or Btn.Name = "lblDelete" Or Btn.Name = "lblNew" Or Btn.Name = "btnPreview" Or Btn.Name = "lblPreview" Then
                                    Btn.Enabled = False
                                    Btn.ForeColor = Color.Gray
                                ElseIf Btn.Name = "btnSave" Or Btn.Name = "btnCancel" Or Btn.Name = "lblSave" Or Btn.Name = "lblCancel" Then
                                    Btn.Enabled = True
                                    Btn.ForeColor = Color.Black
                                End If
                            ElseIf state = "edit" Then
                                If Btn.Name = "btnNew" Or Btn.Name = "btnEdit" Or Btn.Name = "btnDelete" Or Btn.Name = "lblEdit" Or Btn.Name = "lblDelete" Or Btn.Name = "lblNew" Or Btn.Name = "btnPreview" Or Btn.Name = "lblPreview" Then
                                    Btn.Enabled = False
                                    Btn.ForeColor = Color.Gray
                                ElseIf Btn.Name = "btnCancel" Or Btn.Name = "btnSave" Or Btn.Name = "lblCancel" Or Btn.Name = "lblSave" Then
                                    Btn.Enabled = True
                                    Btn.ForeColor = Color.Black
                                End If
                            ElseIf state = "delete" Then
                                ' After "delete", every listed action except New is disabled,
                                ' because the shown record no longer exists.
                                If Btn.Name = "btnCancel" Or Btn.Name = "btnSave" Or Btn.Name = "btnDelete" Or Btn.Name = "btnEdit" Or Btn.Name = "lblCancel" Or Btn.Name = "lblSave" Or Btn.Name = "lblDelete" Or Btn.Name = "lblEdit" Or Btn.Name = "btnPreview" Or Btn.Name = "lblPreview" Then
                                    Btn.Enabled = False
                                    Btn.ForeColor = Color.Gray
                                ElseIf Btn.Name = "btnNew" Or Btn.Name = "lblNew" Then
                                    Btn.Enabled = True
                                    Btn.ForeColor = Color.Black
                                End If
                            ElseIf state = "search" Or state = "cancel" Or state = "save" Then
                                If Btn.Name = "btnCancel" Or Btn.Name = "btnSave" Or Btn.Name = "lblCancel" Or Btn.Name = "lblSave" Then
                                    Btn.Enabled = False
                                    Btn.ForeColor = Color.Gray
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ' ******** Field State 
    Public Sub fieldState(ByRef frm As Form, ByRef state As String)

        ' Only direct children of the panel named pnlEntry are changed. "new" and "edit" open the
        ' fields, and the other four states lock them.
        For Each ctrl As Control In frm.Controls
            If TypeOf ctrl Is Panel Then
                If ctrl.Name = "pnlEntry" Then
                    For Each x In ctrl.Controls
                        If state = "new" Then
                            If TypeOf x Is TextBox Or TypeOf x Is MaskedTextBox Then
                                ' These five text boxes stay read-only even in "new" and "edit",
                                ' so the user cannot type into them in any state.
                                If x.Name = "TxtSORunNo" Or x.Name = "TxtContact" Or x.Name = "TxtCreditLimit" Or x.Name = "TxtBalanceCL" Or x.Name = "TxtBalancePercent" Then
                                    x.readonly = True
                                Else
                                    x.readonly = False
                                End If
                            ElseIf TypeOf x Is ComboBox Or TypeOf x Is DateTimePicker Or TypeOf x Is GroupBox Then
                                ' The status, year and month combos stay disabled during entry.
                                ' Check boxes are not handled in the "new" branch at all and keep
                                ' their previous Enabled value.
                                If x.Name = "CbSOStatus" Or x.Name = "CbSOYear" Or x.Name = "CBSOMonth" Then
                                    x.enabled = False
                                Else
                                    x.enabled = True
                                End If
                            ElseIf TypeOf x Is Panel Then
                                x.enabled = True
                            End If
                        ElseIf state = "edit" Then
                            If TypeOf x Is TextBox Or TypeOf x Is MaskedTextBox Then
                                If x.Name = "TxtSORunNo" Or x.Name = "TxtContact" Or x.Name = "TxtCreditLimit" Or x.Name = "TxtBalanceCL" Or x.Name = "TxtBalancePercent" Then
                                    x.readonly = True
                                Else
                                    x.readonly = False
                                End If
                            ElseIf TypeOf x Is ComboBox Or TypeOf x Is DateTimePicker Or TypeOf x Is GroupBox Or TypeOf x Is CheckBox Then
                                If x.Name = "CbSOYear" Or x.Name = "CBSOMonth" Or x.Name = "CbSOStatus" Then
                                    x.enabled = False
                                Else
                                    x.enabled = True
                                End If
                            ElseIf TypeOf x Is Panel Then
                                ' Unlike "new", where nested panels are enabled, "edit" disables
                                ' any Panel inside pnlEntry together with everything it contains.
                                x.enabled = False
                            End If
                        ElseIf state = "save" Or state = "cancel" Or state = "search" Or state = "delete" Then
                            ' In locked states, text boxes become read-only, and combos, date
                            ' pickers, check boxes and nested panels are disabled. Group boxes are
                            ' still set to Enabled, so their own child controls keep whatever
                            ' state they had.
                            If TypeOf x Is TextBox Or TypeOf x Is MaskedTextBox Then
                                x.readonly = True
                            ElseIf TypeOf x Is GroupBox Then
                                x.Enabled = True
                            ElseIf TypeOf x Is ComboBox Or TypeOf x Is DateTimePicker Or TypeOf x Is CheckBox Then
                                x.enabled = False
                            ElseIf TypeOf x Is Panel Then
                                x.enabled = False
                            End If
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ' *** Get Combobox selectedvalue to String
    Public Function getStatus(ByVal st As String) As String
        ' Any text other than exactly "Active", including Nothing or "active", maps to "N".
        If st = "Active" Then
            Return "Y"
        Else
            Return "N"
        End If
    End Function

    ' *** Get combobox String to Combobox selectedvalue 
    Public Function getCmbStatus(ByVal st As String) As String
        ' Only "Y" maps to "Active"; every other value, including Nothing, gives "Inactive".
        If st = "Y" Then
            Return "Active"
        Else
            Return "Inactive"
        End If

    End Function

    ' *** Fungsi untuk pengecekan Secure Date 
    Public Function fSecureDate(ByVal programID As String, ByVal dtSecure As String) As Boolean

        ' Calls the scalar database function dbo.fsecuredate with the program ID and the date
        ' text, doubling single quotes so they survive inside the literals. "Y" returns True and
        ' "N" returns False. With no row, or any other value, execution reaches End Function and
        ' the Boolean default False is returned.
        strSelect = "select dbo.fsecuredate('" & programID.Replace("'", "''") & "', '" & dtSecure.Replace("'", "''") & "') as Result"
        dt = DAL.GetDataTable(strSelect)
        If dt.Rows.Count > 0 Then
            Dim strResult As String = dt.Rows(0).Item("Result").ToString.Trim
            If strResult = "Y" Then
                Return True
            ElseIf strResult = "N" Then
                Return False
            End If
        End If

    End Function
    Public Function fFreeze() As Boolean
        ' Same Y/N mapping as fSecureDate, applied to dbo.FUnfreeze with no arguments. A Nothing
        ' table, an empty result or an unexpected value all end with False.
        strSelect = "SELECT [dbo].[FUnfreeze]() as Result"
        dt = DAL.GetDataTable(strSelect)
        If dt Is Nothing Then
            Return False
        Else
            If dt.Rows.Count > 0 Then
                Dim strResult As String = dt.Rows(0).Item("Result").ToString.Trim
                If strResult = "Y" Then
                    Return True
                ElseIf strResult = "N" Then
                    Return False
                End If
            End If
        End If
    End Function

    ' *** Function Memeriksa String ada
    Public Function chkString(ByVal str As String) As String
        ' Null, empty or whitespace-only text becomes the four-letter text "NULL"; any other value
        ' is returned untrimmed. For example, "  " gives "NULL" and " A " gives " A ". The result
        ' is also left in strVal.
        If String.IsNullOrEmpty(str) Or String.IsNullOrWhiteSpace(str) Then
            strVal = "NULL"
        Else
            strVal = str
        End If
        Return strVal
    End Function

    ' *** Flag user status
    Public Function chkCheckBox(ByVal str As String) As Boolean
        ' Only "Y" gives True; the result is also stored in the shared cb field.
        If str = "Y" Then
            cb = True
        Else
            cb = False
        End If
        Return cb
    End Function


    ''' <summary>
    ''' Inverse of chkCheckBox: True gives "Y", False gives "N", with the value also left in strVal.
    ''' </summary>
    Public Function getValCheckBox(bl As Boolean) As String
        If bl = True Then
            strVal = "Y"
        Else
            strVal = "N"
        End If
        Return strVal
    End Function

    Public Sub setCmbStatus(ByVal str As String, ByRef frm As Form)
        ' Looks at every control named gbParam or pnlEntry, whatever its type. Inside them, the
        ' combo named cmbStatus is enabled only when str is "Y", and every other combo box is
        ' enabled unconditionally.
        For Each ctrl As Control In frm.Controls

            If ctrl.Name = "gbParam" Or ctrl.Name = "pnlEntry" Then
                For Each x In ctrl.Controls
                    If TypeOf x Is ComboBox Then
                        If x.Name = "cmbStatus" And str = "Y" Then
                            x.Enabled = True

                        ElseIf x.Name = "cmbStatus" And str <> "Y" Then
                            x.Enabled = False
                        Else
                            x.Enabled = True
                        End If
                    End If

                Next
            End If

        Next

    End Sub

    ' *** Sub String 
    Public Function fSubString(ByVal field As String) As String
        ' Extracts a code from "code - name" text while keeping a code that itself contains a
        ' hyphen. It keeps the first part, then appends the second part only if that part does not
        ' begin with a space.
        Dim countStr As Int32 = field.Trim.Split("-").Length - 1
        If countStr >= 1 Then
            Dim arrStr() As String = field.Trim.Split("-")
            Dim strCustCd As String = ""
            Dim partIndex As Integer = 0
            ' Trace "C001 - Name": the parts are "C001 " and " Name". After the first pass the
            ' text is "C001 -". The second part starts with a space, so the result is recomputed
            ' as the text before the hyphen minus one character, "C001". Trace "C001-ABC - Name":
            ' the second part "ABC " starts with a letter, so the result is "C001-ABC " with its
            ' trailing space.
            For Each str As String In arrStr
                strCustCd = strCustCd & str
                If partIndex = 1 Then
                    If str.Substring(0, 1).Trim = "" Then
                        strCustCd = field.Substring(0, field.Trim.IndexOf("-") - 1)
                    End If
                    Exit For
                End If
                strCustCd = strCustCd & "-"
                partIndex = partIndex + 1
            Next
            Return strCustCd
        Else
            ' Without a hyphen the text is the code itself.
            Return field.Trim
        End If
    End Function

    ' *** Validate Field  
    ' *** Huruf 
    Public Function CheckForAlphaCharacters(ByVal StringToCheck As String)
        'this method will check every character of the string and if any character
        ' is not a letter then it will return false
        For idx As Integer = 0 To StringToCheck.Length - 1
            ' Char.IsLetter accepts any Unicode letter, so accented letters pass here. An empty
            ' string never enters the loop and returns True. The function has no declared type, so
            ' it returns Object.
            If Not Char.IsLetter(StringToCheck.Chars(idx)) Then
                Return False
            End If
        Next
        Return True

    End Function

    ''' <summary>
    ''' Unlike CheckForAlphaCharacters, only ASCII A-Z and a-z pass the Like pattern. An empty
    ''' string skips the Case, so the function returns the Boolean default False.
    ''' </summary>
    Public Function IsAlphaBetical(ByVal TestString As String) As Boolean
        Dim ThisChar As String
        With TestString
            Select Case Len(TestString)
                Case Is > 0
                    For i As Integer = 1 To Len(TestString)
                        ThisChar = Mid(TestString, i, 1)
                        If Not ThisChar Like "[A-Za-z]" Then
                            IsAlphaBetical = False
                            Exit Function
                        End If
                    Next
                    IsAlphaBetical = True
            End Select
        End With
    End Function

    ' Huruf + Angka
    Public Function IsAlphaNumeric(ByVal TestString As String) As Boolean
        Dim ThisChar As String
        With TestString
            ' A zero-length string skips the Case and yields False. Any character outside ASCII
            ' letters and digits returns False at once.
            Select Case Len(TestString)
                Case Is > 0
                    For i As Integer = 1 To Len(TestString)
                        ThisChar = Mid(TestString, i, 1)
                        If Not ThisChar Like "[a-zA-Z0-9]" Then
                            Return False
                        End If
                    Next
                    Return True
            End Select
        End With
    End Function

    ' *** Angka
    Public Function IsNumericOnly(ByVal TestString As String) As Boolean
        Dim ThisChar As String
        With TestString
            Select Case Len(TestString)
                Case Is > 0
                    For i As Integer = 1 To Len(TestString)
                        ThisChar = Mid(TestString, i, 1)
                        ' Exit Function returns the Boolean default False, so "-1", "1.5" and ""
                        ' all give False; only strings made entirely of 0-9 give True.
                        If Not ThisChar Like "[0-9]" Then
                            Exit Function
                        End If
                    Next
                    Return True
            End Select
        End With
    End Function

    ' *** combobox text format 
    Public Function getCode(ByVal valCode As String)
        ' Keeps the trimmed text before the first hyphen. For example, "C001 - Name" and "C001-ABC
        ' - Name" both give "C001", and text without a hyphen is returned whole. Callers that need
        ' hyphenated codes use fSubString instead.
        valCode = valCode.Split("-"c).GetValue(0)
        valCode = valCode.Trim
        Return valCode
    End Function

    Public Function getName(ByVal val As String)
        ' Returns only the second hyphen-separated part, trimmed: "C001 - Name" gives "Name", and
        ' "A - B - C" gives "B". Text without a hyphen gives "".
        If val.Split("-"c).Count > 1 Then
            val = val.Split("-"c).GetValue(1)
            val = val.Trim
            Return val
        Else
            Return ""
        End If
    End Function

    ' Validate Combobox
    Public Function validateComboBox(ByVal cbo As ComboBox, ByVal name As String, ByVal tblName As String) As Boolean
        ' Checks the combo text against the active rows of MST_<tblName>, building column names
        ' from name. For example, name "Customer" matches CustomerCode and CustomerName and
        ' returns a column called Customer. An empty combo counts as valid, so optional fields
        ' pass.
        Dim strCode As String = ""
        If cbo.Text.Trim = "" Then
            Return True
        ElseIf cbo.Text.Trim.Contains("-") Then
            ' For Specification and Coating, the bound SelectedValue is matched exactly when
            ' present. Otherwise the whole typed text is used as a code prefix, because their
            ' codes may contain hyphens that getCode would cut off.
            If name = "Specification" Or name = "Coating" Then
                If Not IsNothing(cbo.SelectedValue) Then
                    strCode = "Code = '" & cbo.SelectedValue.ToString.Replace("'", "''") & "'"
                Else
                    strCode = "Code like '" & cbo.Text.Trim.Replace("'", "''") & "%'"
                End If
            Else
                strCode = "Code = '" & CStr(getCode(cbo.Text.Trim)).Replace("'", "''") & "'"
            End If
            strSelect = "select " & name & " = " & name & "Code + ' - ' + " & name & "Name, " & name & "Code from [dbo].[MST_" & tblName & "] with (nolock) where " & name & strCode & " and Status = 'Y'"
            ' This local reader shadows the module-level dr and is disposed when the Using block
            ' ends, including on the early Returns.
            Using dr As SqlDataReader = DAL.getDataReader(strSelect)
                If dr.HasRows Then
                    While dr.Read
                        ' Only the first matching row is used. Its "code - name" text replaces
                        ' what the user typed, giving the combo a canonical form.
                        cbo.Text = dr(name).ToString.Trim
                        Exit While
                    End While
                    Return True
                Else
                    ShowMessageBox("NOTEXIST", name, "")
                    cbo.Select()
                    Return False
                End If
            End Using
        Else
            Dim strCode2 As String = ""
            If name = "Specification" Or name = "Coating" Then
                If Not IsNothing(cbo.SelectedValue) Then
                    strCode = "Code = '" & cbo.SelectedValue.ToString.Replace("'", "''") & "'"
                    strCode2 = "Name = '" & cbo.SelectedValue.ToString.Replace("'", "''") & "'"
                Else
                    strCode = "Code like '" & cbo.Text.Trim.Replace("'", "''") & "%'"
                    strCode2 = "Name like '" & cbo.Text.Trim.Replace("'", "''") & "%'"
                End If
            Else
                ' Without a hyphen, getCode returns the whole text, so the typed value is matched
                ' either as an exact code or as a name prefix. For example, "Acme" finds a row
                ' whose name starts with "Acme".
                strCode = "Code = '" & CStr(getCode(cbo.Text.Trim)).Replace("'", "''") & "'"
                strCode2 = "Name like '" & cbo.Text.Trim.Replace("'", "''") & "%'"
            End If
            strSelect = "select " & name & " = " & name & "Code + ' - ' + " & name & "Name, " & name & "Code from [dbo].[MST_" & tblName & "] with (nolock) where (" & name & strCode & " OR " & name & strCode2 & ") and Status = 'Y'"
            Using dr As SqlDataReader = DAL.getDataReader(strSelect)
                If dr.HasRows Then
                    While dr.Read
                        cbo.Text = dr(name).ToString.Trim
                        ' Reads a column called CustomerCode, which this query only returns when
                        ' name is "Customer", so the combo named CbCustomer must be validated with
                        ' that name.
                        If cbo.Name = "CbCustomer" Then cbo.SelectedValue = dr("CustomerCode")
                        Exit While
                    End While
                    Return True
                Else
                    ' These internal names are turned into readable labels for the message. The
                    ' hyphen branch above reports the raw name.
                    If name = "HandlingClass" Then name = "Handling Class"
                    If name = "SettleTerm" Then name = "Settle Term"
                    If name = "ShipToLocation" Then name = "Delivery Place"
                    ShowMessageBox("NOTEXIST", name, "")
                    cbo.Select()
                    Return False
                End If
            End Using
        End If
    End Function

    ''' <summary>
    ''' Validates a child value in MST_&lt;tblName&gt; together with its parent code taken from
    ''' cbo1, where name1 is the parent's column prefix. An empty child combo counts as valid.
    ''' </summary>
    Public Function validateComboBoxParent(ByVal cbo As ComboBox, ByVal name As String, ByVal tblName As String, ByVal cbo1 As ComboBox, ByVal name1 As String) As Boolean
        If cbo.Text.Trim = "" Then
            Return True
        Else
            Dim strCode As String = ""
            Dim strCode1 As String = ""
            ' If either combo contains a hyphen, both texts are reduced to codes. For example,
            ' when only cbo1 has one, getCode leaves the child's text whole and the child is then
            ' matched as an exact code only, not by name.
            If cbo.Text.Trim.Contains("-") Or cbo1.Text.Trim.Contains("-") Then
                If name = "Specification" Then
                    strCode = fSubString(cbo.Text.Trim)
                    strCode1 = fSubString(cbo1.Text.Trim)
                Else
                    strCode = getCode(cbo.Text.Trim)
                    strCode1 = getCode(cbo1.Text.Trim)
                End If
                strSelect = "select " & name & " = " & name & "Code + ' - ' + " & name & "Name, " & name & "Code from [dbo].[MST_" & tblName & "] with (nolock) where " & name & "Code = '" & strCode.Replace("'", "''") & "' and " & name1 & "Code = '" & strCode1.Replace("'", "''") & "' and Status = 'Y'"
                Using dr As SqlDataReader = DAL.getDataReader(strSelect)
                    If dr.HasRows Then
                        While dr.Read
                            cbo.Text = dr(name).ToString.Trim
                        End While
                        Return True
                    Else
                        ShowMessageBox("NOTEXIST", name, "")
                        cbo.Select()
                        Return False
                    End If
                End Using
            Else
                strCode = cbo.Text.Trim
                strCode1 = cbo1.Text.Trim

                ' Without hyphens, the child may match by exact code or exact name, while the
                ' parent text must equal the parent code exactly.
                strSelect = "select " & name & " = " & name & "Code + ' - ' + " & name & "Name, " & name & "Code from [dbo].[MST_" & tblName & "] with (nolock) where (" & name & "Code = '" & strCode.Replace("'", "''") & "' OR " & name & "Name = '" & strCode.Replace("'", "''") & "') and " & name1 & "Code = '" & strCode1.Replace("'", "''") & "' and Status = 'Y'"
                Using dr As SqlDataReader = DAL.getDataReader(strSelect)
                    If dr.HasRows Then
                        While dr.Read
                            cbo.Text = dr(name).ToString.Trim
                        End While
                        Return True
                    Else
                        If name = "Location" Then name = "Delivery Location"
                        If name = "Plant" Then name = "Delivery Plant"
                        If name = "SettleTerm" Then name = "Settle Term"
                        ShowMessageBox("NOTEXIST", name, "")
                        cbo.Select()
                        Return False
                    End If
                End Using
            End If
        End If
    End Function

    ''' <summary>
    ''' Overload that searches the combo's own items instead of the database. FindString returns the
    ''' first item whose text starts with str, ignoring case, and that item is selected. Blank input
    ''' counts as valid.
    ''' </summary>
    Public Function validateComboBox(ByVal cbo As ComboBox, ByVal str As String)
        If str.Trim = "" Then
            Return True
        Else
            Dim index = cbo.FindString(str)
            If index >= 0 Then
                cbo.SelectedIndex = index
                Return True
            Else
                ShowMessageBox("NOTEXIST", "Value: " & str, "")
                cbo.Select()
                Return False
            End If
        End If
    End Function

    ' *** Validate Lookup comboBox
    Public Function validateComboBoxLookUp(ByVal cbo As ComboBox, ByVal name As String, ByVal tblName As String) As Boolean
        ' Looks values up in MST_Lookup_Detail filtered by TableID = tblName; name is only the
        ' output column alias and the label in the message. Hyphenated text is cut to a code with
        ' fSubString, and other text must equal a code or a name exactly.
        If cbo.Text.Trim = "" Then
            Return True
        Else
            If cbo.Text.Trim.Contains("-") Then
                strSelect = "select " & name & " = Code + ' - ' + Name, Code from [dbo].[MST_Lookup_Detail] with (nolock) where TableID = '" & tblName.Replace("'", "''") & "' AND Code = '" & fSubString(cbo.Text.Trim).Replace("'", "''") & "' and Status = 'Y'"
                Using dr As SqlDataReader = DAL.getDataReader(strSelect)
                    If dr.HasRows Then
                        While dr.Read
                            cbo.Text = dr(name).ToString.Trim
                        End While
                        Return True
                    Else
                        ShowMessageBox("NOTEXIST", name, "")
                        cbo.Select()
                        Return False
                    End If
                End Using
            Else
                strSelect = "select " & name & " = Code + ' - ' + Name, Code from [dbo].[MST_Lookup_Detail] with (nolock) where TableID = '" & tblName.Replace("'", "''") & "' AND (Code = '" & cbo.Text.Trim.Replace("'", "''") & "' OR Name = '" & cbo.Text.Trim.Replace("'", "''") & "') and Status = 'Y'"
                Using dr As SqlDataReader = DAL.getDataReader(strSelect)
                    If dr.HasRows Then
                        While dr.Read
                            cbo.Text = dr(name).ToString.Trim
                        End While
                        Return True
                    Else
                        ShowMessageBox("NOTEXIST", name, "")
                        cbo.Select()
                        Return False
                    End If
                End Using
            End If
        End If
    End Function

    ' *** Field Mandatory 
    Public Function validateMandatory(ByVal textFieldName As Object, ByVal strName As Object) As Boolean
        ' Text containing "/" is treated as a three-part date, and it fails when any part is
        ' empty. For example, "01//2024" fails on the middle part, while "01/02/2024" passes.
        Dim chrDel As String = "/"
        Dim strCon As String = textFieldName.Text
        If strCon.IndexOf(chrDel) > -1 Then
            Dim strMandatory() As String = textFieldName.Text.Split("/")
            ' Comparing a string with Nothing is true for an empty string in VB, so these tests
            ' detect empty parts. A part holding only spaces is not empty and passes.
            If strMandatory(0) = Nothing Or strMandatory(1) = Nothing Or strMandatory(2) = Nothing Then
                ShowMessageBox("MANDATORY", strName, "")
                textFieldName.Focus()
                flgVal = False
            Else
                flgVal = True
            End If
        Else
            ' The two branches below act the same, because a Text of "" also compares equal to
            ' Nothing.
            If textFieldName.Text = Nothing Then
                ShowMessageBox("MANDATORY", strName, "")
                textFieldName.Text = ""
                textFieldName.Focus()
                flgVal = False
            ElseIf textFieldName.Text = "" Then
                ShowMessageBox("MANDATORY", strName, "")
                textFieldName.Text = ""
                textFieldName.Focus()
                flgVal = False
            Else
                flgVal = True
            End If
        End If


        Return flgVal
    End Function

    Public Function validateMandatoryTextBox(ByVal textFieldName As Object, ByVal strName As Object) As Boolean
        ' Same rule as the non-date branch of validateMandatory: only an empty Text fails, and
        ' whitespace-only text passes.
        If textFieldName.Text = Nothing Or textFieldName.Text = "" Then
            ShowMessageBox("MANDATORY", strName, "")
            textFieldName.Text = ""
            textFieldName.Focus()
            flgVal = False
        Else
            flgVal = True
        End If
        Return flgVal
    End Function

    ' validasi format tanggal dd/mm/yyyy
    Public Function validateDateFormat(ByVal textFieldName As Object, ByVal strName As Object)
        ' Expects dd/MM/yyyy text. If any of the three parts is still empty, the field counts as
        ' valid here, so incomplete input is left to validateMandatory.
        Dim strDate As String = CType(textFieldName.Text, String).Trim
        Dim arrDate() As String = strDate.Split("/")
        If arrDate(0) = String.Empty Then
            Return True
        ElseIf arrDate(1).Trim = String.Empty Then
            Return True
        ElseIf arrDate(2) = String.Empty Then
            Return True
        ElseIf CDbl(arrDate(0)) > 31 Or CDbl(arrDate(1)) > 12 Then
            textFieldName.Text = ""
            ShowMessageBox("INVALIDDATE", strName, "")
            Return False
        Else
            ' The secure-date check only runs on a full ten-character date. The date is resent as
            ' yyyy/MM/dd, with the assembly name (minus any "_32") as the program ID, so an
            ' assembly named X_32 is checked as X.
            If strDate.Length = 10 Then

                Dim dtSecure As Date = Date.ParseExact(strDate, "dd/MM/yyyy", CultureInfo.InvariantCulture)
                Dim programID As String = Reflection.Assembly.GetExecutingAssembly.GetName.Name.Replace("_32", "")
                ' The Boolean is turned into "True" or "False", and the comparison with False
                ' converts it back. The branch therefore runs exactly when fSecureDate returned
                ' False, including when no row came back.
                Dim strSecureResult As String = fSecureDate(programID, Format(dtSecure, "yyyy/MM/dd")).ToString
                If strSecureResult = False Then
                    ShowMessageBox("SECUREDATE", "", "")
                    textFieldName.Focus()
                    Return False
                End If
            End If

            Return True
        End If
    End Function

    ' validasi format tanggal < dari today tidak boleh input
    Public Function validateBackDateFormat(ByVal textFieldName As Object, ByVal strName As Object)
        ' Same dd/MM/yyyy parsing as validateDateFormat, plus a part-by-part comparison with
        ' today's date that only applies while SONumber is empty.
        Dim strDate As String = CType(textFieldName.Text, String).Trim
        Dim tDay As Integer = Date.Now.Day
        Dim tMonth As Integer = Date.Now.Month
        Dim tYear As Integer = Date.Now.Year
        Dim arrDate() As String = strDate.Split("/"c)
        If arrDate(0) = String.Empty Then
            Return True
        ElseIf arrDate(1).Trim = String.Empty Then
            ' These two Exit Function lines return Nothing, since the function's type is Object,
            ' whereas an empty day part returns True.
            Exit Function
        ElseIf arrDate(2) = String.Empty Then
            Exit Function
        ElseIf CInt(arrDate(0)) > 31 Or CInt(arrDate(1)) > 12 Then
            textFieldName.Text = ""
            ShowMessageBox("INVALIDDATE", strName, "")
            Return False
        ElseIf CInt(arrDate(2)) < tYear And SONumber = "" Then
            textFieldName.Text = ""
            ShowMessageBox("BACKDATE", strName, "")
            Return False
        ElseIf CInt(arrDate(1)) < tMonth And CInt(arrDate(2)) <= tYear And SONumber = "" Then
            textFieldName.Text = ""
            ShowMessageBox("BACKDATE", strName, "")
            Return False
        ElseIf CInt(arrDate(0)) < tDay And CInt(arrDate(1)) <= tMonth And CInt(arrDate(2)) <= tYear And SONumber = "" Then
            textFieldName.Text = ""
            ShowMessageBox("BACKDATE", strName, "")
            Return False
        Else
            ' Search screens skip the secure-date lookup, so search criteria may use locked
            ' periods.
            If strDate.Length = 10 And stateEntry <> "search" Then

                Dim dtSecure As Date = Date.ParseExact(strDate, "dd/MM/yyyy", CultureInfo.InvariantCulture)
                Dim programID As String = Reflection.Assembly.GetExecutingAssembly.GetName.Name.Replace("_32", "")
                Dim strSecureResult As String = fSecureDate(programID, Format(dtSecure, "yyyy/MM/dd")).ToString
                If strSecureResult = False Then
                    ShowMessageBox("SECUREDATE", "", "")
                    textFieldName.Focus()
                    Return False
                End If
            End If
            Return True
        End If
    End Function

    ' desimal
    Public Function validateDecimal(ByVal textFieldName As Object, ByVal digit As Object)
        ' Empty text is valid. IsNumeric follows the current culture, which Main sets to en-US.
        If textFieldName.Text = "" Then
            flgVal = True
        ElseIf Not IsNumeric(textFieldName.Text) Then
            ShowMessageBox("NUMERIC", "", "")
            textFieldName.Focus()
            flgVal = False
        Else
            ' A control named txtWeight is only range-checked against 99999999.999 and never
            ' rounded.
            If textFieldName.Name = "txtWeight" Then
                If CDbl(textFieldName.Text) > 99999999.999 Then
                    ShowMessageBox("COMMONMSG", "Weight value is not valid", "over than database column defined!")
                    textFieldName.Focus()
                    flgVal = False
                Else
                    flgVal = True
                End If
            Else
                If digit > 0 Then
                    Dim dblValue As Double
                    Double.TryParse(textFieldName.Text, dblValue)
                    ' Rounds by formatting with N<digit> and parsing back. For example, digit 2
                    ' turns "1234.567" into "1,234.57", which CDbl reads under en-US as 1234.57
                    ' before it is written back as text. When digit is 0 or less, the text is left
                    ' as typed.
                    dblValue = CDbl(dblValue.ToString("N" + digit.ToString))
                    textFieldName.Text = dblValue
                End If
                flgVal = True
            End If

        End If
        Return flgVal
    End Function

    ' *** Change the date format for entry to sql server database
    Public Function ChangeFormatDate(ByVal str As String)
        ' Converts "25/12/2024" to "2024-12-25". When the text before the first "/" is empty, it
        ' returns "". Any other text that is not exactly dd/MM/yyyy makes ParseExact throw.
        Dim date1 As String = String.Empty
        If str.Split("/")(0) <> "" Then date1 = Date.ParseExact(str, "dd/MM/yyyy", CultureInfo.InvariantCulture).ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
        Return date1
    End Function

    ''' <summary>
    ''' Looks up the SYS_Message row for msgCode2 and shows it in a message box. Both parameters
    ''' have single quotes doubled before they are embedded in the SQL text.
    ''' </summary>
    Public Sub ShowMessageBox(ByVal msgCode2 As String, Optional ByVal parm1 As String = "", Optional ByVal parm2 As String = "")
        parm1 = parm1.Replace("'", "''")
        parm2 = parm2.Replace("'", "''")
        ' The message is built as code + " - " + description, with XX replaced by parm1, minus its
        ' last two characters, followed by those original last two characters with YY replaced by
        ' parm2. So YY is only substituted at the very end. Trace: code "E001", description "XX
        ' does not exist.YY", parm1 "Customer", parm2 "" gives "E001 - Customer does not exist.".
        strSelect = "select Message = Messagecode + ' - ' + SUBSTRING(Replace(description,'XX','" & parm1 & "'),1,len(replace(Description,'XX', '" & parm1 & "'))-2)+replace(right(description,2),'YY','" & parm2 & "'), Messagetype from SYS_Message WHERE messageCode2 = '" & msgCode2.Replace("'", "''") & "'"
        dt = DAL.GetDataTable(strSelect)
        If dt.Rows.Count > 0 Then
            Dim str As String = dt.Rows(0).Item("Message").ToString.Trim
            ' The message type must be one of these four uppercase words after trimming. An
            ' unknown type, or an unknown code with no row, shows nothing.
            Select Case dt.Rows(0).Item("MessageType").ToString.Trim

                Case "WARNING"
                    MessageBox.Show(str, dt.Rows(0).Item("MessageType").ToString.Trim, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Case "INFORMATION"
                    MessageBox.Show(str, dt.Rows(0).Item("MessageType").ToString.Trim, MessageBoxButtons.OK, MessageBoxIcon.Information)

                Case "ERROR"
                    MessageBox.Show(str, dt.Rows(0).Item("MessageType").ToString.Trim, MessageBoxButtons.OK, MessageBoxIcon.Error)

                Case "QUESTION"
                    MessageBox.Show(str, dt.Rows(0).Item("MessageType").ToString.Trim, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            End Select
        End If

    End Sub

    'function grid formating with decimal point data
    Public Function FormattingNoDecimalValue(ByVal strVal As String, ByVal decP As Boolean, ByVal decA As Boolean) As String
        ' Formats a number using the decimal places stored for DefaultCurrency in MST_Currency.
        ' decP, which selects DecimalPointPrice, takes precedence over decA, which selects
        ' DecimalPointAmount; with neither, no decimals are shown.
        Dim resultFormating As String = ""
        Dim strCurr As String = ""
        Dim dt As System.Data.DataTable
        Dim strData As Double = 0
        ' An empty string formats as 0. Non-numeric text makes CDbl throw.
        If strVal.Length > 0 Then strData = CDbl(strVal)
        ' An empty or Nothing DefaultCurrency is set to "IDR" permanently, so later calls anywhere
        ' see "IDR".
        If DefaultCurrency = "" Then DefaultCurrency = "IDR"
        strCurr = "SELECT * FROM MST_Currency WHERE CurrencyCode = '" & DefaultCurrency.Replace("'", "''") & "'"
        dt = DAL.GetDataTable(strCurr)
        ' If no currency row exists, "" is returned. Trace: "1234.5" with decA True and
        ' DecimalPointAmount 2 gives "1,234.50" under the en-US culture.
        If dt.Rows.Count > 0 Then
            Dim dp1 As Integer = CInt(dt.Rows(0).Item("DecimalPointPrice"))
            Dim dp2 As Integer = CInt(dt.Rows(0).Item("DecimalPointAmount"))

            If decP = True Then
                resultFormating = FormatNumber(strData, dp1)
            ElseIf decA = True Then
                resultFormating = FormatNumber(strData, dp2)
            Else
                resultFormating = FormatNumber(strData, 0)
            End If
        End If
        Return resultFormating
    End Function
#End Region

End Module
