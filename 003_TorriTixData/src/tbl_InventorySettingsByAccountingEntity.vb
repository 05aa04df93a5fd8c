' Maps rows of dbo.tbl_InventorySettingsByAccountingEntity for LINQ to SQL, linking one accounting
' client to one calculation method together with a perpetual flag and a user ID. Each of the two
' foreign-key columns is paired with an EntityRef. Assigning a related object through its
' navigation property copies that object's col_ID into the key column and moves this row between
' the parents' child collections. Once a reference has been loaded or assigned, the raw key setter
' refuses changes, so keys must then be changed through the objects. All setters skip equal values
' and wrap the store in PropertyChanging and PropertyChanged.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
''' <summary>
''' Represents tbl_InventorySettingsByAccountingEntity entity class.
''' </summary>
<Table(Name:="dbo.tbl_InventorySettingsByAccountingEntity")>  _
Public Class tbl_InventorySettingsByAccountingEntity
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' A single shared argument object with an empty property name is reused for every
    ''' PropertyChanging event.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _col_ID As Integer
    
    Private _col_AccountingEntityID As Integer
    
    Private _col_InventoryMethodID As Integer
    
    Private _col_Perpetual As Boolean
    
    Private _col_UserID As Integer
    
    ''' <summary>
    ''' Holds the tbl_AccountClient matched by col_AccountingEntityID. It is filled either when the
    ''' data context loads it or when tbl_AccountClient is assigned.
    ''' </summary>
    Private _tbl_AccountClient As EntityRef(Of tbl_AccountClient)
    
    Private _tbl_InventorySettingsCalculationMethod As EntityRef(Of tbl_InventorySettingsCalculationMethod)
    
    Public Sub New()
        MyBase.New
        ' Both references start with no loaded or assigned value, which is what lets the key
        ' setters below accept a raw ID on a new object.
        Me._tbl_AccountClient = New EntityRef(Of tbl_AccountClient)
        Me._tbl_InventorySettingsCalculationMethod = New EntityRef(Of tbl_InventorySettingsCalculationMethod)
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountingEntityID", DbType:="Int NOT NULL")>  _
    Public Property col_AccountingEntityID() As Integer
        Get
            Return Me._col_AccountingEntityID
        End Get
        Set
            If ((Me._col_AccountingEntityID = value)  _
                        = false) Then
                ' Once the client object has been loaded or assigned, changing only the number
                ' would leave key and object disagreeing, so the library exception is thrown
                ' instead. To move this row, set tbl_AccountClient.
                If Me._tbl_AccountClient.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_AccountingEntityID = value
                Me.SendPropertyChanged("col_AccountingEntityID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InventoryMethodID", DbType:="Int NOT NULL")>  _
    Public Property col_InventoryMethodID() As Integer
        Get
            Return Me._col_InventoryMethodID
        End Get
        Set
            If ((Me._col_InventoryMethodID = value)  _
                        = false) Then
                ' This is the same guard as for the client key: when a method object is present,
                ' change tbl_InventorySettingsCalculationMethod rather than this ID.
                If Me._tbl_InventorySettingsCalculationMethod.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_InventoryMethodID = value
                Me.SendPropertyChanged("col_InventoryMethodID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Perpetual", DbType:="Bit NOT NULL")>  _
    Public Property col_Perpetual() As Boolean
        Get
            Return Me._col_Perpetual
        End Get
        Set
            If ((Me._col_Perpetual = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_Perpetual = value
                Me.SendPropertyChanged("col_Perpetual")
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
    ''' IsForeignKey marks this side as holding the key, so col_AccountingEntityID here must equal
    ''' col_ID on the client.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_InventorySettingsByAccountingEntity", Storage:="_tbl_AccountClient", ThisKey:="col_AccountingEntityID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_AccountClient() As tbl_AccountClient
        Get
            Return Me._tbl_AccountClient.Entity
        End Get
        Set
            Dim previousValue As tbl_AccountClient = Me._tbl_AccountClient.Entity
            ' The setter proceeds when the object differs or when no value has ever been loaded or
            ' assigned. Because of the second test, assigning Nothing to a fresh row still runs:
            ' it marks the reference as assigned and sets the key to 0.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_AccountClient.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If ((Not (previousValue) Is Nothing)  _
                            = true) Then
                    ' The reference is cleared before Remove, so any callback from the old parent
                    ' that sets this property back to Nothing finds an equal, already-assigned
                    ' value and returns without further work.
                    Me._tbl_AccountClient.Entity = Nothing
                    previousValue.tbl_InventorySettingsByAccountingEntities.Remove(Me)
                End If
                Me._tbl_AccountClient.Entity = value
                If ((Not (value) Is Nothing)  _
                            = true) Then
                    ' Entity is stored before Add, so any attach callback that assigns this
                    ' property again finds the same, assigned object and returns at once instead
                    ' of recursing.
                    value.tbl_InventorySettingsByAccountingEntities.Add(Me)
                    ' The key is copied from the client's col_ID as it is at this moment; for
                    ' example, a client with col_ID 42 gives col_AccountingEntityID 42.
                    Me._col_AccountingEntityID = value.col_ID
                Else
                    ' CType(Nothing, Integer) is 0, so clearing the reference leaves the key at 0.
                    Me._col_AccountingEntityID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_AccountClient")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventorySettingsCalculationMethod_tbl_InventorySettingsByAccountingEntity", Storage:="_tbl_InventorySettingsCalculationMethod", ThisKey:="col_InventoryMethodID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_InventorySettingsCalculationMethod() As tbl_InventorySettingsCalculationMethod
        Get
            Return Me._tbl_InventorySettingsCalculationMethod.Entity
        End Get
        Set
            Dim previousValue As tbl_InventorySettingsCalculationMethod = Me._tbl_InventorySettingsCalculationMethod.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_InventorySettingsCalculationMethod.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If ((Not (previousValue) Is Nothing)  _
                            = true) Then
                    Me._tbl_InventorySettingsCalculationMethod.Entity = Nothing
                    ' Remove runs detach_tbl_InventorySettingsByAccountingEntities on the old
                    ' method, which sets this property to Nothing. Because the reference was just
                    ' cleared and counts as assigned, that nested call exits without changes.
                    previousValue.tbl_InventorySettingsByAccountingEntities.Remove(Me)
                End If
                Me._tbl_InventorySettingsCalculationMethod.Entity = value
                If ((Not (value) Is Nothing)  _
                            = true) Then
                    ' Add runs the new method's attach callback, which assigns this same object to
                    ' this property; since Entity already holds it, the nested set exits
                    ' immediately. The key then takes the method's col_ID, so a method with col_ID
                    ' 3 gives col_InventoryMethodID 3.
                    value.tbl_InventorySettingsByAccountingEntities.Add(Me)
                    Me._col_InventoryMethodID = value.col_ID
                Else
                    Me._col_InventoryMethodID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_InventorySettingsCalculationMethod")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate behind the event and is Nothing when no one
        ' listens.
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
End Class
