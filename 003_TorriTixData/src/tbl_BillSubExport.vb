' Maps one row of dbo.tbl_BillSubExport to a LINQ to SQL entity holding export and voucher-number
' strings for a parent tbl_BillSub row. Setters compare, raise PropertyChanging, store and raise
' PropertyChanged, so change tracking sees each real edit while assignments that change nothing
' stay silent. The col_BillSubID key and the tbl_BillSub reference are kept consistent, and the
' reference setter also updates the parent's tbl_BillSubExports collection. No OnSaving override
' exists here, so col_UserID changes only through its own setter.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.tbl_BillSubExport")>
Public Class tbl_BillSubExport
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Database identity key; it is 0 until the row is inserted and AutoSync copies the generated
    ''' value back.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_BillSubID As Integer
    Private _col_UserID As Nullable(Of Integer)
    Private _col_Export As String
    Private _col_VoucherNumber As String
    Private _tbl_BillSub As EntityRef(Of tbl_BillSub)

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    Public Sub New()
        MyBase.New()
        ' The default EntityRef has no parent and no loaded or assigned value, so col_BillSubID
        ' can be set directly until a parent is loaded or assigned.
        Me._tbl_BillSub = CType(Nothing, EntityRef(Of tbl_BillSub))
    End Sub

    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If (Me._col_ID = value) = False Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_BillSubID", DbType:="Int NOT NULL")>
    Public Property col_BillSubID() As Integer
        Get
            Return Me._col_BillSubID
        End Get
        Set(ByVal value As Integer)
            If (Me._col_BillSubID = value) = False Then
                ' Throws once the parent reference is loaded or assigned, which keeps the key and
                ' the reference from naming different rows; change the parent through tbl_BillSub.
                If Me._tbl_BillSub.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_BillSubID = value
                Me.SendPropertyChanged("col_BillSubID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Me._col_UserID.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Export", DbType:="NVarChar(50)")>
    Public Property col_Export() As String
        Get
            Return Me._col_Export
        End Get
        Set(ByVal value As String)
            ' Nothing and an empty string compare as different here, so switching between them
            ' raises events; the column holds up to 50 characters.
            If String.Equals(Me._col_Export, value) = False Then
                Me.SendPropertyChanging()
                Me._col_Export = value
                Me.SendPropertyChanged("col_Export")
            End If
        End Set
    End Property

    <Column(Storage:="_col_VoucherNumber", DbType:="NVarChar(50)")>
    Public Property col_VoucherNumber() As String
        Get
            Return Me._col_VoucherNumber
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._col_VoucherNumber, value) = False Then
                Me.SendPropertyChanging()
                Me._col_VoucherNumber = value
                Me.SendPropertyChanged("col_VoucherNumber")
            End If
        End Set
    End Property

    <Association(Name:="tbl_BillSub_tbl_BillSubExport", Storage:="_tbl_BillSub", ThisKey:="col_BillSubID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_BillSub() As tbl_BillSub
        Get
            Return Me._tbl_BillSub.Entity
        End Get
        Set(ByVal value As tbl_BillSub)
            Dim previousValue As tbl_BillSub = Me._tbl_BillSub.Entity
            ' A first assignment runs even when the value is Nothing, which marks the reference as
            ' assigned and locks col_BillSubID against direct edits.
            If (Object.Equals(previousValue, value) = False) OrElse (Me._tbl_BillSub.HasLoadedOrAssignedValue = False) Then
                Me.SendPropertyChanging()
                If (previousValue Is Nothing) = False Then
                    ' Cleared before the Remove so that a re-entry into this setter sees no
                    ' previous parent and returns at once.
                    Me._tbl_BillSub.Entity = Nothing
                    previousValue.tbl_BillSubExports.Remove(Me)
                End If
                Me._tbl_BillSub.Entity = value
                If (value Is Nothing) = False Then
                    ' The key is written to the backing field directly because the col_BillSubID
                    ' setter would throw now that the reference is assigned; with no parent it
                    ' falls back to 0.
                    value.tbl_BillSubExports.Add(Me)
                    Me._col_BillSubID = value.col_ID
                Else
                    Me._col_BillSubID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_BillSub")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the shared empty-name args, so handlers cannot tell which property is changing.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent Is Nothing) = False Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Me.PropertyChangedEvent Is Nothing) = False Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
