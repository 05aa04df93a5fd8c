Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps one base charge row. The lab, price journal and sample type keys are Int NOT NULL, so
''' each row needs all three. The user key is optional.
''' </summary>
<Table(Name:="dbo.tbl_LabBasicCharge")>
Public Class tbl_LabBasicCharge
	Inherits Torritix.Data.EntityBase
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

	''' <summary>
	''' One shared instance is reused for every PropertyChanging event. Its empty name means the
	''' event never says which property is about to change.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = _
				New PropertyChangingEventArgs(String.Empty)

	''' <summary>
	''' Returns 0 for a new entity until the database assigns its identity on insert.
	''' </summary>
	Public Overrides Function GetID() As Integer
		Return Me.col_ID
	End Function

	''' <summary>
	''' Resetting each EntityRef to its default leaves it neither loaded nor assigned. The key
	''' setters below rely on that state to allow direct key edits.
	''' </summary>
	Sub New()
		_tbl_LabSampleType = Nothing
		_tbl_PriceJournal = Nothing
		_tbl_Lab = Nothing
	End Sub

	Private _col_ID As Integer

	''' <summary>
	''' The database generates this identity value, and AutoSync.OnInsert copies it back after
	''' the insert.
	''' </summary>
	<Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsDbGenerated:=True, IsPrimaryKey:=True)>
	Public Property col_ID() As Integer
		Get
			Return _col_ID
		End Get
		Set(ByVal value As Integer)
			If ((_col_ID = value) = False) Then
				Me.SendPropertyChanging()
				_col_ID = value
				Me.SendPropertyChanged("col_ID")
			End If
		End Set
	End Property

	Private _col_LabID As Integer

	<Column(Storage:="_col_LabID", DbType:="Int NOT NULL")>
	Public Property col_LabID() As Integer
		Get
			Return _col_LabID
		End Get
		Set(ByVal value As Integer)
			If ((_col_LabID = value) = False) Then
				' Once the lab entity is loaded or assigned, the raw key can no longer be
				' edited because it would disagree with the reference. Change the lab through
				' tbl_Lab instead.
				If _tbl_Lab.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging()
				_col_LabID = value
				Me.SendPropertyChanged("col_LabID")
			End If
		End Set
	End Property

	Private _col_PriceJournalID As Integer

	<Column(Storage:="_col_PriceJournalID", DbType:="Int NOT NULL")>
	Public Property col_PriceJournalID() As Integer
		Get
			Return _col_PriceJournalID
		End Get
		Set(ByVal value As Integer)
			If ((_col_PriceJournalID = value) = False) Then
				If _tbl_PriceJournal.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging()
				_col_PriceJournalID = value
				Me.SendPropertyChanged("col_PriceJournalID")
			End If
		End Set
	End Property

	Private _col_LabSampleTypeID As Integer

	<Column(Storage:="_col_LabSampleTypeID", DbType:="Int NOT NULL")>
	Public Property col_LabSampleTypeID() As Integer
		Get
			Return _col_LabSampleTypeID
		End Get
		Set(ByVal value As Integer)
			If ((_col_LabSampleTypeID = value) = False) Then
				If _tbl_LabSampleType.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging()
				_col_LabSampleTypeID = value
				Me.SendPropertyChanged("col_LabSampleTypeID")
			End If
		End Set
	End Property

	Private _col_UserID As System.Nullable(Of Integer)

	''' <summary>
	''' This is a plain column with no association, so there is no foreign-key guard. Nothing
	''' and a value compare unequal, so clearing it raises events.
	''' </summary>
	<Column(Storage:="_col_UserID", DbType:="Int")>
	Public Property col_UserID() As System.Nullable(Of Integer)
		Get
			Return _col_UserID
		End Get
		Set(ByVal value As System.Nullable(Of Integer))
			If (_col_UserID.Equals(value) = False) Then
				Me.SendPropertyChanging()
				_col_UserID = value
				Me.SendPropertyChanged("col_UserID")
			End If
		End Set
	End Property

	Private _tbl_LabSampleType As EntityRef(Of tbl_LabSampleType)

	<Association(Name:="tbl_LabSampleType_tbl_LabBasicCharge", Storage:="_tbl_LabSampleType", ThisKey:="col_LabSampleTypeID", OtherKey:="col_ID", IsForeignKey:=True)>
	Public Property tbl_LabSampleType() As tbl_LabSampleType
		Get
			Return _tbl_LabSampleType.Entity
		End Get
		Set(value As tbl_LabSampleType)
			Dim previousValue As tbl_LabSampleType = _tbl_LabSampleType.Entity
			' Also runs when the reference was never loaded or assigned. Assigning Nothing
			' then still marks it as assigned.
			If ((Object.Equals(previousValue, value) = False) _
						OrElse (_tbl_LabSampleType.HasLoadedOrAssignedValue = False)) Then
				Me.SendPropertyChanging()
				' The reference is cleared before leaving the old parent's collection, and set
				' before joining the new one. A re-entrant call from Remove or Add then finds
				' the reference already in its final state.
				If (previousValue IsNot Nothing) Then
					_tbl_LabSampleType.Entity = Nothing
					previousValue.tbl_LabBasicCharges.Remove(Me)
				End If
				_tbl_LabSampleType.Entity = value
				If (value IsNot Nothing) Then
					value.tbl_LabBasicCharges.Add(Me)
					' The key is copied from the new parent so the column matches the
					' association when submitted.
					_col_LabSampleTypeID = value.col_ID
				Else
					' Nothing on an Integer field stores 0, so clearing a required reference
					' leaves key 0.
					_col_LabSampleTypeID = Nothing
				End If
				Me.SendPropertyChanged("tbl_LabSampleType")
			End If
		End Set
	End Property

	Private _tbl_PriceJournal As EntityRef(Of tbl_PriceJournal)

	<Association(Name:="tbl_PriceJournal_tbl_LabBasicCharge", Storage:="_tbl_PriceJournal", ThisKey:="col_PriceJournalID", OtherKey:="col_ID", IsForeignKey:=True)>
	Public Property tbl_PriceJournal() As tbl_PriceJournal
		Get
			Return _tbl_PriceJournal.Entity
		End Get
		Set(value As tbl_PriceJournal)
			Dim previousValue As tbl_PriceJournal = _tbl_PriceJournal.Entity
			If ((Object.Equals(previousValue, value) = False) _
						OrElse (_tbl_PriceJournal.HasLoadedOrAssignedValue = False)) Then
				Me.SendPropertyChanging()
				If (previousValue IsNot Nothing) Then
					_tbl_PriceJournal.Entity = Nothing
					previousValue.tbl_LabBasicCharges.Remove(Me)
				End If
				_tbl_PriceJournal.Entity = value
				If (value IsNot Nothing) Then
					value.tbl_LabBasicCharges.Add(Me)
					_col_PriceJournalID = value.col_ID
				Else
					_col_PriceJournalID = Nothing
				End If
				Me.SendPropertyChanged("tbl_PriceJournal")
			End If
		End Set
	End Property

	Private _tbl_Lab As EntityRef(Of tbl_Lab)

	<Association(Name:="tbl_Lab_tbl_LabBasicCharge", Storage:="_tbl_Lab", ThisKey:="col_LabID", OtherKey:="col_ID", IsForeignKey:=True)>
	Public Property tbl_Lab() As tbl_Lab
		Get
			Return _tbl_Lab.Entity
		End Get
		Set(value As tbl_Lab)
			Dim previousValue As tbl_Lab = _tbl_Lab.Entity
			If ((Object.Equals(previousValue, value) = False) _
						OrElse (_tbl_Lab.HasLoadedOrAssignedValue = False)) Then
				Me.SendPropertyChanging()
				If (previousValue IsNot Nothing) Then
					_tbl_Lab.Entity = Nothing
					previousValue.tbl_LabBasicCharges.Remove(Me)
				End If
				_tbl_Lab.Entity = value
				If (value IsNot Nothing) Then
					value.tbl_LabBasicCharges.Add(Me)
					_col_LabID = value.col_ID
				Else
					_col_LabID = Nothing
				End If
				Me.SendPropertyChanged("tbl_Lab")
			End If
		End Set
	End Property

	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

	Protected Overridable Sub SendPropertyChanging()
		' Raises only when a handler is attached. With no handler, this and
		' SendPropertyChanged do nothing.
		If (Me.PropertyChangingEvent IsNot Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub

	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If (Me.PropertyChangedEvent IsNot Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
