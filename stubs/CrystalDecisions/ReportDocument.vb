' Stand-in for Crystal Reports' report engine (CrystalDecisions.CrystalReports.Engine). Crystal Reports
' is a renderer and is not rebuilt here: a report document only keeps its layout file and its data,
' which the stand-in viewer shows as grids.
Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        ''' <summary>The layout file given to Load.</summary>
        Public Property FileName As String
        ''' <summary>The data given to SetDataSource.</summary>
        Public Property DataSource As Object

        Public Sub Load(ByVal filename As String)
            If Not IO.File.Exists(filename) Then Throw New IO.FileNotFoundException("Report file not found.", filename)
            Me.FileName = filename
        End Sub

        Public Sub SetDataSource(ByVal dataSet As Object)
            DataSource = dataSet
        End Sub

        ''' <summary>Lets go of the layout file and the data.</summary>
        Public Sub Close()
            FileName = Nothing
            DataSource = Nothing
        End Sub
    End Class

    ''' <summary>Base of the typed report classes that a report designer generates.</summary>
    Public Class ReportClass
        Inherits ReportDocument
    End Class

End Namespace
