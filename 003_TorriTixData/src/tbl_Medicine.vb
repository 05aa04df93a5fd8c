' Maps one row of the dbo.tbl_Medicine table to an object that LINQ to SQL can load, track and
' save, and adds display and availability helpers on top of the mapped columns. Each mapped
' property writes its underscore field between a PropertyChanging and a PropertyChanged
' notification, and the DataContext's change tracker relies on that pair to learn what changed.
' Child collections are EntitySets whose attach and detach handlers point each child back at this
' medicine. Parent lookups are EntityRefs whose setters keep three things in step: the reference,
' the parent's tbl_Medicines collection and the matching ID column. Before an insert or update is
' submitted, OnValidate fills in a missing user ID, runs Validate and then calls
' ThrowExceptionOnValidationError, while the substance helpers read DataCache by col_ID instead of
' the mapped collections.
Imports Torritix.Common
Imports Torritix.Common.Bll
Imports Torritix.Common.Extensions
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Transactions
Imports Torritix.Security

''' <summary>
''' The TableAttribute binds the class to dbo.tbl_Medicine, and the Column and Association
''' attributes on the properties below tell LINQ to SQL how to read and write each part of the row.
''' GetID overrides a member of EntityBase, and Validate implements ILinqToSqlValidate. Because the
''' two INotify interfaces are implemented, a DataContext can track this type by notification
''' instead of keeping a copy of every loaded row to compare later.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_Medicine")> _
Public Class tbl_Medicine
    Inherits EntityBase
    Implements ILinqToSqlValidate, INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One nameless PropertyChangingEventArgs is shared by every instance and reused for every
    ''' change, so raising PropertyChanging allocates nothing. The cost is that handlers always
    ''' receive an empty PropertyName and cannot tell which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Backing store for Preparation. It has no column mapping, so it starts as an empty string on
    ''' every new or loaded instance, and nothing written to it is saved to or read from the
    ''' database.
    ''' </summary>
    Private m_Preparation As String = String.Empty

    Private m_StrengthUnit As String = String.Empty

    ''' <summary>
    ''' The underscore fields below back the mapped columns through the Storage setting of each
    ''' ColumnAttribute. LINQ to SQL therefore writes them directly when it materializes a row, so
    ''' loading raises no change events and never meets the foreign key guards in the setters.
    ''' Nullable types mirror columns that allow NULL.
    ''' </summary>
    Private _col_ID As Integer

    Private _col_DepartmentID As System.Nullable(Of Integer)

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_Medicine As String

    Private _col_MedicineBrandIdentity As String

    Private _col_MedicineTypeID As System.Nullable(Of Integer)

    Private _col_BillText As String

    Private _col_UsedNormallyOnlyInPrescription As System.Nullable(Of Integer)

    Private _col_UserInstruction As String

    Private _col_MedicinePreparationID As System.Nullable(Of Integer)

    Private _col_UDate As System.Nullable(Of Date)

    Private _col_MedicineWithdrawalPeriodID As System.Nullable(Of Integer)

    Private _col_MedicineProducerID As System.Nullable(Of Integer)

    Private _col_MedicineATCID As System.Nullable(Of Integer)

    Private _col_MedicineVaccineInfoID As System.Nullable(Of Integer)

    Private _col_MedicinePrescriptionCategoryID As System.Nullable(Of Integer)

    Private _col_MedicinePrescriptionDurationID As System.Nullable(Of Integer)

    Private _col_MedicineSPCID As System.Nullable(Of Integer)

    Private _col_Discontinued As System.Nullable(Of Boolean)

    Private _col_DiscontinuedDate As System.Nullable(Of Date)

    Private _col_IsAvailable As System.Nullable(Of Boolean)

    Private _col_IsVetMedicine As System.Nullable(Of Boolean)

    Private _col_Strength As System.Nullable(Of Decimal)

    Private _col_StrengthUnit As String

    ''' <summary>
    ''' This field and _col_IsMedicine are plain Booleans because their columns are Bit NOT NULL, so
    ''' a new instance that never sets them is inserted with False.
    ''' </summary>
    Private _col_IsLicensed As Boolean

    Private _col_DosageUnit As String

    Private _col_RDate As System.Nullable(Of Date)

    Private _col_IsMedicine As Boolean

    Private _col_ShortName As String

    Private _col_Manufacturer As String

    Private _col_DosageUnitID As System.Nullable(Of Integer)

    ''' <summary>
    ''' Child collections, matched on the child's col_MedicineID against this col_ID. Each one is
    ''' created once in the constructor together with this class's attach and detach handlers, and
    ''' the association properties expose that same instance rather than a new one.
    ''' </summary>
    Private _tbl_MedicineDosages As EntitySet(Of tbl_MedicineDosage)

    Private _tbl_MedicineMedicineSubstanceStrengths As EntitySet(Of tbl_MedicineMedicineSubstanceStrength)

    Private _tbl_MedicinePrices As EntitySet(Of tbl_MedicinePrice)

    Private _tbl_MedicineSubstanceRefs As EntitySet(Of tbl_MedicineSubstanceRef)

    Private _tbl_MedicineWithdrawalPeriods As EntitySet(Of tbl_MedicineWithdrawalPeriod)

    Private _tbl_CollectionJournalMedicines As EntitySet(Of tbl_CollectionJournalMedicine)

    Private _tbl_HospitaliseMedicinePlans As EntitySet(Of tbl_HospitaliseMedicinePlan)

    Private _tbl_MedicinePackages As EntitySet(Of tbl_MedicinePackage)

    Private _tbl_HospitaliseMedicinePlanTemplates As EntitySet(Of tbl_HospitaliseMedicinePlanTemplate)

    ''' <summary>
    ''' Single parent references. Each starts empty. Once one has been loaded or assigned, the
    ''' setter of its matching ID column refuses any change, so the ID and the loaded parent cannot
    ''' disagree.
    ''' </summary>
    Private _tbl_Department As EntityRef(Of tbl_Department)

    Private _tbl_MedicineATC As EntityRef(Of tbl_MedicineATC)

    Private _tbl_MedicinePreparation As EntityRef(Of tbl_MedicinePreparation)

    Private _tbl_MedicinePrescriptionCategory As EntityRef(Of tbl_MedicinePrescriptionCategory)

    Private _tbl_MedicinePrescriptionDuration As EntityRef(Of tbl_MedicinePrescriptionDuration)

    Private _tbl_MedicineProducer As EntityRef(Of tbl_MedicineProducer)

    Private _tbl_MedicineSPC As EntityRef(Of tbl_MedicineSPC)

    Private _tbl_MedicineType As EntityRef(Of tbl_MedicineType)

    Private _tbl_MedicineVaccineInfo As EntityRef(Of tbl_MedicineVaccineInfo)

    ''' <summary>
    ''' Returns 0 for an instance that has not been inserted yet, because col_ID is only filled in
    ''' from the database after an insert.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Filters the whole DataCache.GetMedicineSubstances result by this col_ID on every read and
    ''' sorts by SubstanceOrder, so each access builds a new list. It does not look at the mapped
    ''' substance collections on this instance. An unsaved instance has col_ID 0 and so matches only
    ''' cache rows whose MedicineId is 0.
    ''' </summary>
    Public ReadOnly Property SubstanceList As List(Of vie_MedicineSubstance)
        Get
            Return DataCache.GetMedicineSubstances.Where(Function(s) s.MedicineId = Me.col_ID).OrderBy(Function(f) f.SubstanceOrder).ToList
        End Get
    End Property

    ''' <summary>
    ''' Combines two nullable flags, treating a missing value as no objection. When both are set,
    ''' only Discontinued False with IsAvailable True gives True; Discontinued False with
    ''' IsAvailable False gives False. When one or both are missing, only a set Discontinued True or
    ''' a set IsAvailable False gives False. So Discontinued Nothing with IsAvailable True,
    ''' Discontinued False with IsAvailable Nothing, and both Nothing all give True.
    ''' </summary>
    Public ReadOnly Property IsMedicineAvailable As Boolean
        Get
            If Me.col_Discontinued.HasValue AndAlso Me.col_IsAvailable.HasValue Then
                Return (Me.col_Discontinued = False AndAlso Me.col_IsAvailable = True)
            End If
            ' From here at most one flag is set, and the set one alone decides; an unset flag
            ' never blocks availability.
            If Me.col_Discontinued.HasValue AndAlso Me.col_Discontinued = True Then Return False
            If Me.col_IsAvailable.HasValue AndAlso Me.col_IsAvailable = False Then Return False
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Joins the names of this medicine's substances from the cache with " - ", in the order the
    ''' cache yields them, without the SubstanceOrder sort that SubstanceList applies. For example,
    ''' substances A and B give "A - B", and no matching rows give an empty string.
    ''' </summary>
    Public ReadOnly Property Substance As String
        Get
            Dim result As String = String.Empty
            For Each row In DataCache.GetMedicineSubstances.Where(Function(s) s.MedicineId = Me.col_ID)
                ' An empty first name leaves result empty, so the next name starts the text fresh
                ' with no leading separator.
                If String.IsNullOrEmpty(result) Then
                    result = row.Substance
                Else
                    result = result & " - " & row.Substance
                End If
            Next
            ' Caps the text for display at 70 characters plus "...", so the longest result is 73
            ' characters. A result of exactly 70 characters is returned unchanged.
            If result.Length > 70 Then result = result.Substring(0, 70) & "..."
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Non-nullable view of col_UsedNormallyOnlyInPrescription for callers that need an Integer,
    ''' where a NULL column reads as 0. It has no column mapping of its own. Setting it always
    ''' stores a value through the mapped setter, so assigning 0 while the column is NULL is a real
    ''' change that raises the change events and marks the row for update.
    ''' </summary>
    Public Property col_UsedOnlyInPrescription As Integer
        Get
            If col_UsedNormallyOnlyInPrescription.HasValue Then
                Return col_UsedNormallyOnlyInPrescription.Value
            Else
                Return 0
            End If
        End Get
        Set(value As Integer)
            col_UsedNormallyOnlyInPrescription = value
        End Set
    End Property

    ''' <summary>
    ''' Takes the unit from the first package in tbl_MedicinePackages with no ordering applied. With
    ''' several packages the result is whichever one the set holds first, and with no packages it is
    ''' Nothing. Enumerating the set here may load the package collection from the database if it
    ''' has not been loaded yet.
    ''' </summary>
    Public ReadOnly Property MedicineUnitId As Integer?
        Get
            Dim pkg = tbl_MedicinePackages.FirstOrDefault
            If pkg IsNot Nothing Then
                Return pkg.col_MedicineUnitID
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Unmapped value kept only on this object. It raises no change events, so setting it neither
    ''' marks the row as changed nor notifies bound controls. Nothing here ties it to
    ''' col_MedicinePreparationID or tbl_MedicinePreparation.
    ''' </summary>
    Public Property Preparation As String
        Get
            Return m_Preparation
        End Get
        Set(value As String)
            m_Preparation = value
        End Set
    End Property

    ''' <summary>
    ''' Formats col_Strength for display. No strength gives an empty string, and a strength without
    ''' a unit gives the bare number; otherwise the number and the unit are joined by one space.
    ''' </summary>
    Public ReadOnly Property col_StrengthDisplayed As String
        Get
            If Not Me.col_Strength.HasValue Then Return ""
            If col_StrengthUnit Is Nothing Then Return Me.col_Strength.Value.ToString()

            ' G29 drops trailing zeros, so a value held as 2.50000 with unit mg shows as "2.5 mg".
            ' The unit-less branch above uses the default format instead, so the same value there
            ' shows as 2.50000. Only Nothing skips the unit: an empty unit still appends a space,
            ' so 5 with unit "" gives "5 ".
            Return Me.col_Strength.Value.ToString("G29") & " " & col_StrengthUnit
        End Get
    End Property
    Public Overrides Function ToString() As String 'Return the medicine name for use in drop down lists
        Return Me.col_Medicine
    End Function

    ''' <summary>
    ''' ClearAllErrors runs before the check, so the errors left behind describe only this call. The
    ''' single rule is that col_Medicine is not Nothing and not empty. Only Length is tested, so a
    ''' name made of spaces, such as "   " with length 3, passes.
    ''' </summary>
    Public Overloads Sub Validate() Implements ILinqToSqlValidate.Validate
        'Note: this method may not have a parameter like methods generated by LINQtoSQL with the overload keyword when overriding a partial method generated by LINQtoSql
        ClearAllErrors()

        'Validate medicine name
        If Me.col_Medicine Is Nothing OrElse Me.col_Medicine.Length <= 0 Then
            ' The field name comes from a lambda over col_Medicine rather than a string literal,
            ' so renaming the property breaks the build here instead of leaving a stale name
            ' behind.
            AddRequiredField(MemberInfo.GetPropertyName(Function(w As tbl_Medicine) w.col_Medicine))
        End If
    End Sub

    ''' <summary>
    ''' LINQ to SQL looks for an instance method with this name that takes a ChangeAction, and calls
    ''' it for each pending change of this entity during SubmitChanges. An exception thrown here
    ''' therefore propagates out of SubmitChanges. Deletes, and entities with no change, skip both
    ''' the user fill-in and validation, because only Insert and Update enter the block.
    ''' </summary>
    Private Overloads Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
        If action = System.Data.Linq.ChangeAction.Insert Or action = System.Data.Linq.ChangeAction.Update Then
            'In case insertion by server side scripts, force user Id values
            If Me.col_UserID = 0 OrElse Not Me.col_UserID.HasValue Then
                ' A NULL or 0 user ID is replaced with User.UserID, and any other value is kept.
                ' The assignment goes through the col_UserID setter, so it raises the change
                ' events like any caller's change would. On an update it is saved as part of the
                ' same row.
                Me.col_UserID = User.UserID
            End If
            Validate()
            ' Called after Validate so that it sees the errors Validate has just recorded for
            ' col_Medicine.
            ThrowExceptionOnValidationError()
        End If
    End Sub

    ''' <summary>
    ''' Creates every child EntitySet with this instance's attach and detach handlers, which the set
    ''' calls as children are added or removed. Setting each EntityRef to Nothing gives it its
    ''' default state: no entity, and nothing loaded or assigned. That state is what lets the
    ''' guarded ID setters accept values until a parent object is loaded or assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me._tbl_MedicineDosages = New EntitySet(Of tbl_MedicineDosage)(AddressOf Me.attach_tbl_MedicineDosages, AddressOf Me.detach_tbl_MedicineDosages)
        Me._tbl_MedicineMedicineSubstanceStrengths = New EntitySet(Of tbl_MedicineMedicineSubstanceStrength)(AddressOf Me.attach_tbl_MedicineMedicineSubstanceStrengths, AddressOf Me.detach_tbl_MedicineMedicineSubstanceStrengths)
        Me._tbl_MedicinePrices = New EntitySet(Of tbl_MedicinePrice)(AddressOf Me.attach_tbl_MedicinePrices, AddressOf Me.detach_tbl_MedicinePrices)
        Me._tbl_MedicineSubstanceRefs = New EntitySet(Of tbl_MedicineSubstanceRef)(AddressOf Me.attach_tbl_MedicineSubstanceRefs, AddressOf Me.detach_tbl_MedicineSubstanceRefs)
        Me._tbl_MedicineWithdrawalPeriods = New EntitySet(Of tbl_MedicineWithdrawalPeriod)(AddressOf Me.attach_tbl_MedicineWithdrawalPeriods, AddressOf Me.detach_tbl_MedicineWithdrawalPeriods)
        Me._tbl_CollectionJournalMedicines = New EntitySet(Of tbl_CollectionJournalMedicine)(AddressOf Me.attach_tbl_CollectionJournalMedicines, AddressOf Me.detach_tbl_CollectionJournalMedicines)
        Me._tbl_HospitaliseMedicinePlans = New EntitySet(Of tbl_HospitaliseMedicinePlan)(AddressOf Me.attach_tbl_HospitaliseMedicinePlans, AddressOf Me.detach_tbl_HospitaliseMedicinePlans)
        Me._tbl_MedicinePackages = New EntitySet(Of tbl_MedicinePackage)(AddressOf Me.attach_tbl_MedicinePackages, AddressOf Me.detach_tbl_MedicinePackages)
        Me._tbl_HospitaliseMedicinePlanTemplates = New EntitySet(Of tbl_HospitaliseMedicinePlanTemplate)(AddressOf Me.attach_tbl_HospitaliseMedicinePlanTemplates, AddressOf Me.detach_tbl_HospitaliseMedicinePlanTemplates)
        Me._tbl_Department = Nothing
        Me._tbl_MedicineATC = Nothing
        Me._tbl_MedicinePreparation = Nothing
        Me._tbl_MedicinePrescriptionCategory = Nothing
        Me._tbl_MedicinePrescriptionDuration = Nothing
        Me._tbl_MedicineProducer = Nothing
        Me._tbl_MedicineSPC = Nothing
        Me._tbl_MedicineType = Nothing
        Me._tbl_MedicineVaccineInfo = Nothing
    End Sub

    ''' <summary>
    ''' Identity primary key. IsDbGenerated means the database supplies the value, and AutoSync
    ''' OnInsert copies it back into _col_ID after the insert, so a new instance reads 0 until
    ''' SubmitChanges has inserted it. GetID, SubstanceList and Substance all key on this value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' Every mapped setter uses this compare-before-write pattern. Assigning the current
            ' value raises no events and leaves the row unchanged. SendPropertyChanging is called
            ' before the field changes so that the change tracker sees the object while it still
            ' holds its original value.
            If ((Me._col_ID = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Foreign key for tbl_Department. Once tbl_Department has been loaded or assigned, changing
    ''' this ID throws ForeignKeyReferenceAlreadyHasValueException rather than letting the ID and
    ''' the loaded parent disagree. In that case change the parent through tbl_Department, which
    ''' writes this field itself. Re-setting the same value never throws, because the equality test
    ''' comes first.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DepartmentID", DbType:="Int")> _
    Public Property col_DepartmentID() As System.Nullable(Of Integer)
        Get
            Return Me._col_DepartmentID
        End Get
        Set
            If (Me._col_DepartmentID.Equals(value) = false) Then
                If Me._tbl_Department.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' No EntityRef exists for this column in this class, so there is no guard and it can be
    ''' changed at any time. OnValidate fills it on insert or update when it is NULL or 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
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

    ''' <summary>
    ''' The name returned by ToString and the only value Validate requires. String.Equals here is
    ''' ordinal and case-sensitive, so changing "aspirin" to "Aspirin" counts as a change and raises
    ''' both events.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Medicine", DbType:="NVarChar(200)")> _
    Public Property col_Medicine() As String
        Get
            Return Me._col_Medicine
        End Get
        Set
            If (String.Equals(Me._col_Medicine, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Medicine = value
                Me.SendPropertyChanged("col_Medicine")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like every string column here, Nothing and an empty string compare as different values, so
    ''' switching between them raises the change events and marks the row as changed.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineBrandIdentity", DbType:="NVarChar(50)")> _
    Public Property col_MedicineBrandIdentity() As String
        Get
            Return Me._col_MedicineBrandIdentity
        End Get
        Set
            If (String.Equals(Me._col_MedicineBrandIdentity, value) = false) Then
                Me.SendPropertyChanging
                Me._col_MedicineBrandIdentity = value
                Me.SendPropertyChanged("col_MedicineBrandIdentity")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Guarded against _tbl_MedicineType in the same way as col_DepartmentID. The tbl_MedicineType
    ''' setter writes _col_MedicineTypeID directly, so that route is never blocked by this check.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineTypeID", DbType:="Int")> _
    Public Property col_MedicineTypeID() As System.Nullable(Of Integer)
        Get
            Return Me._col_MedicineTypeID
        End Get
        Set
            If (Me._col_MedicineTypeID.Equals(value) = false) Then
                If Me._tbl_MedicineType.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_MedicineTypeID = value
                Me.SendPropertyChanged("col_MedicineTypeID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BillText", DbType:="NVarChar(250)")> _
    Public Property col_BillText() As String
        Get
            Return Me._col_BillText
        End Get
        Set
            If (String.Equals(Me._col_BillText, value) = false) Then
                Me.SendPropertyChanging
                Me._col_BillText = value
                Me.SendPropertyChanged("col_BillText")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Equals treats Nothing and 0 as different, so replacing NULL with 0, for example
    ''' through col_UsedOnlyInPrescription, is a real change.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UsedNormallyOnlyInPrescription", DbType:="Int")> _
    Public Property col_UsedNormallyOnlyInPrescription() As System.Nullable(Of Integer)
        Get
            Return Me._col_UsedNormallyOnlyInPrescription
        End Get
        Set
            If (Me._col_UsedNormallyOnlyInPrescription.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UsedNormallyOnlyInPrescription = value
                Me.SendPropertyChanged("col_UsedNormallyOnlyInPrescription")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserInstruction", DbType:="NVarChar(MAX)")> _
    Public Property col_UserInstruction() As String
        Get
            Return Me._col_UserInstruction
        End Get
        Set
            If (String.Equals(Me._col_UserInstruction, value) = false) Then
                Me.SendPropertyChanging
                Me._col_UserInstruction = value
                Me.SendPropertyChanged("col_UserInstruction")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Guarded by _tbl_MedicinePreparation. It is independent of the unmapped Preparation text, and
    ''' neither one updates the other.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicinePreparationID", DbType:="Int")> _
    Public Property col_MedicinePreparationID() As System.Nullable(Of Integer)
        Get
            Return Me._col_MedicinePreparationID
        End Get
        Set
            If (Me._col_MedicinePreparationID.Equals(value) = false) Then
                If Me._tbl_MedicinePreparation.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_MedicinePreparationID = value
                Me.SendPropertyChanged("col_MedicinePreparationID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nothing in this class assigns col_UDate or col_RDate, not even OnValidate, so they change
    ''' only when callers set them.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UDate", DbType:="DateTime")> _
    Public Property col_UDate() As System.Nullable(Of Date)
        Get
            Return Me._col_UDate
        End Get
        Set
            If (Me._col_UDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UDate = value
                Me.SendPropertyChanged("col_UDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This ID has no EntityRef here and therefore no guard. The withdrawal periods reachable from
    ''' this medicine are the tbl_MedicineWithdrawalPeriods child set, which is linked the other
    ''' way, by the child's col_MedicineID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineWithdrawalPeriodID", DbType:="Int")> _
    Public Property col_MedicineWithdrawalPeriodID() As System.Nullable(Of Integer)
        Get
            Return Me._col_MedicineWithdrawalPeriodID
        End Get
        Set
            If (Me._col_MedicineWithdrawalPeriodID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_MedicineWithdrawalPeriodID = value
                Me.SendPropertyChanged("col_MedicineWithdrawalPeriodID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Guarded by _tbl_MedicineProducer. It is stored separately from the free-text
    ''' col_Manufacturer column, and neither setter updates the other.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineProducerID", DbType:="Int")> _
    Public Property col_MedicineProducerID() As System.Nullable(Of Integer)
        Get
            Return Me._col_MedicineProducerID
        End Get
        Set
            If (Me._col_MedicineProducerID.Equals(value) = false) Then
                If Me._tbl_MedicineProducer.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_MedicineProducerID = value
                Me.SendPropertyChanged("col_MedicineProducerID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Guarded against _tbl_MedicineATC; once that reference is loaded or assigned, change the ATC
    ''' through tbl_MedicineATC instead.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineATCID", DbType:="Int")> _
    Public Property col_MedicineATCID() As System.Nullable(Of Integer)
        Get
            Return Me._col_MedicineATCID
        End Get
        Set
            If (Me._col_MedicineATCID.Equals(value) = false) Then
                If Me._tbl_MedicineATC.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_MedicineATCID = value
                Me.SendPropertyChanged("col_MedicineATCID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Guarded against _tbl_MedicineVaccineInfo in the same way as the other parent IDs.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineVaccineInfoID", DbType:="Int")> _
    Public Property col_MedicineVaccineInfoID() As System.Nullable(Of Integer)
        Get
            Return Me._col_MedicineVaccineInfoID
        End Get
        Set
            If (Me._col_MedicineVaccineInfoID.Equals(value) = false) Then
                If Me._tbl_MedicineVaccineInfo.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_MedicineVaccineInfoID = value
                Me.SendPropertyChanged("col_MedicineVaccineInfoID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Guarded against _tbl_MedicinePrescriptionCategory; the tbl_MedicinePrescriptionCategory
    ''' setter is the way to change it after that reference is set.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicinePrescriptionCategoryID", DbType:="Int")> _
    Public Property col_MedicinePrescriptionCategoryID() As System.Nullable(Of Integer)
        Get
            Return Me._col_MedicinePrescriptionCategoryID
        End Get
        Set
            If (Me._col_MedicinePrescriptionCategoryID.Equals(value) = false) Then
                If Me._tbl_MedicinePrescriptionCategory.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_MedicinePrescriptionCategoryID = value
                Me.SendPropertyChanged("col_MedicinePrescriptionCategoryID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Guarded against _tbl_MedicinePrescriptionDuration in the same way as the other parent IDs.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicinePrescriptionDurationID", DbType:="Int")> _
    Public Property col_MedicinePrescriptionDurationID() As System.Nullable(Of Integer)
        Get
            Return Me._col_MedicinePrescriptionDurationID
        End Get
        Set
            If (Me._col_MedicinePrescriptionDurationID.Equals(value) = false) Then
                If Me._tbl_MedicinePrescriptionDuration.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_MedicinePrescriptionDurationID = value
                Me.SendPropertyChanged("col_MedicinePrescriptionDurationID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Guarded against _tbl_MedicineSPC in the same way as the other parent IDs.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineSPCID", DbType:="Int")> _
    Public Property col_MedicineSPCID() As System.Nullable(Of Integer)
        Get
            Return Me._col_MedicineSPCID
        End Get
        Set
            If (Me._col_MedicineSPCID.Equals(value) = false) Then
                If Me._tbl_MedicineSPC.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_MedicineSPCID = value
                Me.SendPropertyChanged("col_MedicineSPCID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' One of the two flags that IsMedicineAvailable combines; NULL means no opinion and does not
    ''' make the medicine unavailable by itself. Nothing here sets col_DiscontinuedDate when this
    ''' flag changes.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Discontinued", DbType:="Bit")> _
    Public Property col_Discontinued() As System.Nullable(Of Boolean)
        Get
            Return Me._col_Discontinued
        End Get
        Set
            If (Me._col_Discontinued.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_Discontinued = value
                Me.SendPropertyChanged("col_Discontinued")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DiscontinuedDate", DbType:="DateTime")> _
    Public Property col_DiscontinuedDate() As System.Nullable(Of Date)
        Get
            Return Me._col_DiscontinuedDate
        End Get
        Set
            If (Me._col_DiscontinuedDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_DiscontinuedDate = value
                Me.SendPropertyChanged("col_DiscontinuedDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The second flag read by IsMedicineAvailable. A stored False makes the medicine unavailable
    ''' whatever col_Discontinued holds.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsAvailable", DbType:="Bit")> _
    Public Property col_IsAvailable() As System.Nullable(Of Boolean)
        Get
            Return Me._col_IsAvailable
        End Get
        Set
            If (Me._col_IsAvailable.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_IsAvailable = value
                Me.SendPropertyChanged("col_IsAvailable")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsVetMedicine", DbType:="Bit")> _
    Public Property col_IsVetMedicine() As System.Nullable(Of Boolean)
        Get
            Return Me._col_IsVetMedicine
        End Get
        Set
            If (Me._col_IsVetMedicine.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_IsVetMedicine = value
                Me.SendPropertyChanged("col_IsVetMedicine")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,5) value shown through col_StrengthDisplayed. NULL makes that display empty even
    ''' when col_StrengthUnit is set.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Strength", DbType:="Decimal(18,5)")> _
    Public Property col_Strength() As System.Nullable(Of Decimal)
        Get
            Return Me._col_Strength
        End Get
        Set
            If (Me._col_Strength.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_Strength = value
                Me.SendPropertyChanged("col_Strength")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unit text that col_StrengthDisplayed appends after the number. A NULL unit drops both the
    ''' unit and the separating space.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_StrengthUnit", DbType:="NVarChar(200)")> _
    Public Property col_StrengthUnit() As String
        Get
            Return Me._col_StrengthUnit
        End Get
        Set
            If (String.Equals(Me._col_StrengthUnit, value) = false) Then
                Me.SendPropertyChanging
                Me._col_StrengthUnit = value
                Me.SendPropertyChanged("col_StrengthUnit")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Bit NOT NULL, so the setter compares plain Booleans instead of calling Nullable Equals.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsLicensed", DbType:="Bit NOT NULL")> _
    Public Property col_IsLicensed() As Boolean
        Get
            Return Me._col_IsLicensed
        End Get
        Set
            If ((Me._col_IsLicensed = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_IsLicensed = value
                Me.SendPropertyChanged("col_IsLicensed")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Free-text unit stored separately from col_DosageUnitID, and neither setter updates the
    ''' other.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DosageUnit", DbType:="NVarChar(50)")> _
    Public Property col_DosageUnit() As String
        Get
            Return Me._col_DosageUnit
        End Get
        Set
            If (String.Equals(Me._col_DosageUnit, value) = false) Then
                Me.SendPropertyChanging
                Me._col_DosageUnit = value
                Me.SendPropertyChanged("col_DosageUnit")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime")> _
    Public Property col_RDate() As System.Nullable(Of Date)
        Get
            Return Me._col_RDate
        End Get
        Set
            If (Me._col_RDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsMedicine", DbType:="Bit NOT NULL")> _
    Public Property col_IsMedicine() As Boolean
        Get
            Return Me._col_IsMedicine
        End Get
        Set
            If ((Me._col_IsMedicine = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_IsMedicine = value
                Me.SendPropertyChanged("col_IsMedicine")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ShortName", DbType:="NVarChar(50)")> _
    Public Property col_ShortName() As String
        Get
            Return Me._col_ShortName
        End Get
        Set
            If (String.Equals(Me._col_ShortName, value) = false) Then
                Me.SendPropertyChanging
                Me._col_ShortName = value
                Me.SendPropertyChanged("col_ShortName")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Manufacturer", DbType:="NVarChar(200)")> _
    Public Property col_Manufacturer() As String
        Get
            Return Me._col_Manufacturer
        End Get
        Set
            If (String.Equals(Me._col_Manufacturer, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Manufacturer = value
                Me.SendPropertyChanged("col_Manufacturer")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Has no EntityRef in this class, so it is unguarded and can be changed at any time.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DosageUnitID", DbType:="Int")> _
    Public Property col_DosageUnitID() As System.Nullable(Of Integer)
        Get
            Return Me._col_DosageUnitID
        End Get
        Set
            If (Me._col_DosageUnitID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_DosageUnitID = value
                Me.SendPropertyChanged("col_DosageUnitID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A child belongs to this medicine when its col_MedicineID equals this col_ID. The setter does
    ''' not replace the set. Assign swaps its contents, running the detach handler for each child
    ''' removed and the attach handler for each child added.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Medicine_tbl_MedicineDosage", Storage:="_tbl_MedicineDosages", ThisKey:="col_ID", OtherKey:="col_MedicineID")> _
    Public Property tbl_MedicineDosages() As EntitySet(Of tbl_MedicineDosage)
        Get
            Return Me._tbl_MedicineDosages
        End Get
        Set
            Me._tbl_MedicineDosages.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Read by neither SubstanceList nor Substance, which take their data from DataCache.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Medicine_tbl_MedicineMedicineSubstanceStrength", Storage:="_tbl_MedicineMedicineSubstanceStrengths", ThisKey:="col_ID", OtherKey:="col_MedicineID")> _
    Public Property tbl_MedicineMedicineSubstanceStrengths() As EntitySet(Of tbl_MedicineMedicineSubstanceStrength)
        Get
            Return Me._tbl_MedicineMedicineSubstanceStrengths
        End Get
        Set
            Me._tbl_MedicineMedicineSubstanceStrengths.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Same Assign-based pattern; each price added or removed passes through the matching attach or
    ''' detach handler below.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Medicine_tbl_MedicinePrice", Storage:="_tbl_MedicinePrices", ThisKey:="col_ID", OtherKey:="col_MedicineID")> _
    Public Property tbl_MedicinePrices() As EntitySet(Of tbl_MedicinePrice)
        Get
            Return Me._tbl_MedicinePrices
        End Get
        Set
            Me._tbl_MedicinePrices.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Medicine_tbl_MedicineSubstanceRef", Storage:="_tbl_MedicineSubstanceRefs", ThisKey:="col_ID", OtherKey:="col_MedicineID")> _
    Public Property tbl_MedicineSubstanceRefs() As EntitySet(Of tbl_MedicineSubstanceRef)
        Get
            Return Me._tbl_MedicineSubstanceRefs
        End Get
        Set
            Me._tbl_MedicineSubstanceRefs.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Child set for withdrawal periods. It is unrelated to col_MedicineWithdrawalPeriodID, which
    ''' no association in this class uses.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Medicine_tbl_MedicineWithdrawalPeriod", Storage:="_tbl_MedicineWithdrawalPeriods", ThisKey:="col_ID", OtherKey:="col_MedicineID")> _
    Public Property tbl_MedicineWithdrawalPeriods() As EntitySet(Of tbl_MedicineWithdrawalPeriod)
        Get
            Return Me._tbl_MedicineWithdrawalPeriods
        End Get
        Set
            Me._tbl_MedicineWithdrawalPeriods.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Medicine_tbl_CollectionJournalMedicine", Storage:="_tbl_CollectionJournalMedicines", ThisKey:="col_ID", OtherKey:="col_MedicineID")> _
    Public Property tbl_CollectionJournalMedicines() As EntitySet(Of tbl_CollectionJournalMedicine)
        Get
            Return Me._tbl_CollectionJournalMedicines
        End Get
        Set
            Me._tbl_CollectionJournalMedicines.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Medicine_tbl_HospitaliseMedicinePlan", Storage:="_tbl_HospitaliseMedicinePlans", ThisKey:="col_ID", OtherKey:="col_MedicineID")> _
    Public Property tbl_HospitaliseMedicinePlans() As EntitySet(Of tbl_HospitaliseMedicinePlan)
        Get
            Return Me._tbl_HospitaliseMedicinePlans
        End Get
        Set
            Me._tbl_HospitaliseMedicinePlans.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' MedicineUnitId reads the first entry of this set, so assigning a different package list can
    ''' change that value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Medicine_tbl_MedicinePackage", Storage:="_tbl_MedicinePackages", ThisKey:="col_ID", OtherKey:="col_MedicineID")> _
    Public Property tbl_MedicinePackages() As EntitySet(Of tbl_MedicinePackage)
        Get
            Return Me._tbl_MedicinePackages
        End Get
        Set
            Me._tbl_MedicinePackages.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Medicine_tbl_HospitaliseMedicinePlanTemplate", Storage:="_tbl_HospitaliseMedicinePlanTemplates", ThisKey:="col_ID", OtherKey:="col_MedicineID")> _
    Public Property tbl_HospitaliseMedicinePlanTemplates() As EntitySet(Of tbl_HospitaliseMedicinePlanTemplate)
        Get
            Return Me._tbl_HospitaliseMedicinePlanTemplates
        End Get
        Set
            Me._tbl_HospitaliseMedicinePlanTemplates.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Parent reference for col_DepartmentID. The setter also runs when the value is unchanged but
    ''' nothing has been loaded or assigned yet, so assigning Nothing to a new instance marks the
    ''' reference as assigned. From then on col_DepartmentID is locked by its guard.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Department_tbl_Medicine", Storage:="_tbl_Department", ThisKey:="col_DepartmentID", OtherKey:="col_ID", IsForeignKey:=true)> _
    Public Property tbl_Department() As tbl_Department
        Get
            Return Me._tbl_Department.Entity
        End Get
        Set
            Dim previousValue As tbl_Department = Me._tbl_Department.Entity
            If ((Object.Equals(previousValue, value) _
                        = false) _
                        OrElse (Me._tbl_Department.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    ' The old reference is cleared before this medicine is removed from the old
                    ' parent's collection. If that removal calls back into this setter, as this
                    ' class's own detach handlers do for its children, the re-entry finds Nothing
                    ' already stored on an assigned reference and does nothing.
                    Me._tbl_Department.Entity = Nothing
                    previousValue.tbl_Medicines.Remove(Me)
                End If
                ' The new parent is stored before this medicine is added to its collection, so a
                ' callback that sets tbl_Department to the same parent again does nothing instead
                ' of looping.
                Me._tbl_Department.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Medicines.Add(Me)
                    ' The ID field is written directly rather than through col_DepartmentID, whose
                    ' guard would throw now that a parent is assigned. No separate change event is
                    ' raised for the ID.
                    Me._col_DepartmentID = value.col_ID
                Else
                    ' Clearing the parent also sets the ID to NULL, so col_DepartmentID never
                    ' keeps the key of a removed parent.
                    Me._col_DepartmentID = Nothing
                End If
                Me.SendPropertyChanged("tbl_Department")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Keeps the reference, the ATC's tbl_Medicines collection and col_MedicineATCID in step, in
    ''' the same order as tbl_Department and for the same re-entry reason.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicineATC_tbl_Medicine", Storage:="_tbl_MedicineATC", ThisKey:="col_MedicineATCID", OtherKey:="col_ID", IsForeignKey:=true)> _
    Public Property tbl_MedicineATC() As tbl_MedicineATC
        Get
            Return Me._tbl_MedicineATC.Entity
        End Get
        Set
            Dim previousValue As tbl_MedicineATC = Me._tbl_MedicineATC.Entity
            If ((Object.Equals(previousValue, value) _
                        = false) _
                        OrElse (Me._tbl_MedicineATC.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_MedicineATC.Entity = Nothing
                    previousValue.tbl_Medicines.Remove(Me)
                End If
                Me._tbl_MedicineATC.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Medicines.Add(Me)
                    Me._col_MedicineATCID = value.col_ID
                Else
                    Me._col_MedicineATCID = Nothing
                End If
                Me.SendPropertyChanged("tbl_MedicineATC")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same synchronisation, for col_MedicinePreparationID. It leaves the unmapped Preparation text
    ''' untouched.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicinePreparation_tbl_Medicine", Storage:="_tbl_MedicinePreparation", ThisKey:="col_MedicinePreparationID", OtherKey:="col_ID", IsForeignKey:=true)> _
    Public Property tbl_MedicinePreparation() As tbl_MedicinePreparation
        Get
            Return Me._tbl_MedicinePreparation.Entity
        End Get
        Set
            Dim previousValue As tbl_MedicinePreparation = Me._tbl_MedicinePreparation.Entity
            If ((Object.Equals(previousValue, value) _
                        = false) _
                        OrElse (Me._tbl_MedicinePreparation.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_MedicinePreparation.Entity = Nothing
                    previousValue.tbl_Medicines.Remove(Me)
                End If
                Me._tbl_MedicinePreparation.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Medicines.Add(Me)
                    Me._col_MedicinePreparationID = value.col_ID
                Else
                    Me._col_MedicinePreparationID = Nothing
                End If
                Me.SendPropertyChanged("tbl_MedicinePreparation")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same synchronisation, for col_MedicinePrescriptionCategoryID and that category's
    ''' tbl_Medicines collection.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicinePrescriptionCategory_tbl_Medicine", Storage:="_tbl_MedicinePrescriptionCategory", ThisKey:="col_MedicinePrescriptionCategoryID", OtherKey:="col_ID", IsForeignKey:=true)> _
    Public Property tbl_MedicinePrescriptionCategory() As tbl_MedicinePrescriptionCategory
        Get
            Return Me._tbl_MedicinePrescriptionCategory.Entity
        End Get
        Set
            Dim previousValue As tbl_MedicinePrescriptionCategory = Me._tbl_MedicinePrescriptionCategory.Entity
            If ((Object.Equals(previousValue, value) _
                        = false) _
                        OrElse (Me._tbl_MedicinePrescriptionCategory.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_MedicinePrescriptionCategory.Entity = Nothing
                    previousValue.tbl_Medicines.Remove(Me)
                End If
                Me._tbl_MedicinePrescriptionCategory.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Medicines.Add(Me)
                    Me._col_MedicinePrescriptionCategoryID = value.col_ID
                Else
                    Me._col_MedicinePrescriptionCategoryID = Nothing
                End If
                Me.SendPropertyChanged("tbl_MedicinePrescriptionCategory")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same synchronisation, for col_MedicinePrescriptionDurationID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicinePrescriptionDuration_tbl_Medicine", Storage:="_tbl_MedicinePrescriptionDuration", ThisKey:="col_MedicinePrescriptionDurationID", OtherKey:="col_ID", IsForeignKey:=true)> _
    Public Property tbl_MedicinePrescriptionDuration() As tbl_MedicinePrescriptionDuration
        Get
            Return Me._tbl_MedicinePrescriptionDuration.Entity
        End Get
        Set
            Dim previousValue As tbl_MedicinePrescriptionDuration = Me._tbl_MedicinePrescriptionDuration.Entity
            If ((Object.Equals(previousValue, value) _
                        = false) _
                        OrElse (Me._tbl_MedicinePrescriptionDuration.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_MedicinePrescriptionDuration.Entity = Nothing
                    previousValue.tbl_Medicines.Remove(Me)
                End If
                Me._tbl_MedicinePrescriptionDuration.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Medicines.Add(Me)
                    Me._col_MedicinePrescriptionDurationID = value.col_ID
                Else
                    Me._col_MedicinePrescriptionDurationID = Nothing
                End If
                Me.SendPropertyChanged("tbl_MedicinePrescriptionDuration")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same synchronisation, for col_MedicineProducerID. It does not touch col_Manufacturer.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicineProducer_tbl_Medicine", Storage:="_tbl_MedicineProducer", ThisKey:="col_MedicineProducerID", OtherKey:="col_ID", IsForeignKey:=true)> _
    Public Property tbl_MedicineProducer() As tbl_MedicineProducer
        Get
            Return Me._tbl_MedicineProducer.Entity
        End Get
        Set
            Dim previousValue As tbl_MedicineProducer = Me._tbl_MedicineProducer.Entity
            If ((Object.Equals(previousValue, value) _
                        = false) _
                        OrElse (Me._tbl_MedicineProducer.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_MedicineProducer.Entity = Nothing
                    previousValue.tbl_Medicines.Remove(Me)
                End If
                Me._tbl_MedicineProducer.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Medicines.Add(Me)
                    Me._col_MedicineProducerID = value.col_ID
                Else
                    Me._col_MedicineProducerID = Nothing
                End If
                Me.SendPropertyChanged("tbl_MedicineProducer")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same synchronisation, for col_MedicineSPCID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicineSPC_tbl_Medicine", Storage:="_tbl_MedicineSPC", ThisKey:="col_MedicineSPCID", OtherKey:="col_ID", IsForeignKey:=true)> _
    Public Property tbl_MedicineSPC() As tbl_MedicineSPC
        Get
            Return Me._tbl_MedicineSPC.Entity
        End Get
        Set
            Dim previousValue As tbl_MedicineSPC = Me._tbl_MedicineSPC.Entity
            If ((Object.Equals(previousValue, value) _
                        = false) _
                        OrElse (Me._tbl_MedicineSPC.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_MedicineSPC.Entity = Nothing
                    previousValue.tbl_Medicines.Remove(Me)
                End If
                Me._tbl_MedicineSPC.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Medicines.Add(Me)
                    Me._col_MedicineSPCID = value.col_ID
                Else
                    Me._col_MedicineSPCID = Nothing
                End If
                Me.SendPropertyChanged("tbl_MedicineSPC")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Take two type objects with col_ID 1 and 2. Moving from type 1 to type 2 removes this
    ''' medicine from type 1's tbl_Medicines and adds it to type 2's. It then leaves
    ''' col_MedicineTypeID at 2, all before PropertyChanged("tbl_MedicineType") is raised.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicineType_tbl_Medicine", Storage:="_tbl_MedicineType", ThisKey:="col_MedicineTypeID", OtherKey:="col_ID", IsForeignKey:=true)> _
    Public Property tbl_MedicineType() As tbl_MedicineType
        Get
            Return Me._tbl_MedicineType.Entity
        End Get
        Set
            Dim previousValue As tbl_MedicineType = Me._tbl_MedicineType.Entity
            If ((Object.Equals(previousValue, value) _
                        = false) _
                        OrElse (Me._tbl_MedicineType.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_MedicineType.Entity = Nothing
                    previousValue.tbl_Medicines.Remove(Me)
                End If
                Me._tbl_MedicineType.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Medicines.Add(Me)
                    Me._col_MedicineTypeID = value.col_ID
                Else
                    Me._col_MedicineTypeID = Nothing
                End If
                Me.SendPropertyChanged("tbl_MedicineType")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same synchronisation, for col_MedicineVaccineInfoID; assigning Nothing sets that ID to NULL.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicineVaccineInfo_tbl_Medicine", Storage:="_tbl_MedicineVaccineInfo", ThisKey:="col_MedicineVaccineInfoID", OtherKey:="col_ID", IsForeignKey:=true)> _
    Public Property tbl_MedicineVaccineInfo() As tbl_MedicineVaccineInfo
        Get
            Return Me._tbl_MedicineVaccineInfo.Entity
        End Get
        Set
            Dim previousValue As tbl_MedicineVaccineInfo = Me._tbl_MedicineVaccineInfo.Entity
            If ((Object.Equals(previousValue, value) _
                        = false) _
                        OrElse (Me._tbl_MedicineVaccineInfo.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_MedicineVaccineInfo.Entity = Nothing
                    previousValue.tbl_Medicines.Remove(Me)
                End If
                Me._tbl_MedicineVaccineInfo.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Medicines.Add(Me)
                    Me._col_MedicineVaccineInfoID = value.col_ID
                Else
                    Me._col_MedicineVaccineInfoID = Nothing
                End If
                Me.SendPropertyChanged("tbl_MedicineVaccineInfo")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Called before any change: by every setter, and by the attach and detach handlers. The check
    ''' against PropertyChangingEvent, the event's hidden field, skips raising the event when no
    ''' handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' The PropertyChangedEventArgs object is only created when at least one handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' The _tbl_MedicineDosages set calls this when a dosage is added. PropertyChanging is raised
    ''' on this medicine first. The dosage is then pointed at this medicine through its own
    ''' tbl_Medicine property.
    ''' </summary>
    Private Sub attach_tbl_MedicineDosages(ByVal entity As tbl_MedicineDosage)
        Me.SendPropertyChanging
        entity.tbl_Medicine = Me
    End Sub

    ''' <summary>
    ''' Called when a dosage leaves the set, including while tbl_MedicineDosages is being assigned.
    ''' The dosage is left with no medicine reference.
    ''' </summary>
    Private Sub detach_tbl_MedicineDosages(ByVal entity As tbl_MedicineDosage)
        Me.SendPropertyChanging
        entity.tbl_Medicine = Nothing
    End Sub

    ''' <summary>
    ''' Attach handler for the substance strength set: raises PropertyChanging here, then points the
    ''' added child at this medicine.
    ''' </summary>
    Private Sub attach_tbl_MedicineMedicineSubstanceStrengths(ByVal entity As tbl_MedicineMedicineSubstanceStrength)
        Me.SendPropertyChanging
        entity.tbl_Medicine = Me
    End Sub

    ''' <summary>
    ''' Detach handler for the substance strength set; the removed child keeps no medicine
    ''' reference.
    ''' </summary>
    Private Sub detach_tbl_MedicineMedicineSubstanceStrengths(ByVal entity As tbl_MedicineMedicineSubstanceStrength)
        Me.SendPropertyChanging
        entity.tbl_Medicine = Nothing
    End Sub

    ''' <summary>
    ''' Runs for each price added to tbl_MedicinePrices, including each one added by Assign.
    ''' </summary>
    Private Sub attach_tbl_MedicinePrices(ByVal entity As tbl_MedicinePrice)
        Me.SendPropertyChanging
        entity.tbl_Medicine = Me
    End Sub

    ''' <summary>
    ''' Runs for each price removed from tbl_MedicinePrices, including the existing entries cleared
    ''' by Assign.
    ''' </summary>
    Private Sub detach_tbl_MedicinePrices(ByVal entity As tbl_MedicinePrice)
        Me.SendPropertyChanging
        entity.tbl_Medicine = Nothing
    End Sub

    ''' <summary>
    ''' Attach handler for tbl_MedicineSubstanceRefs. Adding here does not change SubstanceList or
    ''' Substance, which read DataCache.
    ''' </summary>
    Private Sub attach_tbl_MedicineSubstanceRefs(ByVal entity As tbl_MedicineSubstanceRef)
        Me.SendPropertyChanging
        entity.tbl_Medicine = Me
    End Sub

    ''' <summary>
    ''' Detach handler for tbl_MedicineSubstanceRefs; it clears the child's tbl_Medicine reference.
    ''' </summary>
    Private Sub detach_tbl_MedicineSubstanceRefs(ByVal entity As tbl_MedicineSubstanceRef)
        Me.SendPropertyChanging
        entity.tbl_Medicine = Nothing
    End Sub

    ''' <summary>
    ''' Attach handler for tbl_MedicineWithdrawalPeriods; col_MedicineWithdrawalPeriodID is not
    ''' touched.
    ''' </summary>
    Private Sub attach_tbl_MedicineWithdrawalPeriods(ByVal entity As tbl_MedicineWithdrawalPeriod)
        Me.SendPropertyChanging
        entity.tbl_Medicine = Me
    End Sub

    ''' <summary>
    ''' Detach handler for tbl_MedicineWithdrawalPeriods; the removed period keeps no medicine
    ''' reference.
    ''' </summary>
    Private Sub detach_tbl_MedicineWithdrawalPeriods(ByVal entity As tbl_MedicineWithdrawalPeriod)
        Me.SendPropertyChanging
        entity.tbl_Medicine = Nothing
    End Sub

    ''' <summary>
    ''' Attach handler for tbl_CollectionJournalMedicines, following the same raise-then-point order
    ''' as the other handlers.
    ''' </summary>
    Private Sub attach_tbl_CollectionJournalMedicines(ByVal entity As tbl_CollectionJournalMedicine)
        Me.SendPropertyChanging
        entity.tbl_Medicine = Me
    End Sub

    ''' <summary>
    ''' Detach handler for tbl_CollectionJournalMedicines.
    ''' </summary>
    Private Sub detach_tbl_CollectionJournalMedicines(ByVal entity As tbl_CollectionJournalMedicine)
        Me.SendPropertyChanging
        entity.tbl_Medicine = Nothing
    End Sub

    ''' <summary>
    ''' Attach handler for tbl_HospitaliseMedicinePlans; it points the added plan at this medicine.
    ''' </summary>
    Private Sub attach_tbl_HospitaliseMedicinePlans(ByVal entity As tbl_HospitaliseMedicinePlan)
        Me.SendPropertyChanging
        entity.tbl_Medicine = Me
    End Sub

    ''' <summary>
    ''' Detach handler for tbl_HospitaliseMedicinePlans.
    ''' </summary>
    Private Sub detach_tbl_HospitaliseMedicinePlans(ByVal entity As tbl_HospitaliseMedicinePlan)
        Me.SendPropertyChanging
        entity.tbl_Medicine = Nothing
    End Sub

    ''' <summary>
    ''' Adding a package to an empty set makes it the first entry, so MedicineUnitId then returns
    ''' that package's unit.
    ''' </summary>
    Private Sub attach_tbl_MedicinePackages(ByVal entity As tbl_MedicinePackage)
        Me.SendPropertyChanging
        entity.tbl_Medicine = Me
    End Sub

    ''' <summary>
    ''' Removing the first package changes which entry MedicineUnitId reads; removing the last one
    ''' makes it return Nothing.
    ''' </summary>
    Private Sub detach_tbl_MedicinePackages(ByVal entity As tbl_MedicinePackage)
        Me.SendPropertyChanging
        entity.tbl_Medicine = Nothing
    End Sub

    ''' <summary>
    ''' Attach handler for tbl_HospitaliseMedicinePlanTemplates, following the same order as the
    ''' other attach handlers.
    ''' </summary>
    Private Sub attach_tbl_HospitaliseMedicinePlanTemplates(ByVal entity As tbl_HospitaliseMedicinePlanTemplate)
        Me.SendPropertyChanging
        entity.tbl_Medicine = Me
    End Sub

    ''' <summary>
    ''' Detach handler for tbl_HospitaliseMedicinePlanTemplates; it leaves the removed template with
    ''' no medicine reference.
    ''' </summary>
    Private Sub detach_tbl_HospitaliseMedicinePlanTemplates(ByVal entity As tbl_HospitaliseMedicinePlanTemplate)
        Me.SendPropertyChanging
        entity.tbl_Medicine = Nothing
    End Sub

End Class
