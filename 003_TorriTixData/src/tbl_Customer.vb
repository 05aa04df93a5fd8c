' Maps the customer table for LINQ to SQL and adds customer logic on top: display values,
' balances, contact-list handling, delete guards and validation. Column setters store a value only
' when it changes, raising PropertyChanging before and PropertyChanged after. PropertyChanged also
' runs this class's per-field checks, and some setters call hooks that keep linked columns in
' step, such as the full name with its first and last parts, or the postal address with the visit
' address. OnSaving stamps dates and the user, and OnValidate runs the full checks at submit.
' Balance methods query stored rows by col_ID through their own contexts, and AmountDue and
' AmountOverdue cache their results for Due and Overdue.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_Customer")> _
Partial Public Class tbl_Customer
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Re-entry guard shared by SetCustomerName and SetFirstAndLastName. Each of them assigns
    ''' columns whose change hooks call the other one. While the flag is set, the nested call
    ''' returns at once instead of bouncing between the full name and its parts without end.
    ''' </summary>
    Private m_IsUpdatingName As Boolean = False
    ''' <summary>
    ''' Set only by OnSaving for a delete. While True, OnValidate skips both the required-field
    ''' checks and the length checks.
    ''' </summary>
    Private m_SuspendValidation As Boolean = False
    ''' <summary>
    ''' Cached balances. m_Due is written by AmountDue and AmountDueWithoutOrders, and m_Overdue by
    ''' AmountOverdue. Due and Overdue only return them, so they read 0 until the matching method
    ''' has run on this instance, and they do not refresh on their own.
    ''' </summary>
    Private m_Due As Decimal = 0, m_Overdue As Decimal = 0

    ''' <summary>
    ''' One shared instance serves every PropertyChanging raised by this class. The event only tells
    ''' listeners that something on this entity is about to change, so the empty name carries no
    ''' specific property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Adds nothing to the base behaviour. It forwards the context and change action unchanged.
    ''' </summary>
    Public Overrides Sub ContextOnSubmit(ByRef pContext As System.Data.Linq.DataContext, ByVal changeAction As System.Data.Linq.ChangeAction)

        MyBase.ContextOnSubmit(pContext, changeAction)

    End Sub

    ''' <summary>
    ''' Stamps the audit columns before the row is written. col_RDate is set only on insert, while
    ''' col_UDate and col_UserID are refreshed on every save. An update therefore keeps the creation
    ''' time but records the latest editor and time.
    ''' </summary>
    Public Overrides Sub OnSaving(ByVal changeAction As System.Data.Linq.ChangeAction)
        MyBase.OnSaving(changeAction)
        ' The Insert branch is empty. Only Delete changes state here; the insert timestamp is
        ' handled by the separate If below.
        Select Case changeAction
            Case ChangeAction.Insert
            Case ChangeAction.Delete
                'This is done because we are doing cascade delete on the related records and it causes the validation to fail..
                m_SuspendValidation = True
        End Select
        ' Now is local machine time, and the two stamps of a new row come from separate calls to
        ' Now.
        If changeAction = ChangeAction.Insert Then
            col_RDate = Now
        End If
        col_UDate = Now
        ' The user id comes from the current Security.User session, not from the entity, so
        ' whoever saves last is recorded.
        col_UserID = Security.User.UserId
    End Sub

    ''' <summary>
    ''' Returns the database identity. It stays 0 on a new customer until the insert has run and
    ''' AutoSync has copied the generated key back.
    ''' </summary>
    Public Overrides Function GetID() As Integer

        Return col_ID

    End Function

    ''' <summary>
    ''' A customer counts as a company when col_OrgNumber holds any non-whitespace text. Nothing, ""
    ''' and "   " all give False.
    ''' </summary>
    Public ReadOnly Property IsCompany() As Boolean
        Get
            Return Not String.IsNullOrWhiteSpace(Me.col_OrgNumber)
        End Get
    End Property

    ''' <summary>
    ''' Reads through the tbl_ZipCode association, which may load the zip row on first access. With
    ''' no zip code linked it returns "" rather than Nothing, so callers can concatenate the result
    ''' directly.
    ''' </summary>
    Public ReadOnly Property ZipCodeCity() As String
        Get
            If Me.tbl_ZipCode IsNot Nothing Then
                Return Me.tbl_ZipCode.col_ZipCodeCity
            Else
                Return String.Empty
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same fallback as ZipCodeCity: "" when no zip row is linked.
    ''' </summary>
    Public ReadOnly Property City() As String
        Get
            If Me.tbl_ZipCode IsNot Nothing Then
                Return Me.tbl_ZipCode.col_City
            Else
                Return String.Empty
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the code text of the linked zip row, or "" when none is linked.
    ''' </summary>
    Public ReadOnly Property ZipCode() As String
        Get
            If tbl_ZipCode Is Nothing Then
                Return String.Empty
            Else
                Return tbl_ZipCode.col_ZipCode
            End If

        End Get
    End Property

    ''' <summary>
    ''' Example: col_Customer "Anna Berg" with col_PersonalNumber "123" gives "Anna Berg - 123". A
    ''' blank or whitespace-only number gives the name alone.
    ''' </summary>
    Public ReadOnly Property col_CustomerWithPersonalNo() As String
        Get
            If String.IsNullOrWhiteSpace(col_PersonalNumber) Then
                Return col_Customer
            Else
                Return col_Customer + " - " + col_PersonalNumber
            End If

        End Get
    End Property

    ''' <summary>
    ''' Picks one value: the first contact row whose col_ContactTypeID is 697, otherwise the first
    ''' with 701, otherwise "". Unlike Phones, it matches on the type row id rather than on the
    ''' type's col_ContactTypeEnumID. It ignores rows whose tbl_ContactType is not set. "First"
    ''' follows the order of the tbl_ContactCustomers collection.
    ''' </summary>
    Public ReadOnly Property col_CustomerMobileOrPhone() As String
        Get
            Dim phone As String = String.Empty
            ' Where on the EntitySet filters the loaded contacts in memory. The query is not
            ' materialised, so Any and First each run the filter again.
            Dim query As IEnumerable(Of tbl_ContactCustomer) = Me.tbl_ContactCustomers.Where(Function(c) c.tbl_ContactType IsNot Nothing AndAlso c.col_ContactTypeID = 697)
            If query.Any Then
                phone = query.First.col_ContactValue
            Else
                ' The fallback applies only when no 697 row exists at all. A 697 row holding an
                ' empty value still wins and yields "".
                query = Me.tbl_ContactCustomers.Where(Function(c) c.tbl_ContactType IsNot Nothing AndAlso c.col_ContactTypeID = 701)
                If query.Any Then
                    phone = query.First.col_ContactValue
                End If
            End If
            Return phone
        End Get
    End Property

    ''' <summary>
    ''' Joins, with ";", every contact value whose type enum id is 171, 172 or 176, in collection
    ''' order; values "a" and "b" give "a;b". The separator is added only when the text so far is
    ''' non-empty. An empty first value therefore leaves no leading ";", but an empty value later on
    ''' produces a doubled separator: "a", "" and "b" give "a;;b".
    ''' </summary>
    Public ReadOnly Property Phones() As String
        Get
            Dim str As String = String.Empty

            ' Rows with no tbl_ContactType are skipped before the enum id is read.
            For Each cc As tbl_ContactCustomer In Me.tbl_ContactCustomers.Where(Function(c) c.tbl_ContactType IsNot Nothing AndAlso (c.tbl_ContactType.col_ContactTypeEnumID = 172 OrElse c.tbl_ContactType.col_ContactTypeEnumID = 171 OrElse c.tbl_ContactType.col_ContactTypeEnumID = 176))
                If str <> String.Empty Then
                    str += ";"
                End If
                str += cc.col_ContactValue
            Next
            Return str
        End Get
    End Property

    ''' <summary>
    ''' Same joining rules as Phones, restricted to type enum id 176.
    ''' </summary>
    Public ReadOnly Property WorkPhones() As String
        Get
            Dim str As String = String.Empty

            For Each cc As tbl_ContactCustomer In Me.tbl_ContactCustomers.Where(Function(c) c.tbl_ContactType IsNot Nothing AndAlso c.tbl_ContactType.col_ContactTypeEnumID = 176)
                If str <> String.Empty Then
                    str += ";"
                End If
                str += cc.col_ContactValue
            Next
            Return str
        End Get
    End Property

    ''' <summary>
    ''' Same joining rules as Phones, restricted to type enum id 171.
    ''' </summary>
    Public ReadOnly Property MobilPhones() As String
        Get
            Dim str As String = String.Empty

            For Each cc As tbl_ContactCustomer In Me.tbl_ContactCustomers.Where(Function(c) c.tbl_ContactType IsNot Nothing AndAlso c.tbl_ContactType.col_ContactTypeEnumID = 171)
                If str <> String.Empty Then
                    str += ";"
                End If
                str += cc.col_ContactValue
            Next
            Return str
        End Get
    End Property

    ''' <summary>
    ''' Same joining rules as Phones, restricted to type enum id 172.
    ''' </summary>
    Public ReadOnly Property OtherPhones() As String
        Get
            Dim str As String = String.Empty

            For Each cc As tbl_ContactCustomer In Me.tbl_ContactCustomers.Where(Function(c) c.tbl_ContactType IsNot Nothing AndAlso c.tbl_ContactType.col_ContactTypeEnumID = 172)
                If str <> String.Empty Then
                    str += ";"
                End If
                str += cc.col_ContactValue
            Next
            Return str
        End Get
    End Property

    ''' <summary>
    ''' Turns contact rows whose type enum id is 170 into parsed mail addresses. Each result is a
    ''' CustomerEmailAddressInfo carrying this customer's col_ID and the contact row's col_ID, with
    ''' col_Customer as the display name. Rows that fail to parse are logged and skipped rather than
    ''' thrown, so the list can be shorter than the number of matching rows, or empty.
    ''' </summary>
    Public Function GetAllEmailAddresses() As List(Of Common.Bll.EmailAddressInfo)
        Dim lst As New List(Of Common.Bll.EmailAddressInfo)
        For Each cc As tbl_ContactCustomer In Me.tbl_ContactCustomers
            If cc.tbl_ContactType.col_ContactTypeEnumID = 170 Then
                ' Both tests are needed: the first keeps Trim from running on Nothing, and the
                ' second drops whitespace-only values. The untrimmed value is what gets parsed.
                If Not String.IsNullOrEmpty(cc.col_ContactValue) AndAlso Not String.IsNullOrEmpty(cc.col_ContactValue.Trim) Then
                    Try
                        ' MailAddress throws FormatException for text it cannot read as an
                        ' address. That case is logged with the value and the customer name
                        ' through the resource message.
                        Dim ma As System.Net.Mail.MailAddress = New System.Net.Mail.MailAddress(cc.col_ContactValue, Me.col_Customer)
                        lst.Add(New Common.Bll.CustomerEmailAddressInfo(ma, Me.col_ID, cc.col_ID))
                    Catch fex As FormatException
                        Common.Bll.ExceptionHandler.LogError(New Common.TorriTixException(String.Format(Common.Resources.ErrorsRes.EmailAddressInvalidWithCustomerNameParameter, cc.col_ContactValue, Me.col_Customer), fex))
                    Catch ex As Exception
                        Common.Bll.ExceptionHandler.LogError(ex)
                    End Try
                End If
            End If
        Next
        ' The list is typed as the base EmailAddressInfo but holds CustomerEmailAddressInfo items.
        Return lst
    End Function

    ''' <summary>
    ''' True whenever col_StdUserID holds a value, whether or not a cached user with that id exists.
    ''' </summary>
    Public ReadOnly Property HasPreferredVeterinarian As Boolean
        Get
            Return col_StdUserID.HasValue
        End Get
    End Property

    ''' <summary>
    ''' Resolves col_StdUserID against DataCache.GetUsers in memory instead of through the tbl_User
    ''' association. It returns Nothing when no id is set or when no cached user has that id.
    ''' </summary>
    Public ReadOnly Property PreferredVeterinarian() As tbl_User
        Get
            If col_StdUserID.HasValue Then
                Return (From f In DataCache.GetUsers Where f.col_ID = col_StdUserID.Value).FirstOrDefault
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Looks up the country name for the enterprise-wide CountryCode setting, not for any column of
    ''' this customer, so every customer returns the same text. Each read opens a new context with
    ''' tracking off, because the value is only read, and passes the result through Capitalize.
    ''' </summary>
    Public ReadOnly Property Country() As String
        Get
            Using db As New TorriTixDataContext
                db.ObjectTrackingEnabled = False
                Dim str As String = (From c In db.tbl_Countries Where c.col_CountryCode = Torritix.AppConfig.Settings.Enterprise.CountryCode Select c.col_Country).FirstOrDefault

                Return Torritix.Utility.StringExtensions.Capitalize(str)
            End Using
        End Get
    End Property

    ''' <summary>
    ''' Joins the values of contact rows with type enum id 170, using the same ";" separator rule as
    ''' Phones.
    ''' </summary>
    Public ReadOnly Property Emails() As String
        Get
            Dim mailText As String = String.Empty

            For Each cc As tbl_ContactCustomer In Me.tbl_ContactCustomers.Where(Function(c) c.tbl_ContactType.col_ContactTypeEnumID = 170)
                If mailText <> String.Empty Then
                    mailText += ";"
                End If
                mailText += cc.col_ContactValue
            Next
            Return mailText
        End Get
    End Property

    ''' <summary>
    ''' Runs the same query as AmountDue and also overwrites m_Due, so calling either one refreshes
    ''' Due.
    ''' </summary>
    Public Function AmountDueWithoutOrders() As Decimal
        ' Copied to a local so the query captures a plain integer value.
        Dim custID As Integer = col_ID()
        Using db As New TorriTixDataContext
            ' The cast to Nullable lets Sum over zero matching bills come back as Nothing, because
            ' SQL SUM of no rows is NULL, instead of failing. GetValueOrDefault then turns it into
            ' 0.
            Dim ssum As Nullable(Of Decimal) = (From b In db.tbl_Bills
                        Where Math.Abs(b.col_AmountUnpaid) > 1 AndAlso Not b.col_BillPrefix.StartsWith("T") AndAlso _
                        Not b.col_BillPrefix.StartsWith("O") AndAlso _
                        b.col_CustomerID = custID Select CType(b.col_AmountUnpaid, Nullable(Of Decimal))).Sum
            m_Due = ssum.GetValueOrDefault - CustomerDeposits()
            Return m_Due
        End Using
    End Function

    ''' <summary>
    ''' Open balance: the sum of col_AmountUnpaid over this customer's bills whose absolute unpaid
    ''' amount is over 1 and whose col_BillPrefix starts with neither "T" nor "O", minus
    ''' CustomerDeposits. Example: unpaid amounts of 500, 0.50 and -200 with deposits of 100 give
    ''' 300 - 100 = 200, because the &gt;1 test drops 0.50. With no qualifying bills the result is
    ''' minus the deposits, so it can be negative.
    ''' </summary>
    Public Function AmountDue() As Decimal
        Dim custID As Integer = col_ID()
        Using db As New TorriTixDataContext
            'ONLY Load pure invoices -> C
            Dim ssum As Nullable(Of Decimal) = (From b In db.tbl_Bills
                        Where Math.Abs(b.col_AmountUnpaid) > 1 AndAlso Not b.col_BillPrefix.StartsWith("T") AndAlso _
                        Not b.col_BillPrefix.StartsWith("O") AndAlso _
                        b.col_CustomerID = custID Select CType(b.col_AmountUnpaid, Nullable(Of Decimal))).Sum
            ' CustomerDeposits opens a context of its own, so a second connection is used while
            ' this one is still open.
            m_Due = ssum.GetValueOrDefault - CustomerDeposits()
            Return m_Due
        End Using
    End Function

    ''' <summary>
    ''' Like AmountDue, but only for bills with a due date earlier than Now, and the result never
    ''' goes below 0. Example: overdue bills of 300 with deposits of 500 give 0, and with deposits
    ''' of 100 give 200. The result is stored in m_Overdue for the Overdue property.
    ''' </summary>
    Public Function AmountOverdue() As Decimal
        'Only overdue pure invoices -> F
        Dim custID As Integer = col_ID
        Using db As New TorriTixDataContext
            Dim ssum As Nullable(Of Decimal) = (From b In db.tbl_Bills
                    Where Math.Abs(b.col_AmountUnpaid) > 1 AndAlso
                    b.col_InvoiceDueDate.HasValue AndAlso b.col_InvoiceDueDate.Value < Now AndAlso
                    Not b.col_BillPrefix.StartsWith("T") AndAlso Not b.col_BillPrefix.StartsWith("O") AndAlso
                    b.col_CustomerID = custID Select CType(b.col_AmountUnpaid, Nullable(Of Decimal))).Sum
            ' With no overdue bills the result is 0 straight away and CustomerDeposits is not
            ' queried. AmountDue, by contrast, still subtracts the deposits.
            If ssum.HasValue Then
                Dim dep As Decimal = CustomerDeposits()
                If (ssum.Value - dep) > 0 Then
                    m_Overdue = ssum.Value - dep
                Else
                    m_Overdue = 0
                End If
            Else
                m_Overdue = 0
            End If
            Return m_Overdue
        End Using
    End Function

    ''' <summary>
    ''' Sums this customer's bill line rows booked on account key enum 23, including tax. A row
    ''' whose col_DebitCreditEnumID is 1 counts as +amount and any other value as -amount. Each is
    ''' multiplied by (100 + rate) / 100 when col_TaxRate has a non-zero value, and by 1 when it is
    ''' Nothing or 0. Example: 100 at rate 25 with id 1 gives 125, and 40 at rate 25 with id 2 gives
    ''' -50, for a total of 75. No rows gives 0.
    ''' </summary>
    Public Function AmountLoss() As Decimal

        Dim custID As Integer = col_ID

        Using db As New TorriTixDataContext
            ' The whole projection, tax factor included, is translated into SQL and summed by the
            ' server. Rows are matched through each line's parent bill customer.
            Dim ssum As Nullable(Of Decimal) = (From b In db.tbl_BillSubs
            Where b.tbl_Bill.col_CustomerID = Me.col_ID And
            b.col_AccountKeyEnumID = 23
            Select CType(If(b.col_DebitCreditEnumID = 1, b.col_Amount * If(b.col_TaxRate.HasValue, If(b.col_TaxRate = 0, 1, (100 + b.col_TaxRate.Value) / 100), 1), -b.col_Amount * If(b.col_TaxRate.HasValue, If(b.col_TaxRate = 0, 1, (100 + b.col_TaxRate.Value) / 100), 1)), Nullable(Of Decimal))).Sum
            Return ssum.GetValueOrDefault

        End Using

    End Function

    ''' <summary>
    ''' Net deposit balance: the sum over this customer's bill line rows on account key enum 454,
    ''' where a col_DebitCreditEnumID of 2 adds the amount and any other value subtracts it. The
    ''' sign is the reverse of AmountLoss. Example: a row of 300 with id 2 and a row of 100 with id
    ''' 1 give 200. This figure is subtracted in AmountDue, AmountDueWithoutOrders and
    ''' AmountOverdue, and caps the amounts in GetCreditCardBalances.
    ''' </summary>
    Public Function CustomerDeposits() As Decimal

        Using db As New TorriTixDataContext
            Dim ssum As Nullable(Of Decimal) = (From b In db.tbl_BillSubs
            Where b.tbl_Bill.col_CustomerID = Me.col_ID And
            b.col_AccountKeyEnumID = 454
            Select CType(If(b.col_DebitCreditEnumID = 2, b.col_Amount, -b.col_Amount), Nullable(Of Decimal))).Sum
            Return ssum.GetValueOrDefault

        End Using

    End Function

    ''' <summary>
    ''' For each card defined in tbl_CreditCards, works out how much may be paid back to it for this
    ''' customer: the amount of the last row on that card with col_DebitCreditEnumID 1, minus that
    ''' of the last row with id 2. Cards with a positive result become unpaid ChargableCard entries
    ''' with ReimburseAmount 0. Their MaxReimbursableAmount is capped at the deposit balance.
    ''' Example: 500 minus 200 gives 300, so deposits of 250 give a cap of 250 and deposits of 400
    ''' give a cap of 300.
    ''' </summary>
    Public Function GetCreditCardBalances() As List(Of ChargableCard)

        Dim cards As New List(Of ChargableCard)

        Dim creditAmt, debitAmt As Nullable(Of Decimal)
        Dim maxReimburseAmt As Decimal = 0
        ' Deposits are read once before the loop and shared by every card. Each card's cap is
        ' checked against the whole deposit, not against what earlier cards leave over.
        Dim dep As Decimal = CustomerDeposits()
        Dim debitRows As IEnumerable(Of tbl_BillSub) = Nothing
        Dim creditRows As IEnumerable(Of tbl_BillSub) = Nothing
        Dim creditAccount As tbl_Account = Nothing
        Using db As New TorriTixDataContext

            ' ToList reads all cards first, so the card query has finished before the per-card
            ' queries run on the same context.
            For Each creditCard In db.tbl_CreditCards.ToList

                creditAccount = Nothing

                ' Per-card values are reset at the top of each pass so nothing carries over from
                ' the previous card. Both amounts start at 0, so a side with no rows counts as 0.
                maxReimburseAmt = 0
                debitRows = Nothing
                creditAmt = 0
                debitAmt = 0

                debitRows = (From bs In db.tbl_BillSubs
                               Where bs.tbl_Bill.col_CustomerID = Me.col_ID And
                               bs.col_DebitCreditEnumID = 1 And (bs.col_CardID.HasValue AndAlso bs.col_CardID.Value = creditCard.col_ID))

                ' Only the amount of the single last row returned is used, not a sum of all rows
                ' for that card.
                If debitRows.Any Then
                    debitAmt = debitRows.Last.col_Amount
                End If

                creditRows = (From bs In db.tbl_BillSubs
                                Where bs.tbl_Bill.col_CustomerID = Me.col_ID And
                                bs.col_DebitCreditEnumID = 2 And (bs.col_CardID.HasValue AndAlso bs.col_CardID.Value = creditCard.col_ID))

                ' Same lookup for the rows with col_DebitCreditEnumID 2. Their amount is
                ' subtracted from the id-1 amount below.
                If creditRows.Any Then
                    creditAmt = creditRows.Last.col_Amount
                End If

                If debitAmt.HasValue Then
                    maxReimburseAmt = debitAmt.Value
                End If
                If creditAmt.HasValue Then
                    maxReimburseAmt -= creditAmt.Value

                End If
                ' Differences of zero or less are skipped, so those cards never appear in the
                ' list.
                If maxReimburseAmt > 0 Then
                    Dim chg As New ChargableCard
                    With chg

                        .Paid = False
                        .Card = creditCard.col_CardName
                        .CardId = creditCard.col_ID
                        .ReimburseAmount = 0
                        ' Takes the smaller of the deposit balance and the card difference. When
                        ' the two are equal, the deposit value is used, which is the same number.
                        If dep > maxReimburseAmt Then
                            .MaxReimbursableAmount = maxReimburseAmt
                        Else
                            .MaxReimbursableAmount = dep
                        End If

                    End With
                    cards.Add(chg)

                End If

            Next

        End Using
        ' The list is empty when no card has a positive difference.
        Return cards
    End Function

    ''' <summary>
    ''' Asks the stored procedure usp_GetIsGoldCustomer whether this customer qualifies, passing a
    ''' percentage and a month count from the enterprise settings; a non-zero return means yes. When
    ''' both settings are 0, it returns False without calling the procedure. When only one is 0, it
    ''' is replaced by a default: 60 for the month count and 20 for the percentage. Example:
    ''' percentage 10 with months 0 calls the procedure with col_ID, 10 and 60.
    ''' </summary>
    Public ReadOnly Property IsGoldCustomer() As Boolean
        Get
            Using db As New TorriTixDataContext
                If Torritix.AppConfig.Settings.Enterprise.NoMonthCustomerRevenue = 0 AndAlso Torritix.AppConfig.Settings.Enterprise.PercentTopCustomerRevenue = 0 Then
                    Return False
                End If
                If Torritix.AppConfig.Settings.Enterprise.NoMonthCustomerRevenue = 0 Then
                    Return db.usp_GetIsGoldCustomer(col_ID, Convert.ToInt32(Torritix.AppConfig.Settings.Enterprise.PercentTopCustomerRevenue), 60) <> 0
                End If
                If Torritix.AppConfig.Settings.Enterprise.PercentTopCustomerRevenue = 0 Then
                    Return db.usp_GetIsGoldCustomer(col_ID, 20, Torritix.AppConfig.Settings.Enterprise.NoMonthCustomerRevenue) <> 0
                End If
                ' The value is computed on every read and is independent of the stored
                ' col_IsGoldCustomer column.
                Return db.usp_GetIsGoldCustomer(col_ID, Convert.ToInt32(Torritix.AppConfig.Settings.Enterprise.PercentTopCustomerRevenue), Torritix.AppConfig.Settings.Enterprise.NoMonthCustomerRevenue) <> 0
            End Using
        End Get
    End Property

    ''' <summary>
    ''' Returns the figure from the latest AmountDue or AmountDueWithoutOrders call on this
    ''' instance. No query runs here.
    ''' </summary>
    Public ReadOnly Property Due() As Decimal
        Get
            Return m_Due
        End Get
    End Property

    ''' <summary>
    ''' Returns the figure from the latest AmountOverdue call on this instance, or 0 if it has not
    ''' been called.
    ''' </summary>
    Public ReadOnly Property Overdue() As Decimal
        Get
            Return m_Overdue
        End Get
    End Property

    ''' <summary>
    ''' Guard meant to run before a delete: it returns normally when the delete may go ahead and
    ''' throws RelatedRecordsException otherwise. It walks both animal collections: owned animals,
    ''' and those linked through col_PaymentByCustomerID. It fails if any animal has journal
    ''' entries, or if the customer has contact logs while owning any animal. A final check fails on
    ''' any bills, contact logs or appointments, using the bills message. Example: a customer with
    ''' no animals but one appointment passes both loops and throws at the last check.
    ''' </summary>
    Public Sub AllowDeletingCustomer()
        Dim anim As tbl_Animal
        For Each anim In tbl_Animals
            ' tbl_CustomerContactLogs belongs to the customer, not to the animal, so this half of
            ' the test gives the same answer for every animal. It only fires when at least one
            ' animal exists.
            If anim.tbl_Journals.Any OrElse tbl_CustomerContactLogs.Any Then
                Throw New Common.Bll.RelatedRecordsException(Common.Resources.StringsRes.CannotDeleteDueToCustomerRelatedRecords)
            End If
        Next
        For Each anim1 As tbl_Animal In tbl_Animals1
            If anim1.tbl_Journals.Any OrElse tbl_CustomerContactLogs.Any Then
                Throw New Common.Bll.RelatedRecordsException(Common.Resources.StringsRes.CannotDeleteDueToCustomerRelatedRecords)
            End If
        Next
        ' Reached only when neither loop threw. These collections load on first access if they are
        ' not already loaded.
        If tbl_Bills.Any OrElse tbl_CustomerContactLogs.Any OrElse tbl_Appointments.Any Then
            Throw New Common.Bll.RelatedRecordsException(Common.Resources.StringsRes.CannotDeleteDueToCustomerRelatedBills)
        End If
    End Sub

    ''' <summary>
    ''' Deletes every contact row of this customer through a new context and submits at once. The
    ''' delete is committed on its own, not as part of the caller's context or its later
    ''' SubmitChanges. It selects the rows by col_ID from the database, not from the loaded
    ''' tbl_ContactCustomers.
    ''' </summary>
    Public Sub CascadeDeleteRelatedRecords()
        Using db As New TorriTixDataContext
            db.tbl_ContactCustomers.DeleteAllOnSubmit(From c In db.tbl_ContactCustomers Where c.col_CustomerID = Me.col_ID)
            db.SubmitChanges()
        End Using
    End Sub

    ''' <summary>
    ''' Runs for every column setter, because the class handles its own PropertyChanged event.
    ''' Length is checked first. The required-field check runs only when HasErrors is False, and
    ''' HasErrors also counts errors on contact rows, so an invalid contact row suppresses the
    ''' required-field check here.
    ''' </summary>
    Private Sub tbl_Customer_PropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs) Handles Me.PropertyChanged
        ValidateFieldLength(e.PropertyName)
        If Not HasErrors Then
            ValidateRequiredField(e.PropertyName)
        End If
    End Sub

    ''' <summary>
    ''' Replaces the age error on col_BirthDate: the old one is removed first and a new one is added
    ''' only when the date is too recent. A Nothing date clears the error and adds none.
    ''' </summary>
    Private Sub CheckDateOfBirth(ByVal value As Nullable(Of Date))
        RemoveValidationError(New String() {"col_BirthDate"})
        If value.HasValue Then
            ' Counts completed years, so a customer passes from their 18th birthday onward.
            If value.Value.Date > Now.Date.AddYears(-18) Then
                ' The age reaches the message as the text "18", separately from the -18 in the
                ' comparison, so the two must change together.
                AddValidationError(String.Format(Common.Resources.StringsRes.CustomerAgeMustBeEighteen, "18"), New String() {"col_BirthDate"})
            End If
        End If
    End Sub

    ''' <summary>
    ''' True when the customer's own error state is set. When it is not, the result is True if any
    ''' loaded contact row reports errors. The contact rows are consulted only when the base reports
    ''' none, since the base result already answers True otherwise.
    ''' </summary>
    Public Overrides ReadOnly Property HasErrors() As Boolean
        Get
            If Not MyBase.HasErrors Then
                For Each cc As tbl_ContactCustomer In tbl_ContactCustomers
                    If cc.HasErrors Then
                        Return True
                    End If
                Next
            End If
            Return MyBase.HasErrors
        End Get
    End Property

    ''' <summary>
    ''' Builds col_Customer from col_FirstName and col_LastName in the order set by
    ''' FirstLastNameOrderEnumID, joined by one space and passed through Proper. A Nothing part
    ''' becomes empty under &amp;, so a first name "anna" with no last name gives "anna " before
    ''' Proper. The flag stays set while col_Customer is assigned, so that column's change hook,
    ''' which calls SetFirstAndLastName, returns at once.
    ''' </summary>
    Private Sub SetCustomerName()
        If Not m_IsUpdatingName Then
            m_IsUpdatingName = True
            Dim fullName As String = String.Empty
            If Torritix.AppConfig.Settings.Enterprise.FirstLastNameOrderEnumID = Torritix.AppConfig.Enums.NameDisplaySequence.FirstNameLastName Then
                fullName = col_FirstName & " " & col_LastName
            Else
                fullName = col_LastName & " " & col_FirstName
            End If
            ' The col_Customer setter does nothing when the rebuilt name equals the current one,
            ' so no hook runs in that case.
            col_Customer = Torritix.Utility.StringExtensions.Proper(fullName)
            m_IsUpdatingName = False
        End If
    End Sub

    ''' <summary>
    ''' Splits col_Customer on single spaces and writes col_FirstName and col_LastName, between
    ''' BeginEdit and EndEdit. With first-name-first order, two words give a first and a last name,
    ''' three give two first names and one last name, and four or more give the first two words as
    ''' first name and the rest as last name. Last-name-first order mirrors this. A single word,
    ''' including an empty string, changes neither column.
    ''' </summary>
    Private Sub SetFirstAndLastName()
        If Not m_IsUpdatingName Then
            BeginEdit()
            m_IsUpdatingName = True
            ' Split on " " keeps empty entries, so a double space adds an empty word and can move
            ' the name into another case: "a  b" splits into three parts, "a", "" and "b".
            Dim parts As String() = col_Customer.Split(" "c)
            If Torritix.AppConfig.Settings.Enterprise.FirstLastNameOrderEnumID = Torritix.AppConfig.Enums.NameDisplaySequence.FirstNameLastName Then
                ' Each name assignment fires Oncol_FirstNameChanged or Oncol_LastNameChanged.
                ' Their SetCustomerName calls return at once because the flag is set, so
                ' col_Customer is rebuilt only once, after both parts are written.
                Select Case parts.Length
                    Case 2
                        col_FirstName = Torritix.Utility.StringExtensions.Proper(parts(0))
                        col_LastName = Torritix.Utility.StringExtensions.Proper(parts(1))
                    Case 3
                        col_FirstName = Torritix.Utility.StringExtensions.Proper(parts(0)) & " " & Torritix.Utility.StringExtensions.Proper(parts(1))
                        col_LastName = Torritix.Utility.StringExtensions.Proper(parts(2))
                    Case Else
                        If parts.Length > 1 Then
                            ' Example with five words "a b c d e": the first name is "a b" and the
                            ' last name is "c d e". The loop puts a space between parts but not
                            ' after the last one.
                            Dim firstPart As String = parts(0) & " " & parts(1)
                            col_FirstName = Torritix.Utility.StringExtensions.Proper(firstPart)
                            Dim lastPart As String = String.Empty
                            For i As Integer = 2 To parts.Length - 1
                                lastPart += Torritix.Utility.StringExtensions.Proper(parts(i))
                                If i < parts.Length - 1 Then
                                    lastPart += " "
                                End If
                            Next
                            col_LastName = Torritix.Utility.StringExtensions.Proper(lastPart)
                        End If
                End Select
            Else
                ' Mirror order: the leading words form the last name and the trailing ones the
                ' first name.
                Select Case parts.Length
                    Case 2
                        col_LastName = Torritix.Utility.StringExtensions.Proper(parts(0))
                        col_FirstName = Torritix.Utility.StringExtensions.Proper(parts(1))
                    Case 3
                        col_LastName = Torritix.Utility.StringExtensions.Proper(parts(0))
                        col_FirstName = Torritix.Utility.StringExtensions.Proper(parts(1)) & " " & Torritix.Utility.StringExtensions.Proper(parts(2))
                    Case Else
                        If parts.Length > 1 Then
                            Dim lastPart As String = String.Empty
                            Dim firstPart As String
                            ' Example with five words "a b c d e": indexes 0 to 2 give the last
                            ' name "a b c", and the first name is "d e". With four words, the last
                            ' name is "a b".
                            For i As Integer = 0 To parts.Length - 3
                                lastPart += parts(i)
                                If i < parts.Length - 3 Then
                                    lastPart += " "
                                End If
                            Next
                            col_LastName = Torritix.Utility.StringExtensions.Proper(lastPart)
                            firstPart = parts(parts.Length - 2) & " " & parts(parts.Length - 1)
                            col_FirstName = Torritix.Utility.StringExtensions.Proper(firstPart)
                        End If
                End Select
            End If
            ' The flag is cleared before SetCustomerName so that it really rebuilds col_Customer
            ' from the new parts, in configured order with single spacing. That assignment
            ' re-enters Oncol_CustomerChanged, which SetCustomerName's own flag blocks again.
            m_IsUpdatingName = False
            SetCustomerName()
            EndEdit()
        End If
    End Sub

    ''' <summary>
    ''' Prepares the contact list for editing. It queues removal of blank and placeholder rows,
    ''' then, for each contact type whose col_ShowByDef is True and that this customer has no row
    ''' for, queues a new row holding the PleaseFill text, tied to this customer and the current
    ''' user. Nothing is saved here; the caller's SubmitChanges on pContext writes the changes.
    ''' </summary>
    Public Sub AddDefaultContactFields(ByVal pContext As TorriTixDataContext)
        RemoveEmptyContactFields(pContext)
        For Each ct As tbl_ContactType In pContext.tbl_ContactTypes
            If ct.col_ShowByDef.HasValue AndAlso ct.col_ShowByDef.Value Then
                ' Matches by contact type id over the loaded rows, so each shown-by-default type
                ' gets at most one new placeholder per call.
                If Not tbl_ContactCustomers.Where(Function(c) c.col_ContactTypeID = ct.col_ID).Any Then
                    Dim cc As New tbl_ContactCustomer
                    With cc
                        .tbl_ContactType = ct
                        .col_UserID = Security.User.UserId
                        .tbl_Customer = Me
                        ' The placeholder text is the same value RemoveEmptyContactFields looks
                        ' for, so an untouched placeholder is removed again on the next call.
                        .col_ContactValue = Common.Resources.StringsRes.PleaseFill
                    End With
                    pContext.tbl_ContactCustomers.InsertOnSubmit(cc)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Queues deletion of contact rows whose value is Nothing, "" or exactly the PleaseFill
    ''' placeholder. Whitespace-only values and edited values stay. The rows are only marked in
    ''' pContext and leave the database on its next SubmitChanges.
    ''' </summary>
    Public Sub RemoveEmptyContactFields(ByVal pContext As TorriTixDataContext)
        For Each cc As tbl_ContactCustomer In tbl_ContactCustomers
            If cc.col_ContactValue Is Nothing OrElse cc.col_ContactValue = String.Empty OrElse cc.col_ContactValue = Common.Resources.StringsRes.PleaseFill Then
                pContext.tbl_ContactCustomers.DeleteOnSubmit(cc)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Splits col_BirthDate into day, month and year and lets FormatDateString build the text. With
    ''' no birth date, all three parts are Nothing. Example: the 7th of March gives day 7 and month
    ''' 3, plus the year.
    ''' </summary>
    Public ReadOnly Property BirthDate() As String
        Get
            Dim dayPart As Nullable(Of Integer) = Nothing
            Dim monthPart As Nullable(Of Integer) = Nothing
            Dim yearPart As Nullable(Of Integer) = Nothing
            If col_BirthDate.HasValue Then
                dayPart = col_BirthDate.Value.Day
            End If
            If col_BirthDate.HasValue Then
                monthPart = Month(col_BirthDate.Value)
            End If
            If col_BirthDate.HasValue Then
                yearPart = Year(col_BirthDate.Value)
            End If
            Return Common.StringHelper.FormatDateString(dayPart, monthPart, yearPart)
        End Get
    End Property

    ''' <summary>
    ''' LINQ to SQL finds this method by name and calls it for each inserted, updated or deleted
    ''' entity during SubmitChanges; throwing here stops the submit. Required-field and age errors
    ''' throw before lengths are checked, so a save with both kinds of error reports only the first
    ''' kind. For a delete, OnSaving must already have set m_SuspendValidation, or else the checks
    ''' still run.
    ''' </summary>
    Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
        RemoveValidationError(New String() {})
        If Not m_SuspendValidation Then
            ValidateRequiredFields()
            ' Re-runs the age check so that a birth date loaded from the database, and never
            ' edited, is checked as well. It runs after the required fields, which clear each
            ' field's earlier errors.
            CheckDateOfBirth(col_BirthDate)
            If HasErrors Then
                Throw New Common.Bll.ValidationException([Error])
            End If
            ' Reached only when the first group produced no errors. Any length error then throws
            ' the same ValidationException type.
            ValidateFieldLengths()
            If HasErrors Then
                Throw New Common.Bll.ValidationException([Error])
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the postal address into col_VisitAddress when the visit address is Nothing or empty.
    ''' The reverse hook on col_VisitAddress then sees a filled col_Address and stops, so the two do
    ''' not keep copying into each other. An existing visit address is never overwritten.
    ''' </summary>
    Private Sub Oncol_AddressChanged()
        If col_VisitAddress Is Nothing OrElse col_VisitAddress = String.Empty Then
            col_VisitAddress = Torritix.Utility.StringExtensions.Proper(col_Address)
        End If
    End Sub

    ''' <summary>
    ''' Runs from the setter before the new value is stored, so the check uses the incoming date
    ''' rather than the current col_BirthDate.
    ''' </summary>
    Private Sub Oncol_BirthDateChanging(ByVal value As Nullable(Of Date))
        CheckDateOfBirth(value)
    End Sub

    ''' <summary>
    ''' The full name is split back into parts only when col_CustomerType is 0. For other values,
    ''' col_Customer is kept as typed and the name parts are left alone.
    ''' </summary>
    Private Sub Oncol_CustomerChanged()
        If col_CustomerType = 0 Then
            SetFirstAndLastName()
        End If
    End Sub

    ''' <summary>
    ''' SetCustomerName runs before col_FirstName is passed through Proper. The second assignment
    ''' re-enters this hook only when Proper changed the text, and col_Customer is then rebuilt from
    ''' the new value.
    ''' </summary>
    Private Sub Oncol_FirstNameChanged()
        SetCustomerName()
        col_FirstName = Torritix.Utility.StringExtensions.Proper(col_FirstName)
    End Sub

    ''' <summary>
    ''' Same order as for the first name: rebuild col_Customer, then pass the column through Proper.
    ''' </summary>
    Private Sub Oncol_LastNameChanged()
        SetCustomerName()
        col_LastName = Torritix.Utility.StringExtensions.Proper(col_LastName)
    End Sub

    ''' <summary>
    ''' Mirror of Oncol_AddressChanged: fills col_Address from the visit address only when
    ''' col_Address is empty.
    ''' </summary>
    Private Sub Oncol_VisitAddressChanged()
        If col_Address Is Nothing OrElse col_Address = String.Empty Then
            col_Address = Torritix.Utility.StringExtensions.Proper(col_VisitAddress)
        End If
    End Sub

    ''' <summary>
    ''' Acts only when the enterprise CountryCode is exactly "se" (case-sensitive); otherwise the
    ''' personal number is stored without any check. For "se", IsValidPID runs first and the birth
    ''' date is then derived from the number. A FormatException from either call adds an error on
    ''' col_PersonalNumber, and if it comes before the assignment, col_BirthDate keeps its old
    ''' value. Other exception types are not caught.
    ''' </summary>
    Private Sub Oncol_PersonalNumberChanged()
        If Not String.IsNullOrEmpty(col_PersonalNumber) Then
            Try
                If Torritix.AppConfig.Settings.Enterprise.CountryCode = "se" Then
                    Torritix.Utility.SSNValidation.IsValidPID(col_PersonalNumber)
                    ' Assigning col_BirthDate runs its changing hook, so the age check also
                    ' applies to a date derived from the personal number.
                    col_BirthDate = Common.NumberHelper.GetDateOfBirthFromSwedishPID(col_PersonalNumber)
                End If
            Catch fex As FormatException
                AddValidationError(Common.Resources.ErrorsRes.PersonalNumberInCorrect, New String() {"col_PersonalNumber"})
            End Try
        End If
    End Sub

#Region "LINQ To SQL Columns- Do not set values here, use the Entity Inspector (CTRL+W,K) to set the values"
    ''' <summary>
    ''' Backing fields for the mapped columns. The Column attributes below name them as Storage, so
    ''' LINQ to SQL loads rows straight into these fields without running the setters or their
    ''' hooks.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_CustomerTypeID As System.Nullable(Of Integer)
    Private _col_StdUserID As System.Nullable(Of Integer)
    Private _col_UserID As System.Nullable(Of Integer)
    Private _col_ZipCodeID As System.Nullable(Of Integer)
    Private _col_Address As String
    Private _col_Agresso As String
    Private _col_BirthDate As System.Nullable(Of Date)
    Private _col_Comment As String
    Private _col_Customer As String
    Private _col_CustomerNumber As System.Nullable(Of Integer)
    Private _col_Export As String
    Private _col_FirstName As String
    Private _col_IsAllowedCredit As Integer
    Private _col_IsGoldCustomer As Integer
    Private _col_IsImportantMessage As Integer
    Private _col_IsInActive As Integer
    Private _col_LastName As String
    Private _col_NoSaleJournal As System.Nullable(Of Integer)
    Private _col_PayRemindByEnumID As System.Nullable(Of Integer)
    Private _col_PurposeCode As String
    Private _col_RDate As System.Nullable(Of Date)
    Private _col_Revenue As System.Nullable(Of Decimal)
    Private _col_RevenueUDate As System.Nullable(Of Date)
    Private _col_SaleComment As String
    Private _col_Testing As String
    Private _col_UDate As System.Nullable(Of Date)
    Private _col_VisitAddress As String
    Private _col_IsUsingSMSAsCommunication As Integer
    Private _col_IsUsingEmailAsCommunication As Integer
    Private _col_IsUsingLetterAsCommunication As Integer
    Private _col_ProducerNumber As String
    Private _col_MainSpeciesID As System.Nullable(Of Integer)
    Private _col_DistrictNumber As String
    Private _col_DrivingRegionID As System.Nullable(Of Integer)
    Private _col_PersonalNumber As String
    Private _col_OrgNumber As String
    Private _col_CustomerGUID As System.Nullable(Of System.Guid)
    Private _col_PyramidionID As Nullable(Of Integer)
    Private _col_InvoiceDeliveryTypeID As System.Nullable(Of Integer)
    Private _col_IsCreditCheckAllowed As Boolean
    Private _col_CustomerType As Integer
    Private _col_IsReferred As Integer
    Private _col_Anonymized As Boolean
    Private _col_OriginID As String
    Private _col_CustomerReference As String
    ''' <summary>
    ''' EntitySet fields hold child collections and EntityRef fields hold single parent rows. All of
    ''' them are created in the constructor.
    ''' </summary>
    Private _tbl_AccountClientLedgerExports As EntitySet(Of tbl_AccountClientLedgerExport)
    Private _tbl_AnimalFjosloggs As EntitySet(Of tbl_AnimalFjoslogg)
    Private _tbl_Appointments As EntitySet(Of tbl_Appointment)
    Private _tbl_CustomerContactLogs As EntitySet(Of tbl_CustomerContactLog)
    Private _tbl_MailMerges As EntitySet(Of tbl_MailMerge)
    Private _tbl_MailMergeCustomer2s As EntitySet(Of tbl_MailMergeCustomer2)
    Private _tbl_MyClinicLogins As EntitySet(Of tbl_MyClinicLogin)
    Private _tbl_Offers As EntitySet(Of tbl_Offer)
    Private _tbl_RTFDocumentMetaDatas As EntitySet(Of tbl_RTFDocumentMetaData)
    Private _tbl_Sales As EntitySet(Of tbl_Sale)
    Private _tbl_TimeReservations As EntitySet(Of tbl_TimeReservation)
    Private _tbl_ValidationErrors As EntitySet(Of tbl_ValidationError)
    Private _tbl_Visits As EntitySet(Of tbl_Visit)
    Private _tbl_Animals As EntitySet(Of tbl_Animal)
    Private _tbl_Animals1 As EntitySet(Of tbl_Animal)
    Private _tbl_InsuranceCompany As EntityRef(Of tbl_InsuranceCompany)
    Private _tbl_MailMergeCustomerSearches As EntitySet(Of tbl_MailMergeCustomerSearch)
    Private _tbl_Bills As EntitySet(Of tbl_Bill)
    Private _tbl_Referrals As EntitySet(Of tbl_Referral)
    Private _tbl_ContactCustomers As EntitySet(Of tbl_ContactCustomer)
    Private _tbl_Journals As EntitySet(Of tbl_Journal)
    Private _tbl_Labs As EntitySet(Of tbl_Lab)
    Private _tbl_CustomerConsentExtendedValidities As EntitySet(Of tbl_CustomerConsentExtendedValidity)
    Private _tbl_CustomerConsents As EntitySet(Of tbl_CustomerConsent)
    Private _tbl_AnimalSpecy As EntityRef(Of tbl_AnimalSpecy)
    Private _tbl_CustomerType As EntityRef(Of tbl_CustomerType)
    Private _tbl_User As EntityRef(Of tbl_User)
    Private _tbl_ZipCode As EntityRef(Of tbl_ZipCode)
    Private _tbl_DrivingRegion As EntityRef(Of tbl_DrivingRegion)

    ''' <summary>
    ''' Creates every association holder up front. Each EntitySet gets an attach and a detach
    ''' callback, which it calls when an item is added or removed so that the child's reference to
    ''' this customer is set or cleared. EntityRef holders take no callbacks.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        _tbl_AccountClientLedgerExports = New EntitySet(Of tbl_AccountClientLedgerExport)(AddressOf Me.attach_tbl_AccountClientLedgerExports, AddressOf Me.detach_tbl_AccountClientLedgerExports)
        _tbl_AnimalFjosloggs = New EntitySet(Of tbl_AnimalFjoslogg)(AddressOf Me.attach_tbl_AnimalFjosloggs, AddressOf Me.detach_tbl_AnimalFjosloggs)
        _tbl_Appointments = New EntitySet(Of tbl_Appointment)(AddressOf Me.attach_tbl_Appointments, AddressOf Me.detach_tbl_Appointments)
        _tbl_CustomerContactLogs = New EntitySet(Of tbl_CustomerContactLog)(AddressOf Me.attach_tbl_CustomerContactLogs, AddressOf Me.detach_tbl_CustomerContactLogs)
        _tbl_MailMerges = New EntitySet(Of tbl_MailMerge)(AddressOf Me.attach_tbl_MailMerges, AddressOf Me.detach_tbl_MailMerges)
        _tbl_MailMergeCustomer2s = New EntitySet(Of tbl_MailMergeCustomer2)(AddressOf Me.attach_tbl_MailMergeCustomer2s, AddressOf Me.detach_tbl_MailMergeCustomer2s)
        _tbl_MyClinicLogins = New EntitySet(Of tbl_MyClinicLogin)(AddressOf Me.attach_tbl_MyClinicLogins, AddressOf Me.detach_tbl_MyClinicLogins)
        _tbl_Offers = New EntitySet(Of tbl_Offer)(AddressOf Me.attach_tbl_Offers, AddressOf Me.detach_tbl_Offers)
        _tbl_RTFDocumentMetaDatas = New EntitySet(Of tbl_RTFDocumentMetaData)(AddressOf Me.attach_tbl_RTFDocumentMetaDatas, AddressOf Me.detach_tbl_RTFDocumentMetaDatas)
        _tbl_Sales = New EntitySet(Of tbl_Sale)(AddressOf Me.attach_tbl_Sales, AddressOf Me.detach_tbl_Sales)
        _tbl_TimeReservations = New EntitySet(Of tbl_TimeReservation)(AddressOf Me.attach_tbl_TimeReservations, AddressOf Me.detach_tbl_TimeReservations)
        _tbl_ValidationErrors = New EntitySet(Of tbl_ValidationError)(AddressOf Me.attach_tbl_ValidationErrors, AddressOf Me.detach_tbl_ValidationErrors)
        _tbl_Visits = New EntitySet(Of tbl_Visit)(AddressOf Me.attach_tbl_Visits, AddressOf Me.detach_tbl_Visits)
        _tbl_Animals = New EntitySet(Of tbl_Animal)(AddressOf Me.attach_tbl_Animals, AddressOf Me.detach_tbl_Animals)
        _tbl_Animals1 = New EntitySet(Of tbl_Animal)(AddressOf Me.attach_tbl_Animals1, AddressOf Me.detach_tbl_Animals1)
        _tbl_InsuranceCompany = New EntityRef(Of tbl_InsuranceCompany)()
        _tbl_MailMergeCustomerSearches = New EntitySet(Of tbl_MailMergeCustomerSearch)(AddressOf Me.attach_tbl_MailMergeCustomerSearches, AddressOf Me.detach_tbl_MailMergeCustomerSearches)
        _tbl_Bills = New EntitySet(Of tbl_Bill)(AddressOf Me.attach_tbl_Bills, AddressOf Me.detach_tbl_Bills)
        _tbl_Referrals = New EntitySet(Of tbl_Referral)(AddressOf Me.attach_tbl_Referrals, AddressOf Me.detach_tbl_Referrals)
        _tbl_ContactCustomers = New EntitySet(Of tbl_ContactCustomer)(AddressOf Me.attach_tbl_ContactCustomers, AddressOf Me.detach_tbl_ContactCustomers)
        _tbl_Journals = New EntitySet(Of tbl_Journal)(AddressOf Me.attach_tbl_Journals, AddressOf Me.detach_tbl_Journals)
        _tbl_Labs = New EntitySet(Of tbl_Lab)(AddressOf Me.attach_tbl_Labs, AddressOf Me.detach_tbl_Labs)
        _tbl_CustomerConsentExtendedValidities = New EntitySet(Of tbl_CustomerConsentExtendedValidity)(AddressOf Me.attach_tbl_CustomerConsentExtendedValidities, AddressOf Me.detach_tbl_CustomerConsentExtendedValidities)
        _tbl_CustomerConsents = New EntitySet(Of tbl_CustomerConsent)(AddressOf Me.attach_tbl_CustomerConsents, AddressOf Me.detach_tbl_CustomerConsents)
        _tbl_AnimalSpecy = New EntityRef(Of tbl_AnimalSpecy)()
        _tbl_CustomerType = New EntityRef(Of tbl_CustomerType)()
        _tbl_User = New EntityRef(Of tbl_User)()
        _tbl_ZipCode = New EntityRef(Of tbl_ZipCode)()
        _tbl_DrivingRegion = New EntityRef(Of tbl_DrivingRegion)()
    End Sub

    ''' <summary>
    ''' Database-generated identity. It is not sent on insert, and AutoSync OnInsert copies the
    ''' generated key back into this property afterwards.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' Setter pattern used by every column below. Nothing happens when the value is
            ' unchanged. Otherwise PropertyChanging is raised before the field changes, so the
            ' change tracker can keep the original value, and PropertyChanged after, which also
            ' runs tbl_Customer_PropertyChanged validation.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CustomerTypeID", DbType:="Int")> _
    Public Property col_CustomerTypeID() As System.Nullable(Of Integer)
        Get
            Return Me._col_CustomerTypeID
        End Get
        Set
            ' Foreign-key column setters refuse a change once the matching association, here
            ' tbl_CustomerType, has been loaded or assigned, and throw
            ' ForeignKeyReferenceAlreadyHasValueException. Setting the association property
            ' instead updates the key itself. Equals on Nullable treats two Nothing values as
            ' equal.
            If (Me._col_CustomerTypeID.Equals(value) = False) Then
                If Me._tbl_CustomerType.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_CustomerTypeID = value
                Me.SendPropertyChanged("col_CustomerTypeID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_StdUserID", DbType:="Int")> _
    Public Property col_StdUserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_StdUserID
        End Get
        Set
            ' Same rule, tied to tbl_User. HasPreferredVeterinarian and PreferredVeterinarian read
            ' this key.
            If (Me._col_StdUserID.Equals(value) = False) Then
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_StdUserID = value
                Me.SendPropertyChanged("col_StdUserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ZipCodeID", DbType:="Int")> _
    Public Property col_ZipCodeID() As System.Nullable(Of Integer)
        Get
            Return Me._col_ZipCodeID
        End Get
        Set
            If (Me._col_ZipCodeID.Equals(value) = False) Then
                ' Same rule, tied to tbl_ZipCode, which ZipCodeCity, City and ZipCode read.
                If Me._tbl_ZipCode.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_ZipCodeID = value
                Me.SendPropertyChanged("col_ZipCodeID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Address", DbType:="NVarChar(200)")> _
    Public Property col_Address() As String
        Get
            Return Me._col_Address
        End Get
        Set
            If (String.Equals(Me._col_Address, value) = False) Then
                Me.SendPropertyChanging
                Me._col_Address = value
                Me.SendPropertyChanged("col_Address")
                ' The hook runs after PropertyChanged, so validation has already seen the new
                ' address before col_VisitAddress may be filled in.
                Me.Oncol_AddressChanged()
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Agresso", DbType:="NVarChar(50)")> _
    Public Property col_Agresso() As String
        Get
            Return Me._col_Agresso
        End Get
        Set
            If (String.Equals(Me._col_Agresso, value) = False) Then
                Me.SendPropertyChanging
                Me._col_Agresso = value
                Me.SendPropertyChanged("col_Agresso")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BirthDate", DbType:="DateTime")> _
    Public Property col_BirthDate() As System.Nullable(Of Date)
        Get
            Return Me._col_BirthDate
        End Get
        Set
            If (Me._col_BirthDate.Equals(value) = False) Then
                ' Unlike the other hooks, this one runs before SendPropertyChanging and before the
                ' field is stored.
                Me.Oncol_BirthDateChanging(value)
                Me.SendPropertyChanging
                Me._col_BirthDate = value
                Me.SendPropertyChanged("col_BirthDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Comment", DbType:="NVarChar(MAX)")> _
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me.SendPropertyChanging
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Customer", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property col_Customer() As String
        Get
            Return Me._col_Customer
        End Get
        Set
            If (String.Equals(Me._col_Customer, value) = False) Then
                Me.SendPropertyChanging
                Me._col_Customer = value
                Me.SendPropertyChanged("col_Customer")
                ' The hook may split this value into col_FirstName and col_LastName and then write
                ' a rebuilt name back to this column.
                Me.Oncol_CustomerChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column is not marked as generated, but AutoSync OnInsert makes LINQ to SQL read the
    ''' stored value back after an insert. A number the database assigns therefore replaces whatever
    ''' was set here.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CustomerNumber", AutoSync:=AutoSync.OnInsert, DbType:="Int")> _
    Public Property col_CustomerNumber() As System.Nullable(Of Integer)
        Get
            Return Me._col_CustomerNumber
        End Get
        Set
            If (Me._col_CustomerNumber.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._col_CustomerNumber = value
                Me.SendPropertyChanged("col_CustomerNumber")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Export", DbType:="NVarChar(100)")> _
    Public Property col_Export() As String
        Get
            Return Me._col_Export
        End Get
        Set
            If (String.Equals(Me._col_Export, value) = False) Then
                Me.SendPropertyChanging
                Me._col_Export = value
                Me.SendPropertyChanged("col_Export")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_FirstName", DbType:="NVarChar(50)")> _
    Public Property col_FirstName() As String
        Get
            Return Me._col_FirstName
        End Get
        Set
            If (String.Equals(Me._col_FirstName, value) = False) Then
                Me.SendPropertyChanging
                Me._col_FirstName = value
                Me.SendPropertyChanged("col_FirstName")
                ' Fires Oncol_FirstNameChanged after PropertyChanged, so col_Customer is rebuilt
                ' only after validation has seen the new first name.
                Me.Oncol_FirstNameChanged()
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsAllowedCredit", DbType:="Int NOT NULL")> _
    Public Property col_IsAllowedCredit() As Integer
        Get
            Return Me._col_IsAllowedCredit
        End Get
        Set
            If ((Me._col_IsAllowedCredit = value) = False) Then
                Me.SendPropertyChanging
                Me._col_IsAllowedCredit = value
                Me.SendPropertyChanged("col_IsAllowedCredit")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsGoldCustomer", DbType:="Int NOT NULL")> _
    Public Property col_IsGoldCustomer() As Integer
        Get
            Return Me._col_IsGoldCustomer
        End Get
        Set
            If ((Me._col_IsGoldCustomer = value) = False) Then
                Me.SendPropertyChanging
                Me._col_IsGoldCustomer = value
                Me.SendPropertyChanged("col_IsGoldCustomer")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsImportantMessage", DbType:="Int NOT NULL")> _
    Public Property col_IsImportantMessage() As Integer
        Get
            Return Me._col_IsImportantMessage
        End Get
        Set
            If ((Me._col_IsImportantMessage = value) = False) Then
                Me.SendPropertyChanging
                Me._col_IsImportantMessage = value
                Me.SendPropertyChanged("col_IsImportantMessage")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsInActive", DbType:="Int NOT NULL")> _
    Public Property col_IsInActive() As Integer
        Get
            Return Me._col_IsInActive
        End Get
        Set
            If ((Me._col_IsInActive = value) = False) Then
                Me.SendPropertyChanging
                Me._col_IsInActive = value
                Me.SendPropertyChanged("col_IsInActive")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LastName", DbType:="NVarChar(50)")> _
    Public Property col_LastName() As String
        Get
            Return Me._col_LastName
        End Get
        Set
            If (String.Equals(Me._col_LastName, value) = False) Then
                Me.SendPropertyChanging
                Me._col_LastName = value
                Me.SendPropertyChanged("col_LastName")
                ' Fires Oncol_LastNameChanged with the same ordering as col_FirstName.
                Me.Oncol_LastNameChanged()
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_NoSaleJournal", DbType:="Int")> _
    Public Property col_NoSaleJournal() As System.Nullable(Of Integer)
        Get
            Return Me._col_NoSaleJournal
        End Get
        Set
            If (Me._col_NoSaleJournal.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._col_NoSaleJournal = value
                Me.SendPropertyChanged("col_NoSaleJournal")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PayRemindByEnumID", DbType:="Int")> _
    Public Property col_PayRemindByEnumID() As System.Nullable(Of Integer)
        Get
            Return Me._col_PayRemindByEnumID
        End Get
        Set
            If (Me._col_PayRemindByEnumID.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._col_PayRemindByEnumID = value
                Me.SendPropertyChanged("col_PayRemindByEnumID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PurposeCode", DbType:="NVarChar(10)")> _
    Public Property col_PurposeCode() As String
        Get
            Return Me._col_PurposeCode
        End Get
        Set
            If (String.Equals(Me._col_PurposeCode, value) = False) Then
                Me.SendPropertyChanging
                Me._col_PurposeCode = value
                Me.SendPropertyChanged("col_PurposeCode")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime")> _
    Public Property col_RDate() As System.Nullable(Of Date)
        Get
            Return Me._col_RDate
        End Get
        Set
            If (Me._col_RDate.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Revenue", DbType:="Money")> _
    Public Property col_Revenue() As System.Nullable(Of Decimal)
        Get
            Return Me._col_Revenue
        End Get
        Set
            If (Me._col_Revenue.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._col_Revenue = value
                Me.SendPropertyChanged("col_Revenue")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RevenueUDate", DbType:="DateTime")> _
    Public Property col_RevenueUDate() As System.Nullable(Of Date)
        Get
            Return Me._col_RevenueUDate
        End Get
        Set
            If (Me._col_RevenueUDate.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._col_RevenueUDate = value
                Me.SendPropertyChanged("col_RevenueUDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SaleComment", DbType:="NVarChar(250)")> _
    Public Property col_SaleComment() As String
        Get
            Return Me._col_SaleComment
        End Get
        Set
            If (String.Equals(Me._col_SaleComment, value) = False) Then
                Me.SendPropertyChanging
                Me._col_SaleComment = value
                Me.SendPropertyChanged("col_SaleComment")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Testing", DbType:="NVarChar(50)")> _
    Public Property col_Testing() As String
        Get
            Return Me._col_Testing
        End Get
        Set
            If (String.Equals(Me._col_Testing, value) = False) Then
                Me.SendPropertyChanging
                Me._col_Testing = value
                Me.SendPropertyChanged("col_Testing")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UDate", DbType:="DateTime")> _
    Public Property col_UDate() As System.Nullable(Of Date)
        Get
            Return Me._col_UDate
        End Get
        Set
            If (Me._col_UDate.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._col_UDate = value
                Me.SendPropertyChanged("col_UDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_VisitAddress", DbType:="NVarChar(50)")> _
    Public Property col_VisitAddress() As String
        Get
            Return Me._col_VisitAddress
        End Get
        Set
            If (String.Equals(Me._col_VisitAddress, value) = False) Then
                Me.SendPropertyChanging
                Me._col_VisitAddress = value
                Me.SendPropertyChanged("col_VisitAddress")
                ' Fires Oncol_VisitAddressChanged, which may fill col_Address when that column is
                ' empty.
                Me.Oncol_VisitAddressChanged()
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsUsingSMSAsCommunication", DbType:="Int NOT NULL")> _
    Public Property col_IsUsingSMSAsCommunication() As Integer
        Get
            Return Me._col_IsUsingSMSAsCommunication
        End Get
        Set
            If ((Me._col_IsUsingSMSAsCommunication = value) = False) Then
                Me.SendPropertyChanging
                Me._col_IsUsingSMSAsCommunication = value
                Me.SendPropertyChanged("col_IsUsingSMSAsCommunication")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsUsingEmailAsCommunication", DbType:="Int NOT NULL")> _
    Public Property col_IsUsingEmailAsCommunication() As Integer
        Get
            Return Me._col_IsUsingEmailAsCommunication
        End Get
        Set
            If ((Me._col_IsUsingEmailAsCommunication = value) = False) Then
                Me.SendPropertyChanging
                Me._col_IsUsingEmailAsCommunication = value
                Me.SendPropertyChanged("col_IsUsingEmailAsCommunication")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsUsingLetterAsCommunication", DbType:="Int NOT NULL")> _
    Public Property col_IsUsingLetterAsCommunication() As Integer
        Get
            Return Me._col_IsUsingLetterAsCommunication
        End Get
        Set
            If ((Me._col_IsUsingLetterAsCommunication = value) = False) Then
                Me.SendPropertyChanging
                Me._col_IsUsingLetterAsCommunication = value
                Me.SendPropertyChanged("col_IsUsingLetterAsCommunication")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ProducerNumber", DbType:="NVarChar(10)")> _
    Public Property col_ProducerNumber() As String
        Get
            Return Me._col_ProducerNumber
        End Get
        Set
            If (String.Equals(Me._col_ProducerNumber, value) = False) Then
                Me.SendPropertyChanging
                Me._col_ProducerNumber = value
                Me.SendPropertyChanged("col_ProducerNumber")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MainSpeciesID", DbType:="Int")> _
    Public Property col_MainSpeciesID() As System.Nullable(Of Integer)
        Get
            Return Me._col_MainSpeciesID
        End Get
        Set
            If (Me._col_MainSpeciesID.Equals(value) = False) Then
                ' Same foreign-key rule, tied to tbl_AnimalSpecy.
                If Me._tbl_AnimalSpecy.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_MainSpeciesID = value
                Me.SendPropertyChanged("col_MainSpeciesID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DistrictNumber", DbType:="NVarChar(10)")> _
    Public Property col_DistrictNumber() As String
        Get
            Return Me._col_DistrictNumber
        End Get
        Set
            If (String.Equals(Me._col_DistrictNumber, value) = False) Then
                Me.SendPropertyChanging
                Me._col_DistrictNumber = value
                Me.SendPropertyChanged("col_DistrictNumber")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DrivingRegionID", DbType:="Int")> _
    Public Property col_DrivingRegionID() As System.Nullable(Of Integer)
        Get
            Return Me._col_DrivingRegionID
        End Get
        Set
            If (Me._col_DrivingRegionID.Equals(value) = False) Then
                ' Same foreign-key rule, tied to tbl_DrivingRegion.
                If Me._tbl_DrivingRegion.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_DrivingRegionID = value
                Me.SendPropertyChanged("col_DrivingRegionID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PersonalNumber", DbType:="NVarChar(30)")> _
    Public Property col_PersonalNumber() As String
        Get
            Return Me._col_PersonalNumber
        End Get
        Set
            If (String.Equals(Me._col_PersonalNumber, value) = False) Then
                Me.SendPropertyChanging
                Me._col_PersonalNumber = value
                Me.SendPropertyChanged("col_PersonalNumber")
                ' Fires Oncol_PersonalNumberChanged, which may set col_BirthDate and add a
                ' validation error on this column.
                Me.Oncol_PersonalNumberChanged()
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_OrgNumber", DbType:="NVarChar(30)")> _
    Public Property col_OrgNumber() As String
        Get
            Return Me._col_OrgNumber
        End Get
        Set
            If (String.Equals(Me._col_OrgNumber, value) = False) Then
                Me.SendPropertyChanging
                Me._col_OrgNumber = value
                Me.SendPropertyChanged("col_OrgNumber")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CustomerGUID", DbType:="UniqueIdentifier")> _
    Public Property col_CustomerGUID() As System.Nullable(Of System.Guid)
        Get
            Return Me._col_CustomerGUID
        End Get
        Set
            If (Me._col_CustomerGUID.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._col_CustomerGUID = value
                Me.SendPropertyChanged("col_CustomerGUID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PyramidionID", DbType:="Int")> _
    Public Property col_PyramidionID() As Nullable(Of Integer)
        Get
            Return Me._col_PyramidionID
        End Get
        Set
            If (Me._col_PyramidionID.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._col_PyramidionID = value
                Me.SendPropertyChanged("col_PyramidionID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InvoiceDeliveryTypeID", DbType:="Int")> _
    Public Property col_InvoiceDeliveryTypeID() As System.Nullable(Of Integer)
        Get
            Return Me._col_InvoiceDeliveryTypeID
        End Get
        Set
            If (Me._col_InvoiceDeliveryTypeID.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._col_InvoiceDeliveryTypeID = value
                Me.SendPropertyChanged("col_InvoiceDeliveryTypeID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsCreditCheckAllowed", DbType:="Bit NOT NULL")> _
    Public Property col_IsCreditCheckAllowed() As Boolean
        Get
            Return Me._col_IsCreditCheckAllowed
        End Get
        Set
            If ((Me._col_IsCreditCheckAllowed = value) = False) Then
                Me.SendPropertyChanging
                Me._col_IsCreditCheckAllowed = value
                Me.SendPropertyChanged("col_IsCreditCheckAllowed")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CustomerType", DbType:="Int NOT NULL")> _
    Public Property col_CustomerType() As Integer
        Get
            Return Me._col_CustomerType
        End Get
        Set
            ' The value 0 lets Oncol_CustomerChanged split col_Customer into first and last names;
            ' any other value turns that off.
            If ((Me._col_CustomerType = value) = False) Then
                Me.SendPropertyChanging
                Me._col_CustomerType = value
                Me.SendPropertyChanged("col_CustomerType")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsReferred", DbType:="Int NOT NULL")> _
    Public Property col_IsReferred() As Integer
        Get
            Return Me._col_IsReferred
        End Get
        Set
            If ((Me._col_IsReferred = value) = False) Then
                Me.SendPropertyChanging
                Me._col_IsReferred = value
                Me.SendPropertyChanged("col_IsReferred")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Anonymized", DbType:="Bit NOT NULL")> _
    Public Property col_Anonymized() As Boolean
        Get
            Return Me._col_Anonymized
        End Get
        Set
            If ((Me._col_Anonymized = value) = False) Then
                Me.SendPropertyChanging
                Me._col_Anonymized = value
                Me.SendPropertyChanged("col_Anonymized")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_OriginID", DbType:="NVarChar(10)")> _
    Public Property col_OriginID() As String
        Get
            Return Me._col_OriginID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_OriginID, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_OriginID = value
                Me.SendPropertyChanged("col_OriginID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CustomerReference", DbType:="NVarChar(100)")> _
    Public Property col_CustomerReference() As String
        Get
            Return Me._col_CustomerReference
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_CustomerReference, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CustomerReference = value
                Me.SendPropertyChanged("col_CustomerReference")
            End If
        End Set
    End Property

#End Region

    ''' Provides the tbl_AccountClientLedgerExport Records
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_AccountClientLedgerExport", Storage:="_tbl_AccountClientLedgerExports", ThisKey:="col_ID", OtherKey:="col_CustomerID")> _
    Public Property tbl_AccountClientLedgerExports() As EntitySet(Of tbl_AccountClientLedgerExport)
        Get
            Return Me._tbl_AccountClientLedgerExports
        End Get
        Set
            ' Assign replaces the collection's contents with the given items, and the attach and
            ' detach callbacks run for each added or removed child. The EntitySet instance itself
            ' is never swapped, in this and every collection setter below.
            Me._tbl_AccountClientLedgerExports.Assign(value)
        End Set
    End Property

    ''' Provides the tbl_AnimalFjoslogg Records
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_AnimalFjoslogg", Storage:="_tbl_AnimalFjosloggs", ThisKey:="col_ID", OtherKey:="col_CustomerID")> _
    Public Property tbl_AnimalFjosloggs() As EntitySet(Of tbl_AnimalFjoslogg)
        Get
            Return Me._tbl_AnimalFjosloggs
        End Get
        Set
            Me._tbl_AnimalFjosloggs.Assign(value)
        End Set
    End Property

    ''' Provides the tbl_Appointment Records
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_Appointment", Storage:="_tbl_Appointments", ThisKey:="col_ID", OtherKey:="col_CustomerID")> _
    Public Property tbl_Appointments() As EntitySet(Of tbl_Appointment)
        Get
            Return Me._tbl_Appointments
        End Get
        Set
            Me._tbl_Appointments.Assign(value)
        End Set
    End Property

    ''' Provides the tbl_CustomerContactLog Records
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_CustomerContactLog", Storage:="_tbl_CustomerContactLogs", ThisKey:="col_ID", OtherKey:="col_CustomerID")> _
    Public Property tbl_CustomerContactLogs() As EntitySet(Of tbl_CustomerContactLog)
        Get
            Return Me._tbl_CustomerContactLogs
        End Get
        Set
            Me._tbl_CustomerContactLogs.Assign(value)
        End Set
    End Property

    ''' Provides the tbl_MailMerge Records
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_MailMerge", Storage:="_tbl_MailMerges", ThisKey:="col_ID", OtherKey:="col_CustomerID")> _
    Public Property tbl_MailMerges() As EntitySet(Of tbl_MailMerge)
        Get
            Return Me._tbl_MailMerges
        End Get
        Set
            Me._tbl_MailMerges.Assign(value)
        End Set
    End Property

    ''' Provides the tbl_MailMergeCustomer2 Records
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_MailMergeCustomer2", Storage:="_tbl_MailMergeCustomer2s", ThisKey:="col_ID", OtherKey:="col_CustomerID")> _
    Public Property tbl_MailMergeCustomer2s() As EntitySet(Of tbl_MailMergeCustomer2)
        Get
            Return Me._tbl_MailMergeCustomer2s
        End Get
        Set
            Me._tbl_MailMergeCustomer2s.Assign(value)
        End Set
    End Property

    ''' Provides the tbl_MyClinicLogin Records
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_MyClinicLogin", Storage:="_tbl_MyClinicLogins", ThisKey:="col_ID", OtherKey:="col_CustomerID")> _
    Public Property tbl_MyClinicLogins() As EntitySet(Of tbl_MyClinicLogin)
        Get
            Return Me._tbl_MyClinicLogins
        End Get
        Set
            Me._tbl_MyClinicLogins.Assign(value)
        End Set
    End Property

    ''' Provides the tbl_Offer Records
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_Offer", Storage:="_tbl_Offers", ThisKey:="col_ID", OtherKey:="col_CustomerID")> _
    Public Property tbl_Offers() As EntitySet(Of tbl_Offer)
        Get
            Return Me._tbl_Offers
        End Get
        Set
            Me._tbl_Offers.Assign(value)
        End Set
    End Property

    ''' Provides the tbl_RTFDocumentMetaData Records
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_RTFDocumentMetaData", Storage:="_tbl_RTFDocumentMetaDatas", ThisKey:="col_ID", OtherKey:="col_CustomerID")> _
    Public Property tbl_RTFDocumentMetaDatas() As EntitySet(Of tbl_RTFDocumentMetaData)
        Get
            Return Me._tbl_RTFDocumentMetaDatas
        End Get
        Set
            Me._tbl_RTFDocumentMetaDatas.Assign(value)
        End Set
    End Property

    ''' Provides the tbl_Sale Records
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_Sale", Storage:="_tbl_Sales", ThisKey:="col_ID", OtherKey:="col_CustomerID")> _
    Public Property tbl_Sales() As EntitySet(Of tbl_Sale)
        Get
            Return Me._tbl_Sales
        End Get
        Set
            Me._tbl_Sales.Assign(value)
        End Set
    End Property

    ''' Provides the tbl_TimeReservation Records
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_TimeReservation", Storage:="_tbl_TimeReservations", ThisKey:="col_ID", OtherKey:="col_CustomerID")> _
    Public Property tbl_TimeReservations() As EntitySet(Of tbl_TimeReservation)
        Get
            Return Me._tbl_TimeReservations
        End Get
        Set
            Me._tbl_TimeReservations.Assign(value)
        End Set
    End Property

    ''' Provides the tbl_ValidationError Records
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_ValidationError", Storage:="_tbl_ValidationErrors", ThisKey:="col_ID", OtherKey:="col_CustomerID")> _
    Public Property tbl_ValidationErrors() As EntitySet(Of tbl_ValidationError)
        Get
            Return Me._tbl_ValidationErrors
        End Get
        Set
            Me._tbl_ValidationErrors.Assign(value)
        End Set
    End Property

    ''' Provides the tbl_Visit Records
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_Visit", Storage:="_tbl_Visits", ThisKey:="col_ID", OtherKey:="col_CustomerID")> _
    Public Property tbl_Visits() As EntitySet(Of tbl_Visit)
        Get
            Return Me._tbl_Visits
        End Get
        Set
            Me._tbl_Visits.Assign(value)
        End Set
    End Property

    ''' Provides the tbl_Animal Records
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_Animal", Storage:="_tbl_Animals", ThisKey:="col_ID", OtherKey:="col_CustomerID")> _
    Public Property tbl_Animals() As EntitySet(Of tbl_Animal)
        Get
            Return Me._tbl_Animals
        End Get
        Set
            Me._tbl_Animals.Assign(value)
        End Set
    End Property

    ''' Provides the tbl_Animal Records
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_Animal1", Storage:="_tbl_Animals1", ThisKey:="col_ID", OtherKey:="col_PaymentByCustomerID")> _
    Public Property tbl_Animals1() As EntitySet(Of tbl_Animal)
        Get
            ' A second relation to animals, joined on the animal's col_PaymentByCustomerID instead
            ' of col_CustomerID. AllowDeletingCustomer checks it as well as tbl_Animals.
            Return Me._tbl_Animals1
        End Get
        Set
            Me._tbl_Animals1.Assign(value)
        End Set
    End Property

    ''' Provides the tbl_InsuranceCompany Record
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_InsuranceCompany", Storage:="_tbl_InsuranceCompany", ThisKey:="col_ID", OtherKey:="col_ID", IsUnique:=True, IsForeignKey:=False)> _
    Public Property tbl_InsuranceCompany() As tbl_InsuranceCompany
        Get
            ' Joined on col_ID at both ends and marked unique, not a foreign key, so at most one
            ' insurance company row shares this customer's key.
            Return Me._tbl_InsuranceCompany.Entity
        End Get
        Set
            Dim previousValue As tbl_InsuranceCompany = Me._tbl_InsuranceCompany.Entity
            ' Also runs when the value is equal but nothing has been loaded or assigned yet, so
            ' the first assignment, even of Nothing, marks the reference as assigned.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_InsuranceCompany.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging
                If (previousValue IsNot Nothing) Then
                    Me._tbl_InsuranceCompany.Entity = Nothing
                    ' The back-reference is cleared on the old company and set on the new one,
                    ' keeping both sides in step. No key column changes, because the relation uses
                    ' the primary keys.
                    previousValue.tbl_Customer = Nothing
                End If
                Me._tbl_InsuranceCompany.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_Customer = Me
                End If
                Me.SendPropertyChanged("tbl_InsuranceCompany")
            End If
        End Set
    End Property

    ''' Provides the tbl_MailMergeCustomerSearch Records
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_MailMergeCustomerSearch", Storage:="_tbl_MailMergeCustomerSearches", ThisKey:="col_ID", OtherKey:="col_CustomerID")> _
    Public Property tbl_MailMergeCustomerSearches() As EntitySet(Of tbl_MailMergeCustomerSearch)
        Get
            Return Me._tbl_MailMergeCustomerSearches
        End Get
        Set
            Me._tbl_MailMergeCustomerSearches.Assign(value)
        End Set
    End Property

    ''' Provides the tbl_Bill Records
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_Bill", Storage:="_tbl_Bills", ThisKey:="col_ID", OtherKey:="col_CustomerID")> _
    Public Property tbl_Bills() As EntitySet(Of tbl_Bill)
        Get
            Return Me._tbl_Bills
        End Get
        Set
            Me._tbl_Bills.Assign(value)
        End Set
    End Property

    ''' Provides the tbl_Referral Records
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_Referral", Storage:="_tbl_Referrals", ThisKey:="col_ID", OtherKey:="col_AddressID")> _
    Public Property tbl_Referrals() As EntitySet(Of tbl_Referral)
        Get
            ' Joined on the referral's col_AddressID, not on a customer id column.
            Return Me._tbl_Referrals
        End Get
        Set
            Me._tbl_Referrals.Assign(value)
        End Set
    End Property

    ''' Provides the tbl_ContactCustomer Records
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_ContactCustomer", Storage:="_tbl_ContactCustomers", ThisKey:="col_ID", OtherKey:="col_CustomerID")> _
    Public Property tbl_ContactCustomers() As EntitySet(Of tbl_ContactCustomer)
        Get
            Return Me._tbl_ContactCustomers
        End Get
        Set
            Me._tbl_ContactCustomers.Assign(value)
        End Set
    End Property

    ''' Provides the tbl_Journal Records
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_Journal", Storage:="_tbl_Journals", ThisKey:="col_ID", OtherKey:="col_ReferralAddressID")> _
    Public Property tbl_Journals() As EntitySet(Of tbl_Journal)
        Get
            ' Joined on the journal's col_ReferralAddressID. AllowDeletingCustomer checks journals
            ' through each animal, not through this collection.
            Return Me._tbl_Journals
        End Get
        Set
            Me._tbl_Journals.Assign(value)
        End Set
    End Property

    ''' Provides the tbl_Lab Records
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_Lab", Storage:="_tbl_Labs", ThisKey:="col_ID", OtherKey:="col_AddressID")> _
    Public Property tbl_Labs() As EntitySet(Of tbl_Lab)
        Get
            ' Joined on the lab's col_AddressID, as tbl_Referrals is.
            Return Me._tbl_Labs
        End Get
        Set
            Me._tbl_Labs.Assign(value)
        End Set
    End Property

    ''' Provides the tbl_CustomerConsentExtendedValidity Records
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_CustomerConsentExtendedValidity", Storage:="_tbl_CustomerConsentExtendedValidities", ThisKey:="col_ID", OtherKey:="col_CustomerID")> _
    Public Property tbl_CustomerConsentExtendedValidities() As EntitySet(Of tbl_CustomerConsentExtendedValidity)
        Get
            Return Me._tbl_CustomerConsentExtendedValidities
        End Get
        Set
            Me._tbl_CustomerConsentExtendedValidities.Assign(value)
        End Set
    End Property

    ''' Provides the tbl_CustomerConsent Records
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_CustomerConsent", Storage:="_tbl_CustomerConsents", ThisKey:="col_ID", OtherKey:="col_CustomerID")> _
    Public Property tbl_CustomerConsents() As EntitySet(Of tbl_CustomerConsent)
        Get
            Return Me._tbl_CustomerConsents
        End Get
        Set
            Me._tbl_CustomerConsents.Assign(value)
        End Set
    End Property

    ''' Provides the tbl_AnimalSpecy Record
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AnimalSpecy_tbl_Customer", Storage:="_tbl_AnimalSpecy", ThisKey:="col_MainSpeciesID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_AnimalSpecy() As tbl_AnimalSpecy
        Get
            Return Me._tbl_AnimalSpecy.Entity
        End Get
        Set
            Dim previousValue As tbl_AnimalSpecy = Me._tbl_AnimalSpecy.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_AnimalSpecy.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging
                ' Foreign-key association setter pattern. It moves this customer from the old
                ' species' tbl_Customers to the new one's and writes col_MainSpeciesID through the
                ' backing field, which skips the column setter and its exception check. Only
                ' "tbl_AnimalSpecy" is announced through PropertyChanged, not the key column.
                ' Assigning Nothing clears the key.
                If (previousValue IsNot Nothing) Then
                    Me._tbl_AnimalSpecy.Entity = Nothing
                    previousValue.tbl_Customers.Remove(Me)
                End If
                Me._tbl_AnimalSpecy.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_Customers.Add(Me)
                    Me._col_MainSpeciesID = value.col_ID
                Else
                    Me._col_MainSpeciesID = Nothing
                End If
                Me.SendPropertyChanged("tbl_AnimalSpecy")
            End If
        End Set
    End Property

    ''' Provides the tbl_CustomerType Record
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_CustomerType_tbl_Customer", Storage:="_tbl_CustomerType", ThisKey:="col_CustomerTypeID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_CustomerType() As tbl_CustomerType
        Get
            Return Me._tbl_CustomerType.Entity
        End Get
        Set
            Dim previousValue As tbl_CustomerType = Me._tbl_CustomerType.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_CustomerType.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging
                If (previousValue IsNot Nothing) Then
                    Me._tbl_CustomerType.Entity = Nothing
                    ' Same pattern as tbl_AnimalSpecy; it keeps col_CustomerTypeID in step.
                    previousValue.tbl_Customers.Remove(Me)
                End If
                Me._tbl_CustomerType.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_Customers.Add(Me)
                    Me._col_CustomerTypeID = value.col_ID
                Else
                    Me._col_CustomerTypeID = Nothing
                End If
                Me.SendPropertyChanged("tbl_CustomerType")
            End If
        End Set
    End Property

    ''' Provides the tbl_User Record
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_User_tbl_Customer", Storage:="_tbl_User", ThisKey:="col_StdUserID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_User() As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_User.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging
                If (previousValue IsNot Nothing) Then
                    Me._tbl_User.Entity = Nothing
                    ' Same pattern; it keeps col_StdUserID in step, which PreferredVeterinarian
                    ' then resolves from DataCache.
                    previousValue.tbl_Customers.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_Customers.Add(Me)
                    Me._col_StdUserID = value.col_ID
                Else
                    Me._col_StdUserID = Nothing
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property

    ''' Provides the tbl_ZipCode Record
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ZipCode_tbl_Customer", Storage:="_tbl_ZipCode", ThisKey:="col_ZipCodeID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_ZipCode() As tbl_ZipCode
        Get
            Return Me._tbl_ZipCode.Entity
        End Get
        Set
            Dim previousValue As tbl_ZipCode = Me._tbl_ZipCode.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_ZipCode.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging
                If (previousValue IsNot Nothing) Then
                    Me._tbl_ZipCode.Entity = Nothing
                    ' Same pattern; it keeps col_ZipCodeID in step with the linked zip row.
                    previousValue.tbl_Customers.Remove(Me)
                End If
                Me._tbl_ZipCode.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_Customers.Add(Me)
                    Me._col_ZipCodeID = value.col_ID
                Else
                    Me._col_ZipCodeID = Nothing
                End If
                Me.SendPropertyChanged("tbl_ZipCode")
            End If
        End Set
    End Property

    ''' Provides the tbl_DrivingRegion Record
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_DrivingRegion_tbl_Customer", Storage:="_tbl_DrivingRegion", ThisKey:="col_DrivingRegionID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_DrivingRegion() As tbl_DrivingRegion
        Get
            Return Me._tbl_DrivingRegion.Entity
        End Get
        Set
            Dim previousValue As tbl_DrivingRegion = Me._tbl_DrivingRegion.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_DrivingRegion.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging
                If (previousValue IsNot Nothing) Then
                    Me._tbl_DrivingRegion.Entity = Nothing
                    ' Same pattern; it keeps col_DrivingRegionID in step.
                    previousValue.tbl_Customers.Remove(Me)
                End If
                Me._tbl_DrivingRegion.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_Customers.Add(Me)
                    Me._col_DrivingRegionID = value.col_ID
                Else
                    Me._col_DrivingRegionID = Nothing
                End If
                Me.SendPropertyChanged("tbl_DrivingRegion")
            End If
        End Set
    End Property

    ''' <summary>
    ''' LINQ to SQL's change tracker subscribes through INotifyPropertyChanging and uses this event
    ''' to copy the original values before the first change.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' Besides outside listeners, this event is handled inside the class by
    ''' tbl_Customer_PropertyChanged.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

#Region "Attachment handlers"
    ''' <summary>
    ''' The EntitySet calls this when an export row is added to tbl_AccountClientLedgerExports. It
    ''' raises PropertyChanging on this customer and points the child at it; the detach twin clears
    ''' that link on removal. Every handler in this region follows this pattern.
    ''' </summary>
    Private Sub attach_tbl_AccountClientLedgerExports(ByVal entity As tbl_AccountClientLedgerExport)
        Me.SendPropertyChanging
        entity.tbl_Customer = Me
    End Sub

    Private Sub detach_tbl_AccountClientLedgerExports(ByVal entity As tbl_AccountClientLedgerExport)
        Me.SendPropertyChanging
        entity.tbl_Customer = Nothing
    End Sub

    Private Sub attach_tbl_AnimalFjosloggs(ByVal entity As tbl_AnimalFjoslogg)
        Me.SendPropertyChanging
        entity.tbl_Customer = Me
    End Sub

    Private Sub detach_tbl_AnimalFjosloggs(ByVal entity As tbl_AnimalFjoslogg)
        Me.SendPropertyChanging
        entity.tbl_Customer = Nothing
    End Sub

    Private Sub attach_tbl_Appointments(ByVal entity As tbl_Appointment)
        Me.SendPropertyChanging
        entity.tbl_Customer = Me
    End Sub

    Private Sub detach_tbl_Appointments(ByVal entity As tbl_Appointment)
        Me.SendPropertyChanging
        entity.tbl_Customer = Nothing
    End Sub

    Private Sub attach_tbl_CustomerContactLogs(ByVal entity As tbl_CustomerContactLog)
        Me.SendPropertyChanging
        entity.tbl_Customer = Me
    End Sub

    Private Sub detach_tbl_CustomerContactLogs(ByVal entity As tbl_CustomerContactLog)
        Me.SendPropertyChanging
        entity.tbl_Customer = Nothing
    End Sub

    Private Sub attach_tbl_MailMerges(ByVal entity As tbl_MailMerge)
        Me.SendPropertyChanging
        entity.tbl_Customer = Me
    End Sub

    Private Sub detach_tbl_MailMerges(ByVal entity As tbl_MailMerge)
        Me.SendPropertyChanging
        entity.tbl_Customer = Nothing
    End Sub

    Private Sub attach_tbl_MailMergeCustomer2s(ByVal entity As tbl_MailMergeCustomer2)
        Me.SendPropertyChanging
        entity.tbl_Customer = Me
    End Sub

    Private Sub detach_tbl_MailMergeCustomer2s(ByVal entity As tbl_MailMergeCustomer2)
        Me.SendPropertyChanging
        entity.tbl_Customer = Nothing
    End Sub

    Private Sub attach_tbl_MyClinicLogins(ByVal entity As tbl_MyClinicLogin)
        Me.SendPropertyChanging
        entity.tbl_Customer = Me
    End Sub

    Private Sub detach_tbl_MyClinicLogins(ByVal entity As tbl_MyClinicLogin)
        Me.SendPropertyChanging
        entity.tbl_Customer = Nothing
    End Sub

    Private Sub attach_tbl_Offers(ByVal entity As tbl_Offer)
        Me.SendPropertyChanging
        entity.tbl_Customer = Me
    End Sub

    Private Sub detach_tbl_Offers(ByVal entity As tbl_Offer)
        Me.SendPropertyChanging
        entity.tbl_Customer = Nothing
    End Sub

    Private Sub attach_tbl_RTFDocumentMetaDatas(ByVal entity As tbl_RTFDocumentMetaData)
        Me.SendPropertyChanging
        entity.tbl_Customer = Me
    End Sub

    Private Sub detach_tbl_RTFDocumentMetaDatas(ByVal entity As tbl_RTFDocumentMetaData)
        Me.SendPropertyChanging
        entity.tbl_Customer = Nothing
    End Sub

    Private Sub attach_tbl_Sales(ByVal entity As tbl_Sale)
        Me.SendPropertyChanging
        entity.tbl_Customer = Me
    End Sub

    Private Sub detach_tbl_Sales(ByVal entity As tbl_Sale)
        Me.SendPropertyChanging
        entity.tbl_Customer = Nothing
    End Sub

    Private Sub attach_tbl_TimeReservations(ByVal entity As tbl_TimeReservation)
        Me.SendPropertyChanging
        entity.tbl_Customer = Me
    End Sub

    Private Sub detach_tbl_TimeReservations(ByVal entity As tbl_TimeReservation)
        Me.SendPropertyChanging
        entity.tbl_Customer = Nothing
    End Sub

    Private Sub attach_tbl_ValidationErrors(ByVal entity As tbl_ValidationError)
        Me.SendPropertyChanging
        entity.tbl_Customer = Me
    End Sub

    Private Sub detach_tbl_ValidationErrors(ByVal entity As tbl_ValidationError)
        Me.SendPropertyChanging
        entity.tbl_Customer = Nothing
    End Sub

    Private Sub attach_tbl_Visits(ByVal entity As tbl_Visit)
        Me.SendPropertyChanging
        entity.tbl_Customer = Me
    End Sub

    Private Sub detach_tbl_Visits(ByVal entity As tbl_Visit)
        Me.SendPropertyChanging
        entity.tbl_Customer = Nothing
    End Sub

    Private Sub attach_tbl_Animals(ByVal entity As tbl_Animal)
        Me.SendPropertyChanging
        entity.tbl_Customer = Me
    End Sub

    Private Sub detach_tbl_Animals(ByVal entity As tbl_Animal)
        Me.SendPropertyChanging
        entity.tbl_Customer = Nothing
    End Sub

    ''' <summary>
    ''' Sets tbl_Customer1, the animal's second customer reference, which matches the
    ''' col_PaymentByCustomerID association. Using tbl_Customer here would change the animal's
    ''' col_CustomerID link instead.
    ''' </summary>
    Private Sub attach_tbl_Animals1(ByVal entity As tbl_Animal)
        Me.SendPropertyChanging
        entity.tbl_Customer1 = Me
    End Sub

    Private Sub detach_tbl_Animals1(ByVal entity As tbl_Animal)
        Me.SendPropertyChanging
        entity.tbl_Customer1 = Nothing
    End Sub

    Private Sub attach_tbl_MailMergeCustomerSearches(ByVal entity As tbl_MailMergeCustomerSearch)
        Me.SendPropertyChanging
        entity.tbl_Customer = Me
    End Sub

    Private Sub detach_tbl_MailMergeCustomerSearches(ByVal entity As tbl_MailMergeCustomerSearch)
        Me.SendPropertyChanging
        entity.tbl_Customer = Nothing
    End Sub

    Private Sub attach_tbl_Bills(ByVal entity As tbl_Bill)
        Me.SendPropertyChanging
        entity.tbl_Customer = Me
    End Sub

    Private Sub detach_tbl_Bills(ByVal entity As tbl_Bill)
        Me.SendPropertyChanging
        entity.tbl_Customer = Nothing
    End Sub

    Private Sub attach_tbl_Referrals(ByVal entity As tbl_Referral)
        Me.SendPropertyChanging
        entity.tbl_Customer = Me
    End Sub

    Private Sub detach_tbl_Referrals(ByVal entity As tbl_Referral)
        Me.SendPropertyChanging
        entity.tbl_Customer = Nothing
    End Sub

    ''' <summary>
    ''' Contact rows attached here are the ones that HasErrors, the phone and mail properties and
    ''' GetAllEmailAddresses read.
    ''' </summary>
    Private Sub attach_tbl_ContactCustomers(ByVal entity As tbl_ContactCustomer)
        Me.SendPropertyChanging
        entity.tbl_Customer = Me
    End Sub

    Private Sub detach_tbl_ContactCustomers(ByVal entity As tbl_ContactCustomer)
        Me.SendPropertyChanging
        entity.tbl_Customer = Nothing
    End Sub

    Private Sub attach_tbl_Journals(ByVal entity As tbl_Journal)
        Me.SendPropertyChanging
        entity.tbl_Customer = Me
    End Sub

    Private Sub detach_tbl_Journals(ByVal entity As tbl_Journal)
        Me.SendPropertyChanging
        entity.tbl_Customer = Nothing
    End Sub

    Private Sub attach_tbl_Labs(ByVal entity As tbl_Lab)
        Me.SendPropertyChanging
        entity.tbl_Customer = Me
    End Sub

    Private Sub detach_tbl_Labs(ByVal entity As tbl_Lab)
        Me.SendPropertyChanging
        entity.tbl_Customer = Nothing
    End Sub

    Private Sub attach_tbl_CustomerConsentExtendedValidities(ByVal entity As tbl_CustomerConsentExtendedValidity)
        Me.SendPropertyChanging
        entity.tbl_Customer = Me
    End Sub

    Private Sub detach_tbl_CustomerConsentExtendedValidities(ByVal entity As tbl_CustomerConsentExtendedValidity)
        Me.SendPropertyChanging
        entity.tbl_Customer = Nothing
    End Sub

    Private Sub attach_tbl_CustomerConsents(ByVal entity As tbl_CustomerConsent)
        Me.SendPropertyChanging
        entity.tbl_Customer = Me
    End Sub

    Private Sub detach_tbl_CustomerConsents(ByVal entity As tbl_CustomerConsent)
        Me.SendPropertyChanging
        entity.tbl_Customer = Nothing
    End Sub
#End Region

    ''' <summary>
    ''' Raises the shared empty-named args. It is called before every field change and from every
    ''' attach and detach handler.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    ''' <summary>
    ''' Creates new args on each call, carrying the property name that tbl_Customer_PropertyChanged
    ''' passes to the field checks.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
End Class
