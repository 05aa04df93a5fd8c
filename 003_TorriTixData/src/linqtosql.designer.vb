<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_JournalStatusTranslation")>  _
Public Class tbl_JournalStatusTranslation
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_LanguageCode As String
	
	Private _col_refID As Integer
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _col_Status As String
	
	Private _tbl_Country As System.Data.Linq.EntityRef(Of tbl_Country)
	
	Private _tbl_JournalStatus As System.Data.Linq.EntityRef(Of tbl_JournalStatus)
	
	Public Sub New()
		MyBase.New
		Me._tbl_Country = CType(Nothing,System.Data.Linq.EntityRef(Of tbl_Country))
		Me._tbl_JournalStatus = CType(Nothing,System.Data.Linq.EntityRef(Of tbl_JournalStatus))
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LanguageCode", DbType:="NVarChar(5) NOT NULL", CanBeNull:=false)>  _
	Public Property col_LanguageCode() As String
		Get
			Return Me._col_LanguageCode
		End Get
		Set
			If (String.Equals(Me._col_LanguageCode, value) = false) Then
				If Me._tbl_Country.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_LanguageCode = value
				Me.SendPropertyChanged("col_LanguageCode")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_refID", DbType:="Int NOT NULL")>  _
	Public Property col_refID() As Integer
		Get
			Return Me._col_refID
		End Get
		Set
			If ((Me._col_refID = value)  _
						= false) Then
				If Me._tbl_JournalStatus.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_refID = value
				Me.SendPropertyChanged("col_refID")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Status", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_Status() As String
		Get
			Return Me._col_Status
		End Get
		Set
			If (String.Equals(Me._col_Status, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Status = value
				Me.SendPropertyChanged("col_Status")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Country_tbl_JournalStatusTranslation", Storage:="_tbl_Country", ThisKey:="col_LanguageCode", OtherKey:="col_Culturename", IsForeignKey:=true)>  _
	Public Property tbl_Country() As tbl_Country
		Get
			Return Me._tbl_Country.Entity
		End Get
		Set
			Dim previousValue As tbl_Country = Me._tbl_Country.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Country.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_Country.Entity = Nothing
					previousValue.tbl_JournalStatusTranslations.Remove(Me)
				End If
				Me._tbl_Country.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_JournalStatusTranslations.Add(Me)
					Me._col_LanguageCode = value.col_Culturename
				Else
					Me._col_LanguageCode = Nothing
				End If
				Me.SendPropertyChanged("tbl_Country")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalStatus_tbl_JournalStatusTranslation", Storage:="_tbl_JournalStatus", ThisKey:="col_refID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_JournalStatus() As tbl_JournalStatus
		Get
			Return Me._tbl_JournalStatus.Entity
		End Get
		Set
			Dim previousValue As tbl_JournalStatus = Me._tbl_JournalStatus.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_JournalStatus.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_JournalStatus.Entity = Nothing
					previousValue.tbl_JournalStatusTranslations.Remove(Me)
				End If
				Me._tbl_JournalStatus.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_JournalStatusTranslations.Add(Me)
					Me._col_refID = value.col_ID
				Else
					Me._col_refID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_JournalStatus")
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
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_JournalStdText")>  _
Public Class tbl_JournalStdText
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _col_StdText As String
	
	Private _col_TypeEnumID As Integer
	
	Private _col_VetStreamUrl As String
	
	Public Sub New()
		MyBase.New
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_StdText", DbType:="NVarChar(1000) NOT NULL", CanBeNull:=false)>  _
	Public Property col_StdText() As String
		Get
			Return Me._col_StdText
		End Get
		Set
			If (String.Equals(Me._col_StdText, value) = false) Then
				Me.SendPropertyChanging
				Me._col_StdText = value
				Me.SendPropertyChanged("col_StdText")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TypeEnumID", DbType:="Int NOT NULL")>  _
	Public Property col_TypeEnumID() As Integer
		Get
			Return Me._col_TypeEnumID
		End Get
		Set
			If ((Me._col_TypeEnumID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_TypeEnumID = value
				Me.SendPropertyChanged("col_TypeEnumID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_VetStreamUrl", DbType:="NVarChar(200)")>  _
	Public Property col_VetStreamUrl() As String
		Get
			Return Me._col_VetStreamUrl
		End Get
		Set
			If (String.Equals(Me._col_VetStreamUrl, value) = false) Then
				Me.SendPropertyChanging
				Me._col_VetStreamUrl = value
				Me.SendPropertyChanged("col_VetStreamUrl")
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
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_JournalSummary")>  _
Public Class tbl_JournalSummary
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_AddressID As Integer
	
	Private _col_JournalAttachmentID As System.Nullable(Of Integer)
	
	Private _col_JournalID As Integer
	
	Private _col_ResponsibleUserID As Integer
	
	Private _col_StatusEnumID As System.Nullable(Of Integer)
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _col_Comment As String
	
	Private _col_Date As Date
	
	Private _col_DepartmentID As Integer
	
	Private _col_JournalSummary As String
	
	Private _col_PrintedDate As System.Nullable(Of Date)
	
	Private _col_AddressFillTypeEnumID As Integer
	
	Private _col_Attention As String
	
	Private _col_JournalSummaryRtf As String
	
	Private _tbl_JournalAttachment As System.Data.Linq.EntityRef(Of tbl_JournalAttachment)
	
	Public Sub New()
		MyBase.New
		Me._tbl_JournalAttachment = CType(Nothing,System.Data.Linq.EntityRef(Of tbl_JournalAttachment))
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AddressID", DbType:="Int NOT NULL")>  _
	Public Property col_AddressID() As Integer
		Get
			Return Me._col_AddressID
		End Get
		Set
			If ((Me._col_AddressID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_AddressID = value
				Me.SendPropertyChanged("col_AddressID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalAttachmentID", DbType:="Int")>  _
	Public Property col_JournalAttachmentID() As System.Nullable(Of Integer)
		Get
			Return Me._col_JournalAttachmentID
		End Get
		Set
			If (Me._col_JournalAttachmentID.Equals(value) = false) Then
				If Me._tbl_JournalAttachment.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._col_JournalAttachmentID = value
				Me.SendPropertyChanged("col_JournalAttachmentID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalID", DbType:="Int NOT NULL")>  _
	Public Property col_JournalID() As Integer
		Get
			Return Me._col_JournalID
		End Get
		Set
			If ((Me._col_JournalID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_JournalID = value
				Me.SendPropertyChanged("col_JournalID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ResponsibleUserID", DbType:="Int NOT NULL")>  _
	Public Property col_ResponsibleUserID() As Integer
		Get
			Return Me._col_ResponsibleUserID
		End Get
		Set
			If ((Me._col_ResponsibleUserID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_ResponsibleUserID = value
				Me.SendPropertyChanged("col_ResponsibleUserID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_StatusEnumID", DbType:="Int")>  _
	Public Property col_StatusEnumID() As System.Nullable(Of Integer)
		Get
			Return Me._col_StatusEnumID
		End Get
		Set
			If (Me._col_StatusEnumID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_StatusEnumID = value
				Me.SendPropertyChanged("col_StatusEnumID")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>  _
	Public Property col_Comment() As String
		Get
			Return Me._col_Comment
		End Get
		Set
			If (String.Equals(Me._col_Comment, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Comment = value
				Me.SendPropertyChanged("col_Comment")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Date", DbType:="DateTime NOT NULL")>  _
	Public Property col_Date() As Date
		Get
			Return Me._col_Date
		End Get
		Set
			If ((Me._col_Date = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_Date = value
				Me.SendPropertyChanged("col_Date")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DepartmentID", DbType:="Int NOT NULL")>  _
	Public Property col_DepartmentID() As Integer
		Get
			Return Me._col_DepartmentID
		End Get
		Set
			If ((Me._col_DepartmentID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_DepartmentID = value
				Me.SendPropertyChanged("col_DepartmentID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalSummary", DbType:="NVarChar(MAX)")>  _
	Public Property col_JournalSummary() As String
		Get
			Return Me._col_JournalSummary
		End Get
		Set
			If (String.Equals(Me._col_JournalSummary, value) = false) Then
				Me.SendPropertyChanging
				Me._col_JournalSummary = value
				Me.SendPropertyChanged("col_JournalSummary")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PrintedDate", DbType:="DateTime")>  _
	Public Property col_PrintedDate() As System.Nullable(Of Date)
		Get
			Return Me._col_PrintedDate
		End Get
		Set
			If (Me._col_PrintedDate.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_PrintedDate = value
				Me.SendPropertyChanged("col_PrintedDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AddressFillTypeEnumID", DbType:="Int NOT NULL")>  _
	Public Property col_AddressFillTypeEnumID() As Integer
		Get
			Return Me._col_AddressFillTypeEnumID
		End Get
		Set
			If ((Me._col_AddressFillTypeEnumID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_AddressFillTypeEnumID = value
				Me.SendPropertyChanged("col_AddressFillTypeEnumID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Attention", DbType:="NVarChar(200)")>  _
	Public Property col_Attention() As String
		Get
			Return Me._col_Attention
		End Get
		Set
			If (String.Equals(Me._col_Attention, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Attention = value
				Me.SendPropertyChanged("col_Attention")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalSummaryRtf", DbType:="NVarChar(MAX)")>  _
	Public Property col_JournalSummaryRtf() As String
		Get
			Return Me._col_JournalSummaryRtf
		End Get
		Set
			If (String.Equals(Me._col_JournalSummaryRtf, value) = false) Then
				Me.SendPropertyChanging
				Me._col_JournalSummaryRtf = value
				Me.SendPropertyChanged("col_JournalSummaryRtf")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalAttachment_tbl_JournalSummary", Storage:="_tbl_JournalAttachment", ThisKey:="col_JournalAttachmentID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_JournalAttachment() As tbl_JournalAttachment
		Get
			Return Me._tbl_JournalAttachment.Entity
		End Get
		Set
			Dim previousValue As tbl_JournalAttachment = Me._tbl_JournalAttachment.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_JournalAttachment.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_JournalAttachment.Entity = Nothing
					previousValue.tbl_JournalSummaries.Remove(Me)
				End If
				Me._tbl_JournalAttachment.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_JournalSummaries.Add(Me)
					Me._col_JournalAttachmentID = New System.Nullable(Of Integer)(value.col_ID)
				Else
					Me._col_JournalAttachmentID = CType(Nothing,System.Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("tbl_JournalAttachment")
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
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
