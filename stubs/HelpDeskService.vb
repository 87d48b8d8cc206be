' Replacement for the client proxies of the bank's help-desk web service, which can't be had here.
' It answers the calls the page makes from its own data file, HelpDeskData.xml beside this file,
' which the HelpDeskDataFile app setting names, relative to the site's folder. The
' transactions' dates are given in days before the date the site runs on, and balances are
' computed from the transactions. An attribute left out of a record is answered as a database null.

Namespace Global.MelleLio.WsHelpDesk.Proxy

    Public MustInherit Class HelpDeskClientBase
        Protected ReadOnly Data As New DataSet()

        Protected Sub New()
            Data.ReadXml(Path.Combine(HttpRuntime.AppDomainAppPath, ConfigurationManager.AppSettings("HelpDeskDataFile")))
        End Sub

        Public Sub Close()
        End Sub

        Protected Function Rows(ByVal table As String, ByVal column As String, ByVal value As Object) As DataRow()
            Return Data.Tables(table).Rows.Cast(Of DataRow).Where(Function(r) String.Equals(r(column).ToString(), Convert.ToString(value).Trim(), StringComparison.OrdinalIgnoreCase)).ToArray()
        End Function

        Protected Function Transactions(ByVal accountId As Object) As IEnumerable(Of DataRow)
            Return Rows("Transaction", "AccountID", accountId).OrderByDescending(Function(t) CInt(t("DaysAgo"))).ThenBy(Function(t) CInt(t("TrNo")))
        End Function

        Protected Shared Function TransactionDate(ByVal transaction As DataRow) As Date
            Return Date.Today.AddDays(-CInt(transaction("DaysAgo")))
        End Function

        Protected Shared Function Amount(ByVal transaction As DataRow) As Decimal
            Return Val(transaction("Deposit").ToString()) - Val(transaction("Withdrawal").ToString())
        End Function

        Protected Function Balance(ByVal accountId As Object) As Decimal
            Return Transactions(accountId).Sum(Function(t) Amount(t))
        End Function

        Protected Function Account(ByVal orgElementId As Object, ByVal accountId As Object) As DataRow
            Dim found = Rows("Account", "AccountID", accountId).Where(Function(a) a("OrgElementId").ToString() = Convert.ToString(orgElementId))
            If Not found.Any() Then Throw New ApplicationException("Account " & Convert.ToString(accountId) & " not found.")
            Return found.First()
        End Function

        Protected Function Client(ByVal clientId As Object) As DataRow
            Dim found As DataRow() = Rows("Client", "ClientId", clientId)
            If found.Length = 0 Then Throw New ApplicationException("Client " & Convert.ToString(clientId) & " not found.")
            Return found(0)
        End Function

        Protected Shared Function Table(ByVal name As String, ByVal ParamArray columns As String()) As DataTable
            Dim result As New DataTable(name)
            For Each column In columns
                Dim parts As String() = column.Split(":"c)
                result.Columns.Add(parts(0), If(parts.Length > 1, Type.GetType("System." & parts(1)), GetType(String)))
            Next
            Return result
        End Function

        Protected Shared Function Answer(ByVal ParamArray tables As DataTable()) As DataSet
            Dim result As New DataSet()
            result.Tables.AddRange(tables)
            Return result
        End Function
    End Class

    Public Class AuthenticationClient
        Inherits HelpDeskClientBase

        Public Function GetLoginID(ByVal loginName As String) As DataSet
            Dim result As DataTable = Table("Login", "LoginId:Int32")
            For Each login In Rows("Login", "LoginName", loginName)
                result.Rows.Add(login("LoginId"))
            Next
            Return Answer(result)
        End Function

        Public Function GetHdAccountsAndMenus(ByVal loginId As Integer, ByVal parentLoginId As Object) As DataSet
            Dim accounts As DataTable = Table("Account", "AccountID:Int32", "OrgElementId:Int32", "FullAccountNumber", "AccountType", "BranchName", "BranchCode", "Balance:Decimal", "CustomerName", "HeadName")
            Dim host As DataTable = Table("Host", "HostAccountId:Int32", "HostConnectionString")
            Dim logins As DataRow() = Rows("Login", "LoginId", loginId)
            Dim clientId As Integer = If(logins.Length > 0, CInt(logins(0)("ClientId")), 0)
            Dim owner As DataRow() = Rows("Client", "ClientId", clientId)
            For Each a In Rows("Account", "ClientId", clientId)
                accounts.Rows.Add(a("AccountID"), a("OrgElementId"), a("FullAccountNumber"), a("AccountType"), a("BranchName"), a("BranchCode"), Balance(a("AccountID")), If(owner.Length > 0, owner(0)("ClientName"), ""), a("HeadName"))
            Next
            host.Rows.Add(clientId, Data.Tables("Host").Rows(0)("HostConnectionString"))
            Return Answer(accounts, host)
        End Function

        Public Function getEmailID(ByVal clientId As String) As DataSet
            Dim result As DataTable = Table("Email", "Email")
            For Each found In Rows("Client", "ClientId", clientId)
                result.Rows.Add(found("Email"))
            Next
            Return Answer(result)
        End Function

        Public Function getEmailConfig() As DataSet
            Return Answer(Data.Tables("EmailConfig").Copy())
        End Function
    End Class

    Public Class ClientClient
        Inherits HelpDeskClientBase

        Public Function GetCustomerDetails(ByVal hostAccountId As Integer, ByVal connectionString As String) As DataSet
            Dim result As DataTable = Table("Customer", "ClientName")
            For Each found In Rows("Client", "ClientId", hostAccountId)
                result.Rows.Add(found("ClientName"))
            Next
            Return Answer(result)
        End Function

        Public Function GetAccountDetails(ByVal orgElementId As Integer, ByVal accountId As Integer) As DataSet
            Dim a As DataRow = Account(orgElementId, accountId)
            Dim c As DataRow = Client(a("ClientId"))
            Dim details As DataTable = Table("AccountDetails", "AccountTypeCode", "Balance:Decimal", "HeadName", "AccountOpenDate", "Name", "Currency", "AddressLine1", "AddressLine2", "ClientId", "CityName", "Country", "Telephone1", "Mobile", "Nationality", "DateofBirth", "ClientName")
            details.Rows.Add(a("AccountTypeCode"), Balance(accountId), a("HeadName"), a("AccountOpenDate"), a("BranchName"), a("CurrencyCode"), c("AddressLine1"), c("AddressLine2"), c("ClientId"), c("CityName"), c("Country"), c("Telephone1"), c("Mobile"), c("Nationality"), c("DateofBirth"), c("ClientName"))
            Dim joint As DataTable = Table("JointHolder", "Name")
            For Each holder In Rows("JointHolder", "AccountID", accountId)
                joint.Rows.Add(holder("Name"))
            Next
            Dim nominees As DataTable = Table("Nominee", "Name", "Relation")
            For Each nominee In Rows("Nominee", "AccountID", accountId)
                nominees.Rows.Add(nominee("Name"), nominee("Relation"))
            Next
            Return Answer(details, joint, nominees)
        End Function

        Public Function getYear() As DataSet
            Dim result As DataTable = Table("Year", "Year_Name", "ID")
            For Each y In Data.Tables("Transaction").Rows.Cast(Of DataRow).Select(Function(t) TransactionDate(t).Year).Distinct().OrderByDescending(Function(v) v)
                result.Rows.Add(y.ToString(), y.ToString())
            Next
            Return Answer(result)
        End Function

        ''' <summary>
        ''' The account's transactions from fromDate to toDate ("dd-MMM-yyyy" or a short date), after
        ''' a row that brings the balance forward; no rows when the period has none.
        ''' </summary>
        Public Function GetLedger(ByVal orgElementId As String, ByVal accountId As Object, ByVal fromDate As String, ByVal toDate As String) As DataSet
            Dim a As DataRow = Account(orgElementId, accountId)
            Dim first As Date = ParseDate(fromDate), last As Date = ParseDate(toDate)
            Dim ledger As DataTable = Table("Ledger", "Tr Date:DateTime", "Tr No", "Value Date:DateTime", "ModeOfTransaction", "Narration", "Cheque No", "Withdrawal:Decimal", "Deposit:Decimal", "Closing Balance")
            Dim all As List(Of DataRow) = Transactions(accountId).ToList()
            Dim running As Decimal = all.Where(Function(t) TransactionDate(t) < first).Sum(Function(t) Amount(t))
            Dim inPeriod = all.Where(Function(t) TransactionDate(t) >= first AndAlso TransactionDate(t) <= last).ToList()
            If inPeriod.Count > 0 Then
                ledger.Rows.Add(first, "", first, "", "Balance Brought Forward", "", DBNull.Value, DBNull.Value, Written(running))
            End If
            For Each t In inPeriod
                running += Amount(t)
                ledger.Rows.Add(TransactionDate(t), t("TrNo"), TransactionDate(t), t("Mode"), t("Narration"), t("ChequeNo"), Nullable(t("Withdrawal")), Nullable(t("Deposit")), Written(running))
            Next
            Dim current As Decimal = all.Sum(Function(t) Amount(t))
            Dim summary As DataTable = Table("Summary", "Balance:Decimal", "UnPassedDb:Decimal", "UnPassedCr:Decimal", "WithdrawableAmount:Decimal")
            summary.Rows.Add(current, Val(a("UnPassedDb")), Val(a("UnPassedCr")), current - CDec(Val(a("UnPassedDb"))) - CDec(Val(a("UnclearedOutAmt"))))
            Dim uncleared As DataTable = Table("Uncleared", "UnclearedOutAmt:Decimal")
            uncleared.Rows.Add(Val(a("UnclearedOutAmt")))
            Return Answer(ledger, summary, Table("Table2"), uncleared)
        End Function

        Public Function GetClientAddress(ByVal orgElementId As Integer, ByVal accountId As Object) As DataSet
            Dim a As DataRow = Account(orgElementId, accountId)
            Dim c As DataRow = Client(a("ClientId"))
            Dim result As DataTable = Table("Address", "Address", "TelephoneNumber", "accountStatusCode", "CurrencyCode", "CurrencyDescription")
            result.Rows.Add(String.Join(", ", {c("AddressLine1"), c("AddressLine2"), c("CityName"), c("Country")}.Where(Function(p) p.ToString() <> "")), c("Telephone1"), a("AccountStatusCode"), a("CurrencyCode"), a("CurrencyDescription"))
            Return Answer(result)
        End Function

        Private Shared Function ParseDate(ByVal value As String) As Date
            Dim result As Date
            If Date.TryParseExact(value, "dd-MMM-yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, result) Then Return result
            Return Date.Parse(value).Date
        End Function

        Private Shared Function Written(ByVal amount As Decimal) As String
            Return Math.Abs(amount).ToString("0.00", CultureInfo.InvariantCulture) & If(amount < 0, " Dr", " Cr")
        End Function

        Private Shared Function Nullable(ByVal value As Object) As Object
            Return If(Val(value.ToString()) = 0, DBNull.Value, CObj(CDec(Val(value.ToString()))))
        End Function
    End Class

    Public Class AppGlobalClient
    End Class

End Namespace
