' Maps one row of dbo.tbl_PaymentServiceImportLog for LINQ to SQL. Each private field backs a
' column property whose setter compares the old and new values; only on a real change does it
' raise PropertyChanging before storing and PropertyChanged after, which is how the data context
' tracks edits. The row links to one tbl_Bill through an EntityRef. The tbl_Bill property keeps
' that reference, the bill's tbl_PaymentServiceImportLogs collection and the col_BillID key in
' step, and col_BillID refuses a direct change once a bill is loaded or assigned. GetID exposes
' the database-generated key to EntityBase callers.
Option Explicit On
Option Infer Off
Option Strict On

Imports System.Data.Linq.Mapping

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_PaymentServiceImportLog")>
Public Class tbl_PaymentServiceImportLog
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Key generated by the database; it stays 0 on a new row until an insert syncs it back.
    ''' </summary>
    Private _col_ID As Integer
    ''' <summary>
    ''' Foreign key to tbl_Bill.col_ID; the tbl_Bill setter keeps it equal to the linked bill's id.
    ''' </summary>
    Private _col_BillID As Integer
    Private _col_PaymentType As Integer
    Private _col_FeeType As String
    Private _col_PayedAmount As Decimal
    Private _col_FeeVatAmount As Decimal
    Private _col_FeeAmount As Decimal
    Private _col_ReconciliationDate As System.Nullable(Of Date)
    Private _col_RDate As Date
    Private _col_BatchID As String
    Private _col_ImportStatus As Integer
    Private _col_Comment As String
    ''' <summary>
    ''' Holds the linked bill; EntityRef is a structure, so its default state means nothing is
    ''' loaded or assigned.
    ''' </summary>
    Private _tbl_Bill As System.Data.Linq.EntityRef(Of tbl_Bill)

    ''' <summary>
    ''' Returns col_ID, which is 0 for a row not yet inserted.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging event, so
    ''' listeners learn that something is about to change but not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

#Region "Extensibility Method Definitions"
#End Region

    Public Sub New()
        MyBase.New()
        ' Resets the EntityRef to its default so HasLoadedOrAssignedValue starts false; the first
        ' tbl_Bill assignment then always runs, even with Nothing.
        Me._tbl_Bill = Nothing
    End Sub

    ''' <summary>
    ''' The database fills this identity on insert, and AutoSync.OnInsert copies it back into
    ''' _col_ID after the insert.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) _
                        = false) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BillID", DbType:="Int NOT NULL")>
    Public Property col_BillID() As Integer
        Get
            Return Me._col_BillID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_BillID = value) _
                        = false) Then
                ' Once a bill is loaded or assigned, the key may only change through tbl_Bill. For
                ' example, with bill 7 attached, setting 8 throws, while setting 7 again is caught
                ' by the equality test above and does nothing.
                If Me._tbl_Bill.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_BillID = value
                Me.SendPropertyChanged("col_BillID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PaymentType", DbType:="Int NOT NULL")>
    Public Property col_PaymentType() As Integer
        Get
            Return Me._col_PaymentType
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_PaymentType = value) _
                        = false) Then
                Me.SendPropertyChanging()
                Me._col_PaymentType = value
                Me.SendPropertyChanged("col_PaymentType")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_FeeType", DbType:="NVarChar(50)")>
    Public Property col_FeeType() As String
        Get
            Return Me._col_FeeType
        End Get
        Set(ByVal value As String)
            ' String.Equals is null-safe and, unlike VB's = operator, treats Nothing and an empty
            ' string as different, so switching between them counts as a change.
            If String.Equals(Me._col_FeeType, value) = False Then
                Me.SendPropertyChanging()
                Me._col_FeeType = value
                Me.SendPropertyChanged("col_FeeType")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PayedAmount", DbType:="Money NOT NULL")>
    Public Property col_PayedAmount() As Decimal
        Get
            Return Me._col_PayedAmount
        End Get
        Set(ByVal value As Decimal)
            ' Decimal comparison ignores scale, so replacing 10.0 with 10.00 raises no events and
            ' keeps the old value.
            If ((Me._col_PayedAmount = value) _
                        = false) Then
                Me.SendPropertyChanging()
                Me._col_PayedAmount = value
                Me.SendPropertyChanged("col_PayedAmount")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_FeeVatAmount", DbType:="Money NOT NULL")>
    Public Property col_FeeVatAmount() As Decimal
        Get
            Return Me._col_FeeVatAmount
        End Get
        Set(ByVal value As Decimal)
            If ((Me._col_FeeVatAmount = value) _
                        = false) Then
                Me.SendPropertyChanging()
                Me._col_FeeVatAmount = value
                Me.SendPropertyChanged("col_FeeVatAmount")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_FeeAmount", DbType:="Money NOT NULL")>
    Public Property col_FeeAmount() As Decimal
        Get
            Return Me._col_FeeAmount
        End Get
        Set(ByVal value As Decimal)
            If ((Me._col_FeeAmount = value) _
                        = false) Then
                Me.SendPropertyChanging()
                Me._col_FeeAmount = value
                Me.SendPropertyChanged("col_FeeAmount")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SmallDateTime keeps only whole minutes, so seconds set here do not survive a round trip
    ''' through the database.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReconciliationDate", DbType:="SmallDateTime")>
    Public Property col_ReconciliationDate() As System.Nullable(Of Date)
        Get
            Return Me._col_ReconciliationDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            ' Nullable Equals is used because VB's = on nullables yields Nothing when either side
            ' is Nothing; with Equals, two Nothings match and no event fires.
            If (_col_ReconciliationDate.Equals(value) = false) Then
                Me.SendPropertyChanging()
                Me._col_ReconciliationDate = value
                Me.SendPropertyChanged("col_ReconciliationDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="SmallDateTime NOT NULL")>
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As Date)
            If ((Me._col_RDate = value) _
                        = false) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull false declares the column non-null, so a value must be set before the row is
    ''' submitted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BatchID", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>
    Public Property col_BatchID() As String
        Get
            Return Me._col_BatchID
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._col_BatchID, value) = False Then
                Me.SendPropertyChanging()
                Me._col_BatchID = value
                Me.SendPropertyChanged("col_BatchID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ImportStatus", DbType:="Int NOT NULL")>
    Public Property col_ImportStatus() As Integer
        Get
            Return Me._col_ImportStatus
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ImportStatus = value) _
                        = false) Then
                Me.SendPropertyChanging()
                Me._col_ImportStatus = value
                Me.SendPropertyChanged("col_ImportStatus")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._col_Comment, value) = False Then
                Me.SendPropertyChanging()
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Bill_tbl_PaymentServiceImportLog", Storage:="_tbl_Bill", ThisKey:="col_BillID", OtherKey:="col_ID", IsForeignKey:=true)>
    Public Property tbl_Bill() As tbl_Bill
        Get
            Return Me._tbl_Bill.Entity
        End Get
        Set(ByVal value As tbl_Bill)
            Dim previousValue As tbl_Bill = Me._tbl_Bill.Entity
            ' The second test lets the first assignment through even when it equals the unloaded
            ' default, so the reference becomes marked as assigned.
            If ((Object.Equals(previousValue, value) = false) _
                        OrElse (Me._tbl_Bill.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' Entity is cleared before the old bill's collection is updated, so any nested
                    ' call to this setter made during that removal finds no previous bill to
                    ' detach.
                    Me._tbl_Bill.Entity = Nothing
                    previousValue.tbl_PaymentServiceImportLogs.Remove(Me)
                End If
                Me._tbl_Bill.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_PaymentServiceImportLogs.Add(Me)
                    ' Writing the field directly bypasses the col_BillID setter, which would throw
                    ' now that a bill is assigned. For example, assigning a bill with col_ID 42
                    ' stores 42.
                    Me._col_BillID = value.col_ID
                Else
                    ' Detaching leaves the key at 0, the Integer default, because the column
                    ' cannot hold NULL.
                    Me._col_BillID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_Bill")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                    = true) Then
            ' A new args object carries each property's name, unlike the shared PropertyChanging
            ' args.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
