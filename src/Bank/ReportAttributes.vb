Namespace Pelravia.Bank

    ''' <summary>
    ''' Export formats of the statement; the values are those of the export list and of the
    ''' renderer's own format numbers, which CrystalViewer.aspx receives as ?format=.
    ''' </summary>
    Public Enum ReportFormat
        Excel = 4
        Pdf = 5
        ExcelUnformatted = 8
    End Enum

    ''' <summary>
    ''' One report to render: its definition, data and parameters.
    ''' </summary>
    Public Class ReportAttributes
        Public ReadOnly Property ReportParameter As New Dictionary(Of String, Object)
        Public Property ReportSource As ReportDocument
        Public Property ReportId As Integer
        Public Property ReportTitle As String
        Public Property ReportBranchName As String
        Public Property DataSet As DataSet
        Public Property ReportPath As String

        ''' <summary>The application's folder, ending with a separator.</summary>
        Public ReadOnly Property App_Path As String
            Get
                Return HttpRuntime.AppDomainAppPath
            End Get
        End Property
    End Class

End Namespace
