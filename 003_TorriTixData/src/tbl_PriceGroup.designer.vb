Option Strict On
Option Explicit On


'''<summary>
'''реєстр груп цін, може бути актуальним для певного типу замовленнь типу для послуги
'''</summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_PriceGroup")>  _
Public Class tbl_PriceGroup
    Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_PriceGroup As String
	
	Private _col_PriceGroupTypeEnumID As Global.System.Nullable(Of Integer)
	
	Private _col_UserID As Global.System.Nullable(Of Integer)
	
	Private _tbl_SaleItems As Global.System.Data.Linq.EntitySet(Of tbl_SaleItem)
	
	Private _tbl_PriceJournals As Global.System.Data.Linq.EntitySet(Of tbl_PriceJournal)
	
	Public Sub New()
		MyBase.New
		Me._tbl_SaleItems = New Global.System.Data.Linq.EntitySet(Of tbl_SaleItem)(AddressOf Me.attach_tbl_SaleItems, AddressOf Me.detach_tbl_SaleItems)
		Me._tbl_PriceJournals = New Global.System.Data.Linq.EntitySet(Of tbl_PriceJournal)(AddressOf Me.attach_tbl_PriceJournals, AddressOf Me.detach_tbl_PriceJournals)
	End Sub
	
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceGroup", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_PriceGroup() As String
		Get
			Return Me._col_PriceGroup
		End Get
		Set
			If (String.Equals(Me._col_PriceGroup, value) = false) Then
				Me.SendPropertyChanging
				Me._col_PriceGroup = value
				Me.SendPropertyChanged("col_PriceGroup")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceGroupTypeEnumID", DbType:="Int")>  _
	Public Property col_PriceGroupTypeEnumID() As Global.System.Nullable(Of Integer)
		Get
			Return Me._col_PriceGroupTypeEnumID
		End Get
		Set
			If (Me._col_PriceGroupTypeEnumID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_PriceGroupTypeEnumID = value
				Me.SendPropertyChanged("col_PriceGroupTypeEnumID")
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
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceGroup_tbl_SaleItem", Storage:="_tbl_SaleItems", ThisKey:="col_ID", OtherKey:="col_SaleItemGroupID")>  _
	Public Property tbl_SaleItems() As Global.System.Data.Linq.EntitySet(Of tbl_SaleItem)
		Get
			Return Me._tbl_SaleItems
		End Get
		Set
			Me._tbl_SaleItems.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceGroup_tbl_PriceJournal", Storage:="_tbl_PriceJournals", ThisKey:="col_ID", OtherKey:="col_PriceGroupID")>  _
	Public Property tbl_PriceJournals() As Global.System.Data.Linq.EntitySet(Of tbl_PriceJournal)
		Get
			Return Me._tbl_PriceJournals
		End Get
		Set
			Me._tbl_PriceJournals.Assign(value)
		End Set
	End Property
	
	Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	Private Sub attach_tbl_SaleItems(ByVal entity As tbl_SaleItem)
		Me.SendPropertyChanging
		entity.tbl_PriceGroup = Me
	End Sub
	
	Private Sub detach_tbl_SaleItems(ByVal entity As tbl_SaleItem)
		Me.SendPropertyChanging
		entity.tbl_PriceGroup = Nothing
	End Sub
	
	Private Sub attach_tbl_PriceJournals(ByVal entity As tbl_PriceJournal)
		Me.SendPropertyChanging
		entity.tbl_PriceGroup = Me
	End Sub
	
	Private Sub detach_tbl_PriceJournals(ByVal entity As tbl_PriceJournal)
		Me.SendPropertyChanging
		entity.tbl_PriceGroup = Nothing
	End Sub
End Class
