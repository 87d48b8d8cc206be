#Region "References"
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Globalization
#End Region

Namespace ASP
    ''' <summary>
    ''' Page class for ~/AdminDetails.aspx, which builds the whole control tree in code. Each
    ''' assignment such as uxCustomerId = customerIdBox binds a member inherited from
    ''' Global.AdminDetails to the instance placed in the tree. Server code in the base class
    ''' therefore works on exactly these controls, and a builder that stopped making that assignment
    ''' would leave the member Nothing.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class admindetails_aspx
        Inherits Global.AdminDetails
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Shared by every instance. The first instance constructed loads the string resource and
        ''' dependency list, and all later requests reuse them.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds what ReadStringResource returned for the first instance. Every
        ''' CreateResourceBasedLiteralControl and WriteUTF8ResourceString call in this class reads
        ''' an offset and a length out of this one block of text, once FrameworkInitialize has
        ''' passed it to SetStringResourcePointer for the current instance.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Holds the six dependency paths in the wrapped form built once in the constructor.
        ''' FrameworkInitialize passes this same object to AddWrappedFileDependencies on every
        ''' request, so the path array is not rebuilt per request.
        ''' </summary>
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' Runs for every request, because each request is handled by a new page instance. Only the
        ''' first construction in the application domain does the shared setup inside the If block.
        ''' Later instances set only the virtual path and the script timeout.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Sub New()
            ' The virtual path is per-instance state, so it is set outside the If block. Instances
            ' that skip the shared setup still need it.
            Me.AppRelativeVirtualPath = "~/AdminDetails.aspx"
            ' The flag is set only after both shared fields are filled, so later instances skip
            ' straight past this block.
            If Not __initialized Then
                ' The resource is read once and shared. Every offset used with it in this class is
                ' a fixed number, so each instance reads the same slices from the same text.
                __stringResource = Me.ReadStringResource()
                ' A VB bound of 5 gives six slots, indices 0 to 5. Adding a dependency means
                ' raising the bound as well as adding the line.
                Dim dependencies(5) As String
                ' The list holds the page's markup and code file, then the markup and code file of
                ' each of the two user controls placed in the tree: the date picker used twice in
                ' the statement panel, and the print control. Each path starts with ~, so it
                ' resolves from the application root.
                dependencies(0) = "~/AdminDetails.aspx"
                dependencies(1) = "~/AdminDetails.aspx.vb"
                dependencies(2) = "~/UserControls/PelraviaDatePicker.ascx"
                dependencies(3) = "~/UserControls/PELRAVIADatePicker.ascx.vb"
                dependencies(4) = "~/UserControls/ui_Print.ascx"
                dependencies(5) = "~/UserControls/ui_Print.ascx.vb"
                ' GetWrappedFileDependencies turns the string paths into the form that
                ' AddWrappedFileDependencies accepts. The result is stored in the shared field,
                ' and the local array is not used again after this line.
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' ScriptTimeout is in seconds. Because it is set in the constructor, every request to
            ' this page gets this limit.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' With automatic event wiring off, methods named like Page_Load are not hooked up by name.
        ''' Every handler needs Handles or AddHandler, as the grid and radio builders use.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlTitle
            ' The caption is added as a parsed literal child of the title rather than through a
            ' property, so it renders between the title tags exactly as written.
            Dim titleControl As New HtmlTitle()
            Dim parser As IParserAccessor = titleControl
            parser.AddParsedSubObject(New LiteralControl("Admin details"))
            Return titleControl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldynamicStyleSheet() As HtmlLink
            Dim styleLink As New HtmlLink()
            ' The field is assigned before the link is configured, so the inherited member refers
            ' to this instance from the moment it exists.
            dynamicStyleSheet = styleLink
            ' The href has no "~", so the browser resolves it relative to the page's URL. It
            ' reaches the application's App_Themes folder only while the page sits at the
            ' application root.
            styleLink.Href = "App_Themes/bank_theme1/NewCSS/css/style_IBL.css"
            ' HtmlLink has a typed property only for href, so rel and type are added as raw
            ' attributes through IAttributeAccessor and render on the link tag as written.
            DirectCast(styleLink, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(styleLink, IAttributeAccessor).SetAttribute("type", "text/css")
            ' With an ID, the link renders an id attribute and can be found with FindControl.
            ' Server code can also change Href through the inherited dynamicStyleSheet member at
            ' any point before rendering.
            styleLink.ID = "dynamicStyleSheet"
            Return styleLink
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            ' The head is a server control, so Page.Header returns it. The title is added first
            ' and the stylesheet link second, and they render inside the head in that order.
            Dim headControl As New HtmlHead("head")
            Dim titleControl As HtmlTitle = __BuildControl__control3()
            Dim styleLink As HtmlLink
            Dim parser As IParserAccessor = headControl
            parser.AddParsedSubObject(titleControl)
            styleLink = __BuildControldynamicStyleSheet()
            parser.AddParsedSubObject(styleLink)
            Return headControl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlMainImage() As Image
            Dim logoImage As New Image()
            ' The inherited MainImage field points at this instance before any property is set.
            ' __Renderform1 writes this image as the form's first child, inside the header markup.
            MainImage = logoImage
            logoImage.ApplyStyleSheetSkin(Me)
            logoImage.ID = "MainImage"
            ' "~" resolves from the application root, so this path works wherever the page sits.
            logoImage.ImageUrl = "~/App_Themes/bank_theme1/Images/logo.gif"
            ' Only the width is fixed, at 115 pixels. With no height given, the browser scales the
            ' logo's height to keep its proportions.
            logoImage.Width = New Unit(115.0, UnitType.Pixel)
            Return logoImage
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxCompanyName() As Label
            Dim companyNameLabel As New Label()
            uxCompanyName = companyNameLabel
            companyNameLabel.ApplyStyleSheetSkin(Me)
            companyNameLabel.ID = "uxCompanyName"
            ' The label starts empty and visible. __Renderform1 places it inside the h5 heading
            ' after the words "Internet Banking", so any text set on it later appears there.
            companyNameLabel.Text = ""
            companyNameLabel.Visible = True
            Return companyNameLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblUserName_Text() As Label
            Dim userNameTextLabel As New Label()
            lblUserName_Text = userNameTextLabel
            userNameTextLabel.ApplyStyleSheetSkin(Me)
            userNameTextLabel.ID = "lblUserName_Text"
            ' The leading space is part of the text. This label renders in the header's right-hand
            ' paragraph, followed by a non-breaking space and then lblUserName_Val.
            userNameTextLabel.Text = " WelCome :"
            Return userNameTextLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblUserName_Val() As Label
            Dim userNameValueLabel As New Label()
            lblUserName_Val = userNameValueLabel
            userNameValueLabel.ApplyStyleSheetSkin(Me)
            userNameValueLabel.ID = "lblUserName_Val"
            ' This default text shows in the header until other code replaces it. It renders
            ' between the welcome label and the | separator that comes before the logout link.
            userNameValueLabel.Text = "Administrator"
            Return userNameValueLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkLogout() As LinkButton
            ' A LinkButton renders an anchor that posts the form back through script. Clicking
            ' Logout therefore reaches this page as a postback, not as a plain navigation.
            Dim logoutLink As New LinkButton()
            lnkLogout = logoutLink
            logoutLink.ApplyStyleSheetSkin(Me)
            logoutLink.ID = "lnkLogout"
            logoutLink.Font.Bold = True
            logoutLink.ToolTip = "Logout"
            logoutLink.Text = "Logout"
            ' Logout skips validation, so the user can leave even when other fields are empty or
            ' invalid.
            logoutLink.CausesValidation = False
            Return logoutLink
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxMessageInfo() As Label
            ' __Renderform1 renders this label between two line breaks above the customer panel,
            ' so a message made visible appears directly under the header.
            Dim messageLabel As New Label()
            uxMessageInfo = messageLabel
            messageLabel.ApplyStyleSheetSkin(Me)
            messageLabel.ID = "uxMessageInfo"
            ' This is placeholder text. The label stays hidden until code sets its text and makes
            ' it visible.
            messageLabel.Text = "Label"
            messageLabel.Visible = False
            messageLabel.Font.Bold = True
            Return messageLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxCustomerId() As TextBox
            Dim customerIdBox As New TextBox()
            ' This text box sits inside uxCustomerPanel. While that panel is hidden, the box is
            ' not rendered, so the browser posts no value for it.
            uxCustomerId = customerIdBox
            customerIdBox.ApplyStyleSheetSkin(Me)
            customerIdBox.ID = "uxCustomerId"
            customerIdBox.Width = New Unit(200.0, UnitType.Pixel)
            ' MaxLength limits typing in the browser only. The server receives the posted value as
            ' sent.
            customerIdBox.MaxLength = 15
            customerIdBox.ForeColor = System.Drawing.Color.Black
            Return customerIdBox
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxGO() As Button
            Dim goButton As New Button()
            uxGO = goButton
            goButton.ApplyStyleSheetSkin(Me)
            ' CssClass "submit" is shared with the page's other action buttons: uxStatement,
            ' uxCancel, uxExport and uxSendToMail.
            goButton.CssClass = "submit"
            goButton.ID = "uxGO"
            goButton.Text = "GO"
            ' GO runs page validation first, so server code can check Page.IsValid before looking
            ' up the customer.
            goButton.CausesValidation = True
            Return goButton
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxCustomerPanel() As Panel
            Dim customerPanel As New Panel()
            uxCustomerPanel = customerPanel
            customerPanel.ApplyStyleSheetSkin(Me)
            customerPanel.ID = "uxCustomerPanel"
            ' The align value goes in through IAttributeAccessor, so it renders as a plain align
            ' attribute on the panel's div.
            DirectCast(customerPanel, IAttributeAccessor).SetAttribute("align", "center")
            ' The panel starts hidden. Hidden controls are still built and keep their view state
            ' but render nothing.
            customerPanel.Visible = False
            Dim customerIdBox As TextBox
            Dim goButton As Button
            Dim parser As IParserAccessor = customerPanel
            ' This is offset 0, length 261 in the string resource. The account detail panel's
            ' first slice starts at 261, and from there each slice begins where the previous one
            ' ended, for example 261 + 409 = 670.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 261, True))
            customerIdBox = __BuildControluxCustomerId()
            parser.AddParsedSubObject(customerIdBox)
            ' The fixed markup after the text box closes its table cell and opens a second,
            ' centred cell for the GO button. The markup after the button then closes that cell,
            ' its row and the table.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </td>" & vbCrLf & "                        <td align=""center"" valign=""bottom"" style=""text-align: center"">" & vbCrLf & "                            "))
            goButton = __BuildControluxGO()
            parser.AddParsedSubObject(goButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </td>" & vbCrLf & "                    </tr>" & vbCrLf & "                </table>" & vbCrLf & "            "))
            Return customerPanel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxRequestStatusLink() As LinkButton
            Dim requestStatusLink As New LinkButton()
            uxRequestStatusLink = requestStatusLink
            requestStatusLink.ApplyStyleSheetSkin(Me)
            requestStatusLink.ID = "uxRequestStatusLink"
            requestStatusLink.Font.Bold = True
            Dim parser As IParserAccessor = requestStatusLink
            ' The caption is a literal child, not the Text property, so it renders inside the
            ' anchor as [Request Details]. CausesValidation keeps its default of True, unlike
            ' lnkLogout.
            parser.AddParsedSubObject(New LiteralControl("[Request Details]"))
            Return requestStatusLink
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLabel3() As Label
            Dim welcomeLabel As New Label()
            ' Label3 is the welcome caption inside the account panel and is separate from
            ' lblUserName_Text in the header. It renders only while UxAccountPanel is visible.
            Label3 = welcomeLabel
            welcomeLabel.ApplyStyleSheetSkin(Me)
            welcomeLabel.ID = "Label3"
            welcomeLabel.Font.Bold = True
            welcomeLabel.Text = "WelCome :"
            Return welcomeLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblUseName_Val() As Label
            Dim userNameLabel As New Label()
            lblUseName_Val = userNameLabel
            userNameLabel.ApplyStyleSheetSkin(Me)
            userNameLabel.ID = "lblUseName_Val"
            userNameLabel.Font.Bold = True
            ' The label starts empty. It follows Label3 and a non-breaking space, so any text set
            ' here reads as the name after the welcome caption.
            userNameLabel.Text = ""
            Return userNameLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As RadioButton
            Dim selectRadio As New RadioButton()
            ' Controls built inside a template are not created directly by the page, so their
            ' TemplateControl is set to the page explicitly. The hidden field in the same template
            ' gets the same assignment.
            selectRadio.TemplateControl = Me
            selectRadio.ApplyStyleSheetSkin(Me)
            ' Every account row gets its own copy of this radio under the GridViewRow naming
            ' container, so the rendered names differ per row. With no GroupName, the browser does
            ' not make radios in different rows exclusive. Limiting the choice to one row is left
            ' to RadioCheck or server code.
            selectRadio.ID = "uxselectrdo"
            ' CheckedChanged is raised for every row whose posted state differs from the previous
            ' request. A single postback can therefore call chkEmp_CheckedChanged for more than
            ' one row.
            selectRadio.AutoPostBack = True
            DirectCast(selectRadio, IAttributeAccessor).SetAttribute("AllowSorting", "True")
            ' The onclick attribute calls RadioCheck, which __Renderform1 writes into a script
            ' block at the top of the form, and passes the clicked radio as this.
            DirectCast(selectRadio, IAttributeAccessor).SetAttribute("onclick", "RadioCheck(this); ")
            ' chkEmp_CheckedChanged is a member of the base class. The template builds a new radio
            ' for each row, so this line attaches the handler once to each row's copy.
            AddHandler selectRadio.CheckedChanged, AddressOf chkEmp_CheckedChanged
            Return selectRadio
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HiddenField
            Dim accountIdField As New HiddenField()
            accountIdField.TemplateControl = Me
            ' This hidden field carries AccountId, while the grid's DataKeys hold OrgElementId.
            ' The two values come from different fields of the same record.
            accountIdField.ID = "hidgridaccountId"
            ' The handler sets Value only when the grid is data bound. On a postback without a new
            ' DataBind, the row is rebuilt and the field's value comes back from the posted form.
            AddHandler accountIdField.DataBinding, AddressOf __DataBinding__control8
            Return accountIdField
        End Function

        ''' <summary>
        ''' Runs once for each grid row as that row binds. sender is the hidden field that
        ''' __BuildControl__control8 created for that row.
        ''' </summary>
        Public Sub __DataBinding__control8(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As IDataItemContainer
            Dim accountIdField As HiddenField = DirectCast(sender, HiddenField)
            ' In a GridView template the BindingContainer is the GridViewRow, which implements
            ' IDataItemContainer. DirectCast throws an InvalidCastException if the field is placed
            ' under a binding container that does not implement it.
            container = DirectCast(accountIdField.BindingContainer, IDataItemContainer)
            ' Me.Eval reads the data item currently being bound, which is the row's account
            ' record. The record must have an AccountId field or binding throws. A DBNull or
            ' Nothing value becomes an empty string here.
            accountIdField.Value = Convert.ToString(Me.Eval("AccountId"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control6(ByVal __ctrl As Control)
            Dim selectRadio As RadioButton
            Dim accountIdField As HiddenField
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            selectRadio = __BuildControl__control7()
            parser.AddParsedSubObject(selectRadio)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            accountIdField = __BuildControl__control8()
            parser.AddParsedSubObject(accountIdField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal __ctrl As TableItemStyle)
            ' This is the selection column's header style: left aligned, with the grid-1 class.
            ' The column sets no HeaderText, so its header shows no caption.
            __ctrl.HorizontalAlign = HorizontalAlign.Left
            __ctrl.CssClass = "grid-1"
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As TemplateField
            Dim selectField As New TemplateField()
            ' Nothing is passed as the extract method, so this template binds one way only. The
            ' radio's state is not pulled back into any data source.
            selectField.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control6), Nothing)
            ' The field already owns its header style object, so the helper sets properties on the
            ' object passed in and returns nothing.
            __BuildControl__control9(selectField.HeaderStyle)
            Return selectField
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
            __ctrl.CssClass = "grid-1"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control12(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As BoundField
            ' Account Number reads FullAccountNumber from each record. The header and item cells
            ' are both left aligned, and only the header also gets grid-1.
            Dim field As New BoundField()
            field.HeaderText = "Account Number"
            field.DataField = "FullAccountNumber"
            __BuildControl__control11(field.HeaderStyle)
            __BuildControl__control12(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control14(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
            __ctrl.CssClass = "grid-1"
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As BoundField
            ' Only the header gets a style here. The Account Type item cells take whatever
            ' alignment the grid and the theme's skin give them.
            Dim field As New BoundField()
            field.HeaderText = "Account Type"
            field.DataField = "AccountType"
            __BuildControl__control14(field.HeaderStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control16(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
            __ctrl.CssClass = "grid-1"
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As BoundField
            ' Branch Name reads the BranchName field. As with Account Type, only the header is
            ' styled.
            Dim field As New BoundField()
            field.HeaderText = "Branch Name"
            field.DataField = "BranchName"
            __BuildControl__control16(field.HeaderStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control18(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "grid-1"
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control19(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As BoundField
            Dim field As New BoundField()
            field.HeaderText = "Balance"
            field.DataField = "Balance"
            ' "#0.00" always prints two decimals and at least one integer digit, with no thousands
            ' grouping. For example, 1234.5 shows as 1234.50, 0.456 as 0.46 and -7 as -7.00. The
            ' decimal mark follows the current culture.
            field.DataFormatString = "{0:#0.00}"
            __BuildControl__control18(field.HeaderStyle)
            __BuildControl__control19(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control4(ByVal __ctrl As DataControlFieldCollection)
            ' Columns are added in display order: select radio, account number, account type,
            ' branch name and balance. A row's Cells index follows this order, so the radio is in
            ' cell 0 and the balance in cell 4.
            Dim selectField As TemplateField = __BuildControl__control5()
            __ctrl.Add(selectField)
            Dim accountNumberField As BoundField = __BuildControl__control10()
            __ctrl.Add(accountNumberField)
            Dim accountTypeField As BoundField = __BuildControl__control13()
            __ctrl.Add(accountTypeField)
            Dim branchNameField As BoundField = __BuildControl__control15()
            __ctrl.Add(branchNameField)
            Dim balanceField As BoundField = __BuildControl__control17()
            __ctrl.Add(balanceField)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControluxaccountdetailsGV() As GridView
            Dim accountsGrid As New GridView()
            uxaccountdetailsGV = accountsGrid
            accountsGrid.ApplyStyleSheetSkin(Me)
            accountsGrid.ID = "uxaccountdetailsGV"
            accountsGrid.Width = New Unit(100.0, UnitType.Percentage)
            ' With AutoGenerateColumns off, only the five columns added below appear. Extra fields
            ' in the bound data are ignored, but every DataField named in those columns must
            ' exist.
            accountsGrid.AutoGenerateColumns = False
            ' Five accounts per page. A customer with six accounts gets two pages, with the sixth
            ' account alone on page 2.
            accountsGrid.PageSize = 5
            accountsGrid.AllowPaging = True
            ' Every record bound to the accounts grid must expose an OrgElementId column, or
            ' binding throws. On postback, DataKeys(rowIndex) returns that value for the row.
            Dim keyNames(0) As String
            keyNames(0) = "OrgElementId"
            accountsGrid.DataKeyNames = keyNames
            ' The grid already owns its Columns collection, so the helper fills that collection in
            ' place.
            __BuildControl__control4(accountsGrid.Columns)
            ' With AllowPaging on, GridView throws on a pager click if PageIndexChanging has no
            ' handler. The grid moves to the new page only when the handler sets PageIndex and
            ' binds again.
            AddHandler accountsGrid.PageIndexChanging, AddressOf uxaccountdetailsGV_Pageindexchanging
            Return accountsGrid
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxAccountDetailsGridView() As View
            Dim accountsView As New View()
            ' The view's ID lets server code find it by name or pass it to SetActiveView without
            ' relying on its position.
            uxAccountDetailsGridView = accountsView
            accountsView.ID = "uxAccountDetailsGridView"
            Dim accountsGrid As GridView
            Dim parser As IParserAccessor = accountsView
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            accountsGrid = __BuildControluxaccountdetailsGV()
            parser.AddParsedSubObject(accountsGrid)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Return accountsView
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxHelpDeskMV() As MultiView
            ' A MultiView shows no view until ActiveViewIndex is set or SetActiveView is called.
            ' Its only view, and with it the accounts grid, is index 0.
            Dim helpDeskView As New MultiView()
            uxHelpDeskMV = helpDeskView
            helpDeskView.ID = "uxHelpDeskMV"
            Dim accountsView As View
            Dim parser As IParserAccessor = helpDeskView
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            accountsView = __BuildControluxAccountDetailsGridView()
            parser.AddParsedSubObject(accountsView)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Return helpDeskView
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxClientAccountTitle() As Label
            Dim titleLabel As New Label()
            ' No text or width is set here. The title label is the first control in the detail
            ' panel, ahead of the client name.
            uxClientAccountTitle = titleLabel
            titleLabel.ApplyStyleSheetSkin(Me)
            titleLabel.ID = "uxClientAccountTitle"
            Return titleLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxClientName() As Label
            Dim nameLabel As New Label()
            ' Widths are in pixels and set label by label. Some labels in this panel, such as
            ' uxClientCity, uxClientMobile and uxClientEmail, set none and size to their text.
            uxClientName = nameLabel
            nameLabel.ApplyStyleSheetSkin(Me)
            nameLabel.ID = "uxClientName"
            nameLabel.Width = New Unit(272.0, UnitType.Pixel)
            Return nameLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxBranchName() As Label
            Dim branchLabel As New Label()
            uxBranchName = branchLabel
            branchLabel.ApplyStyleSheetSkin(Me)
            branchLabel.ID = "uxBranchName"
            branchLabel.Width = New Unit(248.0, UnitType.Pixel)
            Return branchLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxClientAddress1() As Label
            Dim address1Label As New Label()
            uxClientAddress1 = address1Label
            address1Label.ApplyStyleSheetSkin(Me)
            address1Label.ID = "uxClientAddress1"
            address1Label.Width = New Unit(267.0, UnitType.Pixel)
            Return address1Label
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxClientCity() As Label
            Dim cityLabel As New Label()
            uxClientCity = cityLabel
            cityLabel.ApplyStyleSheetSkin(Me)
            cityLabel.ID = "uxClientCity"
            Return cityLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxClientAddress2() As Label
            Dim address2Label As New Label()
            uxClientAddress2 = address2Label
            address2Label.ApplyStyleSheetSkin(Me)
            address2Label.ID = "uxClientAddress2"
            address2Label.Width = New Unit(268.0, UnitType.Pixel)
            Return address2Label
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxClientCountry() As Label
            Dim countryLabel As New Label()
            uxClientCountry = countryLabel
            countryLabel.ApplyStyleSheetSkin(Me)
            countryLabel.ID = "uxClientCountry"
            countryLabel.Width = New Unit(124.0, UnitType.Pixel)
            Return countryLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxCustomerIdlbl() As Label
            Dim customerIdLabel As New Label()
            ' This label shows the customer id in the detail panel, while the editable id is
            ' uxCustomerId in the customer panel. They are separate controls, so setting one does
            ' not change the other.
            uxCustomerIdlbl = customerIdLabel
            customerIdLabel.ApplyStyleSheetSkin(Me)
            customerIdLabel.ID = "uxCustomerIdlbl"
            customerIdLabel.Width = New Unit(267.0, UnitType.Pixel)
            Return customerIdLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxClientTelephone() As Label
            Dim telephoneLabel As New Label()
            uxClientTelephone = telephoneLabel
            telephoneLabel.ApplyStyleSheetSkin(Me)
            telephoneLabel.ID = "uxClientTelephone"
            telephoneLabel.Width = New Unit(150.0, UnitType.Pixel)
            Return telephoneLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxClientMobile() As Label
            Dim mobileLabel As New Label()
            uxClientMobile = mobileLabel
            mobileLabel.ApplyStyleSheetSkin(Me)
            mobileLabel.ID = "uxClientMobile"
            Return mobileLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxClientEmail() As Label
            Dim emailLabel As New Label()
            uxClientEmail = emailLabel
            emailLabel.ApplyStyleSheetSkin(Me)
            emailLabel.ID = "uxClientEmail"
            Return emailLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxDateOfBirth() As Label
            Dim birthDateLabel As New Label()
            uxDateOfBirth = birthDateLabel
            birthDateLabel.ApplyStyleSheetSkin(Me)
            birthDateLabel.ID = "uxDateOfBirth"
            Return birthDateLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxCurrency() As Label
            Dim currencyLabel As New Label()
            uxCurrency = currencyLabel
            currencyLabel.ApplyStyleSheetSkin(Me)
            currencyLabel.ID = "uxCurrency"
            currencyLabel.Width = New Unit(267.0, UnitType.Pixel)
            Return currencyLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxClientNationality() As Label
            Dim nationalityLabel As New Label()
            uxClientNationality = nationalityLabel
            nationalityLabel.ApplyStyleSheetSkin(Me)
            nationalityLabel.ID = "uxClientNationality"
            nationalityLabel.Width = New Unit(136.0, UnitType.Pixel)
            Return nationalityLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxClientAccountOpenDate() As Label
            Dim openDateLabel As New Label()
            uxClientAccountOpenDate = openDateLabel
            openDateLabel.ApplyStyleSheetSkin(Me)
            openDateLabel.ID = "uxClientAccountOpenDate"
            openDateLabel.Width = New Unit(187.0, UnitType.Pixel)
            Return openDateLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxClientBalance() As Label
            Dim balanceLabel As New Label()
            uxClientBalance = balanceLabel
            balanceLabel.ApplyStyleSheetSkin(Me)
            balanceLabel.ID = "uxClientBalance"
            Return balanceLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxAccountdetailPnl() As Panel
            Dim detailPanel As New Panel()
            uxAccountdetailPnl = detailPanel
            detailPanel.ApplyStyleSheetSkin(Me)
            detailPanel.ID = "uxAccountdetailPnl"
            detailPanel.Visible = False
            ' The labels are declared in a different order from the one in which they are built.
            ' Render order follows the AddParsedSubObject calls below: title, name, branch,
            ' address 1, city, address 2, country, customer id, telephone, mobile, email, date of
            ' birth, currency, nationality, open date and balance.
            Dim titleLabel, mobileLabel, emailLabel, birthDateLabel, currencyLabel, nationalityLabel, openDateLabel, balanceLabel, nameLabel, branchLabel, address1Label, cityLabel, address2Label, countryLabel, customerIdLabel, telephoneLabel As Label
            Dim parser As IParserAccessor = detailPanel
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(261, 409, True))
            titleLabel = __BuildControluxClientAccountTitle()
            parser.AddParsedSubObject(titleLabel)
            ' Each slice starts where the previous one ends: 670 + 544 = 1214, 1214 + 278 = 1492,
            ' and so on up to 5637 + 386 = 6023, the first offset the statement panel uses.
            ' Changing one length means shifting every later offset in the class.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(670, 544, True))
            nameLabel = __BuildControluxClientName()
            parser.AddParsedSubObject(nameLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1214, 278, True))
            branchLabel = __BuildControluxBranchName()
            parser.AddParsedSubObject(branchLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1492, 366, True))
            address1Label = __BuildControluxClientAddress1()
            parser.AddParsedSubObject(address1Label)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1858, 272, True))
            cityLabel = __BuildControluxClientCity()
            parser.AddParsedSubObject(cityLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2130, 366, True))
            address2Label = __BuildControluxClientAddress2()
            parser.AddParsedSubObject(address2Label)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2496, 275, True))
            countryLabel = __BuildControluxClientCountry()
            parser.AddParsedSubObject(countryLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2771, 368, True))
            customerIdLabel = __BuildControluxCustomerIdlbl()
            parser.AddParsedSubObject(customerIdLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3139, 277, True))
            telephoneLabel = __BuildControluxClientTelephone()
            parser.AddParsedSubObject(telephoneLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3416, 363, True))
            mobileLabel = __BuildControluxClientMobile()
            parser.AddParsedSubObject(mobileLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3779, 273, True))
            emailLabel = __BuildControluxClientEmail()
            parser.AddParsedSubObject(emailLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4052, 370, True))
            birthDateLabel = __BuildControluxDateOfBirth()
            parser.AddParsedSubObject(birthDateLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4422, 276, True))
            currencyLabel = __BuildControluxCurrency()
            parser.AddParsedSubObject(currencyLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4698, 368, True))
            nationalityLabel = __BuildControluxClientNationality()
            parser.AddParsedSubObject(nationalityLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5066, 571, True))
            openDateLabel = __BuildControluxClientAccountOpenDate()
            parser.AddParsedSubObject(openDateLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5637, 386, True))
            balanceLabel = __BuildControluxClientBalance()
            parser.AddParsedSubObject(balanceLabel)
            ' The fixed text after the balance label closes a table cell, a row and a table.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                            </table>" & vbCrLf & "                        "))
            Return detailPanel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlrdobydate() As RadioButton
            Dim byDateRadio As New RadioButton()
            ' No Text is set on the three statement radios, so their captions come from the
            ' surrounding markup. None is checked when first built, and this builder attaches no
            ' CheckedChanged handler.
            rdobydate = byDateRadio
            byDateRadio.ApplyStyleSheetSkin(Me)
            byDateRadio.ID = "rdobydate"
            ' All three statement radios share the group "Account", so the browser keeps only one
            ' checked. Each posts back as soon as it changes.
            byDateRadio.GroupName = "Account"
            byDateRadio.AutoPostBack = True
            Return byDateRadio
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlrdoMonth() As RadioButton
            Dim monthRadio As New RadioButton()
            rdoMonth = monthRadio
            monthRadio.ApplyStyleSheetSkin(Me)
            monthRadio.ID = "rdoMonth"
            monthRadio.GroupName = "Account"
            monthRadio.AutoPostBack = True
            Return monthRadio
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlrdoSixMonth() As RadioButton
            Dim sixMonthRadio As New RadioButton()
            rdoSixMonth = sixMonthRadio
            sixMonthRadio.ApplyStyleSheetSkin(Me)
            sixMonthRadio.ID = "rdoSixMonth"
            sixMonthRadio.GroupName = "Account"
            sixMonthRadio.AutoPostBack = True
            Return sixMonthRadio
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllbltrdatetran() As Label
            Dim transactionDateLabel As New Label()
            ' The Transaction Date caption is a server Label, so code can change its text. It sits
            ' in the first cell of trdate inside a span with an inline width.
            lbltrdatetran = transactionDateLabel
            transactionDateLabel.ApplyStyleSheetSkin(Me)
            transactionDateLabel.ID = "lbltrdatetran"
            transactionDateLabel.Text = "Transaction Date"
            Return transactionDateLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            ' The cell's width is given as an inline style rather than through an HtmlTableCell
            ' property, so it renders exactly as written.
            DirectCast(cell, IAttributeAccessor).SetAttribute("style", "width: 150px")
            Dim transactionDateLabel As Label
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <span style=""width: 160px"">" & vbCrLf & "                                            "))
            transactionDateLabel = __BuildControllbltrdatetran()
            parser.AddParsedSubObject(transactionDateLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </span>" & vbCrLf & "                                    "))
            Return cell
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblstartdate() As Label
            Dim startDateLabel As New Label()
            lblstartdate = startDateLabel
            startDateLabel.ApplyStyleSheetSkin(Me)
            startDateLabel.ID = "lblstartdate"
            startDateLabel.Text = "Start Date"
            Return startDateLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            ' Align right pushes the Start Date caption toward the date picker in the next cell,
            ' which is left aligned.
            cell.Align = "right"
            Dim startDateLabel As Label
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <span>" & vbCrLf & "                                            "))
            startDateLabel = __BuildControllblstartdate()
            parser.AddParsedSubObject(startDateLabel)
            parser.AddParsedSubObject(New LiteralControl("</span>" & vbCrLf & "                                    "))
            Return cell
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxFromDate() As usercontrols_tssipldatepicker_ascx
            Dim fromDatePicker As New usercontrols_tssipldatepicker_ascx()
            ' uxFromDate is typed as the date picker's class, so code in the base class reaches
            ' the picker's members directly, without a cast.
            uxFromDate = fromDatePicker
            ' InitializeAsUserControl links the picker to the page and builds the picker's own
            ' child controls. It runs before the picker is added to the cell.
            fromDatePicker.InitializeAsUserControl(Me.Page)
            ' The ID is assigned after InitializeAsUserControl. A user control is a naming
            ' container, so this ID becomes the prefix of its child controls' client IDs.
            fromDatePicker.ID = "uxFromDate"
            Return fromDatePicker
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            ' "Left" is written with a capital letter in the inline style. CSS keywords are
            ' case-insensitive, so it works as left.
            DirectCast(cell, IAttributeAccessor).SetAttribute("style", "text-align: Left;")
            Dim fromDatePicker As usercontrols_tssipldatepicker_ascx
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            fromDatePicker = __BuildControluxFromDate()
            parser.AddParsedSubObject(fromDatePicker)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Return cell
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblEnddate() As Label
            Dim endDateLabel As New Label()
            lblEnddate = endDateLabel
            endDateLabel.ApplyStyleSheetSkin(Me)
            endDateLabel.ID = "lblEnddate"
            endDateLabel.Text = "End Date"
            Return endDateLabel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            cell.Align = "right"
            Dim endDateLabel As Label
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <span>" & vbCrLf & "                                            "))
            endDateLabel = __BuildControllblEnddate()
            parser.AddParsedSubObject(endDateLabel)
            parser.AddParsedSubObject(New LiteralControl("</span>" & vbCrLf & "                                    "))
            Return cell
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxToDate() As usercontrols_tssipldatepicker_ascx
            Dim toDatePicker As New usercontrols_tssipldatepicker_ascx()
            uxToDate = toDatePicker
            ' Same as uxFromDate. The picker is initialised against the page before it joins the
            ' tree.
            toDatePicker.InitializeAsUserControl(Me.Page)
            toDatePicker.ID = "uxToDate"
            Return toDatePicker
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            DirectCast(cell, IAttributeAccessor).SetAttribute("style", "text-align: Left;")
            Dim toDatePicker As usercontrols_tssipldatepicker_ascx
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            toDatePicker = __BuildControluxToDate()
            parser.AddParsedSubObject(toDatePicker)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Return cell
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control20(ByVal __ctrl As HtmlTableCellCollection)
            ' The date row's five cells, in order: caption, Start Date label, start picker, End
            ' Date label and end picker.
            Dim captionCell As HtmlTableCell = __BuildControl__control21()
            __ctrl.Add(captionCell)
            Dim startLabelCell As HtmlTableCell = __BuildControl__control22()
            __ctrl.Add(startLabelCell)
            Dim startPickerCell As HtmlTableCell = __BuildControl__control23()
            __ctrl.Add(startPickerCell)
            Dim endLabelCell As HtmlTableCell = __BuildControl__control24()
            __ctrl.Add(endLabelCell)
            Dim endPickerCell As HtmlTableCell = __BuildControl__control25()
            __ctrl.Add(endPickerCell)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControltrdate() As HtmlTableRow
            Dim dateRow As New HtmlTableRow()
            ' trdate is a server row with an ID so code can hide or show it per request. While
            ' hidden it renders nothing, including both date pickers inside it.
            trdate = dateRow
            dateRow.ID = "trdate"
            DirectCast(dateRow, IAttributeAccessor).SetAttribute("class", "bg2")
            DirectCast(dateRow, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            __BuildControl__control20(dateRow.Cells)
            Return dateRow
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As HtmlTableCell
            ' Unlike the date row, the month row's caption and its Month and Year words are fixed
            ' text, not server labels, so code cannot change them.
            Dim cell As New HtmlTableCell("td")
            DirectCast(cell, IAttributeAccessor).SetAttribute("style", "width: 150px")
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <span style=""width: 160px"">Transaction Month </span>" & vbCrLf & "                                    "))
            Return cell
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            cell.Align = "right"
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        Month" & vbCrLf & "                                    "))
            Return cell
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control31() As ListItem
            Dim item As New ListItem()
            item.Value = "0"
            ' "0" marks that no month has been picked. Months follow as 1 to 12, so any other
            ' SelectedValue converts directly to a month number.
            item.Text = "-Select Month--"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As ListItem
            Dim item As New ListItem()
            item.Value = "1"
            item.Text = "January"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As ListItem
            Dim item As New ListItem()
            item.Value = "2"
            item.Text = "February"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As ListItem
            Dim item As New ListItem()
            item.Value = "3"
            item.Text = "March"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control35() As ListItem
            Dim item As New ListItem()
            item.Value = "4"
            item.Text = "April"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As ListItem
            Dim item As New ListItem()
            item.Value = "5"
            item.Text = "May"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control37() As ListItem
            Dim item As New ListItem()
            item.Value = "6"
            ' The text reads "Jun", unlike the other full month names. Only the value 6 is seen by
            ' server code.
            item.Text = "Jun"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control38() As ListItem
            Dim item As New ListItem()
            item.Value = "7"
            item.Text = "July"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control39() As ListItem
            Dim item As New ListItem()
            item.Value = "8"
            item.Text = "August"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control40() As ListItem
            Dim item As New ListItem()
            item.Value = "9"
            item.Text = "September"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control41() As ListItem
            Dim item As New ListItem()
            item.Value = "10"
            item.Text = "October"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control42() As ListItem
            Dim item As New ListItem()
            item.Value = "11"
            item.Text = "November"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control43() As ListItem
            Dim item As New ListItem()
            item.Value = "12"
            item.Text = "December"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control30(ByVal __ctrl As ListItemCollection)
            Dim selectItem As ListItem = __BuildControl__control31()
            __ctrl.Add(selectItem)
            ' Items are added in value order, so each item's index equals its value. Index 0 is
            ' the placeholder, January is index 1 with value 1, and December is index 12 with
            ' value 12.
            Dim septemberItem, octoberItem, novemberItem, decemberItem As ListItem
            Dim januaryItem As ListItem = __BuildControl__control32()
            __ctrl.Add(januaryItem)
            Dim februaryItem As ListItem = __BuildControl__control33()
            __ctrl.Add(februaryItem)
            Dim marchItem As ListItem = __BuildControl__control34()
            __ctrl.Add(marchItem)
            Dim aprilItem As ListItem = __BuildControl__control35()
            __ctrl.Add(aprilItem)
            Dim mayItem As ListItem = __BuildControl__control36()
            __ctrl.Add(mayItem)
            Dim juneItem As ListItem = __BuildControl__control37()
            __ctrl.Add(juneItem)
            Dim julyItem As ListItem = __BuildControl__control38()
            __ctrl.Add(julyItem)
            Dim augustItem As ListItem = __BuildControl__control39()
            __ctrl.Add(augustItem)
            septemberItem = __BuildControl__control40()
            __ctrl.Add(septemberItem)
            octoberItem = __BuildControl__control41()
            __ctrl.Add(octoberItem)
            novemberItem = __BuildControl__control42()
            __ctrl.Add(novemberItem)
            decemberItem = __BuildControl__control43()
            __ctrl.Add(decemberItem)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlddlMonth() As DropDownList
            Dim monthList As New DropDownList()
            ddlMonth = monthList
            monthList.ApplyStyleSheetSkin(Me)
            monthList.ID = "ddlMonth"
            ' The month, year and export-format lists all use CssClass "input".
            monthList.CssClass = "input"
            ' AppendDataBoundItems keeps the "-Select Month--" entry when items are data bound
            ' into the list.
            monthList.AppendDataBoundItems = True
            __BuildControl__control30(monthList.Items)
            Return monthList
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            DirectCast(cell, IAttributeAccessor).SetAttribute("style", "text-align: left;")
            Dim monthList As DropDownList
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            monthList = __BuildControlddlMonth()
            parser.AddParsedSubObject(monthList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Return cell
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control44() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            cell.Align = "right"
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        Year" & vbCrLf & "                                    "))
            Return cell
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control47() As ListItem
            Dim item As New ListItem()
            item.Value = "0"
            ' "0" is the placeholder value, so a SelectedValue of "0" means no year was chosen.
            item.Text = "-Select Year-"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control46(ByVal __ctrl As ListItemCollection)
            ' Only the placeholder is added here. Until code adds years, the list offers nothing
            ' else to pick.
            Dim selectItem As ListItem = __BuildControl__control47()
            __ctrl.Add(selectItem)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlddlyear() As DropDownList
            Dim yearList As New DropDownList()
            ddlyear = yearList
            yearList.ApplyStyleSheetSkin(Me)
            yearList.ID = "ddlyear"
            yearList.CssClass = "input"
            ' Years come from data binding and are appended after the "-Select Year-" entry.
            ' Because binding appends rather than replaces, binding again without clearing Items
            ' repeats every year.
            yearList.AppendDataBoundItems = True
            __BuildControl__control46(yearList.Items)
            Return yearList
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control45() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            DirectCast(cell, IAttributeAccessor).SetAttribute("style", "text-align: Left;")
            Dim yearList As DropDownList
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            yearList = __BuildControlddlyear()
            parser.AddParsedSubObject(yearList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Return cell
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control26(ByVal __ctrl As HtmlTableCellCollection)
            ' The month row follows the same layout as the date row: caption, Month word, month
            ' list, Year word and year list.
            Dim captionCell As HtmlTableCell = __BuildControl__control27()
            __ctrl.Add(captionCell)
            Dim monthLabelCell As HtmlTableCell = __BuildControl__control28()
            __ctrl.Add(monthLabelCell)
            Dim monthListCell As HtmlTableCell = __BuildControl__control29()
            __ctrl.Add(monthListCell)
            Dim yearLabelCell As HtmlTableCell = __BuildControl__control44()
            __ctrl.Add(yearLabelCell)
            Dim yearListCell As HtmlTableCell = __BuildControl__control45()
            __ctrl.Add(yearListCell)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControltrmonth() As HtmlTableRow
            Dim monthRow As New HtmlTableRow()
            ' trmonth is a server row like trdate, and hiding it also hides the month and year
            ' lists.
            trmonth = monthRow
            ' This row's class is bg1, unlike the date row's bg2. Both rows are bold through an
            ' inline style.
            DirectCast(monthRow, IAttributeAccessor).SetAttribute("class", "bg1")
            DirectCast(monthRow, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            monthRow.ID = "trmonth"
            __BuildControl__control26(monthRow.Cells)
            Return monthRow
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control49() As ListItem
            Dim item As New ListItem()
            item.Value = "0"
            ' A DropDownList selects its first item when nothing else is selected, so "Display On
            ' Screen", value 0, is the default choice.
            item.Text = "Display On Screen"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control50() As ListItem
            Dim item As New ListItem()
            item.Value = "4"
            item.Text = "Save as Excel Format"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control51() As ListItem
            Dim item As New ListItem()
            item.Value = "8"
            item.Text = "Save as Excel UnFormatted"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control52() As ListItem
            Dim item As New ListItem()
            item.Value = "5"
            item.Text = "Save as PDF Format"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control48(ByVal __ctrl As ListItemCollection)
            ' The export values are 0, 4, 8 and 5, so list order is not numeric order. Code
            ' reading SelectedValue compares against these strings. Moving an item is harmless,
            ' but changing its value is not.
            Dim screenItem As ListItem = __BuildControl__control49()
            __ctrl.Add(screenItem)
            Dim excelItem As ListItem = __BuildControl__control50()
            __ctrl.Add(excelItem)
            Dim excelUnformattedItem As ListItem = __BuildControl__control51()
            __ctrl.Add(excelUnformattedItem)
            Dim pdfItem As ListItem = __BuildControl__control52()
            __ctrl.Add(pdfItem)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControluxStatementExportFormat() As DropDownList
            Dim formatList As New DropDownList()
            uxStatementExportFormat = formatList
            formatList.ApplyStyleSheetSkin(Me)
            formatList.ID = "uxStatementExportFormat"
            formatList.CssClass = "input"
            ' Of the three lists, only the export list gets a fixed width, 167 pixels. The month
            ' and year lists size to their contents.
            formatList.Width = New Unit(167.0, UnitType.Pixel)
            ' Changing the export format posts back at once, before Statement is clicked.
            formatList.AutoPostBack = True
            __BuildControl__control48(formatList.Items)
            Return formatList
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxStatement() As Button
            Dim statementButton As New Button()
            uxStatement = statementButton
            statementButton.ApplyStyleSheetSkin(Me)
            statementButton.ID = "uxStatement"
            statementButton.CssClass = "submit"
            ' Neither the Statement nor the Cancel button sets CausesValidation, so both keep the
            ' default of True and run page validation when they post back.
            statementButton.Text = "Statement"
            Return statementButton
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxCancel() As Button
            Dim cancelButton As New Button()
            uxCancel = cancelButton
            cancelButton.ApplyStyleSheetSkin(Me)
            cancelButton.ID = "uxCancel"
            cancelButton.CssClass = "submit"
            cancelButton.Text = "Cancel"
            Return cancelButton
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxPrint() As usercontrols_ui_print_ascx
            Dim printControl As New usercontrols_ui_print_ascx()
            uxPrint = printControl
            ' Like the date pickers, the print control is initialised against the page before its
            ' ID and properties are set.
            printControl.InitializeAsUserControl(Me.Page)
            printControl.ID = "uxPrint"
            ' GridToPrint refers to the statement grid by its ID string. Renaming uxStatementGrid
            ' requires changing this string to match.
            printControl.GridToPrint = "uxStatementGrid"
            ' The print control starts hidden, independent of whether the statement grid has rows.
            printControl.Visible = False
            DirectCast(printControl, IAttributeAccessor).SetAttribute("style", "padding-top: 10px")
            Return printControl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxStatementPanel() As Panel
            Dim statementPanel As New Panel()
            uxStatementPanel = statementPanel
            statementPanel.ApplyStyleSheetSkin(Me)
            statementPanel.ID = "uxStatementPanel"
            ' Build order below is render order: the three radios, the date row, the month row,
            ' the export list, then the Statement, Cancel and print controls.
            Dim byDateRadio, monthRadio, sixMonthRadio As RadioButton
            Dim dateRow, monthRow As HtmlTableRow
            Dim formatList As DropDownList
            Dim statementButton, cancelButton As Button
            Dim printControl As usercontrols_ui_print_ascx
            Dim parser As IParserAccessor = statementPanel
            ' The statement panel's resource slices chain from here. 6023 + 758 = 6781, 6781 + 315
            ' = 7096, 7096 + 320 = 7416 and 7416 + 308 = 7724, and 7724 + 362 = 8086 is where the
            ' statement div begins.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6023, 758, True))
            byDateRadio = __BuildControlrdobydate()
            parser.AddParsedSubObject(byDateRadio)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6781, 315, True))
            monthRadio = __BuildControlrdoMonth()
            parser.AddParsedSubObject(monthRadio)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7096, 320, True))
            sixMonthRadio = __BuildControlrdoSixMonth()
            parser.AddParsedSubObject(sixMonthRadio)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7416, 308, True))
            dateRow = __BuildControltrdate()
            parser.AddParsedSubObject(dateRow)
            ' Only whitespace separates the two rows, so trdate and trmonth render as adjacent
            ' rows of the same table.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            monthRow = __BuildControltrmonth()
            parser.AddParsedSubObject(monthRow)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7724, 362, True))
            formatList = __BuildControluxStatementExportFormat()
            parser.AddParsedSubObject(formatList)
            ' This fixed text closes the cell, row, table and div around the export list, then
            ' opens ButtonDiv, which centres the Statement, Cancel and print controls.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                            </table>" & vbCrLf & "                        </div>" & vbCrLf & "                        <div id=""ButtonDiv"" style=""text-align: center"">" & vbCrLf & "                            "))
            statementButton = __BuildControluxStatement()
            parser.AddParsedSubObject(statementButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            cancelButton = __BuildControluxCancel()
            parser.AddParsedSubObject(cancelButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            printControl = __BuildControluxPrint()
            parser.AddParsedSubObject(printControl)
            ' Closes ButtonDiv and then a fieldset after the print control, ending the statement
            ' panel's markup.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                    </fieldset>" & vbCrLf & "                "))
            Return statementPanel
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control55(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "grid-1"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control56(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
            ' Date cells are fixed at 70 pixels with wrapping off, so each dd-MMM-yyyy value stays
            ' on one line.
            __ctrl.Width = New Unit(70.0, UnitType.Pixel)
            __ctrl.Wrap = False
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control54() As BoundField
            Dim field As New BoundField()
            field.HeaderText = "TXN Date"
            ' The DataField names contain spaces and must match the statement data's column names
            ' exactly, including "Tr Date", "Value Date", "Cheque No" and "Closing Balance". A
            ' column missing from the data throws when the grid binds.
            field.DataField = "Tr Date"
            ' With HtmlEncode off, the formatted value is written without HTML encoding.
            ' "dd-MMM-yyyy" gives a two-digit day, the current culture's month abbreviation and a
            ' four-digit year, so day 5 of March starts "05-Mar-".
            field.HtmlEncode = False
            field.DataFormatString = "{0:dd-MMM-yyyy}"
            __BuildControl__control55(field.HeaderStyle)
            __BuildControl__control56(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control58(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "grid-1"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control59(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.Wrap = False
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control57() As BoundField
            Dim field As New BoundField()
            ' Tran No. reads the "Tr No" column, centred and unwrapped. With no format string, the
            ' value shows in its default text form.
            field.HeaderText = "Tran No."
            field.DataField = "Tr No"
            __BuildControl__control58(field.HeaderStyle)
            __BuildControl__control59(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control61(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "grid-1"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control62(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
            __ctrl.Width = New Unit(70.0, UnitType.Pixel)
            __ctrl.Wrap = False
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control60() As BoundField
            Dim field As New BoundField()
            field.HeaderText = "Value Date"
            field.DataField = "Value Date"
            ' Same rule as the transaction date. The value is written unencoded in dd-MMM-yyyy
            ' form, and a DBNull value shows as empty text.
            field.HtmlEncode = False
            field.DataFormatString = "{0:dd-MMM-yyyy}"
            __BuildControl__control61(field.HeaderStyle)
            __BuildControl__control62(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control64(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "grid-1"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control65(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.Wrap = False
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control63() As BoundField
            Dim field As New BoundField()
            field.HeaderText = "Mode"
            ' Mode reads ModeOfTransaction and shows it centred, unwrapped and as stored.
            field.DataField = "ModeOfTransaction"
            __BuildControl__control64(field.HeaderStyle)
            __BuildControl__control65(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control67(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "grid-1"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control68(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
            __ctrl.Wrap = False
            ' Description cells are 170 pixels wide with wrapping off, so a long narration widens
            ' the column rather than breaking onto a second line.
            __ctrl.Width = New Unit(170.0, UnitType.Pixel)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control66() As BoundField
            Dim field As New BoundField()
            field.HeaderText = "Description"
            field.DataField = "Narration"
            __BuildControl__control67(field.HeaderStyle)
            __BuildControl__control68(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control70(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "grid-1"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control71(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.Wrap = False
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control69() As BoundField
            Dim field As New BoundField()
            field.HeaderText = "Cheque No"
            ' "Cheque No" is both the header text and the data column name. Values are centred and
            ' shown as stored.
            field.DataField = "Cheque No"
            __BuildControl__control70(field.HeaderStyle)
            __BuildControl__control71(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control73(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "grid-1"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control74(ByVal __ctrl As TableItemStyle)
            ' Debit and Credit cells align right. Since both use two decimals, their amounts line
            ' up by their last digits.
            __ctrl.HorizontalAlign = HorizontalAlign.Right
            __ctrl.Wrap = False
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control72() As BoundField
            Dim field As New BoundField()
            field.HeaderText = "Debit"
            field.DataField = "Withdrawal"
            ' A DBNull withdrawal renders as empty text, not 0.00. A value of 250 shows as 250.00.
            field.DataFormatString = "{0:#0.00}"
            __BuildControl__control73(field.HeaderStyle)
            __BuildControl__control74(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control76(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "grid-1"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control77(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Right
            __ctrl.Wrap = False
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control75() As BoundField
            Dim field As New BoundField()
            field.HeaderText = "Credit"
            field.DataField = "Deposit"
            ' Credit uses the same format as Debit. A deposit of 1250.5 shows as 1250.50, and a
            ' DBNull deposit shows as empty text.
            field.DataFormatString = "{0:#0.00}"
            __BuildControl__control76(field.HeaderStyle)
            __BuildControl__control77(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control79(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "grid-1"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control80(ByVal __ctrl As TableItemStyle)
            ' The closing balance is centred, unlike the right-aligned Debit and Credit columns.
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.Wrap = False
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control78() As BoundField
            Dim field As New BoundField()
            field.HeaderText = "Closing Balance"
            ' No format string is set, so the closing balance shows in its value's default text
            ' form. It can differ in decimals from the Debit and Credit columns.
            field.DataField = "Closing Balance"
            __BuildControl__control79(field.HeaderStyle)
            __BuildControl__control80(field.ItemStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control53(ByVal __ctrl As DataControlFieldCollection)
            ' Nine columns in display order: TXN Date, Tran No., Value Date, Mode, Description,
            ' Cheque No, Debit, Credit and Closing Balance. Each row's cell indices follow this
            ' order, from 0 to 8.
            Dim dateField As BoundField = __BuildControl__control54()
            __ctrl.Add(dateField)
            Dim numberField As BoundField = __BuildControl__control57()
            __ctrl.Add(numberField)
            Dim valueDateField As BoundField = __BuildControl__control60()
            __ctrl.Add(valueDateField)
            Dim modeField As BoundField = __BuildControl__control63()
            __ctrl.Add(modeField)
            Dim descriptionField As BoundField = __BuildControl__control66()
            __ctrl.Add(descriptionField)
            Dim chequeField As BoundField = __BuildControl__control69()
            __ctrl.Add(chequeField)
            Dim debitField As BoundField = __BuildControl__control72()
            __ctrl.Add(debitField)
            Dim creditField As BoundField = __BuildControl__control75()
            __ctrl.Add(creditField)
            Dim closingBalanceField As BoundField = __BuildControl__control78()
            __ctrl.Add(closingBalanceField)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControluxStatementGrid() As GridView
            Dim statementGrid As New GridView()
            uxStatementGrid = statementGrid
            statementGrid.ApplyStyleSheetSkin(Me)
            statementGrid.ID = "uxStatementGrid"
            statementGrid.Width = New Unit(100.0, UnitType.Percentage)
            statementGrid.AutoGenerateColumns = False
            ' Ten transactions per page. A 25-row statement spans three pages of 10, 10 and 5
            ' rows.
            statementGrid.PageSize = 10
            statementGrid.AllowPaging = True
            ' FromArgb with three arguments gives fully opaque colours. The header gets a light
            ' blue background, dark blue text and a 1-pixel solid border in a mid blue.
            statementGrid.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(201, 230, 250)
            statementGrid.HeaderStyle.ForeColor = System.Drawing.Color.FromArgb(39, 80, 148)
            ' The 14-pixel font size is set on the grid itself, so it applies to every row, not
            ' only the header.
            statementGrid.Font.Size = New FontUnit(New Unit(14.0, UnitType.Pixel))
            statementGrid.HeaderStyle.BorderColor = System.Drawing.Color.FromArgb(153, 191, 231)
            statementGrid.HeaderStyle.BorderStyle = BorderStyle.Solid
            statementGrid.HeaderStyle.BorderWidth = New Unit(1.0, UnitType.Pixel)
            statementGrid.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
            __BuildControl__control53(statementGrid.Columns)
            Return statementGrid
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxExport() As Button
            Dim exportButton As New Button()
            uxExport = exportButton
            exportButton.ApplyStyleSheetSkin(Me)
            exportButton.ID = "uxExport"
            ' No Text is set on the export button here, unlike uxSendToMail.
            exportButton.Visible = False
            ' The inline style is set as an attribute next to CssClass "submit". In the browser,
            ' inline declarations win over the class for the same properties.
            DirectCast(exportButton, IAttributeAccessor).SetAttribute("Style", "border: 1px Solid #005B9A; color: Black;" & vbCrLf & "                                        background-color: #74C2E1; font-size: 12px; height: 30px;")
            exportButton.CssClass = "submit"
            Return exportButton
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxSendToMail() As Button
            Dim mailButton As New Button()
            uxSendToMail = mailButton
            mailButton.ApplyStyleSheetSkin(Me)
            mailButton.ID = "uxSendToMail"
            mailButton.Visible = False
            ' As with uxExport, the inline style is a raw attribute written next to the submit
            ' class.
            DirectCast(mailButton, IAttributeAccessor).SetAttribute("Style", "color: Black; background-color: #74C2E1;" & vbCrLf & "                                        border-color: #005B9A; border-width: 1px; border-style: Solid; font-size: 12px;")
            mailButton.CssClass = "submit"
            mailButton.Text = "Send To Mail"
            Return mailButton
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxStatementDiv() As HtmlGenericControl
            Dim statementDiv As New HtmlGenericControl("div")
            uxStatementDiv = statementDiv
            statementDiv.ID = "uxStatementDiv"
            ' The statement div starts hidden. The grid, export button and mail button inside
            ' render only once the div is visible, and each button also needs its own Visible set.
            statementDiv.Visible = False
            Dim statementGrid As GridView
            Dim exportButton, mailButton As Button
            Dim parser As IParserAccessor = statementDiv
            ' 8086 + 321 = 8407, the offset of the slice the account panel writes after
            ' lblUseName_Val.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(8086, 321, True))
            statementGrid = __BuildControluxStatementGrid()
            parser.AddParsedSubObject(statementGrid)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                            <tr>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            exportButton = __BuildControluxExport()
            parser.AddParsedSubObject(exportButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            mailButton = __BuildControluxSendToMail()
            parser.AddParsedSubObject(mailButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                        </table>" & vbCrLf & "                    </fieldset>" & vbCrLf & "                "))
            Return statementDiv
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControluxClientEmailAddress() As HiddenField
            Dim emailAddressField As New HiddenField()
            uxClientEmailAddress = emailAddressField
            emailAddressField.ID = "uxClientEmailAddress"
            ' This starts empty. As a form field, its value comes back from the browser with every
            ' postback.
            emailAddressField.Value = ""
            Return emailAddressField
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlUxAccountPanel() As Panel
            Dim accountPanel As New Panel()
            UxAccountPanel = accountPanel
            accountPanel.ApplyStyleSheetSkin(Me)
            accountPanel.ID = "UxAccountPanel"
            ' The whole account area, including the statement panel and statement div, stays
            ' hidden until this panel is made visible, whatever the state of the inner controls.
            accountPanel.Visible = False
            Dim requestStatusLink As LinkButton
            Dim welcomeLabel, userNameLabel As Label
            Dim helpDeskView As MultiView
            Dim detailPanel, statementPanel As Panel
            Dim statementDiv As HtmlGenericControl
            Dim emailAddressField As HiddenField
            Dim parser As IParserAccessor = accountPanel
            ' Opens a div with class joint that holds the request link and the welcome line.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""joint"">" & vbCrLf & "                    "))
            requestStatusLink = __BuildControluxRequestStatusLink()
            parser.AddParsedSubObject(requestStatusLink)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <span style=""padding-left: 55%;color:#576314;"">" & vbCrLf & "                        "))
            welcomeLabel = __BuildControlLabel3()
            parser.AddParsedSubObject(welcomeLabel)
            parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & "                        "))
            userNameLabel = __BuildControllblUseName_Val()
            parser.AddParsedSubObject(userNameLabel)
            ' 8407 + 304 = 8711, so the slice before the MultiView and the slice before the detail
            ' panel meet end to end.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(8407, 304, True))
            helpDeskView = __BuildControluxHelpDeskMV()
            parser.AddParsedSubObject(helpDeskView)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(8711, 280, True))
            detailPanel = __BuildControluxAccountdetailPnl()
            parser.AddParsedSubObject(detailPanel)
            ' Closes a div and a fieldset after the detail panel, so the statement panel and
            ' statement div render after that fieldset.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                </fieldset>" & vbCrLf & "                "))
            statementPanel = __BuildControluxStatementPanel()
            parser.AddParsedSubObject(statementPanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            statementDiv = __BuildControluxStatementDiv()
            parser.AddParsedSubObject(statementDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            ' The hidden email field is the account panel's last child, so it renders only while
            ' the account panel is visible.
            emailAddressField = __BuildControluxClientEmailAddress()
            parser.AddParsedSubObject(emailAddressField)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Return accountPanel
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim pageForm As New HtmlForm()
            ' form1 is the page's only server form, and every control in the body is added beneath
            ' it.
            form1 = pageForm
            pageForm.ID = "form1"
            ' The logo is built before the other children are declared, but it is still added
            ' first, which keeps it at index 0.
            Dim logoImage As Image = __BuildControlMainImage()
            Dim companyNameLabel, userNameTextLabel, userNameValueLabel As Label
            Dim logoutLink As LinkButton
            Dim messageLabel As Label
            Dim customerPanel, accountPanel As Panel
            Dim parser As IParserAccessor = pageForm
            parser.AddParsedSubObject(logoImage)
            companyNameLabel = __BuildControluxCompanyName()
            parser.AddParsedSubObject(companyNameLabel)
            userNameTextLabel = __BuildControllblUserName_Text()
            parser.AddParsedSubObject(userNameTextLabel)
            userNameValueLabel = __BuildControllblUserName_Val()
            parser.AddParsedSubObject(userNameValueLabel)
            logoutLink = __BuildControllnkLogout()
            parser.AddParsedSubObject(logoutLink)
            messageLabel = __BuildControluxMessageInfo()
            parser.AddParsedSubObject(messageLabel)
            customerPanel = __BuildControluxCustomerPanel()
            parser.AddParsedSubObject(customerPanel)
            accountPanel = __BuildControlUxAccountPanel()
            parser.AddParsedSubObject(accountPanel)
            ' With a render delegate set, the form writes nothing on its own. Its children appear
            ' only where __Renderform1 calls RenderControl on them, so a child added to the form
            ' without a matching call there is never rendered.
            pageForm.SetRenderMethodDelegate(New RenderMethod(AddressOf __Renderform1))
            Return pageForm
        End Function

        ''' <summary>
        ''' Writes the form's contents as fixed markup with the child controls placed between the
        ''' pieces. Each child is picked by its position in the form's Controls collection: 0 is the
        ''' logo, 1 the company name, 2 and 3 the welcome labels, 4 the logout link, 5 the message
        ''' label, 6 the customer panel and 7 the account panel. Inserting, removing or reordering
        ''' an AddParsedSubObject call in __BuildControlform1 shifts every later index, so each slot
        ''' renders the wrong control. An index past the last child throws.
        ''' </summary>
        Private Sub __Renderform1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            ' This literal stops inside getElementById's opening quote, so the next write has to
            ' supply the id before the resource text continues the script.
            __w.Write(vbCrLf & vbCrLf & "    <script type=""text/javascript"">" & vbCrLf & "     function RadioCheck(rb) {" & vbCrLf & "        var gv = document.getElementById(""")
            ' The grid's ClientID is written into the RadioCheck script. The script therefore
            ' finds the accounts grid under whatever naming-container prefix the page gives it,
            ' which a literal "uxaccountdetailsGV" would not.
            __w.Write(uxaccountdetailsGV.ClientID)
            ' Writes 2151 bytes starting at offset 8991 of the page's string resource. 8711 + 280
            ' = 8991, so this starts exactly where the last resource literal of the account panel
            ' ended. The offset and length pairs in this class tile the resource end to end and
            ' must stay in step with it.
            Me.WriteUTF8ResourceString(__w, 8991, 2151, True)
            parameterContainer.Controls(0).RenderControl(__w)
            ' The logo renders in one table cell, and the company name renders in the next, wider
            ' cell inside an h5 heading after "Internet Banking".
            __w.Write(vbCrLf & "                            </td>" & vbCrLf & "                            <td class=""header-left"" style="" width:80%"">" & vbCrLf & "                               <h5>Internet Banking <br/>" & vbCrLf & "                                ")
            parameterContainer.Controls(1).RenderControl(__w)
            __w.Write("</h5>" & vbCrLf & "                             </td>" & vbCrLf & "                        </tr>" & vbCrLf & "</table></div>" & vbCrLf & "                <div class=""header-right"">" & vbCrLf & "                    <p>" & vbCrLf & "                        ")
            parameterContainer.Controls(2).RenderControl(__w)
            __w.Write("&nbsp;" & vbCrLf & "                        ")
            parameterContainer.Controls(3).RenderControl(__w)
            ' The two header labels are separated by a non-breaking space, and a | separator comes
            ' before the logout link.
            __w.Write("&nbsp;" & vbCrLf & "                        |&nbsp;" & vbCrLf & "                        ")
            parameterContainer.Controls(4).RenderControl(__w)
            __w.Write(vbCrLf & "                    </p>" & vbCrLf & "                </div>" & vbCrLf & "                <div class=""clear"">" & vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "        </div>" & vbCrLf & "        <br />" & vbCrLf & "        ")
            parameterContainer.Controls(5).RenderControl(__w)
            ' The message label renders between two line breaks, and the customer panel renders
            ' inside a plain div.
            __w.Write(vbCrLf & "        <br />" & vbCrLf & "        <div>" & vbCrLf & "            ")
            parameterContainer.Controls(6).RenderControl(__w)
            ' The account panel renders inside a div with class main-form. Closing markup for the
            ' page follows it.
            __w.Write(vbCrLf & "        </div>" & vbCrLf & "        <div class=""main-form"">" & vbCrLf & "            ")
            parameterContainer.Controls(7).RenderControl(__w)
            ' 8991 + 2151 = 11142, the next unused offset. The 549 bytes from there close the page
            ' after the account panel.
            Me.WriteUTF8ResourceString(__w, 11142, 549, False)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As admindetails_aspx)
            ' The theme is set before any control is built. Each builder calls ApplyStyleSheetSkin
            ' before assigning its own properties, so a value set in a builder wins over the skin
            ' value for the same property.
            __ctrl.Theme = "bank_theme1"
            ' Culture is settled here, before any control exists. Culture-dependent output such as
            ' the "#0.00" and "dd-MMM-yyyy" formats then follows it.
            Me.InitializeCulture()
            Dim headControl As HtmlHead
            Dim pageForm As HtmlForm
            Dim parser As IParserAccessor = __ctrl
            ' The doctype literal is the page's first child, so it is the first text written,
            ' ahead of the head.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            headControl = __BuildControl__control2()
            parser.AddParsedSubObject(headControl)
            ' These meta tags and the opening body tag are fixed text written between the head and
            ' the form.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & vbCrLf & "<meta http-equiv='cache-control' content='no-cache' />" & vbCrLf & "<meta http-equiv='expires' content='0' />" & vbCrLf & "<meta http-equiv='pragma' content='no-cache' />" & vbCrLf & "<body>" & vbCrLf & "    "))
            pageForm = __BuildControlform1()
            parser.AddParsedSubObject(pageForm)
            ' The closing body and html tags are the page's last child, after the form.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        ''' <summary>
        ''' The page framework calls this once per instance, before the page's Init events, so the
        ''' whole control tree exists by the time code in the base class handles those events.
        ''' </summary>
        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            ' The base call runs first. The resource pointer and the control tree are set up only
            ' after it returns.
            MyBase.FrameworkInitialize()
            ' This must run before __BuildControlTree, because every
            ' CreateResourceBasedLiteralControl and WriteUTF8ResourceString call reads through
            ' this pointer.
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            ' Attaches the shared dependency list to this response. Any cached copy of the output
            ' is then tied to those six files.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation for form, query string and cookie values. The checks run
            ' when those collections are first read, so page code that reads them later gets
            ' validated values or an exception.
            Me.Request.ValidateInput()
        End Sub

        ''' <summary>
        ''' This value is mixed into the page's view-state handling. Changing it makes view state
        ''' posted from pages rendered earlier fail to load on postback.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 1187255213
        End Function

        ''' <summary>
        ''' Passes straight to the base page, which runs the page life cycle on this instance,
        ''' including FrameworkInitialize and the later init, load and render stages.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class
End Namespace
