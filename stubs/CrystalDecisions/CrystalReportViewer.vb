' Stand-in for the Crystal Reports viewer control (CrystalDecisions.Windows.Forms). Crystal Reports is
' a renderer and is not rebuilt here: the viewer shows the data tables of its report source in
' read-only grids, one after another, so a person sees what the report would print.
Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private source As Object
        Public Property ActiveViewIndex As Integer

        Public Sub New()
            AutoScroll = True
        End Sub

        Public Property ReportSource As Object
            Get
                Return source
            End Get
            Set(ByVal value As Object)
                source = value
                ShowData()
            End Set
        End Property

        Private Sub ShowData()
            Controls.Clear()
            Dim report = TryCast(source, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            If report Is Nothing Then Return
            Dim tables As New List(Of DataTable)
            If TypeOf report.DataSource Is DataSet Then
                tables.AddRange(CType(report.DataSource, DataSet).Tables.Cast(Of DataTable))
            ElseIf TypeOf report.DataSource Is DataTable Then
                tables.Add(report.DataSource)
            End If
            ' Docked to the top in reverse order, so the first table stands at the top.
            For i As Integer = tables.Count - 1 To 0 Step -1
                Dim grid As New DataGridView With {.Name = tables(i).TableName, .ReadOnly = True, .AllowUserToAddRows = False, .Dock = DockStyle.Top,
                    .Height = 60 + 22 * tables(i).Rows.Count, .DataSource = tables(i), .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells}
                Controls.Add(grid)
                Controls.Add(New Label With {.Text = tables(i).TableName, .Dock = DockStyle.Top, .Font = New Font(Font, FontStyle.Bold)})
            Next
        End Sub
    End Class

End Namespace
