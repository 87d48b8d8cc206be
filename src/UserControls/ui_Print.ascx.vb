Namespace Pelravia.UserControls

    ''' <summary>
    ''' Prints a grid of the page: a Print button and a hidden copy of the grid named by
    ''' GridToPrint, with its columns, bound to every row of DataSource rather than one page.
    ''' </summary>
    Partial Public Class ui_Print
        Inherits System.Web.UI.UserControl

        Protected WithEvents uxPrintButton As Global.System.Web.UI.HtmlControls.HtmlInputButton
        Protected WithEvents uxPrintGrid As Global.System.Web.UI.WebControls.GridView

        Public Property GridToPrint As String
        Public Property GridToPrintClientID As String
        Public Property DataSource As Object

        Protected Overrides Sub OnInit(ByVal e As EventArgs)
            MyBase.OnInit(e)
            Dim grid As GridView = DirectCast(NamingContainer.FindControl(GridToPrint), GridView)
            For Each column As BoundField In grid.Columns
                uxPrintGrid.Columns.Add(New BoundField With {.HeaderText = column.HeaderText, .DataField = column.DataField, .DataFormatString = column.DataFormatString, .HtmlEncode = column.HtmlEncode})
            Next
        End Sub

        Public Overrides Sub DataBind()
            uxPrintGrid.DataSource = DataSource
            uxPrintGrid.DataBind()
        End Sub

        Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
            MyBase.OnPreRender(e)
            uxPrintButton.Attributes("onclick") = String.Format("printGrid('{0}');", uxPrintGrid.ClientID)
        End Sub

    End Class

End Namespace
