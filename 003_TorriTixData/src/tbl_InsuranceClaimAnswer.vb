' Maps rows of dbo.tbl_InsuranceClaimAnswer to objects that LINQ to SQL can query, track and write
' back. Each column sits in a private field behind a property. The property's setter raises
' PropertyChanging before a real change and PropertyChanged after it, so the DataContext change
' tracker and any bound UI see edits. The key col_ResponseID and the tbl_WsResponse reference
' share state. Assigning the reference rewrites the key and keeps the parent's
' tbl_InsuranceClaimAnswers collection in step. Writing the key directly is refused once the
' reference has been loaded or assigned.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Table(Name:="dbo.tbl_InsuranceClaimAnswer")> _
Public Class tbl_InsuranceClaimAnswer
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	#Region "Private fields for all columns defined in the table tbl_InsuranceClaimAnswer"
	#Region "Private field col_ID for column col_ID"
	''' <summary>
	''' Primary key storage. It stays 0 on a new object until the row is inserted and the database
	''' identity value is copied back.
	''' </summary>
	Private _col_ID As Integer
	#End Region
	#Region "Private field col_ResponseID for column col_ResponseID"
	Private _col_ResponseID As Integer
	#End Region
	#Region "Private field col_RecordNoLogId for column col_RecordNoLogId"
	Private _col_RecordNoLogId As Integer
	#End Region
	#Region "Private field col_ValueName for column col_ValueName"
	Private _col_ValueName As String
	#End Region
	#Region "Private field col_ValueType for column col_ValueType"
	Private _col_ValueType As Integer
	#End Region
	#Region "Private field col_ValueText for column col_ValueText"
	Private _col_ValueText As String
	#End Region
	#Region "Private field col_ValueDate for column col_ValueDate"
	Private _col_ValueDate As Nullable(Of DateTime)
	#End Region
	#Region "Private field col_UserID for column col_UserID"
	Private _col_UserID As Integer
	#End Region
	#End Region
	#Region "Private field for EntityRef associations"
	#Region "EntityRef association _tbl_WsResponse that stores reference to tbl_WsResponse"
	''' <summary>
	''' Starts empty. HasLoadedOrAssignedValue stays False until the parent is loaded through the
	''' DataContext or assigned through the tbl_WsResponse property. The col_ResponseID setter
	''' relies on that flag.
	''' </summary>
	Private _tbl_WsResponse As System.Data.Linq.EntityRef(Of tbl_WsResponse) = New System.Data.Linq.EntityRef(Of tbl_WsResponse)()
	#End Region
	#End Region
	#Region "Column attribs properties for tbl_InsuranceClaimAnswer"
	#Region "Column col_ID"
	''' <summary>
	''' IsDbGenerated and AutoSync.OnInsert make SubmitChanges read the IDENTITY value back into
	''' _col_ID after the insert, so callers normally leave this property alone.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set
			' An unchanged value raises no events, so writing the same number again does not
			' signal a change to the tracker.
			If (Me._col_ID <> value) Then
				' Changing has to fire before the field is overwritten, because the change tracker
				' uses it to keep the entity's original values.
				Me.SendPropertyChanging
				Me._col_ID = value
				Me.SendPropertyChanged("col_ID")
			End If
		End Set
	End Property
	#End Region
	#Region "Column col_ResponseID"
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ResponseID", DbType:="Int NOT NULL")> _
	Public Property col_ResponseID() As Integer
		Get
			Return Me._col_ResponseID
		End Get
		Set
			If (Me._col_ResponseID <> value) Then
				' Once the parent reference is loaded or assigned, key and reference must agree.
				' Changing only the key throws ForeignKeyReferenceAlreadyHasValueException, so
				' move the row to another response through tbl_WsResponse instead.
				If Me._tbl_WsResponse.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_ResponseID = value
				Me.SendPropertyChanged("col_ResponseID")
			End If
		End Set
	End Property
	#End Region
	#Region "Column col_RecordNoLogId"
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RecordNoLogId", DbType:="Int NOT NULL")> _
	Public Property col_RecordNoLogId() As Integer
		Get
			Return Me._col_RecordNoLogId
		End Get
		Set
			If (Me._col_RecordNoLogId <> value) Then
				Me.SendPropertyChanging
				Me._col_RecordNoLogId = value
				Me.SendPropertyChanged("col_RecordNoLogId")
			End If
		End Set
	End Property
	#End Region
	#Region "Column col_ValueName"
	''' <summary>
	''' Declared not nullable to match NVarChar(100) NOT NULL. A Nothing value here fails when the
	''' row is written.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ValueName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)> _
	Public Property col_ValueName() As String
		Get
			Return Me._col_ValueName
		End Get
		Set
			' The shared String.Equals accepts Nothing on either side. Nothing and "" count as
			' different, and the comparison is case-sensitive, so "a" to "A" is a change.
			If (String.Equals(Me._col_ValueName, value) = false) Then
				Me.SendPropertyChanging
				Me._col_ValueName = value
				Me.SendPropertyChanged("col_ValueName")
			End If
		End Set
	End Property
	#End Region
	#Region "Column col_ValueType"
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ValueType", DbType:="Int NOT NULL")> _
	Public Property col_ValueType() As Integer
		Get
			Return Me._col_ValueType
		End Get
		Set
			If (Me._col_ValueType <> value) Then
				Me.SendPropertyChanging
				Me._col_ValueType = value
				Me.SendPropertyChanged("col_ValueType")
			End If
		End Set
	End Property
	#End Region
	#Region "Column col_ValueText"
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ValueText", DbType:="NVarChar(MAX)")> _
	Public Property col_ValueText() As String
		Get
			Return Me._col_ValueText
		End Get
		Set
			If (String.Equals(Me._col_ValueText, value) = false) Then
				Me.SendPropertyChanging
				Me._col_ValueText = value
				Me.SendPropertyChanged("col_ValueText")
			End If
		End Set
	End Property
	#End Region
	#Region "Column col_ValueDate"
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ValueDate", DbType:="DateTime")> _
	Public Property col_ValueDate() As Nullable(Of DateTime)
		Get
			Return Me._col_ValueDate
		End Get
		Set
			' Nullable Equals treats two empty values as equal and otherwise compares the dates,
			' so clearing an already empty date raises nothing.
			If (Me._col_ValueDate.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_ValueDate = value
				Me.SendPropertyChanged("col_ValueDate")
			End If
		End Set
	End Property
	#End Region
	#Region "Column col_UserID"
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int NOT NULL")> _
	Public Property col_UserID() As Integer
		Get
			Return Me._col_UserID
		End Get
		Set
			If (Me._col_UserID <> value) Then
				Me.SendPropertyChanging
				Me._col_UserID = value
				Me.SendPropertyChanged("col_UserID")
			End If
		End Set
	End Property
	#End Region
	#End Region
	#Region "Entity Ref association properties for tbl_InsuranceClaimAnswer"
	#Region "Property tbl_WsResponse"
	''' <summary>
	''' Joins this row's col_ResponseID to the parent's col_ID. IsForeignKey marks this side as the
	''' child that holds the key.
	''' </summary>
	<Association(Name:="tbl_WsResponse_tbl_InsuranceClaimAnswer", Storage:="_tbl_WsResponse", ThisKey:="col_ResponseID", OtherKey:="col_ID", IsForeignKey:=true)> _
	Public Property tbl_WsResponse() As tbl_WsResponse
		Get
			Return Me._tbl_WsResponse.Entity
		End Get
		Set
			Dim previousValue As tbl_WsResponse = Me._tbl_WsResponse.Entity
			' Runs on a real change, and also on the first assignment of an unloaded reference,
			' even with the same value, so that the reference becomes marked as assigned.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_WsResponse.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					' The reference is cleared before removal from the old parent's collection, so
					' a re-entrant set of this property to Nothing during Remove finds nothing to
					' change.
					Me._tbl_WsResponse.Entity = Nothing
					previousValue.tbl_InsuranceClaimAnswers.Remove(Me)
				End If
				Me._tbl_WsResponse.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_InsuranceClaimAnswers.Add(Me)
					' The key is copied from the new parent, for example col_ID 42 gives
					' _col_ResponseID 42. It is written to the field, bypassing the key setter and
					' its exception. A parent not yet inserted still has col_ID 0 here.
					Me._col_ResponseID = value.col_ID
				Else
					' The key column is Int NOT NULL, so detaching stores 0 rather than a null.
					Me._col_ResponseID = 0
				End If
				Me.SendPropertyChanged("tbl_WsResponse")
			End If
		End Set
	End Property
	#End Region
	#End Region
	#Region "INotifyPropertyChanging Members"
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	''' <summary>
	''' One shared instance with an empty property name serves every changing notification, so no
	''' object is allocated per change.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	#End Region
	#Region "INotifyPropertyChanged Members"
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	#End Region
	#Region "PropertyChanging and PropertyChanged methods"
	Protected Overridable Sub SendPropertyChanging()
		' PropertyChangingEvent is the hidden field behind the event. It is Nothing while no
		' handler is attached, and then nothing is raised.
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	#End Region
End Class
