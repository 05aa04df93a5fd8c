' Maps dbo.tbl_MedicinePreparation for LINQ to SQL: a preparation with a long and a short name
' that optionally belongs to one medicine unit and owns a set of medicines. It sits in the middle
' of two associations. As a child, the tbl_MedicineUnit property keeps the nullable
' col_MedicineUnitID key and the unit's tbl_MedicinePreparations collection in step. As a parent,
' its tbl_Medicines collection calls attach and detach handlers that set or clear each medicine's
' reference back to this preparation. Before an insert or update is submitted, OnValidate stamps a
' missing user ID and runs validation, throwing if it fails.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Collections.Generic
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Security
Imports Torritix.Common.Bll


<Table(Name:="dbo.tbl_MedicinePreparation")>  _
Partial Public Class tbl_MedicinePreparation
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged, ILinqToSqlValidate
    
    ''' <summary>
    ''' Shared, property-name-free args reused for every PropertyChanging event raised by any
    ''' instance.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _col_ID As Integer
    
    Private _col_UserID As System.Nullable(Of Integer)
    
    Private _col_MedicinePreparation As String
    
    Private _col_MedicinePreparationShort As String
    
    ''' <summary>
    ''' Nullable because a preparation may have no unit; Nothing here maps to a database NULL.
    ''' </summary>
    Private _col_MedicineUnitID As System.Nullable(Of Integer)
    
    Private _tbl_Medicines As EntitySet(Of tbl_Medicine)
    
    ''' <summary>
    ''' Starts at its default value with nothing loaded or assigned, and col_MedicineUnitID may only
    ''' be edited directly while that holds.
    ''' </summary>
    Private _tbl_MedicineUnit As EntityRef(Of tbl_MedicineUnit)
    
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function
    
    Public Overrides Function ToString() As String
        Return Me.col_MedicinePreparation
    End Function
    
    ''' <summary>
    ''' Handles Insert and Update only; deletes pass straight through.
    ''' </summary>
    Private Sub OnValidate(ByVal action As ChangeAction)
        If ((action = ChangeAction.Insert)  _
                    Or (action = ChangeAction.Update)) Then
            ' Nothing and 0 both count as unset. Example: Nothing is replaced by User.UserId,
            ' while an existing 4 stays.
            If (Not Me.col_UserID.HasValue OrElse (Me.col_UserID.GetValueOrDefault = 0)) Then
                Me.col_UserID = User.UserId
            End If
            Me.Validate
            Me.ThrowExceptionOnValidationError
        End If
    End Sub
    
    Public Sub Validate() Implements Torritix.Common.Bll.ILinqToSqlValidate.Validate
    End Sub
    
    Public Sub New()
        MyBase.New
        ' The handlers are bound here, so every change to the medicines collection passes through
        ' them.
        Me._tbl_Medicines = New EntitySet(Of tbl_Medicine)(AddressOf Me.attach_tbl_Medicines, AddressOf Me.detach_tbl_Medicines)
        Me._tbl_MedicineUnit = CType(Nothing,EntityRef(Of tbl_MedicineUnit))
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            If ((Me._col_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            If (Me._col_UserID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' CanBeNull false marks this NOT NULL name as required by the mapping, unlike the optional
    ''' short name below.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicinePreparation", DbType:="NVarChar(200) NOT NULL", CanBeNull:=false)>  _
    Public Property col_MedicinePreparation() As String
        Get
            Return Me._col_MedicinePreparation
        End Get
        Set
            If (String.Equals(Me._col_MedicinePreparation, value) = false) Then
                Me.SendPropertyChanging
                Me._col_MedicinePreparation = value
                Me.SendPropertyChanged("col_MedicinePreparation")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicinePreparationShort", DbType:="NVarChar(75)")>  _
    Public Property col_MedicinePreparationShort() As String
        Get
            Return Me._col_MedicinePreparationShort
        End Get
        Set
            If (String.Equals(Me._col_MedicinePreparationShort, value) = false) Then
                Me.SendPropertyChanging
                Me._col_MedicinePreparationShort = value
                Me.SendPropertyChanged("col_MedicinePreparationShort")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineUnitID", DbType:="Int")>  _
    Public Property col_MedicineUnitID() As System.Nullable(Of Integer)
        Get
            Return Me._col_MedicineUnitID
        End Get
        Set
            ' Nullable Equals treats Nothing and Nothing as equal, but Nothing versus 3 as a
            ' change.
            If (Me._col_MedicineUnitID.Equals(value) = false) Then
                ' Once the unit reference is loaded or assigned, the raw key cannot be edited; set
                ' tbl_MedicineUnit instead.
                If Me._tbl_MedicineUnit.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_MedicineUnitID = value
                Me.SendPropertyChanged("col_MedicineUnitID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicinePreparation_tbl_Medicine", Storage:="_tbl_Medicines", ThisKey:="col_ID", OtherKey:="col_MedicinePreparationID")>  _
    Public Property tbl_Medicines() As EntitySet(Of tbl_Medicine)
        Get
            Return Me._tbl_Medicines
        End Get
        Set
            Me._tbl_Medicines.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicineUnit_tbl_MedicinePreparation", Storage:="_tbl_MedicineUnit", ThisKey:="col_MedicineUnitID", OtherKey:="col_ID", IsForeignKey:=true, DeleteRule:="CASCADE")>  _
    Public Property tbl_MedicineUnit() As tbl_MedicineUnit
        Get
            Return Me._tbl_MedicineUnit.Entity
        End Get
        Set
            Dim previousValue As tbl_MedicineUnit = Me._tbl_MedicineUnit.Entity
            ' Also runs when nothing is loaded yet, so a first assignment always marks the
            ' reference as assigned.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_MedicineUnit.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    ' Clearing the reference first means any callback from the old unit's Remove
                    ' into this setter sees equal values and stops, so it cannot recurse.
                    Me._tbl_MedicineUnit.Entity = Nothing
                    previousValue.tbl_MedicinePreparations.Remove(Me)
                End If
                Me._tbl_MedicineUnit.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_MedicinePreparations.Add(Me)
                    ' Writes the field directly, since the col_MedicineUnitID setter would now
                    ' throw. Example: a unit with col_ID 3 sets the key to 3.
                    Me._col_MedicineUnitID = value.col_ID
                Else
                    ' Assigning Nothing sets the key to Nothing, not 0. Because this mapping has
                    ' no DeleteOnNull, the preparation is kept without a unit.
                    Me._col_MedicineUnitID = CType(Nothing,Integer?)
                End If
                Me.SendPropertyChanged("tbl_MedicineUnit")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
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
    ''' Called when a medicine is added: raises PropertyChanging on this preparation, then sets the
    ''' medicine's tbl_MedicinePreparation to this preparation.
    ''' </summary>
    Private Sub attach_tbl_Medicines(ByVal entity As tbl_Medicine)
        Me.SendPropertyChanging
        entity.tbl_MedicinePreparation = Me
    End Sub
    
    ''' <summary>
    ''' Called when a medicine is removed: clears the medicine's reference back, leaving that
    ''' medicine without a preparation.
    ''' </summary>
    Private Sub detach_tbl_Medicines(ByVal entity As tbl_Medicine)
        Me.SendPropertyChanging
        entity.tbl_MedicinePreparation = Nothing
    End Sub
End Class
