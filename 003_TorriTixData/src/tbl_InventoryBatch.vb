' Maps dbo.tbl_InventoryBatch rows for LINQ to SQL, with columns for a batch key, a producer batch
' number, an expiry date and a comment. It also holds a single-valued link to a
' tbl_InventoryMovement. The primary key col_BatchID doubles as the foreign key of that link. The
' movement setter copies the movement's col_ID into it, and the key setter throws once the
' reference is loaded or assigned. Every setter raises PropertyChanging before and PropertyChanged
' after a real change, and raises neither when the value is the same.
Imports pvStdLib.modUtility
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<TableAttribute(Name:="dbo.tbl_InventoryBatch")> _
Partial Public Class tbl_InventoryBatch
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Public Sub New()
        MyBase.New
        ' The reference starts empty, so col_BatchID can be set directly until a movement is
        ' loaded or assigned.
        Me._tbl_InventoryMovement = CType(Nothing, EntityRef(Of tbl_InventoryMovement))
    End Sub

    Private _col_BatchID As Integer
    Private _col_ProducerBatchNo As String
    Private _col_ExpiryDate As System.Nullable(Of Date)
    Private _col_Comment As String

    Private _tbl_InventoryMovement As EntityRef(Of tbl_InventoryMovement)

    ''' <summary>
    ''' The key is not database-generated. Assigning tbl_InventoryMovement fills it from the
    ''' movement's col_ID, so a batch shares its key with one movement.
    ''' </summary>
    <Column(Storage:="_col_BatchID", DbType:="Int NOT NULL", IsPrimaryKey:=true)> _
    Public Property col_BatchID() As Integer
        Get
            Return Me._col_BatchID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_BatchID = value)  _
                        = false) Then
                ' After a movement is attached, the key must follow that movement, so a direct
                ' change throws instead of splitting key and reference.
                If Me._tbl_InventoryMovement.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_BatchID = value
                Me.SendPropertyChanged("col_BatchID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ProducerBatchNo", DbType:="NVarChar(50)")> _
    Public Property col_ProducerBatchNo() As String
        Get
            Return Me._col_ProducerBatchNo
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals treats Nothing and "" as different, so switching between
            ' them raises events.
            If (String.Equals(Me._col_ProducerBatchNo, value) = false) Then
                Me.SendPropertyChanging
                Me._col_ProducerBatchNo = value
                Me.SendPropertyChanged("col_ProducerBatchNo")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ExpiryDate", DbType:="DateTime")> _
    Public Property col_ExpiryDate() As System.Nullable(Of Date)
        Get
            Return Me._col_ExpiryDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            ' Two Nothing values compare equal. Any difference in the date or the time of day
            ' counts as a change.
            If (Me._col_ExpiryDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_ExpiryDate = value
                Me.SendPropertyChanged("col_ExpiryDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Comment", DbType:="NVarChar(300)")> _
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(ByVal value As String)
            ' The NVarChar(300) limit is not checked here; the setter stores a string of any
            ' length.
            If (String.Equals(Me._col_Comment, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    <Association(Name:="tbl_InventoryMovement_tbl_InventoryBatch", Storage:="_tbl_InventoryMovement", ThisKey:="col_BatchID", OtherKey:="col_ID", IsForeignKey:=true)> _
    Public Property tbl_InventoryMovement() As tbl_InventoryMovement
        Get
            Return Me._tbl_InventoryMovement.Entity
        End Get
        Set(ByVal value As tbl_InventoryMovement)
            Dim previousValue As tbl_InventoryMovement = Me._tbl_InventoryMovement.Entity
            ' The setter also runs when the reference was never loaded or assigned, even if the
            ' value passed is Nothing.
            If ((Object.Equals(previousValue, value)  _
                        = false)  _
                        OrElse (Me._tbl_InventoryMovement.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                ' This side is cleared before the old movement is told, so a call that comes back
                ' into this setter sees Nothing as the current movement. The movement holds one
                ' batch, not a collection, so its back reference is set to Nothing.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_InventoryMovement.Entity = Nothing
                    previousValue.tbl_InventoryBatch = Nothing
                End If
                Me._tbl_InventoryMovement.Entity = value
                If (Not (value) Is Nothing) Then
                    ' The link is made on both sides, and then the key is copied into the field.
                    ' For example, a movement with col_ID 15 gives this batch the key 15.
                    value.tbl_InventoryBatch = Me
                    Me._col_BatchID = value.col_ID
                Else
                    ' Clearing the movement leaves the primary key at 0, the Integer default.
                    Me._col_BatchID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_InventoryMovement")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised only when a handler is attached, and always with the shared empty-name args.
    ''' </summary>
    Protected Overridable Overloads Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Each raise carries the name passed by the setter, such as "col_ExpiryDate".
    ''' </summary>
    Protected Overridable Overloads Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
