Namespace Pelravia.Bank

    ''' <summary>
    ''' Values the pages keep in the user's session.
    ''' </summary>
    Public Class SessionHelper

        ''' <summary>
        ''' The session's report settings, which AdminDetails fills and CrystalViewer.aspx renders.
        ''' Created on first use.
        ''' </summary>
        Public Shared ReadOnly Property ReportAttributes As ReportAttributes
            Get
                Dim session = HttpContext.Current.Session
                If session("ReportAttributes") Is Nothing Then
                    session("ReportAttributes") = New ReportAttributes()
                End If
                Return session("ReportAttributes")
            End Get
        End Property

    End Class

End Namespace
