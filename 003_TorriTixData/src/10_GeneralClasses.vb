' Provides the item classes behind medicine pick lists, price choices and a recent-patient list.
' MedicineItem carries one medicine's data, and it sorts and displays by MedicineName.
' MedicinePriceItem builds its lists from the cached price journals and from collection journals.
' It filters them by which ids the data context's medicine tables already reference. Each list
' method queries the database once inside a Using block, then filters in memory after the context
' is disposed. RecentPatientRecord is a plain record that its constructor fills.
Imports System.Transactions
Imports CommonBll
Imports Torritix.Utility
Imports Common.ValueFormatter
Imports Torritix.Interop
Imports Torritix.Common
Imports Torritix.Common.DevTypes
#Region "Aid Classes"

''' <summary>
''' A medicine row as shown in lists. The sort interfaces and both ToString overloads all key on
''' MedicineName, so sorting and display stay consistent.
''' </summary>
Public Class MedicineItem
    Implements IComparable
    Implements IComparer
    Implements IConvertible

    Public Property Id As Integer
    Public Property MedicinePackageId As Integer
    Public Property MedicineBrandIdentity As String
    Public Property MedicineName As String
    Public Property Substances As String
    Public Property Preparation As String
    Public Property MedicineWithdrawalPeriod As List(Of tbl_MedicineWithdrawalPeriod)
    Public Property Manufacturer As String
    Public Property ProductCode As String
    Public Property PackageSize As String
    Public Property IsMedicine As Boolean
    Public Property MedicineUnitId As Integer
    Public Property UsedOnlyInPrescription As Boolean
    Public Property IsLicensed As Boolean
    Public Property MedicineAdminId As Integer?
    Public Property MedicineUnit As String

    Public Overrides Function ToString() As String
        Return MedicineName
    End Function
#Region "IComparer Implementation"
    ''' <summary>
    ''' Both arguments are cast with DirectCast, so anything other than a MedicineItem throws
    ''' InvalidCastException. String.Compare is culture-sensitive, and a Nothing name sorts before
    ''' any non-null name.
    ''' </summary>
    Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
        Return String.Compare(DirectCast(x, MedicineItem).MedicineName, DirectCast(y, MedicineItem).MedicineName)
    End Function
    ''' <summary>
    ''' Uses the same key as Compare, so List.Sort with or without this comparer gives the same
    ''' order.
    ''' </summary>
    Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
        Return String.Compare(Me.MedicineName, DirectCast(obj, MedicineItem).MedicineName)
    End Function
#End Region

#Region "IConvertible Implementation"

    ''' <summary>
    ''' Every conversion member below returns a fixed value and ignores the provider. Only
    ''' ToString(provider) reflects the item's data.
    ''' </summary>
    Public Function GetTypeCode() As TypeCode Implements IConvertible.GetTypeCode
        Return TypeCode.Empty
    End Function

    Public Function ToBoolean(provider As IFormatProvider) As Boolean Implements IConvertible.ToBoolean
        Return False
    End Function

    Public Function ToByte(provider As IFormatProvider) As Byte Implements IConvertible.ToByte
        Return 0
    End Function

    Public Function ToChar(provider As IFormatProvider) As Char Implements IConvertible.ToChar
        Return CType("", Char)
    End Function

    Public Function ToDateTime(provider As IFormatProvider) As DateTime Implements IConvertible.ToDateTime
        Return DateTime.MinValue
    End Function

    Public Function ToDecimal(provider As IFormatProvider) As Decimal Implements IConvertible.ToDecimal
        Dim dec As Decimal
        dec = 0
        Return dec
    End Function

    Public Function ToDouble(provider As IFormatProvider) As Double Implements IConvertible.ToDouble
        Return 0
    End Function

    Public Function ToInt16(provider As IFormatProvider) As Short Implements IConvertible.ToInt16
        Return 0
    End Function

    Public Function ToInt32(provider As IFormatProvider) As Integer Implements IConvertible.ToInt32
        Return 0
    End Function

    Public Function ToInt64(provider As IFormatProvider) As Long Implements IConvertible.ToInt64
        Return 0
    End Function

    Public Function ToSByte(provider As IFormatProvider) As SByte Implements IConvertible.ToSByte
        Return CType(0, SByte)
    End Function

    Public Function ToSingle(provider As IFormatProvider) As Single Implements IConvertible.ToSingle
        Return 0
    End Function

    ''' <summary>
    ''' Matches the parameterless ToString, so formatting through IConvertible also yields the
    ''' medicine name.
    ''' </summary>
    Public Overloads Function ToString(provider As IFormatProvider) As String Implements IConvertible.ToString
        Return Me.MedicineName
    End Function

    Public Function ToType(conversionType As Type, provider As IFormatProvider) As Object Implements IConvertible.ToType
        Return Nothing
    End Function

    Public Function ToUInt16(provider As IFormatProvider) As UShort Implements IConvertible.ToUInt16
        Return 0
    End Function

    Public Function ToUInt32(provider As IFormatProvider) As UInteger Implements IConvertible.ToUInt32
        Return 0
    End Function

    Public Function ToUInt64(provider As IFormatProvider) As ULong Implements IConvertible.ToUInt64
        Return 0
    End Function

#End Region

End Class

''' <summary>
''' One selectable price. It is backed either by a price journal entry (PriceJournalId set) or by a
''' collection journal (CollectionJournalId set), and the list methods never set both.
''' </summary>
Public Class MedicinePriceItem
    Public Property PriceJournalId As Integer?
    Public Property PriceCode As String
    Public Property CollectionJournalId As Integer?
    Public Property Text As String
    Public Property PackagePriceRelation As PackagePriceRelation
    Public ReadOnly Property PriceWithPriceCode As String
        Get
            ' Joins the code and the text, then trims. For example, PriceCode "A1" and Text "Dose"
            ' give "A1 Dose". With no code, the trim leaves just "Dose".
            Return (PriceCode & " " & Text).Trim()
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return Text
    End Function

    ''' <summary>
    ''' Which id is compared depends on the argument, not on Me. If obj has a PriceJournalId, the
    ''' two price ids are compared and a missing one on Me counts as 0. For example,
    ''' obj.PriceJournalId=5 against Me.PriceJournalId=Nothing compares 5 with 0 and returns False.
    ''' When obj has neither id, the result is False.
    ''' </summary>
    Public Overrides Function Equals(obj As Object) As Boolean
        If TypeOf obj Is MedicinePriceItem Then
            Dim item = DirectCast(obj, MedicinePriceItem)
            If item.PriceJournalId.HasValue Then
                Return item.PriceJournalId.GetValueOrDefault() = Me.PriceJournalId.GetValueOrDefault()
            ElseIf item.CollectionJournalId.HasValue Then
                Return item.CollectionJournalId.GetValueOrDefault() = Me.CollectionJournalId.GetValueOrDefault()
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns the price journal entries for administered medicines that no tbl_MedicineAdmins row
    ''' points to yet, sorted for display.
    ''' </summary>
    Public Shared Function GetPrices() As List(Of MedicinePriceItem)
        Dim journalPrices As IEnumerable(Of tbl_PriceJournal)
        ' The UseDiscretePrices setting decides which account-type column of the cached price
        ' journals must equal AccountKey.AdministeredMedicines.
        If AppConfig.Settings.Enterprise.UseDiscretePrices Then
            journalPrices = DataCache.GetJournalPrices().Where(Function(p) p.AccountTypeEnumMaterials = AccountKey.AdministeredMedicines)
        Else
            journalPrices = DataCache.GetJournalPrices().Where(Function(p) p.AccountTypeEnumMedicines = AccountKey.AdministeredMedicines)
        End If

        Dim usedPriceIds As New List(Of Integer)
        Using dca As New TorriTixDataContext

            ' Loads every referenced price id into memory. The Contains check below then runs
            ' against this list and not against the database.
            usedPriceIds = dca.tbl_MedicineAdmins _
                .Where(Function(f) f.col_PriceJournalID.HasValue) _
                .Select(Function(f) CType(f.col_PriceJournalID, Integer)) _
                .ToList

        End Using
        ' Removes any journal entry whose id is already in use. For example, with journals 3, 4
        ' and 7 and used ids {4}, the result holds 3 and 7. Duplicate used ids change nothing.
        Dim pjournals = journalPrices.Where(Function(p) Not usedPriceIds.Contains(p.col_ID)) _
                            .Select(Function(p) New MedicinePriceItem() With {
                                .PriceJournalId = CType(p.col_ID, Integer?),
                                .PriceCode = p.col_PriceCode,
                                .CollectionJournalId = Nothing,
                                .Text = p.col_PriceText,
                                .PackagePriceRelation = 1
                            }) _
                            .ToList

        ' Sorting on PriceWithPriceCode orders the list by code first, then by text.
        Return pjournals.OrderBy(Function(p) p.PriceWithPriceCode).ToList
    End Function

    ''' <summary>
    ''' The reverse view: prices and collection journals that some tbl_MedicinePackages row
    ''' references. Price entries come first, and the list is not sorted.
    ''' </summary>
    Public Shared Function GetUsedPrices() As List(Of MedicinePriceItem)

        Dim usedPriceIds As New List(Of Integer)
        Dim usedCollectionIds As New List(Of Integer)
        Using dca As New TorriTixDataContext

            usedPriceIds = dca.tbl_MedicinePackages _
                .Where(Function(f) f.col_PriceJournalID.HasValue) _
                .Select(Function(f) CType(f.col_PriceJournalID, Integer)) _
                .ToList

            usedCollectionIds = dca.tbl_MedicinePackages _
                .Where(Function(f) f.col_CollectionJournalID.HasValue) _
                .Select(Function(f) CType(f.col_CollectionJournalID, Integer)) _
                .ToList

        End Using
        ' PriceCode is left unset here, so PriceWithPriceCode for these items is just the trimmed
        ' text.
        Dim pjournals = DataCache.GetJournalPrices().Where(Function(p) usedPriceIds.Contains(p.col_ID)) _
                            .Select(Function(p) New MedicinePriceItem() With {
                                .PriceJournalId = CType(p.col_ID, Integer?),
                                .CollectionJournalId = Nothing,
                                .Text = p.col_PriceText,
                                .PackagePriceRelation = 1
                            }) _
                            .ToList

        ' Collection journals of the MedicinePackages type are read as key/name pairs. Each key
        ' becomes a CollectionJournalId.
        Dim collectionJournals = CollectionJournalService.Instance.GetCollectionJournalNamesByCollectionType(CollectionType.MedicinePackages)
        ' Collection entries get " >>" appended to their text and PackagePriceRelation 2, while
        ' price entries get 1. This keeps the two kinds apart in the combined list.
        pjournals.AddRange(collectionJournals.Where(Function(p) usedCollectionIds.Contains(p.Key)).Select(Function(a) New MedicinePriceItem() With {
                                                                                                              .PriceJournalId = Nothing,
                                                                                                              .CollectionJournalId = CType(a.Key, Integer?),
                                                                                                              .Text = a.Value & " >>",
                                                                                                              .PackagePriceRelation = 2}))


        Return pjournals

    End Function

End Class

''' <summary>
''' A flat row for the recent-patient list, with values set only through the constructor.
''' </summary>
Public Class RecentPatientRecord
    Public Property OwnerName As String
    Public Property AnimalName As String
    Public Property JournalNumber As String
    Public Property RegistrationDate As Date
    Public Property JournalID As Integer
    ''' <summary>
    ''' The parameter order (id, journal number, date, owner, animal) differs from the property
    ''' order, so callers must pass values positionally in this order.
    ''' </summary>
    Public Sub New(pID As Integer, pJournalNo As String, pRegDate As Date, pOwnerName As String, pAnimalName As String)
        OwnerName = pOwnerName
        AnimalName = pAnimalName
        JournalNumber = pJournalNo
        RegistrationDate = pRegDate
        JournalID = pID
    End Sub

End Class

#End Region
