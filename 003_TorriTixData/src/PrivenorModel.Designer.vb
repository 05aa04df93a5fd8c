Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
Imports System.ComponentModel


<System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_StoreOrder")>  _
Public Class tbl_StoreOrder
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _col_ID As Integer
    
    Private _col_StoreSupplierID As Integer
    
    Private _col_UserID As System.Nullable(Of Integer)
    
    Private _col_Barcode As String
    
    Private _col_IsDelivered As Integer
    
    Private _col_DeliveredDate As System.Nullable(Of Date)
    
    Private _col_DeliveredNumber As System.Nullable(Of Short)
    
    Private _col_ItemName As String
    
    Private _col_OrderDate As Date
    
    Private _col_OrderNumber As System.Nullable(Of Short)
    
    Private _tbl_StoreSupplier As EntityRef(Of tbl_StoreSupplier)
    
    Public Sub New()
        MyBase.New
        Me._tbl_StoreSupplier = CType(Nothing,EntityRef(Of tbl_StoreSupplier))
    End Sub
    
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
    
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_StoreSupplierID", DbType:="Int NOT NULL")>  _
    Public Property col_StoreSupplierID() As Integer
        Get
            Return Me._col_StoreSupplierID
        End Get
        Set
            If ((Me._col_StoreSupplierID = value)  _
                        = false) Then
                If Me._tbl_StoreSupplier.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_StoreSupplierID = value
                Me.SendPropertyChanged("col_StoreSupplierID")
            End If
        End Set
    End Property
    
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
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
    
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Barcode", DbType:="NVarChar(50)")>  _
    Public Property col_Barcode() As String
        Get
            Return Me._col_Barcode
        End Get
        Set
            If (String.Equals(Me._col_Barcode, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Barcode = value
                Me.SendPropertyChanged("col_Barcode")
            End If
        End Set
    End Property
    
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsDelivered", DbType:="Int NOT NULL")>  _
    Public Property col_IsDelivered() As Integer
        Get
            Return Me._col_IsDelivered
        End Get
        Set
            If ((Me._col_IsDelivered = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_IsDelivered = value
                Me.SendPropertyChanged("col_IsDelivered")
            End If
        End Set
    End Property
    
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DeliveredDate", DbType:="DateTime")>  _
    Public Property col_DeliveredDate() As System.Nullable(Of Date)
        Get
            Return Me._col_DeliveredDate
        End Get
        Set
            If (Me._col_DeliveredDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_DeliveredDate = value
                Me.SendPropertyChanged("col_DeliveredDate")
            End If
        End Set
    End Property
    
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DeliveredNumber", DbType:="SmallInt")>  _
    Public Property col_DeliveredNumber() As System.Nullable(Of Short)
        Get
            Return Me._col_DeliveredNumber
        End Get
        Set
            If (Me._col_DeliveredNumber.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_DeliveredNumber = value
                Me.SendPropertyChanged("col_DeliveredNumber")
            End If
        End Set
    End Property
    
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ItemName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property col_ItemName() As String
        Get
            Return Me._col_ItemName
        End Get
        Set
            If (String.Equals(Me._col_ItemName, value) = false) Then
                Me.SendPropertyChanging
                Me._col_ItemName = value
                Me.SendPropertyChanged("col_ItemName")
            End If
        End Set
    End Property
    
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_OrderDate", DbType:="DateTime NOT NULL")>  _
    Public Property col_OrderDate() As Date
        Get
            Return Me._col_OrderDate
        End Get
        Set
            If ((Me._col_OrderDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_OrderDate = value
                Me.SendPropertyChanged("col_OrderDate")
            End If
        End Set
    End Property
    
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_OrderNumber", DbType:="SmallInt")>  _
    Public Property col_OrderNumber() As System.Nullable(Of Short)
        Get
            Return Me._col_OrderNumber
        End Get
        Set
            If (Me._col_OrderNumber.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_OrderNumber = value
                Me.SendPropertyChanged("col_OrderNumber")
            End If
        End Set
    End Property
    
    <System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_StoreSupplier_tbl_StoreOrder", Storage:="_tbl_StoreSupplier", ThisKey:="col_StoreSupplierID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_StoreSupplier() As tbl_StoreSupplier
        Get
            Return Me._tbl_StoreSupplier.Entity
        End Get
        Set
            Dim previousValue As tbl_StoreSupplier = Me._tbl_StoreSupplier.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_StoreSupplier.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_StoreSupplier.Entity = Nothing
                    previousValue.tbl_StoreOrders.Remove(Me)
                End If
                Me._tbl_StoreSupplier.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_StoreOrders.Add(Me)
                    Me._col_StoreSupplierID = value.col_ID
                Else
                    Me._col_StoreSupplierID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_StoreSupplier")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

<System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_StoreSupplierBarcode")>  _
Public Class tbl_StoreSupplierBarcode
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _col_ID As Integer
    
    Private _col_StoreSupplierID As Integer
    
    Private _col_UserID As System.Nullable(Of Integer)
    
    Private _col_BarcodeNumber As String
    
    Private _col_Text As String
    
    Private _tbl_StoreSupplier As EntityRef(Of tbl_StoreSupplier)
    
    Public Sub New()
        MyBase.New
        Me._tbl_StoreSupplier = CType(Nothing,EntityRef(Of tbl_StoreSupplier))
    End Sub
    
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
    
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_StoreSupplierID", DbType:="Int NOT NULL")>  _
    Public Property col_StoreSupplierID() As Integer
        Get
            Return Me._col_StoreSupplierID
        End Get
        Set
            If ((Me._col_StoreSupplierID = value)  _
                        = false) Then
                If Me._tbl_StoreSupplier.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_StoreSupplierID = value
                Me.SendPropertyChanged("col_StoreSupplierID")
            End If
        End Set
    End Property
    
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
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
    
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BarcodeNumber", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property col_BarcodeNumber() As String
        Get
            Return Me._col_BarcodeNumber
        End Get
        Set
            If (String.Equals(Me._col_BarcodeNumber, value) = false) Then
                Me.SendPropertyChanging
                Me._col_BarcodeNumber = value
                Me.SendPropertyChanged("col_BarcodeNumber")
            End If
        End Set
    End Property
    
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Text", DbType:="NVarChar(50)")>  _
    Public Property col_Text() As String
        Get
            Return Me._col_Text
        End Get
        Set
            If (String.Equals(Me._col_Text, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Text = value
                Me.SendPropertyChanged("col_Text")
            End If
        End Set
    End Property
    
    <System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_StoreSupplier_tbl_StoreSupplierBarcode", Storage:="_tbl_StoreSupplier", ThisKey:="col_StoreSupplierID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_StoreSupplier() As tbl_StoreSupplier
        Get
            Return Me._tbl_StoreSupplier.Entity
        End Get
        Set
            Dim previousValue As tbl_StoreSupplier = Me._tbl_StoreSupplier.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_StoreSupplier.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_StoreSupplier.Entity = Nothing
                    previousValue.tbl_StoreSupplierBarcodes.Remove(Me)
                End If
                Me._tbl_StoreSupplier.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_StoreSupplierBarcodes.Add(Me)
                    Me._col_StoreSupplierID = value.col_ID
                Else
                    Me._col_StoreSupplierID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_StoreSupplier")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

<System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_TaskNotification")>  _
Public Class tbl_TaskNotification
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _col_ID As Integer
    
    Private _col_NotificationTypeEnumID As Integer
    
    Private _col_UserID As System.Nullable(Of Integer)
    
    Private _col_UserRoleNameID As System.Nullable(Of Integer)
    
    Private _tbl_EnumValue As EntityRef(Of tbl_EnumValue)
    
    Private _tbl_UserRoleName As EntityRef(Of tbl_UserRoleName)
    
    Private _tbl_User As EntityRef(Of tbl_User)
    
    Public Sub New()
        MyBase.New
        Me._tbl_EnumValue = CType(Nothing,EntityRef(Of tbl_EnumValue))
        Me._tbl_UserRoleName = CType(Nothing,EntityRef(Of tbl_UserRoleName))
        Me._tbl_User = CType(Nothing,EntityRef(Of tbl_User))
    End Sub
    
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
    
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_NotificationTypeEnumID", DbType:="Int NOT NULL")>  _
    Public Property col_NotificationTypeEnumID() As Integer
        Get
            Return Me._col_NotificationTypeEnumID
        End Get
        Set
            If ((Me._col_NotificationTypeEnumID = value)  _
                        = false) Then
                If Me._tbl_EnumValue.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_NotificationTypeEnumID = value
                Me.SendPropertyChanged("col_NotificationTypeEnumID")
            End If
        End Set
    End Property
    
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            If (Me._col_UserID.Equals(value) = false) Then
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserRoleNameID", DbType:="Int")>  _
    Public Property col_UserRoleNameID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserRoleNameID
        End Get
        Set
            If (Me._col_UserRoleNameID.Equals(value) = false) Then
                If Me._tbl_UserRoleName.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_UserRoleNameID = value
                Me.SendPropertyChanged("col_UserRoleNameID")
            End If
        End Set
    End Property
    
    <System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_EnumValue_tbl_TaskNotification", Storage:="_tbl_EnumValue", ThisKey:="col_NotificationTypeEnumID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_EnumValue() As tbl_EnumValue
        Get
            Return Me._tbl_EnumValue.Entity
        End Get
        Set
            Dim previousValue As tbl_EnumValue = Me._tbl_EnumValue.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_EnumValue.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_EnumValue.Entity = Nothing
                    previousValue.tbl_TaskNotifications.Remove(Me)
                End If
                Me._tbl_EnumValue.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_TaskNotifications.Add(Me)
                    Me._col_NotificationTypeEnumID = value.col_ID
                Else
                    Me._col_NotificationTypeEnumID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_EnumValue")
            End If
        End Set
    End Property
    
    <System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_UserRoleName_tbl_TaskNotification", Storage:="_tbl_UserRoleName", ThisKey:="col_UserRoleNameID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_UserRoleName() As tbl_UserRoleName
        Get
            Return Me._tbl_UserRoleName.Entity
        End Get
        Set
            Dim previousValue As tbl_UserRoleName = Me._tbl_UserRoleName.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_UserRoleName.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_UserRoleName.Entity = Nothing
                    previousValue.tbl_TaskNotifications.Remove(Me)
                End If
                Me._tbl_UserRoleName.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_TaskNotifications.Add(Me)
                    Me._col_UserRoleNameID = value.col_ID
                Else
                    Me._col_UserRoleNameID = Nothing
                End If
                Me.SendPropertyChanged("tbl_UserRoleName")
            End If
        End Set
    End Property
    
    <System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_User_tbl_TaskNotification", Storage:="_tbl_User", ThisKey:="col_UserID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_User() As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_User.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_User.Entity = Nothing
                    previousValue.tbl_TaskNotifications.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_TaskNotifications.Add(Me)
                    Me._col_UserID = value.col_ID
                Else
                    Me._col_UserID = Nothing
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
