<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_AnimalMetaIconRelations")>  _
Partial Public Class tbl_AnimalMetaIconRelation
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_Id As Integer
	
	Private _col_AnimalId As Integer
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _col_MetaIconId As Integer
	
	Private _tbl_AnimalMetaIcon As System.Data.Linq.EntityRef(Of tbl_AnimalMetaIcon)
	
	Private _tbl_Animal As System.Data.Linq.EntityRef(Of tbl_Animal)
	
	Public Sub New()
		MyBase.New
		Me._tbl_AnimalMetaIcon = CType(Nothing,System.Data.Linq.EntityRef(Of tbl_AnimalMetaIcon))
		Me._tbl_Animal = CType(Nothing,System.Data.Linq.EntityRef(Of tbl_Animal))
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Id", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property col_Id() As Integer
		Get
			Return Me._col_Id
		End Get
		Set
			If ((Me._col_Id = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_Id = value
				Me.SendPropertyChanged("col_Id")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AnimalId", DbType:="Int NOT NULL")>  _
	Public Property col_AnimalId() As Integer
		Get
			Return Me._col_AnimalId
		End Get
		Set
			If ((Me._col_AnimalId = value)  _
						= false) Then
				If Me._tbl_Animal.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_AnimalId = value
				Me.SendPropertyChanged("col_AnimalId")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MetaIconId", DbType:="Int NOT NULL")>  _
	Public Property col_MetaIconId() As Integer
		Get
			Return Me._col_MetaIconId
		End Get
		Set
			If ((Me._col_MetaIconId = value)  _
						= false) Then
				If Me._tbl_AnimalMetaIcon.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_MetaIconId = value
				Me.SendPropertyChanged("col_MetaIconId")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AnimalMetaIcon_tbl_AnimalMetaIconRelation", Storage:="_tbl_AnimalMetaIcon", ThisKey:="col_MetaIconId", OtherKey:="col_Id", IsForeignKey:=true, DeleteOnNull:=true, DeleteRule:="CASCADE")>  _
	Public Property tbl_AnimalMetaIcon() As tbl_AnimalMetaIcon
		Get
			Return Me._tbl_AnimalMetaIcon.Entity
		End Get
		Set
			Dim previousValue As tbl_AnimalMetaIcon = Me._tbl_AnimalMetaIcon.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_AnimalMetaIcon.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_AnimalMetaIcon.Entity = Nothing
					previousValue.tbl_AnimalMetaIconRelations.Remove(Me)
				End If
				Me._tbl_AnimalMetaIcon.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_AnimalMetaIconRelations.Add(Me)
					Me._col_MetaIconId = value.col_Id
				Else
					Me._col_MetaIconId = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_AnimalMetaIcon")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Animal_tbl_AnimalMetaIconRelation", Storage:="_tbl_Animal", ThisKey:="col_AnimalId", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_Animal() As tbl_Animal
		Get
			Return Me._tbl_Animal.Entity
		End Get
		Set
			Dim previousValue As tbl_Animal = Me._tbl_Animal.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Animal.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_Animal.Entity = Nothing
					previousValue.tbl_AnimalMetaIconRelations.Remove(Me)
				End If
				Me._tbl_Animal.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_AnimalMetaIconRelations.Add(Me)
					Me._col_AnimalId = value.col_ID
				Else
					Me._col_AnimalId = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_Animal")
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
