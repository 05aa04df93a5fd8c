Option Strict Off

#Region " Imports "

Imports System.ComponentModel

Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq
Imports Torritix.security

Imports System.Transactions


#End Region

''' <summary>
''' Maps one row of dbo.tbl_PriceJournal, a priced item with up to three price parts (fee, medicine
''' and equipment), to a LINQ to SQL entity that a data context can track. Each column property
''' keeps its value in a private field and raises changing and changed events through
''' SendPropertyChanging and SendPropertyChanged whenever the value really differs. Foreign key
''' columns are guarded by their matching EntityRef, so a key and its reference cannot drift apart.
''' Six reference properties and thirteen child lists keep both sides of each association in step,
''' through their setters and through the attach and detach callbacks wired in the constructor.
''' PriceIncludingTax combines the three price parts with the open tax rate of each part's account
''' and queries a private context for a default account when none is linked. OnSaving stamps the
''' user ID onto the row before each insert, update or delete.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_PriceJournal")> _
Public Class tbl_PriceJournal
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region " Properties "

    ''' <summary>
    ''' Every entity creates its own data context, used only for the default account lookups in
    ''' PriceIncludingTax. Those queries go to the database through this separate context. They
    ''' never see accounts or changes that are still unsaved in the context that loaded this
    ''' entry.
    ''' </summary>
    Private m_DbContext As TorriTixDataContext = New TorriTixDataContext()

#End Region

    ''' <summary>
    ''' This has no column mapping, so it is never stored. Every read recomputes it and may run
    ''' one database query per price part whose account is not linked.
    ''' </summary>
    Public ReadOnly Property PriceIncludingTax() As Decimal
        Get

            ' The six accumulators start at 0, so a part with no price or no rate simply adds
            ' nothing to the sum. LaborTaxPercent is the rate paired with FeePriceBase in the
            ' final formula.
            Dim FeePriceBase As Decimal = 0
            Dim LaborTaxPercent As Decimal = 0
            Dim EquipmentPriceBase As Decimal = 0
            Dim EquipmentTaxPercent As Decimal = 0
            Dim MedTaxPercent As Decimal = 0
            Dim MedPriceBase As Decimal = 0

            ' The whole block, including any account lookup, is skipped only when col_PriceFee
            ' is Nothing. A fee of 0 still goes through the lookup.
            If Me.col_PriceFee.HasValue Then
                ' Each part declares its own _account inside its block, so an account found for
                ' the fee never carries over to equipment or medicine.
                Dim _account As tbl_Account = Nothing
                ' Reading Value cannot throw here, because HasValue was checked on the line above.
                FeePriceBase = Me.col_PriceFee.Value
                ' Reading tbl_Account goes through its EntityRef and may load the account through
                ' the context that loaded this entry, if that context allows deferred loading.
                If Me.tbl_Account Is Nothing Then
                    ' With no fee account linked, this falls back to the account with key enum
                    ' 20 whose default flag is 1 or -1. Math.Abs lets either stored form count
                    ' as set. If several accounts match, FirstOrDefault takes whichever row
                    ' comes back first. If none match, the fee is taxed at 0.
                    _account = m_DbContext.tbl_Accounts.FirstOrDefault(Function(a) (a.col_AccountKeyEnumID = 20) And (Math.Abs(a.col_IsDefaultAccount) = 1))
                Else
                    ' A linked account is used as it is. If it has no tax group or no open period,
                    ' the rate stays 0, and the default account is not consulted as a second
                    ' choice.
                    _account = Me.tbl_Account
                End If

                ' _account can be Nothing only on the fallback path, when the default query
                ' matched no row.
                If _account IsNot Nothing Then
                    ' An account without a tax group leaves the rate at 0, so that part counts
                    ' at its base price.
                    If _account.tbl_TaxGroup IsNot Nothing Then
                        ' The current rate is the period with no ValidTo. If every period has
                        ' an end date, the rate stays 0. If more than one period is open, the
                        ' first one found wins.
                        Dim taxperiod = _account.tbl_TaxGroup.tbl_TaxGroupPeriods.FirstOrDefault(Function(p) p.col_ValidTo Is Nothing)
                        ' Tax group and periods of a fallback account are read through
                        ' m_DbContext, because that is the context the account came from.
                        If taxperiod IsNot Nothing Then
                            ' The stored rate is copied unchanged; the division by 100 happens
                            ' only in the final sum.
                            LaborTaxPercent = taxperiod.col_Rate
                        End If
                    End If
                End If
            End If

            ' Equipment follows the same steps as the fee. For example, equipment of 40 with an
            ' open period rate of 10 adds 40 * (1 + 10 / 100) = 44.
            If Me.col_PriceEquipment.HasValue Then
                Dim _account As tbl_Account = Nothing
                ' A stored equipment price of 0 still counts as present, so the account lookup
                ' below runs even though the part adds 0.
                EquipmentPriceBase = Me.col_PriceEquipment.Value
                ' Equipment reads tbl_Account2, keyed by col_AccountIDEquipment, and falls
                ' back to key enum 97. The numbered account properties do not follow the order
                ' of the price parts in this getter.
                If Me.tbl_Account2 Is Nothing Then
                    ' Nothing here caches the result, so every read of PriceIncludingTax with no
                    ' equipment account linked sends this query again.
                    _account = m_DbContext.tbl_Accounts.FirstOrDefault(Function(a) (a.col_AccountKeyEnumID = 97) And (Math.Abs(a.col_IsDefaultAccount) = 1))
                Else
                    _account = Me.tbl_Account2
                End If

                ' This check is needed because the default query above returns Nothing when no
                ' account with key enum 97 carries a default flag.
                If _account IsNot Nothing Then
                    If _account.tbl_TaxGroup IsNot Nothing Then
                        ' Only the first period with no ValidTo is taken, just as for the fee, so
                        ' the order in which the periods come back decides between several open
                        ' ones.
                        Dim taxperiod = _account.tbl_TaxGroup.tbl_TaxGroupPeriods.FirstOrDefault(Function(p) p.col_ValidTo Is Nothing)
                        If taxperiod IsNot Nothing Then
                            ' This rate is applied only to EquipmentPriceBase and never to the
                            ' other two parts.
                            EquipmentTaxPercent = taxperiod.col_Rate
                        End If
                    End If
                End If
            End If


            ' Medicine is handled third, but the final sum does not depend on this order, because
            ' each part is computed on its own.
            If Me.col_PriceMedicine.HasValue Then
                Dim _account As tbl_Account = Nothing
                ' For example, medicine of 12.5 at a rate of 8 contributes 12.5 * 1.08 = 13.5 to
                ' the total.
                MedPriceBase = Me.col_PriceMedicine.Value
                ' Medicine reads tbl_Account1, keyed by col_AccountIDMedicine, and falls back
                ' to key enum 21.
                If Me.tbl_Account1 Is Nothing Then
                    ' Like the other fallbacks, this goes through m_DbContext and does not see
                    ' unsaved accounts of the loading context.
                    _account = m_DbContext.tbl_Accounts.FirstOrDefault(Function(a) (a.col_AccountKeyEnumID = 21) And (Math.Abs(a.col_IsDefaultAccount) = 1))
                Else
                    ' tbl_Account1 is the reference bound to col_AccountIDMedicine, so the
                    ' medicine rate follows whatever medicine account is linked.
                    _account = Me.tbl_Account1
                End If

                ' When no default medicine account exists, MedTaxPercent stays 0 and medicine
                ' counts at its base price.
                If _account IsNot Nothing Then
                    If _account.tbl_TaxGroup IsNot Nothing Then
                        ' Periods are read through the account's tax group, so a period not yet
                        ' loaded is fetched by whichever context owns that account.
                        Dim taxperiod = _account.tbl_TaxGroup.tbl_TaxGroupPeriods.FirstOrDefault(Function(p) p.col_ValidTo Is Nothing)
                        If taxperiod IsNot Nothing Then
                            ' MedTaxPercent is used only with MedPriceBase in the return
                            ' expression.
                            MedTaxPercent = taxperiod.col_Rate
                        End If
                    End If
                End If
            End If

            ' Each part adds its own tax on top of its base price. A missing price or a
            ' missing rate counts as 0. Rates are read as percentages, so a stored 25 means 25
            ' percent, not 0.25. For example, a fee of 100 at 25 gives 125, equipment of 40
            ' with no account found gives 40, and medicine left as Nothing gives 0, for a
            ' total of 165.
            Return CDec(FeePriceBase * (1 + LaborTaxPercent / 100) + EquipmentPriceBase * (1 + EquipmentTaxPercent / 100) + MedPriceBase * (1 + MedTaxPercent / 100))
        End Get
    End Property


    ''' <summary>
    ''' This returns 0 until the insert is submitted. col_ID is filled by the database identity
    ''' and copied back on insert.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        ' Reading col_ID touches no association, so getting the ID never starts a load.
        Return Me.col_ID
    End Function

    ''' <summary>
    ''' Inserts, updates and deletes all stamp User.UserId into col_UserID. Any other action
    ''' leaves col_UserID as it was. The base call runs first, so any logic there still sees the
    ''' previous user ID.
    ''' </summary>
    Public Overrides Sub OnSaving(ByVal pChangeAction As System.Data.Linq.ChangeAction)
        ' The base hook runs before the stamp, as the summary notes, so the order of these two
        ' steps matters to whatever the base does.
        MyBase.OnSaving(pChangeAction)
        ' ChangeAction.None and any other value match no case and leave the entry untouched.
        Select Case pChangeAction
            Case ChangeAction.Insert, ChangeAction.Update

                ' The setter of col_UserID raises change events only when the user ID actually
                ' differs from the stored one.
                Me.col_UserID = User.UserId

            Case ChangeAction.Delete

                ' The delete case writes the same value as insert and update, but stands as its
                ' own case.
                Me.col_UserID = User.UserId

        End Select
    End Sub

    ''' <summary>
    ''' One shared args object with an empty property name serves every changing event.
    ''' Listeners learn that something is about to change, not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' This field and the other column fields below are the Storage targets named in the column
    ''' attributes, so LINQ to SQL fills them directly when it loads a row, without running the
    ''' setters.
    ''' </summary>
    Private _col_ID As Integer

    ''' <summary>
    ''' The reference setter for tbl_Account writes this field directly, so a change made that way
    ''' raises no col_AccountIDFee event, only one for tbl_Account.
    ''' </summary>
    Private _col_AccountIDFee As System.Nullable(Of Integer)

    Private _col_AnimalSpeciesID As System.Nullable(Of Integer)

    Private _col_DepartmentID As System.Nullable(Of Integer)

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_BillText As String

    Private _col_PointFee As System.Nullable(Of Decimal)

    Private _col_PriceFee As System.Nullable(Of Decimal)

    Private _col_PriceText As String

    ''' <summary>
    ''' col_PriceGroupID has no matching EntityRef, so its setter has no foreign key guard.
    ''' </summary>
    Private _col_PriceGroupID As System.Nullable(Of Integer)

    Private _col_AccountIDMedicine As System.Nullable(Of Integer)

    Private _col_AccountIDEquipment As System.Nullable(Of Integer)

    Private _col_PriceMedicine As System.Nullable(Of Decimal)

    Private _col_PriceEquipment As System.Nullable(Of Decimal)

    Private _col_PointMedicine As System.Nullable(Of Decimal)

    Private _col_PointEquipment As System.Nullable(Of Decimal)

    Private _col_IsJustUsedInPriceCollection As System.Nullable(Of Integer)

    Private _col_ImplyDeadAnimal As System.Nullable(Of Integer)

    Private _col_PriceCode As String

    Private _col_PriceJournalTypeEnumID As System.Nullable(Of Integer)

    Private _col_TriggerTemplateId As System.Nullable(Of Integer)

    ''' <summary>
    ''' The thirteen child sets below are created in the constructor and never replaced; their
    ''' setters only reassign the contents.
    ''' </summary>
    Private _tbl_AutomaticDebitationPriceJournals As EntitySet(Of tbl_AutomaticDebitationPriceJournal)

    Private _tbl_CollectionJournalPrices As EntitySet(Of tbl_CollectionJournalPrice)

    Private _tbl_HospitaliseDailyFeePlans As EntitySet(Of tbl_HospitaliseDailyFeePlan)

    Private _tbl_HospitaliseTreatmentPlans As EntitySet(Of tbl_HospitaliseTreatmentPlan)

    Private _tbl_LabAnalysis As EntitySet(Of tbl_LabAnalysi)

    Private _tbl_LabBasicCharges As EntitySet(Of tbl_LabBasicCharge)

    Private _tbl_LabProfiles As EntitySet(Of tbl_LabProfile)

    Private _tbl_MedicineAdmins As EntitySet(Of tbl_MedicineAdmin)

    Private _tbl_MedicinePackages As EntitySet(Of tbl_MedicinePackage)

    Private _tbl_MedicinePrices As EntitySet(Of tbl_MedicinePrice)

    Private _tbl_RadExaminationPriceJournals As EntitySet(Of tbl_RadExaminationPriceJournal)

    Private _tbl_RadModalities As EntitySet(Of tbl_RadModality)

    Private _tbl_ReminderPriceJournals As EntitySet(Of tbl_ReminderPriceJournal)

    ''' <summary>
    ''' Three fields hold tbl_Account references, one for each account role: this one for the fee,
    ''' _tbl_Account1 for medicine and _tbl_Account2 for equipment.
    ''' </summary>
    Private _tbl_Account As EntityRef(Of tbl_Account)

    Private _tbl_AnimalSpecy As EntityRef(Of tbl_AnimalSpecy)

    Private _tbl_Department As EntityRef(Of tbl_Department)

    Private _tbl_Account1 As EntityRef(Of tbl_Account)

    Private _tbl_Account2 As EntityRef(Of tbl_Account)

    Private _tbl_RTFTemplateMetaData As EntityRef(Of tbl_RTFTemplateMetaData)

    Public Sub New()
        ' The base constructor runs before the sets and references below are created.
        MyBase.New()
        ' Each child list is wired to attach and detach callbacks. Adding or removing a child
        ' also sets or clears that child's tbl_PriceJournal reference, which keeps both sides
        ' in step.
        Me._tbl_AutomaticDebitationPriceJournals = New EntitySet(Of tbl_AutomaticDebitationPriceJournal)(AddressOf Me.attach_tbl_AutomaticDebitationPriceJournals, AddressOf Me.detach_tbl_AutomaticDebitationPriceJournals)
        Me._tbl_CollectionJournalPrices = New EntitySet(Of tbl_CollectionJournalPrice)(AddressOf Me.attach_tbl_CollectionJournalPrices, AddressOf Me.detach_tbl_CollectionJournalPrices)
        Me._tbl_HospitaliseDailyFeePlans = New EntitySet(Of tbl_HospitaliseDailyFeePlan)(AddressOf Me.attach_tbl_HospitaliseDailyFeePlans, AddressOf Me.detach_tbl_HospitaliseDailyFeePlans)
        Me._tbl_HospitaliseTreatmentPlans = New EntitySet(Of tbl_HospitaliseTreatmentPlan)(AddressOf Me.attach_tbl_HospitaliseTreatmentPlans, AddressOf Me.detach_tbl_HospitaliseTreatmentPlans)
        Me._tbl_LabAnalysis = New EntitySet(Of tbl_LabAnalysi)(AddressOf Me.attach_tbl_LabAnalysis, AddressOf Me.detach_tbl_LabAnalysis)
        Me._tbl_LabBasicCharges = New EntitySet(Of tbl_LabBasicCharge)(AddressOf Me.attach_tbl_LabBasicCharges, AddressOf Me.detach_tbl_LabBasicCharges)
        Me._tbl_LabProfiles = New EntitySet(Of tbl_LabProfile)(AddressOf Me.attach_tbl_LabProfiles, AddressOf Me.detach_tbl_LabProfiles)
        Me._tbl_MedicineAdmins = New EntitySet(Of tbl_MedicineAdmin)(AddressOf Me.attach_tbl_MedicineAdmins, AddressOf Me.detach_tbl_MedicineAdmins)
        Me._tbl_MedicinePackages = New EntitySet(Of tbl_MedicinePackage)(AddressOf Me.attach_tbl_MedicinePackages, AddressOf Me.detach_tbl_MedicinePackages)
        Me._tbl_MedicinePrices = New EntitySet(Of tbl_MedicinePrice)(AddressOf Me.attach_tbl_MedicinePrices, AddressOf Me.detach_tbl_MedicinePrices)
        Me._tbl_RadExaminationPriceJournals = New EntitySet(Of tbl_RadExaminationPriceJournal)(AddressOf Me.attach_tbl_RadExaminationPriceJournals, AddressOf Me.detach_tbl_RadExaminationPriceJournals)
        ' Modalities are wired like every other set, even though their key column on the child has
        ' a different name.
        Me._tbl_RadModalities = New EntitySet(Of tbl_RadModality)(AddressOf Me.attach_tbl_RadModalities, AddressOf Me.detach_tbl_RadModalities)
        Me._tbl_ReminderPriceJournals = New EntitySet(Of tbl_ReminderPriceJournal)(AddressOf Me.attach_tbl_ReminderPriceJournals, AddressOf Me.detach_tbl_ReminderPriceJournals)
        ' An empty EntityRef reports HasLoadedOrAssignedValue as False. That is what lets the
        ' key columns be set directly until a reference is assigned or loaded.
        Me._tbl_Account = CType(Nothing, EntityRef(Of tbl_Account))
        Me._tbl_AnimalSpecy = CType(Nothing, EntityRef(Of tbl_AnimalSpecy))
        Me._tbl_Department = CType(Nothing, EntityRef(Of tbl_Department))
        Me._tbl_Account1 = CType(Nothing, EntityRef(Of tbl_Account))
        Me._tbl_Account2 = CType(Nothing, EntityRef(Of tbl_Account))
        Me._tbl_RTFTemplateMetaData = CType(Nothing, EntityRef(Of tbl_RTFTemplateMetaData))
    End Sub

    ''' <summary>
    ''' Identity column: the database assigns the value on insert and AutoSync copies it back. A
    ''' value set on a new entry is not sent with the insert.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' The setter compares the old and new values, so setting the same ID again raises no
            ' events.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountIDFee", DbType:="Int")> _
    Public Property col_AccountIDFee() As System.Nullable(Of Integer)
        Get
            Return Me._col_AccountIDFee
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal, so clearing an already empty
            ' key raises no events.
            If (Me._col_AccountIDFee.Equals(value) = False) Then
                ' Once the account reference is loaded or assigned, the key cannot be changed
                ' on its own, because the two would then disagree. Change tbl_Account instead.
                ' Setting the same value again, including Nothing over Nothing, passes without
                ' an exception.
                If Me._tbl_Account.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AccountIDFee = value
                Me.SendPropertyChanged("col_AccountIDFee")
            End If
        End Set
    End Property

    ''' <summary>
    ''' col_AnimalSpeciesID is bound to tbl_AnimalSpecy and follows the same rule as the fee account
    ''' key.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AnimalSpeciesID", DbType:="Int")> _
    Public Property col_AnimalSpeciesID() As System.Nullable(Of Integer)
        Get
            Return Me._col_AnimalSpeciesID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_AnimalSpeciesID.Equals(value) = False) Then
                ' Once a species is loaded or assigned, only the tbl_AnimalSpecy setter may change
                ' this key.
                If Me._tbl_AnimalSpecy.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AnimalSpeciesID = value
                Me.SendPropertyChanged("col_AnimalSpeciesID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' col_DepartmentID is bound to tbl_Department in the same way.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DepartmentID", DbType:="Int")> _
    Public Property col_DepartmentID() As System.Nullable(Of Integer)
        Get
            Return Me._col_DepartmentID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_DepartmentID.Equals(value) = False) Then
                ' This guard throws whenever the key really changes while a department reference
                ' is held, even if that reference is Nothing after an assignment.
                If Me._tbl_Department.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a plain key with no association. OnSaving overwrites it on every insert, update
    ''' and delete.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Any value set here lasts only until the next save, because OnSaving replaces it.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column holds at most 250 characters and may be Nothing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BillText", DbType:="NVarChar(250)")> _
    Public Property col_BillText() As String
        Get
            Return Me._col_BillText
        End Get
        Set(ByVal value As String)
            ' String.Equals treats Nothing and an empty string as different. Switching between
            ' them raises change events and marks the column as changed.
            If (String.Equals(Me._col_BillText, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_BillText = value
                Me.SendPropertyChanged("col_BillText")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money columns keep four decimal places, and finer values are rounded by the database.
    ''' The same holds for the other price and point columns.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PointFee", DbType:="Money")> _
    Public Property col_PointFee() As System.Nullable(Of Decimal)
        Get
            Return Me._col_PointFee
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._col_PointFee.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PointFee = value
                Me.SendPropertyChanged("col_PointFee")
            End If
        End Set
    End Property

    ''' <summary>
    ''' PriceIncludingTax reads this value, but setting it raises a changed event for col_PriceFee
    ''' only. Listeners are not told that PriceIncludingTax has changed too.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceFee", DbType:="Money")> _
    Public Property col_PriceFee() As System.Nullable(Of Decimal)
        Get
            Return Me._col_PriceFee
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._col_PriceFee.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceFee = value
                Me.SendPropertyChanged("col_PriceFee")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column is NOT NULL, so a new entry needs a price text before submit or the insert
    ''' is rejected.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceText", DbType:="NVarChar(250) NOT NULL", CanBeNull:=False)> _
    Public Property col_PriceText() As String
        Get
            Return Me._col_PriceText
        End Get
        Set(ByVal value As String)
            ' The comparison is ordinal and case sensitive, so changing only the letter case
            ' raises change events.
            If (String.Equals(Me._col_PriceText, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceText = value
                Me.SendPropertyChanged("col_PriceText")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a plain integer column with no reference, so any value is accepted here without a
    ''' guard.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceGroupID", DbType:="Int")> _
    Public Property col_PriceGroupID() As System.Nullable(Of Integer)
        Get
            Return Me._col_PriceGroupID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_PriceGroupID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceGroupID = value
                Me.SendPropertyChanged("col_PriceGroupID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The medicine account key is bound to tbl_Account1, not to tbl_Account.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountIDMedicine", DbType:="Int")> _
    Public Property col_AccountIDMedicine() As System.Nullable(Of Integer)
        Get
            Return Me._col_AccountIDMedicine
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_AccountIDMedicine.Equals(value) = False) Then
                ' After tbl_Account1 is loaded or assigned, change the medicine account through
                ' that property instead.
                If Me._tbl_Account1.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AccountIDMedicine = value
                Me.SendPropertyChanged("col_AccountIDMedicine")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The equipment account key is bound to tbl_Account2.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountIDEquipment", DbType:="Int")> _
    Public Property col_AccountIDEquipment() As System.Nullable(Of Integer)
        Get
            Return Me._col_AccountIDEquipment
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_AccountIDEquipment.Equals(value) = False) Then
                ' The guard watches _tbl_Account2, which matches the reference that
                ' PriceIncludingTax reads for equipment.
                If Me._tbl_Account2.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AccountIDEquipment = value
                Me.SendPropertyChanged("col_AccountIDEquipment")
            End If
        End Set
    End Property

    ''' <summary>
    ''' PriceIncludingTax reads this price. Nothing leaves the medicine part out of the sum, while 0
    ''' keeps it in and still runs the account lookup.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceMedicine", DbType:="Money")> _
    Public Property col_PriceMedicine() As System.Nullable(Of Decimal)
        Get
            Return Me._col_PriceMedicine
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._col_PriceMedicine.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceMedicine = value
                Me.SendPropertyChanged("col_PriceMedicine")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The equipment price is read by PriceIncludingTax like the medicine price, and its changes do
    ''' not announce PriceIncludingTax either.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceEquipment", DbType:="Money")> _
    Public Property col_PriceEquipment() As System.Nullable(Of Decimal)
        Get
            Return Me._col_PriceEquipment
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._col_PriceEquipment.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceEquipment = value
                Me.SendPropertyChanged("col_PriceEquipment")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The point columns are stored and tracked, but PriceIncludingTax does not read them.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PointMedicine", DbType:="Money")> _
    Public Property col_PointMedicine() As System.Nullable(Of Decimal)
        Get
            Return Me._col_PointMedicine
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._col_PointMedicine.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PointMedicine = value
                Me.SendPropertyChanged("col_PointMedicine")
            End If
        End Set
    End Property

    ''' <summary>
    ''' col_PointEquipment has no guard and no reference; it is a plain money column.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PointEquipment", DbType:="Money")> _
    Public Property col_PointEquipment() As System.Nullable(Of Decimal)
        Get
            Return Me._col_PointEquipment
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._col_PointEquipment.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PointEquipment = value
                Me.SendPropertyChanged("col_PointEquipment")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column is a nullable Int, and nothing here limits it to particular values.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsJustUsedInPriceCollection", DbType:="Int")> _
    Public Property col_IsJustUsedInPriceCollection() As System.Nullable(Of Integer)
        Get
            Return Me._col_IsJustUsedInPriceCollection
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_IsJustUsedInPriceCollection.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsJustUsedInPriceCollection = value
                Me.SendPropertyChanged("col_IsJustUsedInPriceCollection")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column is also a nullable Int with no checks in its setter.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ImplyDeadAnimal", DbType:="Int")> _
    Public Property col_ImplyDeadAnimal() As System.Nullable(Of Integer)
        Get
            Return Me._col_ImplyDeadAnimal
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_ImplyDeadAnimal.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ImplyDeadAnimal = value
                Me.SendPropertyChanged("col_ImplyDeadAnimal")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column holds at most 15 characters.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceCode", DbType:="NVarChar(15)")> _
    Public Property col_PriceCode() As String
        Get
            Return Me._col_PriceCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_PriceCode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceCode = value
                Me.SendPropertyChanged("col_PriceCode")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a plain integer column with no reference or guard.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PriceJournalTypeEnumID", DbType:="Int")> _
    Public Property col_PriceJournalTypeEnumID() As System.Nullable(Of Integer)
        Get
            Return Me._col_PriceJournalTypeEnumID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_PriceJournalTypeEnumID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PriceJournalTypeEnumID = value
                Me.SendPropertyChanged("col_PriceJournalTypeEnumID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' col_TriggerTemplateId is the key bound to tbl_RTFTemplateMetaData.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TriggerTemplateId", DbType:="Int")> _
    Public Property col_TriggerTemplateId() As System.Nullable(Of Integer)
        Get
            Return Me._col_TriggerTemplateId
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_TriggerTemplateId.Equals(value) = False) Then
                ' Once a template reference is loaded or assigned, change the template through
                ' tbl_RTFTemplateMetaData.
                If Me._tbl_RTFTemplateMetaData.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_TriggerTemplateId = value
                Me.SendPropertyChanged("col_TriggerTemplateId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The children in this set are matched by their col_PriceJournalID against this entry's
    ''' col_ID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceJournal_tbl_AutomaticDebitationPriceJournal", Storage:="_tbl_AutomaticDebitationPriceJournals", ThisKey:="col_ID", OtherKey:="col_PriceJournalID")> _
    Public Property tbl_AutomaticDebitationPriceJournals() As EntitySet(Of tbl_AutomaticDebitationPriceJournal)
        Get
            ' The getter hands out the live set itself, so adding or removing through it runs the
            ' attach and detach callbacks.
            Return Me._tbl_AutomaticDebitationPriceJournals
        End Get
        Set(ByVal value As EntitySet(Of tbl_AutomaticDebitationPriceJournal))
            ' Assign replaces the contents of the existing set, not the set itself. The attach
            ' and detach callbacks wired in the constructor therefore keep firing for every
            ' child that moves in or out.
            Me._tbl_AutomaticDebitationPriceJournals.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceJournal_tbl_CollectionJournalPrice", Storage:="_tbl_CollectionJournalPrices", ThisKey:="col_ID", OtherKey:="col_PriceJournalID")> _
    Public Property tbl_CollectionJournalPrices() As EntitySet(Of tbl_CollectionJournalPrice)
        Get
            Return Me._tbl_CollectionJournalPrices
        End Get
        Set(ByVal value As EntitySet(Of tbl_CollectionJournalPrice))
            ' Assign works like the setter above: the set object stays the same and only its
            ' contents change.
            Me._tbl_CollectionJournalPrices.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceJournal_tbl_HospitaliseDailyFeePlan", Storage:="_tbl_HospitaliseDailyFeePlans", ThisKey:="col_ID", OtherKey:="col_PriceJournalID")> _
    Public Property tbl_HospitaliseDailyFeePlans() As EntitySet(Of tbl_HospitaliseDailyFeePlan)
        Get
            Return Me._tbl_HospitaliseDailyFeePlans
        End Get
        Set(ByVal value As EntitySet(Of tbl_HospitaliseDailyFeePlan))
            ' Daily fee plans link back through col_PriceJournalID, as most of these child sets
            ' do.
            Me._tbl_HospitaliseDailyFeePlans.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceJournal_tbl_HospitaliseTreatmentPlan", Storage:="_tbl_HospitaliseTreatmentPlans", ThisKey:="col_ID", OtherKey:="col_PriceJournalID")> _
    Public Property tbl_HospitaliseTreatmentPlans() As EntitySet(Of tbl_HospitaliseTreatmentPlan)
        Get
            Return Me._tbl_HospitaliseTreatmentPlans
        End Get
        Set(ByVal value As EntitySet(Of tbl_HospitaliseTreatmentPlan))
            ' Replacing the contents detaches each old child and attaches each new one through the
            ' callbacks.
            Me._tbl_HospitaliseTreatmentPlans.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceJournal_tbl_LabAnalysi", Storage:="_tbl_LabAnalysis", ThisKey:="col_ID", OtherKey:="col_PriceJournalID")> _
    Public Property tbl_LabAnalysis() As EntitySet(Of tbl_LabAnalysi)
        Get
            Return Me._tbl_LabAnalysis
        End Get
        Set(ByVal value As EntitySet(Of tbl_LabAnalysi))
            ' The property is named tbl_LabAnalysis and its element type tbl_LabAnalysi, as
            ' declared.
            Me._tbl_LabAnalysis.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceJournal_tbl_LabBasicCharge", Storage:="_tbl_LabBasicCharges", ThisKey:="col_ID", OtherKey:="col_PriceJournalID")> _
    Public Property tbl_LabBasicCharges() As EntitySet(Of tbl_LabBasicCharge)
        Get
            Return Me._tbl_LabBasicCharges
        End Get
        Set(ByVal value As EntitySet(Of tbl_LabBasicCharge))
            ' Lab basic charges link back through col_PriceJournalID.
            Me._tbl_LabBasicCharges.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceJournal_tbl_LabProfile", Storage:="_tbl_LabProfiles", ThisKey:="col_ID", OtherKey:="col_PriceJournalID")> _
    Public Property tbl_LabProfiles() As EntitySet(Of tbl_LabProfile)
        Get
            Return Me._tbl_LabProfiles
        End Get
        Set(ByVal value As EntitySet(Of tbl_LabProfile))
            ' Lab profiles are replaced through Assign, like the other sets.
            Me._tbl_LabProfiles.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceJournal_tbl_MedicineAdmin", Storage:="_tbl_MedicineAdmins", ThisKey:="col_ID", OtherKey:="col_PriceJournalID")> _
    Public Property tbl_MedicineAdmins() As EntitySet(Of tbl_MedicineAdmin)
        Get
            Return Me._tbl_MedicineAdmins
        End Get
        Set(ByVal value As EntitySet(Of tbl_MedicineAdmin))
            ' Medicine admins link back through col_PriceJournalID.
            Me._tbl_MedicineAdmins.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceJournal_tbl_MedicinePackage", Storage:="_tbl_MedicinePackages", ThisKey:="col_ID", OtherKey:="col_PriceJournalID")> _
    Public Property tbl_MedicinePackages() As EntitySet(Of tbl_MedicinePackage)
        Get
            Return Me._tbl_MedicinePackages
        End Get
        Set(ByVal value As EntitySet(Of tbl_MedicinePackage))
            ' Medicine packages are handled the same way.
            Me._tbl_MedicinePackages.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceJournal_tbl_MedicinePrice", Storage:="_tbl_MedicinePrices", ThisKey:="col_ID", OtherKey:="col_PriceJournalID")> _
    Public Property tbl_MedicinePrices() As EntitySet(Of tbl_MedicinePrice)
        Get
            Return Me._tbl_MedicinePrices
        End Get
        Set(ByVal value As EntitySet(Of tbl_MedicinePrice))
            ' Medicine prices link back through col_PriceJournalID as well.
            Me._tbl_MedicinePrices.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceJournal_tbl_RadExaminationPriceJournal", Storage:="_tbl_RadExaminationPriceJournals", ThisKey:="col_ID", OtherKey:="col_PriceJournalID")> _
    Public Property tbl_RadExaminationPriceJournals() As EntitySet(Of tbl_RadExaminationPriceJournal)
        Get
            Return Me._tbl_RadExaminationPriceJournals
        End Get
        Set(ByVal value As EntitySet(Of tbl_RadExaminationPriceJournal))
            ' Radiology examination entries link back through col_PriceJournalID.
            Me._tbl_RadExaminationPriceJournals.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other child lists, modalities point back through
    ''' col_BasicChargePriceJournalID rather than col_PriceJournalID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceJournal_tbl_RadModality", Storage:="_tbl_RadModalities", ThisKey:="col_ID", OtherKey:="col_BasicChargePriceJournalID")> _
    Public Property tbl_RadModalities() As EntitySet(Of tbl_RadModality)
        Get
            Return Me._tbl_RadModalities
        End Get
        Set(ByVal value As EntitySet(Of tbl_RadModality))
            ' The attach and detach callbacks for modalities set the child's tbl_PriceJournal
            ' reference, even though the child's key column has a different name.
            Me._tbl_RadModalities.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_PriceJournal_tbl_ReminderPriceJournal", Storage:="_tbl_ReminderPriceJournals", ThisKey:="col_ID", OtherKey:="col_PriceJournalID")> _
    Public Property tbl_ReminderPriceJournals() As EntitySet(Of tbl_ReminderPriceJournal)
        Get
            Return Me._tbl_ReminderPriceJournals
        End Get
        Set(ByVal value As EntitySet(Of tbl_ReminderPriceJournal))
            ' Reminder entries are the last child set, and they link back through
            ' col_PriceJournalID.
            Me._tbl_ReminderPriceJournals.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' This is the fee account, keyed by col_AccountIDFee and paired with the account's
    ''' tbl_PriceJournals list.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Account_tbl_PriceJournal", Storage:="_tbl_Account", ThisKey:="col_AccountIDFee", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Account() As tbl_Account
        Get
            Return Me._tbl_Account.Entity
        End Get
        Set(ByVal value As tbl_Account)
            ' The old account is captured before anything changes, so it can be removed from its
            ' list below.
            Dim previousValue As tbl_Account = Me._tbl_Account.Entity
            ' This also runs when the value is unchanged but the reference was never loaded. A
            ' first assignment, even of Nothing, therefore marks the reference as assigned and
            ' fixes col_AccountIDFee to match.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Account.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    ' The reference is cleared before the old account's list is told. If that
                    ' removal calls back into this setter with Nothing, the call finds nothing
                    ' to change and does nothing.
                    Me._tbl_Account.Entity = Nothing
                    previousValue.tbl_PriceJournals.Remove(Me)
                End If
                Me._tbl_Account.Entity = value
                If ((value Is Nothing) = False) Then
                    ' The reference is already set on the line above, so if the account's list
                    ' calls back into this setter with the same account, the call finds nothing to
                    ' change.
                    value.tbl_PriceJournals.Add(Me)
                    ' The key field is written directly. Going through col_AccountIDFee would
                    ' throw here, because the reference now holds an assigned value.
                    Me._col_AccountIDFee = value.col_ID
                Else
                    Me._col_AccountIDFee = CType(Nothing, System.Nullable(Of Integer))
                End If
                ' Only tbl_Account is named in the changed event, although col_AccountIDFee was
                ' also updated on the way.
                Me.SendPropertyChanged("tbl_Account")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The species reference is keyed by col_AnimalSpeciesID and paired with the species'
    ''' tbl_PriceJournals list.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AnimalSpecy_tbl_PriceJournal", Storage:="_tbl_AnimalSpecy", ThisKey:="col_AnimalSpeciesID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_AnimalSpecy() As tbl_AnimalSpecy
        Get
            Return Me._tbl_AnimalSpecy.Entity
        End Get
        Set(ByVal value As tbl_AnimalSpecy)
            Dim previousValue As tbl_AnimalSpecy = Me._tbl_AnimalSpecy.Entity
            ' As with the fee account, the first assignment runs even when it matches the current
            ' value, because the reference has not been loaded or assigned yet.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_AnimalSpecy.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_AnimalSpecy.Entity = Nothing
                    ' The reference is cleared before the old species is told, so a call back from
                    ' that removal finds nothing to undo.
                    previousValue.tbl_PriceJournals.Remove(Me)
                End If
                Me._tbl_AnimalSpecy.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_PriceJournals.Add(Me)
                    ' Writing the field directly avoids the guard in col_AnimalSpeciesID, which
                    ' would throw now that a value is assigned.
                    Me._col_AnimalSpeciesID = value.col_ID
                Else
                    Me._col_AnimalSpeciesID = CType(Nothing, System.Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_AnimalSpecy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The department reference is keyed by col_DepartmentID and paired with the department's
    ''' tbl_PriceJournals list.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Department_tbl_PriceJournal", Storage:="_tbl_Department", ThisKey:="col_DepartmentID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Department() As tbl_Department
        Get
            Return Me._tbl_Department.Entity
        End Get
        Set(ByVal value As tbl_Department)
            Dim previousValue As tbl_Department = Me._tbl_Department.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Department.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Department.Entity = Nothing
                    ' The entry leaves the old department's list before it joins the new one.
                    previousValue.tbl_PriceJournals.Remove(Me)
                End If
                Me._tbl_Department.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_PriceJournals.Add(Me)
                    Me._col_DepartmentID = value.col_ID
                Else
                    ' Assigning Nothing clears the key as well, so the row is saved with no
                    ' department.
                    Me._col_DepartmentID = CType(Nothing, System.Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_Department")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the medicine account, keyed by col_AccountIDMedicine and paired with the
    ''' account's tbl_PriceJournals1 list. Using a different list here would file this entry
    ''' under the wrong role on the account.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Account_tbl_PriceJournal1", Storage:="_tbl_Account1", ThisKey:="col_AccountIDMedicine", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Account1() As tbl_Account
        Get
            ' PriceIncludingTax reads this getter for the medicine part.
            Return Me._tbl_Account1.Entity
        End Get
        Set(ByVal value As tbl_Account)
            Dim previousValue As tbl_Account = Me._tbl_Account1.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Account1.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Account1.Entity = Nothing
                    previousValue.tbl_PriceJournals1.Remove(Me)
                End If
                Me._tbl_Account1.Entity = value
                If ((value Is Nothing) = False) Then
                    ' The entry joins tbl_PriceJournals1 on the new account, the list used for the
                    ' medicine role.
                    value.tbl_PriceJournals1.Add(Me)
                    Me._col_AccountIDMedicine = value.col_ID
                Else
                    Me._col_AccountIDMedicine = CType(Nothing, System.Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_Account1")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the equipment account, keyed by col_AccountIDEquipment and paired with the
    ''' account's tbl_PriceJournals2 list.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Account_tbl_PriceJournal2", Storage:="_tbl_Account2", ThisKey:="col_AccountIDEquipment", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Account2() As tbl_Account
        Get
            Return Me._tbl_Account2.Entity
        End Get
        Set(ByVal value As tbl_Account)
            ' The equipment reference takes the same steps as the fee and medicine references, but
            ' with tbl_PriceJournals2 on the account.
            Dim previousValue As tbl_Account = Me._tbl_Account2.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Account2.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Account2.Entity = Nothing
                    previousValue.tbl_PriceJournals2.Remove(Me)
                End If
                Me._tbl_Account2.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_PriceJournals2.Add(Me)
                    ' This keeps col_AccountIDEquipment equal to the linked account's col_ID.
                    Me._col_AccountIDEquipment = value.col_ID
                Else
                    Me._col_AccountIDEquipment = CType(Nothing, System.Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_Account2")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The template reference is keyed by col_TriggerTemplateId and paired with the template's
    ''' tbl_PriceJournals list.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_RTFTemplateMetaData_tbl_PriceJournal", Storage:="_tbl_RTFTemplateMetaData", ThisKey:="col_TriggerTemplateId", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_RTFTemplateMetaData() As tbl_RTFTemplateMetaData
        Get
            Return Me._tbl_RTFTemplateMetaData.Entity
        End Get
        Set(ByVal value As tbl_RTFTemplateMetaData)
            Dim previousValue As tbl_RTFTemplateMetaData = Me._tbl_RTFTemplateMetaData.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_RTFTemplateMetaData.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_RTFTemplateMetaData.Entity = Nothing
                    previousValue.tbl_PriceJournals.Remove(Me)
                End If
                Me._tbl_RTFTemplateMetaData.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_PriceJournals.Add(Me)
                    ' Setting a template copies its col_ID into col_TriggerTemplateId without
                    ' raising an event for that column.
                    Me._col_TriggerTemplateId = value.col_ID
                Else
                    Me._col_TriggerTemplateId = CType(Nothing, System.Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_RTFTemplateMetaData")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setters and callbacks raise this event before they change a value.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' This event carries the name of the changed property, or the name of the reference for
    ''' association changes.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Every caller gets the same shared args object, so a handler cannot tell which property is
    ''' about to change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the event's backing field. It is Nothing while no handler
        ' is attached, and raising is skipped then.
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new args object is created on each call, carrying the property name passed in.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    Private Sub attach_tbl_AutomaticDebitationPriceJournals(ByVal entity As tbl_AutomaticDebitationPriceJournal)
        ' This entry signals it is about to change before the child's reference moves. A
        ' change tracker listening here can snapshot the entry first.
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    ''' <summary>
    ''' Removing a child from this set clears its back reference, so it no longer points to this
    ''' entry.
    ''' </summary>
    Private Sub detach_tbl_AutomaticDebitationPriceJournals(ByVal entity As tbl_AutomaticDebitationPriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    Private Sub attach_tbl_CollectionJournalPrices(ByVal entity As tbl_CollectionJournalPrice)
        ' Collection journal prices are attached the same way: a changing event first, then the
        ' child's reference is set.
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    Private Sub detach_tbl_CollectionJournalPrices(ByVal entity As tbl_CollectionJournalPrice)
        ' Detaching also raises a changing event on this entry first, before the child changes.
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    Private Sub attach_tbl_HospitaliseDailyFeePlans(ByVal entity As tbl_HospitaliseDailyFeePlan)
        ' The daily fee plan gets this entry as its tbl_PriceJournal.
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    Private Sub detach_tbl_HospitaliseDailyFeePlans(ByVal entity As tbl_HospitaliseDailyFeePlan)
        ' The daily fee plan's reference is cleared when it leaves the set.
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    Private Sub attach_tbl_HospitaliseTreatmentPlans(ByVal entity As tbl_HospitaliseTreatmentPlan)
        ' Treatment plans are attached like daily fee plans.
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    Private Sub detach_tbl_HospitaliseTreatmentPlans(ByVal entity As tbl_HospitaliseTreatmentPlan)
        ' Removing a treatment plan clears its tbl_PriceJournal.
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    Private Sub attach_tbl_LabAnalysis(ByVal entity As tbl_LabAnalysi)
        ' Lab analyses are linked back through tbl_PriceJournal.
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    Private Sub detach_tbl_LabAnalysis(ByVal entity As tbl_LabAnalysi)
        ' Removing a lab analysis clears its reference to this entry.
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    Private Sub attach_tbl_LabBasicCharges(ByVal entity As tbl_LabBasicCharge)
        ' Lab basic charges are attached with the same two steps.
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    Private Sub detach_tbl_LabBasicCharges(ByVal entity As tbl_LabBasicCharge)
        ' A lab basic charge leaving the set loses its reference to this entry.
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    Private Sub attach_tbl_LabProfiles(ByVal entity As tbl_LabProfile)
        ' Lab profiles get this entry as their tbl_PriceJournal.
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    Private Sub detach_tbl_LabProfiles(ByVal entity As tbl_LabProfile)
        ' A lab profile leaving the set has its reference cleared.
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    Private Sub attach_tbl_MedicineAdmins(ByVal entity As tbl_MedicineAdmin)
        ' Medicine admins are attached the same way.
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    Private Sub detach_tbl_MedicineAdmins(ByVal entity As tbl_MedicineAdmin)
        ' Removing a medicine admin clears its back reference.
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    Private Sub attach_tbl_MedicinePackages(ByVal entity As tbl_MedicinePackage)
        ' Medicine packages get this entry as their tbl_PriceJournal.
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    Private Sub detach_tbl_MedicinePackages(ByVal entity As tbl_MedicinePackage)
        ' A removed medicine package no longer points to this entry.
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    Private Sub attach_tbl_MedicinePrices(ByVal entity As tbl_MedicinePrice)
        ' Medicine prices are attached with a changing event followed by the reference.
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    Private Sub detach_tbl_MedicinePrices(ByVal entity As tbl_MedicinePrice)
        ' Removing a medicine price clears its back reference.
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    Private Sub attach_tbl_RadExaminationPriceJournals(ByVal entity As tbl_RadExaminationPriceJournal)
        ' Radiology examination entries are linked to this entry here.
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    Private Sub detach_tbl_RadExaminationPriceJournals(ByVal entity As tbl_RadExaminationPriceJournal)
        ' A radiology examination entry leaving the set loses its reference.
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    Private Sub attach_tbl_RadModalities(ByVal entity As tbl_RadModality)
        ' The modality's tbl_PriceJournal is set here, and that reference is tied to
        ' col_BasicChargePriceJournalID.
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    Private Sub detach_tbl_RadModalities(ByVal entity As tbl_RadModality)
        ' Removing a modality clears that same reference.
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

    Private Sub attach_tbl_ReminderPriceJournals(ByVal entity As tbl_ReminderPriceJournal)
        ' Reminder entries are attached the same way as every other child set.
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Me
    End Sub

    Private Sub detach_tbl_ReminderPriceJournals(ByVal entity As tbl_ReminderPriceJournal)
        ' This is the last detach callback, and it clears a reminder entry's reference to this
        ' entry.
        Me.SendPropertyChanging()
        entity.tbl_PriceJournal = Nothing
    End Sub

End Class
