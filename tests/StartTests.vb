''' <summary>Starting the program, the login log, and the data access and messages it rests on.</summary>
Public Class StartTests

    <Fact>
    Public Sub StartOpensSearchWithTheUserAndLogsLoginAndExit()
        ' Reset empties SYS_LogUser_Detail, so the counts below see only the rows written by this
        ' test's two starts.
        TestDb.Reset()
        Dim shownUser As String = Nothing
        Dim loggedIn As Integer
        Ui.Start(Sub(u, search)
                     shownUser = search.lblUsername.Text
                     ' Queried while the search window is still open, so the login row must
                     ' already exist with no exit time.
                     loggedIn = TestDb.Query("SELECT * FROM SYS_LogUser_Detail WHERE UserID = 'SALES01' AND ProgramID = 'SL01SlsOrd' AND ExitTimestamp IS NULL").Rows.Count
                     ' Closing the window, rather than leaving Ui.Start to dispose it, is what
                     ' writes the exit stamp checked after the run.
                     search.Close()
                 End Sub)
        Assert.Equal("SALES01 - Rina Wijaya", shownUser)
        Assert.Equal(1, loggedIn)
        Assert.NotNull(TestDb.Value("SELECT ExitTimestamp FROM SYS_LogUser_Detail WHERE UserID = 'SALES01'"))

        ' A second start renews the same row and clears its exit time.
        Ui.Start(Sub(u, search) loggedIn = TestDb.Query("SELECT * FROM SYS_LogUser_Detail WHERE UserID = 'SALES01' AND ExitTimestamp IS NULL").Rows.Count)
        ' The second run never closes its window, yet it finds one open row and the table holds
        ' one row in all, so a new login renews the user's row instead of adding one.
        Assert.Equal(1, loggedIn)
        Assert.Equal(1, TestDb.Query("SELECT * FROM SYS_LogUser_Detail").Rows.Count)
    End Sub

    <Fact>
    Public Sub StartWithoutArgumentsShowsAMessageAndNoForm()
        Dim searchOpened As Boolean
        Dim run = Ui.Run(Sub(u)
                            u.When("frmSearch", Sub(f) searchOpened = True)
                            ' Main is called with no arguments, so the program must show exactly
                            ' one message and never open the search window.
                            mdl.Main()
                        End Sub)
        Assert.Single(run.Messages)
        Assert.False(searchOpened)
    End Sub

    <Fact>
    Public Sub FailedQueryIsReportedAndBatchIsAllOrNothing()
        TestDb.Reset()
        Dim dal As New DataAccessLayer
        Dim table As DataTable = Nothing
        Dim run = Ui.Start(Sub(u, search)
                              ' The unknown column makes GetDataTable report the error as a
                              ' message and return an empty table rather than Nothing.
                              table = dal.GetDataTable("SELECT NoSuchColumn FROM SYS_User")
                              ' The second of two identical inserts fails and is reported.
                              ' transacResult False and an empty SLS_Scrap then show that the
                              ' first insert was not kept either.
                              dal.executeMultiQuery(New List(Of String) From {
                                  "INSERT INTO SLS_Scrap (SONo, CustomerCode, TotalAmount, Status) VALUES ('SC1', 'C001', 5, 'Y')",
                                  "INSERT INTO SLS_Scrap (SONo, CustomerCode, TotalAmount, Status) VALUES ('SC1', 'C001', 5, 'Y')"})
                          End Sub)
        Assert.Equal(0, table.Rows.Count)
        Assert.Equal(2, run.Messages.Count)
        Assert.Contains("nosuchcolumn", run.Messages(0).ToLower)
        Assert.False(dal.transacResult)
        Assert.Equal(0, TestDb.Query("SELECT * FROM SLS_Scrap").Rows.Count)

        ' The same instance then runs a one-statement batch, which commits and sets transacResult
        ' back to True.
        dal.executeMultiQuery(New List(Of String) From {"INSERT INTO SLS_Scrap (SONo, CustomerCode, TotalAmount, Status) VALUES ('SC1', 'C001', 5, 'Y')"})
        Assert.True(dal.transacResult)
        Assert.Equal(1, TestDb.Query("SELECT * FROM SLS_Scrap").Rows.Count)
    End Sub
End Class
