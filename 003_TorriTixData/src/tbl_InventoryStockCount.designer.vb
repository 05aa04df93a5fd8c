Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_InventoryStockCount")>  _
Partial Public Class tbl_InventoryStockCount
	Inherits EntityBase
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_AccountClientID As Integer
	
	Private _col_InventoryLocationID As Integer
	
	Private _col_DateStarted As Date
	
	Private _col_DateCompleted As System.Nullable(Of Date)
	
	Private _col_CreatedByUserID As Integer
	
	Private _col_AuthorizedByUserID As System.Nullable(Of Integer)
	
	Private _col_DocumentID As Integer
	
	Private _tbl_InventoryStockCountItems As EntitySet(Of tbl_InventoryStockCountItem)
	
	Private _tbl_AccountClient As EntityRef(Of tbl_AccountClient)
	
	Private _tbl_InventoryLocation As EntityRef(Of tbl_InventoryLocation)
	
   Public Sub New()
       MyBase.New
       Me._tbl_InventoryStockCountItems = New EntitySet(Of tbl_InventoryStockCountItem)(AddressOf Me.attach_tbl_InventoryStockCountItems, AddressOf Me.detach_tbl_InventoryStockCountItems)
       Me._tbl_AccountClient = New EntityRef(Of tbl_AccountClient)
       Me._tbl_InventoryLocation = New EntityRef(Of tbl_InventoryLocation)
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountClientID", DbType:="Int NOT NULL")>  _
	Public Property col_AccountClientID() As Integer
		Get
			Return Me._col_AccountClientID
		End Get
		Set
			If ((Me._col_AccountClientID = value)  _
						= false) Then
				If Me._tbl_AccountClient.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_AccountClientID = value
				Me.SendPropertyChanged("col_AccountClientID")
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
				If Me._tbl_InventoryLocation.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_InventoryLocationID = value
				Me.SendPropertyChanged("col_InventoryLocationID")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DateStarted", DbType:="DateTime NOT NULL")>  _
	Public Property col_DateStarted() As Date
		Get
			Return Me._col_DateStarted
		End Get
		Set
			If ((Me._col_DateStarted = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_DateStarted = value
				Me.SendPropertyChanged("col_DateStarted")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DateCompleted", DbType:="DateTime")>  _
	Public Property col_DateCompleted() As System.Nullable(Of Date)
		Get
			Return Me._col_DateCompleted
		End Get
		Set
			If (Me._col_DateCompleted.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_DateCompleted = value
				Me.SendPropertyChanged("col_DateCompleted")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CreatedByUserID", DbType:="Int NOT NULL")>  _
	Public Property col_CreatedByUserID() As Integer
		Get
			Return Me._col_CreatedByUserID
		End Get
		Set
			If ((Me._col_CreatedByUserID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_CreatedByUserID = value
				Me.SendPropertyChanged("col_CreatedByUserID")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AuthorizedByUserID", DbType:="Int")>  _
	Public Property col_AuthorizedByUserID() As System.Nullable(Of Integer)
		Get
			Return Me._col_AuthorizedByUserID
		End Get
		Set
			If (Me._col_AuthorizedByUserID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_AuthorizedByUserID = value
				Me.SendPropertyChanged("col_AuthorizedByUserID")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DocumentID", DbType:="Int NOT NULL")>  _
	Public Property col_DocumentID() As Integer
		Get
			Return Me._col_DocumentID
		End Get
		Set
			If ((Me._col_DocumentID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_DocumentID = value
				Me.SendPropertyChanged("col_DocumentID")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryStockCount_tbl_InventoryStockCountItem", Storage:="_tbl_InventoryStockCountItems", ThisKey:="col_ID", OtherKey:="col_InventoryStockCountID")>  _
	Public Property tbl_InventoryStockCountItems() As EntitySet(Of tbl_InventoryStockCountItem)
		Get
			Return Me._tbl_InventoryStockCountItems
		End Get
		Set
			Me._tbl_InventoryStockCountItems.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_InventoryStockCount", Storage:="_tbl_AccountClient", ThisKey:="col_AccountClientID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_AccountClient() As tbl_AccountClient
		Get
			Return Me._tbl_AccountClient.Entity
		End Get
		Set
			Dim previousValue As tbl_AccountClient = Me._tbl_AccountClient.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_AccountClient.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_AccountClient.Entity = Nothing
					previousValue.tbl_InventoryStockCounts.Remove(Me)
				End If
				Me._tbl_AccountClient.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_InventoryStockCounts.Add(Me)
					Me._col_AccountClientID = value.col_ID
				Else
					Me._col_AccountClientID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_AccountClient")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_InventoryLocation_tbl_InventoryStockCount", Storage:="_tbl_InventoryLocation", ThisKey:="col_InventoryLocationID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_InventoryLocation() As tbl_InventoryLocation
		Get
			Return Me._tbl_InventoryLocation.Entity
		End Get
		Set
			Dim previousValue As tbl_InventoryLocation = Me._tbl_InventoryLocation.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_InventoryLocation.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_InventoryLocation.Entity = Nothing
					previousValue.tbl_InventoryStockCounts.Remove(Me)
				End If
				Me._tbl_InventoryLocation.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_InventoryStockCounts.Add(Me)
					Me._col_InventoryLocationID = value.col_ID
				Else
					Me._col_InventoryLocationID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_InventoryLocation")
			End If
			
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
		
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
		
	End Sub
	
	Private Sub attach_tbl_InventoryStockCountItems(ByVal entity As tbl_InventoryStockCountItem)
		Me.SendPropertyChanging
		entity.tbl_InventoryStockCount = Me
	End Sub
	
	Private Sub detach_tbl_InventoryStockCountItems(ByVal entity As tbl_InventoryStockCountItem)
		Me.SendPropertyChanging
		entity.tbl_InventoryStockCount = Nothing
	End Sub
End Class
