' Maps rows of dbo.tbl_JournalAttachmentTypeReportDefinitions to LINQ to SQL entities. Each row
' holds an SQL expression text, an integer generation mode, a language code, optional field-name
' columns and a column-width string, all tied to one tbl_JournalAttachmentType. Every column
' property raises PropertyChanging before a real change and PropertyChanged after it, which lets
' the DataContext record original values and detect edits. The key col_JournalAttachmentTypeId and
' the tbl_JournalAttachmentType reference are kept in step: setting the reference updates the key
' and the parent's tbl_JournalAttachmentTypeReportDefinitions collection, and setting the key is
' refused once the reference is loaded or assigned. Clearing the reference marks the row for
' deletion because the association is DeleteOnNull.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Table(Name:="dbo.tbl_JournalAttachmentTypeReportDefinitions")> _
Public Class tbl_JournalAttachmentTypeReportDefinition
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	#Region "Private fields for all columns defined in the table tbl_JournalAttachmentTypeReportDefinitions"
	#Region "Private field col_Id for column col_Id"
	''' <summary>
	''' Identity key storage. It is 0 for a new object until the insert copies the generated value
	''' back.
	''' </summary>
	Private _col_Id As Integer
	#End Region
	#Region "Private field col_JournalAttachmentTypeId for column col_JournalAttachmentTypeId"
	Private _col_JournalAttachmentTypeId As Integer
	#End Region
	#Region "Private field col_SqlExpression for column col_SqlExpression"
	Private _col_SqlExpression As String
	#End Region
	#Region "Private field col_GenerateAs for column col_GenerateAs"
	Private _col_GenerateAs As Integer
	#End Region
	#Region "Private field col_LanguageCode for column col_LanguageCode"
	Private _col_LanguageCode As String
	#End Region
	#Region "Private field col_UserID for column col_UserID"
	''' <summary>
	''' Nullable because the column allows NULL. No association is declared for it in this class, so
	''' it is a plain value.
	''' </summary>
	Private _col_UserID As Nullable(Of Integer)
	#End Region
	#Region "Private field co_NormalValueField for column co_NormalValueField"
	Private _co_NormalValueField As String
	#End Region
	#Region "Private field col_NormalReferenceValueHighField for column col_NormalReferenceValueHighField"
	Private _col_NormalReferenceValueHighField As String
	#End Region
	#Region "Private field col_NormalReferenceValueLowField for column col_NormalReferenceValueLowField"
	Private _col_NormalReferenceValueLowField As String
	#End Region
	#Region "Private field col_NormalReferenceValueExtremeHighField for column col_NormalReferenceValueExtremeHighField"
	Private _col_NormalReferenceValueExtremeHighField As String
	#End Region
	#Region "Private field col_NormalReferenceValueExtremeLowField for column col_NormalReferenceValueExtremeLowField"
	Private _col_NormalReferenceValueExtremeLowField As String
	#End Region
	#Region "Private field col_ColumnWidths for column col_ColumnWidths"
	Private _col_ColumnWidths As String
	#End Region
	#End Region
	#Region "Private field for EntityRef associations"
	#Region "EntityRef association _tbl_JournalAttachmentType that stores reference to tbl_JournalAttachmentType"
	''' <summary>
	''' Holds the parent attachment type. Its HasLoadedOrAssignedValue flag decides whether the key
	''' property may still be written directly.
	''' </summary>
	Private _tbl_JournalAttachmentType As System.Data.Linq.EntityRef(Of tbl_JournalAttachmentType) = New System.Data.Linq.EntityRef(Of tbl_JournalAttachmentType)()
	#End Region
	#End Region
	#Region "Column attribs properties for tbl_JournalAttachmentTypeReportDefinitions"
	#Region "Column col_Id"
	''' <summary>
	''' The value comes from the IDENTITY column and AutoSync.OnInsert writes it into _col_Id after
	''' SubmitChanges inserts the row.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
	Public Property col_Id() As Integer
		Get
			Return Me._col_Id
		End Get
		Set
			If (Me._col_Id <> value) Then
				Me.SendPropertyChanging
				Me._col_Id = value
				Me.SendPropertyChanged("col_Id")
			End If
		End Set
	End Property
	#End Region
	#Region "Column col_JournalAttachmentTypeId"
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalAttachmentTypeId", DbType:="Int NOT NULL")> _
	Public Property col_JournalAttachmentTypeId() As Integer
		Get
			Return Me._col_JournalAttachmentTypeId
		End Get
		Set
			If (Me._col_JournalAttachmentTypeId <> value) Then
				' Once the parent reference is loaded or assigned, changing only the key would let
				' key and reference disagree, so it throws
				' ForeignKeyReferenceAlreadyHasValueException. Reassign through
				' tbl_JournalAttachmentType.
				If Me._tbl_JournalAttachmentType.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_JournalAttachmentTypeId = value
				Me.SendPropertyChanged("col_JournalAttachmentTypeId")
			End If
		End Set
	End Property
	#End Region
	#Region "Column col_SqlExpression"
	''' <summary>
	''' NVarChar(MAX) NOT NULL. The text is stored as given, and Nothing is not a valid value when
	''' the row is written.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SqlExpression", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=false)> _
	Public Property col_SqlExpression() As String
		Get
			Return Me._col_SqlExpression
		End Get
		Set
			' String.Equals is ordinal and null-tolerant, so Nothing to "" or a case-only edit
			' still counts as a change and raises both events.
			If (String.Equals(Me._col_SqlExpression, value) = false) Then
				Me.SendPropertyChanging
				Me._col_SqlExpression = value
				Me.SendPropertyChanged("col_SqlExpression")
			End If
		End Set
	End Property
	#End Region
	#Region "Column col_GenerateAs"
	''' <summary>
	''' An Int NOT NULL column. This class gives its values no meaning.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_GenerateAs", DbType:="Int NOT NULL")> _
	Public Property col_GenerateAs() As Integer
		Get
			Return Me._col_GenerateAs
		End Get
		Set
			If (Me._col_GenerateAs <> value) Then
				Me.SendPropertyChanging
				Me._col_GenerateAs = value
				Me.SendPropertyChanged("col_GenerateAs")
			End If
		End Set
	End Property
	#End Region
	#Region "Column col_LanguageCode"
	''' <summary>
	''' Limited to five characters by NVarChar(5). Longer strings are not trimmed here and fail only
	''' when the row is written.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LanguageCode", DbType:="NVarChar(5) NOT NULL", CanBeNull:=false)> _
	Public Property col_LanguageCode() As String
		Get
			Return Me._col_LanguageCode
		End Get
		Set
			If (String.Equals(Me._col_LanguageCode, value) = false) Then
				Me.SendPropertyChanging
				Me._col_LanguageCode = value
				Me.SendPropertyChanged("col_LanguageCode")
			End If
		End Set
	End Property
	#End Region
	#Region "Column col_UserID"
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
	Public Property col_UserID() As Nullable(Of Integer)
		Get
			Return Me._col_UserID
		End Get
		Set
			' Nullable Equals compares presence and value, so Nothing to Nothing is no change,
			' while Nothing to 0 is a change.
			If (Me._col_UserID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_UserID = value
				Me.SendPropertyChanged("col_UserID")
			End If
		End Set
	End Property
	#End Region
	#Region "Column co_NormalValueField"
	''' <summary>
	''' The property keeps the co_ prefix of its column name. It is one of five optional
	''' NVarChar(50) columns that behave alike.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_co_NormalValueField", DbType:="NVarChar(50)")> _
	Public Property co_NormalValueField() As String
		Get
			Return Me._co_NormalValueField
		End Get
		Set
			If (String.Equals(Me._co_NormalValueField, value) = false) Then
				Me.SendPropertyChanging
				Me._co_NormalValueField = value
				Me.SendPropertyChanged("co_NormalValueField")
			End If
		End Set
	End Property
	#End Region
	#Region "Column col_NormalReferenceValueHighField"
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_NormalReferenceValueHighField", DbType:="NVarChar(50)")> _
	Public Property col_NormalReferenceValueHighField() As String
		Get
			Return Me._col_NormalReferenceValueHighField
		End Get
		Set
			If (String.Equals(Me._col_NormalReferenceValueHighField, value) = false) Then
				Me.SendPropertyChanging
				Me._col_NormalReferenceValueHighField = value
				Me.SendPropertyChanged("col_NormalReferenceValueHighField")
			End If
		End Set
	End Property
	#End Region
	#Region "Column col_NormalReferenceValueLowField"
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_NormalReferenceValueLowField", DbType:="NVarChar(50)")> _
	Public Property col_NormalReferenceValueLowField() As String
		Get
			Return Me._col_NormalReferenceValueLowField
		End Get
		Set
			If (String.Equals(Me._col_NormalReferenceValueLowField, value) = false) Then
				Me.SendPropertyChanging
				Me._col_NormalReferenceValueLowField = value
				Me.SendPropertyChanged("col_NormalReferenceValueLowField")
			End If
		End Set
	End Property
	#End Region
	#Region "Column col_NormalReferenceValueExtremeHighField"
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_NormalReferenceValueExtremeHighField", DbType:="NVarChar(50)")> _
	Public Property col_NormalReferenceValueExtremeHighField() As String
		Get
			Return Me._col_NormalReferenceValueExtremeHighField
		End Get
		Set
			If (String.Equals(Me._col_NormalReferenceValueExtremeHighField, value) = false) Then
				Me.SendPropertyChanging
				Me._col_NormalReferenceValueExtremeHighField = value
				Me.SendPropertyChanged("col_NormalReferenceValueExtremeHighField")
			End If
		End Set
	End Property
	#End Region
	#Region "Column col_NormalReferenceValueExtremeLowField"
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_NormalReferenceValueExtremeLowField", DbType:="NVarChar(50)")> _
	Public Property col_NormalReferenceValueExtremeLowField() As String
		Get
			Return Me._col_NormalReferenceValueExtremeLowField
		End Get
		Set
			If (String.Equals(Me._col_NormalReferenceValueExtremeLowField, value) = false) Then
				Me.SendPropertyChanging
				Me._col_NormalReferenceValueExtremeLowField = value
				Me.SendPropertyChanged("col_NormalReferenceValueExtremeLowField")
			End If
		End Set
	End Property
	#End Region
	#Region "Column col_ColumnWidths"
	''' <summary>
	''' NChar(10) is fixed width, so a shorter value read back from the database is padded with
	''' trailing spaces. A setter comparison against the unpadded text then counts as a change.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ColumnWidths", DbType:="NChar(10)")> _
	Public Property col_ColumnWidths() As String
		Get
			Return Me._col_ColumnWidths
		End Get
		Set
			If (String.Equals(Me._col_ColumnWidths, value) = false) Then
				Me.SendPropertyChanging
				Me._col_ColumnWidths = value
				Me.SendPropertyChanged("col_ColumnWidths")
			End If
		End Set
	End Property
	#End Region
	#End Region
	#Region "Entity Ref association properties for tbl_JournalAttachmentTypeReportDefinitions"
	#Region "Property tbl_JournalAttachmentType"
	''' <summary>
	''' Joins col_JournalAttachmentTypeId to the parent's col_ID. DeleteOnNull makes LINQ to SQL
	''' delete this row on SubmitChanges when the reference is set to Nothing, instead of saving it
	''' without a parent. DeleteRule CASCADE only describes the database constraint, for example
	''' when the DataContext creates the schema.
	''' </summary>
	<Association(Name:="tbl_JournalAttachmentType_tbl_JournalAttachmentTypeReportDefinition", Storage:="_tbl_JournalAttachmentType", ThisKey:="col_JournalAttachmentTypeId", OtherKey:="col_ID", IsForeignKey:=true, DeleteOnNull:=true, DeleteRule:="CASCADE")> _
	Public Property tbl_JournalAttachmentType() As tbl_JournalAttachmentType
		Get
			Return Me._tbl_JournalAttachmentType.Entity
		End Get
		Set
			Dim previousValue As tbl_JournalAttachmentType = Me._tbl_JournalAttachmentType.Entity
			' Proceeds on a real change, or on the first assignment of an unloaded reference even
			' with the same value, which marks the reference as assigned.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_JournalAttachmentType.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					' The reference is emptied before the row leaves the old parent's collection,
					' so a re-entrant assignment of Nothing during Remove is a no-op.
					Me._tbl_JournalAttachmentType.Entity = Nothing
					previousValue.tbl_JournalAttachmentTypeReportDefinitions.Remove(Me)
				End If
				Me._tbl_JournalAttachmentType.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_JournalAttachmentTypeReportDefinitions.Add(Me)
					' The key is taken from the new parent's col_ID, for example 7 gives 7. It
					' goes to the field, bypassing the key setter and its exception. An uninserted
					' parent still reports 0 until SubmitChanges.
					Me._col_JournalAttachmentTypeId = value.col_ID
				Else
					' The key column is Int NOT NULL, so 0 is stored. With DeleteOnNull the row is
					' removed on submit rather than saved with that key.
					Me._col_JournalAttachmentTypeId = 0
				End If
				Me.SendPropertyChanged("tbl_JournalAttachmentType")
			End If
		End Set
	End Property
	#End Region
	#End Region
	#Region "INotifyPropertyChanging Members"
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	''' <summary>
	''' One shared empty-name argument object is reused for all changing notifications.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	#End Region
	#Region "INotifyPropertyChanged Members"
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	#End Region
	#Region "PropertyChanging and PropertyChanged methods"
	Protected Overridable Sub SendPropertyChanging()
		' Raises only when at least one handler is attached, so an entity without listeners does
		' no event work.
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		' A new argument carries the changed property's name, so listeners can tell which property
		' changed.
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	#End Region
End Class
