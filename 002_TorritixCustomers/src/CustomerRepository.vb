Imports System.Reflection
Imports Torritix.Common.DevTypes
Imports Torritix.Data

''' <summary>
''' ICustomerRepository over the clinic database: the plain Customer, Animal, ContactCustomer and CustomerContactLog
''' objects take the values of the tbl_ columns of the same name (X from col_X).
''' </summary>
Public Class CustomerRepository
    Implements ICustomerRepository

    ''' <summary>
    ''' This returns Nothing when no customer has the id. All child lists load through the record's
    ''' associations while the context is still open.
    ''' </summary>
    Public Function GetById(pId As Integer) As Customer Implements ICustomerRepository.GetById
        Using db As New TorriTixDataContext
            Dim record = db.tbl_Customers.FirstOrDefault(Function(c) c.col_ID = pId)
            If record Is Nothing Then Return Nothing
            Dim result = Map(Of Customer)(record)
            ' The contacts are listed once and reused both for mapping and for the phone search
            ' below.
            Dim contacts = record.tbl_ContactCustomers.ToList
            ' The Customer class keeps its lists in non-public fields, which are set here by
            ' reflection. If a field name changes, SetField throws.
            SetField(result, "mContacts", contacts.Select(Function(c) Map(Of ContactCustomer)(c)).ToList)
            SetField(result, "mAnimals", record.tbl_Animals.Select(Function(a) Map(Of Animal)(a)).ToList)
            SetField(result, "mContactLog", record.tbl_CustomerContactLogs.Select(Function(l) Map(Of CustomerContactLog)(l)).ToList)
            ' Among contacts with a type and a non-blank value, mobiles are sorted first, and the
            ' first mobile, home or work phone is taken. For example, home then mobile gives the
            ' mobile. With only home and work, the one earlier in the list wins, because OrderBy
            ' is stable.
            Dim phone = contacts.Where(Function(c) c.tbl_ContactType IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(c.col_ContactValue)).
                OrderBy(Function(c) If(c.tbl_ContactType.col_ContactTypeEnumID = ContactTypeCode.PhoneMobile, 0, 1)).
                FirstOrDefault(Function(c) {ContactTypeCode.PhoneMobile, ContactTypeCode.PhoneHome, ContactTypeCode.PhoneWork}.Contains(CType(c.tbl_ContactType.col_ContactTypeEnumID, ContactTypeCode)))
            ' When no phone qualifies, CustomerMobileOrPhone keeps whatever value Map gave it.
            If phone IsNot Nothing Then result.CustomerMobileOrPhone = phone.col_ContactValue
            Return result
        End Using
    End Function

    ''' <summary>
    ''' This looks for an exact match on first name, last name and address among customers that are
    ''' not anonymised. The zip code narrows the match only when one is given. The comparison runs
    ''' in SQL, so it follows the database collation.
    ''' </summary>
    Public Function CheckIfCustomerExists(pFirstName As String, pLastName As String, pAddress As String, pZipCodeId As Integer?) As Boolean Implements ICustomerRepository.CheckIfCustomerExists
        Using db As New TorriTixDataContext
            Dim q = db.tbl_Customers.Where(Function(c) c.col_Anonymized = False AndAlso c.col_FirstName = pFirstName AndAlso c.col_LastName = pLastName AndAlso c.col_Address = pAddress)
            If pZipCodeId.HasValue Then q = q.Where(Function(c) c.col_ZipCodeID = pZipCodeId.Value)
            Return q.Any
        End Using
    End Function

    ''' <summary>
    ''' This returns True when any customer that is not anonymised already has this value under a
    ''' contact type with this code.
    ''' </summary>
    Public Function CheckContactValueForDuplicates(pValue As String, pType As ContactTypeCode) As Boolean Implements ICustomerRepository.CheckContactValueForDuplicates
        Using db As New TorriTixDataContext
            Return db.tbl_ContactCustomers.Any(Function(c) c.col_ContactValue = pValue AndAlso c.tbl_ContactType.col_ContactTypeEnumID = CInt(pType) AndAlso c.tbl_Customer.col_Anonymized = False)
        End Using
    End Function

    ''' <summary>
    ''' This copies each writable property of T from the record's property named col_ plus the
    ''' property name, when the types fit: assignable, or equal apart from Nullable. For example, an
    ''' ID of Integer takes col_ID of Integer?. Properties without a fitting column keep the default
    ''' of T.
    ''' </summary>
    Private Shared Function Map(Of T As New)(pRecord As Object) As T
        Dim result As New T
        For Each p In GetType(T).GetProperties()
            Dim column = pRecord.GetType().GetProperty("col_" & p.Name)
            If p.CanWrite AndAlso column IsNot Nothing AndAlso (p.PropertyType.IsAssignableFrom(column.PropertyType) OrElse
                Nullable.GetUnderlyingType(p.PropertyType) Is column.PropertyType OrElse Nullable.GetUnderlyingType(column.PropertyType) Is p.PropertyType) Then p.SetValue(result, column.GetValue(pRecord, Nothing), Nothing)
        Next
        Return result
    End Function

    Private Shared Sub SetField(pTarget As Object, pName As String, pValue As Object)
        ' The field is looked up as a private instance field. When it is missing, GetField returns
        ' Nothing and this line throws.
        pTarget.GetType().GetField(pName, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(pTarget, pValue)
    End Sub

End Class
