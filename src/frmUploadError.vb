''' <summary>
''' Shows the result of an Excel upload: the workbook's path, then one row per header or line with its
''' batch or row number and its success or failure message. frmUploadParam fills it.
''' </summary>
Public Class frmUploadError
End Class
