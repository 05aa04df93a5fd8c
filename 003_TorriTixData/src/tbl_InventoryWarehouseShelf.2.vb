' Maps one row of dbo.tbl_InventoryWarehouseShelf for LINQ to SQL: a shelf position given by
' location, row, column and level inside one warehouse, plus the movement details stored at it.
' col_WarehouseID and the tbl_InventoryWarehouse reference are kept in step, and the warehouse's
' shelf collection is updated whenever the reference changes. Setters raise PropertyChanging and
' PropertyChanged only on real changes, and OnValidate stamps col_UserID with the current user on
' insert and update.
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_InventoryWarehouseShelf")> _
Partial Public Class tbl_InventoryWarehouseShelf
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Shared for every PropertyChanging event; the empty name only tells listeners that some
    ''' property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    ''' <summary>
    ''' Kept in step with _tbl_InventoryWarehouse by the tbl_InventoryWarehouse setter.
    ''' </summary>
    Private _col_WarehouseID As Integer

    Private _col_Location As String

    ''' <summary>
    ''' Row, column and level are optional strings of at most five characters; only the location is
    ''' required.
    ''' </summary>
    Private _col_Row As String

    Private _col_Column As String

    Private _col_Level As String

    Private _col_UserID As Integer

    ''' <summary>
    ''' Its attach and detach callbacks set or clear each movement detail's
    ''' tbl_InventoryWarehouseShelf.
    ''' </summary>
    Private _tbl_InventoryMovementDetails As EntitySet(Of tbl_inventoryMovementDetail)

    Private _tbl_InventoryWarehouse As EntityRef(Of tbl_InventoryWarehouse)

#Region "Extensibility Method Definitions"
    Partial Private Sub OnLoaded()
    End Sub
    Partial Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
    End Sub
    Partial Private Sub OnCreated()
    End Sub
#End Region

    Public Sub New()
        MyBase.New()

        ' LINQ to SQL runs the attach callback on Add and the detach callback on Remove.
        Me._tbl_InventoryMovementDetails = New EntitySet(Of tbl_inventoryMovementDetail)(New Action(Of tbl_inventoryMovementDetail)(AddressOf Me.attach_tbl_InventoryMovementDetails), New Action(Of tbl_inventoryMovementDetail)(AddressOf Me.detach_tbl_InventoryMovementDetails))
        Me._tbl_InventoryWarehouse = New EntityRef(Of tbl_InventoryWarehouse)()

        Me.OnCreated()
    End Sub

    ''' <summary>
    ''' Database identity; AutoSync.OnInsert writes the generated value back after insert, so a new
    ''' shelf holds 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_WarehouseID", DbType:="Int NOT NULL")> _
    Public Property col_WarehouseID() As Integer
        Get
            Return Me._col_WarehouseID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_WarehouseID = value) = False) Then
                ' Once tbl_InventoryWarehouse is loaded or assigned, writing the key directly
                ' throws; move a shelf by assigning the warehouse instead.
                If Me._tbl_InventoryWarehouse.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_WarehouseID = value
                Me.SendPropertyChanged("col_WarehouseID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Location", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property col_Location() As String
        Get
            Return Me._col_Location
        End Get
        Set(ByVal value As String)
            ' String.Equals is case-sensitive and treats Nothing and Nothing as equal.
            If (String.Equals(Me._col_Location, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Location = value
                Me.SendPropertyChanged("col_Location")
            End If
        End Set
    End Property

    ''' <summary>
    ''' May hold Nothing, because the column allows NULL.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Row", DbType:="NVarChar(5)")> _
    Public Property col_Row() As String
        Get
            Return Me._col_Row
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Row, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Row = value
                Me.SendPropertyChanged("col_Row")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Column", DbType:="NVarChar(5)")> _
    Public Property col_Column() As String
        Get
            Return Me._col_Column
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Column, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Column = value
                Me.SendPropertyChanged("col_Column")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Level", DbType:="NVarChar(5)")> _
    Public Property col_Level() As String
        Get
            Return Me._col_Level
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Level, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Level = value
                Me.SendPropertyChanged("col_Level")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int NOT NULL")> _
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_UserID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds the movement details whose col_LocationID equals this shelf's col_ID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryWarehouseShelf_tbl_InventoryMovementDetail", Storage:="_tbl_InventoryMovementDetails", ThisKey:="col_ID", OtherKey:="col_LocationID")> _
    Public Property tbl_InventoryMovementDetails() As EntitySet(Of tbl_inventoryMovementDetail)
        Get
            Return Me._tbl_InventoryMovementDetails
        End Get
        Set(ByVal value As EntitySet(Of tbl_inventoryMovementDetail))
            ' Assign refills the existing set, so the callbacks run for each item.
            Me._tbl_InventoryMovementDetails.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryWarehouse_tbl_InventoryWarehouseShelf", Storage:="_tbl_InventoryWarehouse", ThisKey:="col_WarehouseID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_InventoryWarehouse() As tbl_InventoryWarehouse
        Get
            Return Me._tbl_InventoryWarehouse.Entity
        End Get
        Set(ByVal value As tbl_InventoryWarehouse)
            Dim previousValue As tbl_InventoryWarehouse = Me._tbl_InventoryWarehouse.Entity
            ' Proceeds on a different warehouse, or on the first assignment even when that
            ' assignment is Nothing.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_InventoryWarehouse.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' Remove runs that warehouse's detach_tbl_InventoryWarehouseShelfs, which sets
                ' this property to Nothing again. The reference is already cleared and marked
                ' assigned, so the nested call sees Nothing equal to Nothing and does nothing.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_InventoryWarehouse.Entity = Nothing
                    previousValue.tbl_InventoryWarehouseShelfs.Remove(Me)
                End If
                ' Assigned before Add because Add runs the warehouse's attach callback, which sets
                ' this property to value again. With the reference already holding value, that
                ' nested call stops at the equality check.
                Me._tbl_InventoryWarehouse.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_InventoryWarehouseShelfs.Add(Me)
                    ' Writes the field directly because the col_WarehouseID setter would throw now
                    ' that the reference is assigned.
                    Me._col_WarehouseID = value.col_ID
                Else
                    ' With no warehouse the key falls back to 0.
                    Me._col_WarehouseID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_InventoryWarehouse")
            End If
        End Set
    End Property


    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Setters call this before changing a field, so the change tracker can keep the original
    ''' values.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Raises PropertyChanging on this shelf, then points the added movement detail at this shelf.
    ''' </summary>
    Private Sub attach_tbl_InventoryMovementDetails(ByVal entity As tbl_inventoryMovementDetail)
        Me.SendPropertyChanging()
        entity.tbl_InventoryWarehouseShelf = Me
    End Sub

    ''' <summary>
    ''' Clears the removed movement detail's shelf reference.
    ''' </summary>
    Private Sub detach_tbl_InventoryMovementDetails(ByVal entity As tbl_inventoryMovementDetail)
        Me.SendPropertyChanging()
        entity.tbl_InventoryWarehouseShelf = Nothing
    End Sub

    ''' <summary>
    ''' Returns the identity key, 0 before insert.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Implements the partial OnValidate hook, which LINQ to SQL calls for each changed entity
    ''' during SubmitChanges. Insert and Update stamp col_UserID with the current user's id, and
    ''' Delete leaves it as it is. Unlike the warehouse's ContextOnSubmit, this hook sets no account
    ''' client.
    ''' </summary>
    Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)

        Select Case action
            Case System.Data.Linq.ChangeAction.Insert, System.Data.Linq.ChangeAction.Update
                Me.col_UserID = Torritix.Security.User.UserId
        End Select
    End Sub

End Class
