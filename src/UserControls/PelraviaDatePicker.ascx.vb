Namespace Pelravia.UserControls

    ''' <summary>
    ''' A date entry box. Text holds the date as the page writes it (a Date becomes its short
    ''' date text) and as the user typed it, which the page reads back with DateTime.Parse.
    ''' </summary>
    Partial Public Class PelraviaDatePicker
        Inherits System.Web.UI.UserControl

        Protected WithEvents uxDate As Global.System.Web.UI.WebControls.TextBox

        Public Property Text As String
            Get
                Return uxDate.Text
            End Get
            Set(ByVal value As String)
                uxDate.Text = value
            End Set
        End Property

    End Class

End Namespace
