' Maps one row of dbo.tbl_CollectionJournalProcedure to an object with LINQ to SQL attributes.
' Each column setter acts only when the value differs: it calls a Changing hook, raises
' PropertyChanging, stores the value, raises PropertyChanged with the name, and calls a Changed
' hook. col_CollectionID is the foreign key behind the tbl_CollectionJournal association. Setting
' the association updates the key and the parent's tbl_CollectionJournalProcedures collection, and
' after that the raw key setter throws.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.ComponentModel
Imports System
Imports System.Collections.Generic

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_CollectionJournalProcedure")>  _
Public Class tbl_CollectionJournalProcedure
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' One unnamed args instance is reused for every PropertyChanging event in this class.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_CollectionID As Integer
	
	Private _col_Text As String
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _col_RDate As System.Nullable(Of Date)
	
	''' <summary>
	''' Holds the parent collection journal; while it is loaded or assigned, col_CollectionID cannot
	''' be set directly.
	''' </summary>
	Private _tbl_CollectionJournal As EntityRef(Of tbl_CollectionJournal)
	
#Region "Extensibility Method Definitions"
    Partial Private Sub OnLoaded()
    End Sub
    Partial Private Sub OnValidate(ByVal action As ChangeAction)
    End Sub
    Partial Private Sub OnCreated()
    End Sub
    Partial Private Sub Onid_Changing(value As Integer)
    End Sub
    Partial Private Sub Onid_Changed()
    End Sub
    Partial Private Sub Oncol_CollectionID_Changing(value As Integer)
    End Sub
    Partial Private Sub Oncol_CollectionID_Changed()
    End Sub
    Partial Private Sub Oncol_Text_Changing(value As String)
    End Sub
    Partial Private Sub Oncol_Text_Changed()
    End Sub
    Partial Private Sub Oncol_UserID_Changing(value As Integer?)
    End Sub
    Partial Private Sub Oncol_UserID_Changed()
    End Sub
    Partial Private Sub Oncol_RDate_Changing(value As Date?)
    End Sub
    Partial Private Sub Oncol_RDate_Changed()
    End Sub
#End Region
	
	Public Sub New()
		MyBase.New
		' Starts with no loaded or assigned parent, so col_CollectionID stays directly settable
		' until the association is used.
		Me._tbl_CollectionJournal = CType(Nothing,EntityRef(Of tbl_CollectionJournal))
		OnCreated
	End Sub
	
	''' <summary>
	''' Identity key produced by the database and copied back after insert.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set
			If ((Me._col_ID = value)  _
						= false) Then
				Me.Onid_Changing(value)
				Me.SendPropertyChanging
				Me._col_ID = value
				Me.SendPropertyChanged("col_ID")
				Me.Onid_Changed
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CollectionID", DbType:="Int NOT NULL")>  _
	Public Property col_CollectionID() As Integer
		Get
			Return Me._col_CollectionID
		End Get
		Set
			If ((Me._col_CollectionID = value)  _
						= false) Then
				' Throws only for a differing key while the parent reference is set; reassigning
				' the same ID passes.
				If Me._tbl_CollectionJournal.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.Oncol_CollectionID_Changing(value)
				Me.SendPropertyChanging
				Me._col_CollectionID = value
				Me.SendPropertyChanged("col_CollectionID")
				Me.Oncol_CollectionID_Changed
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Text", DbType:="NVarChar(MAX)")>  _
	Public Property col_Text() As String
		Get
			Return Me._col_Text
		End Get
		Set
			' The ordinal, case-sensitive comparison accepts Nothing; Nothing to an empty string
			' counts as a change.
			If (String.Equals(Me._col_Text, value) = false) Then
				Me.Oncol_Text_Changing(value)
				Me.SendPropertyChanging
				Me._col_Text = value
				Me.SendPropertyChanged("col_Text")
				Me.Oncol_Text_Changed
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
				Me.Oncol_UserID_Changing(value)
				Me.SendPropertyChanging
				Me._col_UserID = value
				Me.SendPropertyChanged("col_UserID")
				Me.Oncol_UserID_Changed
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime")>  _
	Public Property col_RDate() As System.Nullable(Of Date)
		Get
			Return Me._col_RDate
		End Get
		Set
			' Nullable Equals: Nothing over Nothing raises nothing, Nothing over a date raises
			' both events.
			If (Me._col_RDate.Equals(value) = false) Then
				Me.Oncol_RDate_Changing(value)
				Me.SendPropertyChanging
				Me._col_RDate = value
				Me.SendPropertyChanged("col_RDate")
				Me.Oncol_RDate_Changed
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_CollectionJournal_tbl_CollectionJournalProcedure", Storage:="_tbl_CollectionJournal", ThisKey:="col_CollectionID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_CollectionJournal() As tbl_CollectionJournal
		Get
			Return Me._tbl_CollectionJournal.Entity
		End Get
		Set
			Dim previousValue As tbl_CollectionJournal = Me._tbl_CollectionJournal.Entity
			' Also runs when the reference was never loaded or assigned, so assigning Nothing on a
			' new object sets the key to 0 and marks the reference assigned.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_CollectionJournal.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					' Cleared before Remove so that a nested reset from the old collection finds
					' no previous parent.
					Me._tbl_CollectionJournal.Entity = Nothing
					previousValue.tbl_CollectionJournalProcedures.Remove(Me)
				End If
				Me._tbl_CollectionJournal.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_CollectionJournalProcedures.Add(Me)
					' Bypasses the guarded col_CollectionID setter and copies the parent's current
					' col_ID, for example 7 for a parent whose col_ID is 7.
					Me._col_CollectionID = value.col_ID
				Else
					Me._col_CollectionID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_CollectionJournal")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Raises only when a handler is attached.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' Each call creates args carrying the property name.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
