' Maps three LINQ to SQL entity classes onto the mail-merge tables: a merge header
' (tbl_MailMerge2) and two per-customer row types that each point at a merge and at a customer.
' Every column property follows the same steps. When the value is unchanged it does nothing.
' Otherwise it raises PropertyChanging with a shared empty-name argument, stores the value, then
' raises PropertyChanged with its own name, which lets a DataContext track edits. Both ends of
' each association are kept in step: setting a child's reference updates the parent's EntitySet
' and the child's foreign-key field, and adding to or removing from the parent's EntitySet runs a
' callback that sets the child's reference. A scalar foreign key can be changed only while its
' reference has not been loaded or assigned; after that the reference property must be used.
#Region "imports"

Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
#End Region

''' <summary>
''' Row type for dbo.tbl_MailMergeCustomer, linking one merge (tbl_MailMerge2) to one customer; both
''' links are nullable keys backed by EntityRef fields.
''' </summary>
<Table(Name:="dbo.tbl_MailMergeCustomer")> _
Public Class tbl_MailMergeCustomer
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared by every instance and every property of this class: PropertyChanging is always raised
    ''' with an empty property name, so handlers learn that something is about to change but not
    ''' which column.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_MailMergeID As Nullable(Of Integer)

    Private _col_CustomerID As Nullable(Of Integer)

    Private _col_UsedSendMethodEnumID As Nullable(Of DateTime)

    Private _col_DepartmentID As Nullable(Of Integer)

    ''' <summary>
    ''' Holds the lazily loaded or explicitly assigned customer; its HasLoadedOrAssignedValue flag
    ''' decides whether col_CustomerID may still be set directly.
    ''' </summary>
    Private _tbl_Customer As EntityRef(Of tbl_Customer)

    Private _tbl_MailMerge2 As EntityRef(Of tbl_MailMerge2)

    ''' <summary>
    ''' The EntityRef fields start empty, so HasLoadedOrAssignedValue is False until a load or an
    ''' assignment through tbl_Customer or tbl_MailMerge2.
    ''' </summary>
    Public Sub New()
        Me._tbl_Customer = New EntityRef(Of tbl_Customer)
        Me._tbl_MailMerge2 = New EntityRef(Of tbl_MailMerge2)
    End Sub

    ''' <summary>
    ''' Identity key: the database assigns it on insert and AutoSync.OnInsert copies it back, so a
    ''' new row reads 0 until it has been submitted.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Only a real change raises events; writing the same number again leaves the change
            ' tracker untouched.
            If ((Me._col_ID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_MailMergeID", DbType:="Int")> _
    Public Property col_MailMergeID() As Nullable(Of Integer)
        Get
            Return Me._col_MailMergeID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal, while Nothing against 0 counts
            ' as a change.
            If (Me._col_MailMergeID.Equals(value) = False) Then
                ' Once the merge object has been loaded or assigned, the key must be changed
                ' through tbl_MailMerge2 so the object and the number cannot disagree; setting it
                ' here throws instead.
                If Me._tbl_MailMerge2.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging()
                Me._col_MailMergeID = value
                Me.SendPropertyChanged("col_MailMergeID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CustomerID", DbType:="Int")> _
    Public Property col_CustomerID() As Nullable(Of Integer)
        Get
            Return Me._col_CustomerID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_CustomerID.Equals(value) = False) Then
                ' Same guard as col_MailMergeID: after the customer reference is loaded or
                ' assigned, only tbl_Customer may change this key.
                If Me._tbl_Customer.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging()
                Me._col_CustomerID = value
                Me.SendPropertyChanged("col_CustomerID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UsedSendMethodEnumID", DbType:="DateTime")> _
    Public Property col_UsedSendMethodEnumID() As Nullable(Of DateTime)
        Get
            Return Me._col_UsedSendMethodEnumID
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            If (Me._col_UsedSendMethodEnumID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UsedSendMethodEnumID = value
                Me.SendPropertyChanged("col_UsedSendMethodEnumID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DepartmentID", DbType:="Int")> _
    Public Property col_DepartmentID() As Nullable(Of Integer)
        Get
            Return Me._col_DepartmentID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_DepartmentID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Foreign-key side of the customer association: col_CustomerID here matches col_ID on
    ''' tbl_Customer, and tbl_Customer.tbl_MailMergeCustomers is the matching collection on the
    ''' other end.
    ''' </summary>
    <Association(Name:="tbl_Customer_tbl_MailMergeCustomer", Storage:="_tbl_Customer", ThisKey:="col_CustomerID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Customer() As tbl_Customer
        Get
            Return Me._tbl_Customer.Entity
        End Get
        Set(ByVal value As tbl_Customer)
            Dim previousValue As tbl_Customer = Me._tbl_Customer.Entity
            ' Proceeds when the object differs, or when the reference has never been loaded or
            ' assigned, so assigning Nothing to a fresh row still marks the reference as assigned
            ' and clears the key.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Customer.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' The reference is cleared before the old customer's collection is told, so if
                    ' that collection's remove callback sets this property back to Nothing, the
                    ' re-entered setter sees an equal, already-assigned value and stops.
                    Me._tbl_Customer.Entity = Nothing
                    previousValue.tbl_MailMergeCustomers.Remove(Me)
                End If
                ' Assigned before the Add so that a re-entering attach callback finds the same
                ' object already in place and returns without a second round of events.
                Me._tbl_Customer.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_MailMergeCustomers.Add(Me)
                    ' Written to the field, not the property, because the property would throw now
                    ' that the reference holds a value. Example: a customer with col_ID 42 leaves
                    ' col_CustomerID at 42; assigning Nothing turns it back into an empty
                    ' Nullable.
                    Me._col_CustomerID = value.col_ID
                Else
                    Me._col_CustomerID = New Nullable(Of Integer)
                End If
                Me.SendPropertyChanged("tbl_Customer")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for the merge link; tbl_MailMerge2's attach and detach callbacks, shown below,
    ''' call back into this setter when its tbl_MailMergeCustomers set changes.
    ''' </summary>
    <Association(Name:="tbl_MailMerge2_tbl_MailMergeCustomer", Storage:="_tbl_MailMerge2", ThisKey:="col_MailMergeID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_MailMerge2() As tbl_MailMerge2
        Get
            Return Me._tbl_MailMerge2.Entity
        End Get
        Set(ByVal value As tbl_MailMerge2)
            Dim previousValue As tbl_MailMerge2 = Me._tbl_MailMerge2.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_MailMerge2.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' Clearing first is what ends the loop: Remove runs
                    ' detach_tbl_MailMergeCustomers, which sets this property to Nothing; the
                    ' setter then sees Nothing equal to Nothing on an assigned reference and does
                    ' nothing.
                    Me._tbl_MailMerge2.Entity = Nothing
                    previousValue.tbl_MailMergeCustomers.Remove(Me)
                End If
                Me._tbl_MailMerge2.Entity = value
                If (Not (value) Is Nothing) Then
                    ' Add runs attach_tbl_MailMergeCustomers, which assigns Me back here; because
                    ' Entity already equals value, that re-entry is a no-op.
                    value.tbl_MailMergeCustomers.Add(Me)
                    ' A merge that has not been inserted yet still has col_ID 0, so the key holds
                    ' 0 at this point.
                    Me._col_MailMergeID = value.col_ID
                Else
                    Me._col_MailMergeID = New Nullable(Of Integer)
                End If
                Me.SendPropertyChanged("tbl_MailMerge2")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Called before every field write, including from tbl_MailMerge2's attach and detach
    ''' callbacks; the check on the hidden PropertyChangingEvent field skips the raise when nobody
    ''' listens.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, tbl_MailMergeCustomer.emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new argument object is built per call because, unlike the changing event, it carries the
    ''' property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class

''' <summary>
''' Merge header row: description, rich text and SMS text, a send method, and the two collections of
''' per-customer rows that reference it through col_MailMergeID.
''' </summary>
<Table(Name:="dbo.tbl_MailMerge2")> _
Public Class tbl_MailMerge2
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_Date As Nullable(Of DateTime)

    Private _col_MailmergeDescription As String

    Private _col_RichText As String

    Private _col_SmsText As String

    Private _col_SendMethodEnumID As Nullable(Of Integer)

    Private _col_Comments As String

    Private _col_UserID As Nullable(Of Integer)

    Private _col_DepartmentID As Nullable(Of Integer)

    ''' <summary>
    ''' Child rows whose col_MailMergeID equals this col_ID; the set's attach and detach callbacks
    ''' keep each child's tbl_MailMerge2 reference in step with membership.
    ''' </summary>
    Private _tbl_MailMergeCustomers As EntitySet(Of tbl_MailMergeCustomer)

    Private _tbl_MailMergeCustomer2s As EntitySet(Of tbl_MailMergeCustomer2)

    Private _tbl_MailMergeSendMethod As EntityRef(Of tbl_MailMergeSendMethod)

    Public Sub New()
        ' The callbacks are bound here, so adds and removes on either collection go through the
        ' attach_ and detach_ methods at the end of this class.
        Me._tbl_MailMergeCustomers = New EntitySet(Of tbl_MailMergeCustomer)(AddressOf Me.attach_tbl_MailMergeCustomers, AddressOf Me.detach_tbl_MailMergeCustomers)
        Me._tbl_MailMergeCustomer2s = New EntitySet(Of tbl_MailMergeCustomer2)(AddressOf Me.attach_tbl_MailMergeCustomer2s, AddressOf Me.detach_tbl_MailMergeCustomer2s)
        Me._tbl_MailMergeSendMethod = New EntityRef(Of tbl_MailMergeSendMethod)
    End Sub

    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Date", DbType:="DateTime")> _
    Public Property col_Date() As Nullable(Of DateTime)
        Get
            Return Me._col_Date
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            If (Me._col_Date.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Date = value
                Me.SendPropertyChanged("col_Date")
            End If
        End Set
    End Property

    ''' <summary>
    ''' None of the string setters compares the value with the NVarChar size in its attribute; a
    ''' value that is too long is only met when the row is written.
    ''' </summary>
    <Column(Storage:="_col_MailmergeDescription", DbType:="NVarChar(100)")> _
    Public Property col_MailmergeDescription() As String
        Get
            Return Me._col_MailmergeDescription
        End Get
        Set(ByVal value As String)
            ' String.Equals is ordinal and case-sensitive, and Nothing differs from an empty
            ' string, so replacing Nothing with an empty string or changing only letter case
            ' raises both events.
            If (String.Equals(Me._col_MailmergeDescription, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MailmergeDescription = value
                Me.SendPropertyChanged("col_MailmergeDescription")
            End If
        End Set
    End Property

    <Column(Storage:="_col_RichText", DbType:="NVarChar(MAX)")> _
    Public Property col_RichText() As String
        Get
            Return Me._col_RichText
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_RichText, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RichText = value
                Me.SendPropertyChanged("col_RichText")
            End If
        End Set
    End Property

    <Column(Storage:="_col_SmsText", DbType:="NVarChar(300)")> _
    Public Property col_SmsText() As String
        Get
            Return Me._col_SmsText
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_SmsText, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SmsText = value
                Me.SendPropertyChanged("col_SmsText")
            End If
        End Set
    End Property

    <Column(Storage:="_col_SendMethodEnumID", DbType:="Int")> _
    Public Property col_SendMethodEnumID() As Nullable(Of Integer)
        Get
            Return Me._col_SendMethodEnumID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_SendMethodEnumID.Equals(value) = False) Then
                ' Once the send-method object is loaded or assigned, this key may only change
                ' through tbl_MailMergeSendMethod; a direct write throws.
                If Me._tbl_MailMergeSendMethod.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging()
                Me._col_SendMethodEnumID = value
                Me.SendPropertyChanged("col_SendMethodEnumID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Comments", DbType:="NVarChar(500)")> _
    Public Property col_Comments() As String
        Get
            Return Me._col_Comments
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Comments, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Comments = value
                Me.SendPropertyChanged("col_Comments")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DepartmentID", DbType:="Int")> _
    Public Property col_DepartmentID() As Nullable(Of Integer)
        Get
            Return Me._col_DepartmentID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_DepartmentID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Parent side of the link, with no IsForeignKey: the key lives on
    ''' tbl_MailMergeCustomer.col_MailMergeID.
    ''' </summary>
    <Association(Name:="tbl_MailMerge2_tbl_MailMergeCustomer", Storage:="_tbl_MailMergeCustomers", ThisKey:="col_ID", OtherKey:="col_MailMergeID")> _
    Public Property tbl_MailMergeCustomers() As EntitySet(Of tbl_MailMergeCustomer)
        Get
            Return Me._tbl_MailMergeCustomers
        End Get
        Set(ByVal value As EntitySet(Of tbl_MailMergeCustomer))
            ' Assign replaces the contents of the existing set instead of replacing the field, so
            ' the collection instance bound to the callbacks stays in use.
            Me._tbl_MailMergeCustomers.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_MailMerge2_tbl_MailMergeCustomer2", Storage:="_tbl_MailMergeCustomer2s", ThisKey:="col_ID", OtherKey:="col_MailMergeID")> _
    Public Property tbl_MailMergeCustomer2s() As EntitySet(Of tbl_MailMergeCustomer2)
        Get
            Return Me._tbl_MailMergeCustomer2s
        End Get
        Set(ByVal value As EntitySet(Of tbl_MailMergeCustomer2))
            Me._tbl_MailMergeCustomer2s.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Foreign-key side of the send-method link: col_SendMethodEnumID matches col_ID on
    ''' tbl_MailMergeSendMethod, whose tbl_MailMerge2s set is updated below.
    ''' </summary>
    <Association(Name:="tbl_MailMergeSendMethod_tbl_MailMerge2", Storage:="_tbl_MailMergeSendMethod", ThisKey:="col_SendMethodEnumID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_MailMergeSendMethod() As tbl_MailMergeSendMethod
        Get
            Return Me._tbl_MailMergeSendMethod.Entity
        End Get
        Set(ByVal value As tbl_MailMergeSendMethod)
            Dim previousValue As tbl_MailMergeSendMethod = Me._tbl_MailMergeSendMethod.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_MailMergeSendMethod.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' Cleared before the old send method's collection is changed, in the same
                    ' order as the child classes' association setters.
                    Me._tbl_MailMergeSendMethod.Entity = Nothing
                    previousValue.tbl_MailMerge2s.Remove(Me)
                End If
                Me._tbl_MailMergeSendMethod.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_MailMerge2s.Add(Me)
                    ' The field write bypasses the col_SendMethodEnumID guard, which would throw
                    ' now that the reference is assigned; Nothing resets the key to an empty
                    ' Nullable.
                    Me._col_SendMethodEnumID = value.col_ID
                Else
                    Me._col_SendMethodEnumID = New Nullable(Of Integer)
                End If
                Me.SendPropertyChanged("tbl_MailMergeSendMethod")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, tbl_MailMerge2.emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Runs when a tbl_MailMergeCustomer is added to tbl_MailMergeCustomers: the merge announces a
    ''' change, then the child's reference setter records Me and copies this col_ID into its
    ''' col_MailMergeID.
    ''' </summary>
    Private Sub attach_tbl_MailMergeCustomers(ByVal entity As tbl_MailMergeCustomer)
        Me.SendPropertyChanging()
        entity.tbl_MailMerge2 = Me
    End Sub

    ''' <summary>
    ''' Runs on Remove: the child's reference is set to Nothing, which also clears its
    ''' col_MailMergeID.
    ''' </summary>
    Private Sub detach_tbl_MailMergeCustomers(ByVal entity As tbl_MailMergeCustomer)
        Me.SendPropertyChanging()
        entity.tbl_MailMerge2 = Nothing
    End Sub

    ''' <summary>
    ''' Same as attach_tbl_MailMergeCustomers, for the tbl_MailMergeCustomer2s collection; the
    ''' child's setter copies this col_ID into its key.
    ''' </summary>
    Private Sub attach_tbl_MailMergeCustomer2s(ByVal entity As tbl_MailMergeCustomer2)
        Me.SendPropertyChanging()
        entity.tbl_MailMerge2 = Me
    End Sub

    ''' <summary>
    ''' Removal from tbl_MailMergeCustomer2s empties the child's merge reference and its
    ''' col_MailMergeID.
    ''' </summary>
    Private Sub detach_tbl_MailMergeCustomer2s(ByVal entity As tbl_MailMergeCustomer2)
        Me.SendPropertyChanging()
        entity.tbl_MailMerge2 = Nothing
    End Sub

End Class

''' <summary>
''' Second per-customer row type for a merge; besides the merge and customer links it stores an
''' animal, the send method used, a sent date, a user and a department, and it is reached from the
''' merge through tbl_MailMerge2.tbl_MailMergeCustomer2s.
''' </summary>
<Table(Name:="dbo.tbl_MailMergeCustomer2")> _
Public Class tbl_MailMergeCustomer2
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_MailMergeID As Nullable(Of Integer)

    Private _col_CustomerID As Nullable(Of Integer)

    Private _col_AnimalID As Nullable(Of Integer)

    Private _col_UsedSendMethodEnumID As Nullable(Of Integer)

    Private _col_SentDate As Nullable(Of DateTime)

    Private _col_DepartmentID As Nullable(Of Integer)

    Private _col_UserID As Nullable(Of Integer)

    Private _tbl_Customer As EntityRef(Of tbl_Customer)

    Private _tbl_MailMerge2 As EntityRef(Of tbl_MailMerge2)

    Public Sub New()
        Me._tbl_Customer = New EntityRef(Of tbl_Customer)
        Me._tbl_MailMerge2 = New EntityRef(Of tbl_MailMerge2)
    End Sub

    ''' <summary>
    ''' Database identity, as in the other classes; reads 0 on a new object until the insert is
    ''' submitted.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_MailMergeID", DbType:="Int")> _
    Public Property col_MailMergeID() As Nullable(Of Integer)
        Get
            Return Me._col_MailMergeID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_MailMergeID.Equals(value) = False) Then
                ' Throws once the merge reference is loaded or assigned; change the link through
                ' tbl_MailMerge2 instead.
                If Me._tbl_MailMerge2.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging()
                Me._col_MailMergeID = value
                Me.SendPropertyChanged("col_MailMergeID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CustomerID", DbType:="Int")> _
    Public Property col_CustomerID() As Nullable(Of Integer)
        Get
            Return Me._col_CustomerID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_CustomerID.Equals(value) = False) Then
                If Me._tbl_Customer.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging()
                Me._col_CustomerID = value
                Me.SendPropertyChanged("col_CustomerID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Plain nullable column with no association, so it can be set at any time without a guard.
    ''' </summary>
    <Column(Storage:="_col_AnimalID", DbType:="Int")> _
    Public Property col_AnimalID() As Nullable(Of Integer)
        Get
            Return Me._col_AnimalID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_AnimalID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AnimalID = value
                Me.SendPropertyChanged("col_AnimalID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UsedSendMethodEnumID", DbType:="Int")> _
    Public Property col_UsedSendMethodEnumID() As Nullable(Of Integer)
        Get
            Return Me._col_UsedSendMethodEnumID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_UsedSendMethodEnumID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UsedSendMethodEnumID = value
                Me.SendPropertyChanged("col_UsedSendMethodEnumID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_SentDate", DbType:="DateTime")> _
    Public Property col_SentDate() As Nullable(Of DateTime)
        Get
            Return Me._col_SentDate
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            ' Equality on Nullable(Of DateTime) compares the tick value, so a time that differs
            ' only in milliseconds still counts as a change.
            If (Me._col_SentDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SentDate = value
                Me.SendPropertyChanged("col_SentDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DepartmentID", DbType:="Int")> _
    Public Property col_DepartmentID() As Nullable(Of Integer)
        Get
            Return Me._col_DepartmentID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_DepartmentID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Customer link for this row type; its collection on the customer side is
    ''' tbl_MailMergeCustomer2s, not tbl_MailMergeCustomers.
    ''' </summary>
    <Association(Name:="tbl_Customer_tbl_MailMergeCustomer2", Storage:="_tbl_Customer", ThisKey:="col_CustomerID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Customer() As tbl_Customer
        Get
            Return Me._tbl_Customer.Entity
        End Get
        Set(ByVal value As tbl_Customer)
            Dim previousValue As tbl_Customer = Me._tbl_Customer.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Customer.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' Cleared before the old customer's collection is updated, so a callback that
                    ' sets this property back to Nothing finds nothing to change.
                    Me._tbl_Customer.Entity = Nothing
                    previousValue.tbl_MailMergeCustomer2s.Remove(Me)
                End If
                Me._tbl_Customer.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_MailMergeCustomer2s.Add(Me)
                    Me._col_CustomerID = value.col_ID
                Else
                    Me._col_CustomerID = New Nullable(Of Integer)
                End If
                Me.SendPropertyChanged("tbl_Customer")
            End If
        End Set
    End Property

    <Association(Name:="tbl_MailMerge2_tbl_MailMergeCustomer2", Storage:="_tbl_MailMerge2", ThisKey:="col_MailMergeID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_MailMerge2() As tbl_MailMerge2
        Get
            Return Me._tbl_MailMerge2.Entity
        End Get
        Set(ByVal value As tbl_MailMerge2)
            Dim previousValue As tbl_MailMerge2 = Me._tbl_MailMerge2.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_MailMerge2.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_MailMerge2.Entity = Nothing
                    ' Remove runs tbl_MailMerge2.detach_tbl_MailMergeCustomer2s, which assigns
                    ' Nothing back here; with Entity already Nothing that call stops at the
                    ' equality test.
                    previousValue.tbl_MailMergeCustomer2s.Remove(Me)
                End If
                Me._tbl_MailMerge2.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_MailMergeCustomer2s.Add(Me)
                    ' Direct field write, as the guarded property would throw; a merge with col_ID
                    ' 15 leaves col_MailMergeID at 15.
                    Me._col_MailMergeID = value.col_ID
                Else
                    Me._col_MailMergeID = New Nullable(Of Integer)
                End If
                Me.SendPropertyChanged("tbl_MailMerge2")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Uses the same kind of shared empty-name argument as the other classes, so the changing event
    ''' never tells which column.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, tbl_MailMergeCustomer2.emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
