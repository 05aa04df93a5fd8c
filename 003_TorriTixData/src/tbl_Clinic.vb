' Maps one row of dbo.tbl_Clinic for LINQ to SQL and adds read-only helpers that turn raw columns
' into display values. Column properties hold scalar values. Association properties link the
' clinic to its concern, zip code, region, a one-to-one clinic row and many child sets, and
' attach/detach callbacks keep both ends of each link consistent. Every setter that changes a
' value raises PropertyChanging before storing and PropertyChanged after, which is how the
' DataContext tracks edits. Address, ZipCode, City and ZipCodeCity choose between the clinic's own
' data and the concern's by col_IsUsingAddressFromConsern, while
' CremationLabCustomerAndSerialNumber and Country open their own TorriTixDataContext to query.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.ComponentModel
Imports Torritix.Common
Imports Torritix.AppConfig
Imports Torritix.Utility


''' <summary>
''' Entity for dbo.tbl_Clinic; it inherits EntityBase, whose GetID member is overridden below to
''' return the primary key.
''' </summary>
<Table(Name:="dbo.tbl_Clinic")> _
Public Class tbl_Clinic
	Inherits EntityBase
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	''' <summary>
	''' One shared instance is passed to every PropertyChanging event, so listeners always receive
	''' an empty property name and cannot tell which member is about to change; reusing it avoids an
	''' allocation per change.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	''' <summary>
	''' Primary key generated by the database; it stays 0 on a new entity until an insert syncs the
	''' identity back.
	''' </summary>
	Private _col_ID As Integer
	
	Private _col_ConsernID As Integer
	
	Private _col_UserID As System.Nullable(Of Integer)
	
	Private _col_Address As String
	
	Private _col_IsUsingIndependentJournalNumber As Integer
	
	Private _col_Name As String
	
	Private _col_OpeningTime As String
	
	Private _col_Prefix As String
	
	Private _col_VisitAddress As String
	
	Private _col_ZipCodeID As System.Nullable(Of Integer)
	
	''' <summary>
	''' Read as a flag by Address, ZipCode, City and ZipCodeCity, where any non-zero value counts as
	''' set, so 1 and -1 behave alike.
	''' </summary>
	Private _col_IsUsingAddressFromConsern As Integer
	
	Private _col_IsUsingIndependentSaleNumber As Integer
	
	Private _col_SalePrefix As String
	
	Private _col_CremationCode As String
	
	Private _col_PyramidionID As System.Nullable(Of Integer)
	
	Private _col_RegionID As System.Nullable(Of Integer)
	
	Private _col_ClinicNumber As String
	
	Private _col_DeliveryTime As System.Nullable(Of System.TimeSpan)
	
	''' <summary>
	''' Child collections, each created in the constructor with callbacks that set or clear the
	''' child's tbl_Clinic; they hold rows whose col_ClinicID equals this clinic's col_ID.
	''' </summary>
	Private _tbl_ContactClinics As EntitySet(Of tbl_ContactClinic)
	
	Private _tbl_Departments As EntitySet(Of tbl_Department)
	
	Private _tbl_TimeReservations As EntitySet(Of tbl_TimeReservation)
	
	Private _tbl_HospitaliseStables As EntitySet(Of tbl_HospitaliseStable)
	
	Private _tbl_SurveyQuestions As EntitySet(Of tbl_SurveyQuestion)
	
	Private _tbl_SurveyTemplates As EntitySet(Of tbl_SurveyTemplate)
	
	Private _tbl_BusinessRules As EntitySet(Of tbl_BusinessRule)
	
	Private _tbl_InventoryClinicPermissions As EntitySet(Of tbl_InventoryClinicPermission)
	
	Private _tbl_JournalPriceClinicFactors As EntitySet(Of tbl_JournalPriceClinicFactor)
	
	''' <summary>
	''' _tbl_Clinic1 and _tbl_Clinic are the two ends of the tbl_Clinic_tbl_Clinic self-association,
	''' both keyed on col_ID, and their setters update each other.
	''' </summary>
	Private _tbl_Clinic1 As EntityRef(Of tbl_Clinic)
	
	Private _tbl_PriceFactors As EntitySet(Of tbl_PriceFactor)
	
	Private _tbl_ExternalServiceAccounts As EntitySet(Of tbl_ExternalServiceAccount)
	
	Private _tbl_ExternalServiceCases As EntitySet(Of tbl_ExternalServiceCase)
	
	Private _tbl_MedicinePackageClinics As EntitySet(Of tbl_MedicinePackageClinic)
	
	Private _tbl_Clinic As EntityRef(Of tbl_Clinic)
	
	''' <summary>
	''' Parent references; each has a key column (col_ConsernID, col_ZipCodeID, col_RegionID) that
	''' its association setter copies from the parent's col_ID.
	''' </summary>
	Private _tbl_Consern As EntityRef(Of tbl_Consern)
	
	Private _tbl_ZipCode As EntityRef(Of tbl_ZipCode)
	
	Private _tbl_Region As EntityRef(Of tbl_Region)

	''' <summary>
	''' Returns the primary key to EntityBase callers; 0 for a clinic that has not been inserted.
	''' </summary>
	Public Overrides Function GetID() As Integer
		Return col_ID
	End Function

	''' <summary>
	''' col_Name is passed to CryptHelper.fPviDecrypt for display. Unlike col_ClinicName, it is
	''' passed on even when Nothing.
	''' </summary>
	Public Overrides Function ToString() As String
		Return CryptHelper.fPviDecrypt(col_Name)
	End Function

	''' <summary>
	''' Decrypted clinic name, or an empty string when col_Name is Nothing, in which case
	''' fPviDecrypt is not called.
	''' </summary>
	Public ReadOnly Property col_ClinicName() As String
		Get
			If col_Name IsNot Nothing Then
				Return CryptHelper.fPviDecrypt(col_Name)
			Else
				Return ""
			End If
		End Get
	End Property

	''' <summary>
	''' Picks one of three sources in order: the concern's address when the flag is non-zero, then
	''' col_Address if it has any non-whitespace character, otherwise col_VisitAddress. Example:
	''' flag 0, col_Address "   " and col_VisitAddress " Main St " give "Main St".
	''' </summary>
	Public ReadOnly Property Address() As String
		Get
			Dim result As String
			' With the flag set, tbl_Consern must resolve to a row, and its col_Address is used
			' even when empty, with no fallback to the clinic's own fields.
			If col_IsUsingAddressFromConsern <> 0 Then

				result = Me.tbl_Consern.col_Address

			ElseIf Not String.IsNullOrEmpty(col_Address) AndAlso Not String.IsNullOrWhiteSpace(col_Address) Then

				result = col_Address

			Else

				' Reached when col_Address is Nothing, empty or whitespace only; col_VisitAddress
				' may itself be Nothing.
				result = col_VisitAddress

			End If
			' Nothing from any source becomes String.Empty; any other result is trimmed at both
			' ends.
			Return If(result Is Nothing, String.Empty, result.Trim())
		End Get
	End Property

	''' <summary>
	''' Builds "&lt;col_CremationCode&gt;-&lt;n&gt;", where n is one more than the number of
	''' tbl_JournalAttachments rows, counted over the whole table, whose type is EtoPhoto or
	''' TraumaPhoto. Example: code "AB" with 4 matching rows gives "AB-5".
	''' </summary>
	Public ReadOnly Property CremationLabCustomerAndSerialNumber() As String
		Get
			Dim ultrasoundcount As Int32 = 0
			' A separate short-lived context is opened on every read of this property, so the
			' count reflects the database at that moment rather than anything held by this
			' entity's context.
			Using db = New TorriTixDataContext
				' Rows with a Nothing type ID fail the HasValue tests and are not counted; the +1
				' makes the number 1 when no rows match.
				ultrasoundcount = db.tbl_JournalAttachments.Count(Function(a) (a.col_JournalAttachmentTypeID.HasValue AndAlso a.col_JournalAttachmentTypeID.Value = JournalAttachmentTypeEnum.EtoPhoto) OrElse (a.col_JournalAttachmentTypeID.HasValue AndAlso a.col_JournalAttachmentTypeID.Value = JournalAttachmentTypeEnum.TraumaPhoto)) + 1
			End Using
			' Without a cremation code the count is not used and the NotAvailable resource text is
			' returned instead.
			If col_CremationCode IsNot Nothing Then
				Return col_CremationCode & "-" & ultrasoundcount.ToString()
			Else
				Return Resources.ErrorsRes.NotAvailable
			End If
		End Get
	End Property

	''' <summary>
	''' Value of the first contact whose contact type has the PhoneNumber enum ID, or an empty
	''' string when there is none. Reading it loads tbl_ContactClinics and each contact's
	''' tbl_ContactType as needed; FaxNumber and Email follow the same pattern.
	''' </summary>
	Public ReadOnly Property PhoneNumber() As String
		Get
			Dim contactclinic As tbl_ContactClinic = Nothing
			' FirstOrDefault runs in memory over the EntitySet, so with several phone contacts the
			' one returned depends on the set's order.
			contactclinic = Me.tbl_ContactClinics.FirstOrDefault(Function(c) c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnum.PhoneNumber)
			If contactclinic IsNot Nothing Then
				Return CType(contactclinic, tbl_ContactClinic).col_ContactValue
			Else
				Return String.Empty
			End If
		End Get
	End Property


	''' <summary>
	''' Same lookup as PhoneNumber, matching ContactTypeEnum.FaxNumber.
	''' </summary>
	Public ReadOnly Property FaxNumber() As String
		Get
			Dim contactclinic As tbl_ContactClinic = Nothing
			contactclinic = Me.tbl_ContactClinics.FirstOrDefault(Function(c) c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnum.FaxNumber)
			If contactclinic IsNot Nothing Then
				Return CType(contactclinic, tbl_ContactClinic).col_ContactValue
			Else
				Return String.Empty
			End If
		End Get
	End Property


	''' <summary>
	''' Same lookup as PhoneNumber, matching ContactTypeEnum.Email.
	''' </summary>
	Public ReadOnly Property Email() As String
		Get
			Dim contactclinic As tbl_ContactClinic = Nothing
			contactclinic = Me.tbl_ContactClinics.FirstOrDefault(Function(c) c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnum.Email)
			If contactclinic IsNot Nothing Then
				Return CType(contactclinic, tbl_ContactClinic).col_ContactValue
			Else
				Return String.Empty
			End If
		End Get
	End Property

	''' <summary>
	''' Country name for the configured enterprise country code rather than for any value stored on
	''' this clinic, so every clinic returns the same text.
	''' </summary>
	Public ReadOnly Property Country() As String
		Get
			Using db = New TorriTixDataContext()
				' Tracking is turned off because the query only reads; the returned rows are not
				' registered for change detection.
				db.ObjectTrackingEnabled = False
				Dim countryName As String = String.Empty
				' FirstOrDefault yields Nothing when no country row has that code, and that value
				' goes straight to Capitalize.
				countryName = (From c In db.tbl_Countries Where c.col_CountryCode = Torritix.AppConfig.Settings.Enterprise.CountryCode Select c.col_Country).FirstOrDefault()

				Return StringExtensions.Capitalize(countryName)
			End Using
		End Get
	End Property

	''' <summary>
	''' Zip code taken from the concern's zip code row when the flag is non-zero, otherwise from the
	''' clinic's own; a missing zip code row gives an empty string. City and ZipCodeCity branch the
	''' same way.
	''' </summary>
	Public ReadOnly Property ZipCode() As String
		Get
			If col_IsUsingAddressFromConsern <> 0 Then

				' tbl_Consern itself is expected to be loaded here; only its zip code row is
				' checked for Nothing.
				Return If(Me.tbl_Consern.tbl_ZipCode Is Nothing, String.Empty, Me.tbl_Consern.tbl_ZipCode.col_ZipCode)

			Else

				Return If(Me.tbl_ZipCode Is Nothing, String.Empty, Me.tbl_ZipCode.col_ZipCode)

			End If
		End Get
	End Property

	''' <summary>
	''' City of the zip code row chosen by the same rule as ZipCode.
	''' </summary>
	Public ReadOnly Property City() As String
		Get
			If col_IsUsingAddressFromConsern <> 0 Then

				Return If(Me.tbl_Consern.tbl_ZipCode Is Nothing, String.Empty, Me.tbl_Consern.tbl_ZipCode.col_City)

			Else

				Return If(Me.tbl_ZipCode Is Nothing, String.Empty, Me.tbl_ZipCode.col_City)

			End If
		End Get
	End Property

	''' <summary>
	''' Unlike ZipCode and City, col_ZipCodeCity is returned as stored and may be Nothing;
	''' String.Empty is returned only when no zip code row is found.
	''' </summary>
	Public ReadOnly Property ZipCodeCity() As String
		Get
			If col_IsUsingAddressFromConsern <> 0 Then

				If Me.tbl_Consern.tbl_ZipCode IsNot Nothing Then

					Return Me.tbl_Consern.tbl_ZipCode.col_ZipCodeCity

				End If

			Else

				If Me.tbl_ZipCode IsNot Nothing Then

					Return Me.tbl_ZipCode.col_ZipCodeCity

				End If

			End If

			Return String.Empty
		End Get
	End Property

	''' <summary>
	''' Creates every child EntitySet with callbacks, so that adding to or removing from a
	''' collection also sets or clears the child's tbl_Clinic; the EntityRef fields start empty and
	''' are filled on load or assignment.
	''' </summary>
	Public Sub New()
		Me._tbl_ContactClinics = New EntitySet(Of tbl_ContactClinic)(AddressOf Me.attach_tbl_ContactClinics, AddressOf Me.detach_tbl_ContactClinics)
		Me._tbl_Departments = New EntitySet(Of tbl_Department)(AddressOf Me.attach_tbl_Departments, AddressOf Me.detach_tbl_Departments)
		Me._tbl_TimeReservations = New EntitySet(Of tbl_TimeReservation)(AddressOf Me.attach_tbl_TimeReservations, AddressOf Me.detach_tbl_TimeReservations)
		Me._tbl_HospitaliseStables = New EntitySet(Of tbl_HospitaliseStable)(AddressOf Me.attach_tbl_HospitaliseStables, AddressOf Me.detach_tbl_HospitaliseStables)
		Me._tbl_SurveyQuestions = New EntitySet(Of tbl_SurveyQuestion)(AddressOf Me.attach_tbl_SurveyQuestions, AddressOf Me.detach_tbl_SurveyQuestions)
		Me._tbl_SurveyTemplates = New EntitySet(Of tbl_SurveyTemplate)(AddressOf Me.attach_tbl_SurveyTemplates, AddressOf Me.detach_tbl_SurveyTemplates)
		Me._tbl_BusinessRules = New EntitySet(Of tbl_BusinessRule)(AddressOf Me.attach_tbl_BusinessRules, AddressOf Me.detach_tbl_BusinessRules)
		Me._tbl_InventoryClinicPermissions = New EntitySet(Of tbl_InventoryClinicPermission)(AddressOf Me.attach_tbl_InventoryClinicPermissions, AddressOf Me.detach_tbl_InventoryClinicPermissions)
		Me._tbl_JournalPriceClinicFactors = New EntitySet(Of tbl_JournalPriceClinicFactor)(AddressOf Me.attach_tbl_JournalPriceClinicFactors, AddressOf Me.detach_tbl_JournalPriceClinicFactors)
		' CType(Nothing, ...) gives the default EntityRef, which has no loaded or assigned value,
		' the state the key setters test for.
		Me._tbl_Clinic1 = CType(Nothing, EntityRef(Of tbl_Clinic))
		Me._tbl_PriceFactors = New EntitySet(Of tbl_PriceFactor)(AddressOf Me.attach_tbl_PriceFactors, AddressOf Me.detach_tbl_PriceFactors)
		Me._tbl_ExternalServiceAccounts = New EntitySet(Of tbl_ExternalServiceAccount)(AddressOf Me.attach_tbl_ExternalServiceAccounts, AddressOf Me.detach_tbl_ExternalServiceAccounts)
		Me._tbl_ExternalServiceCases = New EntitySet(Of tbl_ExternalServiceCase)(AddressOf Me.attach_tbl_ExternalServiceCases, AddressOf Me.detach_tbl_ExternalServiceCases)
		Me._tbl_MedicinePackageClinics = New EntitySet(Of tbl_MedicinePackageClinic)(AddressOf Me.attach_tbl_MedicinePackageClinics, AddressOf Me.detach_tbl_MedicinePackageClinics)
		Me._tbl_Clinic = CType(Nothing, EntityRef(Of tbl_Clinic))
		Me._tbl_Consern = CType(Nothing, EntityRef(Of tbl_Consern))
		Me._tbl_ZipCode = CType(Nothing, EntityRef(Of tbl_ZipCode))
		Me._tbl_Region = CType(Nothing, EntityRef(Of tbl_Region))
	End Sub
	
	''' <summary>
	''' AutoSync.OnInsert copies the identity value assigned by the database back into _col_ID after
	''' the row is inserted.
	''' </summary>
	<Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property col_ID() As Integer
		Get
			Return Me._col_ID
		End Get
		Set
			' An unchanged value returns early, so no change events fire and the entity is not
			' marked modified.
			If ((Me._col_ID = value)  _
						= false) Then
				' col_ID is also the foreign key of the tbl_Clinic association, so it cannot change
				' once that reference is loaded or assigned. To move the link, assign tbl_Clinic
				' instead.
				If Me._tbl_Clinic.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				' PropertyChanging must fire before the field changes so the DataContext can
				' capture the values from before the edit.
				Me.SendPropertyChanging
				Me._col_ID = value
				Me.SendPropertyChanged("col_ID")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_ConsernID", DbType:="Int NOT NULL")>  _
	Public Property col_ConsernID() As Integer
		Get
			Return Me._col_ConsernID
		End Get
		Set
			If ((Me._col_ConsernID = value)  _
						= false) Then
				' Once tbl_Consern is loaded or assigned, col_ConsernID is fixed; change the
				' concern by assigning tbl_Consern, whose setter rewrites this key. col_ZipCodeID
				' and col_RegionID follow the same rule with their own references.
				If Me._tbl_Consern.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_ConsernID = value
				Me.SendPropertyChanged("col_ConsernID")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_UserID", DbType:="Int")>  _
	Public Property col_UserID() As System.Nullable(Of Integer)
		Get
			Return Me._col_UserID
		End Get
		Set
			' Nullable Equals treats two Nothing values as equal, so setting Nothing over Nothing
			' raises no events.
			If (Me._col_UserID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_UserID = value
				Me.SendPropertyChanged("col_UserID")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_Address", DbType:="NVarChar(100)")>  _
	Public Property col_Address() As String
		Get
			Return Me._col_Address
		End Get
		Set
			If (String.Equals(Me._col_Address, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Address = value
				Me.SendPropertyChanged("col_Address")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_IsUsingIndependentJournalNumber", DbType:="Int NOT NULL")>  _
	Public Property col_IsUsingIndependentJournalNumber() As Integer
		Get
			Return Me._col_IsUsingIndependentJournalNumber
		End Get
		Set
			If ((Me._col_IsUsingIndependentJournalNumber = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_IsUsingIndependentJournalNumber = value
				Me.SendPropertyChanged("col_IsUsingIndependentJournalNumber")
			End If
		End Set
	End Property
	
	''' <summary>
	''' CanBeNull false makes the name required; the helpers above pass it through fPviDecrypt
	''' before display.
	''' </summary>
	<Column(Storage:="_col_Name", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property col_Name() As String
		Get
			Return Me._col_Name
		End Get
		Set
			If (String.Equals(Me._col_Name, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Name = value
				Me.SendPropertyChanged("col_Name")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_OpeningTime", DbType:="NVarChar(500)")>  _
	Public Property col_OpeningTime() As String
		Get
			Return Me._col_OpeningTime
		End Get
		Set
			If (String.Equals(Me._col_OpeningTime, value) = false) Then
				Me.SendPropertyChanging
				Me._col_OpeningTime = value
				Me.SendPropertyChanged("col_OpeningTime")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_Prefix", DbType:="NVarChar(10)")>  _
	Public Property col_Prefix() As String
		Get
			Return Me._col_Prefix
		End Get
		Set
			If (String.Equals(Me._col_Prefix, value) = false) Then
				Me.SendPropertyChanging
				Me._col_Prefix = value
				Me.SendPropertyChanged("col_Prefix")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_VisitAddress", DbType:="NVarChar(100)")>  _
	Public Property col_VisitAddress() As String
		Get
			Return Me._col_VisitAddress
		End Get
		Set
			If (String.Equals(Me._col_VisitAddress, value) = false) Then
				Me.SendPropertyChanging
				Me._col_VisitAddress = value
				Me.SendPropertyChanged("col_VisitAddress")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_ZipCodeID", DbType:="Int")>  _
	Public Property col_ZipCodeID() As System.Nullable(Of Integer)
		Get
			Return Me._col_ZipCodeID
		End Get
		Set
			If (Me._col_ZipCodeID.Equals(value) = false) Then
				If Me._tbl_ZipCode.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_ZipCodeID = value
				Me.SendPropertyChanged("col_ZipCodeID")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_IsUsingAddressFromConsern", DbType:="Int NOT NULL")>  _
	Public Property col_IsUsingAddressFromConsern() As Integer
		Get
			Return Me._col_IsUsingAddressFromConsern
		End Get
		Set
			If ((Me._col_IsUsingAddressFromConsern = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_IsUsingAddressFromConsern = value
				Me.SendPropertyChanged("col_IsUsingAddressFromConsern")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_IsUsingIndependentSaleNumber", DbType:="Int NOT NULL")>  _
	Public Property col_IsUsingIndependentSaleNumber() As Integer
		Get
			Return Me._col_IsUsingIndependentSaleNumber
		End Get
		Set
			If ((Me._col_IsUsingIndependentSaleNumber = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._col_IsUsingIndependentSaleNumber = value
				Me.SendPropertyChanged("col_IsUsingIndependentSaleNumber")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_SalePrefix", DbType:="NVarChar(50)")>  _
	Public Property col_SalePrefix() As String
		Get
			Return Me._col_SalePrefix
		End Get
		Set
			If (String.Equals(Me._col_SalePrefix, value) = false) Then
				Me.SendPropertyChanging
				Me._col_SalePrefix = value
				Me.SendPropertyChanged("col_SalePrefix")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_CremationCode", DbType:="NVarChar(50)")>  _
	Public Property col_CremationCode() As String
		Get
			Return Me._col_CremationCode
		End Get
		Set
			If (String.Equals(Me._col_CremationCode, value) = false) Then
				Me.SendPropertyChanging
				Me._col_CremationCode = value
				Me.SendPropertyChanged("col_CremationCode")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_PyramidionID", DbType:="Int")>  _
	Public Property col_PyramidionID() As System.Nullable(Of Integer)
		Get
			Return Me._col_PyramidionID
		End Get
		Set
			If (Me._col_PyramidionID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_PyramidionID = value
				Me.SendPropertyChanged("col_PyramidionID")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_RegionID", DbType:="Int")>  _
	Public Property col_RegionID() As System.Nullable(Of Integer)
		Get
			Return Me._col_RegionID
		End Get
		Set
			If (Me._col_RegionID.Equals(value) = false) Then
				If Me._tbl_Region.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._col_RegionID = value
				Me.SendPropertyChanged("col_RegionID")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_ClinicNumber", DbType:="NVarChar(50)")>  _
	Public Property col_ClinicNumber() As String
		Get
			Return Me._col_ClinicNumber
		End Get
		Set
			If (String.Equals(Me._col_ClinicNumber, value) = false) Then
				Me.SendPropertyChanging
				Me._col_ClinicNumber = value
				Me.SendPropertyChanged("col_ClinicNumber")
			End If
		End Set
	End Property
	
	<Column(Storage:="_col_DeliveryTime", DbType:="Time")>  _
	Public Property col_DeliveryTime() As System.Nullable(Of System.TimeSpan)
		Get
			Return Me._col_DeliveryTime
		End Get
		Set
			If (Me._col_DeliveryTime.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._col_DeliveryTime = value
				Me.SendPropertyChanged("col_DeliveryTime")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Assigning replaces the set's contents through EntitySet.Assign, and items added or removed
	''' run the attach/detach callbacks, so their back-references follow.
	''' </summary>
	<Association(Name:="tbl_Clinic_tbl_ContactClinic", Storage:="_tbl_ContactClinics", ThisKey:="col_ID", OtherKey:="col_ClinicID")>  _
	Public Property tbl_ContactClinics() As EntitySet(Of tbl_ContactClinic)
		Get
			Return Me._tbl_ContactClinics
		End Get
		Set
			Me._tbl_ContactClinics.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tbl_Clinic_tbl_Department", Storage:="_tbl_Departments", ThisKey:="col_ID", OtherKey:="col_ClinicID")>  _
	Public Property tbl_Departments() As EntitySet(Of tbl_Department)
		Get
			Return Me._tbl_Departments
		End Get
		Set
			Me._tbl_Departments.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tbl_Clinic_tbl_TimeReservation", Storage:="_tbl_TimeReservations", ThisKey:="col_ID", OtherKey:="col_ClinicID")>  _
	Public Property tbl_TimeReservations() As EntitySet(Of tbl_TimeReservation)
		Get
			Return Me._tbl_TimeReservations
		End Get
		Set
			Me._tbl_TimeReservations.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tbl_Clinic_tbl_HospitaliseStable", Storage:="_tbl_HospitaliseStables", ThisKey:="col_ID", OtherKey:="col_ClinicID")>  _
	Public Property tbl_HospitaliseStables() As EntitySet(Of tbl_HospitaliseStable)
		Get
			Return Me._tbl_HospitaliseStables
		End Get
		Set
			Me._tbl_HospitaliseStables.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tbl_Clinic_tbl_SurveyQuestion", Storage:="_tbl_SurveyQuestions", ThisKey:="col_ID", OtherKey:="col_ClinicID")>  _
	Public Property tbl_SurveyQuestions() As EntitySet(Of tbl_SurveyQuestion)
		Get
			Return Me._tbl_SurveyQuestions
		End Get
		Set
			Me._tbl_SurveyQuestions.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tbl_Clinic_tbl_SurveyTemplate", Storage:="_tbl_SurveyTemplates", ThisKey:="col_ID", OtherKey:="col_ClinicID")>  _
	Public Property tbl_SurveyTemplates() As EntitySet(Of tbl_SurveyTemplate)
		Get
			Return Me._tbl_SurveyTemplates
		End Get
		Set
			Me._tbl_SurveyTemplates.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tbl_Clinic_tbl_BusinessRule", Storage:="_tbl_BusinessRules", ThisKey:="col_ID", OtherKey:="col_ClinicID")>  _
	Public Property tbl_BusinessRules() As EntitySet(Of tbl_BusinessRule)
		Get
			Return Me._tbl_BusinessRules
		End Get
		Set
			Me._tbl_BusinessRules.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tbl_Clinic_tbl_InventoryClinicPermission", Storage:="_tbl_InventoryClinicPermissions", ThisKey:="col_ID", OtherKey:="col_ClinicID")>  _
	Public Property tbl_InventoryClinicPermissions() As EntitySet(Of tbl_InventoryClinicPermission)
		Get
			Return Me._tbl_InventoryClinicPermissions
		End Get
		Set
			Me._tbl_InventoryClinicPermissions.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tbl_Clinic_tbl_JournalPriceClinicFactor", Storage:="_tbl_JournalPriceClinicFactors", ThisKey:="col_ID", OtherKey:="col_ClinicID")>  _
	Public Property tbl_JournalPriceClinicFactors() As EntitySet(Of tbl_JournalPriceClinicFactor)
		Get
			Return Me._tbl_JournalPriceClinicFactors
		End Get
		Set
			Me._tbl_JournalPriceClinicFactors.Assign(value)
		End Set
	End Property
	
	''' <summary>
	''' Non-foreign-key end of the one-to-one self-association. The setter unlinks the old clinic by
	''' clearing its tbl_Clinic and points the new clinic's tbl_Clinic at this one, but leaves
	''' col_ID alone.
	''' </summary>
	<Association(Name:="tbl_Clinic_tbl_Clinic", Storage:="_tbl_Clinic1", ThisKey:="col_ID", OtherKey:="col_ID", IsUnique:=true, IsForeignKey:=false)>  _
	Public Property tbl_Clinic1() As tbl_Clinic
		Get
			Return Me._tbl_Clinic1.Entity
		End Get
		Set
			Dim previousValue As tbl_Clinic = Me._tbl_Clinic1.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Clinic1.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (previousValue IsNot Nothing) Then
					' Entity is cleared before the other end is updated, so if that setter calls
					' back here with Nothing it finds nothing to change and the recursion stops.
					Me._tbl_Clinic1.Entity = Nothing
					previousValue.tbl_Clinic = Nothing
				End If
				Me._tbl_Clinic1.Entity = value
				If (value IsNot Nothing) Then
					value.tbl_Clinic = Me
				End If
				Me.SendPropertyChanged("tbl_Clinic1")
			End If
		End Set
	End Property
	
	<Association(Name:="tbl_Clinic_tbl_PriceFactor", Storage:="_tbl_PriceFactors", ThisKey:="col_ID", OtherKey:="col_ClinicID")>  _
	Public Property tbl_PriceFactors() As EntitySet(Of tbl_PriceFactor)
		Get
			Return Me._tbl_PriceFactors
		End Get
		Set
			Me._tbl_PriceFactors.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tbl_Clinic_tbl_ExternalServiceAccount", Storage:="_tbl_ExternalServiceAccounts", ThisKey:="col_ID", OtherKey:="col_ClinicID")>  _
	Public Property tbl_ExternalServiceAccounts() As EntitySet(Of tbl_ExternalServiceAccount)
		Get
			Return Me._tbl_ExternalServiceAccounts
		End Get
		Set
			Me._tbl_ExternalServiceAccounts.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tbl_Clinic_tbl_ExternalServiceCase", Storage:="_tbl_ExternalServiceCases", ThisKey:="col_ID", OtherKey:="col_ClinicID")>  _
	Public Property tbl_ExternalServiceCases() As EntitySet(Of tbl_ExternalServiceCase)
		Get
			Return Me._tbl_ExternalServiceCases
		End Get
		Set
			Me._tbl_ExternalServiceCases.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tbl_Clinic_tbl_MedicinePackageClinic", Storage:="_tbl_MedicinePackageClinics", ThisKey:="col_ID", OtherKey:="col_ClinicID")>  _
	Public Property tbl_MedicinePackageClinics() As EntitySet(Of tbl_MedicinePackageClinic)
		Get
			Return Me._tbl_MedicinePackageClinics
		End Get
		Set
			Me._tbl_MedicinePackageClinics.Assign(value)
		End Set
	End Property
	
	''' <summary>
	''' Foreign-key end of the self-association: assigning a clinic copies its col_ID into _col_ID,
	''' and Nothing resets _col_ID to 0. The field is written directly, bypassing col_ID's guard and
	''' its own change events.
	''' </summary>
	<Association(Name:="tbl_Clinic_tbl_Clinic", Storage:="_tbl_Clinic", ThisKey:="col_ID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_Clinic() As tbl_Clinic
		Get
			Return Me._tbl_Clinic.Entity
		End Get
		Set
			Dim previousValue As tbl_Clinic = Me._tbl_Clinic.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Clinic.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (previousValue IsNot Nothing) Then
					Me._tbl_Clinic.Entity = Nothing
					previousValue.tbl_Clinic1 = Nothing
				End If
				Me._tbl_Clinic.Entity = value
				If (value IsNot Nothing) Then
					value.tbl_Clinic1 = Me
					Me._col_ID = value.col_ID
				Else
					Me._col_ID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_Clinic")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Moves the clinic between concerns: it is removed from the old concern's tbl_Clinics, added
	''' to the new one's, and the new concern's col_ID is then copied into _col_ConsernID. Nothing
	''' sets the key to 0.
	''' </summary>
	<Association(Name:="tbl_Consern_tbl_Clinic", Storage:="_tbl_Consern", ThisKey:="col_ConsernID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_Consern() As tbl_Consern
		Get
			Return Me._tbl_Consern.Entity
		End Get
		Set
			Dim previousValue As tbl_Consern = Me._tbl_Consern.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Consern.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (previousValue IsNot Nothing) Then
					' Clearing Entity first means that any callback from Remove or Add that
					' assigns this property again finds it already at the target value and does
					' nothing.
					Me._tbl_Consern.Entity = Nothing
					previousValue.tbl_Clinics.Remove(Me)
				End If
				Me._tbl_Consern.Entity = value
				If (value IsNot Nothing) Then
					value.tbl_Clinics.Add(Me)
					' The key is read from the parent's col_ID at this moment, so an uninserted
					' parent gives 0.
					Me._col_ConsernID = value.col_ID
				Else
					Me._col_ConsernID = CType(Nothing,Integer)
				End If
				Me.SendPropertyChanged("tbl_Consern")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Zip code used by ZipCode, City and ZipCodeCity when the concern flag is 0; same pattern as
	''' tbl_Consern, but assigning Nothing sets col_ZipCodeID to Nothing rather than 0.
	''' </summary>
	<Association(Name:="tbl_ZipCode_tbl_Clinic", Storage:="_tbl_ZipCode", ThisKey:="col_ZipCodeID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_ZipCode() As tbl_ZipCode
		Get
			Return Me._tbl_ZipCode.Entity
		End Get
		Set
			Dim previousValue As tbl_ZipCode = Me._tbl_ZipCode.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_ZipCode.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (previousValue IsNot Nothing) Then
					Me._tbl_ZipCode.Entity = Nothing
					previousValue.tbl_Clinics.Remove(Me)
				End If
				Me._tbl_ZipCode.Entity = value
				If (value IsNot Nothing) Then
					value.tbl_Clinics.Add(Me)
					Me._col_ZipCodeID = value.col_ID
				Else
					Me._col_ZipCodeID = CType(Nothing,System.Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("tbl_ZipCode")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Region link, following the tbl_Consern pattern with a nullable col_RegionID that becomes
	''' Nothing when the region is cleared.
	''' </summary>
	<Association(Name:="tbl_Region_tbl_Clinic", Storage:="_tbl_Region", ThisKey:="col_RegionID", OtherKey:="col_ID", IsForeignKey:=true)>  _
	Public Property tbl_Region() As tbl_Region
		Get
			Return Me._tbl_Region.Entity
		End Get
		Set
			Dim previousValue As tbl_Region = Me._tbl_Region.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tbl_Region.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (previousValue IsNot Nothing) Then
					Me._tbl_Region.Entity = Nothing
					previousValue.tbl_Clinics.Remove(Me)
				End If
				Me._tbl_Region.Entity = value
				If (value IsNot Nothing) Then
					value.tbl_Clinics.Add(Me)
					Me._col_RegionID = value.col_ID
				Else
					Me._col_RegionID = CType(Nothing,System.Nullable(Of Integer))
				End If
				Me.SendPropertyChanged("tbl_Region")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' PropertyChangingEvent is the hidden field behind the PropertyChanging event; the check skips
	''' raising it when nobody has subscribed.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' Unlike PropertyChanging, each call allocates new arguments that carry the real property
	''' name.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	''' <summary>
	''' Runs when an item is added to _tbl_ContactClinics: the clinic signals a change first, then
	''' the child's back-reference is pointed here. Every attach_ callback below keeps this order.
	''' </summary>
	Private Sub attach_tbl_ContactClinics(ByVal entity As tbl_ContactClinic)
		Me.SendPropertyChanging
		entity.tbl_Clinic = Me
	End Sub
	
	''' <summary>
	''' Runs when an item is removed from the set and clears the child's back-reference; each
	''' detach_ callback below does the same for its own set.
	''' </summary>
	Private Sub detach_tbl_ContactClinics(ByVal entity As tbl_ContactClinic)
		Me.SendPropertyChanging
		entity.tbl_Clinic = Nothing
	End Sub
	
	Private Sub attach_tbl_Departments(ByVal entity As tbl_Department)
		Me.SendPropertyChanging
		entity.tbl_Clinic = Me
	End Sub
	
	Private Sub detach_tbl_Departments(ByVal entity As tbl_Department)
		Me.SendPropertyChanging
		entity.tbl_Clinic = Nothing
	End Sub
	
	Private Sub attach_tbl_TimeReservations(ByVal entity As tbl_TimeReservation)
		Me.SendPropertyChanging
		entity.tbl_Clinic = Me
	End Sub
	
	Private Sub detach_tbl_TimeReservations(ByVal entity As tbl_TimeReservation)
		Me.SendPropertyChanging
		entity.tbl_Clinic = Nothing
	End Sub
	
	Private Sub attach_tbl_HospitaliseStables(ByVal entity As tbl_HospitaliseStable)
		Me.SendPropertyChanging
		entity.tbl_Clinic = Me
	End Sub
	
	Private Sub detach_tbl_HospitaliseStables(ByVal entity As tbl_HospitaliseStable)
		Me.SendPropertyChanging
		entity.tbl_Clinic = Nothing
	End Sub
	
	Private Sub attach_tbl_SurveyQuestions(ByVal entity As tbl_SurveyQuestion)
		Me.SendPropertyChanging
		entity.tbl_Clinic = Me
	End Sub
	
	Private Sub detach_tbl_SurveyQuestions(ByVal entity As tbl_SurveyQuestion)
		Me.SendPropertyChanging
		entity.tbl_Clinic = Nothing
	End Sub
	
	Private Sub attach_tbl_SurveyTemplates(ByVal entity As tbl_SurveyTemplate)
		Me.SendPropertyChanging
		entity.tbl_Clinic = Me
	End Sub
	
	Private Sub detach_tbl_SurveyTemplates(ByVal entity As tbl_SurveyTemplate)
		Me.SendPropertyChanging
		entity.tbl_Clinic = Nothing
	End Sub
	
	Private Sub attach_tbl_BusinessRules(ByVal entity As tbl_BusinessRule)
		Me.SendPropertyChanging
		entity.tbl_Clinic = Me
	End Sub
	
	Private Sub detach_tbl_BusinessRules(ByVal entity As tbl_BusinessRule)
		Me.SendPropertyChanging
		entity.tbl_Clinic = Nothing
	End Sub
	
	Private Sub attach_tbl_InventoryClinicPermissions(ByVal entity As tbl_InventoryClinicPermission)
		Me.SendPropertyChanging
		entity.tbl_Clinic = Me
	End Sub
	
	Private Sub detach_tbl_InventoryClinicPermissions(ByVal entity As tbl_InventoryClinicPermission)
		Me.SendPropertyChanging
		entity.tbl_Clinic = Nothing
	End Sub
	
	Private Sub attach_tbl_JournalPriceClinicFactors(ByVal entity As tbl_JournalPriceClinicFactor)
		Me.SendPropertyChanging
		entity.tbl_Clinic = Me
	End Sub
	
	Private Sub detach_tbl_JournalPriceClinicFactors(ByVal entity As tbl_JournalPriceClinicFactor)
		Me.SendPropertyChanging
		entity.tbl_Clinic = Nothing
	End Sub
	
	''' <summary>
	''' Price factor children are linked the same way, with the clinic's change signalled before the
	''' child's tbl_Clinic is set.
	''' </summary>
	Private Sub attach_tbl_PriceFactors(ByVal entity As tbl_PriceFactor)
		Me.SendPropertyChanging
		entity.tbl_Clinic = Me
	End Sub
	
	Private Sub detach_tbl_PriceFactors(ByVal entity As tbl_PriceFactor)
		Me.SendPropertyChanging
		entity.tbl_Clinic = Nothing
	End Sub
	
	Private Sub attach_tbl_ExternalServiceAccounts(ByVal entity As tbl_ExternalServiceAccount)
		Me.SendPropertyChanging
		entity.tbl_Clinic = Me
	End Sub
	
	Private Sub detach_tbl_ExternalServiceAccounts(ByVal entity As tbl_ExternalServiceAccount)
		Me.SendPropertyChanging
		entity.tbl_Clinic = Nothing
	End Sub
	
	Private Sub attach_tbl_ExternalServiceCases(ByVal entity As tbl_ExternalServiceCase)
		Me.SendPropertyChanging
		entity.tbl_Clinic = Me
	End Sub
	
	Private Sub detach_tbl_ExternalServiceCases(ByVal entity As tbl_ExternalServiceCase)
		Me.SendPropertyChanging
		entity.tbl_Clinic = Nothing
	End Sub
	
	''' <summary>
	''' Medicine package links use the same order, so a listener sees the clinic's PropertyChanging
	''' before the child moves.
	''' </summary>
	Private Sub attach_tbl_MedicinePackageClinics(ByVal entity As tbl_MedicinePackageClinic)
		Me.SendPropertyChanging
		entity.tbl_Clinic = Me
	End Sub
	
	Private Sub detach_tbl_MedicinePackageClinics(ByVal entity As tbl_MedicinePackageClinic)
		Me.SendPropertyChanging
		entity.tbl_Clinic = Nothing
	End Sub
End Class
