''' <summary>
''' Message texts from SYS_Message, keyed by messageCode2.
''' </summary>
Public Class SysMessages
    Private ReadOnly dal As New DataAccessLayer

    ''' <summary>
    ''' The same text that mdl.ShowMessageBox shows: "Messagecode - Description", with XX replaced by
    ''' parm1 before the last two characters and YY by parm2 within them. Nothing when the code has no row.
    ''' </summary>
    Public Function fGetSysMessage(ByVal parm1 As String, ByVal parm2 As String, ByVal msgCode2 As String) As String
        Dim dt As DataTable = dal.GetDataTable("select Messagecode, Description from SYS_Message where messageCode2 = @p0", msgCode2)
        If dt.Rows.Count = 0 Then Return Nothing
        Dim description As String = dt.Rows(0)("Description").ToString
        Dim body As String = description.Replace("XX", parm1)
        Return (dt.Rows(0)("Messagecode").ToString & " - " & body.Substring(0, body.TrimEnd(" "c).Length - 2) & Right(description, 2).Replace("YY", parm2)).Trim
    End Function

    Public Function fGetmessageType(ByVal msgCode2 As String) As String
        Dim dt As DataTable = dal.GetDataTable("select Messagetype from SYS_Message where messageCode2 = @p0", msgCode2)
        If dt.Rows.Count = 0 Then Return Nothing
        Return dt.Rows(0)("Messagetype").ToString.Trim
    End Function
End Class
