#Region "References"
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
#End Region

Namespace ASP
    ''' <summary>
    ''' User control class for ~/UserControls/ui_Print.ascx: the Print button, the script it
    ''' calls and the hidden print copy of the grid, bound to the members inherited from ui_Print.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class usercontrols_ui_print_ascx
        Inherits Global.Pelravia.UserControls.ui_Print

        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/UserControls/ui_Print.ascx"
        End Sub

        ''' <summary>
        ''' An input of type button does not submit the form, so clicking it runs only the onclick
        ''' script that the base class sets in OnPreRender, which calls printGrid with this grid's
        ''' ClientID.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControluxPrintButton() As HtmlInputButton
            Dim printButton As New HtmlInputButton("button")
            uxPrintButton = printButton
            printButton.ID = "uxPrintButton"
            printButton.Value = "Print"
            DirectCast(printButton, IAttributeAccessor).SetAttribute("class", "submit")
            Return printButton
        End Function

        ''' <summary>
        ''' Paging is off, so DataBind renders every row of DataSource; automatic columns are off,
        ''' so only the columns copied in the base OnInit appear.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControluxPrintGrid() As GridView
            Dim printGrid As New GridView()
            uxPrintGrid = printGrid
            printGrid.ApplyStyleSheetSkin(Me.Page)
            printGrid.ID = "uxPrintGrid"
            ' The columns are copied from the grid to print when the control initialises.
            printGrid.AutoGenerateColumns = False
            printGrid.AllowPaging = False
            Return printGrid
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As usercontrols_ui_print_ascx)
            Dim printButton As HtmlInputButton
            Dim printGrid As GridView
            Dim parser As IParserAccessor = __ctrl
            ' The script opens a blank window, writes into it the outerHTML of the element with
            ' the given id, closes the document so that it finishes loading, and then prints it.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<script type=""text/javascript"">" & vbCrLf & "    function printGrid(id) {" & vbCrLf & "        var w = window.open('', '_blank');" & vbCrLf & "        w.document.write('<html><head><title>Account Statement</title></head><body>' + document.getElementById(id).outerHTML + '</body></html>');" & vbCrLf & "        w.document.close();" & vbCrLf & "        w.focus();" & vbCrLf & "        w.print();" & vbCrLf & "    }" & vbCrLf & "</script>" & vbCrLf))
            printButton = __BuildControluxPrintButton()
            parser.AddParsedSubObject(printButton)
            ' The hidden div keeps the grid out of view while its table is still rendered into the
            ' page's HTML; the script copies the table alone, without the div, so the table is
            ' visible in the print window.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<div style=""display: none"">" & vbCrLf))
            printGrid = __BuildControluxPrintGrid()
            parser.AddParsedSubObject(printGrid)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</div>" & vbCrLf))
        End Sub

        ''' <summary>
        ''' The tree is built here, before OnInit, where the base class adds columns to uxPrintGrid;
        ''' if the order were reversed, uxPrintGrid would still be Nothing at that point.
        ''' </summary>
        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            __BuildControlTree(Me)
        End Sub

    End Class
End Namespace
