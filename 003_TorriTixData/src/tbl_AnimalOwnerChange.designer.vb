<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_AnimalOwnerChange")>  _
Partial Public Class tbl_AnimalOwnerChange
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_AnimalID As System.Nullable(Of Integer)
	
	Private _col_NewOwnerID As Integer
	
	Private _col_PreviousOwnerID As Integer
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _col_ChangeDate As Date
	
	Private _col_ChangeTypeEnumID As Integer
	
	Private _col_NewAnimalName As String
	
	Private _col_NewOwnerName As String
	
	Private _col_PreviousAnimalName As String
	
	Private _col_PreviousOwnerName As String
	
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AnimalID", DbType:="Int")>  _
	Public Property col_AnimalID() As System.Nullable(Of Integer)
		Get
			Return Me._col_AnimalID
		End Get
		Set
			If (Me._col_AnimalID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_AnimalID = value
				Me.SendPropertyChanged("col_AnimalID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_NewOwnerID", DbType:="Int NOT NULL")>  _
	Public Property col_NewOwnerID() As Integer
		Get
			Return Me._col_NewOwnerID
		End Get
		Set
			If ((Me._col_NewOwnerID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_NewOwnerID = value
				Me.SendPropertyChanged("col_NewOwnerID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PreviousOwnerID", DbType:="Int NOT NULL")>  _
	Public Property col_PreviousOwnerID() As Integer
		Get
			Return Me._col_PreviousOwnerID
		End Get
		Set
			If ((Me._col_PreviousOwnerID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_PreviousOwnerID = value
				Me.SendPropertyChanged("col_PreviousOwnerID")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ChangeDate", DbType:="DateTime NOT NULL")>  _
	Public Property col_ChangeDate() As Date
		Get
			Return Me._col_ChangeDate
		End Get
		Set
			If ((Me._col_ChangeDate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_ChangeDate = value
				Me.SendPropertyChanged("col_ChangeDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ChangeTypeEnumID", DbType:="Int NOT NULL")>  _
	Public Property col_ChangeTypeEnumID() As Integer
		Get
			Return Me._col_ChangeTypeEnumID
		End Get
		Set
			If ((Me._col_ChangeTypeEnumID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_ChangeTypeEnumID = value
				Me.SendPropertyChanged("col_ChangeTypeEnumID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_NewAnimalName", DbType:="NVarChar(50)")>  _
	Public Property col_NewAnimalName() As String
		Get
			Return Me._col_NewAnimalName
		End Get
		Set
			If (String.Equals(Me._col_NewAnimalName, value) = false) Then
				Me.SendPropertyChanging
				Me._col_NewAnimalName = value
				Me.SendPropertyChanged("col_NewAnimalName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_NewOwnerName", DbType:="NVarChar(50)")>  _
	Public Property col_NewOwnerName() As String
		Get
			Return Me._col_NewOwnerName
		End Get
		Set
			If (String.Equals(Me._col_NewOwnerName, value) = false) Then
				Me.SendPropertyChanging
				Me._col_NewOwnerName = value
				Me.SendPropertyChanged("col_NewOwnerName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PreviousAnimalName", DbType:="NVarChar(50)")>  _
	Public Property col_PreviousAnimalName() As String
		Get
			Return Me._col_PreviousAnimalName
		End Get
		Set
			If (String.Equals(Me._col_PreviousAnimalName, value) = false) Then
				Me.SendPropertyChanging
				Me._col_PreviousAnimalName = value
				Me.SendPropertyChanged("col_PreviousAnimalName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PreviousOwnerName", DbType:="NVarChar(50)")>  _
	Public Property col_PreviousOwnerName() As String
		Get
			Return Me._col_PreviousOwnerName
		End Get
		Set
			If (String.Equals(Me._col_PreviousOwnerName, value) = false) Then
				Me.SendPropertyChanging
				Me._col_PreviousOwnerName = value
				Me.SendPropertyChanged("col_PreviousOwnerName")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
				= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
				= true) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
