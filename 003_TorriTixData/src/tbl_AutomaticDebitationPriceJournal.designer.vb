Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
Imports System.ComponentModel


<Table(Name:="dbo.tbl_AutomaticDebitationPriceJournal")>  _
Public Class tbl_AutomaticDebitationPriceJournal
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_AutomaticDebitationControlID As Integer
	
	Private _col_PriceJournalID As Integer
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _tbl_AutomaticDebitationControl As EntityRef(Of tbl_AutomaticDebitationControl)
	
	Private _tbl_PriceJournal As EntityRef(Of tbl_PriceJournal)
	
	Public Sub New()
		MyBase.New
		Me._tbl_AutomaticDebitationControl = CType(Nothing,EntityRef(Of tbl_AutomaticDebitationControl))
		Me._tbl_PriceJournal = CType(Nothing,EntityRef(Of tbl_PriceJournal))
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AutomaticDebitationControlID", DbType:="Int NOT NULL")>  _
	Public Property col_AutomaticDebitationControlID() As Integer
		Get
			Return Me._col_AutomaticDebitationControlID
		End Get
		Set
			If ((Me._col_AutomaticDebitationControlID = value)  _
						= false) Then
				If Me._tbl_AutomaticDebitationControl.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_AutomaticDebitationControlID = value
				Me.SendPropertyChanged("col_AutomaticDebitationControlID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceJournalID", DbType:="Int NOT NULL")>  _
	Public Property col_PriceJournalID() As Integer
		Get
			Return Me._col_PriceJournalID
		End Get
		Set
			If ((Me._col_PriceJournalID = value)  _
						= false) Then
				If Me._tbl_PriceJournal.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_PriceJournalID = value
				Me.SendPropertyChanged("col_PriceJournalID")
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
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AutomaticDebitationControl_tbl_AutomaticDebitationPriceJournal", Storage:="_tbl_AutomaticDebitationControl", ThisKey:="col_AutomaticDebitationControlID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_AutomaticDebitationControl() As tbl_AutomaticDebitationControl
		Get
			Return Me._tbl_AutomaticDebitationControl.Entity
		End Get
		Set
			Dim previousValue As tbl_AutomaticDebitationControl = Me._tbl_AutomaticDebitationControl.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_AutomaticDebitationControl.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					Me._tbl_AutomaticDebitationControl.Entity = Nothing
					previousValue.tbl_AutomaticDebitationPriceJournals.Remove(Me)
				End If
				Me._tbl_AutomaticDebitationControl.Entity = value
				If ((value Is Nothing)  _
							= false) Then
					value.tbl_AutomaticDebitationPriceJournals.Add(Me)
					Me._col_AutomaticDebitationControlID = value.col_ID
				Else
					Me._col_AutomaticDebitationControlID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_AutomaticDebitationControl")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceJournal_tbl_AutomaticDebitationPriceJournal", Storage:="_tbl_PriceJournal", ThisKey:="col_PriceJournalID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_PriceJournal() As tbl_PriceJournal
		Get
			Return Me._tbl_PriceJournal.Entity
		End Get
		Set
			Dim previousValue As tbl_PriceJournal = Me._tbl_PriceJournal.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_PriceJournal.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					Me._tbl_PriceJournal.Entity = Nothing
					previousValue.tbl_AutomaticDebitationPriceJournals.Remove(Me)
				End If
				Me._tbl_PriceJournal.Entity = value
				If ((value Is Nothing)  _
							= false) Then
					value.tbl_AutomaticDebitationPriceJournals.Add(Me)
					Me._col_PriceJournalID = value.col_ID
				Else
					Me._col_PriceJournalID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_PriceJournal")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
