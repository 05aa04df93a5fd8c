Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Table(Name:="dbo.tbl_ExtraModule")>
Public Class tbl_ExtraModule
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private _col_ID As Integer

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_LicenseKey As String

    Private _col_ModuleDescription As String

    Private _col_ModuleEnumID As Integer

    Private _col_ModuleName As String

    Private _col_IsSub As Integer

    Private _tbl_ExtraModuleSubs As EntitySet(Of tbl_ExtraModuleSub)

    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Sub New()
        MyBase.New()
        Me._tbl_ExtraModuleSubs = New EntitySet(Of tbl_ExtraModuleSub)(AddressOf Me.attach_tbl_ExtraModuleSubs, AddressOf Me.detach_tbl_ExtraModuleSubs)
    End Sub

    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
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

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_LicenseKey", DbType:="NVarChar(200)")>
    Public Property col_LicenseKey() As String
        Get
            Return Me._col_LicenseKey
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_LicenseKey, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LicenseKey = value
                Me.SendPropertyChanged("col_LicenseKey")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ModuleDescription", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property col_ModuleDescription() As String
        Get
            Return Me._col_ModuleDescription
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ModuleDescription, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ModuleDescription = value
                Me.SendPropertyChanged("col_ModuleDescription")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ModuleEnumID", DbType:="Int NOT NULL")>
    Public Property col_ModuleEnumID() As Integer
        Get
            Return Me._col_ModuleEnumID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ModuleEnumID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ModuleEnumID = value
                Me.SendPropertyChanged("col_ModuleEnumID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ModuleName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_ModuleName() As String
        Get
            Return Me._col_ModuleName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ModuleName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ModuleName = value
                Me.SendPropertyChanged("col_ModuleName")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsSub", DbType:="Int NOT NULL")>
    Public Property col_IsSub() As Integer
        Get
            Return Me._col_IsSub
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_IsSub = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsSub = value
                Me.SendPropertyChanged("col_IsSub")
            End If
        End Set
    End Property

    <Association(Name:="tbl_ExtraModule_tbl_ExtraModuleSub", Storage:="_tbl_ExtraModuleSubs", ThisKey:="col_ID", OtherKey:="col_ExtraModuleID")>
    Public Property tbl_ExtraModuleSubs() As EntitySet(Of tbl_ExtraModuleSub)
        Get
            Return Me._tbl_ExtraModuleSubs
        End Get
        Set(ByVal value As EntitySet(Of tbl_ExtraModuleSub))
            Me._tbl_ExtraModuleSubs.Assign(value)
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    Private Sub attach_tbl_ExtraModuleSubs(ByVal entity As tbl_ExtraModuleSub)
        Me.SendPropertyChanging()
        entity.tbl_ExtraModule = Me
    End Sub

    Private Sub detach_tbl_ExtraModuleSubs(ByVal entity As tbl_ExtraModuleSub)
        Me.SendPropertyChanging()
        entity.tbl_ExtraModule = Nothing
    End Sub

    End Class

<Table(Name:="dbo.tbl_ExtraModuleSub")>
Public Class tbl_ExtraModuleSub
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private _col_ID As Integer

    Private _col_ExtraModuleID As Integer

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_Type As String

    Private _col_Value As String

    Private _tbl_ExtraModule As EntityRef(Of tbl_ExtraModule)

    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Sub New()
        MyBase.New()
        Me._tbl_ExtraModule = CType(Nothing, EntityRef(Of tbl_ExtraModule))
    End Sub

    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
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

    <Column(Storage:="_col_ExtraModuleID", DbType:="Int NOT NULL")>
    Public Property col_ExtraModuleID() As Integer
        Get
            Return Me._col_ExtraModuleID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ExtraModuleID = value) = False) Then
                If Me._tbl_ExtraModule.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ExtraModuleID = value
                Me.SendPropertyChanged("col_ExtraModuleID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Type", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_Type() As String
        Get
            Return Me._col_Type
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Type, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Type = value
                Me.SendPropertyChanged("col_Type")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Value", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property col_Value() As String
        Get
            Return Me._col_Value
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Value, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Value = value
                Me.SendPropertyChanged("col_Value")
            End If
        End Set
    End Property

    <Association(Name:="tbl_ExtraModule_tbl_ExtraModuleSub", Storage:="_tbl_ExtraModule", ThisKey:="col_ExtraModuleID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_ExtraModule() As tbl_ExtraModule
        Get
            Return Me._tbl_ExtraModule.Entity
        End Get
        Set(ByVal value As tbl_ExtraModule)
            Dim previousValue As tbl_ExtraModule = Me._tbl_ExtraModule.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_ExtraModule.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_ExtraModule.Entity = Nothing
                    previousValue.tbl_ExtraModuleSubs.Remove(Me)
                End If
                Me._tbl_ExtraModule.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_ExtraModuleSubs.Add(Me)
                    Me._col_ExtraModuleID = value.col_ID
                Else
                    Me._col_ExtraModuleID = 0
                End If
                Me.SendPropertyChanged("tbl_ExtraModule")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    End Class

<Table(Name:="dbo.tbl_InventoryAssembly")>
Public Class tbl_InventoryAssembly
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private _col_ID As Integer

    Private _col_ItemID As Integer

    Private _col_PartItemID As Integer

    Private _col_Quantity As Decimal

    Private _col_UserID As Integer

    Private _tbl_InventoryItem As EntityRef(Of tbl_InventoryItem)

    Private _tbl_InventoryItem1 As EntityRef(Of tbl_InventoryItem)

    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Sub New()
        MyBase.New()
        Me._tbl_InventoryItem = CType(Nothing, EntityRef(Of tbl_InventoryItem))
        Me._tbl_InventoryItem1 = CType(Nothing, EntityRef(Of tbl_InventoryItem))
    End Sub

    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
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

    <Column(Storage:="_col_ItemID", DbType:="Int NOT NULL")>
    Public Property col_ItemID() As Integer
        Get
            Return Me._col_ItemID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ItemID = value) = False) Then
                If Me._tbl_InventoryItem.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ItemID = value
                Me.SendPropertyChanged("col_ItemID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PartItemID", DbType:="Int NOT NULL")>
    Public Property col_PartItemID() As Integer
        Get
            Return Me._col_PartItemID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_PartItemID = value) = False) Then
                If Me._tbl_InventoryItem1.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_PartItemID = value
                Me.SendPropertyChanged("col_PartItemID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Quantity", DbType:="Decimal(7,2) NOT NULL")>
    Public Property col_Quantity() As Decimal
        Get
            Return Me._col_Quantity
        End Get
        Set(ByVal value As Decimal)
            If (Me._col_Quantity <> value) Then
                Me.SendPropertyChanging()
                Me._col_Quantity = value
                Me.SendPropertyChanged("col_Quantity")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int NOT NULL")>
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

    <Association(Name:="tbl_InventoryItem_tbl_InventoryAssembly", Storage:="_tbl_InventoryItem", ThisKey:="col_ItemID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_InventoryItem() As tbl_InventoryItem
        Get
            Return Me._tbl_InventoryItem.Entity
        End Get
        Set(ByVal value As tbl_InventoryItem)
            Dim previousValue As tbl_InventoryItem = Me._tbl_InventoryItem.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_InventoryItem.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_InventoryItem.Entity = Nothing
                    previousValue.tbl_InventoryAssemblies.Remove(Me)
                End If
                Me._tbl_InventoryItem.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_InventoryAssemblies.Add(Me)
                    Me._col_ItemID = value.col_ID
                Else
                    Me._col_ItemID = 0
                End If
                Me.SendPropertyChanged("tbl_InventoryItem")
            End If
        End Set
    End Property

    <Association(Name:="tbl_InventoryItem_tbl_InventoryAssembly1", Storage:="_tbl_InventoryItem1", ThisKey:="col_PartItemID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_InventoryItem1() As tbl_InventoryItem
        Get
            Return Me._tbl_InventoryItem1.Entity
        End Get
        Set(ByVal value As tbl_InventoryItem)
            Dim previousValue As tbl_InventoryItem = Me._tbl_InventoryItem1.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_InventoryItem1.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_InventoryItem1.Entity = Nothing
                    previousValue.tbl_InventoryAssemblies1.Remove(Me)
                End If
                Me._tbl_InventoryItem1.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_InventoryAssemblies1.Add(Me)
                    Me._col_PartItemID = value.col_ID
                Else
                    Me._col_PartItemID = 0
                End If
                Me.SendPropertyChanged("tbl_InventoryItem1")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    End Class
