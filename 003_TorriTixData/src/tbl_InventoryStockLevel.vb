' Maps one row of dbo.tbl_InventoryStockLevel for LINQ to SQL, recording the current stock count
' of one inventory unit at one inventory location. The two integer key columns are mirrored by
' EntityRef references. A key can be written directly only until its reference is loaded or
' assigned. After that, setting the reference property updates the key, removes this row from the
' old parent's stock-level collection and adds it to the new one. Every setter raises
' PropertyChanging before a real change and PropertyChanged after, so a change-tracking
' DataContext can record the row first.
Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System

<TableAttribute(Name:="dbo.tbl_InventoryStockLevel")> _
Public Class tbl_InventoryStockLevel
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Returns the identity key for EntityBase callers; it stays 0 on an unsaved object unless set,
    ''' until the inserted value is synced back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Public Sub New()
        MyBase.New()
        ' Both references start with nothing loaded or assigned, which is what lets the two key
        ' setters accept direct writes on a new row.
        Me._tbl_InventoryUnit = CType(Nothing, EntityRef(Of tbl_InventoryUnit))
        Me._tbl_InventoryLocation = CType(Nothing, EntityRef(Of tbl_InventoryLocation))
    End Sub

    Private _col_ID As Integer

    ''' <summary>
    ''' The database generates this key on insert and AutoSync copies it back; loading fills the
    ''' field through Storage without raising events.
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

    Private _col_InventoryUnitID As Integer

    <Column(Storage:="_col_InventoryUnitID", DbType:="Int NOT NULL")> _
    Public Property col_InventoryUnitID() As Integer
        Get
            Return Me._col_InventoryUnitID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_InventoryUnitID = value) _
                        = False) Then
                ' With the unit reference loaded or assigned, a different raw key would disagree
                ' with it, so the exception is thrown; change the unit through tbl_InventoryUnit
                ' instead.
                If Me._tbl_InventoryUnit.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_InventoryUnitID = value
                Me.SendPropertyChanged("col_InventoryUnitID")
            End If
        End Set
    End Property

    Private _col_InventoryLocationID As Integer

    <Column(Storage:="_col_InventoryLocationID", DbType:="Int NOT NULL")> _
    Public Property col_InventoryLocationID() As Integer
        Get
            Return Me._col_InventoryLocationID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_InventoryLocationID = value) _
                        = False) Then
                ' Same guard for the location: once its reference is set or loaded, change it
                ' through tbl_InventoryLocation.
                If Me._tbl_InventoryLocation.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_InventoryLocationID = value
                Me.SendPropertyChanged("col_InventoryLocationID")
            End If
        End Set
    End Property

    Private _col_CurrentStock As Integer

    <Column(Storage:="_col_CurrentStock", DbType:="Int NOT NULL")> _
    Public Property col_CurrentStock() As Integer
        Get
            Return Me._col_CurrentStock
        End Get
        Set(ByVal value As Integer)
            ' Plain integer with no range check, so zero and negative counts are stored as given.
            If ((Me._col_CurrentStock = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_CurrentStock = value
                Me.SendPropertyChanged("col_CurrentStock")
            End If
        End Set
    End Property

    Private _tbl_InventoryUnit As EntityRef(Of tbl_InventoryUnit)

    <Association(Name:="tbl_InventoryUnit_tbl_InventoryStockLevel", Storage:="_tbl_InventoryUnit", ThisKey:="col_InventoryUnitID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_InventoryUnit() As tbl_InventoryUnit
        Get
            Return Me._tbl_InventoryUnit.Entity
        End Get
        Set(ByVal value As tbl_InventoryUnit)
            Dim previousValue As tbl_InventoryUnit = Me._tbl_InventoryUnit.Entity
            ' Proceeds on a real change, or when the reference has never been loaded or assigned,
            ' so a first assignment of Nothing still marks it assigned and locks
            ' col_InventoryUnitID.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_InventoryUnit.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' Clearing the reference before removing this row from the old unit's
                    ' collection means that if the removal calls back into this setter with
                    ' Nothing, the check above finds no change and returns.
                    Me._tbl_InventoryUnit.Entity = Nothing
                    previousValue.tbl_InventoryStockLevels.Remove(Me)
                End If
                Me._tbl_InventoryUnit.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryStockLevels.Add(Me)
                    ' Written to the field because the key setter would now throw; a unit with
                    ' col_ID 7 sets the key to 7, and Nothing sets it to 0.
                    Me._col_InventoryUnitID = value.col_ID
                Else
                    Me._col_InventoryUnitID = CType(Nothing, Integer)
                End If
                ' Only the reference name is reported; no PropertyChanged is raised for
                ' col_InventoryUnitID.
                Me.SendPropertyChanged("tbl_InventoryUnit")
            End If
        End Set
    End Property

    Private _tbl_InventoryLocation As EntityRef(Of tbl_InventoryLocation)

    <Association(Name:="tbl_InventoryLocation_tbl_InventoryStockLevel", Storage:="_tbl_InventoryLocation", ThisKey:="col_InventoryLocationID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_InventoryLocation() As tbl_InventoryLocation
        Get
            Return Me._tbl_InventoryLocation.Entity
        End Get
        Set(ByVal value As tbl_InventoryLocation)
            Dim previousValue As tbl_InventoryLocation = Me._tbl_InventoryLocation.Entity
            ' Same sequence as the unit reference, applied to the location and its stock-level
            ' collection.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_InventoryLocation.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_InventoryLocation.Entity = Nothing
                    previousValue.tbl_InventoryStockLevels.Remove(Me)
                End If
                Me._tbl_InventoryLocation.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryStockLevels.Add(Me)
                    ' For a location whose col_ID is 3 the key becomes 3; assigning Nothing below
                    ' sets it to 0.
                    Me._col_InventoryLocationID = value.col_ID
                Else
                    Me._col_InventoryLocationID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_InventoryLocation")
            End If
        End Set
    End Property
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One shared args object serves every PropertyChanging raise, so that event never says which
    ''' property is changing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the delegate VB creates behind the event, so nothing is raised
        ' when no handler is attached.
        If ((Me.PropertyChangingEvent Is Nothing) _
                    = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing) _
                    = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
