#Region "Begin of tbl_Dieting Table Data Class"
<Global.System.Data.Linq.Mapping.Table(Name:="dbo.tbl_Dieting")> _
Public Class tbl_Dieting
	Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_JournalID As Integer
	
	Private _col_StartWeight As System.Nullable(Of Decimal)
	
	Private _col_TargetWeight As System.Nullable(Of Decimal)
	
	Private _col_DietingFoodID As Integer
	
	Private _col_FoodQuantity As Decimal
	
	Private _col_FoodName As String
	
	Private _col_ReductionRate As Decimal
	
	Private _col_StartDate As System.Nullable(Of Date)
	
	Private _col_EndDate As System.Nullable(Of Date)
	
	Private _col_ActivityLevelEnumID As Integer
	
	Private _col_FoodSupplierName As String
	
	Private _col_ReductionLevelEnumID As Integer
	
	Private _col_Comment As String
	
	Private _col_ResponsibleUserID As Integer
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _tbl_DietingFood As Global.System.Data.Linq.EntityRef(Of tbl_DietingFood)
	
	Private _tbl_EnumValue As Global.System.Data.Linq.EntityRef(Of tbl_EnumValue)
	
	Private _tbl_EnumValue1 As Global.System.Data.Linq.EntityRef(Of tbl_EnumValue)
	
	Private _tbl_Journal As Global.System.Data.Linq.EntityRef(Of tbl_Journal)
	
	Public Sub New()
		MyBase.New
		Me._tbl_DietingFood = New Global.System.Data.Linq.EntityRef(Of tbl_DietingFood)()
		Me._tbl_EnumValue = New Global.System.Data.Linq.EntityRef(Of tbl_EnumValue)()
		Me._tbl_EnumValue1 = New Global.System.Data.Linq.EntityRef(Of tbl_EnumValue)()
		Me._tbl_Journal = New Global.System.Data.Linq.EntityRef(Of tbl_Journal)()
	End Sub
	
	<Global.System.Data.Linq.Mapping.Column(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
	
	<Global.System.Data.Linq.Mapping.Column(Storage:="_col_JournalID", DbType:="Int NOT NULL")>  _
	Public Property col_JournalID() As Integer
		Get
			Return Me._col_JournalID
		End Get
		Set
			If ((Me._col_JournalID = value)  _
						= false) Then
				If Me._tbl_Journal.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_JournalID = value
				Me.SendPropertyChanged("col_JournalID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.Column(Storage:="_col_StartWeight", DbType:="Decimal(18,5)")>  _
	Public Property col_StartWeight() As System.Nullable(Of Decimal)
		Get
			Return Me._col_StartWeight
		End Get
		Set
			If (Me._col_StartWeight.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_StartWeight = value
				Me.SendPropertyChanged("col_StartWeight")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.Column(Storage:="_col_TargetWeight", DbType:="Decimal(18,5)")>  _
	Public Property col_TargetWeight() As System.Nullable(Of Decimal)
		Get
			Return Me._col_TargetWeight
		End Get
		Set
			If (Me._col_TargetWeight.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_TargetWeight = value
				Me.SendPropertyChanged("col_TargetWeight")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.Column(Storage:="_col_DietingFoodID", DbType:="Int NOT NULL")>  _
	Public Property col_DietingFoodID() As Integer
		Get
			Return Me._col_DietingFoodID
		End Get
		Set
			If ((Me._col_DietingFoodID = value)  _
						= false) Then
				If Me._tbl_DietingFood.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_DietingFoodID = value
				Me.SendPropertyChanged("col_DietingFoodID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.Column(Storage:="_col_FoodQuantity", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property col_FoodQuantity() As Decimal
		Get
			Return Me._col_FoodQuantity
		End Get
		Set
			If ((Me._col_FoodQuantity = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_FoodQuantity = value
				Me.SendPropertyChanged("col_FoodQuantity")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.Column(Storage:="_col_FoodName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_FoodName() As String
		Get
			Return Me._col_FoodName
		End Get
		Set
			If (String.Equals(Me._col_FoodName, value) = false) Then
				Me.SendPropertyChanging
				Me._col_FoodName = value
				Me.SendPropertyChanged("col_FoodName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.Column(Storage:="_col_ReductionRate", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property col_ReductionRate() As Decimal
		Get
			Return Me._col_ReductionRate
		End Get
		Set
			If ((Me._col_ReductionRate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_ReductionRate = value
				Me.SendPropertyChanged("col_ReductionRate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.Column(Storage:="_col_StartDate", DbType:="DateTime")>  _
	Public Property col_StartDate() As System.Nullable(Of Date)
		Get
			Return Me._col_StartDate
		End Get
		Set
			If (Me._col_StartDate.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_StartDate = value
				Me.SendPropertyChanged("col_StartDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.Column(Storage:="_col_EndDate", DbType:="DateTime")>  _
	Public Property col_EndDate() As System.Nullable(Of Date)
		Get
			Return Me._col_EndDate
		End Get
		Set
			If (Me._col_EndDate.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_EndDate = value
				Me.SendPropertyChanged("col_EndDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.Column(Storage:="_col_ActivityLevelEnumID", DbType:="Int NOT NULL")>  _
	Public Property col_ActivityLevelEnumID() As Integer
		Get
			Return Me._col_ActivityLevelEnumID
		End Get
		Set
			If ((Me._col_ActivityLevelEnumID = value)  _
						= false) Then
				If Me._tbl_EnumValue1.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_ActivityLevelEnumID = value
				Me.SendPropertyChanged("col_ActivityLevelEnumID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.Column(Storage:="_col_FoodSupplierName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_FoodSupplierName() As String
		Get
			Return Me._col_FoodSupplierName
		End Get
		Set
			If (String.Equals(Me._col_FoodSupplierName, value) = false) Then
				Me.SendPropertyChanging
				Me._col_FoodSupplierName = value
				Me.SendPropertyChanged("col_FoodSupplierName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.Column(Storage:="_col_ReductionLevelEnumID", DbType:="Int NOT NULL")>  _
	Public Property col_ReductionLevelEnumID() As Integer
		Get
			Return Me._col_ReductionLevelEnumID
		End Get
		Set
			If ((Me._col_ReductionLevelEnumID = value)  _
						= false) Then
				If Me._tbl_EnumValue.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_ReductionLevelEnumID = value
				Me.SendPropertyChanged("col_ReductionLevelEnumID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.Column(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>  _
	Public Property col_Comment() As String
		Get
			Return Me._col_Comment
		End Get
		Set
			If (String.Equals(Me._col_Comment, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Comment = value
				Me.SendPropertyChanged("col_Comment")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.Column(Storage:="_col_ResponsibleUserID", DbType:="Int NOT NULL")>  _
	Public Property col_ResponsibleUserID() As Integer
		Get
			Return Me._col_ResponsibleUserID
		End Get
		Set
			If ((Me._col_ResponsibleUserID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_ResponsibleUserID = value
				Me.SendPropertyChanged("col_ResponsibleUserID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.Column(Storage:="_col_UserID", DbType:="Int")>  _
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
	
	<Global.System.Data.Linq.Mapping.Association(Name:="tbl_DietingFood_tbl_Dieting", Storage:="_tbl_DietingFood", ThisKey:="col_DietingFoodID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_DietingFood() As tbl_DietingFood
		Get
			Return Me._tbl_DietingFood.Entity
		End Get
		Set
			Dim previousValue As tbl_DietingFood = Me._tbl_DietingFood.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_DietingFood.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_DietingFood.Entity = Nothing
					previousValue.tbl_Dietings.Remove(Me)
				End If
				Me._tbl_DietingFood.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_Dietings.Add(Me)
					Me._col_DietingFoodID = value.col_ID
				Else
					Me._col_DietingFoodID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_DietingFood")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.Association(Name:="tbl_EnumValue_tbl_Dieting", Storage:="_tbl_EnumValue", ThisKey:="col_ReductionLevelEnumID", OtherKey:="col_ID", IsForeignKey:=true)>  _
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
					previousValue.tbl_Dietings.Remove(Me)
				End If
				Me._tbl_EnumValue.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_Dietings.Add(Me)
					Me._col_ReductionLevelEnumID = value.col_ID
				Else
					Me._col_ReductionLevelEnumID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_EnumValue")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.Association(Name:="tbl_EnumValue_tbl_Dieting1", Storage:="_tbl_EnumValue1", ThisKey:="col_ActivityLevelEnumID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_EnumValue1() As tbl_EnumValue
		Get
			Return Me._tbl_EnumValue1.Entity
		End Get
		Set
			Dim previousValue As tbl_EnumValue = Me._tbl_EnumValue1.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_EnumValue1.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_EnumValue1.Entity = Nothing
					previousValue.tbl_Dietings1.Remove(Me)
				End If
				Me._tbl_EnumValue1.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_Dietings1.Add(Me)
					Me._col_ActivityLevelEnumID = value.col_ID
				Else
					Me._col_ActivityLevelEnumID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_EnumValue1")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.Association(Name:="tbl_Journal_tbl_Dieting", Storage:="_tbl_Journal", ThisKey:="col_JournalID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_Journal() As tbl_Journal
		Get
			Return Me._tbl_Journal.Entity
		End Get
		Set
			Dim previousValue As tbl_Journal = Me._tbl_Journal.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Journal.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_Journal.Entity = Nothing
					previousValue.tbl_Dietings.Remove(Me)
				End If
				Me._tbl_Journal.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_Dietings.Add(Me)
					Me._col_JournalID = value.col_ID
				Else
					Me._col_JournalID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_Journal")
			End If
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
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
#End Region

#Region "Begin of tbl_DietingFood Table Data Class"
<Global.System.Data.Linq.Mapping.Table(Name:="dbo.tbl_DietingFood")> _
Public Class tbl_DietingFood
	Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_DietingFoodSupplierID As Integer
	
	Private _col_FoodName As String
	
	Private _col_Comment As String
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _tbl_Dietings As Global.System.Data.Linq.EntitySet(Of tbl_Dieting)
	
	Private _tbl_DietingFoodActivities As Global.System.Data.Linq.EntitySet(Of tbl_DietingFoodActivity)
	
	Private _tbl_DietingFoodSupplier As Global.System.Data.Linq.EntityRef(Of tbl_DietingFoodSupplier)
	
	Public Sub New()
		MyBase.New
		Me._tbl_Dietings = New Global.System.Data.Linq.EntitySet(Of tbl_Dieting)(AddressOf Me.attach_tbl_Dietings, AddressOf Me.detach_tbl_Dietings)
		Me._tbl_DietingFoodActivities = New Global.System.Data.Linq.EntitySet(Of tbl_DietingFoodActivity)(AddressOf Me.attach_tbl_DietingFoodActivities, AddressOf Me.detach_tbl_DietingFoodActivities)
		Me._tbl_DietingFoodSupplier = New Global.System.Data.Linq.EntityRef(Of tbl_DietingFoodSupplier)()
	End Sub
	
	<Global.System.Data.Linq.Mapping.Column(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
	
	<Global.System.Data.Linq.Mapping.Column(Storage:="_col_DietingFoodSupplierID", DbType:="Int NOT NULL")>  _
	Public Property col_DietingFoodSupplierID() As Integer
		Get
			Return Me._col_DietingFoodSupplierID
		End Get
		Set
			If ((Me._col_DietingFoodSupplierID = value)  _
						= false) Then
				If Me._tbl_DietingFoodSupplier.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_DietingFoodSupplierID = value
				Me.SendPropertyChanged("col_DietingFoodSupplierID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.Column(Storage:="_col_FoodName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property col_FoodName() As String
		Get
			Return Me._col_FoodName
		End Get
		Set
			If (String.Equals(Me._col_FoodName, value) = false) Then
				Me.SendPropertyChanging
				Me._col_FoodName = value
				Me.SendPropertyChanged("col_FoodName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.Column(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>  _
	Public Property col_Comment() As String
		Get
			Return Me._col_Comment
		End Get
		Set
			If (String.Equals(Me._col_Comment, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Comment = value
				Me.SendPropertyChanged("col_Comment")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.Column(Storage:="_col_UserID", DbType:="Int")>  _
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
	
	<Global.System.Data.Linq.Mapping.Association(Name:="tbl_DietingFood_tbl_Dieting", Storage:="_tbl_Dietings", ThisKey:="col_ID", OtherKey:="col_DietingFoodID")>  _
	Public Property tbl_Dietings() As Global.System.Data.Linq.EntitySet(Of tbl_Dieting)
		Get
			Return Me._tbl_Dietings
		End Get
		Set
			Me._tbl_Dietings.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.Association(Name:="tbl_DietingFood_tbl_DietingFoodActivity", Storage:="_tbl_DietingFoodActivities", ThisKey:="col_ID", OtherKey:="col_DietingFoodID")>  _
	Public Property tbl_DietingFoodActivities() As Global.System.Data.Linq.EntitySet(Of tbl_DietingFoodActivity)
		Get
			Return Me._tbl_DietingFoodActivities
		End Get
		Set
			Me._tbl_DietingFoodActivities.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.Association(Name:="tbl_DietingFoodSupplier_tbl_DietingFood", Storage:="_tbl_DietingFoodSupplier", ThisKey:="col_DietingFoodSupplierID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_DietingFoodSupplier() As tbl_DietingFoodSupplier
		Get
			Return Me._tbl_DietingFoodSupplier.Entity
		End Get
		Set
			Dim previousValue As tbl_DietingFoodSupplier = Me._tbl_DietingFoodSupplier.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_DietingFoodSupplier.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_DietingFoodSupplier.Entity = Nothing
					previousValue.tbl_DietingFoods.Remove(Me)
				End If
				Me._tbl_DietingFoodSupplier.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_DietingFoods.Add(Me)
					Me._col_DietingFoodSupplierID = value.col_ID
				Else
					Me._col_DietingFoodSupplierID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_DietingFoodSupplier")
			End If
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
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	Private Sub attach_tbl_Dietings(ByVal entity As tbl_Dieting)
		Me.SendPropertyChanging
		entity.tbl_DietingFood = Me
	End Sub
	
	Private Sub detach_tbl_Dietings(ByVal entity As tbl_Dieting)
		Me.SendPropertyChanging
		entity.tbl_DietingFood = Nothing
	End Sub
	
	Private Sub attach_tbl_DietingFoodActivities(ByVal entity As tbl_DietingFoodActivity)
		Me.SendPropertyChanging
		entity.tbl_DietingFood = Me
	End Sub
	
	Private Sub detach_tbl_DietingFoodActivities(ByVal entity As tbl_DietingFoodActivity)
		Me.SendPropertyChanging
		entity.tbl_DietingFood = Nothing
	End Sub
End Class
#End Region
