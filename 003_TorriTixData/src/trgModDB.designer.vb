Option Strict Off
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
	
<Table(Name:="dbo.tbl_WsResponse")>  _
Partial Public Class tbl_WsResponse
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
       Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_JournalAttachmentID As Integer
	
	Private _col_WsTransferID As Nullable(Of Integer)
	
	Private _col_Date As Date
	
	Private _col_Event As String
	
	Private _col_WsResponse As String
	
	Private _col_ProviderResponse As String
	
	Private _col_ProviderReference As String
	
	Private _col_UserID As Integer
	
	Private _tbl_InsuranceClaimAnswers As EntitySet(Of tbl_InsuranceClaimAnswer)
	
	Private _tbl_JournalAttachment As EntityRef(Of tbl_JournalAttachment)
	
	Private _tbl_WsTransfer As EntityRef(Of tbl_WsTransfer)
	
	Public Sub New()
		MyBase.New
		Me._tbl_InsuranceClaimAnswers = New EntitySet(Of tbl_InsuranceClaimAnswer)(AddressOf Me.attach_tbl_InsuranceClaimAnswers, AddressOf Me.detach_tbl_InsuranceClaimAnswers)
		Me._tbl_JournalAttachment = New EntityRef(Of tbl_JournalAttachment)()
		Me._tbl_WsTransfer = New EntityRef(Of tbl_WsTransfer)()
	End Sub
	
	<Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
	
	<Column(Storage:="_col_JournalAttachmentID", DbType:="Int NOT NULL")>  _
	Public Property col_JournalAttachmentID() As Integer
		Get
			Return Me._col_JournalAttachmentID
		End Get
		Set
			If ((Me._col_JournalAttachmentID = value)  _
						= false) Then
				If Me._tbl_JournalAttachment.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_JournalAttachmentID = value
				Me.SendPropertyChanged("col_JournalAttachmentID")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_WsTransferID", DbType:="Int")>  _
	Public Property col_WsTransferID() As Nullable(Of Integer)
		Get
			Return Me._col_WsTransferID
		End Get
		Set
			If (Me._col_WsTransferID.Equals(value) = false) Then
				If Me._tbl_WsTransfer.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_WsTransferID = value
				Me.SendPropertyChanged("col_WsTransferID")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_Date", DbType:="DateTime NOT NULL")>  _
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
	
	<Column(Storage:="_col_Event", DbType:="NVarChar(200) NOT NULL", CanBeNull:=false)>  _
	Public Property col_Event() As String
		Get
			Return Me._col_Event
		End Get
		Set
			If (String.Equals(Me._col_Event, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Event = value
				Me.SendPropertyChanged("col_Event")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_WsResponse", DbType:="NVarChar(1000) NOT NULL", CanBeNull:=false)>  _
	Public Property col_WsResponse() As String
		Get
			Return Me._col_WsResponse
		End Get
		Set
			If (String.Equals(Me._col_WsResponse, value) = false) Then
				Me.SendPropertyChanging
				Me._col_WsResponse = value
				Me.SendPropertyChanged("col_WsResponse")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_ProviderResponse", DbType:="NVarChar(500)")>  _
	Public Property col_ProviderResponse() As String
		Get
			Return Me._col_ProviderResponse
		End Get
		Set
			If (String.Equals(Me._col_ProviderResponse, value) = false) Then
				Me.SendPropertyChanging
				Me._col_ProviderResponse = value
				Me.SendPropertyChanged("col_ProviderResponse")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_ProviderReference", DbType:="NVarChar(100)")>  _
	Public Property col_ProviderReference() As String
		Get
			Return Me._col_ProviderReference
		End Get
		Set
			If (String.Equals(Me._col_ProviderReference, value) = false) Then
				Me.SendPropertyChanging
				Me._col_ProviderReference = value
				Me.SendPropertyChanged("col_ProviderReference")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_UserID", DbType:="Int NOT NULL")>  _
	Public Property col_UserID() As Integer
		Get
			Return Me._col_UserID
		End Get
		Set
			If ((Me._col_UserID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_UserID = value
				Me.SendPropertyChanged("col_UserID")
			End If
		End Set
	End Property
	
	<Association(Name:="tbl_WsResponse_tbl_InsuranceClaimAnswer", Storage:="_tbl_InsuranceClaimAnswers", ThisKey:="col_ID", OtherKey:="col_ResponseID")>  _
	Public Property tbl_InsuranceClaimAnswers() As EntitySet(Of tbl_InsuranceClaimAnswer)
		Get
			Return Me._tbl_InsuranceClaimAnswers
		End Get
		Set
			Me._tbl_InsuranceClaimAnswers.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tbl_JournalAttachment_tbl_WsResponse", Storage:="_tbl_JournalAttachment", ThisKey:="col_JournalAttachmentID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_JournalAttachment() As tbl_JournalAttachment
		Get
			Return Me._tbl_JournalAttachment.Entity
		End Get
		Set
			Dim previousValue As tbl_JournalAttachment = Me._tbl_JournalAttachment.Entity
			If ((Object.Equals(previousValue, value)  _
						= false)  _
						OrElse (Me._tbl_JournalAttachment.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_JournalAttachment.Entity = Nothing
					previousValue.tbl_WsResponses.Remove(Me)
				End If
				Me._tbl_JournalAttachment.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_WsResponses.Add(Me)
					Me._col_JournalAttachmentID = value.col_ID
				Else
					Me._col_JournalAttachmentID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_JournalAttachment")
			End If
		End Set
	End Property
	
	<Association(Name:="tbl_WsTransfer_tbl_WsResponse", Storage:="_tbl_WsTransfer", ThisKey:="col_WsTransferID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_WsTransfer() As tbl_WsTransfer
		Get
			Return Me._tbl_WsTransfer.Entity
		End Get
		Set
			Dim previousValue As tbl_WsTransfer = Me._tbl_WsTransfer.Entity
			If ((Object.Equals(previousValue, value)  _
						= false)  _
						OrElse (Me._tbl_WsTransfer.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_WsTransfer.Entity = Nothing
					previousValue.tbl_WsResponses.Remove(Me)
				End If
				Me._tbl_WsTransfer.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_WsResponses.Add(Me)
					Me._col_WsTransferID = value.col_ID
				Else
					Me._col_WsTransferID = CType(Nothing,Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("tbl_WsTransfer")
			End If
		End Set
	End Property
	
       Public Event PropertyChanging(ByVal sender As Object, ByVal e As PropertyChangingEventArgs) Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
       Public Event PropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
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
	
	Private Sub attach_tbl_InsuranceClaimAnswers(ByVal entity As tbl_InsuranceClaimAnswer)
		Me.SendPropertyChanging
		entity.tbl_WsResponse = Me
	End Sub
	
	Private Sub detach_tbl_InsuranceClaimAnswers(ByVal entity As tbl_InsuranceClaimAnswer)
		Me.SendPropertyChanging
		entity.tbl_WsResponse = Nothing
	End Sub
End Class

<Table(Name:="dbo.tbl_WsServiceUserName")>  _
Partial Public Class tbl_WsServiceUserName
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
       Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _col_ID As Integer
	
	Private _col_AccountClientID As Integer
	
	Private _col_ServiceKey As String
	
	Private _col_ServiceUserName As String
	
	Private _tbl_WsTransfers As EntitySet(Of tbl_WsTransfer)
	
	Private _tbl_AccountClient As EntityRef(Of tbl_AccountClient)
	
	Public Sub New()
		MyBase.New
		Me._tbl_WsTransfers = New EntitySet(Of tbl_WsTransfer)(AddressOf Me.attach_tbl_WsTransfers, AddressOf Me.detach_tbl_WsTransfers)
		Me._tbl_AccountClient = New EntityRef(Of tbl_AccountClient)()
	End Sub
	
	<Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
	
	<Column(Storage:="_col_AccountClientID", DbType:="Int NOT NULL")>  _
	Public Property col_AccountClientID() As Integer
		Get
			Return Me._col_AccountClientID
		End Get
		Set
			If ((Me._col_AccountClientID = value)  _
						= false) Then
				If Me._tbl_AccountClient.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_AccountClientID = value
				Me.SendPropertyChanged("col_AccountClientID")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_ServiceKey", DbType:="NVarChar(250) NOT NULL", CanBeNull:=false)>  _
	Public Property col_ServiceKey() As String
		Get
			Return Me._col_ServiceKey
		End Get
		Set
			If (String.Equals(Me._col_ServiceKey, value) = false) Then
				Me.SendPropertyChanging
				Me._col_ServiceKey = value
				Me.SendPropertyChanged("col_ServiceKey")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_ServiceUserName", DbType:="NVarChar(250)")>  _
	Public Property col_ServiceUserName() As String
		Get
			Return Me._col_ServiceUserName
		End Get
		Set
			If (String.Equals(Me._col_ServiceUserName, value) = false) Then
				Me.SendPropertyChanging
				Me._col_ServiceUserName = value
				Me.SendPropertyChanged("col_ServiceUserName")
			End If
		End Set
	End Property
	
	<Association(Name:="tbl_WsServiceUserName_tbl_WsTransfer", Storage:="_tbl_WsTransfers", ThisKey:="col_ID", OtherKey:="col_WsServiceUserNameID")>  _
	Public Property tbl_WsTransfers() As EntitySet(Of tbl_WsTransfer)
		Get
			Return Me._tbl_WsTransfers
		End Get
		Set
			Me._tbl_WsTransfers.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tbl_AccountClient_tbl_WsServiceUserName", Storage:="_tbl_AccountClient", ThisKey:="col_AccountClientID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_AccountClient() As tbl_AccountClient
		Get
			Return Me._tbl_AccountClient.Entity
		End Get
		Set
			Dim previousValue As tbl_AccountClient = Me._tbl_AccountClient.Entity
			If ((Object.Equals(previousValue, value)  _
						= false)  _
						OrElse (Me._tbl_AccountClient.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tbl_AccountClient.Entity = Nothing
					previousValue.tbl_WsServiceUserNames.Remove(Me)
				End If
				Me._tbl_AccountClient.Entity = value
				If (Not (value) Is Nothing) Then
					value.tbl_WsServiceUserNames.Add(Me)
					Me._col_AccountClientID = value.col_ID
				Else
					Me._col_AccountClientID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_AccountClient")
			End If
		End Set
	End Property
	
       Public Event PropertyChanging(ByVal sender As Object, ByVal e As PropertyChangingEventArgs) Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
       Public Event PropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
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
	
	Private Sub attach_tbl_WsTransfers(ByVal entity As tbl_WsTransfer)
		Me.SendPropertyChanging
		entity.tbl_WsServiceUserName = Me
	End Sub
	
	Private Sub detach_tbl_WsTransfers(ByVal entity As tbl_WsTransfer)
		Me.SendPropertyChanging
		entity.tbl_WsServiceUserName = Nothing
	End Sub
End Class

#If False Then ' left out of the build: View_PriceListIncludingTax is built from AllViews.vb
<Table(Name:="dbo.View_PriceListIncludingTax")>  _
Partial Public Class View_PriceListIncludingTax
	
	Private _Type As Integer
	
	Private _Id As Integer
	
	Private _Text As String
	
	Private _PriceIncludingTax As Nullable(Of Decimal)
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Column(Storage:="_Type", DbType:="Int NOT NULL")>  _
	Public Property Type() As Integer
		Get
			Return Me._Type
		End Get
		Set
			If ((Me._Type = value)  _
						= false) Then
				Me._Type = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_Id", DbType:="Int NOT NULL")>  _
	Public Property Id() As Integer
		Get
			Return Me._Id
		End Get
		Set
			If ((Me._Id = value)  _
						= false) Then
				Me._Id = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_Text", DbType:="NVarChar(250) NOT NULL", CanBeNull:=false)>  _
	Public Property Text() As String
		Get
			Return Me._Text
		End Get
		Set
			If (String.Equals(Me._Text, value) = false) Then
				Me._Text = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_PriceIncludingTax", DbType:="Money")>  _
	Public Property PriceIncludingTax() As Nullable(Of Decimal)
		Get
			Return Me._PriceIncludingTax
		End Get
		Set
			If (Me._PriceIncludingTax.Equals(value) = false) Then
				Me._PriceIncludingTax = value
			End If
		End Set
	End Property
End Class
#End If

<Table(Name:="dbo.vie_AccountClientForSale")>  _
Partial Public Class vie_AccountClientForSale
	
	Private _col_SaleID As Integer
	
	Private _col_AccountClientID As Integer
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Column(Storage:="_col_SaleID", DbType:="Int NOT NULL")>  _
	Public Property col_SaleID() As Integer
		Get
			Return Me._col_SaleID
		End Get
		Set
			If ((Me._col_SaleID = value)  _
						= false) Then
				Me._col_SaleID = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_AccountClientID", DbType:="Int NOT NULL")>  _
	Public Property col_AccountClientID() As Integer
		Get
			Return Me._col_AccountClientID
		End Get
		Set
			If ((Me._col_AccountClientID = value)  _
						= false) Then
				Me._col_AccountClientID = value
			End If
		End Set
	End Property
End Class

#If False Then ' left out of the build: View_UsersDenormalized_NO is built from AllViews.vb
<Table(Name:="dbo.View_UsersDenormalized_NO")>  _
Partial Public Class View_UsersDenormalized_NO
	
	Private _col_ID As Integer
	
	Private _col_LanguageCode As String
	
	Private _col_UserID As Nullable(Of Integer)
	
	Private _col_IsSystemAdministrator As Nullable(Of Integer)
	
	Private _col_UserRoleName As String
	
	Private _col_IsStudent As Integer
	
	Private _col_Title As String
	
	Private _col_Type As String
	
	Private _col_ZipCode As String
	
	Private _col_City As String
	
	Private _col_Address As String
	
	Private _col_Comment As String
	
	Private _col_EndDate As Nullable(Of Date)
	
	Private _col_IsEconomicResponsible As Integer
	
	Private _col_IsResponsiblePersonal As Integer
	
	Private _col_Name As String
	
	Private _col_StartDate As Nullable(Of Date)
	
	Private _col_UserName As String
	
	Private _col_VisitAddress As String
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Column(Storage:="_col_ID", DbType:="Int NOT NULL")>  _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set
			If ((Me._col_ID = value)  _
						= false) Then
				Me._col_ID = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_LanguageCode", DbType:="NVarChar(5)")>  _
	Public Property col_LanguageCode() As String
		Get
			Return Me._col_LanguageCode
		End Get
		Set
			If (String.Equals(Me._col_LanguageCode, value) = false) Then
				Me._col_LanguageCode = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_UserID", DbType:="Int")>  _
	Public Property col_UserID() As Nullable(Of Integer)
		Get
			Return Me._col_UserID
		End Get
		Set
			If (Me._col_UserID.Equals(value) = false) Then
				Me._col_UserID = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_IsSystemAdministrator", DbType:="Int")>  _
	Public Property col_IsSystemAdministrator() As Nullable(Of Integer)
		Get
			Return Me._col_IsSystemAdministrator
		End Get
		Set
			If (Me._col_IsSystemAdministrator.Equals(value) = false) Then
				Me._col_IsSystemAdministrator = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_UserRoleName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_UserRoleName() As String
		Get
			Return Me._col_UserRoleName
		End Get
		Set
			If (String.Equals(Me._col_UserRoleName, value) = false) Then
				Me._col_UserRoleName = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_IsStudent", DbType:="Int NOT NULL")>  _
	Public Property col_IsStudent() As Integer
		Get
			Return Me._col_IsStudent
		End Get
		Set
			If ((Me._col_IsStudent = value)  _
						= false) Then
				Me._col_IsStudent = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_Title", DbType:="NVarChar(50)")>  _
	Public Property col_Title() As String
		Get
			Return Me._col_Title
		End Get
		Set
			If (String.Equals(Me._col_Title, value) = false) Then
				Me._col_Title = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_Type", DbType:="NVarChar(50)")>  _
	Public Property col_Type() As String
		Get
			Return Me._col_Type
		End Get
		Set
			If (String.Equals(Me._col_Type, value) = false) Then
				Me._col_Type = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_ZipCode", DbType:="NVarChar(10) NOT NULL", CanBeNull:=false)>  _
	Public Property col_ZipCode() As String
		Get
			Return Me._col_ZipCode
		End Get
		Set
			If (String.Equals(Me._col_ZipCode, value) = false) Then
				Me._col_ZipCode = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_City", DbType:="NVarChar(30) NOT NULL", CanBeNull:=false)>  _
	Public Property col_City() As String
		Get
			Return Me._col_City
		End Get
		Set
			If (String.Equals(Me._col_City, value) = false) Then
				Me._col_City = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_Address", DbType:="NVarChar(1000)")>  _
	Public Property col_Address() As String
		Get
			Return Me._col_Address
		End Get
		Set
			If (String.Equals(Me._col_Address, value) = false) Then
				Me._col_Address = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>  _
	Public Property col_Comment() As String
		Get
			Return Me._col_Comment
		End Get
		Set
			If (String.Equals(Me._col_Comment, value) = false) Then
				Me._col_Comment = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_EndDate", DbType:="DateTime")>  _
	Public Property col_EndDate() As Nullable(Of Date)
		Get
			Return Me._col_EndDate
		End Get
		Set
			If (Me._col_EndDate.Equals(value) = false) Then
				Me._col_EndDate = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_IsEconomicResponsible", DbType:="Int NOT NULL")>  _
	Public Property col_IsEconomicResponsible() As Integer
		Get
			Return Me._col_IsEconomicResponsible
		End Get
		Set
			If ((Me._col_IsEconomicResponsible = value)  _
						= false) Then
				Me._col_IsEconomicResponsible = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_IsResponsiblePersonal", DbType:="Int NOT NULL")>  _
	Public Property col_IsResponsiblePersonal() As Integer
		Get
			Return Me._col_IsResponsiblePersonal
		End Get
		Set
			If ((Me._col_IsResponsiblePersonal = value)  _
						= false) Then
				Me._col_IsResponsiblePersonal = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_Name", DbType:="NVarChar(100)")>  _
	Public Property col_Name() As String
		Get
			Return Me._col_Name
		End Get
		Set
			If (String.Equals(Me._col_Name, value) = false) Then
				Me._col_Name = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_StartDate", DbType:="DateTime")>  _
	Public Property col_StartDate() As Nullable(Of Date)
		Get
			Return Me._col_StartDate
		End Get
		Set
			If (Me._col_StartDate.Equals(value) = false) Then
				Me._col_StartDate = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_UserName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property col_UserName() As String
		Get
			Return Me._col_UserName
		End Get
		Set
			If (String.Equals(Me._col_UserName, value) = false) Then
				Me._col_UserName = value
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_VisitAddress", DbType:="NVarChar(1000)")>  _
	Public Property col_VisitAddress() As String
		Get
			Return Me._col_VisitAddress
		End Get
		Set
			If (String.Equals(Me._col_VisitAddress, value) = false) Then
				Me._col_VisitAddress = value
			End If
		End Set
	End Property
End Class
#End If
