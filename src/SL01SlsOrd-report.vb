''' <summary>
''' The typed report class for Reports\SL01SlsOrd-report.rpt, as a report designer generates it. FormReport's
''' designer embeds it in the viewer until an order's data is loaded.
''' </summary>
Public Class SL01SlsOrd_report
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class
