' Maps one row of dbo.tbl_CollectionJournalVarForm to an object for LINQ to SQL, with each column
' held in a private field behind a property. A setter that receives a different value raises
' PropertyChanging, stores the value and raises PropertyChanged. The parent journal is reachable
' both through the integer key col_CollectionJournalID and through the tbl_CollectionJournal
' reference, and the setters keep the two in step: once the reference is loaded or assigned, the
' key can only change through it.
Option Strict On

Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_CollectionJournalVarForm")>  _
Public Class tbl_CollectionJournalVarForm
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	''' <summary>
	''' One shared instance with an empty name serves every PropertyChanging event, because
	''' SendPropertyChanging is called without a property name.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_CollectionJournalID As Integer
	
	Private _col_VarFormName As String
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _tbl_CollectionJournal As EntityRef(Of tbl_CollectionJournal)
	
	Public Sub New()
		MyBase.New
		' Starts the reference empty, so HasLoadedOrAssignedValue is False and
		' col_CollectionJournalID can still be set directly on a new object.
		Me._tbl_CollectionJournal = New EntityRef(Of tbl_CollectionJournal)
	End Sub
	
	''' <summary>
	''' The database assigns the identity, and AutoSync OnInsert copies it back into _col_ID after
	''' insert, so a new object reads 0 until then.
	''' </summary>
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CollectionJournalID", DbType:="Int NOT NULL")>  _
	Public Property col_CollectionJournalID() As Integer
		Get
			Return Me._col_CollectionJournalID
		End Get
		Set
			If ((Me._col_CollectionJournalID = value)  _
						= false) Then
				' Changing the raw key while a journal object is loaded or assigned would leave
				' key and reference pointing at different rows, so it throws; assign
				' tbl_CollectionJournal instead.
				If Me._tbl_CollectionJournal.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_CollectionJournalID = value
				Me.SendPropertyChanged("col_CollectionJournalID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_VarFormName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property col_VarFormName() As String
		Get
			Return Me._col_VarFormName
		End Get
		Set
			' Shared String.Equals treats two Nothing values as equal and compares
			' case-sensitively, so "a" replaced by "A" counts as a change.
			If (String.Equals(Me._col_VarFormName, value) = false) Then
				Me.SendPropertyChanging
				Me._col_VarFormName = value
				Me.SendPropertyChanged("col_VarFormName")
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
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_CollectionJournal_tbl_CollectionJournalVarForm", Storage:="_tbl_CollectionJournal", ThisKey:="col_CollectionJournalID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_CollectionJournal() As tbl_CollectionJournal
		Get
			Return Me._tbl_CollectionJournal.Entity
		End Get
		Set
			Dim previousValue As tbl_CollectionJournal = Me._tbl_CollectionJournal.Entity
			' Also runs when the values are equal but nothing has been loaded or assigned yet, so
			' even a first assignment of Nothing marks the reference as assigned.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_CollectionJournal.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				' The old journal is unlinked first: the reference is cleared before this row is
				' removed from that journal's tbl_CollectionJournalVarForms.
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_CollectionJournal.Entity = Nothing
					previousValue.tbl_CollectionJournalVarForms.Remove(Me)
				End If
				Me._tbl_CollectionJournal.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_CollectionJournalVarForms.Add(Me)
					' The key is written to the field directly, skipping the guarded setter; a
					' journal with col_ID 7 sets it to 7, while Nothing resets it to 0.
					Me._col_CollectionJournalID = value.col_ID
				Else
					Me._col_CollectionJournalID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_CollectionJournal")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
