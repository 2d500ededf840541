Public Class FormReport

    Private Sub FormReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With no order number, the designer's embedded report stays shown.
        If Not IsNothing(mdl.SONumber) Then
            'We Need A Report
            Dim _PathReport As String = Application.StartupPath & "\Reports\SL01SlsOrd-report.rpt"
            Dim rptReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            Dim dsSet As DataSet = ifc.Print(mdl.SONumber, mdl.strUserLogin, "ReportSet")
            rptReport.Load(_PathReport)
            rptReport.SetDataSource(dsSet)
            ' Overrides the designer's embedded report with the layout file loaded above.
            CRViewer.ReportSource = rptReport
            CRViewer.Show()
        End If
    End Sub

    Private Sub FormReport_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' The report that Load opened is closed with the form, so the engine lets go of it; the next
        ' Load opens a new one.
        If Not IsNothing(mdl.SONumber) Then CType(CRViewer.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).Close()
    End Sub
End Class
