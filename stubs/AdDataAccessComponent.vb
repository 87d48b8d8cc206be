' Stand-in for the bank's data-access library, which can't be had here: the members the page
' calls, running the options' query on their connection with the framework's SqlClient.

Namespace Global.AdDataAccessComponent

    Public Class AdConnectionInfo
        Public ReadOnly Property ConnectionString As String

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub
    End Class

    Public Class AdDataAccessOptions
        Public Property Query As String
        Public Property ConnectionInfo As AdConnectionInfo
    End Class

    ' A module, so that its members also answer as AdDataAccessComponent.Select.
    Public Module AdDataAccessComponent
        Public Function [Select](ByVal options As AdDataAccessOptions) As DataSet
            Dim result As New DataSet()
            Using connection As New SqlClient.SqlConnection(options.ConnectionInfo.ConnectionString)
                Using adapter As New SqlClient.SqlDataAdapter(options.Query, connection)
                    adapter.Fill(result)
                End Using
            End Using
            Return result
        End Function
    End Module

End Namespace
