' Maps one row of dbo.tbl_Bill for LINQ to SQL and adds read-only business views over it. The
' column and association properties in the designer region hold the stored data. They raise
' PropertyChanging before and PropertyChanged after each real change, which lets the data context
' track edits. The computed properties above the region read those columns and the loaded
' tbl_BillSubs rows to build display numbers, a document kind and its sort rank, payment and
' receivable totals, and grouped line items. Both ends of each association stay consistent: the
' EntitySets call the attach and detach handlers at the bottom, which set each child's back
' reference to this bill.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.ComponentModel
Imports System.Linq
Imports System.Collections.Generic
Imports TorriTix.Common.Resources

''' <summary>
''' A bill can point at another bill through col_RefBillID (exposed as RefBill) and can be pointed
''' at by other bills (tbl_Bills), so the type refers to itself in both directions of one
''' association.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_Bill")> _
Public Class tbl_Bill
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private m_BillItems As List(Of BillItem)
    Private m_UncreditedBillItems As List(Of BillItem)
    Private m_BillPaymentItems As List(Of BillItem)

    Private _col_ID As Integer
    Private _col_AccountClientID As Integer
    Private _col_CustomerID As Integer
    Private _col_ReceiptWrittenFromDepartmentID As System.Nullable(Of Integer)
    Private _col_UserID As System.Nullable(Of Integer)
    Private _col_AccountingDate As System.Nullable(Of Date)
    Private _col_BillNo As System.Nullable(Of Integer)
    Private _col_BillPrefix As String
    Private _col_BillStatusEnumID As Integer
    Private _col_BillYear As System.Nullable(Of Integer)
    Private _col_CreatedDate As Date
    Private _col_CustomerNote As String
    Private _col_InvoiceDiscardedReason As String
    Private _col_InvoiceDueDate As System.Nullable(Of Date)
    Private _col_InvoiceInfo As String
    Private _col_InvoiceKID As String
    Private _col_InvoiceNo As System.Nullable(Of Integer)
    Private _col_InvoicePrefix As String
    Private _col_InvoiceRunningNumber As System.Nullable(Of Integer)
    Private _col_InvoiceToBankAccountNo As String
    Private _col_InvoiceYear As System.Nullable(Of Integer)
    Private _col_IsPrinted As Integer
    Private _col_Note As String
    Private _col_PayMethodEnumID As System.Nullable(Of Integer)
    Private _col_AmountUnpaid As Decimal
    Private _col_IsInsuranceBill As System.Nullable(Of Integer)
    Private _col_RefBillID As System.Nullable(Of Integer)
    Private _col_AmountExclTax As System.Nullable(Of Decimal)
    Private _col_AmountInclTax As System.Nullable(Of Decimal)
    ''' <summary>
    ''' Other bills whose col_RefBillID equals this bill's col_ID; this is the reverse side of
    ''' _tbl_Bill under the same association name.
    ''' </summary>
    Private _tbl_Bills As EntitySet(Of tbl_Bill)
    Private _tbl_BillPrint As EntityRef(Of tbl_BillPrint)
    Private _tbl_BillReminders As EntitySet(Of tbl_BillReminder)
    Private _tbl_BillSubs As EntitySet(Of tbl_BillSub)
    Private _tbl_IfInjuries As EntitySet(Of tbl_IfInjury)
    Private _tbl_InsuranceClaimCertificateExporteds As EntitySet(Of tbl_InsuranceClaimCertificateExported)
    Private _tbl_InventoryMovements As EntitySet(Of tbl_InventoryMovement)
    Private _tbl_AccountClient As EntityRef(Of tbl_AccountClient)
    ''' <summary>
    ''' The bill that this bill's col_RefBillID points to, exposed as RefBill rather than under the
    ''' field's own name.
    ''' </summary>
    Private _tbl_Bill As EntityRef(Of tbl_Bill)
    Private _tbl_Customer As EntityRef(Of tbl_Customer)
    Private _tbl_Department As EntityRef(Of tbl_Department)

    ''' <summary>
    ''' Returns the database identity key, which stays 0 until the row is inserted and AutoSync
    ''' copies the generated value back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Prefers the accounting date and falls back to the creation date, which the mapping
    ''' guarantees is present, so the result is never empty.
    ''' </summary>
    Public ReadOnly Property DocumentDate() As Date
        Get
            If col_AccountingDate IsNot Nothing Then
                Return col_AccountingDate
            Else
                Return col_CreatedDate
            End If
        End Get
    End Property

    ''' <summary>
    ''' A bill that has a positive invoice number is shown by its invoice number; every other bill
    ''' is shown by its bill number.
    ''' </summary>
    Public ReadOnly Property DocumentNumber() As String
        Get
            If String.IsNullOrEmpty(InvoiceNumber) Then
                Return BillNumber
            Else
                Return InvoiceNumber
            End If
        End Get
    End Property

    ''' <summary>
    ''' Joins the upper-cased prefix, year and number with dashes; for example, prefix "ab", year 99
    ''' and number 42 give "AB-99-42". A Nothing year or number turns into an empty segment, while a
    ''' Nothing prefix would throw. The mapping marks the prefix as NOT NULL.
    ''' </summary>
    Public ReadOnly Property BillNumber() As String
        Get
            Return col_BillPrefix.ToUpper & "-" & col_BillYear.ToString & "-" & col_BillNo.ToString
        End Get
    End Property

    ''' <summary>
    ''' Returns a number only when col_InvoiceNo has a value greater than 0. Otherwise it returns an
    ''' empty string, which DocumentNumber and DateAndNumber test for to fall back to the bill
    ''' number.
    ''' </summary>
    Public ReadOnly Property InvoiceNumber() As String
        Get
            If col_InvoiceNo IsNot Nothing Then
                If col_InvoiceNo > 0 Then
                    Return col_InvoicePrefix.ToUpper & "-" & col_InvoiceYear.ToString & "-" & col_InvoiceNo.ToString
                End If
            End If
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Is false as soon as any loaded sub-row has col_DebitCreditEnumID 2 together with an account
    ''' key other than 96. A bill with no sub-rows therefore counts as sale items only. Reading
    ''' tbl_BillSubs loads the rows from the database if they have not been loaded yet.
    ''' </summary>
    Public ReadOnly Property IsSaleItemsOnly() As Boolean
        Get
            If tbl_BillSubs.Any(Function(bs As tbl_BillSub) bs.col_DebitCreditEnumID = 2 AndAlso bs.col_AccountKeyEnumID <> 96) Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    ''' <summary>
    ''' Always uses col_CreatedDate, unlike DocumentDate, and formats it in the current culture's
    ''' short date. Two spaces separate the date from the invoice number, or from the bill number
    ''' when there is no positive invoice number.
    ''' </summary>
    Public ReadOnly Property DateAndNumber() As String
        Get
            If String.IsNullOrEmpty(InvoiceNumber) Then
                Return Me.col_CreatedDate.ToShortDateString & "  " & BillNumber
            Else
                Return Me.col_CreatedDate.ToShortDateString & "  " & InvoiceNumber
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns 0 whenever col_AmountInclTax is Nothing, even if cash rows exist. Otherwise it sums
    ''' the sub-rows whose account key is in AccountGroups.CashAccounts: it adds the amount when
    ''' col_DebitCreditEnumID is 1 and subtracts it for any other value. For example, cash rows of
    ''' 500 (value 1) and 100 (value 2) give 400.
    ''' </summary>
    Public ReadOnly Property AmountPaid() As Decimal
        Get
            If col_AmountInclTax IsNot Nothing Then
                Dim _amount As Decimal = 0

                For Each _billsub As tbl_BillSub In tbl_BillSubs
                    If AccountGroups.CashAccounts.Contains(_billsub.col_AccountKeyEnumID) Then
                        If _billsub.col_DebitCreditEnumID = 1 Then
                            _amount += _billsub.col_Amount
                        Else
                            _amount -= _billsub.col_Amount
                        End If
                    End If
                Next

                Return _amount
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Works like AmountPaid but only counts sub-rows with account key 18. Rows with
    ''' col_DebitCreditEnumID 1 add to the total, and every other value subtracts from it. It also
    ''' yields 0 when col_AmountInclTax is Nothing.
    ''' </summary>
    Public ReadOnly Property GetCustomerReceivablesAmount() As Decimal
        Get
            If col_AmountInclTax IsNot Nothing Then
                Dim _amount As Decimal = 0

                For Each _billSub As tbl_BillSub In tbl_BillSubs
                    If _billSub.col_AccountKeyEnumID = 18 Then
                        If _billSub.col_DebitCreditEnumID = 1 Then
                            _amount += _billSub.col_Amount
                        Else
                            _amount -= _billSub.col_Amount
                        End If
                    End If
                Next
                Return _amount
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Describes the related bill in one of two directions: the bill this one points to (RefBill)
    ''' or, if there is none, a bill that points to this one. An empty string means neither exists.
    ''' </summary>
    Public ReadOnly Property BillReference() As String
        Get
            If RefBill Is Nothing Then
                ' With no RefBill, the first bill in tbl_Bills, as the set enumerates, is used,
                ' and no label is added.
                If Me.tbl_Bills.Count > 0 Then
                    Return StringsRes.RelatedBill & ": " & Me.tbl_Bills.First.BillNumber
                End If
            Else
                With RefBill
                    ' The insurance and credit note labels depend on RefBill's own fields, not
                    ' this bill's. An insurance flag of exactly 1 decides the result here. The
                    ' "(Insurance)" label is added only when RefBill's customer has an insurance
                    ' company. The code reads that customer without a null check.
                    If .col_IsInsuranceBill IsNot Nothing Then
                        If .col_IsInsuranceBill = 1 Then
                            If .tbl_Customer.tbl_InsuranceCompany IsNot Nothing Then
                                Return StringsRes.RelatedBill & " (" & GlossaryRes.Insurance & "): " & .BillNumber
                            Else
                                Return StringsRes.RelatedBill & ": " & .BillNumber
                            End If
                        End If
                    End If
                    ' This is reached only when RefBill's insurance flag is not 1. If RefBill
                    ' itself points to another bill and its flag is Nothing or 0, RefBill is
                    ' labelled as a credit note. Any other flag value, such as -1, gets the plain
                    ' label.
                    If .col_RefBillID IsNot Nothing Then
                        If .col_IsInsuranceBill Is Nothing Then
                            Return StringsRes.RelatedBill & " (" & GlossaryRes.CreditNote & "): " & .BillNumber
                        ElseIf .col_IsInsuranceBill.Value = 0 Then
                            Return StringsRes.RelatedBill & " (" & GlossaryRes.CreditNote & "): " & .BillNumber
                        End If
                    End If
                    Return StringsRes.RelatedBill & ": " & .BillNumber
                End With
            End If
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Follows the same order as BillReference: RefBill's ID, then the first bill in tbl_Bills,
    ''' then 0 when neither exists. The ID and the text therefore always describe the same bill.
    ''' </summary>
    Public ReadOnly Property BillReferenceID() As Integer
        Get
            If RefBill Is Nothing Then
                If Me.tbl_Bills.Count > 0 Then
                    Return Me.tbl_Bills.First.col_ID
                End If
            Else
                With RefBill
                    Return .col_ID
                End With
            End If
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' The checks run in a fixed order and the first match wins. A prefix starting with "O" gives
    ''' Order and one starting with "T" gives Offer; the comparison is case-sensitive. An invoice
    ''' number with an ex-tax amount above 0 gives Invoice. Otherwise an insurance flag of 1 or -1
    ''' gives Insurance, a set col_RefBillID gives CreditNote, and anything else gives CashSales.
    ''' BillOrder repeats these branches, so the two must change together.
    ''' </summary>
    Public ReadOnly Property BillType() As String
        Get
            If Me.col_BillPrefix.StartsWith("O") Then
                Return TorriTix.Common.Resources.GlossaryRes.Order.ToUpper
            ElseIf col_BillPrefix.StartsWith("T") Then
                Return TorriTix.Common.Resources.GlossaryRes.Offer.ToUpper
            ElseIf col_InvoiceNo IsNot Nothing Then
                If col_AmountExclTax IsNot Nothing Then
                    If col_AmountExclTax > 0 Then
                        Return TorriTix.Common.Resources.GlossaryRes.Invoice.ToUpper
                    End If
                End If
            End If
            If col_IsInsuranceBill IsNot Nothing Then
                If Math.Abs(col_IsInsuranceBill.Value) = 1 Then
                    Return TorriTix.Common.Resources.GlossaryRes.Insurance.ToUpper
                End If
            End If
            If col_RefBillID IsNot Nothing Then
                Return TorriTix.Common.Resources.GlossaryRes.CreditNote.ToUpper
            End If
            Return TorriTix.Common.Resources.GlossaryRes.CashSales.ToUpper
        End Get
    End Property

    ''' <summary>
    ''' Builds a key that sorts as text. The prefix is kept in its stored case and the number is
    ''' zero-padded to 7 digits, so prefix "ab", year 99 and number 42 give "ab990000042". The code
    ''' reads col_BillYear.Value, which throws if the year is missing while the number is set.
    ''' </summary>
    Public ReadOnly Property OrderedBillNumber() As String
        Get
            If col_BillNo IsNot Nothing Then
                Return col_BillPrefix & col_BillYear.Value.ToString & col_BillNo.Value.ToString.PadLeft(7, "0"c)
            End If
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Unlike InvoiceNumber, this only checks that col_InvoiceNo has a value. A stored 0 therefore
    ''' still produces a key such as "f990000000". It needs col_InvoiceYear whenever the number is
    ''' set.
    ''' </summary>
    Public ReadOnly Property OrderedInvoiceNumber() As String
        Get
            If col_InvoiceNo IsNot Nothing Then
                Return col_InvoicePrefix & col_InvoiceYear.Value.ToString & col_InvoiceNo.Value.ToString.PadLeft(7, "0"c)
            End If
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Chooses the invoice key whenever col_InvoiceNo has any value, including 0. Otherwise it uses
    ''' the bill key, which requires col_BillYear and col_BillNo to have values, because .Value
    ''' throws on Nothing.
    ''' </summary>
    Public ReadOnly Property OrderedDocumentNumber() As String
        Get
            If col_InvoiceNo IsNot Nothing Then
                Return col_InvoicePrefix & col_InvoiceYear.Value.ToString & col_InvoiceNo.Value.ToString.PadLeft(7, "0"c)
            Else
                Return col_BillPrefix & col_BillYear.Value.ToString & col_BillNo.Value.ToString.PadLeft(7, "0"c)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Gives a sort rank that matches BillType branch for branch: Order 1, Offer 2, cash sales 3,
    ''' Invoice 4, Insurance 5, credit note 6. Cash sales falls back to 3, which places it between
    ''' offers and invoices.
    ''' </summary>
    Public ReadOnly Property BillOrder() As Integer
        Get
            If Me.col_BillPrefix.StartsWith("O") Then
                Return 1
            ElseIf col_BillPrefix.StartsWith("T") Then
                Return 2
            ElseIf col_InvoiceNo IsNot Nothing Then
                If col_AmountExclTax IsNot Nothing Then
                    If col_AmountExclTax > 0 Then
                        Return 4
                    End If
                End If
            End If
            If col_IsInsuranceBill IsNot Nothing Then
                If Math.Abs(col_IsInsuranceBill.Value) = 1 Then
                    Return 5
                End If
            End If
            If col_RefBillID IsNot Nothing Then
                Return 6
            End If
            Return 3
        End Get
    End Property

    ''' <summary>
    ''' Builds a new list from the loaded sub-rows on every read. Rows that belong to the same price
    ''' group and sit next to each other become one BillItem. The setter only stores the given list
    ''' in a field, so what is set is never read back from this getter.
    ''' </summary>
    Public Property BillItems() As List(Of BillItem)
        Get
            Dim result As New List(Of BillItem)
            Dim _groupId As Integer = 0
            ' Leaves out payment-account rows and rows that have account key 454 together with
            ' col_DebitCreditEnumID 1, then sorts the rest by col_ID. Grouping below depends on
            ' this order, because only rows that are adjacent in ID order can merge.
            For Each bs As tbl_BillSub In tbl_BillSubs.Where(Function(b) Not AccountGroups.PaymentAccounts.Contains(b.col_AccountKeyEnumID) And Not (b.col_AccountKeyEnumID = 454 And b.col_DebitCreditEnumID = 1)).OrderBy(Function(b) b.col_ID)
                Dim amountIncVAT As Decimal = bs.AmountIncludingVAT
                Dim amountExludingVAT As Decimal = bs.col_Amount
                ' Rows with col_DebitCreditEnumID 1 are negated, so they reduce the line totals;
                ' rows with any other value keep their stored sign.
                If bs.col_DebitCreditEnumID = 1 Then
                    amountIncVAT = amountIncVAT * -1
                    amountExludingVAT = amountExludingVAT * -1
                End If
                ' A row merges into the previous item only when its non-zero
                ' col_PriceRunningNumber equals that of the row just before it. _groupId starts at
                ' 0, so the first row always starts a new item, and result.Last is never read on
                ' an empty list. Rows whose number is Nothing or 0 always start their own item.
                If bs.col_PriceRunningNumber.GetValueOrDefault(0) <> 0 AndAlso _groupId = bs.col_PriceRunningNumber.GetValueOrDefault(0) Then
                    ' Merging adds this row's amounts to the item and adds its VAT share to VAT.
                    ' For example, rows 10 (including VAT 125, excluding VAT 100) and 11 (25 and
                    ' 20) with price number 3 give one item worth 150 and 120, and row 11 adds 5
                    ' to VAT.
                    result.Last.AmountIncludingVAT += amountIncVAT
                    result.Last.AmountExcludingVAT += amountExludingVAT
                    result.Last.VAT += (amountIncVAT - amountExludingVAT)
                Else
                    result.Add(New BillItem(bs.col_RDate, bs.col_Text, bs.col_Number.GetValueOrDefault(0), amountIncVAT, amountExludingVAT, amountIncVAT, bs.col_Number.GetValueOrDefault(0), String.Empty))
                End If
                ' Records which sub-rows make up the item as a semicolon-separated list of IDs,
                ' such as "10;11", so the item can be traced back to its source rows.
                If String.IsNullOrEmpty(result.Last.BillSubIds) Then
                    result.Last.BillSubIds &= bs.col_ID.ToString
                Else
                    result.Last.BillSubIds &= ";" & bs.col_ID.ToString
                End If
                ' Only a positive discount is copied. If several merged rows carry one, the last
                ' row in ID order decides the value.
                If bs.col_DiscountPercent IsNot Nothing AndAlso bs.col_DiscountPercent > 0 Then
                    result.Last.DiscountPercent = bs.col_DiscountPercent.Value
                End If
                ' Each source row, merged or not, also adds its own account line with signed
                ' amounts, so the item keeps a per-account breakdown.
                result.Last.BillItemAccounts.Add(New BillItemAccount(bs.col_ID, bs.col_AccountNo, bs.col_AccountName, amountExludingVAT, amountIncVAT))
                ' Remembering the current row's group after each row is what makes the adjacency
                ' test above work. A different group in between resets the comparison.
                _groupId = bs.col_PriceRunningNumber.GetValueOrDefault(0)
            Next
            Return result
        End Get
        Set(ByVal value As List(Of BillItem))
            m_BillItems = value
        End Set
    End Property

    Public WriteOnly Property UncreditedBillItems() As List(Of BillItem)
        Set(ByVal value As List(Of BillItem))
            m_BillItems = value
        End Set
    End Property

    Public WriteOnly Property BillPaymentItems() As List(Of BillItem)
        Set(ByVal value As List(Of BillItem))
            m_BillPaymentItems = value
        End Set
    End Property

#Region "Designer created code by LinqToSql Designer"
    ''' <summary>
    ''' A single shared instance, with an empty property name, is passed with every PropertyChanging
    ''' event, so no new arguments object is allocated per change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Every association starts out empty and not loaded. Each EntitySet is given its attach and
    ''' detach handlers, so adding a child to one of these collections sets the child's reference
    ''' back to this bill.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me._tbl_Bills = New EntitySet(Of tbl_Bill)(AddressOf Me.attach_tbl_Bills, AddressOf Me.detach_tbl_Bills)
        Me._tbl_BillPrint = New EntityRef(Of tbl_BillPrint)()
        Me._tbl_BillReminders = New EntitySet(Of tbl_BillReminder)(AddressOf Me.attach_tbl_BillReminders, AddressOf Me.detach_tbl_BillReminders)
        Me._tbl_BillSubs = New EntitySet(Of tbl_BillSub)(AddressOf Me.attach_tbl_BillSubs, AddressOf Me.detach_tbl_BillSubs)
        Me._tbl_IfInjuries = New EntitySet(Of tbl_IfInjury)(AddressOf Me.attach_tbl_IfInjuries, AddressOf Me.detach_tbl_IfInjuries)
        Me._tbl_InsuranceClaimCertificateExporteds = New EntitySet(Of tbl_InsuranceClaimCertificateExported)(AddressOf Me.attach_tbl_InsuranceClaimCertificateExporteds, AddressOf Me.detach_tbl_InsuranceClaimCertificateExporteds)
        Me._tbl_InventoryMovements = New EntitySet(Of tbl_InventoryMovement)(AddressOf Me.attach_tbl_InventoryMovements, AddressOf Me.detach_tbl_InventoryMovements)
        Me._tbl_AccountClient = New EntityRef(Of tbl_AccountClient)()
        Me._tbl_Bill = New EntityRef(Of tbl_Bill)()
        Me._tbl_Customer = New EntityRef(Of tbl_Customer)()
        Me._tbl_Department = New EntityRef(Of tbl_Department)()
    End Sub

    ''' <summary>
    ''' The database generates the key (IDENTITY), and AutoSync.OnInsert copies the new value into
    ''' this property after the insert.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' Events are raised only when the value really changes. The changing event comes
            ' before the field is written so the change tracker can record the old state first.
            If ((Me._col_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Foreign key to tbl_AccountClient; it has to agree with the tbl_AccountClient association
    ''' property.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountClientID", DbType:="Int NOT NULL")>  _
    Public Property col_AccountClientID() As Integer
        Get
            Return Me._col_AccountClientID
        End Get
        Set
            If ((Me._col_AccountClientID = value)  _
                        = false) Then
                ' Once the related entity has been loaded or assigned, the raw key can no longer
                ' be edited and the setter throws. The association property must be used instead,
                ' because it writes this field directly.
                If Me._tbl_AccountClient.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AccountClientID = value
                Me.SendPropertyChanged("col_AccountClientID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Foreign key to tbl_Customer, with the same lock as above once the tbl_Customer association
    ''' holds a value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CustomerID", DbType:="Int NOT NULL")>  _
    Public Property col_CustomerID() As Integer
        Get
            Return Me._col_CustomerID
        End Get
        Set
            If ((Me._col_CustomerID = value)  _
                        = false) Then
                If Me._tbl_Customer.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_CustomerID = value
                Me.SendPropertyChanged("col_CustomerID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable foreign key to tbl_Department, guarded in the same way by the tbl_Department
    ''' association.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReceiptWrittenFromDepartmentID", DbType:="Int")>  _
    Public Property col_ReceiptWrittenFromDepartmentID() As System.Nullable(Of Integer)
        Get
            Return Me._col_ReceiptWrittenFromDepartmentID
        End Get
        Set
            ' Nullable(Of T).Equals treats two Nothing values as equal, so setting Nothing over
            ' Nothing raises no events.
            If (Me._col_ReceiptWrittenFromDepartmentID.Equals(value) = false) Then
                If Me._tbl_Department.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ReceiptWrittenFromDepartmentID = value
                Me.SendPropertyChanged("col_ReceiptWrittenFromDepartmentID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            If (Me._col_UserID.Equals(value) = false) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountingDate", DbType:="DateTime")>  _
    Public Property col_AccountingDate() As System.Nullable(Of Date)
        Get
            Return Me._col_AccountingDate
        End Get
        Set
            If (Me._col_AccountingDate.Equals(value) = false) Then
                Me.SendPropertyChanging()
                Me._col_AccountingDate = value
                Me.SendPropertyChanged("col_AccountingDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BillNo", DbType:="Int")>  _
    Public Property col_BillNo() As System.Nullable(Of Integer)
        Get
            Return Me._col_BillNo
        End Get
        Set
            If (Me._col_BillNo.Equals(value) = false) Then
                Me.SendPropertyChanging()
                Me._col_BillNo = value
                Me.SendPropertyChanged("col_BillNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The mapping forbids Nothing here, and BillNumber, BillType and BillOrder call string methods
    ''' on this value without a null check.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BillPrefix", DbType:="NVarChar(10) NOT NULL", CanBeNull:=false)>  _
    Public Property col_BillPrefix() As String
        Get
            Return Me._col_BillPrefix
        End Get
        Set
            If (String.Equals(Me._col_BillPrefix, value) = false) Then
                Me.SendPropertyChanging()
                Me._col_BillPrefix = value
                Me.SendPropertyChanged("col_BillPrefix")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BillStatusEnumID", DbType:="Int NOT NULL")>  _
    Public Property col_BillStatusEnumID() As Integer
        Get
            Return Me._col_BillStatusEnumID
        End Get
        Set
            If ((Me._col_BillStatusEnumID = value)  _
                        = false) Then
                Me.SendPropertyChanging()
                Me._col_BillStatusEnumID = value
                Me.SendPropertyChanged("col_BillStatusEnumID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BillYear", DbType:="Int")>  _
    Public Property col_BillYear() As System.Nullable(Of Integer)
        Get
            Return Me._col_BillYear
        End Get
        Set
            If (Me._col_BillYear.Equals(value) = false) Then
                Me.SendPropertyChanging()
                Me._col_BillYear = value
                Me.SendPropertyChanged("col_BillYear")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CreatedDate", DbType:="DateTime NOT NULL")>  _
    Public Property col_CreatedDate() As Date
        Get
            Return Me._col_CreatedDate
        End Get
        Set
            If ((Me._col_CreatedDate = value)  _
                        = false) Then
                Me.SendPropertyChanging()
                Me._col_CreatedDate = value
                Me.SendPropertyChanged("col_CreatedDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CustomerNote", DbType:="NVarChar(MAX)")>  _
    Public Property col_CustomerNote() As String
        Get
            Return Me._col_CustomerNote
        End Get
        Set
            If (String.Equals(Me._col_CustomerNote, value) = false) Then
                Me.SendPropertyChanging()
                Me._col_CustomerNote = value
                Me.SendPropertyChanged("col_CustomerNote")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InvoiceDiscardedReason", DbType:="NVarChar(MAX)")>  _
    Public Property col_InvoiceDiscardedReason() As String
        Get
            Return Me._col_InvoiceDiscardedReason
        End Get
        Set
            If (String.Equals(Me._col_InvoiceDiscardedReason, value) = false) Then
                Me.SendPropertyChanging()
                Me._col_InvoiceDiscardedReason = value
                Me.SendPropertyChanged("col_InvoiceDiscardedReason")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InvoiceDueDate", DbType:="DateTime")>  _
    Public Property col_InvoiceDueDate() As System.Nullable(Of Date)
        Get
            Return Me._col_InvoiceDueDate
        End Get
        Set
            If (Me._col_InvoiceDueDate.Equals(value) = false) Then
                Me.SendPropertyChanging()
                Me._col_InvoiceDueDate = value
                Me.SendPropertyChanged("col_InvoiceDueDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InvoiceInfo", DbType:="NVarChar(MAX)")>  _
    Public Property col_InvoiceInfo() As String
        Get
            Return Me._col_InvoiceInfo
        End Get
        Set
            If (String.Equals(Me._col_InvoiceInfo, value) = false) Then
                Me.SendPropertyChanging()
                Me._col_InvoiceInfo = value
                Me.SendPropertyChanged("col_InvoiceInfo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InvoiceKID", DbType:="NVarChar(50)")>  _
    Public Property col_InvoiceKID() As String
        Get
            Return Me._col_InvoiceKID
        End Get
        Set
            If (String.Equals(Me._col_InvoiceKID, value) = false) Then
                Me.SendPropertyChanging()
                Me._col_InvoiceKID = value
                Me.SendPropertyChanged("col_InvoiceKID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' InvoiceNumber treats only positive values as a real invoice number, while the Ordered
    ''' properties and BillType only test whether a value is present.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InvoiceNo", DbType:="Int")>  _
    Public Property col_InvoiceNo() As System.Nullable(Of Integer)
        Get
            Return Me._col_InvoiceNo
        End Get
        Set
            If (Me._col_InvoiceNo.Equals(value) = false) Then
                Me.SendPropertyChanging()
                Me._col_InvoiceNo = value
                Me.SendPropertyChanged("col_InvoiceNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InvoicePrefix", DbType:="NVarChar(10)")>  _
    Public Property col_InvoicePrefix() As String
        Get
            Return Me._col_InvoicePrefix
        End Get
        Set
            If (String.Equals(Me._col_InvoicePrefix, value) = false) Then
                Me.SendPropertyChanging()
                Me._col_InvoicePrefix = value
                Me.SendPropertyChanged("col_InvoicePrefix")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InvoiceRunningNumber", DbType:="Int")>  _
    Public Property col_InvoiceRunningNumber() As System.Nullable(Of Integer)
        Get
            Return Me._col_InvoiceRunningNumber
        End Get
        Set
            If (Me._col_InvoiceRunningNumber.Equals(value) = false) Then
                Me.SendPropertyChanging()
                Me._col_InvoiceRunningNumber = value
                Me.SendPropertyChanged("col_InvoiceRunningNumber")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InvoiceToBankAccountNo", DbType:="NVarChar(50)")>  _
    Public Property col_InvoiceToBankAccountNo() As String
        Get
            Return Me._col_InvoiceToBankAccountNo
        End Get
        Set
            If (String.Equals(Me._col_InvoiceToBankAccountNo, value) = false) Then
                Me.SendPropertyChanging()
                Me._col_InvoiceToBankAccountNo = value
                Me.SendPropertyChanged("col_InvoiceToBankAccountNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InvoiceYear", DbType:="Int")>  _
    Public Property col_InvoiceYear() As System.Nullable(Of Integer)
        Get
            Return Me._col_InvoiceYear
        End Get
        Set
            If (Me._col_InvoiceYear.Equals(value) = false) Then
                Me.SendPropertyChanging()
                Me._col_InvoiceYear = value
                Me.SendPropertyChanged("col_InvoiceYear")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsPrinted", DbType:="Int NOT NULL")>  _
    Public Property col_IsPrinted() As Integer
        Get
            Return Me._col_IsPrinted
        End Get
        Set
            If ((Me._col_IsPrinted = value)  _
                        = false) Then
                Me.SendPropertyChanging()
                Me._col_IsPrinted = value
                Me.SendPropertyChanged("col_IsPrinted")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Note", DbType:="NVarChar(MAX)")>  _
    Public Property col_Note() As String
        Get
            Return Me._col_Note
        End Get
        Set
            If (String.Equals(Me._col_Note, value) = false) Then
                Me.SendPropertyChanging()
                Me._col_Note = value
                Me.SendPropertyChanged("col_Note")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PayMethodEnumID", DbType:="Int")>  _
    Public Property col_PayMethodEnumID() As System.Nullable(Of Integer)
        Get
            Return Me._col_PayMethodEnumID
        End Get
        Set
            If (Me._col_PayMethodEnumID.Equals(value) = false) Then
                Me.SendPropertyChanging()
                Me._col_PayMethodEnumID = value
                Me.SendPropertyChanged("col_PayMethodEnumID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never leaves this column out of the optimistic concurrency check when an update
    ''' is sent to the database. The same applies to the two tax amounts below.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AmountUnpaid", DbType:="Money NOT NULL", UpdateCheck:=UpdateCheck.Never)>  _
    Public Property col_AmountUnpaid() As Decimal
        Get
            Return Me._col_AmountUnpaid
        End Get
        Set
            If ((Me._col_AmountUnpaid = value)  _
                        = false) Then
                Me.SendPropertyChanging()
                Me._col_AmountUnpaid = value
                Me.SendPropertyChanged("col_AmountUnpaid")
            End If
        End Set
    End Property

    ''' <summary>
    ''' BillType and BillOrder treat 1 and -1 alike. BillReference only reacts to exactly 1 or 0 on
    ''' the referenced bill.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsInsuranceBill", DbType:="Int")>  _
    Public Property col_IsInsuranceBill() As System.Nullable(Of Integer)
        Get
            Return Me._col_IsInsuranceBill
        End Get
        Set
            If (Me._col_IsInsuranceBill.Equals(value) = false) Then
                Me.SendPropertyChanging()
                Me._col_IsInsuranceBill = value
                Me.SendPropertyChanged("col_IsInsuranceBill")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Self-referencing foreign key, locked once RefBill has been loaded or assigned. When it has a
    ''' value, BillType and BillOrder classify the bill as a credit note, unless an earlier branch
    ''' matches first.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RefBillID", DbType:="Int")>  _
    Public Property col_RefBillID() As System.Nullable(Of Integer)
        Get
            Return Me._col_RefBillID
        End Get
        Set
            If (Me._col_RefBillID.Equals(value) = false) Then
                If Me._tbl_Bill.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_RefBillID = value
                Me.SendPropertyChanged("col_RefBillID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Both tax amounts are Nothing-able. AmountPaid and GetCustomerReceivablesAmount return 0 when
    ''' the including-tax amount is Nothing, and BillType needs an ex-tax amount above 0 to report
    ''' an invoice.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AmountExclTax", DbType:="Money", UpdateCheck:=UpdateCheck.Never)>  _
    Public Property col_AmountExclTax() As System.Nullable(Of Decimal)
        Get
            Return Me._col_AmountExclTax
        End Get
        Set
            If (Me._col_AmountExclTax.Equals(value) = false) Then
                Me.SendPropertyChanging()
                Me._col_AmountExclTax = value
                Me.SendPropertyChanged("col_AmountExclTax")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AmountInclTax", DbType:="Money", UpdateCheck:=UpdateCheck.Never)>  _
    Public Property col_AmountInclTax() As System.Nullable(Of Decimal)
        Get
            Return Me._col_AmountInclTax
        End Get
        Set
            If (Me._col_AmountInclTax.Equals(value) = false) Then
                Me.SendPropertyChanging()
                Me._col_AmountInclTax = value
                Me.SendPropertyChanged("col_AmountInclTax")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds the bills that point at this one; it is filled by matching their col_RefBillID with
    ''' this col_ID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Bill_tbl_Bill", Storage:="_tbl_Bills", ThisKey:="col_ID", OtherKey:="col_RefBillID")>  _
    Public Property tbl_Bills() As EntitySet(Of tbl_Bill)
        Get
            Return Me._tbl_Bills
        End Get
        Set
            ' Assign replaces the set's contents with the given items; the attach and detach
            ' handlers run for the items added and removed.
            Me._tbl_Bills.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' One-to-one link keyed on the same ID; this side does not own the foreign key, so no key
    ''' column is written here.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Bill_tbl_BillPrint", Storage:="_tbl_BillPrint", ThisKey:="col_ID", OtherKey:="col_ID", IsUnique:=true, IsForeignKey:=false)>  _
    Public Property tbl_BillPrint() As tbl_BillPrint
        Get
            Return Me._tbl_BillPrint.Entity
        End Get
        Set
            Dim previousValue As tbl_BillPrint = Me._tbl_BillPrint.Entity
            ' The setter continues when the value differs or when nothing has been loaded yet.
            ' This lets the first assignment of Nothing still mark the reference as assigned.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_BillPrint.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging()
                ' The old print record is detached from its back reference before the new one is
                ' linked, so no print record ends up pointing at this bill without being its
                ' current one.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_BillPrint.Entity = Nothing
                    previousValue.tbl_Bill = Nothing
                End If
                Me._tbl_BillPrint.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Bill = Me
                End If
                Me.SendPropertyChanged("tbl_BillPrint")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Bill_tbl_BillReminder", Storage:="_tbl_BillReminders", ThisKey:="col_ID", OtherKey:="col_BillID")>  _
    Public Property tbl_BillReminders() As EntitySet(Of tbl_BillReminder)
        Get
            Return Me._tbl_BillReminders
        End Get
        Set
            Me._tbl_BillReminders.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Bill_tbl_BillSub", Storage:="_tbl_BillSubs", ThisKey:="col_ID", OtherKey:="col_BillID")>  _
    Public Property tbl_BillSubs() As EntitySet(Of tbl_BillSub)
        Get
            Return Me._tbl_BillSubs
        End Get
        Set
            Me._tbl_BillSubs.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Bill_tbl_IfInjury", Storage:="_tbl_IfInjuries", ThisKey:="col_ID", OtherKey:="col_BillID")>  _
    Public Property tbl_IfInjuries() As EntitySet(Of tbl_IfInjury)
        Get
            Return Me._tbl_IfInjuries
        End Get
        Set
            Me._tbl_IfInjuries.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Bill_tbl_InsuranceClaimCertificateExported", Storage:="_tbl_InsuranceClaimCertificateExporteds", ThisKey:="col_ID", OtherKey:="col_BillId")>  _
    Public Property tbl_InsuranceClaimCertificateExporteds() As EntitySet(Of tbl_InsuranceClaimCertificateExported)
        Get
            Return Me._tbl_InsuranceClaimCertificateExporteds
        End Get
        Set
            Me._tbl_InsuranceClaimCertificateExporteds.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Bill_tbl_InventoryMovement", Storage:="_tbl_InventoryMovements", ThisKey:="col_ID", OtherKey:="col_SalesJournalID")>  _
    Public Property tbl_InventoryMovements() As EntitySet(Of tbl_InventoryMovement)
        Get
            Return Me._tbl_InventoryMovements
        End Get
        Set
            Me._tbl_InventoryMovements.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Foreign-key side of the account client link. It updates the client's bill collection and
    ''' then copies the client's ID into the key column.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_Bill", Storage:="_tbl_AccountClient", ThisKey:="col_AccountClientID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_AccountClient() As tbl_AccountClient
        Get
            Return Me._tbl_AccountClient.Entity
        End Get
        Set
            Dim previousValue As tbl_AccountClient = Me._tbl_AccountClient.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_AccountClient.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging()
                ' The reference is cleared before this bill is removed from the old client's
                ' collection, so the old client no longer appears as the current value while the
                ' removal runs.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_AccountClient.Entity = Nothing
                    previousValue.tbl_Bills.Remove(Me)
                End If
                Me._tbl_AccountClient.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Bills.Add(Me)
                    Me._col_AccountClientID = value.col_ID
                Else
                    ' Clearing the client sets the non-nullable key to 0 instead of Nothing.
                    Me._col_AccountClientID = 0
                End If
                Me.SendPropertyChanged("tbl_AccountClient")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Works together with tbl_Bills and the attach and detach handlers below. Assigning a bill
    ''' adds this bill to that bill's tbl_Bills, and removing or adding there sets RefBill again.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Bill_tbl_Bill", Storage:="_tbl_Bill", ThisKey:="col_RefBillID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property RefBill() As tbl_Bill
        Get
            Return Me._tbl_Bill.Entity
        End Get
        Set
            Dim previousValue As tbl_Bill = Me._tbl_Bill.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_Bill.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging()
                ' Trace of a move to a new bill: the entity is cleared first, and then removing
                ' this bill from the old parent's tbl_Bills calls detach_tbl_Bills. That handler
                ' sets RefBill to Nothing, but the reference is already Nothing and already
                ' assigned, so the nested call does nothing. Adding this bill to the new bill's
                ' set likewise calls attach_tbl_Bills, which finds the value already in place.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Bill.Entity = Nothing
                    previousValue.tbl_Bills.Remove(Me)
                End If
                Me._tbl_Bill.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Bills.Add(Me)
                    ' The key field is written directly, bypassing col_RefBillID's setter, which
                    ' would throw now that the reference holds a value.
                    Me._col_RefBillID = CType(value.col_ID,Integer)
                Else
                    ' Clearing the reference sets the nullable key back to Nothing, so BillType
                    ' and BillOrder stop treating the bill as a credit note on that ground.
                    Me._col_RefBillID = CType(Nothing, System.Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_Bill")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as tbl_AccountClient: this bill moves between the customers' bill collections,
    ''' and the key becomes 0 when the customer is cleared.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_Bill", Storage:="_tbl_Customer", ThisKey:="col_CustomerID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_Customer() As tbl_Customer
        Get
            Return Me._tbl_Customer.Entity
        End Get
        Set
            Dim previousValue As tbl_Customer = Me._tbl_Customer.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_Customer.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Customer.Entity = Nothing
                    previousValue.tbl_Bills.Remove(Me)
                End If
                Me._tbl_Customer.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Bills.Add(Me)
                    Me._col_CustomerID = value.col_ID
                Else
                    Me._col_CustomerID = 0
                End If
                Me.SendPropertyChanged("tbl_Customer")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for the department the receipt was written from. Here the key is nullable and
    ''' becomes Nothing when the department is cleared.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Department_tbl_Bill", Storage:="_tbl_Department", ThisKey:="col_ReceiptWrittenFromDepartmentID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_Department() As tbl_Department
        Get
            Return Me._tbl_Department.Entity
        End Get
        Set
            Dim previousValue As tbl_Department = Me._tbl_Department.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_Department.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Department.Entity = Nothing
                    previousValue.tbl_Bills.Remove(Me)
                End If
                Me._tbl_Department.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Bills.Add(Me)
                    Me._col_ReceiptWrittenFromDepartmentID = CType(value.col_ID,Integer)
                Else
                    Me._col_ReceiptWrittenFromDepartmentID = CType(Nothing, System.Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_Department")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' PropertyChangingEvent is the backing field of the event, so the event is raised only when at
    ''' least one handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new arguments object naming the changed property is built for each raise, unlike the
    ''' shared empty instance used for the changing event.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Runs when a bill is added to tbl_Bills. This bill is first marked as changing, and then the
    ''' child's RefBill setter links the child to this bill and sets its col_RefBillID.
    ''' </summary>
    Private Sub attach_tbl_Bills(ByVal entity As tbl_Bill)
        Me.SendPropertyChanging()
        entity.RefBill = Me
    End Sub

    ''' <summary>
    ''' Runs when a bill is removed from tbl_Bills. Setting the child's RefBill to Nothing also
    ''' clears its col_RefBillID.
    ''' </summary>
    Private Sub detach_tbl_Bills(ByVal entity As tbl_Bill)
        Me.SendPropertyChanging()
        entity.RefBill = Nothing
    End Sub

    ''' <summary>
    ''' The attach and detach pairs below follow the same pattern for the other child sets. Each one
    ''' sets or clears the child's tbl_Bill reference, and that property's own setter is expected to
    ''' keep the child's key column in step.
    ''' </summary>
    Private Sub attach_tbl_BillReminders(ByVal entity As tbl_BillReminder)
        Me.SendPropertyChanging()
        entity.tbl_Bill = Me
    End Sub

    Private Sub detach_tbl_BillReminders(ByVal entity As tbl_BillReminder)
        Me.SendPropertyChanging()
        entity.tbl_Bill = Nothing
    End Sub

    ''' <summary>
    ''' Sub-rows added here become visible to every computed property above, because they all read
    ''' tbl_BillSubs directly.
    ''' </summary>
    Private Sub attach_tbl_BillSubs(ByVal entity As tbl_BillSub)
        Me.SendPropertyChanging()
        entity.tbl_Bill = Me
    End Sub

    Private Sub detach_tbl_BillSubs(ByVal entity As tbl_BillSub)
        Me.SendPropertyChanging()
        entity.tbl_Bill = Nothing
    End Sub

    Private Sub attach_tbl_IfInjuries(ByVal entity As tbl_IfInjury)
        Me.SendPropertyChanging()
        entity.tbl_Bill = Me
    End Sub

    Private Sub detach_tbl_IfInjuries(ByVal entity As tbl_IfInjury)
        Me.SendPropertyChanging()
        entity.tbl_Bill = Nothing
    End Sub

    Private Sub attach_tbl_InsuranceClaimCertificateExporteds(ByVal entity As tbl_InsuranceClaimCertificateExported)
        Me.SendPropertyChanging()
        entity.tbl_Bill = Me
    End Sub

    Private Sub detach_tbl_InsuranceClaimCertificateExporteds(ByVal entity As tbl_InsuranceClaimCertificateExported)
        Me.SendPropertyChanging()
        entity.tbl_Bill = Nothing
    End Sub

    ''' <summary>
    ''' These inventory movements are joined through their col_SalesJournalID column rather than a
    ''' column named after the bill.
    ''' </summary>
    Private Sub attach_tbl_InventoryMovements(ByVal entity As tbl_InventoryMovement)
        Me.SendPropertyChanging()
        entity.tbl_Bill = Me
    End Sub

    Private Sub detach_tbl_InventoryMovements(ByVal entity As tbl_InventoryMovement)
        Me.SendPropertyChanging()
        entity.tbl_Bill = Nothing
    End Sub
#End Region
End Class
