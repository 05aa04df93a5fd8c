' Maps one row of the dbo.tbl_HospitaliseMedicineWorklist table for LINQ to SQL: a single planned
' dose that belongs to a medicine plan and can be marked as administered, skipped or checked. Each
' column property compares the new value with the stored one and, only when they differ, raises
' PropertyChanging, stores the value and raises PropertyChanged, which is how LINQ to SQL tracks
' edits. Four foreign-key columns are paired with EntityRef associations: the association setters
' write the key fields directly and keep the parent's child collection in step. The key setters
' refuse to change once their association is loaded or assigned. Validate enforces that an
' administered dose names its user, and ContextOnSubmit touches the owning journal's update date
' whenever the row is submitted.
Imports Torritix.Common.Bll
Imports Torritix.Common.Resources
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel


<Table(Name:="dbo.tbl_HospitaliseMedicineWorklist")>
Partial Public Class tbl_HospitaliseMedicineWorklist
    Inherits EntityBase
    Implements ILinqToSqlValidate
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared, read-only-in-practice instance is reused for every PropertyChanging event, so
    ''' its property name is always empty and listeners cannot tell from it which property is about
    ''' to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_HospitaliseMedicinePlanID As Integer

    ''' <summary>
    ''' Foreign key to tbl_User through the tbl_User association; Validate requires it whenever
    ''' col_IsAdministered is True.
    ''' </summary>
    Private _col_AdministeredByUserID As Nullable(Of Integer)

    Private _col_DatePlanned As Date

    Private _col_DateAdministered As Nullable(Of Date)

    Private _col_IsAdministered As Boolean

    Private _col_Comment As String

    ''' <summary>
    ''' Plain nullable column with no association in this class, so unlike col_AdministeredByUserID
    ''' its setter has no foreign-key guard.
    ''' </summary>
    Private _col_UserID As Nullable(Of Integer)

    Private _col_Dosage As Nullable(Of Decimal)

    Private _col_MedAdmin As String

    Private _col_MedicineName As String

    Private _col_JournalMedicineID As Nullable(Of Integer)

    Private _col_DatePlannedTime As Nullable(Of Date)

    Private _col_UserInstruction As String

    Private _col_MedicineUnitID As Nullable(Of Integer)

    Private _col_CheckedDate As Nullable(Of Date)

    Private _col_DateSkipped As Nullable(Of Date)

    ''' <summary>
    ''' Association holders for the four foreign keys; while one of them has a loaded or assigned
    ''' value, the matching key property can no longer be set directly.
    ''' </summary>
    Private _tbl_HospitaliseMedicinePlan As EntityRef(Of tbl_HospitaliseMedicinePlan)

    Private _tbl_MedicineUnit As EntityRef(Of tbl_MedicineUnit)

    Private _tbl_User As EntityRef(Of tbl_User)

    Private _tbl_JournalMedicine As EntityRef(Of tbl_JournalMedicine)

    ''' <summary>
    ''' Rebuilds the error list from scratch on each call, so errors from an earlier validation do
    ''' not linger once the data is corrected.
    ''' </summary>
    Public Sub Validate() Implements ILinqToSqlValidate.Validate
        ClearAllErrors()
        'Validace Hlavičky
        If col_IsAdministered = True And col_AdministeredByUserID Is Nothing Then
            AddValidationError(ErrorsRes.UserRequired, Torritix.Common.MemberInfo.GetPropertyName(Function(w As tbl_HospitaliseMedicineWorklist) w.col_AdministeredByUserID))
        End If
    End Sub

    ''' <summary>
    ''' Runs when the row is submitted: the update stamp is written before the base submit logic so
    ''' it is part of the same change set.
    ''' </summary>
    Public Overrides Sub ContextOnSubmit(ByRef pContext As DataContext, ByVal changeAction As ChangeAction)
        ' Walks plan, hospitalisation and journal; each link must be reachable (loaded or lazily
        ' loadable and not Nothing), otherwise this line raises a NullReferenceException and the
        ' base call is not reached.
        Me.tbl_HospitaliseMedicinePlan.tbl_Hospitalise.tbl_Journal.col_UDate = Now 'update u hlavickoveho journalu
        MyBase.ContextOnSubmit(pContext, changeAction)
    End Sub

    ''' <summary>
    ''' Returns the identity key, which stays 0 until the row has been inserted and the value synced
    ''' back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Public Function col_Date() As DateTime
        Throw New NotImplementedException
    End Function

    ''' <summary>
    ''' Each EntityRef starts as its default value, with no entity and HasLoadedOrAssignedValue
    ''' False, so the key properties can be set freely until an association is assigned or loaded.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_HospitaliseMedicinePlan = CType(Nothing, EntityRef(Of tbl_HospitaliseMedicinePlan))
        Me._tbl_MedicineUnit = CType(Nothing, EntityRef(Of tbl_MedicineUnit))
        Me._tbl_User = CType(Nothing, EntityRef(Of tbl_User))
        Me._tbl_JournalMedicine = CType(Nothing, EntityRef(Of tbl_JournalMedicine))
    End Sub

    ''' <summary>
    ''' Identity column generated by the database; AutoSync OnInsert makes LINQ to SQL read the new
    ''' value back into _col_ID after the insert.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_HospitaliseMedicinePlanID", DbType:="Int NOT NULL")>
    Public Property col_HospitaliseMedicinePlanID() As Integer
        Get
            Return Me._col_HospitaliseMedicinePlanID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_HospitaliseMedicinePlanID = value) = False) Then
                ' Changing the raw key while the plan entity is loaded or assigned would leave the
                ' key and the entity disagreeing, so the setter throws and the caller must assign
                ' tbl_HospitaliseMedicinePlan instead.
                If Me._tbl_HospitaliseMedicinePlan.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_HospitaliseMedicinePlanID = value
                Me.SendPropertyChanged("col_HospitaliseMedicinePlanID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AdministeredByUserID", DbType:="Int")>
    Public Property col_AdministeredByUserID() As Nullable(Of Integer)
        Get
            Return Me._col_AdministeredByUserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable.Equals treats two empty values as equal, so setting Nothing over Nothing
            ' raises no events, while Nothing versus 5 counts as a change.
            If (Me._col_AdministeredByUserID.Equals(value) = False) Then
                ' The guard checks the tbl_User association, because that association uses this
                ' column, not col_UserID, as its key.
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AdministeredByUserID = value
                Me.SendPropertyChanged("col_AdministeredByUserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DatePlanned", DbType:="DateTime NOT NULL")>
    Public Property col_DatePlanned() As Date
        Get
            Return Me._col_DatePlanned
        End Get
        Set(ByVal value As Date)
            If ((Me._col_DatePlanned = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DatePlanned = value
                Me.SendPropertyChanged("col_DatePlanned")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DateAdministered", DbType:="DateTime")>
    Public Property col_DateAdministered() As Nullable(Of Date)
        Get
            Return Me._col_DateAdministered
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._col_DateAdministered.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DateAdministered = value
                Me.SendPropertyChanged("col_DateAdministered")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsAdministered", DbType:="Bit NOT NULL")>
    Public Property col_IsAdministered() As Boolean
        Get
            Return Me._col_IsAdministered
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_IsAdministered = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsAdministered = value
                Me.SendPropertyChanged("col_IsAdministered")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side and is ordinal and
            ' case-sensitive; Nothing and an empty string count as different, so changing one into
            ' the other raises both events.
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Dosage", DbType:="Decimal(18,4)")>
    Public Property col_Dosage() As Nullable(Of Decimal)
        Get
            Return Me._col_Dosage
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            ' Decimal equality compares numeric value, not scale: replacing 1.5 with 1.50 raises
            ' no change events even though the stored scale would differ.
            If (Me._col_Dosage.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Dosage = value
                Me.SendPropertyChanged("col_Dosage")
            End If
        End Set
    End Property

    <Column(Storage:="_col_MedAdmin", DbType:="NVarChar(100)")>
    Public Property col_MedAdmin() As String
        Get
            Return Me._col_MedAdmin
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_MedAdmin, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MedAdmin = value
                Me.SendPropertyChanged("col_MedAdmin")
            End If
        End Set
    End Property

    <Column(Storage:="_col_MedicineName", DbType:="NVarChar(200)")>
    Public Property col_MedicineName() As String
        Get
            Return Me._col_MedicineName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_MedicineName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MedicineName = value
                Me.SendPropertyChanged("col_MedicineName")
            End If
        End Set
    End Property

    <Column(Storage:="_col_JournalMedicineID", DbType:="Int")>
    Public Property col_JournalMedicineID() As Nullable(Of Integer)
        Get
            Return Me._col_JournalMedicineID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_JournalMedicineID.Equals(value) = False) Then
                ' Same rule as the other keys: with tbl_JournalMedicine loaded or assigned, change
                ' the association rather than this ID.
                If Me._tbl_JournalMedicine.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_JournalMedicineID = value
                Me.SendPropertyChanged("col_JournalMedicineID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DatePlannedTime", DbType:="DateTime")>
    Public Property col_DatePlannedTime() As Nullable(Of Date)
        Get
            Return Me._col_DatePlannedTime
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._col_DatePlannedTime.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DatePlannedTime = value
                Me.SendPropertyChanged("col_DatePlannedTime")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserInstruction", DbType:="NVarChar(MAX)")>
    Public Property col_UserInstruction() As String
        Get
            Return Me._col_UserInstruction
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_UserInstruction, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserInstruction = value
                Me.SendPropertyChanged("col_UserInstruction")
            End If
        End Set
    End Property

    <Column(Storage:="_col_MedicineUnitID", DbType:="Int")>
    Public Property col_MedicineUnitID() As Nullable(Of Integer)
        Get
            Return Me._col_MedicineUnitID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_MedicineUnitID.Equals(value) = False) Then
                If Me._tbl_MedicineUnit.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_MedicineUnitID = value
                Me.SendPropertyChanged("col_MedicineUnitID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CheckedDate", DbType:="DateTime")>
    Public Property col_CheckedDate() As Nullable(Of Date)
        Get
            Return Me._col_CheckedDate
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._col_CheckedDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CheckedDate = value
                Me.SendPropertyChanged("col_CheckedDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DateSkipped", DbType:="DateTime")>
    Public Property col_DateSkipped() As Nullable(Of Date)
        Get
            Return Me._col_DateSkipped
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._col_DateSkipped.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DateSkipped = value
                Me.SendPropertyChanged("col_DateSkipped")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter also runs when the value is unchanged but nothing has been loaded or assigned
    ''' yet, so a first assignment, even of Nothing, marks the reference as assigned.
    ''' </summary>
    <Association(Name:="tbl_HospitaliseMedicinePlan_tbl_HospitaliseMedicineWorklist", Storage:="_tbl_HospitaliseMedicinePlan", ThisKey:="col_HospitaliseMedicinePlanID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_HospitaliseMedicinePlan() As tbl_HospitaliseMedicinePlan
        Get
            Return Me._tbl_HospitaliseMedicinePlan.Entity
        End Get
        Set(ByVal value As tbl_HospitaliseMedicinePlan)
            Dim previousValue As tbl_HospitaliseMedicinePlan = Me._tbl_HospitaliseMedicinePlan.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_HospitaliseMedicinePlan.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' The reference is emptied before the old plan's collection is touched, so this
                ' row no longer points at the old plan while it is removed from that plan's list.
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_HospitaliseMedicinePlan.Entity = Nothing
                    previousValue.tbl_HospitaliseMedicineWorklists.Remove(Me)
                End If
                Me._tbl_HospitaliseMedicinePlan.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_HospitaliseMedicineWorklists.Add(Me)
                    ' The key field is written directly, bypassing the
                    ' col_HospitaliseMedicinePlanID setter and its guard; for a plan whose col_ID
                    ' is 15 the key becomes 15, and only the association's change event is raised,
                    ' not one for the key column.
                    Me._col_HospitaliseMedicinePlanID = value.col_ID
                Else
                    ' The key column is a non-nullable Integer, so clearing the plan sets the key
                    ' to 0 rather than to an empty value.
                    Me._col_HospitaliseMedicinePlanID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_HospitaliseMedicinePlan")
            End If
        End Set
    End Property

    <Association(Name:="tbl_MedicineUnit_tbl_HospitaliseMedicineWorklist", Storage:="_tbl_MedicineUnit", ThisKey:="col_MedicineUnitID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_MedicineUnit() As tbl_MedicineUnit
        Get
            Return Me._tbl_MedicineUnit.Entity
        End Get
        Set(ByVal value As tbl_MedicineUnit)
            Dim previousValue As tbl_MedicineUnit = Me._tbl_MedicineUnit.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_MedicineUnit.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_MedicineUnit.Entity = Nothing
                    previousValue.tbl_HospitaliseMedicineWorklists.Remove(Me)
                End If
                Me._tbl_MedicineUnit.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_HospitaliseMedicineWorklists.Add(Me)
                    ' Unlike the plan key, this key is nullable, so clearing the unit below leaves
                    ' an empty value instead of 0.
                    Me._col_MedicineUnitID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_MedicineUnitID = CType(Nothing, Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_MedicineUnit")
            End If
        End Set
    End Property

    <Association(Name:="tbl_User_tbl_HospitaliseMedicineWorklist", Storage:="_tbl_User", ThisKey:="col_AdministeredByUserID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_User() As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set(ByVal value As tbl_User)
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_User.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_User.Entity = Nothing
                    previousValue.tbl_HospitaliseMedicineWorklists.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_HospitaliseMedicineWorklists.Add(Me)
                    ' Assigning a user fills col_AdministeredByUserID, which is what satisfies the
                    ' check in Validate; clearing the user empties it again.
                    Me._col_AdministeredByUserID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_AdministeredByUserID = CType(Nothing, Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property

    <Association(Name:="tbl_JournalMedicine_tbl_HospitaliseMedicineWorklist", Storage:="_tbl_JournalMedicine", ThisKey:="col_JournalMedicineID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_JournalMedicine() As tbl_JournalMedicine
        Get
            Return Me._tbl_JournalMedicine.Entity
        End Get
        Set(ByVal value As tbl_JournalMedicine)
            Dim previousValue As tbl_JournalMedicine = Me._tbl_JournalMedicine.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_JournalMedicine.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_JournalMedicine.Entity = Nothing
                    previousValue.tbl_HospitaliseMedicineWorklists.Remove(Me)
                End If
                Me._tbl_JournalMedicine.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_HospitaliseMedicineWorklists.Add(Me)
                    ' Same pattern as the other associations: the row joins the new journal
                    ' medicine's collection, and the key copies its col_ID.
                    Me._col_JournalMedicineID = New Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_JournalMedicineID = CType(Nothing, Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_JournalMedicine")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Raised before a value changes so LINQ to SQL can record the original state of the entity.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' Raised after a change with the property name, including association names such as tbl_User,
    ''' for bound controls and other listeners.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' PropertyChangingEvent is the hidden backing field Visual Basic creates for the event, so the
    ''' check skips the raise when nobody has subscribed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new PropertyChangedEventArgs is allocated per raise because it carries the property name,
    ''' unlike the shared changing arguments.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
