''' <summary>
''' Runs the program's SQL against the SQL Server database. The connection string and server name
''' are kept in Shared fields: Main sets them on a local instance and every other instance reads them.
''' </summary>
Public Class DataAccessLayer
    Private Shared connectionString As String
    Private Shared serverName As String

    ''' <summary>Outcome of the last executeMultiQuery.</summary>
    Public transacResult As Boolean

    Public Sub SetConnectionString(ByVal connStr As String)
        connectionString = connStr
    End Sub

    Public Sub SetServerName(ByVal name As String)
        serverName = name
    End Sub

    ''' <summary>
    ''' Runs a SELECT and returns its first result set. Values go in as @p0, @p1 … in order. A failed
    ''' query is reported to the user here, since the callers don't, and an empty table is returned.
    ''' </summary>
    Public Function GetDataTable(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        Dim result As New DataTable
        Try
            Using conn As New SqlConnection(connectionString), cmd As SqlCommand = NewCommand(sql, conn, values), adapter As New SqlDataAdapter(cmd)
                adapter.Fill(result)
            End Using
        Catch ex As Exception
            Report(ex)
            Return New DataTable
        End Try
        Return result
    End Function

    ''' <summary>Opens a reader that closes its own connection when the caller disposes it.</summary>
    Public Function getDataReader(ByVal sql As String, ByVal ParamArray values() As Object) As SqlDataReader
        Dim conn As New SqlConnection(connectionString)
        Try
            conn.Open()
            Return NewCommand(sql, conn, values).ExecuteReader(CommandBehavior.CloseConnection)
        Catch ex As Exception
            conn.Dispose()
            Report(ex)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs every statement in list order inside one transaction: all are committed, or on any error
    ''' all are rolled back and the error is reported. transacResult tells which.
    ''' </summary>
    Public Sub executeMultiQuery(ByVal sqls As List(Of String))
        transacResult = False
        Try
            Using conn As New SqlConnection(connectionString)
                conn.Open()
                Using tran As SqlTransaction = conn.BeginTransaction
                    Try
                        For Each sql As String In sqls
                            Using cmd As New SqlCommand(sql, conn, tran)
                                cmd.ExecuteNonQuery()
                            End Using
                        Next
                        tran.Commit()
                        transacResult = True
                    Catch
                        tran.Rollback()
                        Throw
                    End Try
                End Using
            End Using
        Catch ex As Exception
            Report(ex)
        End Try
    End Sub

    ''' <summary>Runs one statement; errors go to the caller.</summary>
    Public Sub runExecuteQuery(ByVal sql As String, ByVal ParamArray values() As Object)
        Using conn As New SqlConnection(connectionString), cmd As SqlCommand = NewCommand(sql, conn, values)
            conn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Runs a stored procedure; errors go to the caller.</summary>
    Friend Sub runProcedure(ByVal name As String, ByVal ParamArray parameters() As SqlParameter)
        Using conn As New SqlConnection(connectionString), cmd As New SqlCommand(name, conn) With {.CommandType = CommandType.StoredProcedure}
            cmd.Parameters.AddRange(parameters)
            conn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Shared Function NewCommand(ByVal sql As String, ByVal conn As SqlConnection, ByVal values() As Object) As SqlCommand
        Dim cmd As New SqlCommand(sql, conn)
        For i As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
        Next
        Return cmd
    End Function

    Private Shared Sub Report(ByVal ex As Exception)
        MessageBox.Show(ex.Message, "Database Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
End Class
