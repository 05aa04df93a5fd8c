' Maps one row of the dbo.tbl_PaymentServiceLog table for LINQ to SQL: amounts, payment flags,
' dates and string identifiers, plus three foreign keys. Each scalar setter compares the new value
' with its backing field. Only on a real change does it raise PropertyChanging, write the field
' and raise PropertyChanged, which is how a tracking DataContext learns what changed. A foreign
' key can be set as a raw ID or through one of the three association properties. Once an
' association has been loaded or assigned, the raw ID setter refuses changes, and the association
' setter keeps the ID field and the parent's child collection in step.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

'''<summary>
''' Plati proveri vodi log
''' </summary>
<Table(Name:="dbo.tbl_PaymentServiceLog")>  _
Public Class tbl_PaymentServiceLog
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Returns the identity primary key to the EntityBase contract; it stays 0, the Int32 default,
    ''' until the insert copies the generated value back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    ''' <summary>
    ''' One shared instance with an empty property name is reused for every PropertyChanging
    ''' notification, so no object is allocated per change, but listeners cannot tell from it which
    ''' property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Int32

    Private _col_PaymentServiceID As System.Nullable(Of Int32)

    Private _col_OriginalBillID As System.Nullable(Of Int32)

    Private _col_PaymentServiceBillID As System.Nullable(Of Int32)

    Private _col_OrderID As String

    Private _col_InvoiceID As String

    Private _col_PaymentPlanID As String

    Private _col_Amount As System.Nullable(Of Decimal)

    Private _col_IsCredit As System.Nullable(Of Boolean)

    Private _col_IsPayed As System.Nullable(Of Boolean)

    Private _col_PayedAmount As System.Nullable(Of Decimal)

    Private _col_PaymentDate As System.Nullable(Of Date)

    Private _col_CreatedDate As System.Nullable(Of Date)

    Private _col_UserID As System.Nullable(Of Int32)

    Private _col_PaymentServiceBillType As System.Nullable(Of Int32)

    Private _col_Status As System.Nullable(Of Int32)

    ''' <summary>
    ''' Three EntityRef holders back the association properties. tbl_Bill and tbl_Bill1 both point
    ''' at tbl_Bill rows, keyed by col_OriginalBillID and col_PaymentServiceBillID respectively, so
    ''' one log row can refer to two different bills.
    ''' </summary>
    Private _tbl_PaymentService As EntityRef(Of Torritix.Data.tbl_PaymentService)

    Private _tbl_Bill As EntityRef(Of Torritix.Data.tbl_Bill)

    Private _tbl_Bill1 As EntityRef(Of Torritix.Data.tbl_Bill)

    ''' <summary>
    ''' Each EntityRef starts empty, so HasLoadedOrAssignedValue is False and the raw ID setters
    ''' accept values until an association is loaded or assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New

        Me._tbl_PaymentService = New EntityRef(Of Torritix.Data.tbl_PaymentService)

        Me._tbl_Bill = New EntityRef(Of Torritix.Data.tbl_Bill)

        Me._tbl_Bill1 = New EntityRef(Of Torritix.Data.tbl_Bill)
    End Sub

    ''' <summary>
    ''' The key comes from the database identity, and AutoSync.OnInsert makes LINQ to SQL copy the
    ''' generated value back into _col_ID after the insert.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>
    Public Property col_ID() As Int32

        Get

            Return Me._col_ID

        End Get

        Set

            ' Setting the same ID again does nothing and raises no events; any other value raises
            ' PropertyChanging before the write and PropertyChanged after it.
            If ((Me._col_ID = value) = false) Then

                Me.SendPropertyChanging()

                Me._col_ID = value

                Me.SendPropertyChanged("col_ID")

            End If

        End Set

    End Property

    <Column(Storage:="_col_PaymentServiceID", DbType:="Int")>
    Public Property col_PaymentServiceID() As System.Nullable(Of Int32)

        Get

            Return Me._col_PaymentServiceID

        End Get

        Set

            ' Nullable Equals treats two Nothing values as equal and Nothing versus a number as
            ' different, so clearing an already empty ID is a no-op.
            If (Me._col_PaymentServiceID.Equals(value) = false) Then

                ' Once the tbl_PaymentService association has been loaded or assigned, a differing
                ' raw ID is rejected. For example, after loading the service with col_ID 3,
                ' setting col_PaymentServiceID to 4 throws, and the change must go through the
                ' tbl_PaymentService property instead.
                If Me._tbl_PaymentService.HasLoadedOrAssignedValue Then

                    Throw New ForeignKeyReferenceAlreadyHasValueException

                End If

                Me.SendPropertyChanging()

                Me._col_PaymentServiceID = value

                Me.SendPropertyChanged("col_PaymentServiceID")

            End If

        End Set

    End Property


    <Column(Storage:="_col_OriginalBillID", DbType:="Int")>
    Public Property col_OriginalBillID() As System.Nullable(Of Int32)

        Get

            Return Me._col_OriginalBillID

        End Get

        Set

            If (Me._col_OriginalBillID.Equals(value) = false) Then

                ' The guard checks _tbl_Bill, not _tbl_Bill1, because col_OriginalBillID is the
                ' key behind the tbl_Bill association.
                If Me._tbl_Bill.HasLoadedOrAssignedValue Then

                    Throw New ForeignKeyReferenceAlreadyHasValueException

                End If

                Me.SendPropertyChanging()

                Me._col_OriginalBillID = value

                Me.SendPropertyChanged("col_OriginalBillID")

            End If

        End Set

    End Property

    <Column(Storage:="_col_PaymentServiceBillID", DbType:="Int")>
    Public Property col_PaymentServiceBillID() As System.Nullable(Of Int32)

        Get

            Return Me._col_PaymentServiceBillID

        End Get

        Set

            If (Me._col_PaymentServiceBillID.Equals(value) = false) Then

                ' col_PaymentServiceBillID is the key behind tbl_Bill1, so this checks _tbl_Bill1
                ' rather than _tbl_Bill.
                If Me._tbl_Bill1.HasLoadedOrAssignedValue Then

                    Throw New ForeignKeyReferenceAlreadyHasValueException

                End If

                Me.SendPropertyChanging()

                Me._col_PaymentServiceBillID = value

                Me.SendPropertyChanged("col_PaymentServiceBillID")

            End If

        End Set

    End Property
    <Column(Storage:="_col_OrderID", DbType:="NVarChar(50)")>
    Public Property col_OrderID() As String

        Get

            Return Me._col_OrderID

        End Get

        Set

            ' The shared String.Equals is ordinal and case-sensitive and accepts Nothing on either
            ' side, so changing "ab" to "AB" counts as a change while Nothing to Nothing does not.
            ' The setter does not limit length; only the NVarChar(50) column bounds it.
            If (String.Equals(Me._col_OrderID, value) = false) Then

                Me.SendPropertyChanging()

                Me._col_OrderID = value

                Me.SendPropertyChanged("col_OrderID")

            End If

        End Set

    End Property

    <Column(Storage:="_col_InvoiceID", DbType:="NVarChar(50)")>
    Public Property col_InvoiceID() As String

        Get

            Return Me._col_InvoiceID

        End Get

        Set

            If (String.Equals(Me._col_InvoiceID, value) = false) Then

                Me.SendPropertyChanging()

                Me._col_InvoiceID = value

                Me.SendPropertyChanged("col_InvoiceID")

            End If

        End Set

    End Property

    <Column(Storage:="_col_PaymentPlanID", DbType:="NVarChar(50)")>
    Public Property col_PaymentPlanID() As String

        Get

            Return Me._col_PaymentPlanID

        End Get

        Set

            If (String.Equals(Me._col_PaymentPlanID, value) = false) Then

                Me.SendPropertyChanging()

                Me._col_PaymentPlanID = value

                Me.SendPropertyChanged("col_PaymentPlanID")

            End If

        End Set

    End Property

    ''' <summary>
    ''' Mapped to the SQL Money type, which holds four decimal places, so finer fractions set here
    ''' do not survive a round trip through the database.
    ''' </summary>
    <Column(Storage:="_col_Amount", DbType:="Money")>
    Public Property col_Amount() As System.Nullable(Of Decimal)

        Get

            Return Me._col_Amount

        End Get

        Set

            If (Me._col_Amount.Equals(value) = false) Then

                Me.SendPropertyChanging()

                Me._col_Amount = value

                Me.SendPropertyChanged("col_Amount")

            End If

        End Set

    End Property

    ''' <summary>
    ''' IsCredit and IsPayed are three-state, holding Nothing, True or False, and map to a nullable
    ''' Bit column.
    ''' </summary>
    <Column(Storage:="_col_IsCredit", DbType:="Bit")>
    Public Property col_IsCredit() As System.Nullable(Of Boolean)

        Get

            Return Me._col_IsCredit

        End Get

        Set

            If (Me._col_IsCredit.Equals(value) = false) Then

                Me.SendPropertyChanging()

                Me._col_IsCredit = value

                Me.SendPropertyChanged("col_IsCredit")

            End If

        End Set

    End Property

    <Column(Storage:="_col_IsPayed", DbType:="Bit")>
    Public Property col_IsPayed() As System.Nullable(Of Boolean)

        Get

            Return Me._col_IsPayed

        End Get

        Set

            If (Me._col_IsPayed.Equals(value) = false) Then

                Me.SendPropertyChanging()

                Me._col_IsPayed = value

                Me.SendPropertyChanged("col_IsPayed")

            End If

        End Set

    End Property

    <Column(Storage:="_col_PayedAmount", DbType:="Money")>
    Public Property col_PayedAmount() As System.Nullable(Of Decimal)

        Get

            Return Me._col_PayedAmount

        End Get

        Set

            If (Me._col_PayedAmount.Equals(value) = false) Then

                Me.SendPropertyChanging()

                Me._col_PayedAmount = value

                Me.SendPropertyChanged("col_PayedAmount")

            End If

        End Set

    End Property

    ''' <summary>
    ''' SmallDateTime stores values to the minute, so seconds set here are not kept in the database.
    ''' </summary>
    <Column(Storage:="_col_PaymentDate", DbType:="SmallDateTime")>
    Public Property col_PaymentDate() As System.Nullable(Of Date)

        Get

            Return Me._col_PaymentDate

        End Get

        Set

            If (Me._col_PaymentDate.Equals(value) = false) Then

                Me.SendPropertyChanging()

                Me._col_PaymentDate = value

                Me.SendPropertyChanged("col_PaymentDate")

            End If

        End Set

    End Property

    <Column(Storage:="_col_CreatedDate", DbType:="SmallDateTime")>
    Public Property col_CreatedDate() As System.Nullable(Of Date)

        Get

            Return Me._col_CreatedDate

        End Get

        Set

            If (Me._col_CreatedDate.Equals(value) = false) Then

                Me.SendPropertyChanging()

                Me._col_CreatedDate = value

                Me.SendPropertyChanged("col_CreatedDate")

            End If

        End Set

    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As System.Nullable(Of Int32)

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

    <Column(Storage:="_col_PaymentServiceBillType", DbType:="Int")>
    Public Property col_PaymentServiceBillType() As System.Nullable(Of Int32)

        Get

            Return Me._col_PaymentServiceBillType

        End Get

        Set

            If (Me._col_PaymentServiceBillType.Equals(value) = false) Then

                Me.SendPropertyChanging()

                Me._col_PaymentServiceBillType = value

                Me.SendPropertyChanged("col_PaymentServiceBillType")

            End If

        End Set

    End Property

    <Column(Storage:="_col_Status", DbType:="Int")>
    Public Property col_Status() As System.Nullable(Of Int32)

        Get

            Return Me._col_Status

        End Get

        Set

            If (Me._col_Status.Equals(value) = false) Then

                Me.SendPropertyChanging()

                Me._col_Status = value

                Me.SendPropertyChanged("col_Status")

            End If

        End Set

    End Property

    ''' <summary>
    ''' Links the log row to its payment service through col_PaymentServiceID; the matching
    ''' collection on the other side is tbl_PaymentService.tbl_PaymentServiceLogs.
    ''' </summary>
    <Association(Name:="tbl_PaymentService_tbl_PaymentServiceLog", Storage:="_tbl_PaymentService", ThisKey:="col_PaymentServiceID", OtherKey:="col_ID", IsForeignKey:=true)>
    Public Property tbl_PaymentService() As Torritix.Data.tbl_PaymentService

        Get

            Return Me._tbl_PaymentService.Entity

        End Get

        Set

            Dim previousValue As Torritix.Data.tbl_PaymentService = Me._tbl_PaymentService.Entity

            ' The body runs when the new service differs from the current one, or when nothing has
            ' been loaded or assigned yet. Even a first assignment of Nothing therefore marks the
            ' reference as assigned and locks the raw ID setter.
            If ((Object.Equals(previousValue, value) = false) _
                        OrElse (Me._tbl_PaymentService.HasLoadedOrAssignedValue = false)) Then

                Me.SendPropertyChanging()

                ' Detaches from the old service first by clearing the reference and removing this
                ' row from the old service's collection, so the row is not left in that service's
                ' list.
                If (Not (previousValue) Is Nothing) Then

                    Me._tbl_PaymentService.Entity = Nothing

                    previousValue.tbl_PaymentServiceLogs.Remove(Me)

                End If

                ' The new entity is stored before the collection Add and the ID write, so when the
                ' new parent receives this row, its reference already points back at that parent.
                Me._tbl_PaymentService.Entity = value

                If (Not (value) Is Nothing) Then

                    value.tbl_PaymentServiceLogs.Add(Me)

                    ' Writes the backing field directly rather than going through
                    ' col_PaymentServiceID, whose setter would now throw because the reference
                    ' holds an assigned value. The ID is copied from value.col_ID at this moment,
                    ' e.g. a service with col_ID 7 makes this 7.
                    Me._col_PaymentServiceID = value.col_ID

                Else

                    ' Clearing the association also clears the nullable key, so the column becomes
                    ' NULL on submit.
                    Me._col_PaymentServiceID = Nothing

                End If

                Me.SendPropertyChanged("tbl_PaymentService")

            End If

        End Set

    End Property

    ''' <summary>
    ''' Same pattern as tbl_PaymentService, but for the original bill: keyed by col_OriginalBillID
    ''' and paired with tbl_Bill.tbl_PaymentServiceLogs.
    ''' </summary>
    <Association(Name:="tbl_Bill_tbl_PaymentServiceLog", Storage:="_tbl_Bill", ThisKey:="col_OriginalBillID", OtherKey:="col_ID", IsForeignKey:=true)>
    Public Property tbl_Bill() As Torritix.Data.tbl_Bill

        Get

            Return Me._tbl_Bill.Entity

        End Get

        Set

            Dim previousValue As Torritix.Data.tbl_Bill = Me._tbl_Bill.Entity

            If ((Object.Equals(previousValue, value) = false) _
                        OrElse (Me._tbl_Bill.HasLoadedOrAssignedValue = false)) Then

                Me.SendPropertyChanging()

                If (Not (previousValue) Is Nothing) Then

                    Me._tbl_Bill.Entity = Nothing

                    previousValue.tbl_PaymentServiceLogs.Remove(Me)

                End If

                Me._tbl_Bill.Entity = value

                If (Not (value) Is Nothing) Then

                    value.tbl_PaymentServiceLogs.Add(Me)

                    Me._col_OriginalBillID = value.col_ID

                Else

                    Me._col_OriginalBillID = Nothing

                End If

                Me.SendPropertyChanged("tbl_Bill")

            End If

        End Set

    End Property

    ''' <summary>
    ''' Second link to tbl_Bill, keyed by col_PaymentServiceBillID and paired with the separate
    ''' tbl_PaymentServiceLogs1 collection, so assigning a bill here adds nothing to its
    ''' tbl_PaymentServiceLogs list.
    ''' </summary>
    <Association(Name:="tbl_Bill_tbl_PaymentServiceLog1", Storage:="_tbl_Bill1", ThisKey:="col_PaymentServiceBillID", OtherKey:="col_ID", IsForeignKey:=true)>
    Public Property tbl_Bill1() As Torritix.Data.tbl_Bill

        Get

            Return Me._tbl_Bill1.Entity

        End Get

        Set

            Dim previousValue As Torritix.Data.tbl_Bill = Me._tbl_Bill1.Entity

            If ((Object.Equals(previousValue, value) = false) _
                        OrElse (Me._tbl_Bill1.HasLoadedOrAssignedValue = false)) Then

                Me.SendPropertyChanging()

                If (Not (previousValue) Is Nothing) Then

                    Me._tbl_Bill1.Entity = Nothing

                    previousValue.tbl_PaymentServiceLogs1.Remove(Me)

                End If

                Me._tbl_Bill1.Entity = value

                If (Not (value) Is Nothing) Then

                    value.tbl_PaymentServiceLogs1.Add(Me)

                    Me._col_PaymentServiceBillID = value.col_ID

                Else

                    Me._col_PaymentServiceBillID = Nothing

                End If

                Me.SendPropertyChanged("tbl_Bill1")

            End If

        End Set

    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Called by every setter before its field changes; it raises only when a handler is attached,
    ''' passing the shared empty-name args each time.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()

        If (Not (Me.PropertyChangingEvent) Is Nothing) Then

            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)

        End If

    End Sub

    ''' <summary>
    ''' Called after each change with the property's name, for example "col_Amount" or "tbl_Bill";
    ''' unlike SendPropertyChanging, it builds a new args object per call.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)

        If (Not (Me.PropertyChangedEvent) Is Nothing) Then

            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))

        End If

    End Sub

End Class
