' Maps one row of dbo.tbl_MedicineUnit to a LINQ to SQL entity with four columns and ten
' one-to-many child collections keyed on its identity column. Each column setter stores a new
' value only when it differs from the old one, raising PropertyChanging before the store and
' PropertyChanged after it, so the DataContext can track edits. The constructor creates every
' child EntitySet with attach and detach callbacks, which set or clear the matching back-reference
' on the child. On insert or update, OnValidate fills a missing user id from User.UserId and then
' runs the validation steps before the row is written.
Imports Torritix.Common.Bll
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Security


<Table(Name:="dbo.tbl_MedicineUnit")>
Partial Public Class tbl_MedicineUnit
    Inherits EntityBase
    Implements ILinqToSqlValidate, INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared by all instances and created once; its empty property name tells listeners that the
    ''' entity as a whole is about to change, so the same args suit every setter and every attach or
    ''' detach callback.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer
    Private _col_UserID As Nullable(Of Integer)
    Private _col_MedicineUnit As String
    Private _col_MedicineUnitTypeEnumID As Nullable(Of Integer)
    Private _tbl_MedicineDosages As EntitySet(Of tbl_MedicineDosage)
    Private _tbl_MedicinePreparations As EntitySet(Of tbl_MedicinePreparation)
    Private _tbl_MedicineSubstanceStrengths As EntitySet(Of tbl_MedicineSubstanceStrength)
    Private _tbl_MedicineSubstanceStrengths1 As EntitySet(Of tbl_MedicineSubstanceStrength)
    Private _tbl_CollectionJournalMedicines As EntitySet(Of tbl_CollectionJournalMedicine)
    Private _tbl_HospitaliseMedicinePlans As EntitySet(Of tbl_HospitaliseMedicinePlan)
    Private _tbl_MedicinePackages As EntitySet(Of tbl_MedicinePackage)
    Private _tbl_MedicinePackages1 As EntitySet(Of tbl_MedicinePackage)
    Private _tbl_HospitaliseMedicineWorklists As EntitySet(Of tbl_HospitaliseMedicineWorklist)
    Private _tbl_HospitaliseMedicinePlanTemplates As EntitySet(Of tbl_HospitaliseMedicinePlanTemplate)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged


    ''' <summary>
    ''' Returns the identity key, which is 0 for a new entity until an insert writes the generated
    ''' value back through AutoSync.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Returns the unit text, which is Nothing on a freshly constructed entity until
    ''' col_MedicineUnit is set.
    ''' </summary>
    Public Overrides Function ToString() As String

        Return col_MedicineUnit

    End Function

    Public Sub Validate() Implements ILinqToSqlValidate.Validate


    End Sub

    ''' <summary>
    ''' LINQ to SQL looks up a private OnValidate(ChangeAction) method by name and calls it during
    ''' SubmitChanges, so renaming it or changing its signature silently drops this check; deletes
    ''' pass through untouched.
    ''' </summary>
    Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)

        If action = System.Data.Linq.ChangeAction.Insert Or action = System.Data.Linq.ChangeAction.Update Then
            ' With col_UserID Nothing, the comparison with 0 yields Nothing, which If treats as
            ' False, so OrElse moves on to the Is Nothing test; an id of 0 or Nothing is therefore
            ' replaced, while an id such as 7 is kept.
            If col_UserID = 0 OrElse col_UserID Is Nothing Then

                col_UserID = User.UserId

            End If
            ' Runs after the user id is filled, so Validate and the throw check both see the final
            ' value; Validate itself does nothing here.
            Validate()
            Me.ThrowExceptionOnValidationError()

        End If

    End Sub

    ''' <summary>
    ''' Each child set must exist before any association property is read or assigned, because those
    ''' properties use the field without a null check.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_MedicineDosages = New EntitySet(Of tbl_MedicineDosage)(AddressOf Me.attach_tbl_MedicineDosages, AddressOf Me.detach_tbl_MedicineDosages)
        Me._tbl_MedicinePreparations = New EntitySet(Of tbl_MedicinePreparation)(AddressOf Me.attach_tbl_MedicinePreparations, AddressOf Me.detach_tbl_MedicinePreparations)
        Me._tbl_MedicineSubstanceStrengths = New EntitySet(Of tbl_MedicineSubstanceStrength)(AddressOf Me.attach_tbl_MedicineSubstanceStrengths, AddressOf Me.detach_tbl_MedicineSubstanceStrengths)
        Me._tbl_MedicineSubstanceStrengths1 = New EntitySet(Of tbl_MedicineSubstanceStrength)(AddressOf Me.attach_tbl_MedicineSubstanceStrengths1, AddressOf Me.detach_tbl_MedicineSubstanceStrengths1)
        Me._tbl_CollectionJournalMedicines = New EntitySet(Of tbl_CollectionJournalMedicine)(AddressOf Me.attach_tbl_CollectionJournalMedicines, AddressOf Me.detach_tbl_CollectionJournalMedicines)
        Me._tbl_HospitaliseMedicinePlans = New EntitySet(Of tbl_HospitaliseMedicinePlan)(AddressOf Me.attach_tbl_HospitaliseMedicinePlans, AddressOf Me.detach_tbl_HospitaliseMedicinePlans)
        Me._tbl_MedicinePackages = New EntitySet(Of tbl_MedicinePackage)(AddressOf Me.attach_tbl_MedicinePackages, AddressOf Me.detach_tbl_MedicinePackages)
        Me._tbl_MedicinePackages1 = New EntitySet(Of tbl_MedicinePackage)(AddressOf Me.attach_tbl_MedicinePackages1, AddressOf Me.detach_tbl_MedicinePackages1)
        Me._tbl_HospitaliseMedicineWorklists = New EntitySet(Of tbl_HospitaliseMedicineWorklist)(AddressOf Me.attach_tbl_HospitaliseMedicineWorklists, AddressOf Me.detach_tbl_HospitaliseMedicineWorklists)
        Me._tbl_HospitaliseMedicinePlanTemplates = New EntitySet(Of tbl_HospitaliseMedicinePlanTemplate)(AddressOf Me.attach_tbl_HospitaliseMedicinePlanTemplates, AddressOf Me.detach_tbl_HospitaliseMedicinePlanTemplates)
    End Sub

    ''' <summary>
    ''' Primary key generated by the database; AutoSync.OnInsert makes LINQ to SQL read the new
    ''' identity back into _col_ID after the insert, which is what GetID later returns.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Skips the events when the value is unchanged, so re-assigning the current key does
            ' not mark the entity as modified.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable.Equals treats two Nothing values as equal and Nothing as unequal to any
            ' number, so Nothing to Nothing raises no events, while Nothing to 0 does.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The database rejects null and anything longer than 150 characters here; the setter checks
    ''' neither, so such values fail only when changes are submitted.
    ''' </summary>
    <Column(Storage:="_col_MedicineUnit", DbType:="NVarChar(150) NOT NULL", CanBeNull:=False)>
    Public Property col_MedicineUnit() As String
        Get
            Return Me._col_MedicineUnit
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side and compares ordinally, so
            ' changing "mg" to "MG" counts as a change and raises both events.
            If (String.Equals(Me._col_MedicineUnit, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MedicineUnit = value
                Me.SendPropertyChanged("col_MedicineUnit")
            End If
        End Set
    End Property

    <Column(Storage:="_col_MedicineUnitTypeEnumID", DbType:="Int")>
    Public Property col_MedicineUnitTypeEnumID() As Nullable(Of Integer)
        Get
            Return Me._col_MedicineUnitTypeEnumID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_MedicineUnitTypeEnumID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MedicineUnitTypeEnumID = value
                Me.SendPropertyChanged("col_MedicineUnitTypeEnumID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Each association joins this entity's col_ID to the named foreign-key column on the child
    ''' table; the getter hands out the live set, which the constructor created.
    ''' </summary>
    <Association(Name:="tbl_MedicineUnit_tbl_MedicineDosage", Storage:="_tbl_MedicineDosages", ThisKey:="col_ID", OtherKey:="col_MedicineUnitID")>
    Public Property tbl_MedicineDosages() As EntitySet(Of tbl_MedicineDosage)
        Get
            Return Me._tbl_MedicineDosages
        End Get
        Set(ByVal value As EntitySet(Of tbl_MedicineDosage))
            ' Assign copies the given items into the existing set instead of swapping the field,
            ' so the attach and detach callbacks wired in the constructor stay in force and fire
            ' for each removed and added child.
            Me._tbl_MedicineDosages.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_MedicineUnit_tbl_MedicinePreparation", Storage:="_tbl_MedicinePreparations", ThisKey:="col_ID", OtherKey:="col_MedicineUnitID")>
    Public Property tbl_MedicinePreparations() As EntitySet(Of tbl_MedicinePreparation)
        Get
            Return Me._tbl_MedicinePreparations
        End Get
        Set(ByVal value As EntitySet(Of tbl_MedicinePreparation))
            Me._tbl_MedicinePreparations.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Two associations lead to tbl_MedicineSubstanceStrength: this one matches
    ''' col_StrengthMedicineUnitID and is kept in step through the child's tbl_MedicineUnit
    ''' property.
    ''' </summary>
    <Association(Name:="tbl_MedicineUnit_tbl_MedicineSubstanceStrength", Storage:="_tbl_MedicineSubstanceStrengths", ThisKey:="col_ID", OtherKey:="col_StrengthMedicineUnitID")>
    Public Property tbl_MedicineSubstanceStrengths() As EntitySet(Of tbl_MedicineSubstanceStrength)
        Get
            Return Me._tbl_MedicineSubstanceStrengths
        End Get
        Set(ByVal value As EntitySet(Of tbl_MedicineSubstanceStrength))
            Me._tbl_MedicineSubstanceStrengths.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' The second link to tbl_MedicineSubstanceStrength matches col_NamingMedicineUnitID, and its
    ''' callbacks use the child's tbl_MedicineUnit1 property, so the two sets must not be swapped.
    ''' </summary>
    <Association(Name:="tbl_MedicineUnit_tbl_MedicineSubstanceStrength1", Storage:="_tbl_MedicineSubstanceStrengths1", ThisKey:="col_ID", OtherKey:="col_NamingMedicineUnitID")>
    Public Property tbl_MedicineSubstanceStrengths1() As EntitySet(Of tbl_MedicineSubstanceStrength)
        Get
            Return Me._tbl_MedicineSubstanceStrengths1
        End Get
        Set(ByVal value As EntitySet(Of tbl_MedicineSubstanceStrength))
            Me._tbl_MedicineSubstanceStrengths1.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_MedicineUnit_tbl_CollectionJournalMedicine", Storage:="_tbl_CollectionJournalMedicines", ThisKey:="col_ID", OtherKey:="col_DoseMedicineUnitID")>
    Public Property tbl_CollectionJournalMedicines() As EntitySet(Of tbl_CollectionJournalMedicine)
        Get
            Return Me._tbl_CollectionJournalMedicines
        End Get
        Set(ByVal value As EntitySet(Of tbl_CollectionJournalMedicine))
            Me._tbl_CollectionJournalMedicines.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_MedicineUnit_tbl_HospitaliseMedicinePlan", Storage:="_tbl_HospitaliseMedicinePlans", ThisKey:="col_ID", OtherKey:="col_MedicineUnitID")>
    Public Property tbl_HospitaliseMedicinePlans() As EntitySet(Of tbl_HospitaliseMedicinePlan)
        Get
            Return Me._tbl_HospitaliseMedicinePlans
        End Get
        Set(ByVal value As EntitySet(Of tbl_HospitaliseMedicinePlan))
            Me._tbl_HospitaliseMedicinePlans.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Two associations lead to tbl_MedicinePackage: this one matches col_MedicineUnitID and is
    ''' paired with the child's tbl_MedicineUnit property.
    ''' </summary>
    <Association(Name:="tbl_MedicineUnit_tbl_MedicinePackage", Storage:="_tbl_MedicinePackages", ThisKey:="col_ID", OtherKey:="col_MedicineUnitID")>
    Public Property tbl_MedicinePackages() As EntitySet(Of tbl_MedicinePackage)
        Get
            Return Me._tbl_MedicinePackages
        End Get
        Set(ByVal value As EntitySet(Of tbl_MedicinePackage))
            Me._tbl_MedicinePackages.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Matches col_DefaultMedicineUnitID and is paired with the child's tbl_MedicineUnit1 property,
    ''' kept apart from tbl_MedicinePackages above.
    ''' </summary>
    <Association(Name:="tbl_MedicineUnit_tbl_MedicinePackage1", Storage:="_tbl_MedicinePackages1", ThisKey:="col_ID", OtherKey:="col_DefaultMedicineUnitID")>
    Public Property tbl_MedicinePackages1() As EntitySet(Of tbl_MedicinePackage)
        Get
            Return Me._tbl_MedicinePackages1
        End Get
        Set(ByVal value As EntitySet(Of tbl_MedicinePackage))
            Me._tbl_MedicinePackages1.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_MedicineUnit_tbl_HospitaliseMedicineWorklist", Storage:="_tbl_HospitaliseMedicineWorklists", ThisKey:="col_ID", OtherKey:="col_MedicineUnitID")>
    Public Property tbl_HospitaliseMedicineWorklists() As EntitySet(Of tbl_HospitaliseMedicineWorklist)
        Get
            Return Me._tbl_HospitaliseMedicineWorklists
        End Get
        Set(ByVal value As EntitySet(Of tbl_HospitaliseMedicineWorklist))
            Me._tbl_HospitaliseMedicineWorklists.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_MedicineUnit_tbl_HospitaliseMedicinePlanTemplate", Storage:="_tbl_HospitaliseMedicinePlanTemplates", ThisKey:="col_ID", OtherKey:="col_MedicineUnitID")>
    Public Property tbl_HospitaliseMedicinePlanTemplates() As EntitySet(Of tbl_HospitaliseMedicinePlanTemplate)
        Get
            Return Me._tbl_HospitaliseMedicinePlanTemplates
        End Get
        Set(ByVal value As EntitySet(Of tbl_HospitaliseMedicinePlanTemplate))
            Me._tbl_HospitaliseMedicinePlanTemplates.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Reads the event's hidden backing field, which is Nothing while no handler is attached, so a
    ''' detached entity builds no event args.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Allocates new args per call because each carries the name of the property that changed,
    ''' unlike the shared changing args.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Raises PropertyChanging on this parent first, so its tracked state is captured before the
    ''' child's back-reference is pointed at this unit.
    ''' </summary>
    Private Sub attach_tbl_MedicineDosages(ByVal entity As tbl_MedicineDosage)
        Me.SendPropertyChanging()
        entity.tbl_MedicineUnit = Me
    End Sub

    ''' <summary>
    ''' Clears the child's back-reference when it leaves the set, so the child no longer points at
    ''' this unit.
    ''' </summary>
    Private Sub detach_tbl_MedicineDosages(ByVal entity As tbl_MedicineDosage)
        Me.SendPropertyChanging()
        entity.tbl_MedicineUnit = Nothing
    End Sub

    Private Sub attach_tbl_MedicinePreparations(ByVal entity As tbl_MedicinePreparation)
        Me.SendPropertyChanging()
        entity.tbl_MedicineUnit = Me
    End Sub

    Private Sub detach_tbl_MedicinePreparations(ByVal entity As tbl_MedicinePreparation)
        Me.SendPropertyChanging()
        entity.tbl_MedicineUnit = Nothing
    End Sub

    Private Sub attach_tbl_MedicineSubstanceStrengths(ByVal entity As tbl_MedicineSubstanceStrength)
        Me.SendPropertyChanging()
        entity.tbl_MedicineUnit = Me
    End Sub

    Private Sub detach_tbl_MedicineSubstanceStrengths(ByVal entity As tbl_MedicineSubstanceStrength)
        Me.SendPropertyChanging()
        entity.tbl_MedicineUnit = Nothing
    End Sub

    ''' <summary>
    ''' Uses tbl_MedicineUnit1 because this set belongs to the col_NamingMedicineUnitID association;
    ''' pointing it at tbl_MedicineUnit would move the child to the other relation.
    ''' </summary>
    Private Sub attach_tbl_MedicineSubstanceStrengths1(ByVal entity As tbl_MedicineSubstanceStrength)
        Me.SendPropertyChanging()
        entity.tbl_MedicineUnit1 = Me
    End Sub

    ''' <summary>
    ''' Clears only the naming-unit link, so the child's strength-unit link is left as it was.
    ''' </summary>
    Private Sub detach_tbl_MedicineSubstanceStrengths1(ByVal entity As tbl_MedicineSubstanceStrength)
        Me.SendPropertyChanging()
        entity.tbl_MedicineUnit1 = Nothing
    End Sub

    Private Sub attach_tbl_CollectionJournalMedicines(ByVal entity As tbl_CollectionJournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_MedicineUnit = Me
    End Sub

    Private Sub detach_tbl_CollectionJournalMedicines(ByVal entity As tbl_CollectionJournalMedicine)
        Me.SendPropertyChanging()
        entity.tbl_MedicineUnit = Nothing
    End Sub

    Private Sub attach_tbl_HospitaliseMedicinePlans(ByVal entity As tbl_HospitaliseMedicinePlan)
        Me.SendPropertyChanging()
        entity.tbl_MedicineUnit = Me
    End Sub

    Private Sub detach_tbl_HospitaliseMedicinePlans(ByVal entity As tbl_HospitaliseMedicinePlan)
        Me.SendPropertyChanging()
        entity.tbl_MedicineUnit = Nothing
    End Sub

    Private Sub attach_tbl_MedicinePackages(ByVal entity As tbl_MedicinePackage)
        Me.SendPropertyChanging()
        entity.tbl_MedicineUnit = Me
    End Sub

    Private Sub detach_tbl_MedicinePackages(ByVal entity As tbl_MedicinePackage)
        Me.SendPropertyChanging()
        entity.tbl_MedicineUnit = Nothing
    End Sub

    ''' <summary>
    ''' Uses tbl_MedicineUnit1 because this set belongs to the col_DefaultMedicineUnitID association
    ''' of tbl_MedicinePackage.
    ''' </summary>
    Private Sub attach_tbl_MedicinePackages1(ByVal entity As tbl_MedicinePackage)
        Me.SendPropertyChanging()
        entity.tbl_MedicineUnit1 = Me
    End Sub

    ''' <summary>
    ''' Clears only the default-unit link, so the package keeps its col_MedicineUnitID relation.
    ''' </summary>
    Private Sub detach_tbl_MedicinePackages1(ByVal entity As tbl_MedicinePackage)
        Me.SendPropertyChanging()
        entity.tbl_MedicineUnit1 = Nothing
    End Sub

    Private Sub attach_tbl_HospitaliseMedicineWorklists(ByVal entity As tbl_HospitaliseMedicineWorklist)
        Me.SendPropertyChanging()
        entity.tbl_MedicineUnit = Me
    End Sub

    Private Sub detach_tbl_HospitaliseMedicineWorklists(ByVal entity As tbl_HospitaliseMedicineWorklist)
        Me.SendPropertyChanging()
        entity.tbl_MedicineUnit = Nothing
    End Sub

    Private Sub attach_tbl_HospitaliseMedicinePlanTemplates(ByVal entity As tbl_HospitaliseMedicinePlanTemplate)
        Me.SendPropertyChanging()
        entity.tbl_MedicineUnit = Me
    End Sub

    ''' <summary>
    ''' Like every detach callback in this class, this one raises PropertyChanging on the parent and
    ''' then sets the child's matching back-reference to Nothing.
    ''' </summary>
    Private Sub detach_tbl_HospitaliseMedicinePlanTemplates(ByVal entity As tbl_HospitaliseMedicinePlanTemplate)
        Me.SendPropertyChanging()
        entity.tbl_MedicineUnit = Nothing
    End Sub

End Class
