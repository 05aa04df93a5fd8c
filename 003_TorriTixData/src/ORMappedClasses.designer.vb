Option Strict On
Option Explicit On



<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_LabAnalysisProfile")>  _
Public Class tbl_LabAnalysisProfile
	Inherits Torritix.Data.EntityBase
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_LabAnalysisID As Integer
	
	Private _col_LabProfileID As Integer
	
	Private _col_SortIndex As Decimal
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _tbl_LabAnalysi As System.Data.Linq.EntityRef(Of tbl_LabAnalysi)
	
	Private _tbl_LabProfile As System.Data.Linq.EntityRef(Of tbl_LabProfile)
	
	Public Overrides Function GetID() As Integer
		Return Me.col_ID
	End Function
	
	Public Sub New()
		MyBase.New
		Me._tbl_LabAnalysi = CType(Nothing,System.Data.Linq.EntityRef(Of tbl_LabAnalysi))
		Me._tbl_LabProfile = CType(Nothing,System.Data.Linq.EntityRef(Of tbl_LabProfile))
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LabAnalysisID", DbType:="Int NOT NULL")>  _
	Public Property col_LabAnalysisID() As Integer
		Get
			Return Me._col_LabAnalysisID
		End Get
		Set
			If ((Me._col_LabAnalysisID = value)  _
						= false) Then
				If Me._tbl_LabAnalysi.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_LabAnalysisID = value
				Me.SendPropertyChanged("col_LabAnalysisID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LabProfileID", DbType:="Int NOT NULL")>  _
	Public Property col_LabProfileID() As Integer
		Get
			Return Me._col_LabProfileID
		End Get
		Set
			If ((Me._col_LabProfileID = value)  _
						= false) Then
				If Me._tbl_LabProfile.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_LabProfileID = value
				Me.SendPropertyChanged("col_LabProfileID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SortIndex", DbType:="Decimal(28,22) NOT NULL")>  _
	Public Property col_SortIndex() As Decimal
		Get
			Return Me._col_SortIndex
		End Get
		Set
			If ((Me._col_SortIndex = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_SortIndex = value
				Me.SendPropertyChanged("col_SortIndex")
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
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_LabAnalysi_tbl_LabAnalysisProfile", Storage:="_tbl_LabAnalysi", ThisKey:="col_LabAnalysisID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_LabAnalysi() As tbl_LabAnalysi
		Get
			Return Me._tbl_LabAnalysi.Entity
		End Get
		Set
			Dim previousValue As tbl_LabAnalysi = Me._tbl_LabAnalysi.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_LabAnalysi.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_LabAnalysi.Entity = Nothing
					previousValue.tbl_LabAnalysisProfiles.Remove(Me)
				End If
				Me._tbl_LabAnalysi.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_LabAnalysisProfiles.Add(Me)
					Me._col_LabAnalysisID = value.col_ID
				Else
					Me._col_LabAnalysisID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_LabAnalysi")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_LabProfile_tbl_LabAnalysisProfile", Storage:="_tbl_LabProfile", ThisKey:="col_LabProfileID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_LabProfile() As tbl_LabProfile
		Get
			Return Me._tbl_LabProfile.Entity
		End Get
		Set
			Dim previousValue As tbl_LabProfile = Me._tbl_LabProfile.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_LabProfile.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_LabProfile.Entity = Nothing
					previousValue.tbl_LabAnalysisProfiles.Remove(Me)
				End If
				Me._tbl_LabProfile.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_LabAnalysisProfiles.Add(Me)
					Me._col_LabProfileID = value.col_ID
				Else
					Me._col_LabProfileID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_LabProfile")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, Torritix.Data.tbl_LabAnalysisProfile.emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_LabAnalysisReferenceValue")>  _
Public Class tbl_LabAnalysisReferenceValue
	Inherits Torritix.Data.EntityBase
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_LabAnalysisID As Integer
	
	Private _col_AnimalSpeciesID As Integer
	
	Private _col_ReferenceValueLow As System.Nullable(Of Decimal)
	
	Private _col_ReferenceValueHigh As System.Nullable(Of Decimal)
	
	Private _col_UnitID As Integer
	
	Private _col_ReferenceSignEnumID As Integer
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _tbl_AnimalSpecy As System.Data.Linq.EntityRef(Of tbl_AnimalSpecy)
	
	Private _tbl_EnumValue As System.Data.Linq.EntityRef(Of tbl_EnumValue)
	
	Private _tbl_LabAnalysi As System.Data.Linq.EntityRef(Of tbl_LabAnalysi)
	
	Private _tbl_Unit As System.Data.Linq.EntityRef(Of tbl_Unit)
	
	Public Overrides Function GetID() As Integer
		Return Me.col_ID
	End Function
	
	Public Sub New()
		MyBase.New
		Me._tbl_AnimalSpecy = CType(Nothing,System.Data.Linq.EntityRef(Of tbl_AnimalSpecy))
		Me._tbl_EnumValue = CType(Nothing,System.Data.Linq.EntityRef(Of tbl_EnumValue))
		Me._tbl_LabAnalysi = CType(Nothing,System.Data.Linq.EntityRef(Of tbl_LabAnalysi))
		Me._tbl_Unit = CType(Nothing,System.Data.Linq.EntityRef(Of tbl_Unit))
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LabAnalysisID", DbType:="Int NOT NULL")>  _
	Public Property col_LabAnalysisID() As Integer
		Get
			Return Me._col_LabAnalysisID
		End Get
		Set
			If ((Me._col_LabAnalysisID = value)  _
						= false) Then
				If Me._tbl_LabAnalysi.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_LabAnalysisID = value
				Me.SendPropertyChanged("col_LabAnalysisID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AnimalSpeciesID", DbType:="Int NOT NULL")>  _
	Public Property col_AnimalSpeciesID() As Integer
		Get
			Return Me._col_AnimalSpeciesID
		End Get
		Set
			If ((Me._col_AnimalSpeciesID = value)  _
						= false) Then
				If Me._tbl_AnimalSpecy.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_AnimalSpeciesID = value
				Me.SendPropertyChanged("col_AnimalSpeciesID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReferenceValueLow", DbType:="Decimal(18,5)")>  _
	Public Property col_ReferenceValueLow() As System.Nullable(Of Decimal)
		Get
			Return Me._col_ReferenceValueLow
		End Get
		Set
			If (Me._col_ReferenceValueLow.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_ReferenceValueLow = value
				Me.SendPropertyChanged("col_ReferenceValueLow")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReferenceValueHigh", DbType:="Decimal(18,5)")>  _
	Public Property col_ReferenceValueHigh() As System.Nullable(Of Decimal)
		Get
			Return Me._col_ReferenceValueHigh
		End Get
		Set
			If (Me._col_ReferenceValueHigh.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_ReferenceValueHigh = value
				Me.SendPropertyChanged("col_ReferenceValueHigh")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UnitID", DbType:="Int NOT NULL")>  _
	Public Property col_UnitID() As Integer
		Get
			Return Me._col_UnitID
		End Get
		Set
			If ((Me._col_UnitID = value)  _
						= false) Then
				If Me._tbl_Unit.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_UnitID = value
				Me.SendPropertyChanged("col_UnitID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReferenceSignEnumID", DbType:="Int NOT NULL")>  _
	Public Property col_ReferenceSignEnumID() As Integer
		Get
			Return Me._col_ReferenceSignEnumID
		End Get
		Set
			If ((Me._col_ReferenceSignEnumID = value)  _
						= false) Then
				If Me._tbl_EnumValue.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_ReferenceSignEnumID = value
				Me.SendPropertyChanged("col_ReferenceSignEnumID")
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
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AnimalSpecy_tbl_LabAnalysisReferenceValue", Storage:="_tbl_AnimalSpecy", ThisKey:="col_AnimalSpeciesID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_AnimalSpecy() As tbl_AnimalSpecy
		Get
			Return Me._tbl_AnimalSpecy.Entity
		End Get
		Set
			Dim previousValue As tbl_AnimalSpecy = Me._tbl_AnimalSpecy.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_AnimalSpecy.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_AnimalSpecy.Entity = Nothing
					previousValue.tbl_LabAnalysisReferenceValues.Remove(Me)
				End If
				Me._tbl_AnimalSpecy.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_LabAnalysisReferenceValues.Add(Me)
					Me._col_AnimalSpeciesID = value.col_ID
				Else
					Me._col_AnimalSpeciesID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_AnimalSpecy")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_EnumValue_tbl_LabAnalysisReferenceValue", Storage:="_tbl_EnumValue", ThisKey:="col_ReferenceSignEnumID", OtherKey:="col_ID", IsForeignKey:=true)>  _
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
					previousValue.tbl_LabAnalysisReferenceValues.Remove(Me)
				End If
				Me._tbl_EnumValue.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_LabAnalysisReferenceValues.Add(Me)
					Me._col_ReferenceSignEnumID = value.col_ID
				Else
					Me._col_ReferenceSignEnumID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_EnumValue")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_LabAnalysi_tbl_LabAnalysisReferenceValue", Storage:="_tbl_LabAnalysi", ThisKey:="col_LabAnalysisID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_LabAnalysi() As tbl_LabAnalysi
		Get
			Return Me._tbl_LabAnalysi.Entity
		End Get
		Set
			Dim previousValue As tbl_LabAnalysi = Me._tbl_LabAnalysi.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_LabAnalysi.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_LabAnalysi.Entity = Nothing
					previousValue.tbl_LabAnalysisReferenceValues.Remove(Me)
				End If
				Me._tbl_LabAnalysi.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_LabAnalysisReferenceValues.Add(Me)
					Me._col_LabAnalysisID = value.col_ID
				Else
					Me._col_LabAnalysisID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_LabAnalysi")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Unit_tbl_LabAnalysisReferenceValue", Storage:="_tbl_Unit", ThisKey:="col_UnitID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_Unit() As tbl_Unit
		Get
			Return Me._tbl_Unit.Entity
		End Get
		Set
			Dim previousValue As tbl_Unit = Me._tbl_Unit.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Unit.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_Unit.Entity = Nothing
					previousValue.tbl_LabAnalysisReferenceValues.Remove(Me)
				End If
				Me._tbl_Unit.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_LabAnalysisReferenceValues.Add(Me)
					Me._col_UnitID = value.col_ID
				Else
					Me._col_UnitID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_Unit")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, Torritix.Data.tbl_LabAnalysisReferenceValue.emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
