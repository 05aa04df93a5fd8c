' Maps rows of dbo.tbl_InventoryItemPriceSettingMethod for LINQ to SQL. Each instance holds one
' row's ID, method text and user ID, plus the collection of tbl_InventoryItem rows that refer to
' it. Every property setter compares the old and new values; only when they differ does it raise
' PropertyChanging before storing and PropertyChanged after. The item collection calls back into
' this class whenever members are added or removed, so each child's back-reference stays pointed
' here.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_InventoryItemPriceSettingMethod")>  _
Public Class tbl_InventoryItemPriceSettingMethod
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' One shared argument object with an empty property name is reused by every PropertyChanging
    ''' notification, so nothing is allocated per change. Listeners cannot tell from it which
    ''' property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _col_ID As Integer
    
    Private _col_PriceSettingMethod As String
    
    Private _col_UserID As Integer
    
    Private _tbl_InventoryItems As EntitySet(Of tbl_InventoryItem)
    
    Public Sub New()
        MyBase.New
        ' The two delegates make the set call attach_tbl_InventoryItems on every add and
        ' detach_tbl_InventoryItems on every remove, which keeps the child side of the association
        ' in step.
        Me._tbl_InventoryItems = New EntitySet(Of tbl_InventoryItem)(AddressOf Me.attach_tbl_InventoryItems, AddressOf Me.detach_tbl_InventoryItems)
    End Sub
    
    ''' <summary>
    ''' The database assigns this identity key, and AutoSync.OnInsert reads the generated value back
    ''' into the property after an insert. A new object holds 0 here until then unless it is set.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' Equal values return without any event, so setting 7 over 7 marks nothing as changed.
            If ((Me._col_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceSettingMethod", DbType:="NVarChar(150) NOT NULL", CanBeNull:=false)>  _
    Public Property col_PriceSettingMethod() As String
        Get
            Return Me._col_PriceSettingMethod
        End Get
        Set
            ' String.Equals accepts Nothing on either side and compares ordinally and
            ' case-sensitively, so changing "abc" to "ABC" counts as a change and raises both
            ' events.
            If (String.Equals(Me._col_PriceSettingMethod, value) = false) Then
                Me.SendPropertyChanging
                Me._col_PriceSettingMethod = value
                Me.SendPropertyChanged("col_PriceSettingMethod")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int NOT NULL")>  _
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set
            If ((Me._col_UserID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Links this row's col_ID to the col_PriceSettingMethod column of tbl_InventoryItem. Setting
    ''' the property does not replace the set object; it copies the given items into it with Assign.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryItemPriceSettingMethod_tbl_InventoryItem", Storage:="_tbl_InventoryItems", ThisKey:="col_ID", OtherKey:="col_PriceSettingMethod")>  _
    Public Property tbl_InventoryItems() As EntitySet(Of tbl_InventoryItem)
        Get
            Return Me._tbl_InventoryItems
        End Get
        Set
            Me._tbl_InventoryItems.Assign(value)
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the event's hidden backing delegate, and it is Nothing when no
        ' handler is attached, so nothing is raised then.
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    
    ''' <summary>
    ''' Raises PropertyChanging on this parent first, because adding a child alters its collection,
    ''' then points the child's reference back here.
    ''' </summary>
    Private Sub attach_tbl_InventoryItems(ByVal entity As tbl_InventoryItem)
        Me.SendPropertyChanging
        entity.tbl_InventoryItemPriceSettingMethod = Me
    End Sub
    
    ''' <summary>
    ''' Signals that this parent is changing, then clears the child's reference as it leaves the
    ''' set.
    ''' </summary>
    Private Sub detach_tbl_InventoryItems(ByVal entity As tbl_InventoryItem)
        Me.SendPropertyChanging
        entity.tbl_InventoryItemPriceSettingMethod = Nothing
    End Sub
End Class
