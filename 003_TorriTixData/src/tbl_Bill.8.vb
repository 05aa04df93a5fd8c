' Maps a bill entity for LINQ to SQL and keeps each of its relations consistent on both sides. The
' three reference properties (a parent bill, a department and a customer) share one setter
' pattern: they unlink from the old parent's tbl_Bills collection, link into the new parent's
' collection, copy the parent's col_ID into the matching key field, and raise change notifications
' before and after. The attach_ and detach_ subs do the reverse job for child collections by
' pointing a child's back-reference at this bill or clearing it. SendPropertyChanging always runs
' before any state changes, so listeners see the entity before the edit.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports Torritix.Business.Rules
Imports System.Transactions
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors

Partial Public Class tbl_Bill
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Self-relation: this bill can point at another bill through col_RefBillID, and that bill then
    ''' lists this one in its own tbl_Bills collection.
    ''' </summary>
    <Association(Name:="tbl_Bill_tbl_Bill", Storage:="_tbl_Bill", ThisKey:="col_RefBillID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Bill As tbl_Bill
        Get
            Return Me._tbl_Bill.Entity
        End Get
        Set(value As tbl_Bill)
            Dim previousValue As tbl_Bill = Me._tbl_Bill.Entity
            ' The setter runs on a real change, or when the reference has never been loaded or
            ' assigned, so even assigning Nothing to a fresh reference marks it as assigned.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Bill.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' The reference is cleared before removing this bill from the old parent's
                    ' collection. If that removal calls back into this setter with Nothing, the
                    ' equality test then finds no change and the call returns without looping.
                    Me._tbl_Bill.Entity = Nothing
                    previousValue.tbl_Bills.Remove(Me)
                End If
                Me._tbl_Bill.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Bills.Add(Me)
                    ' The key field follows the parent's key; for example, assigning a parent
                    ' whose col_ID is 42 sets _col_RefBillID to 42.
                    Me._col_RefBillID = value.col_ID
                Else
                    ' Clearing the reference also clears the key, so the row no longer refers to
                    ' any bill.
                    Me._col_RefBillID = Nothing
                End If
                Me.SendPropertyChanged("tbl_Bill")
            End If
        End Set
    End Property



    ''' <summary>
    ''' Same pattern as tbl_Bill, kept in step with col_ReceiptWrittenFromDepartmentID; the
    ''' department's tbl_Bills collection gains or loses this bill.
    ''' </summary>
    <Association(Name:="tbl_Department_tbl_Bill", Storage:="_tbl_Department", ThisKey:="col_ReceiptWrittenFromDepartmentID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Department As tbl_Department
        Get
            Return Me._tbl_Department.Entity
        End Get
        Set(value As tbl_Department)
            Dim previousValue As tbl_Department = Me._tbl_Department.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Department.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Department.Entity = Nothing
                    previousValue.tbl_Bills.Remove(Me)
                End If
                Me._tbl_Department.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Bills.Add(Me)
                    Me._col_ReceiptWrittenFromDepartmentID = value.col_ID
                Else
                    Me._col_ReceiptWrittenFromDepartmentID = Nothing
                End If
                Me.SendPropertyChanged("tbl_Department")
            End If
        End Set
    End Property




    ''' <summary>
    ''' Same pattern again for the customer, kept in step with col_CustomerID.
    ''' </summary>
    <Association(Name:="tbl_Customer_tbl_Bill", Storage:="_tbl_Customer", ThisKey:="col_CustomerID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Customer As tbl_Customer
        Get
            Return Me._tbl_Customer.Entity
        End Get
        Set(value As tbl_Customer)
            Dim previousValue As tbl_Customer = Me._tbl_Customer.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Customer.HasLoadedOrAssignedValue = False)) Then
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
                    Me._col_CustomerID = Nothing
                End If
                Me.SendPropertyChanged("tbl_Customer")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Raises PropertyChanging with the shared emptyChangingEventArgs instead of naming a property;
    ''' subclasses can override it.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' The event is raised only when at least one handler is subscribed.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the changing event, this passes the property name, so listeners know which relation
    ''' changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub


    ''' <summary>
    ''' Each attach sets the child's back-reference to this bill; that runs the child's setter,
    ''' which updates the child's key and collection membership. Each detach sets the back-reference
    ''' to Nothing.
    ''' </summary>
    Private Sub attach_tbl_BillReminders(ByVal entity As tbl_BillReminder)
        Me.SendPropertyChanging()
        entity.tbl_Bill = Me
    End Sub

    Private Sub detach_tbl_BillReminders(ByVal entity As tbl_BillReminder)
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

    Private Sub attach_tbl_PaymentServiceLogs(ByVal entity As tbl_PaymentServiceLog)
        Me.SendPropertyChanging()
        entity.tbl_Bill = Me
    End Sub

    Private Sub detach_tbl_PaymentServiceLogs(ByVal entity As tbl_PaymentServiceLog)
        Me.SendPropertyChanging()
        entity.tbl_Bill = Nothing
    End Sub

    ''' <summary>
    ''' tbl_PaymentServiceLog has two references to bills, tbl_Bill and tbl_Bill1; this pair
    ''' maintains the second one.
    ''' </summary>
    Private Sub attach_tbl_PaymentServiceLogs1(ByVal entity As tbl_PaymentServiceLog)
        Me.SendPropertyChanging()
        entity.tbl_Bill1 = Me
    End Sub

    Private Sub detach_tbl_PaymentServiceLogs1(ByVal entity As tbl_PaymentServiceLog)
        Me.SendPropertyChanging()
        entity.tbl_Bill1 = Nothing
    End Sub

    Private Sub attach_tbl_BillSubs(ByVal entity As tbl_BillSub)
        Me.SendPropertyChanging()
        entity.tbl_Bill = Me
    End Sub

    Private Sub detach_tbl_BillSubs(ByVal entity As tbl_BillSub)
        Me.SendPropertyChanging()
        entity.tbl_Bill = Nothing
    End Sub

    ''' <summary>
    ''' These subs are the collection side of the self-relation in tbl_Bill above; they set or clear
    ''' the child bill's parent reference.
    ''' </summary>
    Private Sub attach_tbl_Bills(ByVal entity As tbl_Bill)
        Me.SendPropertyChanging()
        entity.tbl_Bill = Me
    End Sub

    Private Sub detach_tbl_Bills(ByVal entity As tbl_Bill)
        Me.SendPropertyChanging()
        entity.tbl_Bill = Nothing
    End Sub


    ''' <summary>
    ''' These subs follow the same pattern for import log entries, which are referenced by their
    ''' fully qualified type name.
    ''' </summary>
    Private Sub attach_tbl_PaymentServiceImportLogs(ByVal entity As Torritix.Data.tbl_PaymentServiceImportLog)
        Me.SendPropertyChanging()
        entity.tbl_Bill = Me
    End Sub

    Private Sub detach_tbl_PaymentServiceImportLogs(ByVal entity As Torritix.Data.tbl_PaymentServiceImportLog)
        Me.SendPropertyChanging()
        entity.tbl_Bill = Nothing
    End Sub


End Class
