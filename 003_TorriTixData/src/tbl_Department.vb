' Maps the dbo.tbl_Department table to a LINQ to SQL entity and adds read-only helpers that work
' out which address, zip code, city, phone, fax and e-mail a department shows. Column properties
' write into the private _col_ fields and raise PropertyChanging before and PropertyChanged after
' each real change, so a listener sees the old state first. Each child collection is an EntitySet
' built in the constructor with attach and detach callbacks that set or clear the child's
' tbl_Department. Each parent setter keeps both sides of the link and the matching key field in
' step. The address helpers branch on col_IsUsingAddressFromClinic and, through tbl_Clinic, on the
' clinic's col_IsUsingAddressFromConsern, so they walk from department to clinic to tbl_Consern
' and need those parent references to be loadable.
Option Strict On

Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Utility
Imports Torritix.AppConfig
Imports Torritix.ZipCodes

<TableAttribute(Name:="dbo.tbl_Department")>
Partial Public Class tbl_Department
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Primary key, filled in by the database on insert (see the Column attribute on col_ID); it
    ''' holds 0 on a new entity until then.
    ''' </summary>
    Private _col_ID As Integer
    ''' <summary>
    ''' Foreign key to tbl_Clinic. It is a non-nullable Integer, so the tbl_Clinic setter writes 0
    ''' here when the clinic is cleared.
    ''' </summary>
    Private _col_ClinicID As Integer
    ''' <summary>
    ''' Key behind tbl_ReportLayout1 (see its Association attribute), not behind tbl_ReportLayout.
    ''' </summary>
    Private _col_ReportLayoutBottomID As Nullable(Of Integer)
    ''' <summary>
    ''' Key behind tbl_ReportLayout; the two layout keys point at the same parent table through two
    ''' separate associations.
    ''' </summary>
    Private _col_ReportLayoutHeadingID As Nullable(Of Integer)
    Private _col_UserID As Nullable(Of Integer)
    Private _col_Address As String
    Private _col_ExternalNameInReceipt As String
    Private _col_Department As String
    ''' <summary>
    ''' Integer flag. The address, zip code, city and phone helpers treat any nonzero value as an
    ''' instruction to read the clinic instead of this department's own columns.
    ''' </summary>
    Private _col_IsUsingAddressFromClinic As Integer
    Private _col_IsUsingIndependentJournalNumber As Integer
    Private _col_OpeningTime As String
    Private _col_Prefix As String
    Private _col_VisitAddress As String
    ''' <summary>
    ''' Foreign key behind tbl_ZipCode; Nothing when the department has no zip code row, and the
    ''' helpers then add no city.
    ''' </summary>
    Private _col_ZipCodeId As Nullable(Of Integer)
    Private _col_IsUsingIndependentSaleNumber As Integer
    Private _col_SalePrefix As String
    ''' <summary>
    ''' Child collections. Each EntitySet gets attach/detach callbacks in New, so adding or removing
    ''' a child through it also updates that child's tbl_Department reference.
    ''' </summary>
    Private _tbl_CollectionJournals As EntitySet(Of tbl_CollectionJournal)
    Private _tbl_ContactDepartments As EntitySet(Of tbl_ContactDepartment)
    Private _tbl_DepartmentComputerNames As EntitySet(Of tbl_DepartmentComputerName)
    Private _tbl_JournalFreeTexts As EntitySet(Of tbl_JournalFreeText)
    Private _tbl_JournalStructureDepartments As EntitySet(Of tbl_JournalStructureDepartment)
    Private _tbl_LabDepartments As EntitySet(Of tbl_LabDepartment)
    Private _tbl_RosterEmployeeDepartments As EntitySet(Of tbl_RosterEmployeeDepartment)
    Private _tbl_RosterEmployees As EntitySet(Of tbl_RosterEmployee)
    Private _tbl_RosterFunctions As EntitySet(Of tbl_RosterFunction)
    Private _tbl_RTFDocumentMetaDatas As EntitySet(Of tbl_RTFDocumentMetaData)
    Private _tbl_RTFTemplateDepartments As EntitySet(Of tbl_RTFTemplateDepartment)
    Private _tbl_Sales As EntitySet(Of tbl_Sale)
    Private _tbl_TimeReservations As EntitySet(Of tbl_TimeReservation)
    Private _tbl_UserAccountClients As EntitySet(Of tbl_UserAccountClient)
    Private _tbl_UserApplicationStates As EntitySet(Of tbl_UserApplicationState)
    Private _tbl_WorkTimes As EntitySet(Of tbl_WorkTime)
    Private _tbl_WorkTimeExceptions As EntitySet(Of tbl_WorkTimeException)
    Private _tbl_Visits As EntitySet(Of tbl_Visit)
    Private _tbl_LabOrderWs As EntitySet(Of tbl_LabOrderW)
    Private _tbl_LabConfigurationWs As EntitySet(Of tbl_LabConfigurationW)
    Private _tbl_SettingUserControls As EntitySet(Of tbl_SettingUserControl)
    Private _tbl_InventoryUnitLocalPermissions As EntitySet(Of tbl_InventoryUnitLocalPermission)
    Private _tbl_Medicines As EntitySet(Of tbl_Medicine)
    Private _tbl_PriceJournals As EntitySet(Of tbl_PriceJournal)
    Private _tbl_Bills As EntitySet(Of tbl_Bill)
    Private _tbl_Journals As EntitySet(Of tbl_Journal)
    Private _tbl_Reminders As EntitySet(Of tbl_Reminder)
    Private _tbl_DepartmentDeviations As EntitySet(Of tbl_DepartmentDeviation)
    ''' <summary>
    ''' Parent references. An EntityRef can load its entity when Entity is first read, and each
    ''' setter below keeps the matching key field in step with it.
    ''' </summary>
    Private _tbl_ReportLayout As EntityRef(Of tbl_ReportLayout)
    ''' <summary>
    ''' Second reference to the same parent table, bound to col_ReportLayoutBottomID rather than the
    ''' heading key.
    ''' </summary>
    Private _tbl_ReportLayout1 As EntityRef(Of tbl_ReportLayout)
    ''' <summary>
    ''' Reference read by every address builder for the ", city" suffix and by ZipCode and City.
    ''' </summary>
    Private _tbl_ZipCode As EntityRef(Of tbl_ZipCode)
    ''' <summary>
    ''' Reference the clinic-level helpers dereference without checking for Nothing, so a department
    ''' must have a clinic before those paths run.
    ''' </summary>
    Private _tbl_Clinic As EntityRef(Of tbl_Clinic)

    ''' <summary>
    ''' Raised by SendPropertyChanging before any field or reference is overwritten.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' Raised by SendPropertyChanged after the write, carrying the name of the changed property.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One shared args instance with an empty name is reused for every PropertyChanging raise. This
    ''' avoids an allocation per change, but listeners cannot learn which property is about to
    ''' change from it.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Hands EntityBase the primary key as the entity id. It reads 0 until the row has been
    ''' inserted and the identity value synced back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Uses the department name as display text. The column is NOT NULL in the database, but a new,
    ''' unsaved entity can still return Nothing here.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return col_Department
    End Function

    'Applicable departmentAddress
    Public ReadOnly Property ApplicableAddress() As String
        Get
            ' Delegates to GetActualAddress, so the text includes the ", city" suffix whenever a
            ' zip code row is found at the chosen level.
            Return GetActualAddress()
        End Get
    End Property

    'Applicable visitAddress
    Public ReadOnly Property VisitAddress() As String
        Get
            ' Unlike GetActualVisitAddress, this property never appends a city. It only picks one
            ' street line, preferring the visit address over the postal address at whichever level
            ' applies.
            Dim address As String
            ' A nonzero flag takes the address from the clinic, or from the clinic's tbl_Consern
            ' when the clinic itself uses that level's address.
            If col_IsUsingAddressFromClinic <> 0 Then
                'Av reklamationsskäl, tar vi den fysiska adressen på kliniken
                If Me.tbl_Clinic.col_IsUsingAddressFromConsern <> 0 Then
                    ' At the tbl_Consern level only col_Address is read; there is no visit-address
                    ' choice there.
                    address = Me.tbl_Clinic.tbl_Consern.col_Address
                    ' Returns straight away, so the Nothing-to-empty conversion at the end does
                    ' not apply to this branch.
                    Return address
                Else
                    ' Because of the Trim before the test, a clinic visit address made only of
                    ' spaces counts as missing and the clinic's postal address is used instead.
                    If Not String.IsNullOrEmpty(Me.tbl_Clinic.col_VisitAddress.Trim) Then
                        address = Me.tbl_Clinic.col_VisitAddress
                    Else
                        address = Me.tbl_Clinic.col_Address
                    End If
                End If
            Else
                ' At department level there is no Trim, so a visit address of only spaces is still
                ' chosen over col_Address.
                If Not String.IsNullOrEmpty(col_VisitAddress) Then
                    'Avdelningens besöksadress
                    address = col_VisitAddress
                Else
                    ' Falls back to the postal address, which may itself be Nothing.
                    address = col_Address
                End If
            End If

            ' If() turns a Nothing column value into an empty string for the clinic and department
            ' branches.
            Return If(address, String.Empty)

        End Get
    End Property

    ''' <summary>
    ''' Builds a one-line visit address of the form "street, city". For a department with its own
    ''' address, col_VisitAddress wins over col_Address, and then the city from this department's
    ''' tbl_ZipCode is appended; a clinic-addressed department is handed to GetClinicVisitAddress
    ''' instead.
    ''' </summary>
    Public Function GetActualVisitAddress() As String

        If col_IsUsingAddressFromClinic <> 0 Then
            'Avdelningen använder kliniken adress
            'hämta kliniken besöksadress
            Return GetClinicVisitAddress()
        Else
            Dim address As String
            'Hämta avdelningens featured address
            If Not String.IsNullOrEmpty(col_VisitAddress) Then
                'Avdelningens besöksadress (om angiven), annars adress
                address = col_VisitAddress
            Else
                ' Both street columns may be Nothing; the &= below treats Nothing as an empty
                ' string.
                address = col_Address
            End If
            'sätter ihop adressen
            If tbl_ZipCode IsNot Nothing Then
                ' Appends a comma, a space and col_ZipCodeCity. With no zip code row the street
                ' stands alone with no trailing comma.
                address &= ", " & tbl_ZipCode.col_ZipCodeCity
            End If
            'skapar address om den nu finns (garderar oss)
            If String.IsNullOrEmpty(address) Then
                ' Reached only when neither street column has text and there is no zip code row,
                ' because any appended suffix makes the string non-empty.
                Return String.Empty
            Else
                ' Worked case: both street columns empty and city "Lund" produce ", Lund". Trim
                ' keeps that text, and Remove(0, 2) drops the comma and the space, returning
                ' "Lund".
                If address.Trim.StartsWith(",") Then
                    Return address.Trim.Remove(0, 2) 'tar bort kommatecken och en space
                Else
                    ' Normal case: "Main Street 1" with city "Lund" returns "Main Street 1, Lund".
                    ' Trim is applied only in the test, so any surrounding spaces are kept.
                    Return address
                End If
            End If

        End If

    End Function

    ''' <summary>
    ''' Tar fram avdelningens featured address (smartaste adressen) för avdelningen
    ''' </summary>
    ''' <returns>adress stäng, postnummer stad</returns>
    Public Function GetActualAddress() As String
        ' Mirror of GetActualVisitAddress with the order reversed: the postal address col_Address
        ' comes first and col_VisitAddress is only the fallback. Clinic-addressed departments go
        ' to GetClinicAddress.
        If col_IsUsingAddressFromClinic <> 0 Then
            'Avdelningen använder kliniken adress
            Return GetClinicAddress()
        Else
            Dim address As String
            'Hämta avdelningens featured address
            If Not String.IsNullOrEmpty(col_Address) Then
                address = col_Address
            Else
                ' Visit address as fallback; it may be Nothing too, leaving only the city suffix
                ' (if any) to return.
                address = col_VisitAddress
            End If

            'sätter ihop adressen
            If tbl_ZipCode IsNot Nothing Then
                ' Same suffix rule as the visit variant: ", " plus the city from this department's
                ' own zip code row.
                address &= ", " & tbl_ZipCode.col_ZipCodeCity
            End If

            'skapar address om den nu finns (garderar oss)
            If String.IsNullOrEmpty(address) Then
                ' Returned when both street columns are empty and the department has no zip code
                ' row.
                Return String.Empty
            Else
                If address.Trim.StartsWith(",") Then
                    ' Same trim of the leading ", " as in the visit variant; for example ", Lund"
                    ' becomes "Lund" when there is no street.
                    Return address.Trim.Remove(0, 2) 'tar bort kommatecken och en space
                Else
                    Return address
                End If
            End If

        End If

    End Function


    ''' <summary>
    ''' Visit address of the parent clinic, or of the clinic's tbl_Consern when the clinic's flag is
    ''' nonzero. It is called from GetActualVisitAddress and reads tbl_Clinic directly, so the
    ''' clinic reference must resolve.
    ''' </summary>
    Public Function GetClinicVisitAddress() As String

        Dim address As String
        ' Consern branch: the consern's own zip code row is tried before the clinic's or the
        ' department's.
        If Me.tbl_Clinic.col_IsUsingAddressFromConsern <> 0 Then
            ' Only the consern's postal address is taken here; the consern level offers no
            ' visit-address choice.
            address = Me.tbl_Clinic.tbl_Consern.col_Address
            If Me.tbl_Clinic.tbl_Consern.tbl_ZipCode IsNot Nothing Then
                'Sätter ihop addressen på kliniken
                address &= ", " & Me.tbl_Clinic.tbl_Consern.tbl_ZipCode.col_ZipCodeCity
                ' Early return with the consern city. When the consern has no zip code row,
                ' control falls through to the clinic's zip code, then the department's, below.
                Return address
            End If
        Else
            'Avdelningens besöksadress (om angiven), annars adress
            If Not String.IsNullOrEmpty(Me.tbl_Clinic.col_VisitAddress.Trim) Then
                ' Clinic visit address preferred; the Trim in the test makes a whitespace-only
                ' value count as missing.
                address = Me.tbl_Clinic.col_VisitAddress
            Else
                ' Clinic postal address as fallback when the visit address is empty or blank.
                address = Me.tbl_Clinic.col_Address
            End If
        End If

        ' City priority after the branch above: the clinic's zip code row, otherwise this
        ' department's own. At most one city is appended.
        If Me.tbl_Clinic.tbl_ZipCode IsNot Nothing Then
            'Sätter ihop addressen på kliniken
            address &= ", " & Me.tbl_Clinic.tbl_ZipCode.col_ZipCodeCity
        ElseIf Me.tbl_ZipCode IsNot Nothing Then
            ' The department's zip code as the last resort, for example a clinic without a zip
            ' code row under a department that has one.
            address &= ", " & tbl_ZipCode.col_ZipCodeCity
        End If

        'skapar address om den nu finns (garderar oss)
        If String.IsNullOrEmpty(address) Then
            ' Returned when no street text was found at the chosen level and neither the clinic
            ' nor the department has a zip code row.
            Return String.Empty
        Else
            If address.Trim.StartsWith(",") Then
                ' Drops the leading ", " left when only a city was found, e.g. ", Lund" becomes
                ' "Lund".
                Return address.Trim.Remove(0, 2) 'tar bort kommatecken och en space
            Else
                Return address
            End If
        End If

    End Function

    ''' <summary>
    ''' Same walk as GetClinicVisitAddress, but it prefers the clinic's postal address over its
    ''' visit address. The emptiness test has no Trim, so a postal address of only spaces is still
    ''' used.
    ''' </summary>
    Public Function GetClinicAddress() As String

        Dim address As String
        ' Consern branch with the same early return as the visit variant when the consern has a
        ' zip code row.
        If Me.tbl_Clinic.col_IsUsingAddressFromConsern <> 0 Then
            address = Me.tbl_Clinic.tbl_Consern.col_Address
            If Me.tbl_Clinic.tbl_Consern.tbl_ZipCode IsNot Nothing Then
                'Sätter ihop addressen på kliniken
                address &= ", " & Me.tbl_Clinic.tbl_Consern.tbl_ZipCode.col_ZipCodeCity
                ' Returns the consern address and city. Without a consern zip code row, the code
                ' falls through to the clinic's or the department's city below.
                Return address
            End If
        Else
            If Not String.IsNullOrEmpty(Me.tbl_Clinic.col_Address) Then
                address = Me.tbl_Clinic.col_Address
            Else
                ' Visit address used only when the clinic's postal address is Nothing or empty.
                address = Me.tbl_Clinic.col_VisitAddress
            End If
        End If

        ' First available city wins: the clinic's zip code row, else the department's; never both.
        If Me.tbl_Clinic.tbl_ZipCode IsNot Nothing Then
            'Sätter ihop addressen på kliniken
            address &= ", " & Me.tbl_Clinic.tbl_ZipCode.col_ZipCodeCity
        ElseIf Me.tbl_ZipCode IsNot Nothing Then
            address &= ", " & tbl_ZipCode.col_ZipCodeCity
        End If

        'skapar address om den nu finns (garderar oss)
        If String.IsNullOrEmpty(address) Then
            ' Empty result when no street text was found and no zip code row exists at clinic or
            ' department level.
            Return String.Empty
        Else
            If address.Trim.StartsWith(",") Then
                ' Same removal of the leading comma and space as the other builders.
                Return address.Trim.Remove(0, 2) 'tar bort kommatecken och en space
            Else
                Return address
            End If
        End If

    End Function

    ''' <summary>
    ''' Returns only the city text (col_ZipCodeCity) from the zip code row at the level that owns
    ''' the address: consern, clinic or department. Unlike the clinic address builders there is no
    ''' fallback between levels; a missing row at the chosen level gives an empty string.
    ''' </summary>
    Public ReadOnly Property ZipCodeDepartmentOrClinic() As String
        Get
            If col_IsUsingAddressFromClinic <> 0 Then
                'Hämta kliniken adress
                If Me.tbl_Clinic.col_IsUsingAddressFromConsern <> 0 Then
                    If Me.tbl_Clinic.tbl_Consern.tbl_ZipCode IsNot Nothing Then
                        Return Me.tbl_Clinic.tbl_Consern.tbl_ZipCode.col_ZipCodeCity
                    End If
                Else
                    If Me.tbl_Clinic.tbl_ZipCode IsNot Nothing Then
                        Return tbl_Clinic.tbl_ZipCode.col_ZipCodeCity
                    End If
                End If
            Else
                If Me.tbl_ZipCode IsNot Nothing Then
                    Return Me.tbl_ZipCode.col_ZipCodeCity
                End If
            End If

            ' Reached whenever the chosen level has no zip code row, including a consern without
            ' one even if the clinic has one.
            Return String.Empty

        End Get
    End Property


    ''' <summary>
    ''' Takes the first department contact whose type enum is FAX and falls back to the clinic's
    ''' contacts. It does not look at col_IsUsingAddressFromClinic, so a department's own fax number
    ''' wins even when the department uses the clinic address.
    ''' </summary>
    Public ReadOnly Property FaxNumber() As String
        Get

            Dim cc As tbl_ContactDepartment = Nothing
            ' FirstOrDefault runs in memory over the EntitySet and reads each contact's
            ' tbl_ContactType. With several FAX rows, the first in set order is returned.
            cc = Me.tbl_ContactDepartments.FirstOrDefault(Function(c) c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnums.FAX)

            If cc IsNot Nothing Then
                Return cc.col_ContactValue
            Else
                Dim ck As tbl_ContactClinic = Nothing
                ' The clinic list is searched only when the department has no FAX contact at all,
                ' regardless of whether its value is empty.
                ck = Me.tbl_Clinic.tbl_ContactClinics.FirstOrDefault(Function(c) c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnums.FAX)
                If ck IsNot Nothing Then
                    Return ck.col_ContactValue
                End If
            End If


            ' No FAX contact at either level.
            Return String.Empty

        End Get
    End Property

    ''' <summary>
    ''' Same two-level lookup as FaxNumber, keyed on ContactTypeEnums.EMAIL: the department's
    ''' contact first, then the clinic's.
    ''' </summary>
    Public ReadOnly Property Email() As String
        Get

            Dim cc As tbl_ContactDepartment = Nothing
            ' First matching department contact in set order; an e-mail row with an empty value is
            ' still returned as found.
            cc = Me.tbl_ContactDepartments.FirstOrDefault(Function(c) c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnums.EMAIL)

            If cc IsNot Nothing Then
                Return cc.col_ContactValue
            Else
                Dim ck As tbl_ContactClinic = Nothing
                ' Clinic fallback, tried only when no department contact has the EMAIL type.
                ck = Me.tbl_Clinic.tbl_ContactClinics.FirstOrDefault(Function(c) c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnums.EMAIL)
                If ck IsNot Nothing Then
                    Return ck.col_ContactValue
                End If
            End If


            ' No e-mail contact at department or clinic level.
            Return String.Empty

        End Get
    End Property

    ''' <summary>
    ''' Opens a new TorriTixDataContext on every read and looks up the country name for the
    ''' configured enterprise country code. Nothing here depends on this department, so every
    ''' department returns the same value, at the cost of one database query per read.
    ''' </summary>
    Public ReadOnly Property Country() As String

        Get
            Dim str As String

            Using dbContext As New TorriTixDataContext
                ' Read-only lookup, so change tracking is switched off for this short-lived
                ' context.
                dbContext.ObjectTrackingEnabled = False
                Dim strTemp As String = String.Empty

                ' FirstOrDefault yields Nothing when no row has that country code, and that
                ' Nothing is what Capitalize receives.
                strTemp = (From c In dbContext.tbl_Countries
                    Where c.col_CountryCode = Torritix.AppConfig.Settings.Enterprise.CountryCode
                    Select c.col_Country).FirstOrDefault()

                str = StringExtensions.Capitalize(strTemp)

            End Using

            ' The Using block has already disposed the context; the string does not depend on it.
            Return str

        End Get
    End Property

    ''' <summary>
    ''' Postal code text (col_ZipCode) of the clinic or of the department, depending on the flag.
    ''' Unlike the address helpers it never goes up to the consern level, even when the clinic uses
    ''' the consern address.
    ''' </summary>
    Public ReadOnly Property ZipCode() As String
        Get

            If col_IsUsingAddressFromClinic <> 0 Then
                'Hämta kliniken adress
                Return If(Me.tbl_Clinic.tbl_ZipCode Is Nothing, String.Empty, Me.tbl_Clinic.tbl_ZipCode.col_ZipCode)
            Else
                ' Department branch: empty string when the department has no zip code row.
                Return If(Me.tbl_ZipCode Is Nothing, String.Empty, Me.tbl_ZipCode.col_ZipCode)
            End If

        End Get
    End Property

    ''' <summary>
    ''' Same level choice as ZipCode, but it returns col_City rather than the combined
    ''' col_ZipCodeCity that the address builders append.
    ''' </summary>
    Public ReadOnly Property City() As String
        Get

            If col_IsUsingAddressFromClinic <> 0 Then
                'Hämta kliniken adress
                Return If(Me.tbl_Clinic.tbl_ZipCode Is Nothing, String.Empty, Me.tbl_Clinic.tbl_ZipCode.col_City)
            Else
                ' Department branch: empty string when no zip code row is set.
                Return If(Me.tbl_ZipCode Is Nothing, String.Empty, Me.tbl_ZipCode.col_City)
            End If

        End Get
    End Property

    ''' <summary>
    ''' Unlike FaxNumber and Email, the flag decides the level outright: a clinic-addressed
    ''' department returns only the clinic's PHONE contact and never its own, and a department with
    ''' its own address never falls back to the clinic.
    ''' </summary>
    Public ReadOnly Property Phone() As String
        Get

            If col_IsUsingAddressFromClinic <> 0 Then
                Dim c As tbl_ContactClinic = Nothing
                ' First clinic contact whose type enum is PHONE, in set order.
                c = Me.tbl_Clinic.tbl_ContactClinics.FirstOrDefault(Function(c1) c1.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnums.PHONE)

                If c IsNot Nothing Then
                    Return c.col_ContactValue
                End If
            Else
                Dim c As tbl_ContactDepartment = Nothing
                ' First department contact whose type enum is PHONE; the clinic is not consulted
                ' when none is found.
                c = Me.tbl_ContactDepartments.FirstOrDefault(Function(c1) c1.tbl_ContactType.col_ContactTypeEnumID = ContactTypeEnums.PHONE)

                If c IsNot Nothing Then
                    Return c.col_ContactValue
                End If
            End If


            ' No PHONE contact at the level the flag selected.
            Return String.Empty

        End Get
    End Property

    ''' <summary>
    ''' Every EntitySet is created with its attach and detach callbacks, so adding or removing a
    ''' child through the collection sets or clears that child's tbl_Department. The EntityRef
    ''' fields start at their default state, with nothing loaded or assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_CollectionJournals = New EntitySet(Of tbl_CollectionJournal)(AddressOf Me.attach_tbl_CollectionJournals, AddressOf Me.detach_tbl_CollectionJournals)
        Me._tbl_ContactDepartments = New EntitySet(Of tbl_ContactDepartment)(AddressOf Me.attach_tbl_ContactDepartments, AddressOf Me.detach_tbl_ContactDepartments)
        Me._tbl_DepartmentComputerNames = New EntitySet(Of tbl_DepartmentComputerName)(AddressOf Me.attach_tbl_DepartmentComputerNames, AddressOf Me.detach_tbl_DepartmentComputerNames)
        Me._tbl_JournalFreeTexts = New EntitySet(Of tbl_JournalFreeText)(AddressOf Me.attach_tbl_JournalFreeTexts, AddressOf Me.detach_tbl_JournalFreeTexts)
        Me._tbl_JournalStructureDepartments = New EntitySet(Of tbl_JournalStructureDepartment)(AddressOf Me.attach_tbl_JournalStructureDepartments, AddressOf Me.detach_tbl_JournalStructureDepartments)
        Me._tbl_LabDepartments = New EntitySet(Of tbl_LabDepartment)(AddressOf Me.attach_tbl_LabDepartments, AddressOf Me.detach_tbl_LabDepartments)
        Me._tbl_RosterEmployeeDepartments = New EntitySet(Of tbl_RosterEmployeeDepartment)(AddressOf Me.attach_tbl_RosterEmployeeDepartments, AddressOf Me.detach_tbl_RosterEmployeeDepartments)
        Me._tbl_RosterEmployees = New EntitySet(Of tbl_RosterEmployee)(AddressOf Me.attach_tbl_RosterEmployees, AddressOf Me.detach_tbl_RosterEmployees)
        Me._tbl_RosterFunctions = New EntitySet(Of tbl_RosterFunction)(AddressOf Me.attach_tbl_RosterFunctions, AddressOf Me.detach_tbl_RosterFunctions)
        Me._tbl_RTFDocumentMetaDatas = New EntitySet(Of tbl_RTFDocumentMetaData)(AddressOf Me.attach_tbl_RTFDocumentMetaDatas, AddressOf Me.detach_tbl_RTFDocumentMetaDatas)
        Me._tbl_RTFTemplateDepartments = New EntitySet(Of tbl_RTFTemplateDepartment)(AddressOf Me.attach_tbl_RTFTemplateDepartments, AddressOf Me.detach_tbl_RTFTemplateDepartments)
        Me._tbl_Sales = New EntitySet(Of tbl_Sale)(AddressOf Me.attach_tbl_Sales, AddressOf Me.detach_tbl_Sales)
        Me._tbl_TimeReservations = New EntitySet(Of tbl_TimeReservation)(AddressOf Me.attach_tbl_TimeReservations, AddressOf Me.detach_tbl_TimeReservations)
        Me._tbl_UserAccountClients = New EntitySet(Of tbl_UserAccountClient)(AddressOf Me.attach_tbl_UserAccountClients, AddressOf Me.detach_tbl_UserAccountClients)
        Me._tbl_UserApplicationStates = New EntitySet(Of tbl_UserApplicationState)(AddressOf Me.attach_tbl_UserApplicationStates, AddressOf Me.detach_tbl_UserApplicationStates)
        Me._tbl_WorkTimes = New EntitySet(Of tbl_WorkTime)(AddressOf Me.attach_tbl_WorkTimes, AddressOf Me.detach_tbl_WorkTimes)
        Me._tbl_WorkTimeExceptions = New EntitySet(Of tbl_WorkTimeException)(AddressOf Me.attach_tbl_WorkTimeExceptions, AddressOf Me.detach_tbl_WorkTimeExceptions)
        Me._tbl_Visits = New EntitySet(Of tbl_Visit)(AddressOf Me.attach_tbl_Visits, AddressOf Me.detach_tbl_Visits)
        Me._tbl_LabOrderWs = New EntitySet(Of tbl_LabOrderW)(AddressOf Me.attach_tbl_LabOrderWs, AddressOf Me.detach_tbl_LabOrderWs)
        Me._tbl_LabConfigurationWs = New EntitySet(Of tbl_LabConfigurationW)(AddressOf Me.attach_tbl_LabConfigurationWs, AddressOf Me.detach_tbl_LabConfigurationWs)
        Me._tbl_SettingUserControls = New EntitySet(Of tbl_SettingUserControl)(AddressOf Me.attach_tbl_SettingUserControls, AddressOf Me.detach_tbl_SettingUserControls)
        Me._tbl_InventoryUnitLocalPermissions = New EntitySet(Of tbl_InventoryUnitLocalPermission)(AddressOf Me.attach_tbl_InventoryUnitLocalPermissions, AddressOf Me.detach_tbl_InventoryUnitLocalPermissions)
        Me._tbl_Medicines = New EntitySet(Of tbl_Medicine)(AddressOf Me.attach_tbl_Medicines, AddressOf Me.detach_tbl_Medicines)
        Me._tbl_PriceJournals = New EntitySet(Of tbl_PriceJournal)(AddressOf Me.attach_tbl_PriceJournals, AddressOf Me.detach_tbl_PriceJournals)
        Me._tbl_Bills = New EntitySet(Of tbl_Bill)(AddressOf Me.attach_tbl_Bills, AddressOf Me.detach_tbl_Bills)
        Me._tbl_Journals = New EntitySet(Of tbl_Journal)(AddressOf Me.attach_tbl_Journals, AddressOf Me.detach_tbl_Journals)
        Me._tbl_Reminders = New EntitySet(Of tbl_Reminder)(AddressOf Me.attach_tbl_Reminders, AddressOf Me.detach_tbl_Reminders)
        Me._tbl_DepartmentDeviations = New EntitySet(Of tbl_DepartmentDeviation)(AddressOf Me.attach_tbl_DepartmentDeviations, AddressOf Me.detach_tbl_DepartmentDeviations)
        ' CType(Nothing, ...) gives the default EntityRef value, whose HasLoadedOrAssignedValue is
        ' False until a parent is assigned or loaded; the key setters rely on that flag for their
        ' guard.
        Me._tbl_ReportLayout = CType(Nothing, EntityRef(Of tbl_ReportLayout))
        Me._tbl_ReportLayout1 = CType(Nothing, EntityRef(Of tbl_ReportLayout))
        Me._tbl_ZipCode = CType(Nothing, EntityRef(Of tbl_ZipCode))
        Me._tbl_Clinic = CType(Nothing, EntityRef(Of tbl_Clinic))
    End Sub

    ''' <summary>
    ''' IsDbGenerated identity: the database assigns the value on insert, and AutoSync.OnInsert
    ''' copies it back into _col_ID afterwards.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Events fire only on an actual change, so assigning the current value does nothing.
            If Not (Me._col_ID = value) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-nullable key; 0 is what the tbl_Clinic setter writes when the clinic is cleared.
    ''' </summary>
    <Column(Storage:="_col_ClinicID", DbType:="Int NOT NULL")>
    Public Property col_ClinicID() As Integer
        Get
            Return Me._col_ClinicID
        End Get
        Set(ByVal value As Integer)
            If Not (Me._col_ClinicID = value) Then
                ' Once the tbl_Clinic reference holds a loaded or assigned entity, this key cannot
                ' be changed directly. Switching clinic has to go through the tbl_Clinic setter,
                ' which updates the key itself.
                If Me._tbl_Clinic.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ClinicID = value
                Me.SendPropertyChanged("col_ClinicID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Key behind tbl_ReportLayout1, guarded the same way as col_ClinicID.
    ''' </summary>
    <Column(Storage:="_col_ReportLayoutBottomID", DbType:="Int")>
    Public Property col_ReportLayoutBottomID() As Nullable(Of Integer)
        Get
            Return Me._col_ReportLayoutBottomID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal and Nothing versus a number as
            ' different, so both clearing and setting the key count as changes.
            If Not Me._col_ReportLayoutBottomID.Equals(value) Then
                ' The guard checks _tbl_ReportLayout1, the reference bound to this bottom key.
                If Me._tbl_ReportLayout1.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ReportLayoutBottomID = value
                Me.SendPropertyChanged("col_ReportLayoutBottomID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Key behind tbl_ReportLayout; the guard below checks that reference.
    ''' </summary>
    <Column(Storage:="_col_ReportLayoutHeadingID", DbType:="Int")>
    Public Property col_ReportLayoutHeadingID() As Nullable(Of Integer)
        Get
            Return Me._col_ReportLayoutHeadingID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Not Me._col_ReportLayoutHeadingID.Equals(value) Then
                ' The key cannot be changed directly once the heading layout reference has a
                ' value; set tbl_ReportLayout instead.
                If Me._tbl_ReportLayout.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ReportLayoutHeadingID = value
                Me.SendPropertyChanged("col_ReportLayoutHeadingID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Plain nullable column with no association in this class, so there is no foreign key guard.
    ''' </summary>
    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Not Me._col_UserID.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' NVarChar(200). The address helpers treat Nothing and empty alike through
    ''' String.IsNullOrEmpty.
    ''' </summary>
    <Column(Storage:="_col_Address", DbType:="NVarChar(200)")>
    Public Property col_Address() As String
        Get
            Return Me._col_Address
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals compares ordinally and accepts Nothing on either side, so
            ' going from Nothing to an empty string counts as a change.
            If Not String.Equals(Me._col_Address, value) Then
                Me.SendPropertyChanging()
                Me._col_Address = value
                Me.SendPropertyChanged("col_Address")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ExternalNameInReceipt", DbType:="NVarChar(250)")>
    Public Property col_ExternalNameInReceipt() As String
        Get
            Return Me._col_ExternalNameInReceipt
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._col_ExternalNameInReceipt, value) Then
                Me.SendPropertyChanging()
                Me._col_ExternalNameInReceipt = value
                Me.SendPropertyChanged("col_ExternalNameInReceipt")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Name column, NOT NULL with CanBeNull False, and the text ToString returns.
    ''' </summary>
    <Column(Storage:="_col_Department", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_Department() As String
        Get
            Return Me._col_Department
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._col_Department, value) Then
                Me.SendPropertyChanging()
                Me._col_Department = value
                Me.SendPropertyChanged("col_Department")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored as Int rather than bit. The helpers test it with &lt;&gt; 0, so 1, -1 or any other
    ''' nonzero value all mean "use the clinic".
    ''' </summary>
    <Column(Storage:="_col_IsUsingAddressFromClinic", DbType:="Int NOT NULL")>
    Public Property col_IsUsingAddressFromClinic() As Integer
        Get
            Return Me._col_IsUsingAddressFromClinic
        End Get
        Set(ByVal value As Integer)
            If Not (Me._col_IsUsingAddressFromClinic = value) Then
                Me.SendPropertyChanging()
                Me._col_IsUsingAddressFromClinic = value
                Me.SendPropertyChanged("col_IsUsingAddressFromClinic")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsUsingIndependentJournalNumber", DbType:="Int NOT NULL")>
    Public Property col_IsUsingIndependentJournalNumber() As Integer
        Get
            Return Me._col_IsUsingIndependentJournalNumber
        End Get
        Set(ByVal value As Integer)
            If Not (Me._col_IsUsingIndependentJournalNumber = value) Then
                Me.SendPropertyChanging()
                Me._col_IsUsingIndependentJournalNumber = value
                Me.SendPropertyChanged("col_IsUsingIndependentJournalNumber")
            End If
        End Set
    End Property

    <Column(Storage:="_col_OpeningTime", DbType:="NVarChar(500)")>
    Public Property col_OpeningTime() As String
        Get
            Return Me._col_OpeningTime
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._col_OpeningTime, value) Then
                Me.SendPropertyChanging()
                Me._col_OpeningTime = value
                Me.SendPropertyChanged("col_OpeningTime")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column type limits the value to 10 characters; the setter does no length check, so the
    ''' limit is applied by the database on submit.
    ''' </summary>
    <Column(Storage:="_col_Prefix", DbType:="NVarChar(10)")>
    Public Property col_Prefix() As String
        Get
            Return Me._col_Prefix
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._col_Prefix, value) Then
                Me.SendPropertyChanging()
                Me._col_Prefix = value
                Me.SendPropertyChanged("col_Prefix")
            End If
        End Set
    End Property

    ''' <summary>
    ''' NVarChar(100), half the length of col_Address; the helpers choose between the two per level.
    ''' </summary>
    <Column(Storage:="_col_VisitAddress", DbType:="NVarChar(100)")>
    Public Property col_VisitAddress() As String
        Get
            Return Me._col_VisitAddress
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._col_VisitAddress, value) Then
                Me.SendPropertyChanging()
                Me._col_VisitAddress = value
                Me.SendPropertyChanged("col_VisitAddress")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Key behind tbl_ZipCode; the guard below blocks direct changes once that reference has a
    ''' value.
    ''' </summary>
    <Column(Storage:="_col_ZipCodeId", DbType:="Int")>
    Public Property col_ZipCodeId() As Nullable(Of Integer)
        Get
            Return Me._col_ZipCodeId
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Not Me._col_ZipCodeId.Equals(value) Then
                ' Change the zip code through the tbl_ZipCode setter instead, which also writes
                ' this key.
                If Me._tbl_ZipCode.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ZipCodeId = value
                Me.SendPropertyChanged("col_ZipCodeId")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsUsingIndependentSaleNumber", DbType:="Int NOT NULL")>
    Public Property col_IsUsingIndependentSaleNumber() As Integer
        Get
            Return Me._col_IsUsingIndependentSaleNumber
        End Get
        Set(ByVal value As Integer)
            If Not (Me._col_IsUsingIndependentSaleNumber = value) Then
                Me.SendPropertyChanging()
                Me._col_IsUsingIndependentSaleNumber = value
                Me.SendPropertyChanged("col_IsUsingIndependentSaleNumber")
            End If
        End Set
    End Property

    <Column(Storage:="_col_SalePrefix", DbType:="NVarChar(50)")>
    Public Property col_SalePrefix() As String
        Get
            Return Me._col_SalePrefix
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._col_SalePrefix, value) Then
                Me.SendPropertyChanging()
                Me._col_SalePrefix = value
                Me.SendPropertyChanged("col_SalePrefix")
            End If
        End Set
    End Property

    ''' <summary>
    ''' One-to-many link to rows whose col_DepartmentID equals this col_ID. The setter uses Assign,
    ''' which replaces the contents of the existing EntitySet rather than the field itself, so the
    ''' callbacks wired in New stay in force; the other collection setters below follow the same
    ''' rule.
    ''' </summary>
    <Association(Name:="tbl_Department_tbl_CollectionJournal", Storage:="_tbl_CollectionJournals", ThisKey:="col_ID", OtherKey:="col_DepartmentID")>
    Public Property tbl_CollectionJournals() As EntitySet(Of tbl_CollectionJournal)
        Get
            Return Me._tbl_CollectionJournals
        End Get
        Set(ByVal value As EntitySet(Of tbl_CollectionJournal))
            Me._tbl_CollectionJournals.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Contact rows read by FaxNumber, Email and Phone; each row's tbl_ContactType enum id marks
    ''' its kind.
    ''' </summary>
    <Association(Name:="tbl_Department_tbl_ContactDepartment", Storage:="_tbl_ContactDepartments", ThisKey:="col_ID", OtherKey:="col_DepartmentID")>
    Public Property tbl_ContactDepartments() As EntitySet(Of tbl_ContactDepartment)
        Get
            Return Me._tbl_ContactDepartments
        End Get
        Set(ByVal value As EntitySet(Of tbl_ContactDepartment))
            Me._tbl_ContactDepartments.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_DepartmentComputerName", Storage:="_tbl_DepartmentComputerNames", ThisKey:="col_ID", OtherKey:="col_DepartmentID")>
    Public Property tbl_DepartmentComputerNames() As EntitySet(Of tbl_DepartmentComputerName)
        Get
            Return Me._tbl_DepartmentComputerNames
        End Get
        Set(ByVal value As EntitySet(Of tbl_DepartmentComputerName))
            Me._tbl_DepartmentComputerNames.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_JournalFreeText", Storage:="_tbl_JournalFreeTexts", ThisKey:="col_ID", OtherKey:="col_DepartmentID")>
    Public Property tbl_JournalFreeTexts() As EntitySet(Of tbl_JournalFreeText)
        Get
            Return Me._tbl_JournalFreeTexts
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalFreeText))
            Me._tbl_JournalFreeTexts.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' The child key here is col_DepartmentId, with a lowercase "d", matching that table's column
    ''' name.
    ''' </summary>
    <Association(Name:="tbl_Department_tbl_JournalStructureDepartment", Storage:="_tbl_JournalStructureDepartments", ThisKey:="col_ID", OtherKey:="col_DepartmentId")>
    Public Property tbl_JournalStructureDepartments() As EntitySet(Of tbl_JournalStructureDepartment)
        Get
            Return Me._tbl_JournalStructureDepartments
        End Get
        Set(ByVal value As EntitySet(Of tbl_JournalStructureDepartment))
            Me._tbl_JournalStructureDepartments.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_LabDepartment", Storage:="_tbl_LabDepartments", ThisKey:="col_ID", OtherKey:="col_DepartmentID")>
    Public Property tbl_LabDepartments() As EntitySet(Of tbl_LabDepartment)
        Get
            Return Me._tbl_LabDepartments
        End Get
        Set(ByVal value As EntitySet(Of tbl_LabDepartment))
            Me._tbl_LabDepartments.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_RosterEmployeeDepartment", Storage:="_tbl_RosterEmployeeDepartments", ThisKey:="col_ID", OtherKey:="col_DepartmentID")>
    Public Property tbl_RosterEmployeeDepartments() As EntitySet(Of tbl_RosterEmployeeDepartment)
        Get
            Return Me._tbl_RosterEmployeeDepartments
        End Get
        Set(ByVal value As EntitySet(Of tbl_RosterEmployeeDepartment))
            Me._tbl_RosterEmployeeDepartments.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_RosterEmployee", Storage:="_tbl_RosterEmployees", ThisKey:="col_ID", OtherKey:="col_DepartmentID")>
    Public Property tbl_RosterEmployees() As EntitySet(Of tbl_RosterEmployee)
        Get
            Return Me._tbl_RosterEmployees
        End Get
        Set(ByVal value As EntitySet(Of tbl_RosterEmployee))
            Me._tbl_RosterEmployees.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_RosterFunction", Storage:="_tbl_RosterFunctions", ThisKey:="col_ID", OtherKey:="col_DepartmentID")>
    Public Property tbl_RosterFunctions() As EntitySet(Of tbl_RosterFunction)
        Get
            Return Me._tbl_RosterFunctions
        End Get
        Set(ByVal value As EntitySet(Of tbl_RosterFunction))
            Me._tbl_RosterFunctions.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Also joined on col_DepartmentId rather than col_DepartmentID.
    ''' </summary>
    <Association(Name:="tbl_Department_tbl_RTFDocumentMetaData", Storage:="_tbl_RTFDocumentMetaDatas", ThisKey:="col_ID", OtherKey:="col_DepartmentId")>
    Public Property tbl_RTFDocumentMetaDatas() As EntitySet(Of tbl_RTFDocumentMetaData)
        Get
            Return Me._tbl_RTFDocumentMetaDatas
        End Get
        Set(ByVal value As EntitySet(Of tbl_RTFDocumentMetaData))
            Me._tbl_RTFDocumentMetaDatas.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_RTFTemplateDepartment", Storage:="_tbl_RTFTemplateDepartments", ThisKey:="col_ID", OtherKey:="col_DepartmentID")>
    Public Property tbl_RTFTemplateDepartments() As EntitySet(Of tbl_RTFTemplateDepartment)
        Get
            Return Me._tbl_RTFTemplateDepartments
        End Get
        Set(ByVal value As EntitySet(Of tbl_RTFTemplateDepartment))
            Me._tbl_RTFTemplateDepartments.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_Sale", Storage:="_tbl_Sales", ThisKey:="col_ID", OtherKey:="col_DepartmentID")>
    Public Property tbl_Sales() As EntitySet(Of tbl_Sale)
        Get
            Return Me._tbl_Sales
        End Get
        Set(ByVal value As EntitySet(Of tbl_Sale))
            Me._tbl_Sales.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_TimeReservation", Storage:="_tbl_TimeReservations", ThisKey:="col_ID", OtherKey:="col_DepartmentID")>
    Public Property tbl_TimeReservations() As EntitySet(Of tbl_TimeReservation)
        Get
            Return Me._tbl_TimeReservations
        End Get
        Set(ByVal value As EntitySet(Of tbl_TimeReservation))
            Me._tbl_TimeReservations.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_UserAccountClient", Storage:="_tbl_UserAccountClients", ThisKey:="col_ID", OtherKey:="col_DepartmentID")>
    Public Property tbl_UserAccountClients() As EntitySet(Of tbl_UserAccountClient)
        Get
            Return Me._tbl_UserAccountClients
        End Get
        Set(ByVal value As EntitySet(Of tbl_UserAccountClient))
            Me._tbl_UserAccountClients.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Joined on the child's col_StateUserDepartmentID column rather than a col_DepartmentID
    ''' column.
    ''' </summary>
    <Association(Name:="tbl_Department_tbl_UserApplicationState", Storage:="_tbl_UserApplicationStates", ThisKey:="col_ID", OtherKey:="col_StateUserDepartmentID")>
    Public Property tbl_UserApplicationStates() As EntitySet(Of tbl_UserApplicationState)
        Get
            Return Me._tbl_UserApplicationStates
        End Get
        Set(ByVal value As EntitySet(Of tbl_UserApplicationState))
            Me._tbl_UserApplicationStates.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_WorkTime", Storage:="_tbl_WorkTimes", ThisKey:="col_ID", OtherKey:="col_DepartmentID")>
    Public Property tbl_WorkTimes() As EntitySet(Of tbl_WorkTime)
        Get
            Return Me._tbl_WorkTimes
        End Get
        Set(ByVal value As EntitySet(Of tbl_WorkTime))
            Me._tbl_WorkTimes.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_WorkTimeException", Storage:="_tbl_WorkTimeExceptions", ThisKey:="col_ID", OtherKey:="col_DepartmentID")>
    Public Property tbl_WorkTimeExceptions() As EntitySet(Of tbl_WorkTimeException)
        Get
            Return Me._tbl_WorkTimeExceptions
        End Get
        Set(ByVal value As EntitySet(Of tbl_WorkTimeException))
            Me._tbl_WorkTimeExceptions.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_Visit", Storage:="_tbl_Visits", ThisKey:="col_ID", OtherKey:="col_DepartmentID")>
    Public Property tbl_Visits() As EntitySet(Of tbl_Visit)
        Get
            Return Me._tbl_Visits
        End Get
        Set(ByVal value As EntitySet(Of tbl_Visit))
            Me._tbl_Visits.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_LabOrderW", Storage:="_tbl_LabOrderWs", ThisKey:="col_ID", OtherKey:="col_DepartmentID")>
    Public Property tbl_LabOrderWs() As EntitySet(Of tbl_LabOrderW)
        Get
            Return Me._tbl_LabOrderWs
        End Get
        Set(ByVal value As EntitySet(Of tbl_LabOrderW))
            Me._tbl_LabOrderWs.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_LabConfigurationW", Storage:="_tbl_LabConfigurationWs", ThisKey:="col_ID", OtherKey:="col_DepartmentID")>
    Public Property tbl_LabConfigurationWs() As EntitySet(Of tbl_LabConfigurationW)
        Get
            Return Me._tbl_LabConfigurationWs
        End Get
        Set(ByVal value As EntitySet(Of tbl_LabConfigurationW))
            Me._tbl_LabConfigurationWs.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_SettingUserControl", Storage:="_tbl_SettingUserControls", ThisKey:="col_ID", OtherKey:="col_DepartmentID")>
    Public Property tbl_SettingUserControls() As EntitySet(Of tbl_SettingUserControl)
        Get
            Return Me._tbl_SettingUserControls
        End Get
        Set(ByVal value As EntitySet(Of tbl_SettingUserControl))
            Me._tbl_SettingUserControls.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_InventoryUnitLocalPermission", Storage:="_tbl_InventoryUnitLocalPermissions", ThisKey:="col_ID", OtherKey:="col_DepartmentID")>
    Public Property tbl_InventoryUnitLocalPermissions() As EntitySet(Of tbl_InventoryUnitLocalPermission)
        Get
            Return Me._tbl_InventoryUnitLocalPermissions
        End Get
        Set(ByVal value As EntitySet(Of tbl_InventoryUnitLocalPermission))
            Me._tbl_InventoryUnitLocalPermissions.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_Medicine", Storage:="_tbl_Medicines", ThisKey:="col_ID", OtherKey:="col_DepartmentID")>
    Public Property tbl_Medicines() As EntitySet(Of tbl_Medicine)
        Get
            Return Me._tbl_Medicines
        End Get
        Set(ByVal value As EntitySet(Of tbl_Medicine))
            Me._tbl_Medicines.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_PriceJournal", Storage:="_tbl_PriceJournals", ThisKey:="col_ID", OtherKey:="col_DepartmentID")>
    Public Property tbl_PriceJournals() As EntitySet(Of tbl_PriceJournal)
        Get
            Return Me._tbl_PriceJournals
        End Get
        Set(ByVal value As EntitySet(Of tbl_PriceJournal))
            Me._tbl_PriceJournals.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Bills are joined on col_ReceiptWrittenFromDepartmentID, not on a col_DepartmentID column.
    ''' </summary>
    <Association(Name:="tbl_Department_tbl_Bill", Storage:="_tbl_Bills", ThisKey:="col_ID", OtherKey:="col_ReceiptWrittenFromDepartmentID")>
    Public Property tbl_Bills() As EntitySet(Of tbl_Bill)
        Get
            Return Me._tbl_Bills
        End Get
        Set(ByVal value As EntitySet(Of tbl_Bill))
            Me._tbl_Bills.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_Journal", Storage:="_tbl_Journals", ThisKey:="col_ID", OtherKey:="col_DepartmentID")>
    Public Property tbl_Journals() As EntitySet(Of tbl_Journal)
        Get
            Return Me._tbl_Journals
        End Get
        Set(ByVal value As EntitySet(Of tbl_Journal))
            Me._tbl_Journals.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_Reminder", Storage:="_tbl_Reminders", ThisKey:="col_ID", OtherKey:="col_DepartmentID")>
    Public Property tbl_Reminders() As EntitySet(Of tbl_Reminder)
        Get
            Return Me._tbl_Reminders
        End Get
        Set(ByVal value As EntitySet(Of tbl_Reminder))
            Me._tbl_Reminders.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_DepartmentDeviation", Storage:="_tbl_DepartmentDeviations", ThisKey:="col_ID", OtherKey:="col_DepartmentID")>
    Public Property tbl_DepartmentDeviations() As EntitySet(Of tbl_DepartmentDeviation)
        Get
            Return Me._tbl_DepartmentDeviations
        End Get
        Set(ByVal value As EntitySet(Of tbl_DepartmentDeviation))
            Me._tbl_DepartmentDeviations.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' On a real change, the parent setter removes this department from the old parent's back
    ''' collection, sets the new entity, adds this department to the new parent's tbl_Departments
    ''' and writes the key field. The second condition also lets a first assignment of Nothing run,
    ''' which marks the reference as assigned.
    ''' </summary>
    <Association(Name:="tbl_ReportLayout_tbl_Department", Storage:="_tbl_ReportLayout", ThisKey:="col_ReportLayoutHeadingID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_ReportLayout() As tbl_ReportLayout
        Get
            Return Me._tbl_ReportLayout.Entity
        End Get
        Set(ByVal value As tbl_ReportLayout)
            Dim previousValue As tbl_ReportLayout = Me._tbl_ReportLayout.Entity
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_ReportLayout.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    ' Entity is cleared before Remove. If the parent's detach callback sets this
                    ' reference to Nothing, as this class's own detach callbacks do for their
                    ' children, that nested call then sees no change and returns.
                    Me._tbl_ReportLayout.Entity = Nothing
                    previousValue.tbl_Departments.Remove(Me)
                End If
                Me._tbl_ReportLayout.Entity = value
                If value IsNot Nothing Then
                    ' Entity already equals value before Add. A nested set from the parent's
                    ' attach callback therefore finds no change and does not loop.
                    value.tbl_Departments.Add(Me)
                    ' The key is written to the backing field, not through
                    ' col_ReportLayoutHeadingID, whose guard would throw now that the reference
                    ' has a value.
                    Me._col_ReportLayoutHeadingID = New Nullable(Of Integer)(value.col_ID)
                Else
                    ' Clearing the parent leaves the heading key as an empty Nullable.
                    Me._col_ReportLayoutHeadingID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_ReportLayout")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same setter pattern, bound to the bottom key and to the parent's tbl_Departments1
    ''' collection, so one layout row can be linked to departments through either key.
    ''' </summary>
    <Association(Name:="tbl_ReportLayout_tbl_Department1", Storage:="_tbl_ReportLayout1", ThisKey:="col_ReportLayoutBottomID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_ReportLayout1() As tbl_ReportLayout
        Get
            Return Me._tbl_ReportLayout1.Entity
        End Get
        Set(ByVal value As tbl_ReportLayout)
            Dim previousValue As tbl_ReportLayout = Me._tbl_ReportLayout1.Entity
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_ReportLayout1.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    Me._tbl_ReportLayout1.Entity = Nothing
                    ' Removes this department from the old layout's second back collection, not
                    ' from tbl_Departments.
                    previousValue.tbl_Departments1.Remove(Me)
                End If
                Me._tbl_ReportLayout1.Entity = value
                If value IsNot Nothing Then
                    value.tbl_Departments1.Add(Me)
                    ' Bottom key written directly to bypass the guard in col_ReportLayoutBottomID.
                    Me._col_ReportLayoutBottomID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_ReportLayoutBottomID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_ReportLayout1")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Zip code reference used by every address builder. Assigning here updates col_ZipCodeId and
    ''' the zip code row's tbl_Departments collection together.
    ''' </summary>
    <Association(Name:="tbl_ZipCode_tbl_Department", Storage:="_tbl_ZipCode", ThisKey:="col_ZipCodeId", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_ZipCode() As tbl_ZipCode
        Get
            Return Me._tbl_ZipCode.Entity
        End Get
        Set(ByVal value As tbl_ZipCode)
            Dim previousValue As tbl_ZipCode = Me._tbl_ZipCode.Entity
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_ZipCode.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    Me._tbl_ZipCode.Entity = Nothing
                    previousValue.tbl_Departments.Remove(Me)
                End If
                Me._tbl_ZipCode.Entity = value
                If value IsNot Nothing Then
                    value.tbl_Departments.Add(Me)
                    ' Writes the key directly; going through col_ZipCodeId would throw because the
                    ' reference now has a value.
                    Me._col_ZipCodeId = New Nullable(Of Integer)(value.col_ID)
                Else
                    ' Clearing the zip code leaves col_ZipCodeId as Nothing, so the helpers return
                    ' no city for this department.
                    Me._col_ZipCodeId = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_ZipCode")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Clinic reference read by all clinic-level helpers. Assigning here is the supported way to
    ''' move a department to another clinic once the reference has been loaded.
    ''' </summary>
    <Association(Name:="tbl_Clinic_tbl_Department", Storage:="_tbl_Clinic", ThisKey:="col_ClinicID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Clinic() As tbl_Clinic
        Get
            Return Me._tbl_Clinic.Entity
        End Get
        Set(ByVal value As tbl_Clinic)
            Dim previousValue As tbl_Clinic = Me._tbl_Clinic.Entity
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_Clinic.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    Me._tbl_Clinic.Entity = Nothing
                    previousValue.tbl_Departments.Remove(Me)
                End If
                Me._tbl_Clinic.Entity = value
                If value IsNot Nothing Then
                    value.tbl_Departments.Add(Me)
                    ' Keeps col_ClinicID equal to the new clinic's id; a clinic that is not yet
                    ' inserted still has id 0 at this point.
                    Me._col_ClinicID = value.col_ID
                Else
                    ' The key is a non-nullable Integer, so clearing the clinic stores 0 rather
                    ' than Nothing.
                    Me._col_ClinicID = 0
                End If
                Me.SendPropertyChanged("tbl_Clinic")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Called before each write so that a listener sees the entity in its old state. It passes the
    ''' shared nameless args, not the property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' VB exposes the event's delegate as PropertyChangingEvent; nothing is raised while it is
        ' Nothing.
        If Me.PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Creates new args with the property name on each call. Parent setters pass the reference
    ''' name, e.g. "tbl_Clinic", not the key column name, even though they change the key too.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If Me.PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Attach callback run when a collection journal is added to tbl_CollectionJournals. It raises
    ''' PropertyChanging on this department and then points the child's tbl_Department here, so both
    ''' sides agree.
    ''' </summary>
    Private Sub attach_tbl_CollectionJournals(ByVal entity As tbl_CollectionJournal)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    ''' <summary>
    ''' Detach callback run on removal from the set. It clears the child's tbl_Department; the child
    ''' row is not deleted by this step.
    ''' </summary>
    Private Sub detach_tbl_CollectionJournals(ByVal entity As tbl_CollectionJournal)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

    ''' <summary>
    ''' Adding a contact through tbl_ContactDepartments makes it belong to this department, so it
    ''' becomes visible to FaxNumber, Email and Phone.
    ''' </summary>
    Private Sub attach_tbl_ContactDepartments(ByVal entity As tbl_ContactDepartment)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    ''' <summary>
    ''' Removing a contact from the set clears its department reference, so the lookups above no
    ''' longer find it here.
    ''' </summary>
    Private Sub detach_tbl_ContactDepartments(ByVal entity As tbl_ContactDepartment)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

    Private Sub attach_tbl_DepartmentComputerNames(ByVal entity As tbl_DepartmentComputerName)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    Private Sub detach_tbl_DepartmentComputerNames(ByVal entity As tbl_DepartmentComputerName)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

    Private Sub attach_tbl_JournalFreeTexts(ByVal entity As tbl_JournalFreeText)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    Private Sub detach_tbl_JournalFreeTexts(ByVal entity As tbl_JournalFreeText)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

    Private Sub attach_tbl_JournalStructureDepartments(ByVal entity As tbl_JournalStructureDepartment)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    Private Sub detach_tbl_JournalStructureDepartments(ByVal entity As tbl_JournalStructureDepartment)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

    Private Sub attach_tbl_LabDepartments(ByVal entity As tbl_LabDepartment)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    Private Sub detach_tbl_LabDepartments(ByVal entity As tbl_LabDepartment)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

    Private Sub attach_tbl_RosterEmployeeDepartments(ByVal entity As tbl_RosterEmployeeDepartment)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    Private Sub detach_tbl_RosterEmployeeDepartments(ByVal entity As tbl_RosterEmployeeDepartment)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

    Private Sub attach_tbl_RosterEmployees(ByVal entity As tbl_RosterEmployee)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    Private Sub detach_tbl_RosterEmployees(ByVal entity As tbl_RosterEmployee)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

    Private Sub attach_tbl_RosterFunctions(ByVal entity As tbl_RosterFunction)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    Private Sub detach_tbl_RosterFunctions(ByVal entity As tbl_RosterFunction)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

    Private Sub attach_tbl_RTFDocumentMetaDatas(ByVal entity As tbl_RTFDocumentMetaData)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    Private Sub detach_tbl_RTFDocumentMetaDatas(ByVal entity As tbl_RTFDocumentMetaData)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

    Private Sub attach_tbl_RTFTemplateDepartments(ByVal entity As tbl_RTFTemplateDepartment)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    Private Sub detach_tbl_RTFTemplateDepartments(ByVal entity As tbl_RTFTemplateDepartment)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

    ''' <summary>
    ''' Same attach pattern for sales: adding to tbl_Sales assigns the sale's tbl_Department to this
    ''' department.
    ''' </summary>
    Private Sub attach_tbl_Sales(ByVal entity As tbl_Sale)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    Private Sub detach_tbl_Sales(ByVal entity As tbl_Sale)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

    Private Sub attach_tbl_TimeReservations(ByVal entity As tbl_TimeReservation)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    Private Sub detach_tbl_TimeReservations(ByVal entity As tbl_TimeReservation)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

    Private Sub attach_tbl_UserAccountClients(ByVal entity As tbl_UserAccountClient)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    Private Sub detach_tbl_UserAccountClients(ByVal entity As tbl_UserAccountClient)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

    ''' <summary>
    ''' The child's reference is still named tbl_Department, even though the association joins on
    ''' col_StateUserDepartmentID.
    ''' </summary>
    Private Sub attach_tbl_UserApplicationStates(ByVal entity As tbl_UserApplicationState)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    Private Sub detach_tbl_UserApplicationStates(ByVal entity As tbl_UserApplicationState)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

    Private Sub attach_tbl_WorkTimes(ByVal entity As tbl_WorkTime)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    Private Sub detach_tbl_WorkTimes(ByVal entity As tbl_WorkTime)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

    Private Sub attach_tbl_WorkTimeExceptions(ByVal entity As tbl_WorkTimeException)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    Private Sub detach_tbl_WorkTimeExceptions(ByVal entity As tbl_WorkTimeException)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

    ''' <summary>
    ''' Adding a visit through tbl_Visits points the visit at this department through its
    ''' tbl_Department property.
    ''' </summary>
    Private Sub attach_tbl_Visits(ByVal entity As tbl_Visit)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    Private Sub detach_tbl_Visits(ByVal entity As tbl_Visit)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

    Private Sub attach_tbl_LabOrderWs(ByVal entity As tbl_LabOrderW)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    Private Sub detach_tbl_LabOrderWs(ByVal entity As tbl_LabOrderW)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

    Private Sub attach_tbl_LabConfigurationWs(ByVal entity As tbl_LabConfigurationW)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    Private Sub detach_tbl_LabConfigurationWs(ByVal entity As tbl_LabConfigurationW)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

    Private Sub attach_tbl_SettingUserControls(ByVal entity As tbl_SettingUserControl)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    Private Sub detach_tbl_SettingUserControls(ByVal entity As tbl_SettingUserControl)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

    Private Sub attach_tbl_InventoryUnitLocalPermissions(ByVal entity As tbl_InventoryUnitLocalPermission)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    Private Sub detach_tbl_InventoryUnitLocalPermissions(ByVal entity As tbl_InventoryUnitLocalPermission)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

    Private Sub attach_tbl_Medicines(ByVal entity As tbl_Medicine)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    Private Sub detach_tbl_Medicines(ByVal entity As tbl_Medicine)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

    Private Sub attach_tbl_PriceJournals(ByVal entity As tbl_PriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    Private Sub detach_tbl_PriceJournals(ByVal entity As tbl_PriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

    ''' <summary>
    ''' Bills attach through their tbl_Department property, which belongs to the
    ''' col_ReceiptWrittenFromDepartmentID association.
    ''' </summary>
    Private Sub attach_tbl_Bills(ByVal entity As tbl_Bill)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    Private Sub detach_tbl_Bills(ByVal entity As tbl_Bill)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

    ''' <summary>
    ''' Same pattern for journals: PropertyChanging on this department first, then the child's
    ''' reference is set.
    ''' </summary>
    Private Sub attach_tbl_Journals(ByVal entity As tbl_Journal)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    Private Sub detach_tbl_Journals(ByVal entity As tbl_Journal)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

    Private Sub attach_tbl_Reminders(ByVal entity As tbl_Reminder)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    Private Sub detach_tbl_Reminders(ByVal entity As tbl_Reminder)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

    Private Sub attach_tbl_DepartmentDeviations(ByVal entity As tbl_DepartmentDeviation)
        Me.SendPropertyChanging()
        entity.tbl_Department = Me
    End Sub

    ''' <summary>
    ''' Last detach callback. Like every other one it raises PropertyChanging before clearing the
    ''' child's reference, so change tracking sees this department as touched.
    ''' </summary>
    Private Sub detach_tbl_DepartmentDeviations(ByVal entity As tbl_DepartmentDeviation)
        Me.SendPropertyChanging()
        entity.tbl_Department = Nothing
    End Sub

End Class
