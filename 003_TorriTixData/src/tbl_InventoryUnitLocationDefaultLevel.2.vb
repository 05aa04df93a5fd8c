Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_InventoryUnitLocationDefaultLevel")>  _
Partial Public Class tbl_InventoryUnitLocationDefaultLevel
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Shared by all instances. PropertyChanging never names the property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    ''' <summary>
    ''' The col_ID mapping names this field as its Storage, so LINQ to SQL reads and writes it
    ''' directly when it loads rows or copies back the identity. That path skips the setter and its
    ''' change events.
    ''' </summary>
    Private _col_ID As Integer
    
    ''' <summary>
    ''' This is the ThisKey side of the tbl_InventoryUnit association. The association setter writes
    ''' this field directly to keep it in step with _tbl_InventoryUnit.
    ''' </summary>
    Private _col_InventoryUnitID As Integer
    
    ''' <summary>
    ''' This is the ThisKey side of the tbl_InventoryLocation association, kept in step by that
    ''' setter in the same way.
    ''' </summary>
    Private _col_InventoryLocationID As Integer
    
    ''' <summary>
    ''' Stored in the stock unit as a whole number. The partial class converts entered decimal
    ''' levels into it.
    ''' </summary>
    Private _col_MaxLevel As Integer
    
    ''' <summary>
    ''' Same unit and conversion as col_MaxLevel.
    ''' </summary>
    Private _col_MinLevel As Integer
    
    ''' <summary>
    ''' The column is mapped as NOT NULL Int with no association in this class, so nothing here
    ''' checks it against another table. A new instance holds 0 until it is set.
    ''' </summary>
    Private _col_UserID As Integer
    
    ''' <summary>
    ''' HasLoadedOrAssignedValue on this reference decides whether the col_InventoryUnitID setter
    ''' still accepts a value or throws.
    ''' </summary>
    Private _tbl_InventoryUnit As EntityRef(Of tbl_InventoryUnit)
    
    ''' <summary>
    ''' This reference does the same for col_InventoryLocationID.
    ''' </summary>
    Private _tbl_InventoryLocation As EntityRef(Of tbl_InventoryLocation)
    
    Partial Private Sub OnCreated()
    End Sub
    
    ''' <summary>
    ''' Both references start empty, with HasLoadedOrAssignedValue False, so col_InventoryUnitID and
    ''' col_InventoryLocationID can be set directly until an association is loaded or assigned.
    ''' OnCreated runs last, after both are in place.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        MyBase.New
        Me._tbl_InventoryUnit = New EntityRef(Of tbl_InventoryUnit)
        Me._tbl_InventoryLocation = New EntityRef(Of tbl_InventoryLocation)
        ' The partial method has an empty body here, so the call has no effect unless another
        ' partial declaration supplies a body.
        OnCreated
    End Sub
    
    ''' <summary>
    ''' The identity comes from the database and is copied back on insert. It is 0 for unsaved rows.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' An unchanged value raises neither event. For example, assigning 5 over 5 leaves the
            ' entity unmodified for any change tracker listening to these events.
            If ((Me._col_ID = value)  _
                        = false) Then
                ' Changing is raised before the field is written, so a listener can capture the
                ' old value first.
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InventoryUnitID", DbType:="Int NOT NULL")>  _
    Public Property col_InventoryUnitID() As Integer
        Get
            Return Me._col_InventoryUnitID
        End Get
        Set
            If ((Me._col_InventoryUnitID = value)  _
                        = false) Then
                ' After tbl_InventoryUnit is loaded or assigned, change the unit through that
                ' property. Setting the ID throws ForeignKeyReferenceAlreadyHasValueException.
                If Me._tbl_InventoryUnit.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_InventoryUnitID = value
                Me.SendPropertyChanged("col_InventoryUnitID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InventoryLocationID", DbType:="Int NOT NULL")>  _
    Public Property col_InventoryLocationID() As Integer
        Get
            Return Me._col_InventoryLocationID
        End Get
        Set
            If ((Me._col_InventoryLocationID = value)  _
                        = false) Then
                ' Same rule for the location: once tbl_InventoryLocation is set, this setter
                ' throws.
                If Me._tbl_InventoryLocation.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_InventoryLocationID = value
                Me.SendPropertyChanged("col_InventoryLocationID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MaxLevel", DbType:="Int NOT NULL")>  _
    Public Property col_MaxLevel() As Integer
        Get
            Return Me._col_MaxLevel
        End Get
        Set
            ' Any Integer is accepted. The setter compares only the old and new values of this one
            ' field.
            If ((Me._col_MaxLevel = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_MaxLevel = value
                Me.SendPropertyChanged("col_MaxLevel")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MinLevel", DbType:="Int NOT NULL")>  _
    Public Property col_MinLevel() As Integer
        Get
            Return Me._col_MinLevel
        End Get
        Set
            If ((Me._col_MinLevel = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_MinLevel = value
                Me.SendPropertyChanged("col_MinLevel")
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
    ''' ThisKey col_InventoryUnitID matches OtherKey col_ID on the unit. IsForeignKey marks this row
    ''' as the child side, which is why the setter below maintains the key field itself.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryUnit_tbl_InventoryUnitLocationDefaultLevel", Storage:="_tbl_InventoryUnit", ThisKey:="col_InventoryUnitID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_InventoryUnit() As tbl_InventoryUnit
        Get
            Return Me._tbl_InventoryUnit.Entity
        End Get
        Set
            ' The old entity is captured before anything changes, so it can be detached from its
            ' collection afterwards.
            Dim previousValue As tbl_InventoryUnit = Me._tbl_InventoryUnit.Entity
            ' The second condition makes the first assignment count even when it equals the empty
            ' default.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_InventoryUnit.HasLoadedOrAssignedValue = false)) Then
                ' One Changing event covers the whole move: the reference, both collections and
                ' the key field.
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    ' Clearing the reference first stops the old unit's Remove from calling back
                    ' into this setter in a loop.
                    Me._tbl_InventoryUnit.Entity = Nothing
                    previousValue.tbl_InventoryUnitLocationDefaultLevels.Remove(Me)
                End If
                Me._tbl_InventoryUnit.Entity = value
                ' For example, moving from a unit with col_ID 3 to one with col_ID 7 removes this
                ' row from unit 3's collection. It then adds the row to unit 7's collection and
                ' leaves col_InventoryUnitID at 7.
                If (Not (value) Is Nothing) Then
                    ' Entity is already set to value here. If the collection's add handling
                    ' assigns this property back, the equality test finds the same entity loaded
                    ' and exits without another round.
                    value.tbl_InventoryUnitLocationDefaultLevels.Add(Me)
                    ' Writes the key field directly, because the col_InventoryUnitID setter would
                    ' throw now that the reference is assigned.
                    Me._col_InventoryUnitID = value.col_ID
                Else
                    ' Clearing leaves 0 in a NOT NULL key, so a unit must be set again before
                    ' saving.
                    Me._col_InventoryUnitID = CType(Nothing,Integer)
                End If
                ' Only the association name is reported. No PropertyChanged is raised for
                ' col_InventoryUnitID, although its value may have changed above.
                Me.SendPropertyChanged("tbl_InventoryUnit")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The location works the same way: ThisKey col_InventoryLocationID matches col_ID on
    ''' tbl_InventoryLocation, with this row as the foreign-key side.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryLocation_tbl_InventoryUnitLocationDefaultLevel", Storage:="_tbl_InventoryLocation", ThisKey:="col_InventoryLocationID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_InventoryLocation() As tbl_InventoryLocation
        Get
            Return Me._tbl_InventoryLocation.Entity
        End Get
        Set
            ' This setter mirrors the unit setter step for step, using the location's collection
            ' and col_InventoryLocationID.
            Dim previousValue As tbl_InventoryLocation = Me._tbl_InventoryLocation.Entity
            ' The HasLoadedOrAssignedValue test lets a first assignment of Nothing still run and
            ' mark the reference as assigned.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_InventoryLocation.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    ' Setting Entity to Nothing also marks the reference as assigned. If Remove
                    ' assigns this property back with Nothing, the test above sees equal values
                    ' and does nothing.
                    Me._tbl_InventoryLocation.Entity = Nothing
                    previousValue.tbl_InventoryUnitLocationDefaultLevels.Remove(Me)
                End If
                Me._tbl_InventoryLocation.Entity = value
                If (Not (value) Is Nothing) Then
                    ' The row joins the new location's collection only after Entity holds the new
                    ' location, the same order as in the unit setter.
                    value.tbl_InventoryUnitLocationDefaultLevels.Add(Me)
                    ' LocationPath reads col_LocationPath from this entity and returns an empty
                    ' string while it is Nothing.
                    Me._col_InventoryLocationID = value.col_ID
                Else
                    ' CType(Nothing, Integer) is the Integer default, 0, which leaves the NOT NULL
                    ' key at 0 until a location is set again.
                    Me._col_InventoryLocationID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_InventoryLocation")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Every setter calls this before writing its field, and it always passes the same shared args
    ''' object. Being Overridable, it lets a derived class act on each pending change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' Each call builds new args carrying the name it was given, such as col_MaxLevel or
    ''' tbl_InventoryLocation.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            ' Setters call this only after their field has been written, so handlers reading the
            ' property see the new value.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
