Imports System.IO
Imports System.Text
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Net.Mail
Imports Pelravia.Bank
Imports System.Configuration
Imports Pelravia.UserControls
Imports MelleLio.WsHelpDesk.Proxy
Imports AdDataAccessComponent
Imports System.Data
Imports MelleLio.WsHelpDesk

Partial Public Class AdminDetails
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Shared service client for this page request, used by GetClientName, bindyeartable,
    ''' uxStatement_Click and AccountStatementReport; GetClientName and uxStatement_Click close it
    ''' once their calls are done.
    ''' </summary>
    Private proxyClient As New MelleLio.WsHelpDesk.Proxy.ClientClient()

    Private proxyAppGlo As New MelleLio.WsHelpDesk.Proxy.AppGlobalClient()
    Public RadioCheck As Integer = 1

    ''' <summary>
    ''' Runs before Page_Load. When no admin user id is in session, the session is cleared and
    ''' abandoned and the browser is sent to the login page with the message in the erStr query
    ''' value.
    ''' </summary>
    Protected Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Init

        If (Session("Admin_UserId") Is Nothing) Then
            uxPrint.GridToPrintClientID = uxStatementGrid.ClientID
            lblUserName_Text.Visible = False
            lblUserName_Val.Visible = False
            uxCustomerPanel.Visible = False
            lnkLogout.Text = "Back To Login"
            Session.Clear()
            Session.Abandon()
            ' The single-argument Redirect ends the response, so for a request without
            ' Admin_UserId neither Page_Load nor any control event handler runs.
            Response.Redirect("Login.aspx?erStr=Your interactive session is expired, Re-login please.")
        End If
    End Sub

    ''' <summary>
    ''' Runs on every request. It sets the company name and, on the first request only, the default
    ''' date mode and year list. It then records the checked account in ViewState. When the request
    ''' carries a filename that resolves to an existing temp file, it emails that file to the client
    ''' and deletes it.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            uxCustomerPanel.Visible = True

            ' AppSettings returns Nothing for an absent key, so the label keeps its markup text
            ' when CompanyName is not configured.
            If (ConfigurationManager.AppSettings("CompanyName") IsNot Nothing) Then
                uxCompanyName.Text = ConfigurationManager.AppSettings("CompanyName").ToString()
            End If


            Dim errorMsg As String = String.Empty
            Try
                Response.Cache.SetCacheability(HttpCacheability.Server)
                Response.Cache.SetAllowResponseInBrowserHistory(False)
                If Not IsPostBack Then
                    ' The default range runs from ten days before today to today. Visual Basic's
                    ' implicit date-to-string conversion produces the text, so its format follows
                    ' the server culture, and the later DateTime.Parse calls read it back in the
                    ' same culture.
                    uxFromDate.Text = Now.Date.AddDays(-10)

                    uxToDate.Text = Now.Date

                    ' This matches the state rdobydate_CheckedChanged sets: date boxes in use,
                    ' month and year dropdowns disabled.
                    rdobydate.Checked = True
                    ddlMonth.Enabled = False
                    ddlyear.Enabled = False
                    ' The year list is loaded only on the first request; on postbacks the dropdown
                    ' keeps its items through view state.
                    bindyeartable()
                End If

                ''Protection against multiple check box
                If uxaccountdetailsGV.Rows.Count > 0 Then
                    For i = 0 To uxaccountdetailsGV.Rows.Count - 1
                        Dim rad As RadioButton = TryCast(uxaccountdetailsGV.Rows(i).Cells(0).FindControl("uxselectrdo"), RadioButton)
                        If rad.Checked = True Then
                            ViewState("AccountId") = TryCast(uxaccountdetailsGV.Rows(i).Cells(0).FindControl("hidgridaccountId"), HiddenField).Value
                        End If
                    Next
                End If

                ''Send email functionality
                If (IsFileExist()) Then
                    Dim id As Integer
                    Dim hgid As HiddenField
                    Dim rad As RadioButton

                    ' Same scan as above, taking OrgElementId from the grid's DataKeys for the
                    ' checked row; id stays 0 when nothing is checked.
                    For i = 0 To uxaccountdetailsGV.Rows.Count - 1
                        rad = uxaccountdetailsGV.Rows(i).Cells(0).FindControl("uxselectrdo")
                        hgid = uxaccountdetailsGV.Rows(i).Cells(0).FindControl("hidgridaccountId")

                        If rad.Checked = True Then
                            id = Convert.ToInt32(uxaccountdetailsGV.DataKeys(i).Item("OrgElementId"))
                        End If
                    Next

                    ' Val turns the ViewState text into a number, with empty or Nothing giving 0.
                    ' The returned Boolean is ignored here: the check works through its side
                    ' effect of filling the hidden field uxClientEmailAddress.
                    IsClientEmailAvailable(Val(ViewState("AccountId")), id)

                    If (Not String.IsNullOrEmpty(uxClientEmailAddress.Value)) Then
                        ' SendMail deletes the file on success and writes the exception text into
                        ' errorMsg on failure.
                        SendMail(uxClientEmailAddress.Value, errorMsg)
                    End If

                End If
                '' Show error message if file is still available

                If (IsFileExist()) Then
                    File.Delete(GetRequestedTempFile())
                    uxMessageInfo.Visible = True
                    uxMessageInfo.Text = "There is some problem while sending the mail,please try again." + errorMsg

                End If

            Catch ex As Exception
                ' Failures inside the inner block go to MessageBox.Show. The outer catch only sees
                ' failures before it, such as reading the company name setting.
                MessageBox.Show(ex.Message)

            End Try
        Catch ex As Exception
            uxMessageInfo.Visible = True
            uxMessageInfo.Text = ex.Message

        End Try
    End Sub

    ''' <summary>
    ''' The order matters. BindAccountGrid stores Session("Loginid") and checks the first account
    ''' row. GetClientName then reads that Loginid, and checked_changed needs the checked row to
    ''' fill the account details.
    ''' </summary>
    Protected Sub uxGO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxGO.Click
        uxCustomerId.Enabled = False
        Session.Add("CustomerId", uxCustomerId.Text.Trim())
        BindAccountGrid()
        GetClientName()

        checked_changed()
    End Sub
    ''' <summary>
    ''' Loads the login's accounts and menus, keeps the whole set in session, and takes the host
    ''' account id and host connection string from the first row of the "Host" table. It then uses
    ''' both to fetch the customer details for the name label. An empty Host table throws, and the
    ''' catch shows the message.
    ''' </summary>
    Public Sub GetClientName()
        Try
            Dim objDataSet As New DataSet()
            Dim proxyAuth As New MelleLio.WsHelpDesk.Proxy.AuthenticationClient
            objDataSet = proxyAuth.GetHdAccountsAndMenus(Session("Loginid"), Session("ParentLoginId"))
            proxyAuth.Close()
            Session("HelpDesk_AccountList") = objDataSet
            Session.Add("HelpDesk_AccountId", objDataSet.Tables("Host").Rows(0)("HostAccountId"))
            Session.Add("HostConnectionString", objDataSet.Tables("Host").Rows(0)("HostConnectionString"))

            objDataSet = proxyClient.GetCustomerDetails(Session("HelpDesk_AccountId"), Session("HostConnectionString"))
            ' checked_changed, which uxGO_Click calls next, creates its own ClientClient and does
            ' not use this field.
            proxyClient.Close()
            ' With no customer row, the name label keeps its earlier text.
            If objDataSet.Tables(0).Rows.Count > 0 Then
                lblUseName_Val.Text = objDataSet.Tables(0).Rows(0)("ClientName").ToString()

            End If

        Catch ex As Exception
            uxMessageInfo.Visible = True
            uxMessageInfo.Text = ex.Message
        End Try

    End Sub
    ''' <summary>
    ''' Shows the account panels and switches the multiview to the account grid, then resolves the
    ''' entered customer id to a login id. On success it stores Loginid in session and binds the
    ''' grid to the "Account" table. When no login matches, it resets the form and asks for a valid
    ''' id.
    ''' </summary>
    Public Sub BindAccountGrid()
        Try
            UxAccountPanel.Visible = True
            uxAccountdetailPnl.Visible = True
            uxStatementPanel.Visible = True
            uxHelpDeskMV.SetActiveView(uxAccountDetailsGridView)

            Dim proxyAuth As New MelleLio.WsHelpDesk.Proxy.AuthenticationClient
            Dim logindetails As DataSet = proxyAuth.GetLoginID(Session("CustomerId"))
            Dim loginid As Integer
            ' Both counts are checked, so a result with no table or no row takes the reset branch
            ' instead of throwing.
            If logindetails.Tables.Count > 0 AndAlso logindetails.Tables(0).Rows.Count > 0 Then
                loginid = logindetails.Tables(0).Rows(0)("LoginId")
                Session.Add("Loginid", loginid)

                ' ParentLoginId is read from session; no code on this page assigns it.
                Dim objDataSet As DataSet = proxyAuth.GetHdAccountsAndMenus(loginid, Session("ParentLoginId"))
                proxyAuth.Close()

                uxaccountdetailsGV.DataSource = objDataSet.Tables("Account")
                uxaccountdetailsGV.DataBind()
                ' The first row of the current page is checked so the checked-row scans elsewhere
                ' find a selection. With an empty Account table, Rows(0) throws and the catch
                ' below shows the message.
                Dim rad As RadioButton = uxaccountdetailsGV.Rows(0).Cells(0).FindControl("uxselectrdo")
                rad.Checked = True
                uxMessageInfo.Text = ""

            Else
                proxyAuth.Close()

                uxMessageInfo.Visible = True
                ' clear() drops any shown statement along with the ledger and account details kept
                ' in ViewState.
                clear()
                uxMessageInfo.Text = "Please enter valid Login Id."
                uxCustomerId.Enabled = True
                UxAccountPanel.Visible = False
                uxAccountdetailPnl.Visible = False
                ViewState("AccountId") = String.Empty
                uxCustomerId.Text = Nothing
                Exit Sub

            End If

        Catch ex As Exception
            uxMessageInfo.Visible = True
            uxMessageInfo.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' For the checked account row, this fetches account details using the row's OrgElementId data
    ''' key and hidden account id, then fills the detail labels from the first table. The second and
    ''' third tables go to session as Joint and Nominee. Any failure in the loop sends the user to
    ''' the error page.
    ''' </summary>
    Public Sub checked_changed()
        Dim id As Integer
        Dim hgid As HiddenField
        Dim rad As RadioButton

        Try
            uxStatementDiv.Visible = False
            Dim ds As New DataSet

            For i = 0 To uxaccountdetailsGV.Rows.Count - 1
                rad = uxaccountdetailsGV.Rows(i).Cells(0).FindControl("uxselectrdo")

                hgid = uxaccountdetailsGV.Rows(i).Cells(0).FindControl("hidgridaccountId")
                id = Convert.ToInt32(uxaccountdetailsGV.DataKeys(i).Item("OrgElementId"))

                If rad.Checked = True Then
                    Dim accountClient As New MelleLio.WsHelpDesk.Proxy.ClientClient()

                    ds = accountClient.GetAccountDetails(id, CInt(hgid.Value))
                    accountClient.Close()
                    Dim accountstatusid As Integer
                    ' The value is converted to Integer by implicit conversion, so a non-numeric
                    ' AccountTypeCode throws and ends on the error page.
                    accountstatusid = ds.Tables(0).Rows(0)("AccountTypeCode").ToString
                    uxAccountdetailPnl.Visible = True
                    ' DBNull converts to an empty string, so a null balance shows "0.00".
                    ' Otherwise the value is rounded to two decimals. 1234.5 shows "1234.50 Cr",
                    ' -20 shows "-20.00 Dr" with its sign kept, and 0.004 formats to "0.00", which
                    ' Val reads as 0, so no suffix is added.
                    If Not String.IsNullOrEmpty(ds.Tables(0).Rows(0)("Balance").ToString()) Then
                        If (Val(Decimal.Parse(ds.Tables(0).Rows(0)("Balance")).ToString("#0.00")) > 0) Then
                            uxClientBalance.Text = Decimal.Parse(ds.Tables(0).Rows(0)("Balance")).ToString("#0.00") + " Cr"
                        ElseIf (Val(Decimal.Parse(ds.Tables(0).Rows(0)("Balance")).ToString("#0.00")) < 0) Then
                            uxClientBalance.Text = Decimal.Parse(ds.Tables(0).Rows(0)("Balance")).ToString("#0.00") + " Dr"
                        Else
                            uxClientBalance.Text = Decimal.Parse(ds.Tables(0).Rows(0)("Balance")).ToString("#0.00")
                        End If
                    Else
                        uxClientBalance.Text = "0.00"

                    End If
                    uxClientAccountTitle.Text = ds.Tables(0).Rows(0)("HeadName").ToString()

                    ' The empty check also covers DBNull. When the value is empty the label keeps
                    ' its earlier text. Dates otherwise show as two-digit day, abbreviated month
                    ' and four-digit year.
                    If (ds.Tables(0).Rows(0)("AccountOpenDate").ToString() <> "") Then
                        uxClientAccountOpenDate.Text = Date.Parse(ds.Tables(0).Rows(0)("AccountOpenDate")).ToString("dd-MMM-yyyy")

                    End If

                    uxBranchName.Text = ds.Tables(0).Rows(0)("Name").ToString()
                    uxCurrency.Text = ds.Tables(0).Rows(0)("Currency").ToString()
                    uxClientAddress1.Text = ds.Tables(0).Rows(0)("AddressLine1").ToString()
                    uxClientAddress2.Text = ds.Tables(0).Rows(0)("AddressLine2").ToString()
                    uxCustomerIdlbl.Text = ds.Tables(0).Rows(0)("ClientId").ToString()
                    uxClientCity.Text = ds.Tables(0).Rows(0)("CityName").ToString()
                    uxClientCountry.Text = ds.Tables(0).Rows(0)("Country").ToString()
                    uxClientTelephone.Text = ds.Tables(0).Rows(0)("Telephone1").ToString()
                    uxClientMobile.Text = ds.Tables(0).Rows(0)("Mobile").ToString()
                    uxClientNationality.Text = ds.Tables(0).Rows(0)("Nationality").ToString()
                    If (ds.Tables(0).Rows(0)("DateofBirth").ToString() <> "") Then
                        uxDateOfBirth.Text = Date.Parse(ds.Tables(0).Rows(0)("DateofBirth")).ToString("dd-MMM-yyyy")

                    End If

                    uxClientName.Text = ds.Tables(0).Rows(0)("ClientName").ToString()
                    Session("Joint") = ds.Tables(1)
                    Session("Nominee") = ds.Tables(2)

                    Dim proxyAuth As New MelleLio.WsHelpDesk.Proxy.AuthenticationClient
                    ' The email label is set only when the lookup returns at least one table with
                    ' a row.
                    Dim ds1 As DataSet = proxyAuth.getEmailID(ds.Tables(0).Rows(0)("ClientId").ToString())
                    proxyAuth.Close()
                    If ds1.Tables.Count > 0 Then
                        If ds1.Tables(0).Rows.Count > 0 Then
                            uxClientEmail.Text = ds1.Tables(0).Rows(0)("Email").ToString()
                        End If
                    End If
                    ' The period selection is reset so a newly chosen account starts from the
                    ' first month, first year and first statement row.
                    ddlMonth.SelectedIndex = 0
                    ddlyear.SelectedIndex = 0
                    uxStatementGrid.SelectedIndex = 0

                End If

            Next
        Catch ex As Exception
            ' Any exception in the loop, including a missing table or column, redirects with a
            ' fixed, URL-encoded id text; passing True ends the current response.
            Response.Redirect("~/Error.aspx?id=" + Server.UrlEncode("Error from -> pr_hd_getAccountDetails") + "", True)
        End Try

    End Sub

    ''' <summary>
    ''' Paging the account grid rebinds through BindAccountGrid, which checks the first row of the
    ''' new page, and checked_changed then loads that row's details.
    ''' </summary>
    Protected Sub uxaccountdetailsGV_Pageindexchanging(ByVal sender As Object, ByVal e As GridViewPageEventArgs)

        uxaccountdetailsGV.PageIndex = e.NewPageIndex
        BindAccountGrid()
        checked_changed()

    End Sub
    ''' <summary>
    ''' Abandon ends the session at the end of this request, and the redirect ends the response.
    ''' </summary>
    Private Sub lnkLogout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkLogout.Click
        Session.Clear()
        Session.Abandon()
        ViewState("AccountId") = ""
        Response.Redirect("~/login.aspx")
    End Sub

    ''' <summary>
    ''' checked_changed already handles the checked row itself, so with one checked row it runs
    ''' once. The Finally block blanks the message text in every case, including after the catch has
    ''' set it.
    ''' </summary>
    Protected Sub chkEmp_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            For i = 0 To uxaccountdetailsGV.Rows.Count - 1

                Dim rad As RadioButton = uxaccountdetailsGV.Rows(i).Cells(0).FindControl("uxselectrdo")
                If rad.Checked = True Then
                    checked_changed()
                End If
            Next
        Catch ex As Exception
            uxMessageInfo.Visible = True
            uxMessageInfo.Text = ex.Message

        Finally
            uxMessageInfo.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Date-range mode: clears any shown statement, shows the from/to boxes and labels, and resets
    ''' and disables the month and year dropdowns.
    ''' </summary>
    Protected Sub rdobydate_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdobydate.CheckedChanged
        Try
            If (rdobydate.Checked = True) Then
                clear()
                uxStatementDiv.Visible = False
                uxFromDate.Visible = True
                uxToDate.Visible = True
                lbltrdatetran.Visible = True
                lblstartdate.Visible = True
                lblEnddate.Visible = True
                ddlMonth.SelectedIndex = 0
                ddlyear.SelectedIndex = 0
                ddlMonth.Enabled = False
                ddlyear.Enabled = False

            End If
        Catch ex As Exception
            uxMessageInfo.Visible = True
            uxMessageInfo.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Binds the year dropdown with Year_Name as text and ID as value. uxStatement_Click treats a
    ''' SelectedValue of "0" as no year chosen and uses the item text as the year number. When
    ''' getYear returns no rows, the dropdown keeps its current items.
    ''' </summary>
    Protected Sub bindyeartable()
        Dim ds As New DataSet
        ds = proxyClient.getYear()
        If ds.Tables(0).Rows.Count > 0 Then
            ddlyear.DataSource = ds
            ddlyear.DataTextField = "Year_Name"
            ddlyear.DataValueField = "ID"
            ddlyear.DataBind()
        End If
    End Sub

    ''' <summary>
    ''' Month mode hides the date boxes and enables the month and year dropdowns; their selections
    ''' are kept.
    ''' </summary>
    Protected Sub rdoMonth_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoMonth.CheckedChanged
        Try
            If (rdoMonth.Checked = True) Then
                clear()
                uxStatementDiv.Visible = False
                uxFromDate.Visible = False
                uxToDate.Visible = False
                lbltrdatetran.Visible = False
                lblstartdate.Visible = False
                lblEnddate.Visible = False
                ddlMonth.Enabled = True
                ddlyear.Enabled = True
            End If
        Catch ex As Exception
            uxMessageInfo.Visible = True
            uxMessageInfo.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Six-month mode hides the date boxes, disables and resets both dropdowns, and resets the
    ''' statement grid selection.
    ''' </summary>
    Protected Sub rdoSixMonth_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdoSixMonth.CheckedChanged
        Try
            If (rdoSixMonth.Checked = True) Then
                clear()
                uxStatementDiv.Visible = False
                ddlMonth.Enabled = False
                ddlyear.Enabled = False
                uxFromDate.Visible = False
                uxToDate.Visible = False
                lbltrdatetran.Visible = False
                lblstartdate.Visible = False
                lblEnddate.Visible = False
                ddlMonth.SelectedIndex = 0
                ddlyear.SelectedIndex = 0

                uxStatementGrid.SelectedIndex = 0

            End If
        Catch ex As Exception
            uxMessageInfo.Visible = True
            uxMessageInfo.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Maps 1 to 11 to English short month names; any other value, including 12, 0 or 13, gives
    ''' "Dec". The names build day-month-year strings that do not depend on the server culture's
    ''' month names.
    ''' </summary>
    Protected Function getMonthname(ByVal Montno As Integer) As String
        Dim shortMonth As String
        If (Montno = 1) Then
            shortMonth = "Jan"
        ElseIf (Montno = 2) Then
            shortMonth = "Feb"
        ElseIf (Montno = 3) Then
            shortMonth = "Mar"
        ElseIf (Montno = 4) Then
            shortMonth = "Apr"
        ElseIf (Montno = 5) Then
            shortMonth = "May"
        ElseIf (Montno = 6) Then
            shortMonth = "Jun"
        ElseIf (Montno = 7) Then
            shortMonth = "Jul"
        ElseIf (Montno = 8) Then
            shortMonth = "Aug"
        ElseIf (Montno = 9) Then
            shortMonth = "Sep"
        ElseIf (Montno = 10) Then
            shortMonth = "Oct"
        ElseIf (Montno = 11) Then
            shortMonth = "Nov"
        Else
            shortMonth = "Dec"
        End If

        Return shortMonth
    End Function
    ''' <summary>
    ''' Reloads the login's accounts and filters them to the account in ViewState("AccountId"). It
    ''' then works out the date range from the selected mode, fetches the ledger, and binds it with
    ''' the export and print controls. The filtered account table is kept in ViewState for export
    ''' and email.
    ''' </summary>
    Protected Sub uxStatement_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxStatement.Click

        Dim dataSourceLedgerReport As DataSet
        dataSourceLedgerReport = New DataSet
        Try
            uxStatementGrid.DataSource = Nothing
            uxStatementGrid.DataBind()
            Dim proxyAuth As New MelleLio.WsHelpDesk.Proxy.AuthenticationClient
            Dim objDataSet As DataSet = proxyAuth.GetHdAccountsAndMenus(Session("Loginid"), Session("ParentLoginId"))
            proxyAuth.Close()

            ' For an account id of 57 the filter is "AccountID=57". When ViewState holds an empty
            ' value, the filter "AccountID=" is not a valid expression and throws, and the catch
            ' at the end shows the message.
            Dim accountView As New DataView(objDataSet.Tables("Account"), String.Format("AccountID={0}", ViewState("AccountId")), "", DataViewRowState.CurrentRows)
            Dim dtAccDetails As DataTable = accountView.ToTable()
            ViewState("dtAccDetails") = dtAccDetails

            ' With no account rows bound, the handler returns without fetching anything.
            If uxaccountdetailsGV.Rows.Count > 0 Then
                If (rdoSixMonth.Checked = True) Then

                    ' The custom format puts the day at positions 3–4 and the year at 6–9. For the
                    ' 9th of July this gives "09", then "Jul" from getMonthname, then the
                    ' four-digit year, joined as "09-Jul-" plus the year.
                    Dim todayDate1 As String = DateTime.Now.ToString("MM/dd/yyyy")
                    Dim todaysMonth1 As Integer = Microsoft.VisualBasic.DateAndTime.Month(DateTime.Now)
                    todayDate1 = todayDate1.Substring(3, 2) + "-" + getMonthname(todaysMonth1) + "-" + todayDate1.Substring(6, 4)

                    ' AddMonths clamps to the last valid day, so the 31st of August goes back to
                    ' the 28th or 29th of February.
                    Dim sixMonthOldDate1 As String = DateTime.Now.AddMonths(-6).ToString("MM/dd/yyyy")
                    Dim sixMonthsOldsMonth1 As Integer = Microsoft.VisualBasic.DateAndTime.Month(DateTime.Now.AddMonths(-6))
                    sixMonthOldDate1 = sixMonthOldDate1.Substring(3, 2) + "-" + getMonthname(sixMonthsOldsMonth1) + "-" + sixMonthOldDate1.Substring(6, 4)

                    dataSourceLedgerReport = proxyClient.GetLedger(dtAccDetails.Rows(0)("OrgElementId").ToString(), ViewState("AccountId"), sixMonthOldDate1, todayDate1)

                ElseIf (rdoMonth.Checked = True) Then


                    ' With no year chosen, no ledger is fetched. dataSourceLedgerReport stays an
                    ' empty DataSet, so the "Record does not exists." branch below runs.
                    If ddlyear.SelectedValue = "0" Then
                        MessageBox.Show("Please Select Year")
                    ElseIf (ddlMonth.SelectedValue = "1") Then
                        dataSourceLedgerReport = proxyClient.GetLedger(dtAccDetails.Rows(0)("OrgElementId").ToString(), ViewState("AccountId"), "01-Jan-" + ddlyear.SelectedItem.Text, "31-Jan-" + ddlyear.SelectedItem.Text)
                    ElseIf (ddlMonth.SelectedValue = "2") Then

                        ' Only divisibility by 4 of the year text decides between 29 and 28 days.
                        If (CInt(ddlyear.SelectedItem.Text) Mod 4 = 0) Then
                            dataSourceLedgerReport = proxyClient.GetLedger(dtAccDetails.Rows(0)("OrgElementId").ToString(), ViewState("AccountId"), "01-Feb-" + ddlyear.SelectedItem.Text, "29-Feb-" + ddlyear.SelectedItem.Text)
                        Else
                            dataSourceLedgerReport = proxyClient.GetLedger(dtAccDetails.Rows(0)("OrgElementId").ToString(), ViewState("AccountId"), "01-Feb-" + ddlyear.SelectedItem.Text, "28-Feb-" + ddlyear.SelectedItem.Text)
                        End If
                    ElseIf (ddlMonth.SelectedValue = "3") Then
                        dataSourceLedgerReport = proxyClient.GetLedger(dtAccDetails.Rows(0)("OrgElementId").ToString(), ViewState("AccountId"), "01-Mar-" + ddlyear.SelectedItem.Text, "31-Mar-" + ddlyear.SelectedItem.Text)
                    ElseIf (ddlMonth.SelectedValue = "4") Then
                        dataSourceLedgerReport = proxyClient.GetLedger(dtAccDetails.Rows(0)("OrgElementId").ToString(), ViewState("AccountId"), "01-Apr-" + ddlyear.SelectedItem.Text, "30-Apr-" + ddlyear.SelectedItem.Text)
                    ElseIf (ddlMonth.SelectedValue = "5") Then
                        dataSourceLedgerReport = proxyClient.GetLedger(dtAccDetails.Rows(0)("OrgElementId").ToString(), ViewState("AccountId"), "01-May-" + ddlyear.SelectedItem.Text, "31-May-" + ddlyear.SelectedItem.Text)
                    ElseIf (ddlMonth.SelectedValue = "6") Then
                        dataSourceLedgerReport = proxyClient.GetLedger(dtAccDetails.Rows(0)("OrgElementId").ToString(), ViewState("AccountId"), "01-Jun-" + ddlyear.SelectedItem.Text, "30-Jun-" + ddlyear.SelectedItem.Text)
                    ElseIf (ddlMonth.SelectedValue = "7") Then
                        dataSourceLedgerReport = proxyClient.GetLedger(dtAccDetails.Rows(0)("OrgElementId").ToString(), ViewState("AccountId"), "01-Jul-" + ddlyear.SelectedItem.Text, "31-Jul-" + ddlyear.SelectedItem.Text)
                    ElseIf (ddlMonth.SelectedValue = "8") Then
                        dataSourceLedgerReport = proxyClient.GetLedger(dtAccDetails.Rows(0)("OrgElementId").ToString(), ViewState("AccountId"), "01-Aug-" + ddlyear.SelectedItem.Text, "31-Aug-" + ddlyear.SelectedItem.Text)
                    ElseIf (ddlMonth.SelectedValue = "9") Then
                        dataSourceLedgerReport = proxyClient.GetLedger(dtAccDetails.Rows(0)("OrgElementId").ToString(), ViewState("AccountId"), "01-Sep-" + ddlyear.SelectedItem.Text, "30-Sep-" + ddlyear.SelectedItem.Text)
                    ElseIf (ddlMonth.SelectedValue = "10") Then
                        dataSourceLedgerReport = proxyClient.GetLedger(dtAccDetails.Rows(0)("OrgElementId").ToString(), ViewState("AccountId"), "01-Oct-" + ddlyear.SelectedItem.Text, "31-Oct-" + ddlyear.SelectedItem.Text)
                    ElseIf (ddlMonth.SelectedValue = "11") Then
                        dataSourceLedgerReport = proxyClient.GetLedger(dtAccDetails.Rows(0)("OrgElementId").ToString(), ViewState("AccountId"), "01-Nov-" + ddlyear.SelectedItem.Text, "30-Nov-" + ddlyear.SelectedItem.Text)
                    Else
                        dataSourceLedgerReport = proxyClient.GetLedger(dtAccDetails.Rows(0)("OrgElementId").ToString(), ViewState("AccountId"), "01-Dec-" + ddlyear.SelectedItem.Text, "31-Dec-" + ddlyear.SelectedItem.Text)
                    End If


                Else
                    'Check date formetting Bad Data Protaction 
                    If (DateTime.Now < DateTime.Parse(uxToDate.Text)) Or (DateTime.Now < DateTime.Parse(uxFromDate.Text)) Then
                        uxMessageInfo.Visible = True
                        uxMessageInfo.Text = "From Date OR To Date can not be greater than todays date."
                        Exit Sub
                    ElseIf DateTime.Parse(uxFromDate.Text).AddYears(1).Date < DateTime.Parse(uxToDate.Text) Then
                        uxMessageInfo.Visible = True
                        uxMessageInfo.Text = "Statement can not be issue for more than 1 year."
                        Exit Sub
                    ElseIf DateTime.Parse(uxFromDate.Text) > DateTime.Parse(uxToDate.Text) Then
                        uxMessageInfo.Visible = True
                        uxMessageInfo.Text = "From date can not be greater than To date."
                        Exit Sub

                    End If
                    ' The box texts are passed to GetLedger as typed, not as parsed dates.
                    dataSourceLedgerReport = proxyClient.GetLedger(dtAccDetails.Rows(0)("OrgElementId").ToString(), ViewState("AccountId"), uxFromDate.Text, uxToDate.Text)


                End If
                proxyClient.Close()

                ' A ledger counts as found only if it is not Nothing, has a table, and its first
                ' table has rows. It is then kept in ViewState for paging, export and email.
                If (Not dataSourceLedgerReport Is Nothing AndAlso dataSourceLedgerReport.Tables.Count > 0 AndAlso dataSourceLedgerReport.Tables(0).Rows.Count > 0) Then
                    ViewState("Ledger") = dataSourceLedgerReport
                    ' CStr on an enum value gives its underlying number as text, so the dropdown
                    ' values must be the numeric ReportFormat values. Any other value hides the
                    ' export button.
                    Dim selectedFormat As String = uxStatementExportFormat.SelectedValue

                    If selectedFormat = CStr(ReportFormat.Pdf) Then
                        uxExport.Text = "Save as PDF"
                        uxExport.Visible = True
                    ElseIf selectedFormat = CStr(ReportFormat.Excel) Then
                        uxExport.Text = "Save as Excel"
                        uxExport.Visible = True
                    ElseIf selectedFormat = CStr(ReportFormat.ExcelUnformatted) Then
                        uxExport.Text = "Save as Excel Unformatted"
                        uxExport.Visible = True
                    Else
                        uxExport.Visible = False
                    End If

                    uxPrint.Visible = True
                    uxStatementDiv.Visible = True
                    ' Binding raises uxStatementGrid_DataBound, which hands the same source to
                    ' uxPrint.
                    uxStatementGrid.DataSource = dataSourceLedgerReport
                    uxStatementGrid.DataBind()
                    uxMessageInfo.Visible = False
                Else
                    uxStatementGrid.DataSource = Nothing
                    uxStatementGrid.DataBind()
                    uxMessageInfo.Visible = True
                    uxMessageInfo.Text = "Record does not exists."
                    uxPrint.Visible = False
                    uxStatementDiv.Visible = False
                End If

            Else
                Exit Sub
            End If
        Catch ex As Exception
            uxMessageInfo.Visible = True
            uxMessageInfo.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Export needs a statement shown since the last clear(). It uses the stored account table and
    ''' ledger with the format chosen in the dropdown.
    ''' </summary>
    Protected Sub uxExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxExport.Click
        If (ViewState("Ledger") IsNot Nothing) Then
            AccountStatementReport(ViewState("dtAccDetails"), ViewState("Ledger"), CInt(uxStatementExportFormat.SelectedValue), "Export")
        End If
    End Sub

    ''' <summary>
    ''' Finds the checked row's OrgElementId and looks up the client's email, which fills the hidden
    ''' field. If an address is found and a statement is shown, it builds a PDF report with the
    ''' "LocalDisk" option. The mail itself goes out from Page_Load through SendMail, on a request
    ''' that carries a filename naming an existing temp file.
    ''' </summary>
    Protected Sub uxSendToMail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxSendToMail.Click
        Dim id As Integer
        Dim hgid As HiddenField
        Dim rad As RadioButton

        For i = 0 To uxaccountdetailsGV.Rows.Count - 1

            rad = uxaccountdetailsGV.Rows(i).Cells(0).FindControl("uxselectrdo")
            hgid = uxaccountdetailsGV.Rows(i).Cells(0).FindControl("hidgridaccountId")
            If rad.Checked = True Then
                id = Convert.ToInt32(uxaccountdetailsGV.DataKeys(i).Item("OrgElementId"))
            End If
        Next

        IsClientEmailAvailable(Val(ViewState("AccountId")), id)

        If (Not String.IsNullOrEmpty(uxClientEmailAddress.Value)) Then
            If (ViewState("Ledger") IsNot Nothing) Then
                AccountStatementReport(ViewState("dtAccDetails"), ViewState("Ledger"), ReportFormat.Pdf, "LocalDisk")
            End If
        Else
            uxMessageInfo.Visible = True
            uxMessageInfo.Text = "Your Email address is not Configured."
        End If
    End Sub

    ''' <summary>
    ''' Resets the customer search: clears the statement, the login and host values in session, and
    ''' the date range and export format, then hides the account panel and unlocks the customer id
    ''' box for a new entry.
    ''' </summary>
    Protected Sub uxCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxCancel.Click
        clear()

        Session("CustomerId") = Nothing
        Session("Loginid") = Nothing
        uxFromDate.Text = Now.Date.AddDays(-10)

        uxToDate.Text = Now.Date

        uxStatementExportFormat.SelectedIndex = 0
        UxAccountPanel.Visible = False
        uxCustomerId.Enabled = True
        uxCustomerId.Text = Nothing
        Session("HelpDesk_AccountId") = Nothing
        Session("HostConnectionString") = Nothing
    End Sub


    ''' <summary>
    ''' Fills the ReportAttributes object from SessionHelper with a new report document, the report
    ''' path, the title, the ledger dataset and the header and balance parameters. It then redirects
    ''' to CrystalViewer.aspx with only the format and export option in the query string. It expects
    ''' dtAccDetails to have one row and the ledger to have at least four tables. A missing row or
    ''' column throws, and the catch shows the message.
    ''' </summary>
    Private Sub AccountStatementReport(ByVal dtAccDetails As DataTable _
                           , ByVal dataSourceLedgerReport As DataSet _
                           , ByVal exportFormat As Integer _
                           , Optional ByVal exportOption As String = "")
        Dim adds As New DataSet()
        Dim reporterror As String = Nothing
        Dim reportPath As String

        Dim reportSettings As ReportAttributes = Pelravia.Bank.SessionHelper.ReportAttributes

        Try

            Dim orgElementId As Integer
            Dim rad As RadioButton
            For i = 0 To uxaccountdetailsGV.Rows.Count - 1

                rad = uxaccountdetailsGV.Rows(i).Cells(0).FindControl("uxselectrdo")
                If rad.Checked = True Then
                    orgElementId = Convert.ToInt32(uxaccountdetailsGV.DataKeys(i).Item("OrgElementId"))
                End If
            Next

            ' The address is looked up for the checked row's OrgElementId together with the
            ' account id in ViewState.
            adds = proxyClient.GetClientAddress(orgElementId, ViewState("AccountId"))

            ' Produces "(BranchCode) BranchName" from the single account detail row.
            Dim branchName As String = String.Format("({0}) {1}", dtAccDetails.Rows(0)("BranchCode"), dtAccDetails.Rows(0)("BranchName"))

            ''Reset the report object in order
            ''To assign new report object
            reportSettings.ReportParameter.Clear()
            reportSettings.ReportSource = New ReportDocument()
            ' A request without a reportid value converts to 0.
            reportSettings.ReportId = CInt(Request("reportid"))
            reportSettings.ReportTitle = "Account Statement"
            reportSettings.ReportParameter.Add("ReportNo", "111")
            reportSettings.ReportBranchName = branchName
            reportSettings.DataSet = dataSourceLedgerReport
            If Not String.IsNullOrEmpty(reporterror) Then
                Throw New ApplicationException(reporterror)
            Else
                ' App_Path is joined by plain concatenation, so it must end with a path separator
                ' for the file name to land inside it.
                reportPath = reportSettings.App_Path + "AccountStatementV1.rpt"
                reportSettings.ReportPath = reportPath
            End If


            ''If u need to pass header level parameters
            ''you can do in following manner.
            reportSettings.ReportParameter.Add("FromDt", uxFromDate.Text)
            reportSettings.ReportParameter.Add("ToDt", uxToDate.Text)
            reportSettings.ReportParameter.Add("@Name", dtAccDetails.Rows(0)("CustomerName"))
            reportSettings.ReportParameter.Add("@Head", dtAccDetails.Rows(0)("HeadName"))
            reportSettings.ReportParameter.Add("@AccNo", dtAccDetails.Rows(0)("FullAccountNumber"))

            reportSettings.ReportParameter.Add("IsLoanStatement", False)
            ' The summary values come from row 0 of the ledger's second table; the uncleared
            ' amount comes from its fourth table.
            reportSettings.ReportParameter.Add("ClosingBalance", dataSourceLedgerReport.Tables(1).Rows(0)("Balance"))
            reportSettings.ReportParameter.Add("UnathorizeDebit", dataSourceLedgerReport.Tables(1).Rows(0)("UnPassedDb"))
            reportSettings.ReportParameter.Add("UnauthorizeCredit", dataSourceLedgerReport.Tables(1).Rows(0)("UnPassedCr"))
            reportSettings.ReportParameter.Add("AvailableBalance", dataSourceLedgerReport.Tables(1).Rows(0)("WithdrawableAmount"))
            reportSettings.ReportParameter.Add("UnclearedAmount", dataSourceLedgerReport.Tables(3).Rows(0)("UnclearedOutAmt"))

            ' Address parameters are added only when the address table has a row. DBNull converts
            ' to an empty string, so null and empty columns both become String.Empty.
            If (adds IsNot Nothing) Then
                If (adds.Tables(0).Rows.Count > 0) Then
                    If (Not String.IsNullOrEmpty(adds.Tables(0).Rows(0)("Address").ToString())) Then
                        reportSettings.ReportParameter.Add("@Address", adds.Tables(0).Rows(0)("Address").ToString())
                    Else
                        reportSettings.ReportParameter.Add("@Address", String.Empty)
                    End If

                    If (Not String.IsNullOrEmpty(adds.Tables(0).Rows(0)("TelephoneNumber").ToString())) Then
                        reportSettings.ReportParameter.Add("@telno", adds.Tables(0).Rows(0)("TelephoneNumber").ToString())
                    Else
                        reportSettings.ReportParameter.Add("@telno", String.Empty)
                    End If

                    If (Not String.IsNullOrEmpty(adds.Tables(0).Rows(0)("accountStatusCode").ToString())) Then
                        reportSettings.ReportParameter.Add("AccountStatus", adds.Tables(0).Rows(0)("accountStatusCode").ToString())
                    Else
                        reportSettings.ReportParameter.Add("AccountStatus", String.Empty)
                    End If

                    If (Not String.IsNullOrEmpty(adds.Tables(0).Rows(0)("CurrencyCode").ToString())) Then
                        reportSettings.ReportParameter.Add("CurrCode", adds.Tables(0).Rows(0)("CurrencyCode").ToString())
                    Else
                        reportSettings.ReportParameter.Add("CurrCode", String.Empty)
                    End If

                    If (Not String.IsNullOrEmpty(adds.Tables(0).Rows(0)("CurrencyDescription").ToString())) Then
                        reportSettings.ReportParameter.Add("CurrDesc", adds.Tables(0).Rows(0)("CurrencyDescription").ToString())
                    Else
                        reportSettings.ReportParameter.Add("CurrDesc", String.Empty)
                    End If
                End If
            End If

            Dim openingBalance As String
            Dim openingbal As String
            Dim opeingBalType As String
            Dim opeingBal As String
            Dim strSlice1 As String()

            ' The opening figure is the first ledger row's "Closing Balance", read as amount and
            ' type separated by one space. "1500 Cr" becomes "1,500.00 Cr" under en-US number
            ' settings. Text with no space throws on index 1, and the catch shows the message. An
            ' empty value gives a formatted "0.00 Cr".
            If dataSourceLedgerReport.Tables(0).Rows(0)("Closing Balance").ToString() <> "" Then

                strSlice1 = dataSourceLedgerReport.Tables(0).Rows(0)("Closing Balance").ToString().Split(New Char() {" "c})
                openingbal = strSlice1(0)
                opeingBalType = strSlice1(1)
                openingBalance = FormatNumber(openingbal) + " " + opeingBalType

            Else

                opeingBal = "0.00"
                opeingBalType = "Cr"
                openingBalance = FormatNumber(opeingBal) + " " + opeingBalType

            End If

            Dim ClosingBal As String
            Dim ClosingBalType As String
            Dim closes As String
            Dim strSlice As String()
            ' The closing figure uses the same parsing on the last ledger row.
            If dataSourceLedgerReport.Tables(0).Rows(dataSourceLedgerReport.Tables(0).Rows.Count - 1)("Closing Balance").ToString() <> "" Then

                strSlice = dataSourceLedgerReport.Tables(0).Rows(dataSourceLedgerReport.Tables(0).Rows.Count - 1)("Closing Balance").ToString().Split(New Char() {" "c})
                ClosingBal = strSlice(0)
                ClosingBalType = strSlice(1)
                closes = FormatNumber(ClosingBal) + " " + ClosingBalType


            Else

                opeingBal = "0.00"
                opeingBalType = "Cr"
                closes = FormatNumber(opeingBal) + " " + opeingBalType

            End If


            reportSettings.ReportParameter.Add("OpeningBal", openingBalance)
            reportSettings.ReportParameter.Add("ClosingBal", closes)
            Response.Redirect(String.Format("CrystalViewer.aspx?format={0}&exportOption={1}", exportFormat.ToString(), exportOption))


        Catch ex As Exception
            uxMessageInfo.Visible = True
            uxMessageInfo.Text = ex.Message
        End Try
        reportSettings = Nothing
    End Sub

    ''' <summary>
    ''' Reads the IS_APPLY_VALUEDATE_LOGIC bank variable through the connection string in
    ''' ViewState("Connection"). It returns True only when the first value reads as 1 with Val. No
    ''' row, any other value, or any exception, including a missing connection value, gives False.
    ''' </summary>
    Private Function ShowValueDateColumn() As Boolean
        Dim showValueDate As Boolean = False
        Dim ds As New DataSet
        Dim ado As New AdDataAccessOptions()
        Try
            ' isnull turns a NULL Value into 0, so Val reads a number.
            ado.Query = String.Format("SELECT isnull(Value,0) FROM dbo.g_BankVariables WHERE NAME = 'IS_APPLY_VALUEDATE_LOGIC'")
            ado.ConnectionInfo = New AdConnectionInfo(ViewState("Connection").ToString())
            ds = AdDataAccessComponent.Select(ado)
            If ds.Tables(0).Rows.Count = 0 Then
                showValueDate = False
            Else
                If (Val(ds.Tables(0).Rows(0)(0)) = 1) Then
                    showValueDate = True
                Else
                    showValueDate = False
                End If
            End If

            Return showValueDate
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reads the help desk mail settings (EmailId, PasswordText, SmtpClient) and sends an HTML
    ''' message with the requested temp file attached. The send goes through that SMTP host with SSL
    ''' and the configured account. On success it deletes the file and shows the success text; on
    ''' failure it only writes the exception text into errorMsg for Page_Load to show.
    ''' </summary>
    Private Sub SendMail(ByVal toEmailAddress As String, ByRef errorMsg As String)
        Dim attachmentObj As System.Net.Mail.Attachment
        Dim dsEmailConfig As DataSet
        Dim filename1 As String
        Dim mail As System.Net.Mail.MailMessage
        Dim strMsg As New StringBuilder

        dsEmailConfig = New DataSet()
        filename1 = GetRequestedTempFile()

        Try
            Dim proxyAuth As New MelleLio.WsHelpDesk.Proxy.AuthenticationClient()
            dsEmailConfig = proxyAuth.getEmailConfig()

            ' OrElse stops before IsNullOrEmpty when EmailId is DBNull. Either case throws, and
            ' the catch turns it into errorMsg.
            If (IsDBNull(dsEmailConfig.Tables(0).Rows(0)("EmailId"))) OrElse String.IsNullOrEmpty(dsEmailConfig.Tables(0).Rows(0)("EmailId")) Then
                Throw New ApplicationException("Cannot send the Email ,Help Desk Email-ID is not Configured.")
            End If

            Dim fromEmailAddress As String = dsEmailConfig.Tables(0).Rows(0)("EmailId").ToString()
            Dim fromEmailPassword As String = dsEmailConfig.Tables(0).Rows(0)("PasswordText").ToString()

            '' Create the message and specify the sender, recipient, subject, and message body
            Dim subject As String = "Account Statement"

            strMsg = New StringBuilder()
            strMsg.Append("<br>This is Mail for Account Statement<br>")

            ' The attachment opens the file and holds it until disposed, which is why it is
            ' disposed before File.Delete below.
            attachmentObj = New System.Net.Mail.Attachment(filename1)

            mail = New System.Net.Mail.MailMessage(fromEmailAddress, toEmailAddress, subject, strMsg.ToString())

            mail.Attachments.Add(attachmentObj)
            mail.Priority = MailPriority.High
            mail.IsBodyHtml = True

            Dim mailClient As New SmtpClient(dsEmailConfig.Tables(0).Rows(0)("SmtpClient").ToString())

            mailClient.UseDefaultCredentials = True
            mailClient.DeliveryMethod = SmtpDeliveryMethod.Network
            Dim username As String = dsEmailConfig.Tables(0).Rows(0)("EmailId").ToString()
            Dim password As String = dsEmailConfig.Tables(0).Rows(0)("PasswordText").ToString()
            Dim smtpclientString As String = dsEmailConfig.Tables(0).Rows(0)("SmtpClient").ToString()
            ' These credentials, assigned after UseDefaultCredentials, are the ones used for the
            ' send.
            mailClient.Credentials = New System.Net.NetworkCredential(username, password)
            mailClient.Host = smtpclientString
            mailClient.EnableSsl = True
            mailClient.Send(mail)

            attachmentObj.Dispose()
            mail.Dispose()
            System.Threading.Thread.Sleep(1000)

            ' Deleting the file here makes Page_Load's later existence check false, so no failure
            ' message follows a successful send.
            If (IsFileExist()) Then
                File.Delete(filename1)
            End If

            UxAccountPanel.Visible = False
            uxStatementPanel.Visible = False
            uxMessageInfo.Visible = True
            uxMessageInfo.Text = "Statement is send to your email address."

        Catch ex As Exception
            errorMsg = ex.Message

        Finally
            ' On the failure path these are the only disposals, and they release the file so
            ' Page_Load can delete it.
            If attachmentObj IsNot Nothing Then attachmentObj.Dispose()
            If mail IsNot Nothing Then mail.Dispose()
            System.Threading.Thread.Sleep(1000)
        End Try
    End Sub

    ''' <summary>
    ''' True only when the request has a filename value, GetRequestedTempFile resolves it, and the
    ''' file exists.
    ''' </summary>
    Private Function IsFileExist() As Boolean
        Dim result As Boolean = False
        If (Request("filename") IsNot Nothing) Then
            Dim filename1 As String = GetRequestedTempFile()
            If (filename1 IsNot Nothing AndAlso File.Exists(filename1)) Then
                result = True
            End If
        End If

        Return result
    End Function

    ''' <summary>
    ''' Joins the request's filename onto the full temp folder path and normalizes it. It returns
    ''' Nothing when normalizing throws or when the result falls outside the temp folder. "rep.pdf"
    ''' resolves inside the folder, while "..\rep.pdf" resolves to its parent and is rejected.
    ''' </summary>
    Private Function GetRequestedTempFile() As String
        Dim requested As String = Request("filename")
        If requested Is Nothing Then Return Nothing
        Dim tempRoot As String = System.IO.Path.GetFullPath(System.IO.Path.GetTempPath())
        Dim fullPath As String
        Try
            fullPath = System.IO.Path.GetFullPath(tempRoot + requested)
        Catch ex As Exception
            Return Nothing
        End Try
        If Not fullPath.StartsWith(tempRoot, StringComparison.OrdinalIgnoreCase) Then Return Nothing
        Return fullPath
    End Function

    ''' <summary>
    ''' Fetches the checked row's account details to get the ClientId, then that client's email.
    ''' When the email is present it stores it in the hidden field uxClientEmailAddress and returns
    ''' True. With no row checked, ds has no table, Tables(0) throws, and the catch shows the
    ''' message and returns False.
    ''' </summary>
    Protected Function IsClientEmailAvailable(ByVal accountId As Integer, ByVal orgElementID As Integer) As Boolean
        Dim result As Boolean
        Dim ds As New DataSet
        Dim ds1 As New DataSet
        Dim validateEmail As Boolean = False
        Dim id As Integer
        Dim hgid As HiddenField
        Dim rad As RadioButton

        Try
            For i = 0 To uxaccountdetailsGV.Rows.Count - 1
                rad = uxaccountdetailsGV.Rows(i).Cells(0).FindControl("uxselectrdo")

                hgid = uxaccountdetailsGV.Rows(i).Cells(0).FindControl("hidgridaccountId")
                id = Convert.ToInt32(uxaccountdetailsGV.DataKeys(i).Item("OrgElementId"))

                If rad.Checked = True Then
                    Dim accountClient As New MelleLio.WsHelpDesk.Proxy.ClientClient()

                    ds = accountClient.GetAccountDetails(id, CInt(hgid.Value))
                    accountClient.Close()
                End If
            Next

            Dim proxyAuth As New MelleLio.WsHelpDesk.Proxy.AuthenticationClient
            ds1 = proxyAuth.getEmailID(ds.Tables(0).Rows(0)("ClientId").ToString())

            If (ds1 IsNot Nothing) Then
                If (ds1.Tables.Count > 0) Then
                    If (ds1.Tables(0).Rows.Count > 0) Then
                        ' The DBNull test comes first, and AndAlso keeps a DBNull value from
                        ' reaching IsNullOrEmpty.
                        If Not IsDBNull(ds1.Tables(0).Rows(0)("Email")) AndAlso (Not String.IsNullOrEmpty(ds1.Tables(0).Rows(0)("Email"))) Then
                            validateEmail = True
                            uxClientEmailAddress.Value = ds1.Tables(0).Rows(0)("Email")
                        End If
                    End If
                End If
            End If
            result = validateEmail

        Catch ex As Exception
            uxMessageInfo.Visible = True
            uxMessageInfo.Text = ex.Message
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Empties the statement grid, hides export, print and the statement area, and drops the ledger
    ''' and account details from ViewState. Export and email then need a fresh uxStatement_Click.
    ''' </summary>
    Private Sub clear()
        uxStatementGrid.DataSource = Nothing
        uxStatementGrid.DataBind()
        uxExport.Visible = False
        uxMessageInfo.Text = Nothing
        uxPrint.Visible = False
        uxStatementDiv.Visible = False
        ViewState("Ledger") = Nothing
        ViewState("dtAccDetails") = Nothing
        ViewState("AccountStatus") = Nothing
    End Sub

    ''' <summary>
    ''' Setting SelectedValue to a value that is not in a dropdown's list throws, so both lists need
    ''' a "0" item.
    ''' </summary>
    Private Sub clearall()
        ddlMonth.SelectedValue = "0"
        ddlyear.SelectedValue = "0"
        uxStatementExportFormat.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Keeps the print control bound to the same data as the statement grid; this also runs when
    ''' clear() binds Nothing.
    ''' </summary>
    Protected Sub uxStatementGrid_DataBound(ByVal sender As Object, ByVal e As EventArgs) Handles uxStatementGrid.DataBound
        uxPrint.DataSource = uxStatementGrid.DataSource
        uxPrint.DataBind()
    End Sub

    ''' <summary>
    ''' Statement paging rebinds from the ledger kept in ViewState, so no service call is needed.
    ''' </summary>
    Protected Sub uxStatementGrid_PageIndexChanging(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewPageEventArgs) Handles uxStatementGrid.PageIndexChanging
        uxStatementGrid.PageIndex = e.NewPageIndex
        uxStatementGrid.DataSource = ViewState("Ledger")
        uxStatementGrid.DataBind()
    End Sub

    ''' <summary>
    ''' A new format clears the shown statement so the export button text and format stay in step.
    ''' </summary>
    Protected Sub uxStatementExportFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uxStatementExportFormat.SelectedIndexChanged
        clear()
    End Sub

    ''' <summary>
    ''' Picking another account clears the statement of the previous one; Page_Load records the new
    ''' ViewState("AccountId") on the same postback.
    ''' </summary>
    Protected Sub uxselectrdo_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        clear()
    End Sub

    ''' <summary>
    ''' With Option Strict off, comparing to Nothing treats an empty string as Nothing, so the empty
    ''' id set on reset or logout also skips the attribute. For id 57 the script is
    ''' "openmodaldialog('RequestDetailsInfo.aspx?accountid=',57);return false;", and return false
    ''' stops the link's own navigation.
    ''' </summary>
    Protected Sub uxRequestStatusLink_Load(ByVal sender As Object, ByVal e As EventArgs) Handles uxRequestStatusLink.Load
        If (ViewState("AccountId") <> Nothing) Then
            uxRequestStatusLink.Attributes.Add("onclick", String.Format("javascript:openmodaldialog('{0}',{1});return false;", "RequestDetailsInfo.aspx?accountid=", ViewState("AccountId").ToString()))
        End If
    End Sub
End Class
