' Maps rows of dbo.tbl_RadiologyModPro to objects for LINQ to SQL, tying one tbl_RadiologyModalety
' row and one tbl_RadiologyProjection row to a set of tbl_RadiologyModAndSurveyFinding rows. Each
' setter raises PropertyChanging before and PropertyChanged after a real change, so a tracking
' DataContext can record the old state. Each foreign-key column shares state with its reference
' property: assigning the reference copies the parent's col_ID into the key field and joins the
' parent's tbl_RadiologyModPros set. Setting the key directly is refused once the reference is
' loaded or assigned. The child set's callbacks keep each finding's back-reference on this object.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports System

<System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_RadiologyModPro")>  _
Public Class tbl_RadiologyModPro
	Inherits Object
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' One shared instance with an empty property name serves every PropertyChanging event, so
	''' listeners learn that something will change but not which property.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_RadiologyModaletyID As Integer
	
	Private _col_RadiologyProjectionID As Integer
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _tbl_RadiologyModAndSurveyFindings As EntitySet(Of tbl_RadiologyModAndSurveyFinding)
	
	Private _tbl_RadiologyModalety As EntityRef(Of tbl_RadiologyModalety)
	
	Private _tbl_RadiologyProjection As EntityRef(Of tbl_RadiologyProjection)
	
	Public Sub New()
		MyBase.New
		' The two callbacks run when a finding enters or leaves this set, so the finding's own
		' reference follows the collection.
		Me._tbl_RadiologyModAndSurveyFindings = New EntitySet(Of tbl_RadiologyModAndSurveyFinding)(AddressOf Me.attach_tbl_RadiologyModAndSurveyFindings, AddressOf Me.detach_tbl_RadiologyModAndSurveyFindings)
		' A default EntityRef holds no loaded or assigned value, which is what lets the key
		' setters below change the key until a reference is set or loaded.
		Me._tbl_RadiologyModalety = CType(Nothing,EntityRef(Of tbl_RadiologyModalety))
		Me._tbl_RadiologyProjection = CType(Nothing,EntityRef(Of tbl_RadiologyProjection))
	End Sub
	
	''' <summary>
	''' The database fills this identity on insert and AutoSync.OnInsert copies it back, so a new
	''' object reads 0 until it is submitted.
	''' </summary>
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
	
	<System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RadiologyModaletyID", DbType:="Int NOT NULL")>  _
	Public Property col_RadiologyModaletyID() As Integer
		Get
			Return Me._col_RadiologyModaletyID
		End Get
		Set
			If ((Me._col_RadiologyModaletyID = value)  _
						= false) Then
				' Once the reference holds an entity, a different raw key would contradict it, so
				' the key must then be changed through the reference property.
				If Me._tbl_RadiologyModalety.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_RadiologyModaletyID = value
				Me.SendPropertyChanged("col_RadiologyModaletyID")
			End If
			
		End Set
	End Property
	
	<System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RadiologyProjectionID", DbType:="Int NOT NULL")>  _
	Public Property col_RadiologyProjectionID() As Integer
		Get
			Return Me._col_RadiologyProjectionID
		End Get
		Set
			If ((Me._col_RadiologyProjectionID = value)  _
						= false) Then
				If Me._tbl_RadiologyProjection.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_RadiologyProjectionID = value
				Me.SendPropertyChanged("col_RadiologyProjectionID")
			End If
			
		End Set
	End Property
	
	<System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
	Public Property col_UserID() As System.Nullable(Of Integer)
		Get
			Return Me._col_UserID
		End Get
		Set
			' Nullable Equals counts two Nothing values as equal, so storing Nothing again raises
			' no events.
			If (Me._col_UserID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_UserID = value
				Me.SendPropertyChanged("col_UserID")
			End If
			
		End Set
	End Property
	
	<System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_RadiologyModPro_tbl_RadiologyModAndSurveyFinding", Storage:="_tbl_RadiologyModAndSurveyFindings", ThisKey:="col_ID", OtherKey:="col_RadiologyModProID")>  _
	Public Property tbl_RadiologyModAndSurveyFindings() As EntitySet(Of tbl_RadiologyModAndSurveyFinding)
		Get
			Return Me._tbl_RadiologyModAndSurveyFindings
		End Get
		Set
			' Assign refills the existing set instead of replacing the field, so the callbacks
			' bound in the constructor stay attached.
			Me._tbl_RadiologyModAndSurveyFindings.Assign(value)
		End Set
	End Property
	
	<System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_RadiologyModalety_tbl_RadiologyModPro", Storage:="_tbl_RadiologyModalety", ThisKey:="col_RadiologyModaletyID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_RadiologyModalety() As tbl_RadiologyModalety
		Get
			Return Me._tbl_RadiologyModalety.Entity
		End Get
		Set
			Dim previousValue As tbl_RadiologyModalety = Me._tbl_RadiologyModalety.Entity
			' Also proceeds when the reference was never loaded, so assigning Nothing to a fresh
			' object still marks the reference as assigned.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_RadiologyModalety.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				' Entity is cleared before leaving the old parent's set, so any callback run by
				' Remove already sees this reference as empty.
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_RadiologyModalety.Entity = Nothing
					previousValue.tbl_RadiologyModPros.Remove(Me)
				End If
				Me._tbl_RadiologyModalety.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_RadiologyModPros.Add(Me)
					' If the parent is new and unsaved, its col_ID is still 0 here.
					Me._col_RadiologyModaletyID = value.col_ID
				Else
					' Nothing converted to Integer is 0, so a cleared reference leaves the key at
					' 0.
					Me._col_RadiologyModaletyID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_RadiologyModalety")
			End If
			
		End Set
	End Property
	
	<System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_RadiologyProjection_tbl_RadiologyModPro", Storage:="_tbl_RadiologyProjection", ThisKey:="col_RadiologyProjectionID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_RadiologyProjection() As tbl_RadiologyProjection
		Get
			Return Me._tbl_RadiologyProjection.Entity
		End Get
		Set
			Dim previousValue As tbl_RadiologyProjection = Me._tbl_RadiologyProjection.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_RadiologyProjection.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					' Remove runs the old projection's detach callback, which sets this property
					' to Nothing; since Entity is already Nothing and counted as assigned, that
					' nested call changes nothing.
					Me._tbl_RadiologyProjection.Entity = Nothing
					previousValue.tbl_RadiologyModPros.Remove(Me)
				End If
				' Entity is set before Add so the attach callback, which assigns this property
				' back to the same projection, finds it equal and assigned and stops.
				Me._tbl_RadiologyProjection.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_RadiologyModPros.Add(Me)
					Me._col_RadiologyProjectionID = value.col_ID
				Else
					Me._col_RadiologyProjectionID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_RadiologyProjection")
			End If
			
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		' PropertyChangingEvent is the event's backing delegate; it is Nothing when no handler is
		' attached, and the event is then skipped.
		If (Not (PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
		
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If (Not (PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
		
	End Sub
	
	''' <summary>
	''' Called by the set on add; setting the finding's reference ties it to this row.
	''' </summary>
	Private Sub attach_tbl_RadiologyModAndSurveyFindings(ByVal entity As tbl_RadiologyModAndSurveyFinding)
		Me.SendPropertyChanging
		entity.tbl_RadiologyModPro = Me
	End Sub
	
	Private Sub detach_tbl_RadiologyModAndSurveyFindings(ByVal entity As tbl_RadiologyModAndSurveyFinding)
		Me.SendPropertyChanging
		entity.tbl_RadiologyModPro = Nothing
	End Sub
End Class
