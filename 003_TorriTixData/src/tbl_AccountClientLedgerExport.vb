' Maps one row of dbo.tbl_AccountClientLedgerExport for LINQ to SQL, with change notification
' around every effective property write. The row hangs off two parents. The account client is
' optional through a nullable key, while the customer is required through a non-nullable key. Each
' parent property updates its reference, the parent's tbl_AccountClientLedgerExports collection
' and the matching key field together. The raw key setters throw once their reference is loaded or
' assigned, so a parent is changed through the reference property once set. col_AccountsExportID
' has no reference behind it and is stored as a plain number.
Option Strict On
Option Explicit On
Option Infer Off

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_AccountClientLedgerExport")>  _
Public Class tbl_AccountClientLedgerExport
	Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' Shared and reused for every PropertyChanging raise, since no property name is sent.
	''' </summary>
	Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_AccountClientID As Global.System.Nullable(Of Integer)
	
	Private _col_AccountsExportID As Integer
	
	Private _col_CustomerID As Integer
	
	Private _col_UserID As Global.System.Nullable(Of Integer)
	
	Private _col_LedgerNumber As String
	
	Private _col_ExportInfo As String
	
	''' <summary>
	''' Holds the optional parent. It pairs with the nullable _col_AccountClientID, so a row may
	''' have no account client at all.
	''' </summary>
	Private _tbl_AccountClient As Global.System.Data.Linq.EntityRef(Of tbl_AccountClient)
	
	''' <summary>
	''' Holds the required parent. It pairs with the non-nullable _col_CustomerID.
	''' </summary>
	Private _tbl_Customer As Global.System.Data.Linq.EntityRef(Of tbl_Customer)
	
	Public Sub New()
		MyBase.New
		Me._tbl_AccountClient = CType(Nothing,Global.System.Data.Linq.EntityRef(Of tbl_AccountClient))
		' Both references start unloaded, so the key setters may be used freely until a parent is
		' loaded or assigned.
		Me._tbl_Customer = CType(Nothing,Global.System.Data.Linq.EntityRef(Of tbl_Customer))
	End Sub
	
	''' <summary>
	''' Identity key from the database, copied back into the object on insert by AutoSync.OnInsert.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountClientID", DbType:="Int")>  _
	Public Property col_AccountClientID() As Global.System.Nullable(Of Integer)
		Get
			Return Me._col_AccountClientID
		End Get
		Set
			' Nullable Equals treats Nothing and Nothing as equal and Nothing and 5 as different,
			' so clearing an already empty key does nothing.
			If (Me._col_AccountClientID.Equals(value) = false) Then
				' Throws once the account client object is loaded or assigned, so the key cannot
				' drift from the reference.
				If Me._tbl_AccountClient.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_AccountClientID = value
				Me.SendPropertyChanged("col_AccountClientID")
			End If
		End Set
	End Property
	
	''' <summary>
	''' This key has no reference property and no loaded-reference check, so the setter accepts any
	''' integer.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountsExportID", DbType:="Int NOT NULL")>  _
	Public Property col_AccountsExportID() As Integer
		Get
			Return Me._col_AccountsExportID
		End Get
		Set
			If ((Me._col_AccountsExportID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_AccountsExportID = value
				Me.SendPropertyChanged("col_AccountsExportID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CustomerID", DbType:="Int NOT NULL")>  _
	Public Property col_CustomerID() As Integer
		Get
			Return Me._col_CustomerID
		End Get
		Set
			If ((Me._col_CustomerID = value)  _
						= false) Then
				' Same guard as the account client key, but against the customer reference.
				If Me._tbl_Customer.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_CustomerID = value
				Me.SendPropertyChanged("col_CustomerID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
	Public Property col_UserID() As Global.System.Nullable(Of Integer)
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LedgerNumber", DbType:="NVarChar(50) NOT NULL",  CanBeNull:=false)>  _
	Public Property col_LedgerNumber() As String
		Get
			Return Me._col_LedgerNumber
		End Get
		Set
			' Ordinal, case-sensitive comparison that copes with Nothing on either side.
			If (String.Equals(Me._col_LedgerNumber, value) = false) Then
				Me.SendPropertyChanging
				Me._col_LedgerNumber = value
				Me.SendPropertyChanged("col_LedgerNumber")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ExportInfo", DbType:="NVarChar(100)")>  _
	Public Property col_ExportInfo() As String
		Get
			Return Me._col_ExportInfo
		End Get
		Set
			If (String.Equals(Me._col_ExportInfo, value) = false) Then
				Me.SendPropertyChanging
				Me._col_ExportInfo = value
				Me.SendPropertyChanged("col_ExportInfo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_AccountClientLedgerExport", Storage:="_tbl_AccountClient", ThisKey:="col_AccountClientID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_AccountClient() As tbl_AccountClient
		Get
			Return Me._tbl_AccountClient.Entity
		End Get
		Set
			Dim previousValue As tbl_AccountClient = Me._tbl_AccountClient.Entity
			' The OrElse branch lets the first assignment of an entity through even when it equals
			' the current, unset Entity value.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_AccountClient.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (previousValue Is Nothing) = false Then
					' Cleared before removal from the old parent's collection, so the reference is
					' already empty during that removal.
					Me._tbl_AccountClient.Entity = Nothing
					previousValue.tbl_AccountClientLedgerExports.Remove(Me)
				End If
				Me._tbl_AccountClient.Entity = value
				If (value Is Nothing) = false Then
					value.tbl_AccountClientLedgerExports.Add(Me)
					' Wraps the parent's col_ID in a Nullable, giving for example HasValue True
					' and Value 7 for a parent with col_ID 7.
					Me._col_AccountClientID = New Global.System.Nullable(Of Integer)(value.col_ID)
				Else
					' Clearing the parent leaves the key without a value, which maps to NULL in
					' the column. Clearing the customer instead yields 0.
					Me._col_AccountClientID = CType(Nothing,Global.System.Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("tbl_AccountClient")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_AccountClientLedgerExport", Storage:="_tbl_Customer", ThisKey:="col_CustomerID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_Customer() As tbl_Customer
		Get
			Return Me._tbl_Customer.Entity
		End Get
		Set
			Dim previousValue As tbl_Customer = Me._tbl_Customer.Entity
			' Same rule as tbl_AccountClient: the setter acts when the entity differs or was never
			' loaded or assigned.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Customer.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (previousValue Is Nothing) = false Then
					Me._tbl_Customer.Entity = Nothing
					' The customer also exposes a collection named tbl_AccountClientLedgerExports,
					' and the row leaves that collection here.
					previousValue.tbl_AccountClientLedgerExports.Remove(Me)
				End If
				Me._tbl_Customer.Entity = value
				If (value Is Nothing) = false Then
					value.tbl_AccountClientLedgerExports.Add(Me)
					' Writes the field directly because the col_CustomerID setter would throw
					' while the reference is assigned.
					Me._col_CustomerID = value.col_ID
				Else
					' Nothing converts to 0 for the non-nullable customer key.
					Me._col_CustomerID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_Customer")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		' The event is raised only when something has subscribed.
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		' The changed property's name is passed through, allocating new arguments on each raise.
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
