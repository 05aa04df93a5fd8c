' Maps one row of dbo.tbl_CollectionJournal to a LINQ to SQL entity and tracks changes to it.
' Every column setter compares the new value first, then raises PropertyChanging, writes the
' private field and raises PropertyChanged, so a DataContext can record the original state before
' the edit. Seven child collections are EntitySets whose attach and detach callbacks set each
' child's back-reference to this row. The species and department references keep their nullable
' key columns and the parents' collections in step. A computed total sums the linked price rows.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' LINQ to SQL reads and writes the private fields named in each Column attribute's Storage
''' directly when it loads rows, so the setters and their notifications run only for edits made in
''' code.
''' </summary>
<Table(Name:="dbo.tbl_CollectionJournal")> _
Public Class tbl_CollectionJournal
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region "Private fields for each column mapping"
    ''' <summary>
    ''' Identity key that the database fills in on insert; it stays at the Integer default of zero
    ''' on a new object until then.
    ''' </summary>
    Private _col_ID As Integer
    ''' <summary>
    ''' Nullable foreign key that mirrors _tbl_AnimalSpecy; the tbl_AnimalSpecy setter overwrites it
    ''' whenever that reference is assigned.
    ''' </summary>
    Private _col_AnimalSpeciesID As Nullable(Of Integer)
    ''' <summary>
    ''' Nullable foreign key that mirrors _tbl_Department, kept in step by the tbl_Department setter
    ''' in the same way.
    ''' </summary>
    Private _col_DepartmentID As Nullable(Of Integer)
    Private _col_UserID As Nullable(Of Integer)
    Private _col_BillText As String
    Private _col_CollectionName As String
    ''' <summary>
    ''' This and the four Is… fields below are stored as Int NOT NULL columns; the code here only
    ''' compares and assigns them as plain integers.
    ''' </summary>
    Private _col_CollectionTypeEnumID As Integer
    Private _col_Comment As String
    Private _col_IsSexChange As Integer
    Private _col_IsTerminal As Integer
    Private _col_IsVisibleInDiseaseHistory As Integer
    Private _col_IsVisibleOnPrint As Integer
    ''' <summary>
    ''' The only column mapped with UpdateCheck.WhenChanged, so it takes part in the concurrency
    ''' check on update only when its value has changed. Every other column uses Never.
    ''' </summary>
    Private _col_UDate As DateTime
    Private _col_DefaultText As String
    Private _col_PriceCode As String
    Private _col_PriceIncludingTax As Nullable(Of Decimal)
    Private _col_RDate As Nullable(Of DateTime)
#End Region

    ''' <summary>
    ''' Each EntitySet holds the child rows whose foreign key matches this row's col_ID, as declared
    ''' on the matching association property.
    ''' </summary>
    Private _tbl_CollectionJournalPrices As EntitySet(Of tbl_CollectionJournalPrice)

    Private _tbl_CollectionJournalProcedures As EntitySet(Of tbl_CollectionJournalProcedure)

    Private _tbl_CollectionJournalReminders As EntitySet(Of tbl_CollectionJournalReminder)

    Private _tbl_CollectionJournalTerminateReminderGroups As EntitySet(Of tbl_CollectionJournalTerminateReminderGroup)

    Private _tbl_CollectionJournalVarForms As EntitySet(Of tbl_CollectionJournalVarForm)

    Private _tbl_CollectionJournalMedicines As EntitySet(Of tbl_CollectionJournalMedicine)

    Private _tbl_MedicinePackages As EntitySet(Of tbl_MedicinePackage)

    ''' <summary>
    ''' An EntityRef holds the single parent row. Its HasLoadedOrAssignedValue flag decides whether
    ''' the matching ID property may still be set directly.
    ''' </summary>
    Private _tbl_AnimalSpecy As EntityRef(Of tbl_AnimalSpecy)

    Private _tbl_Department As EntityRef(Of tbl_Department)

    ''' <summary>
    ''' Each EntitySet gets the attach and detach delegates it calls when an item is added or
    ''' removed, so adding a child to a collection also points that child back at this row. The
    ''' EntityRefs start with nothing loaded or assigned.
    ''' </summary>
    Public Sub New()
        Me._tbl_CollectionJournalPrices = New EntitySet(Of tbl_CollectionJournalPrice)(AddressOf Me.attach_tbl_CollectionJournalPrices, AddressOf Me.detach_tbl_CollectionJournalPrices)
        Me._tbl_CollectionJournalProcedures = New EntitySet(Of tbl_CollectionJournalProcedure)(AddressOf Me.attach_tbl_CollectionJournalProcedures, AddressOf Me.detach_tbl_CollectionJournalProcedures)
        Me._tbl_CollectionJournalReminders = New EntitySet(Of tbl_CollectionJournalReminder)(AddressOf Me.attach_tbl_CollectionJournalReminders, AddressOf Me.detach_tbl_CollectionJournalReminders)
        Me._tbl_CollectionJournalTerminateReminderGroups = New EntitySet(Of tbl_CollectionJournalTerminateReminderGroup)(AddressOf Me.attach_tbl_CollectionJournalTerminateReminderGroups, AddressOf Me.detach_tbl_CollectionJournalTerminateReminderGroups)
        Me._tbl_CollectionJournalVarForms = New EntitySet(Of tbl_CollectionJournalVarForm)(AddressOf Me.attach_tbl_CollectionJournalVarForms, AddressOf Me.detach_tbl_CollectionJournalVarForms)
        Me._tbl_CollectionJournalMedicines = New EntitySet(Of tbl_CollectionJournalMedicine)(AddressOf Me.attach_tbl_CollectionJournalMedicines, AddressOf Me.detach_tbl_CollectionJournalMedicines)
        Me._tbl_MedicinePackages = New EntitySet(Of tbl_MedicinePackage)(AddressOf Me.attach_tbl_MedicinePackages, AddressOf Me.detach_tbl_MedicinePackages)
        Me._tbl_AnimalSpecy = New EntityRef(Of tbl_AnimalSpecy)()
        Me._tbl_Department = New EntityRef(Of tbl_Department)()
    End Sub

    ''' <summary>
    ''' One shared argument object with an empty property name is reused for every PropertyChanging
    ''' raise, so no allocation happens per change. The name tells listeners only that something is
    ''' about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

#Region "Columns mapping"
    ''' <summary>
    ''' AutoSync.OnInsert makes LINQ to SQL copy the generated identity back into _col_ID after the
    ''' insert is submitted.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true, UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            ' Reassigning the same value raises no events, so listeners see a change only when the
            ' stored value really differs.
            If ((Me._col_ID = value) = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AnimalSpeciesID", DbType:="Int", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_AnimalSpeciesID() As Nullable(Of Integer)
        Get
            Return Me._col_AnimalSpeciesID
        End Get
        Set(value As Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal and a value against Nothing as
            ' different, so clearing an already empty key is a no-op.
            If (Me._col_AnimalSpeciesID.Equals(value) = false) Then
                ' Once the species reference has been loaded or assigned, the key can only change
                ' through the tbl_AnimalSpecy property. The throw comes before any notification,
                ' so listeners see nothing when the call is rejected.
                If (Me._tbl_AnimalSpecy.HasLoadedOrAssignedValue = true) Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_AnimalSpeciesID = value
                Me.SendPropertyChanged("col_AnimalSpeciesID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DepartmentID", DbType:="Int", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_DepartmentID() As Nullable(Of Integer)
        Get
            Return Me._col_DepartmentID
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_DepartmentID.Equals(value) = false) Then
                ' Same rule as the species key: after the department reference is loaded or
                ' assigned, change the department through tbl_Department instead.
                If (Me._tbl_Department.HasLoadedOrAssignedValue = true) Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' No EntityRef is paired with this key in this class, so it has no reference guard and can
    ''' always be set directly.
    ''' </summary>
    <Column(Storage:="_col_UserID", DbType:="Int", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_BillText", DbType:="NVarChar(50)", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_BillText() As String
        Get
            Return Me._col_BillText
        End Get
        Set(value As String)
            ' The shared String.Equals accepts Nothing on either side and compares ordinally, so a
            ' change in letter case counts as a change.
            If (String.Equals(Me._col_BillText, value) = false) Then
                Me.SendPropertyChanging
                Me._col_BillText = value
                Me.SendPropertyChanged("col_BillText")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=false tells LINQ to SQL that the column is NOT NULL; the setter itself does no
    ''' null check.
    ''' </summary>
    <Column(Storage:="_col_CollectionName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false, UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_CollectionName() As String
        Get
            Return Me._col_CollectionName
        End Get
        Set(value As String)
            If (String.Equals(Me._col_CollectionName, value) = false) Then
                Me.SendPropertyChanging
                Me._col_CollectionName = value
                Me.SendPropertyChanged("col_CollectionName")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CollectionTypeEnumID", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_CollectionTypeEnumID() As Integer
        Get
            Return Me._col_CollectionTypeEnumID
        End Get
        Set(value As Integer)
            If ((Me._col_CollectionTypeEnumID = value) = false) Then
                Me.SendPropertyChanging
                Me._col_CollectionTypeEnumID = value
                Me.SendPropertyChanged("col_CollectionTypeEnumID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Comment", DbType:="NVarChar(MAX)", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(value As String)
            If (String.Equals(Me._col_Comment, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsSexChange", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_IsSexChange() As Integer
        Get
            Return Me._col_IsSexChange
        End Get
        Set(value As Integer)
            If ((Me._col_IsSexChange = value) = false) Then
                Me.SendPropertyChanging
                Me._col_IsSexChange = value
                Me.SendPropertyChanged("col_IsSexChange")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsTerminal", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_IsTerminal() As Integer
        Get
            Return Me._col_IsTerminal
        End Get
        Set(value As Integer)
            If ((Me._col_IsTerminal = value) = false) Then
                Me.SendPropertyChanging
                Me._col_IsTerminal = value
                Me.SendPropertyChanged("col_IsTerminal")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsVisibleInDiseaseHistory", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_IsVisibleInDiseaseHistory() As Integer
        Get
            Return Me._col_IsVisibleInDiseaseHistory
        End Get
        Set(value As Integer)
            If ((Me._col_IsVisibleInDiseaseHistory = value) = false) Then
                Me.SendPropertyChanging
                Me._col_IsVisibleInDiseaseHistory = value
                Me.SendPropertyChanged("col_IsVisibleInDiseaseHistory")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsVisibleOnPrint", DbType:="Int NOT NULL", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_IsVisibleOnPrint() As Integer
        Get
            Return Me._col_IsVisibleOnPrint
        End Get
        Set(value As Integer)
            If ((Me._col_IsVisibleOnPrint = value) = false) Then
                Me.SendPropertyChanging
                Me._col_IsVisibleOnPrint = value
                Me.SendPropertyChanged("col_IsVisibleOnPrint")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date values compare with &lt;&gt;, which is exact to the tick, so any difference in time of
    ''' day counts as a change.
    ''' </summary>
    <Column(Storage:="_col_UDate", DbType:="DateTime NOT NULL", UpdateCheck:=UpdateCheck.WhenChanged)> _
    Public Property col_UDate() As Date
        Get
            Return Me._col_UDate
        End Get
        Set(value As Date)
            If (Me._col_UDate <> value) Then
                Me.SendPropertyChanging
                Me._col_UDate = value
                Me.SendPropertyChanged("col_UDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DefaultText", DbType:="NVarChar(MAX)", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_DefaultText() As String
        Get
            Return Me._col_DefaultText
        End Get
        Set(value As String)
            If (String.Equals(Me._col_DefaultText, value) = false) Then
                Me.SendPropertyChanging
                Me._col_DefaultText = value
                Me.SendPropertyChanged("col_DefaultText")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PriceCode", DbType:="NVarChar(15)", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_PriceCode() As String
        Get
            Return Me._col_PriceCode
        End Get
        Set(value As String)
            If (String.Equals(Me._col_PriceCode, value) = false) Then
                Me.SendPropertyChanging
                Me._col_PriceCode = value
                Me.SendPropertyChanged("col_PriceCode")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored price column. It is separate from the computed PriceIncludingTax property at the end
    ''' of the class, which never reads it.
    ''' </summary>
    <Column(Storage:="_col_PriceIncludingTax", DbType:="Money", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_PriceIncludingTax() As Nullable(Of Decimal)
        Get
            Return Me._col_PriceIncludingTax
        End Get
        Set(value As Nullable(Of Decimal))
            If (Me._col_PriceIncludingTax.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_PriceIncludingTax = value
                Me.SendPropertyChanged("col_PriceIncludingTax")
            End If
        End Set
    End Property

    <Column(Storage:="_col_RDate", DbType:="DateTime", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_RDate() As Nullable(Of DateTime)
        Get
            Return Me._col_RDate
        End Get
        Set(value As Nullable(Of DateTime))
            If (Me._col_RDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Assign replaces the contents of the existing set rather than the field itself. Items that
    ''' leave or join the set therefore go through the detach and attach callbacks.
    ''' </summary>
    <Association(Name:="tbl_CollectionJournal_tbl_CollectionJournalPrice", Storage:="_tbl_CollectionJournalPrices", ThisKey:="col_ID", OtherKey:="col_CollectionJournalID")> _
    Public Property tbl_CollectionJournalPrices() As EntitySet(Of tbl_CollectionJournalPrice)
        Get
            Return Me._tbl_CollectionJournalPrices
        End Get
        Set(value As EntitySet(Of tbl_CollectionJournalPrice))
            Me._tbl_CollectionJournalPrices.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other child sets, procedures link through the child's col_CollectionID column.
    ''' </summary>
    <Association(Name:="tbl_CollectionJournal_tbl_CollectionJournalProcedure", Storage:="_tbl_CollectionJournalProcedures", ThisKey:="col_ID", OtherKey:="col_CollectionID")> _
    Public Property tbl_CollectionJournalProcedures() As EntitySet(Of tbl_CollectionJournalProcedure)
        Get
            Return Me._tbl_CollectionJournalProcedures
        End Get
        Set(value As EntitySet(Of tbl_CollectionJournalProcedure))
            Me._tbl_CollectionJournalProcedures.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_CollectionJournal_tbl_CollectionJournalReminder", Storage:="_tbl_CollectionJournalReminders", ThisKey:="col_ID", OtherKey:="col_CollectionJournalID")> _
    Public Property tbl_CollectionJournalReminders() As EntitySet(Of tbl_CollectionJournalReminder)
        Get
            Return Me._tbl_CollectionJournalReminders
        End Get
        Set(value As EntitySet(Of tbl_CollectionJournalReminder))
            Me._tbl_CollectionJournalReminders.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_CollectionJournal_tbl_CollectionJournalTerminateReminderGroup", Storage:="_tbl_CollectionJournalTerminateReminderGroups", ThisKey:="col_ID", OtherKey:="col_CollectionJournalID")> _
    Public Property tbl_CollectionJournalTerminateReminderGroups() As EntitySet(Of tbl_CollectionJournalTerminateReminderGroup)
        Get
            Return Me._tbl_CollectionJournalTerminateReminderGroups
        End Get
        Set(value As EntitySet(Of tbl_CollectionJournalTerminateReminderGroup))
            Me._tbl_CollectionJournalTerminateReminderGroups.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_CollectionJournal_tbl_CollectionJournalVarForm", Storage:="_tbl_CollectionJournalVarForms", ThisKey:="col_ID", OtherKey:="col_CollectionJournalID")> _
    Public Property tbl_CollectionJournalVarForms() As EntitySet(Of tbl_CollectionJournalVarForm)
        Get
            Return Me._tbl_CollectionJournalVarForms
        End Get
        Set(value As EntitySet(Of tbl_CollectionJournalVarForm))
            Me._tbl_CollectionJournalVarForms.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_CollectionJournal_tbl_CollectionJournalMedicine", Storage:="_tbl_CollectionJournalMedicines", ThisKey:="col_ID", OtherKey:="col_CollectionJournalID")> _
    Public Property tbl_CollectionJournalMedicines() As EntitySet(Of tbl_CollectionJournalMedicine)
        Get
            Return Me._tbl_CollectionJournalMedicines
        End Get
        Set(value As EntitySet(Of tbl_CollectionJournalMedicine))
            Me._tbl_CollectionJournalMedicines.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_CollectionJournal_tbl_MedicinePackage", Storage:="_tbl_MedicinePackages", ThisKey:="col_ID", OtherKey:="col_CollectionJournalID")> _
    Public Property tbl_MedicinePackages() As EntitySet(Of tbl_MedicinePackage)
        Get
            Return Me._tbl_MedicinePackages
        End Get
        Set(value As EntitySet(Of tbl_MedicinePackage))
            Me._tbl_MedicinePackages.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' IsForeignKey marks this side as the holder of the key: col_AnimalSpeciesID points at the
    ''' species row's col_ID.
    ''' </summary>
    <Association(Name:="tbl_AnimalSpecy_tbl_CollectionJournal", Storage:="_tbl_AnimalSpecy", ThisKey:="col_AnimalSpeciesID", OtherKey:="col_ID", IsForeignKey:=true)> _
    Public Property tbl_AnimalSpecy() As tbl_AnimalSpecy
        Get
            Return Me._tbl_AnimalSpecy.Entity
        End Get
        Set(value As tbl_AnimalSpecy)
            Dim previousValue As tbl_AnimalSpecy = Me._tbl_AnimalSpecy.Entity
            ' The OrElse branch lets the block run even when the new value equals the current one,
            ' as long as the reference was never loaded or assigned. For example, a new journal
            ' with col_AnimalSpeciesID = 5 and an empty reference, given Nothing, still has its
            ' key cleared below.
            If ((Object.Equals(previousValue, value) = false) _
                        OrElse (Me._tbl_AnimalSpecy.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If ((previousValue Is Nothing) _
                            = false) Then
                    ' The reference is cleared before leaving the old species' collection. If that
                    ' removal calls back into this setter with Nothing, the guard above finds no
                    ' change and returns at once instead of recursing.
                    Me._tbl_AnimalSpecy.Entity = Nothing
                    previousValue.tbl_CollectionJournals.Remove(Me)
                End If
                ' The new reference is stored before joining the new species' collection, so a
                ' callback from Add that sets this property to the same species also finds no
                ' change.
                Me._tbl_AnimalSpecy.Entity = value
                If ((value Is Nothing) _
                            = false) Then
                    value.tbl_CollectionJournals.Add(Me)
                    ' The key is written straight to the field. Going through col_AnimalSpeciesID
                    ' would throw here, because the reference now counts as assigned.
                    Me._col_AnimalSpeciesID = value.col_ID
                Else
                    ' An empty Nullable, so dropping the species leaves the key column Nothing.
                    Me._col_AnimalSpeciesID = New Nullable(Of Integer)()
                End If
                ' Listeners are told only about the reference property, though col_AnimalSpeciesID
                ' changed as well.
                Me.SendPropertyChanged("tbl_AnimalSpecy")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_CollectionJournal", Storage:="_tbl_Department", ThisKey:="col_DepartmentID", OtherKey:="col_ID", IsForeignKey:=true)> _
    Public Property tbl_Department() As tbl_Department
        Get
            Return Me._tbl_Department.Entity
        End Get
        Set(value As tbl_Department)
            ' Same sequence as the species setter: release the old department, store the new one,
            ' join its collection and copy or clear col_DepartmentID directly.
            Dim previousValue As tbl_Department = Me._tbl_Department.Entity
            If ((Object.Equals(previousValue, value) = false) _
                        OrElse (Me._tbl_Department.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If ((previousValue Is Nothing) _
                            = false) Then
                    Me._tbl_Department.Entity = Nothing
                    previousValue.tbl_CollectionJournals.Remove(Me)
                End If
                Me._tbl_Department.Entity = value
                If ((value Is Nothing) _
                            = false) Then
                    value.tbl_CollectionJournals.Add(Me)
                    ' Direct field write for the same reason as the species key: the
                    ' col_DepartmentID setter would throw now that the reference is assigned.
                    Me._col_DepartmentID = value.col_ID
                Else
                    Me._col_DepartmentID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_Department")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Called before every field write. It checks the event's hidden backing field so nothing is
    ''' raised when no listener is attached. Overridable lets a subclass add its own work before a
    ''' change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the changing event, this creates fresh arguments that carry the actual property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing) _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Runs when a price row is added to tbl_CollectionJournalPrices. It announces a change on this
    ''' row and then sets the child's back-reference through its tbl_CollectionJournal property.
    ''' </summary>
    Private Sub attach_tbl_CollectionJournalPrices(ByVal entity As tbl_CollectionJournalPrice)
        Me.SendPropertyChanging
        entity.tbl_CollectionJournal = Me
    End Sub

    ''' <summary>
    ''' Runs when a price row leaves the set and clears the child's back-reference, so the child no
    ''' longer points at this row.
    ''' </summary>
    Private Sub detach_tbl_CollectionJournalPrices(ByVal entity As tbl_CollectionJournalPrice)
        Me.SendPropertyChanging
        entity.tbl_CollectionJournal = Nothing
    End Sub

    ''' <summary>
    ''' Same attach pattern for procedures; their link column is col_CollectionID, as the
    ''' association states.
    ''' </summary>
    Private Sub attach_tbl_CollectionJournalProcedures(ByVal entity As tbl_CollectionJournalProcedure)
        Me.SendPropertyChanging
        entity.tbl_CollectionJournal = Me
    End Sub

    Private Sub detach_tbl_CollectionJournalProcedures(ByVal entity As tbl_CollectionJournalProcedure)
        Me.SendPropertyChanging
        entity.tbl_CollectionJournal = Nothing
    End Sub

    ''' <summary>
    ''' Attach and detach for reminders, terminate-reminder groups, variable forms, medicines and
    ''' medicine packages all repeat the price-row pattern: announce a change here, then set or
    ''' clear the child's back-reference.
    ''' </summary>
    Private Sub attach_tbl_CollectionJournalReminders(ByVal entity As tbl_CollectionJournalReminder)
        Me.SendPropertyChanging
        entity.tbl_CollectionJournal = Me
    End Sub

    Private Sub detach_tbl_CollectionJournalReminders(ByVal entity As tbl_CollectionJournalReminder)
        Me.SendPropertyChanging
        entity.tbl_CollectionJournal = Nothing
    End Sub

    Private Sub attach_tbl_CollectionJournalTerminateReminderGroups(ByVal entity As tbl_CollectionJournalTerminateReminderGroup)
        Me.SendPropertyChanging
        entity.tbl_CollectionJournal = Me
    End Sub

    Private Sub detach_tbl_CollectionJournalTerminateReminderGroups(ByVal entity As tbl_CollectionJournalTerminateReminderGroup)
        Me.SendPropertyChanging
        entity.tbl_CollectionJournal = Nothing
    End Sub

    Private Sub attach_tbl_CollectionJournalVarForms(ByVal entity As tbl_CollectionJournalVarForm)
        Me.SendPropertyChanging
        entity.tbl_CollectionJournal = Me
    End Sub

    Private Sub detach_tbl_CollectionJournalVarForms(ByVal entity As tbl_CollectionJournalVarForm)
        Me.SendPropertyChanging
        entity.tbl_CollectionJournal = Nothing
    End Sub

    Private Sub attach_tbl_CollectionJournalMedicines(ByVal entity As tbl_CollectionJournalMedicine)
        Me.SendPropertyChanging
        entity.tbl_CollectionJournal = Me
    End Sub

    Private Sub detach_tbl_CollectionJournalMedicines(ByVal entity As tbl_CollectionJournalMedicine)
        Me.SendPropertyChanging
        entity.tbl_CollectionJournal = Nothing
    End Sub

    Private Sub attach_tbl_MedicinePackages(ByVal entity As tbl_MedicinePackage)
        Me.SendPropertyChanging
        entity.tbl_CollectionJournal = Me
    End Sub

    Private Sub detach_tbl_MedicinePackages(ByVal entity As tbl_MedicinePackage)
        Me.SendPropertyChanging
        entity.tbl_CollectionJournal = Nothing
    End Sub

    ''' <summary>
    ''' Computed total, not mapped to any column. It is neither stored nor usable inside a LINQ to
    ''' SQL query, and enumerating the EntitySet below loads the price rows if they are not loaded
    ''' yet.
    ''' </summary>
    Public ReadOnly Property PriceIncludingTax As Decimal
        Get
            Dim res As Decimal = 0

            For Each oPr As tbl_CollectionJournalPrice In tbl_CollectionJournalPrices
                ' Defaults of 1 mean a row with no quantity counts as one unit and a row with no
                ' discount is charged in full.
                Dim count As Decimal = 1
                Dim sale As Decimal = 1

                If oPr.col_Number.HasValue Then count = oPr.col_Number.Value

                ' The discount percentage becomes a multiplier: 25 gives (100 − 25) / 100 = 0.75.
                ' A discount above 100 gives a negative multiplier and so a negative line amount.
                If oPr.col_DiscountPercent.HasValue Then sale = (100 - oPr.col_DiscountPercent.Value) / 100

                ' Each price row needs a linked tbl_PriceJournal, because its PriceIncludingTax is
                ' read without a null check. For example, 40 × 3 units × 0.75 adds 90 to the
                ' total.
                res += oPr.tbl_PriceJournal.PriceIncludingTax * count * sale

            Next

            ' With no price rows the loop never runs and the total is zero.
            Return res
        End Get
    End Property

    ''' <summary>
    ''' Supplies the primary key to EntityBase, which stays zero until the database assigns the
    ''' identity on insert.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function
End Class
