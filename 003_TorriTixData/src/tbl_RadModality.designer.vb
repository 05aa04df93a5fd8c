Option Strict On
Option Explicit On


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_RadModality")>  _
Partial Public Class tbl_RadModality
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_AEstation As String
	
	Private _col_BasicChargePriceJournalID As System.Nullable(Of Integer)
	
	Private _col_NumberOfLevels As Integer
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _col_IsPreliminary As System.Nullable(Of Integer)
	
	Private _col_JournalAttachmentTypeID As Integer
	
	Private _col_ModalityTypeID As Integer
	
	Private _tbl_RadAnatomyLevel1s As System.Data.Linq.EntitySet(Of tbl_RadAnatomyLevel1)
	
	Private _tbl_JournalAttachmentType As System.Data.Linq.EntityRef(Of tbl_JournalAttachmentType)
	
	Private _tbl_RadModalityType As System.Data.Linq.EntityRef(Of tbl_RadModalityType)
	
	Private _tbl_PriceJournal As System.Data.Linq.EntityRef(Of tbl_PriceJournal)
	
	#Region "Extensibility Method Definitions"
	Partial Private Sub OnCreated()
	End Sub
	#End Region
	
	Public Sub New()
		MyBase.New
		Me._tbl_RadAnatomyLevel1s = New System.Data.Linq.EntitySet(Of tbl_RadAnatomyLevel1)(AddressOf Me.attach_tbl_RadAnatomyLevel1s, AddressOf Me.detach_tbl_RadAnatomyLevel1s)
		Me._tbl_JournalAttachmentType = CType(Nothing,System.Data.Linq.EntityRef(Of tbl_JournalAttachmentType))
		Me._tbl_RadModalityType = CType(Nothing,System.Data.Linq.EntityRef(Of tbl_RadModalityType))
		Me._tbl_PriceJournal = CType(Nothing,System.Data.Linq.EntityRef(Of tbl_PriceJournal))
		OnCreated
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AEstation", DbType:="NVarChar(50)")>  _
	Public Property col_AEstation() As String
		Get
			Return Me._col_AEstation
		End Get
		Set
			If (String.Equals(Me._col_AEstation, value) = false) Then
				Me.SendPropertyChanging
				Me._col_AEstation = value
				Me.SendPropertyChanged("col_AEstation")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BasicChargePriceJournalID", DbType:="Int")>  _
	Public Property col_BasicChargePriceJournalID() As System.Nullable(Of Integer)
		Get
			Return Me._col_BasicChargePriceJournalID
		End Get
		Set
			If (Me._col_BasicChargePriceJournalID.Equals(value) = false) Then
				If Me._tbl_PriceJournal.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_BasicChargePriceJournalID = value
				Me.SendPropertyChanged("col_BasicChargePriceJournalID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_NumberOfLevels", DbType:="Int NOT NULL")>  _
	Public Property col_NumberOfLevels() As Integer
		Get
			Return Me._col_NumberOfLevels
		End Get
		Set
			If ((Me._col_NumberOfLevels = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_NumberOfLevels = value
				Me.SendPropertyChanged("col_NumberOfLevels")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsPreliminary", DbType:="Int")>  _
	Public Property col_IsPreliminary() As System.Nullable(Of Integer)
		Get
			Return Me._col_IsPreliminary
		End Get
		Set
			If (Me._col_IsPreliminary.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_IsPreliminary = value
				Me.SendPropertyChanged("col_IsPreliminary")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalAttachmentTypeID", DbType:="Int NOT NULL")>  _
	Public Property col_JournalAttachmentTypeID() As Integer
		Get
			Return Me._col_JournalAttachmentTypeID
		End Get
		Set
			If ((Me._col_JournalAttachmentTypeID = value)  _
						= false) Then
				If Me._tbl_JournalAttachmentType.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_JournalAttachmentTypeID = value
				Me.SendPropertyChanged("col_JournalAttachmentTypeID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ModalityTypeID", DbType:="Int NOT NULL")>  _
	Public Property col_ModalityTypeID() As Integer
		Get
			Return Me._col_ModalityTypeID
		End Get
		Set
			If ((Me._col_ModalityTypeID = value)  _
						= false) Then
				If Me._tbl_RadModalityType.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_ModalityTypeID = value
				Me.SendPropertyChanged("col_ModalityTypeID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_RadModality_tbl_RadAnatomyLevel1", Storage:="_tbl_RadAnatomyLevel1s", ThisKey:="col_ID", OtherKey:="col_RadModalityID")>  _
	Public Property tbl_RadAnatomyLevel1s() As System.Data.Linq.EntitySet(Of tbl_RadAnatomyLevel1)
		Get
			Return Me._tbl_RadAnatomyLevel1s
		End Get
		Set
			Me._tbl_RadAnatomyLevel1s.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalAttachmentType_tbl_RadModality", Storage:="_tbl_JournalAttachmentType", ThisKey:="col_JournalAttachmentTypeID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_JournalAttachmentType() As tbl_JournalAttachmentType
		Get
			Return Me._tbl_JournalAttachmentType.Entity
		End Get
		Set
			Dim previousValue As tbl_JournalAttachmentType = Me._tbl_JournalAttachmentType.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_JournalAttachmentType.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_JournalAttachmentType.Entity = Nothing
					previousValue.tbl_RadModalities.Remove(Me)
				End If
				Me._tbl_JournalAttachmentType.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_RadModalities.Add(Me)
					Me._col_JournalAttachmentTypeID = value.col_ID
				Else
					Me._col_JournalAttachmentTypeID = 0
				End If
				Me.SendPropertyChanged("tbl_JournalAttachmentType")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_RadModalityType_tbl_RadModality", Storage:="_tbl_RadModalityType", ThisKey:="col_ModalityTypeID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_RadModalityType() As tbl_RadModalityType
		Get
			Return Me._tbl_RadModalityType.Entity
		End Get
		Set
			Dim previousValue As tbl_RadModalityType = Me._tbl_RadModalityType.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_RadModalityType.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_RadModalityType.Entity = Nothing
					previousValue.tbl_RadModalities.Remove(Me)
				End If
				Me._tbl_RadModalityType.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_RadModalities.Add(Me)
					Me._col_ModalityTypeID = value.col_ID
				Else
					Me._col_ModalityTypeID = 0
				End If
				Me.SendPropertyChanged("tbl_RadModalityType")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceJournal_tbl_RadModality", Storage:="_tbl_PriceJournal", ThisKey:="col_BasicChargePriceJournalID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_PriceJournal() As tbl_PriceJournal
		Get
			Return Me._tbl_PriceJournal.Entity
		End Get
		Set
			Dim previousValue As tbl_PriceJournal = Me._tbl_PriceJournal.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_PriceJournal.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_PriceJournal.Entity = Nothing
					previousValue.tbl_RadModalities.Remove(Me)
				End If
				Me._tbl_PriceJournal.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_RadModalities.Add(Me)
					Me._col_BasicChargePriceJournalID = value.col_ID
				Else
					Me._col_BasicChargePriceJournalID = CType(Nothing,System.Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("tbl_PriceJournal")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, tbl_RadModality.emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	Private Sub attach_tbl_RadAnatomyLevel1s(ByVal entity As tbl_RadAnatomyLevel1)
		Me.SendPropertyChanging
		entity.tbl_RadModality = Me
	End Sub
	
	Private Sub detach_tbl_RadAnatomyLevel1s(ByVal entity As tbl_RadAnatomyLevel1)
		Me.SendPropertyChanging
		entity.tbl_RadModality = Nothing
	End Sub
End Class
