' Maps one row of dbo.tbl_TimeReservation to a LINQ to SQL entity, with one property per column
' and one per foreign-key relation to department, resource, animal, user, clinic, journal and
' customer rows. Every setter raises PropertyChanging before it writes its backing field and
' PropertyChanged after, and only when the value really changes, so a change tracker listening to
' these events can record the row as modified. Foreign-key ID setters refuse changes once the
' matching EntityRef is loaded or assigned, and the relation setters copy the related row's col_ID
' into the key field and keep the other side's tbl_TimeReservations collection in step.
' ContextOnSubmit stamps col_UserID from Security.User.UserId on insert and update.
Imports System.Data.Linq
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_TimeReservation")>  _
Public Class tbl_TimeReservation
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Shared by every instance and passed on every PropertyChanging raise, so handlers get an
    ''' empty property name and cannot tell from these args which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    ''' <summary>
    ''' Backing field for the identity primary key; it stays 0 on a new object until an insert reads
    ''' back the value the database generated.
    ''' </summary>
    Private _col_ID As Integer
    
    ''' <summary>
    ''' Each nullable key field from here down to _col_UserID holds Nothing when no related row is
    ''' linked. Apart from _col_UserID, each one is paired with an EntityRef field below, and the
    ''' setters keep the two consistent.
    ''' </summary>
    Private _col_AnimalID As System.Nullable(Of Integer)
    
    Private _col_ClinicID As System.Nullable(Of Integer)
    
    Private _col_CustomerID As System.Nullable(Of Integer)
    
    Private _col_DepartmentID As System.Nullable(Of Integer)
    
    Private _col_JournalID As System.Nullable(Of Integer)
    
    ''' <summary>
    ''' Key behind the tbl_User relation, not _col_UserID.
    ''' </summary>
    Private _col_TimeReservationUserID As System.Nullable(Of Integer)
    
    ''' <summary>
    ''' No EntityRef is tied to this field, so its setter has no guard; ContextOnSubmit overwrites
    ''' it on insert and update.
    ''' </summary>
    Private _col_UserID As System.Nullable(Of Integer)
    
    Private _col_Description As String
    
    ''' <summary>
    ''' Non-nullable Date, so an unset value is 1/1/0001 midnight; because the column is DateTime
    ''' NOT NULL, whose range starts in 1753, it must be set before the row is submitted. The same
    ''' holds for _col_Start.
    ''' </summary>
    Private _col_End As Date
    
    Private _col_Rdate As System.Nullable(Of Date)
    
    Private _col_Start As Date
    
    Private _col_Subject As String

    Private _col_ResourceID As System.Nullable(Of Integer)
    
    ''' <summary>
    ''' Integer defaults to 0 on a new object, and that 0 is what gets written unless a status is
    ''' assigned; _col_IsSendSms below behaves the same way.
    ''' </summary>
    Private _col_TimeReservationStatusID As Integer
    
    Private _col_IsSendSms As Integer
    
    Private _col_IsActive As System.Nullable(Of Integer)
    
    ''' <summary>
    ''' Nullable Boolean has three states, Nothing, True and False, matching a nullable Bit column.
    ''' </summary>
    Private _col_IsImportedToRoster As System.Nullable(Of Boolean)
    
    ''' <summary>
    ''' Each EntityRef holds the related row once it is loaded or assigned; HasLoadedOrAssignedValue
    ''' is what the key setters check before allowing a change.
    ''' </summary>
    Private _tbl_Department As EntityRef(Of tbl_Department)
    
    Private _tbl_Resource As EntityRef(Of tbl_Resource)
    
    Private _tbl_Animal As EntityRef(Of tbl_Animal)
    
    Private _tbl_User As EntityRef(Of tbl_User)
    
    Private _tbl_Clinic As EntityRef(Of tbl_Clinic)
    
    Private _tbl_Journal As EntityRef(Of tbl_Journal)
    
    Private _tbl_Customer As EntityRef(Of tbl_Customer)
    
    ''' <summary>
    ''' Runs the base handling first and then, for Insert and Update only, records the current user
    ''' in col_UserID; any other action, such as Delete, leaves the row untouched here.
    ''' </summary>
    Public Overrides Sub ContextOnSubmit(ByRef pContext As DataContext, ByVal changeAction As ChangeAction)
        MyBase.ContextOnSubmit(pContext, changeAction)

        Select Case changeAction
            Case ChangeAction.Insert
                ' Assigning through the property rather than the field raises the change events,
                ' and nothing is raised when the stored ID already equals the current user.
                col_UserID = Security.User.UserId

            Case ChangeAction.Update
                col_UserID = Security.User.UserId


        End Select
    End Sub

    ''' <summary>
    ''' Returns the identity key, which is 0 for a row that has not been inserted yet.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function
    ''' <summary>
    ''' Creates an empty EntityRef for every relation so the relation getters and setters never meet
    ''' Nothing in the field itself; Entity returns Nothing until a row is loaded or assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me._tbl_Department = New EntityRef(Of tbl_Department)
        Me._tbl_Resource = New EntityRef(Of tbl_Resource)
        Me._tbl_Animal = New EntityRef(Of tbl_Animal)
        Me._tbl_User = New EntityRef(Of tbl_User)
        Me._tbl_Clinic = New EntityRef(Of tbl_Clinic)
        Me._tbl_Journal = New EntityRef(Of tbl_Journal)
        Me._tbl_Customer = New EntityRef(Of tbl_Customer)
    End Sub
    
    ''' <summary>
    ''' IsDbGenerated plus AutoSync.OnInsert means the value is produced by the database and copied
    ''' back into col_ID after the insert, so code should not set it on new rows.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' Reads as (old = new) = false; the events fire and the field changes only when the
            ' values differ.
            If ((Me._col_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AnimalID", DbType:="Int")>  _
    Public Property col_AnimalID() As System.Nullable(Of Integer)
        Get
            Return Me._col_AnimalID
        End Get
        Set
            ' Nullable Equals treats two Nothing values as equal and Nothing versus a number as
            ' different, so setting Nothing on an already empty key raises nothing.
            If (Me._col_AnimalID.Equals(value) = false) Then
                ' Once tbl_Animal has been loaded or assigned, the key can no longer be changed
                ' here. For example, with AnimalID 5 and the animal already loaded, setting 7
                ' throws, while setting 5 passes because the equality check skips the block.
                ' Change the relation through tbl_Animal instead.
                If Me._tbl_Animal.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_AnimalID = value
                Me.SendPropertyChanged("col_AnimalID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ClinicID", DbType:="Int")>  _
    Public Property col_ClinicID() As System.Nullable(Of Integer)
        Get
            Return Me._col_ClinicID
        End Get
        Set
            ' Same guard pattern, tied to _tbl_Clinic.
            If (Me._col_ClinicID.Equals(value) = false) Then
                If Me._tbl_Clinic.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_ClinicID = value
                Me.SendPropertyChanged("col_ClinicID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CustomerID", DbType:="Int")>  _
    Public Property col_CustomerID() As System.Nullable(Of Integer)
        Get
            Return Me._col_CustomerID
        End Get
        Set
            ' Same guard pattern, tied to _tbl_Customer.
            If (Me._col_CustomerID.Equals(value) = false) Then
                If Me._tbl_Customer.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_CustomerID = value
                Me.SendPropertyChanged("col_CustomerID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DepartmentID", DbType:="Int")>  _
    Public Property col_DepartmentID() As System.Nullable(Of Integer)
        Get
            Return Me._col_DepartmentID
        End Get
        Set
            ' Same guard pattern, tied to _tbl_Department.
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalID", DbType:="Int")>  _
    Public Property col_JournalID() As System.Nullable(Of Integer)
        Get
            Return Me._col_JournalID
        End Get
        Set
            ' Same guard pattern, tied to _tbl_Journal.
            If (Me._col_JournalID.Equals(value) = false) Then
                If Me._tbl_Journal.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_JournalID = value
                Me.SendPropertyChanged("col_JournalID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TimeReservationUserID", DbType:="Int")>  _
    Public Property col_TimeReservationUserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_TimeReservationUserID
        End Get
        Set
            If (Me._col_TimeReservationUserID.Equals(value) = false) Then
                ' This key is guarded by the tbl_User relation, so it locks once that user row is
                ' loaded or assigned.
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_TimeReservationUserID = value
                Me.SendPropertyChanged("col_TimeReservationUserID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            ' Plain value change with no relation guard, because col_UserID backs no association.
            If (Me._col_UserID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Description", DbType:="NVarChar(MAX)")>  _
    Public Property col_Description() As String
        Get
            Return Me._col_Description
        End Get
        Set
            ' The shared String.Equals accepts Nothing on either side and compares ordinally, so
            ' "a" and "A" count as a change and raise events.
            If (String.Equals(Me._col_Description, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Description = value
                Me.SendPropertyChanged("col_Description")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_End", DbType:="DateTime NOT NULL")>  _
    Public Property col_End() As Date
        Get
            Return Me._col_End
        End Get
        Set
            ' Parses as (Date.Compare(old, new) = 0) = false. Compare looks only at ticks, so two
            ' values with the same ticks but a different Kind count as equal and are not written.
            If (Date.Compare(Me._col_End, value) = 0 = false) Then
                Me.SendPropertyChanging
                Me._col_End = value
                Me.SendPropertyChanged("col_End")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Rdate", DbType:="DateTime")>  _
    Public Property col_Rdate() As System.Nullable(Of Date)
        Get
            Return Me._col_Rdate
        End Get
        Set
            ' Nullable Equals here treats Nothing and Nothing as equal; any set date differs from
            ' Nothing.
            If (Me._col_Rdate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_Rdate = value
                Me.SendPropertyChanged("col_Rdate")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Start", DbType:="DateTime NOT NULL")>  _
    Public Property col_Start() As Date
        Get
            Return Me._col_Start
        End Get
        Set
            If (Date.Compare(Me._col_Start, value) = 0 = false) Then
                Me.SendPropertyChanging
                Me._col_Start = value
                Me.SendPropertyChanged("col_Start")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' CanBeNull false with NVarChar(255) NOT NULL means Nothing must not be left here at submit,
    ''' and text longer than 255 characters does not fit the column.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Subject", CanBeNull:=false, DbType:="NVarChar(255) NOT NULL")>  _
    Public Property col_Subject() As String
        Get
            Return Me._col_Subject
        End Get
        Set
            If (String.Equals(Me._col_Subject, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Subject = value
                Me.SendPropertyChanged("col_Subject")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ResourceID", DbType:="Int")>  _
    Public Property col_ResourceID() As System.Nullable(Of Integer)
        Get
            Return Me._col_ResourceID
        End Get
        Set
            If (Me._col_ResourceID.Equals(value) = false) Then
                If Me._tbl_Resource.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_ResourceID = value
                Me.SendPropertyChanged("col_ResourceID")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Non-nullable status key with no relation property, so it is never locked against change.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TimeReservationStatusID", DbType:="Int NOT NULL")>  _
    Public Property col_TimeReservationStatusID() As Integer
        Get
            Return Me._col_TimeReservationStatusID
        End Get
        Set
            If ((Me._col_TimeReservationStatusID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_TimeReservationStatusID = value
                Me.SendPropertyChanged("col_TimeReservationStatusID")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Stored as an integer flag, not a Boolean, matching the Int NOT NULL column.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsSendSms", DbType:="Int NOT NULL")>  _
    Public Property col_IsSendSms() As Integer
        Get
            Return Me._col_IsSendSms
        End Get
        Set
            If ((Me._col_IsSendSms = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_IsSendSms = value
                Me.SendPropertyChanged("col_IsSendSms")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Nullable integer flag; Nothing, 0 and other values are all distinct states to the equality
    ''' check.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsActive", DbType:="Int")>  _
    Public Property col_IsActive() As System.Nullable(Of Integer)
        Get
            Return Me._col_IsActive
        End Get
        Set
            If (Me._col_IsActive.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_IsActive = value
                Me.SendPropertyChanged("col_IsActive")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsImportedToRoster", DbType:="Bit")>  _
    Public Property col_IsImportedToRoster() As System.Nullable(Of Boolean)
        Get
            Return Me._col_IsImportedToRoster
        End Get
        Set
            If (Me._col_IsImportedToRoster.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_IsImportedToRoster = value
                Me.SendPropertyChanged("col_IsImportedToRoster")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Relation to tbl_Department through col_DepartmentID. The setter runs when the new row
    ''' differs from the current one or when the ref has never been loaded or assigned, so even
    ''' assigning Nothing to an untouched ref marks it as assigned and locks col_DepartmentID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Department_tbl_TimeReservation", Storage:="_tbl_Department", ThisKey:="col_DepartmentID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_Department() As tbl_Department
        Get
            Return Me._tbl_Department.Entity
        End Get
        Set
            Dim previousValue As tbl_Department = Me._tbl_Department.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_Department.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                ' Detaches from the previous department first. Entity is cleared before Remove, so
                ' any logic that reacts to the removal by reading this side sees no current
                ' parent.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Department.Entity = Nothing
                    previousValue.tbl_TimeReservations.Remove(Me)
                End If
                Me._tbl_Department.Entity = value
                If (Not (value) Is Nothing) Then
                    ' Adds this row to the new department's collection so both sides agree without
                    ' a reload.
                    value.tbl_TimeReservations.Add(Me)
                    ' Writes the field directly because the col_DepartmentID setter would throw
                    ' now that the ref holds an assigned value. For example, a department with
                    ' col_ID 12 makes the key 12.
                    Me._col_DepartmentID = value.col_ID
                Else
                    ' Assigning Nothing clears the key as well, so the row is saved with no
                    ' department.
                    Me._col_DepartmentID = CType(Nothing,System.Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_Department")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same relation pattern for tbl_Resource, keyed by col_ResourceID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Resource_tbl_TimeReservation", Storage:="_tbl_Resource", ThisKey:="col_ResourceID", OtherKey:="col_ID", IsForeignKey:=true)>
    Public Property tbl_Resource() As tbl_Resource
        Get
            Return Me._tbl_Resource.Entity
        End Get
        Set
            Dim previousValue As tbl_Resource = Me._tbl_Resource.Entity
            If ((Object.Equals(previousValue, value) = false) _
                        OrElse (Me._tbl_Resource.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Resource.Entity = Nothing
                    previousValue.tbl_TimeReservations.Remove(Me)
                End If
                Me._tbl_Resource.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_TimeReservations.Add(Me)
                    Me._col_ResourceID = value.col_ID
                Else
                    Me._col_ResourceID = CType(Nothing, System.Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_Resource")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same relation pattern for tbl_Animal, keyed by col_AnimalID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Animal_tbl_TimeReservation", Storage:="_tbl_Animal", ThisKey:="col_AnimalID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_Animal() As tbl_Animal
        Get
            Return Me._tbl_Animal.Entity
        End Get
        Set
            Dim previousValue As tbl_Animal = Me._tbl_Animal.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_Animal.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Animal.Entity = Nothing
                    previousValue.tbl_TimeReservations.Remove(Me)
                End If
                Me._tbl_Animal.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_TimeReservations.Add(Me)
                    Me._col_AnimalID = value.col_ID
                Else
                    Me._col_AnimalID = CType(Nothing,System.Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_Animal")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The user relation is keyed by col_TimeReservationUserID; col_UserID, which ContextOnSubmit
    ''' stamps, is a separate column with no relation.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_User_tbl_TimeReservation", Storage:="_tbl_User", ThisKey:="col_TimeReservationUserID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_User() As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_User.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_User.Entity = Nothing
                    previousValue.tbl_TimeReservations.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_TimeReservations.Add(Me)
                    Me._col_TimeReservationUserID = value.col_ID
                Else
                    Me._col_TimeReservationUserID = CType(Nothing,System.Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same relation pattern for tbl_Clinic, keyed by col_ClinicID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Clinic_tbl_TimeReservation", Storage:="_tbl_Clinic", ThisKey:="col_ClinicID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_Clinic() As tbl_Clinic
        Get
            Return Me._tbl_Clinic.Entity
        End Get
        Set
            Dim previousValue As tbl_Clinic = Me._tbl_Clinic.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_Clinic.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Clinic.Entity = Nothing
                    previousValue.tbl_TimeReservations.Remove(Me)
                End If
                Me._tbl_Clinic.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_TimeReservations.Add(Me)
                    Me._col_ClinicID = value.col_ID
                Else
                    Me._col_ClinicID = CType(Nothing,System.Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_Clinic")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same relation pattern for tbl_Journal; the mapping declares DeleteRule SET NULL, so deleting
    ''' the journal row in the database nulls col_JournalID instead of blocking the delete.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Journal_tbl_TimeReservation", Storage:="_tbl_Journal", ThisKey:="col_JournalID", OtherKey:="col_ID", IsForeignKey:=true, DeleteRule:="SET NULL")>  _
    Public Property tbl_Journal() As tbl_Journal
        Get
            Return Me._tbl_Journal.Entity
        End Get
        Set
            Dim previousValue As tbl_Journal = Me._tbl_Journal.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_Journal.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Journal.Entity = Nothing
                    previousValue.tbl_TimeReservations.Remove(Me)
                End If
                Me._tbl_Journal.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_TimeReservations.Add(Me)
                    Me._col_JournalID = value.col_ID
                Else
                    Me._col_JournalID = CType(Nothing,System.Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_Journal")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same relation pattern for tbl_Customer, keyed by col_CustomerID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_TimeReservation", Storage:="_tbl_Customer", ThisKey:="col_CustomerID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_Customer() As tbl_Customer
        Get
            Return Me._tbl_Customer.Entity
        End Get
        Set
            Dim previousValue As tbl_Customer = Me._tbl_Customer.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_Customer.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Customer.Entity = Nothing
                    previousValue.tbl_TimeReservations.Remove(Me)
                End If
                Me._tbl_Customer.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_TimeReservations.Add(Me)
                    Me._col_CustomerID = value.col_ID
                Else
                    Me._col_CustomerID = CType(Nothing,System.Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_Customer")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Raised before any field write, which lets a listener capture the original state of the row.
    ''' </summary>
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' PropertyChangingEvent is the hidden delegate field VB creates for the event; the check skips
    ''' the raise when nobody has subscribed. The shared empty args are always sent.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' Unlike SendPropertyChanging, this builds a new args object carrying the property name on
    ''' each raise, so handlers can tell which property changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
