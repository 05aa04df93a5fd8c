' LINQ to SQL entity for one row of dbo.tbl_GroupJournalHelpTranslation, holding a text tied to a
' help record by col_RefID and to a country by col_LanguageCode. Every setter raises
' PropertyChanging before writing its backing field and PropertyChanged after, so a
' change-tracking DataContext can record the change. The two association properties keep the key
' column and the other side's translation collection in step. The key setters refuse direct edits
' once the related entity is loaded or assigned.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Table(Name:="dbo.tbl_GroupJournalHelpTranslation")> _
Public Class tbl_GroupJournalHelpTranslation
	Implements System.ComponentModel.INotifyPropertyChanged, System.ComponentModel.INotifyPropertyChanging

	''' <summary>
	''' Shared and reused for every changing notification, so PropertyChanging never reports which
	''' property is about to change.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

	Private _col_ID As Integer

	Private _col_RefID As Integer

	Private _col_LanguageCode As String

	Private _col_UserID As System.Nullable(Of Integer)

	Private _col_Text As String

	Private _tbl_Country As EntityRef(Of tbl_Country)

	Private _tbl_GroupJournalHelp As EntityRef(Of tbl_GroupJournalHelp)

	''' <summary>
	''' The references start empty, so HasLoadedOrAssignedValue is false and the key columns can be
	''' set directly on a new instance.
	''' </summary>
	Public Sub New()
		_tbl_Country = New EntityRef(Of tbl_Country)()
		_tbl_GroupJournalHelp = New EntityRef(Of tbl_GroupJournalHelp)()
	End Sub

	<Column(Storage:="_col_ID", DbType:="Int NOT NULL", IsPrimaryKey:=true)> _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set(ByVal value As Integer)
			' Assigning the value already held raises no events, so tracking sees no change.
			If ((Me._col_ID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_ID = value
				Me.SendPropertyChanged("col_ID")
			End If
		End Set
	End Property

	<Column(Storage:="_col_RefID", DbType:="Int NOT NULL")> _
	Public Property col_RefID() As Integer
		Get
			Return Me._col_RefID
		End Get
		Set(ByVal value As Integer)
			If ((Me._col_RefID = value)  _
						= false) Then
				' With the help entity already loaded or assigned, a direct key edit would leave
				' key and reference disagreeing, so the key has to be changed through the
				' tbl_GroupJournalHelp property instead.
				If Me._tbl_GroupJournalHelp.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_RefID = value
				Me.SendPropertyChanged("col_RefID")
			End If
		End Set
	End Property

	<Column(Storage:="_col_LanguageCode", DbType:="NVarChar(5) NOT NULL", CanBeNull:=false)> _
	Public Property col_LanguageCode() As String
		Get
			Return Me._col_LanguageCode
		End Get
		Set(ByVal value As String)
			' Shared String.Equals accepts Nothing on either side and compares ordinally, so
			' "de-DE" to "de-de" counts as a change.
			If (String.Equals(Me._col_LanguageCode, value) = false) Then
				If Me._tbl_Country.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_LanguageCode = value
				Me.SendPropertyChanged("col_LanguageCode")
			End If
		End Set
	End Property

	<Column(Storage:="_col_UserID", DbType:="Int")> _
	Public Property col_UserID() As System.Nullable(Of Integer)
		Get
			Return Me._col_UserID
		End Get
		Set(ByVal value As System.Nullable(Of Integer))
			' Nullable Equals treats two Nothing values as equal, so Nothing to Nothing raises no
			' events.
			If (Me._col_UserID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_UserID = value
				Me.SendPropertyChanged("col_UserID")
			End If
		End Set
	End Property

	<Column(Storage:="_col_Text", DbType:="NVarChar(250) NOT NULL", CanBeNull:=false)> _
	Public Property col_Text() As String
		Get
			Return Me._col_Text
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._col_Text, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Text = value
				Me.SendPropertyChanged("col_Text")
			End If
		End Set
	End Property

	<Association(Name:="tbl_Country_tbl_GroupJournalHelpTranslation", Storage:="_tbl_Country", ThisKey:="col_LanguageCode", OtherKey:="col_Culturename", IsForeignKey:=true)> _
	Public Property tbl_Country() As tbl_Country
		Get
			Return Me._tbl_Country.Entity
		End Get
		Set(ByVal value As tbl_Country)
			Dim previousValue As tbl_Country = Me._tbl_Country.Entity
			' Also true when nothing is loaded or assigned yet, so assigning Nothing to a fresh
			' entity still runs and marks the reference as assigned.
			If ((Object.Equals(previousValue, value) = false) _
						OrElse (Me._tbl_Country.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				' The old country is detached first, so it no longer lists this row among its
				' translations.
				If (previousValue IsNot Nothing) Then
					Me._tbl_Country.Entity = Nothing
					previousValue.tbl_GroupJournalHelpTranslations.Remove(Me)
				End If
				Me._tbl_Country.Entity = value
				If (value IsNot Nothing) Then
					value.tbl_GroupJournalHelpTranslations.Add(Me)
					' Writes the backing field rather than the property, which would throw now
					' that the reference is assigned; a country whose col_Culturename is "fr-FR"
					' sets col_LanguageCode to "fr-FR".
					Me._col_LanguageCode = value.col_Culturename
				Else
					Me._col_LanguageCode = Nothing
				End If
				Me.SendPropertyChanged("tbl_Country")
			End If
		End Set
	End Property

	<Association(Name:="tbl_GroupJournalHelp_tbl_GroupJournalHelpTranslation", Storage:="_tbl_GroupJournalHelp", ThisKey:="col_RefID", OtherKey:="col_ID", IsForeignKey:=true)> _
	Public Property tbl_GroupJournalHelp() As tbl_GroupJournalHelp
		Get
			Return Me._tbl_GroupJournalHelp.Entity
		End Get
		Set(ByVal value As tbl_GroupJournalHelp)
			Dim previousValue As tbl_GroupJournalHelp = Me._tbl_GroupJournalHelp.Entity
			If ((Object.Equals(previousValue, value) = false) _
						OrElse (Me._tbl_GroupJournalHelp.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (previousValue IsNot Nothing) Then
					Me._tbl_GroupJournalHelp.Entity = Nothing
					previousValue.tbl_GroupJournalHelpTranslations.Remove(Me)
				End If
				Me._tbl_GroupJournalHelp.Entity = value
				If (value IsNot Nothing) Then
					value.tbl_GroupJournalHelpTranslations.Add(Me)
					' Copies the help record's col_ID, so the foreign key follows the assigned
					' entity.
					Me._col_RefID = value.col_ID
				Else
					' Nothing assigned to an Integer field stores 0, so clearing the help
					' reference leaves col_RefID at 0.
					Me._col_RefID = Nothing
				End If
				Me.SendPropertyChanged("tbl_GroupJournalHelp")
			End If
		End Set
	End Property

	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

	Protected Overridable Sub SendPropertyChanging()
		' PropertyChangingEvent is the event's implicit backing delegate, and it is Nothing when
		' no handler is attached.
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub

	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
