''' <summary>The order's report through the Crystal Reports stand-in.</summary>
Public Class PreviewTests
    ''' <summary>
    ''' The path is built from Application.StartupPath, the folder the program itself searches for
    ''' its layout, so these tests place and delete the file at exactly the spot the program checks.
    ''' </summary>
    Private Shared ReadOnly Layout As String = IO.Path.Combine(Application.StartupPath, "Reports", "SL01SlsOrd-report.rpt")

    ''' <summary>
    ''' The program looks for its layout beside the running executable, which under the test runner is
    ''' the test host, so the built layout file is put there.
    ''' </summary>
    Private Shared Sub PlaceLayout()
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Layout))
        ' The source is the copy built beside the test assembly. Overwrite is True so that a
        ' layout already placed by an earlier test or call does not make Copy throw.
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Reports", "SL01SlsOrd-report.rpt"), Layout, True)
    End Sub

    <Fact>
    Public Sub PreviewShowsTheOrdersHeaderAndLines()
        TestDb.Reset()
        TestDb.AddOrder("SO26120001", "C001", 50000000)
        PlaceLayout()
        Dim report As DataSet = Nothing
        Dim layoutFile As String = Nothing
        ' The FormReport step is queued before the click because the report window opens from
        ' PerformClick. The step reads the shown report and closes the window, which is what lets
        ' the click return.
        Ui.Start(Sub(r, search)
                     Dim entry = OpenOrder(search, "SO26120001")
                     r.When("FormReport", Sub(f)
                                              Dim shown = CType(CType(f, FormReport).CRViewer.ReportSource, ReportDocument)
                                              report = shown.DataSource
                                              layoutFile = shown.FileName
                                              f.Close()
                                          End Sub)
                     entry.btnPreview.PerformClick()
                 End Sub)
        Assert.Equal("ReportSet", report.DataSetName)
        Dim header = report.Tables("Header").Rows.Cast(Of DataRow).Single
        Assert.Equal("SO26120001", header("SONo"))
        Assert.Equal("PT Astra Otoparts", header("CustomerName"))
        Assert.Equal("Rina Wijaya", header("PrintedBy"))
        Assert.Equal("100001", report.Tables("Detail").Rows.Cast(Of DataRow).Single()("ProductNo"))
        Assert.EndsWith("SL01SlsOrd-report.rpt", layoutFile)
    End Sub

    <Fact>
    Public Sub PreviewWithoutTheLayoutSaysSo()
        TestDb.Reset()
        TestDb.AddOrder("SO26120001", "C001", 50000000)
        PlaceLayout()
        ' Placing and then deleting leaves the Reports folder in place but the layout file
        ' missing, so only the program's file check can refuse the preview.
        IO.File.Delete(Layout)
        Dim reportOpened As Boolean
        Dim run = Ui.Start(Sub(r, search)
                               r.When("FormReport", Sub(f)
                                                        reportOpened = True
                                                        f.Close()
                                                    End Sub)
                               OpenOrder(search, "SO26120001").btnPreview.PerformClick()
                           End Sub)
        ' The layout is put back so that later previews find it again.
        PlaceLayout()
        Assert.False(reportOpened)
        Assert.Equal("WARNING: SLS001 - Report File not found!", run.LastMessage)
    End Sub
End Class
