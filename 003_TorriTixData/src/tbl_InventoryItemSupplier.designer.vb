Option Strict Off
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions



<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_InventoryItemSupplier")>  _
Partial Public Class tbl_InventoryItemSupplier
	Inherits EntityBase
	
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_InventoryItemID As Integer
	
	Private _col_SupplierID As Integer
	
	Private _col_PreferredSupplier As Boolean
	
	Private _col_ProductUrl As String
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _col_ArticleNo As String
	
	Private _col_ArticleGroup As String
	
	Private _col_PurchasingPrice As System.Nullable(Of Decimal)
	
	Private _col_MinProcurableQuantity As System.Nullable(Of Integer)
	
	Private _col_IsProcurablePacked As System.Nullable(Of Boolean)
	
	Private _col_RecommendedRetailPrice As System.Nullable(Of Decimal)
	
	Private _tbl_InventorySupplier As EntityRef(Of tbl_InventorySupplier)
	
	Private _tbl_InventoryUnit As EntityRef(Of tbl_InventoryUnit)
	
   Public Sub New()
		MyBase.New
		Me._tbl_InventorySupplier = New EntityRef(Of tbl_InventorySupplier)
		Me._tbl_InventoryUnit = New EntityRef(Of tbl_InventoryUnit)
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_InventoryItemID", DbType:="Int NOT NULL")>  _
	Public Property col_InventoryItemID() As Integer
		Get
			Return Me._col_InventoryItemID
		End Get
		Set
			If ((Me._col_InventoryItemID = value)  _
						= false) Then
				If Me._tbl_InventoryUnit.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_InventoryItemID = value
				Me.SendPropertyChanged("col_InventoryItemID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SupplierID", DbType:="Int NOT NULL")>  _
	Public Property col_SupplierID() As Integer
		Get
			Return Me._col_SupplierID
		End Get
		Set
			If ((Me._col_SupplierID = value)  _
						= false) Then
				If Me._tbl_InventorySupplier.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_SupplierID = value
				Me.SendPropertyChanged("col_SupplierID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PreferredSupplier", DbType:="Bit NOT NULL")>  _
	Public Property col_PreferredSupplier() As Boolean
		Get
			Return Me._col_PreferredSupplier
		End Get
		Set
			If ((Me._col_PreferredSupplier = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_PreferredSupplier = value
				Me.SendPropertyChanged("col_PreferredSupplier")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ProductUrl", DbType:="NVarChar(250)")>  _
	Public Property col_ProductUrl() As String
		Get
			Return Me._col_ProductUrl
		End Get
		Set
			If (String.Equals(Me._col_ProductUrl, value) = false) Then
				Me.SendPropertyChanging
				Me._col_ProductUrl = value
				Me.SendPropertyChanged("col_ProductUrl")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ArticleNo", DbType:="NVarChar(50)")>  _
	Public Property col_ArticleNo() As String
		Get
			Return Me._col_ArticleNo
		End Get
		Set
			If (String.Equals(Me._col_ArticleNo, value) = false) Then
				Me.SendPropertyChanging
				Me._col_ArticleNo = value
				Me.SendPropertyChanged("col_ArticleNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ArticleGroup", DbType:="NVarChar(200)")>  _
	Public Property col_ArticleGroup() As String
		Get
			Return Me._col_ArticleGroup
		End Get
		Set
			If (String.Equals(Me._col_ArticleGroup, value) = false) Then
				Me.SendPropertyChanging
				Me._col_ArticleGroup = value
				Me.SendPropertyChanged("col_ArticleGroup")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PurchasingPrice", DbType:="Money")>  _
	Public Property col_PurchasingPrice() As System.Nullable(Of Decimal)
		Get
			Return Me._col_PurchasingPrice
		End Get
		Set
			If (Me._col_PurchasingPrice.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_PurchasingPrice = value
				Me.SendPropertyChanged("col_PurchasingPrice")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MinProcurableQuantity", DbType:="Int")>  _
	Public Property col_MinProcurableQuantity() As System.Nullable(Of Integer)
		Get
			Return Me._col_MinProcurableQuantity
		End Get
		Set
			If (Me._col_MinProcurableQuantity.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_MinProcurableQuantity = value
				Me.SendPropertyChanged("col_MinProcurableQuantity")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsProcurablePacked", DbType:="Bit")>  _
	Public Property col_IsProcurablePacked() As System.Nullable(Of Boolean)
		Get
			Return Me._col_IsProcurablePacked
		End Get
		Set
			If (Me._col_IsProcurablePacked.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_IsProcurablePacked = value
				Me.SendPropertyChanged("col_IsProcurablePacked")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RecommendedRetailPrice", DbType:="Money")>  _
	Public Property col_RecommendedRetailPrice() As System.Nullable(Of Decimal)
		Get
			Return Me._col_RecommendedRetailPrice
		End Get
		Set
			If (Me._col_RecommendedRetailPrice.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_RecommendedRetailPrice = value
				Me.SendPropertyChanged("col_RecommendedRetailPrice")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventorySupplier_tbl_InventoryItemSupplier", Storage:="_tbl_InventorySupplier", ThisKey:="col_SupplierID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_InventorySupplier() As tbl_InventorySupplier
		Get
			Return Me._tbl_InventorySupplier.Entity
		End Get
		Set
			Dim previousValue As tbl_InventorySupplier = Me._tbl_InventorySupplier.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_InventorySupplier.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					Me._tbl_InventorySupplier.Entity = Nothing
					previousValue.tbl_InventoryItemSuppliers.Remove(Me)
				End If
				Me._tbl_InventorySupplier.Entity = value
				If (value Is Nothing) Then
					Me._col_SupplierID = Nothing
				Else
					value.tbl_InventoryItemSuppliers.Add(Me)
					Me._col_SupplierID = value.col_ID
				End If
				Me.SendPropertyChanged("tbl_InventorySupplier")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryUnit_tbl_InventoryItemSupplier", Storage:="_tbl_InventoryUnit", ThisKey:="col_InventoryItemID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_InventoryUnit() As tbl_InventoryUnit
		Get
			Return Me._tbl_InventoryUnit.Entity
		End Get
		Set
			Dim previousValue As tbl_InventoryUnit = Me._tbl_InventoryUnit.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_InventoryUnit.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					Me._tbl_InventoryUnit.Entity = Nothing
					previousValue.tbl_InventoryItemSuppliers.Remove(Me)
				End If
				Me._tbl_InventoryUnit.Entity = value
				If (value Is Nothing) Then
					Me._col_InventoryItemID = Nothing
				Else
					value.tbl_InventoryItemSuppliers.Add(Me)
					Me._col_InventoryItemID = value.col_ID
				End If
				Me.SendPropertyChanged("tbl_InventoryUnit")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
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
