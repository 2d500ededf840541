' Stand-in for Microsoft.Office.Interop.Excel. Excel (a host program) is not rebuilt here: the
' workbook is read through ClosedXML, and Application starts the stand-in EXCEL.EXE process, whose
' process id it gives as Hwnd, so that the caller can kill it as it would kill Excel.
Namespace Microsoft.Office.Interop.Excel

    Public Enum XlCellType
        xlCellTypeLastCell = 11
    End Enum

    Public Class Application
        Private ReadOnly process As Diagnostics.Process

        ''' <summary>Starts EXCEL.EXE from the folder that its registration (EXCEL.EXE /regserver) wrote.</summary>
        Public Sub New()
            Dim folder As String = Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\excel.exe", "Path", Nothing)
            If folder Is Nothing Then Throw New InvalidOperationException("Excel is not installed.")
            process = Diagnostics.Process.Start(folder & "EXCEL.EXE")
        End Sub

        Public ReadOnly Property Hwnd As Integer
            Get
                Return process.Id
            End Get
        End Property

        Public ReadOnly Property Workbooks As New Workbooks
    End Class

    Public Class Workbooks
        Public Function Open(ByVal Filename As String) As Workbook
            Return New Workbook(New XLWorkbook(Filename))
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly book As XLWorkbook

        Friend Sub New(ByVal book As XLWorkbook)
            Me.book = book
        End Sub

        Public ReadOnly Property ActiveSheet As Object
            Get
                Return New Worksheet(If(book.Worksheets.FirstOrDefault(Function(s) s.TabActive), book.Worksheet(1)))
            End Get
        End Property
    End Class

    Public Class Worksheet
        Private ReadOnly sheet As IXLWorksheet

        Friend Sub New(ByVal sheet As IXLWorksheet)
            Me.sheet = sheet
        End Sub

        ''' <summary>Every cell of the sheet, counted from A1.</summary>
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(sheet, 1, 1)
            End Get
        End Property

        ''' <summary>Cell A1 only, not the used block: its one caller replaces it at once.</summary>
        Public ReadOnly Property UsedRange As Range
            Get
                Return New Range(sheet, 1, 1)
            End Get
        End Property

        Public Function Range(ByVal Cell1 As Object) As Range
            Dim cell As IXLCell = sheet.Cell(CStr(Cell1))
            Return New Range(sheet, cell.Address.RowNumber, cell.Address.ColumnNumber)
        End Function
    End Class

    ''' <summary>A range, known by its sheet and its top-left cell.</summary>
    Public Class Range
        Private ReadOnly sheet As IXLWorksheet

        Friend Sub New(ByVal sheet As IXLWorksheet, ByVal row As Integer, ByVal column As Integer)
            Me.sheet = sheet
            Me.Row = row
            Me.Column = column
        End Sub

        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer

        ''' <summary>The cell at (RowIndex, ColumnIndex), counted from this range's top-left cell.</summary>
        Default Public ReadOnly Property Item(ByVal RowIndex As Object, ByVal ColumnIndex As Object) As Object
            Get
                Return New Range(sheet, Row + CInt(RowIndex) - 1, Column + CInt(ColumnIndex) - 1)
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return Me
            End Get
        End Property

        ''' <summary>The cell as shown.</summary>
        Public ReadOnly Property Text As Object
            Get
                Return sheet.Cell(Row, Column).GetFormattedString()
            End Get
        End Property

        ''' <summary>The cell's value: Nothing when empty, else a Double, String, Boolean or Date.</summary>
        Public ReadOnly Property Value(Optional ByVal RangeValueDataType As Object = Nothing) As Object
            Get
                Dim v As XLCellValue = sheet.Cell(Row, Column).Value
                Select Case v.Type
                    Case XLDataType.Blank : Return Nothing
                    Case XLDataType.Number : Return v.GetNumber()
                    Case XLDataType.Boolean : Return v.GetBoolean()
                    Case XLDataType.DateTime : Return v.GetDateTime()
                    Case Else : Return v.ToString()
                End Select
            End Get
        End Property

        ''' <summary>Only the last cell: the last used row and the last used column of the sheet.</summary>
        Public Function SpecialCells(ByVal Type As XlCellType) As Range
            Dim used As IXLRange = sheet.RangeUsed()
            If used Is Nothing Then Return New Range(sheet, 1, 1)
            Return New Range(sheet, used.RangeAddress.LastAddress.RowNumber, used.RangeAddress.LastAddress.ColumnNumber)
        End Function
    End Class

End Namespace
