#Region "References"
Imports System.Web.UI
Imports System.Web.UI.WebControls
#End Region

Namespace ASP
    ''' <summary>
    ''' User control class for ~/UserControls/PelraviaDatePicker.ascx, which builds its one text
    ''' box in code and binds it to the uxDate member inherited from PelraviaDatePicker.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class usercontrols_tssipldatepicker_ascx
        Inherits Global.Pelravia.UserControls.PelraviaDatePicker

        ''' <summary>
        ''' The constructor only records the path of the markup file that the control stands for,
        ''' from which URLs written relative to the control are resolved.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/UserControls/PelraviaDatePicker.ascx"
        End Sub

        ''' <summary>
        ''' The box is assigned to uxDate before it is configured, so the inherited Text property
        ''' reads and writes this same box, and MaxLength of 10 fits a dd/mm/yyyy entry.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControluxDate() As TextBox
            Dim dateBox As New TextBox()
            uxDate = dateBox
            ' The page's style sheet theme skin is applied first, so the explicit settings below
            ' override anything the skin sets.
            dateBox.ApplyStyleSheetSkin(Me.Page)
            dateBox.ID = "uxDate"
            dateBox.CssClass = "input"
            dateBox.Width = New Unit(90.0, UnitType.Pixel)
            dateBox.MaxLength = 10
            Return dateBox
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As usercontrols_tssipldatepicker_ascx)
            Dim dateBox As TextBox
            Dim parser As IParserAccessor = __ctrl
            dateBox = __BuildControluxDate()
            parser.AddParsedSubObject(dateBox)
        End Sub

        ''' <summary>
        ''' FrameworkInitialize runs before the control's Init, so uxDate already exists when the
        ''' page or the base class first reads or sets Text.
        ''' </summary>
        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            __BuildControlTree(Me)
        End Sub

    End Class
End Namespace
